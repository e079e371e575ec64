' Declares the reader contract. ReadInputItems fills the top element, the element lists and the
' counts, and reports failure as False with text in ErrText. The per-item calls return node values
' as one list, and BOM values as a list of rows of field values.
Imports System.Globalization

Public Interface ITransferInputParser

    ReadOnly Property TConfig As ITransferOptions

    Property TopElement As ITransferOptions.TransferElement
    Property ElementList As List(Of ITransferOptions.TransferElement)
    Property UniqueAsmElementList As List(Of ITransferOptions.TransferElement)
    Property NodeCount As Integer
    Property BomLevelMax As Integer
    Property FormatProvider As CultureInfo
    Property ErrText As String

    Function ReadInputItems() As Boolean

    Function ReadInputNodeValuesForItem(ByVal Item As ITransferOptions.TransferElement) As List(Of ITransferOptions.TransferFieldData)

    Function ReadInputBomValuesForItem(ByVal Item As ITransferOptions.TransferElement) As List(Of List(Of ITransferOptions.TransferFieldData))

End Interface
