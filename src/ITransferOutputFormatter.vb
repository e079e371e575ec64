' Declares the writer contract. It is initialised with output options and the parser, writes node
' and BOM data from the configuration and parser, and then finalises; each step returns a Boolean,
' with messages in ErrText.
Public Interface ITransferOutputFormatter

    Property ErrText As String

    Function InitOutput(ByVal OOptions As ITransferOutputOptions, ByVal InParser As ITransferInputParser) As Boolean
    Function WriteNodes(ByVal TOptions As ITransferOptions, ByVal InParser As ITransferInputParser) As Boolean
    Function WriteBom(ByVal TOptions As ITransferOptions, ByVal InParser As ITransferInputParser) As Boolean
    Function FinalizeOuput() As Boolean

End Interface
