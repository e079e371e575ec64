' Makes source fields, transfer fields and field data from the arguments, and shows what a
' PropertyGrid would show of a TransferField and the output modes with their descriptions.
Module Program

    Function Main(args As String()) As Integer
        ' Arguments must come in triples of element, name and type, so no arguments or a leftover
        ' one prints the usage line and returns exit code 1.
        If args.Length = 0 OrElse args.Length Mod 3 <> 0 Then
            Console.WriteLine("usage: example SourceElement SourceName SourceType [SourceElement SourceName SourceType ...]")
            Return 1
        End If
        For i As Integer = 0 To args.Length - 1 Step 3
            ' IDs start at 1 and follow triple order: i = 3 gives 3 \ 3 + 1 = 2. The field and its
            ' data share the same ID.
            Dim id As Integer = i \ 3 + 1
            Dim source As New ITransferOptions.SourceField With {.SourceElement = args(i), .SourceName = args(i + 1), .SourceType = args(i + 2)}
            ' The field's name is the source name cut at its parenthesis, so "Mass(0.5)" gives
            ' "Mass".
            Dim field As New ITransferOptions.TransferField(source) With {.FieldID = id, .Name = source.SourceNameString}
            Dim data As New ITransferOptions.TransferFieldData With {.FieldID = id, .OutValue = source.SourceDefault}
            Console.WriteLine("name '{0}', default '{1}': {2} / {3}", source.SourceNameString, source.SourceDefault, field, data)
        Next
        Console.WriteLine("PropertyGrid of a TransferField:")
        ' Filtering on BrowsableAttribute.Yes keeps just the properties a PropertyGrid would list.
        For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(GetType(ITransferOptions.TransferField), {BrowsableAttribute.Yes})
            Console.WriteLine("  [{0}] {1}: {2}", p.Category, p.Name, p.Description)
        Next
        Console.WriteLine("Output modes:")
        For Each mode As ITransferOutputOptions.eOutputMode In [Enum].GetValues(GetType(ITransferOutputOptions.eOutputMode))
            ' The description is read from the enum member's field through reflection. attr(0)
            ' assumes every member carries a DescriptionAttribute, which the tests check.
            Dim attr = GetType(ITransferOutputOptions.eOutputMode).GetField(mode.ToString()).GetCustomAttributes(GetType(DescriptionAttribute), False)
            Console.WriteLine("  {0} = {1}: {2}", mode, CInt(mode), CType(attr(0), DescriptionAttribute).Description)
        Next
        Return 0
    End Function

End Module
