' Declares the output settings. These cover the target folder, the encoding name, whether nodes
' and BOM share a file or are split per element or per BOM level, file name patterns, section
' names, headers, titles, field and title separators, and whether to delete old files or add
' trailing separators.
Public Interface ITransferOutputOptions


    Property TargetPath() As String
    Property OutputGeneralMode() As eOutputMode
    ''' <summary>
    ''' Explicit values fix each member's number, so reordering members does not change the stored
    ''' or compared numbers. The descriptions give readable text for each mode.
    ''' </summary>
    Enum eOutputMode
        <ComponentModel.Description("Only output of top assembly and the assembled parts/subassemblies (nodes) information")> _
        OnlyNodes = 0
        <ComponentModel.Description("Output one file with information of all nodes (parts and assemblies) and the BOM structure")> _
        NodesAndBOMInOneFile = 1
        <ComponentModel.Description("Output nodes (parts and assemblies) and BOM structure in separate files")> _
        SeparateNodesAndBOM = 2
    End Enum
    Property OutputEncoding() As String

    Property OutputNodesMode() As eOutputNodeMode
    ''' <summary>
    ''' The node and BOM modes are separate enums, each with its own AllInOneFile at 0, so their
    ''' values are not interchangeable without a conversion.
    ''' </summary>
    Enum eOutputNodeMode
        AllInOneFile = 0
        SeparateEachElement = 1
    End Enum
    Property OutputBomMode() As eOutputBomMode
    Enum eOutputBomMode
        AllInOneFile = 0
        SeparateEachBomLevel = 1
    End Enum

    Property DeleteExistingFiles() As Boolean
    Property DoTrailingSeparators() As Boolean

    Property NodeFilePattern() As String
    Property BomFilePattern() As String

    Property NodeSectionName() As String
    Property EnableNodeHeader() As Boolean
    Property EnableFieldTitles() As Boolean
    Property OneFieldPerLine() As Boolean
    Property NodeFieldSeparator() As String
    Property NodeTitleSeparator() As String
    Property BomSectionName() As String
    Property EnableBomHeader() As Boolean
    Property EnableBomTitles() As Boolean
    Property OneBomFieldPerLine() As Boolean
    Property BomFieldSeparator() As String
    Property BomTitleSeparator() As String

End Interface
