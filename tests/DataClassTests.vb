' Tests of the data classes in ITransferOptions and of the metadata a PropertyGrid reads.
Public Class DataClassTests

    ''' <summary>
    ''' The element is fixed to "Part". The type defaults to empty, and with no parentheses in the
    ''' name that makes SourceDefault empty.
    ''' </summary>
    Private Shared Function Source(name As String, Optional type As String = "") As ITransferOptions.SourceField
        Return New ITransferOptions.SourceField With {.SourceElement = "Part", .SourceName = name, .SourceType = type}
    End Function

    <Fact>
    Public Sub SourceNameStringCutsAtParenthesis()
        ' A name without a parenthesis comes back whole.
        Assert.Equal("Mass", Source("Mass(0.5)").SourceNameString)
        Assert.Equal("Mass", Source("Mass").SourceNameString)
    End Sub

    <Fact>
    Public Sub SourceDefaultComesFromParenthesesElseFromType()
        Assert.Equal("0.5", Source("Mass(0.5)").SourceDefault)
        ' With no closing parenthesis, the default is still the text after the opening one.
        Assert.Equal("0.5", Source("Mass(0.5").SourceDefault)
        ' Without parentheses the default follows the type: lowercase "double" gives "0", and both
        ' "Bool" and "Boolean" give "False".
        Assert.Equal("0", Source("Mass", "double").SourceDefault)
        Assert.Equal("False", Source("Mass", "Bool").SourceDefault)
        Assert.Equal("False", Source("Mass", "Boolean").SourceDefault)
        Assert.Equal("", Source("Mass", "").SourceDefault)
    End Sub

    <Fact>
    Public Sub TransferFieldCopiesSourceOnly()
        ' The constructor copies only the three source strings. FieldID stays 0 and Translator
        ' stays Nothing until they are set.
        Dim field As New ITransferOptions.TransferField(Source("Mass(0)", "Double"))
        Assert.Equal(New String() {"Part", "Mass(0)", "Double"}, {field.SourceElement, field.SourceName, field.SourceType})
        Assert.Equal(0, field.FieldID)
        Assert.Null(field.Translator)
        field.FieldID = 3
        field.Name = "Weight"
        ' Traced: "(" & 3 & ")" & "Weight" & " from " & "Part" & "." & "Mass(0)" & "(" & "Double"
        ' & ")".
        Assert.Equal("(3)Weight from Part.Mass(0)(Double)", field.ToString())
    End Sub

    <Fact>
    Public Sub TransferFieldDataShowsIdAndOutValue()
        Dim data As New ITransferOptions.TransferFieldData With {.FieldID = 3, .InValue = "x", .OutValue = "0.5"}
        ' Only FieldID and OutValue are shown, and InValue "x" is left out.
        Assert.Equal("(3) 0.5", data.ToString())
    End Sub

    <Fact>
    Public Sub PropertyGridShowsSourceFieldAndTargetWithDescriptions()
        ' Properties of an instance filtered to Browsable Yes are keyed by name, so each property
        ' can be looked up for its category and description.
        Dim shown = TypeDescriptor.GetProperties(New ITransferOptions.TransferField(), {BrowsableAttribute.Yes}).
            Cast(Of PropertyDescriptor)().ToDictionary(Function(p) p.Name)
        ' The ordinal sort makes the check independent of the order reflection returns the
        ' properties in.
        Assert.Equal(New String() {"Description", "Name", "SourceElement", "SourceName", "SourceType", "TargetFormat"},
                     shown.Keys.OrderBy(Function(k) k, StringComparer.Ordinal).ToArray())
        Assert.Equal("Source", shown("SourceType").Category)
        Assert.Equal("Type of source data (String, Boolean, Date, Double, ...)", shown("SourceType").Description)
        Assert.Equal("Field", shown("Name").Category)
        Assert.Equal("Target", shown("TargetFormat").Category)
        Assert.Equal("Format string for output in files", shown("TargetFormat").Description)
        ' Every eOutputMode member must carry a non-empty Description, since Program.Main indexes
        ' attr(0) for each member.
        For Each mode In [Enum].GetValues(Of ITransferOutputOptions.eOutputMode)()
            Dim attr = GetType(ITransferOutputOptions.eOutputMode).GetField(mode.ToString()).GetCustomAttributes(GetType(DescriptionAttribute), False)
            Assert.NotEmpty(CType(attr(0), DescriptionAttribute).Description)
        Next
        Assert.Equal("Output nodes (parts and assemblies) and BOM structure in separate files",
                     CType(GetType(ITransferOutputOptions.eOutputMode).GetField("SeparateNodesAndBOM").GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute).Description)
    End Sub

End Class
