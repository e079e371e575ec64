' Declares the configuration contract for a transfer, with lists of fields for elements and for
' structure rows, plus the data classes that carry values between reader and writer. A SourceField
' names where a value comes from, and can hold a default in parentheses after the field name. A
' TransferField extends it with output naming and formatting. TransferFieldData pairs a FieldID
' with its raw and output values, so read values can be matched back to their TransferField by
' that number.
Public Interface ITransferOptions

    ' General
    Property ElementFields() As List(Of TransferField)
    Property StructureFields() As List(Of TransferField)

    ''' <summary>
    ''' Receives the names of valid node elements, BOM elements and source types, and returns a
    ''' String instead of a Boolean.
    ''' </summary>
    Function InitLists(ByVal ValidNodeElements As List(Of String), ByVal ValidBOMElements As List(Of String), ByVal ValidSourceTypes As List(Of String)) As String


    ' Data Classes
    Class TransferElement
        Public Property Key As String = ""
        Public Property ID As String = ""
        Public Property Rev As String = ""
        Public Property HasBom As Boolean = False
    End Class

    Class SourceField
        <ComponentModel.Category("Source"), ComponentModel.Description("Element in source (valid values depend on source)")> _
        Public Property SourceElement As String = ""
        <ComponentModel.Category("Source"), ComponentModel.Description("Field name in Element (valid values depend on source)")> _
        Public Property SourceName As String = ""
        <ComponentModel.Category("Source"), ComponentModel.Description("Type of source data (String, Boolean, Date, Double, ...)")> _
        Public Property SourceType As String = ""

        ''' <summary>
        ''' Browsable(False) keeps this derived value out of a PropertyGrid, so only the editable
        ''' SourceName appears there.
        ''' </summary>
        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property SourceNameString As String
            Get
                ' Cuts SourceName at the first "(", so "Mass(0.5)" gives "Mass"; a name without a
                ' parenthesis comes back unchanged.
                If SourceName.Contains("(") Then
                    Return SourceName.Substring(0, SourceName.IndexOf("("c))
                Else
                    Return SourceName
                End If

            End Get
        End Property

        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property SourceDefault As String
            Get
                ' With parentheses, the default is the text between the first "(" and the first
                ' ")". For "Mass(0.5)", startpos is 4 and endpos is 8, so Substring(5, 3) gives
                ' "0.5".
                If SourceName.Contains("(") Then
                    Dim startpos As Integer = SourceName.IndexOf("("c)
                    Dim endpos As Integer = SourceName.IndexOf(")"c)
                    ' With no closing parenthesis the text runs to the end: "Mass(0.5" has endpos
                    ' 8 and also gives "0.5".
                    If endpos < 0 Then endpos = SourceName.Length
                    If startpos < 0 Then startpos = endpos
                    Return SourceName.Substring(startpos + 1, endpos - startpos - 1)
                Else
                    ' Without parentheses the default depends on the type, compared
                    ' case-insensitively and exactly. Only "Double" (giving "0") and "Bool" or
                    ' "Boolean" (giving "False") produce a non-empty default, so "Date" gives "".
                    Select Case SourceType.ToUpper()
                        Case ""
                            Return ""
                        Case "DOUBLE"
                            Return "0"
                        Case "BOOL", "BOOLEAN"
                            Return "False"
                        Case Else
                            Return ""
                    End Select
                End If
            End Get
        End Property
    End Class

#Disable Warning BC42302 ' Für XML-Kommentar konnte der Tag "param" nicht gefunden werden, der dem Tag "term" im entsprechenden Parameter- oder Typparametertag entspricht.
#Disable Warning BC42302 ' Für XML-Kommentar konnte der Tag "returns" nicht gefunden werden, der dem Tag "term" im entsprechenden Parameter- oder Typparametertag entspricht.
#Disable Warning BC42302 ' Für XML-Kommentar konnte der Tag "term" nicht gefunden werden, der dem Tag "param" im entsprechenden Parameter- oder Typparametertag entspricht.
#Disable Warning BC42302 ' Für XML-Kommentar konnte der Tag "term" nicht gefunden werden, der dem Tag "returns" im entsprechenden Parameter- oder Typparametertag entspricht.
    Class TransferField
        Inherits SourceField
        ''' <summary>
        ''' ' external ID in PDM-Systems (value in ""FCSTD_FIELDS".FieldID")
        ''' </summary>
        <ComponentModel.Browsable(False)> _
        Public Property FieldID As Integer

        <ComponentModel.Category("Field"), ComponentModel.Description("Name (used as title in output if 'EnableFieldTitles' is True")> _
        Public Property Name As String = ""
        <ComponentModel.Category("Field"), ComponentModel.Description("Description for use (admin)")> _
        Public Property Description As String = ""
        <ComponentModel.Category("Target"), ComponentModel.Description("Format string for output in files")> _
        Public Property TargetFormat As String = ""
        ''' <summary>
        ''' Hidden from the grid and never initialised here, so Translator is Nothing until some
        ''' caller assigns a dictionary.
        ''' </summary>
        <ComponentModel.Browsable(False)> _
        Public Property Translator As Dictionary(Of String, String)

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Copies only the three source properties. FieldID stays 0, the strings stay empty and
        ''' Translator stays Nothing. Passing Nothing throws NullReferenceException on the first
        ''' property read.
        ''' </summary>
        Public Sub New(ByVal SrcField As SourceField)
            Me.New()
            Me.SourceElement = SrcField.SourceElement
            Me.SourceName = SrcField.SourceName
            Me.SourceType = SrcField.SourceType

        End Sub

        ''' <summary>
        ''' For FieldID 3, Name "Weight", SourceElement "Part", SourceName "Mass(0)" and SourceType
        ''' "Double", this gives "(3)Weight from Part.Mass(0)(Double)".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("({0}){1} from {2}.{3}({4})", FieldID, Name, SourceElement, SourceName, SourceType)
        End Function

    End Class

#Enable Warning BC42302 ' Für XML-Kommentar konnte der Tag "returns" nicht gefunden werden, der dem Tag "term" im entsprechenden Parameter- oder Typparametertag entspricht.
#Enable Warning BC42302 ' Für XML-Kommentar konnte der Tag "term" nicht gefunden werden, der dem Tag "returns" im entsprechenden Parameter- oder Typparametertag entspricht.
#Enable Warning BC42302 ' Für XML-Kommentar konnte der Tag "param" nicht gefunden werden, der dem Tag "term" im entsprechenden Parameter- oder Typparametertag entspricht.
#Enable Warning BC42302 ' Für XML-Kommentar konnte der Tag "term" nicht gefunden werden, der dem Tag "param" im entsprechenden Parameter- oder Typparametertag entspricht.

    ''' <summary>
    ''' Holds one value read for one field. FieldID links it to its TransferField, and InValue and
    ''' OutValue both start empty rather than Nothing.
    ''' </summary>
    Class TransferFieldData
        Public Property FieldID As Integer
        Public Property InValue As String = ""
        Public Property OutValue As String = ""
        ''' <summary>
        ''' For FieldID 3 and OutValue "0.5", this gives "(3) 0.5"; InValue is not shown.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "(" & FieldID & ") " & OutValue
        End Function
    End Class

End Interface
