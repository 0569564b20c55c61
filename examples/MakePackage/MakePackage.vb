''' <summary>
''' Builds a DORMELIN scenery package (.nl2) from a source folder with
''' DORMELIN_scenery_package.savePackage.
''' </summary>
Module MakePackage
    Function Main(ByVal args As String()) As Integer
        If args.Length <> 9 Then
            Console.WriteLine("usage: MakePackage <source folder> <output.nl2> <name> <comment> <DestDir> <pre-required names, comma-separated or """"> <required: true|false> <picture file> <largest part size in bytes>")
            Return 2
        End If
        Dim package As New Typelib.DORMELIN_scenery_package
        ' savePackage strips the source folder from each subfolder's path, so it is given whole
        ' and without a closing separator.
        package.Source = IO.Path.GetFullPath(args(0)).TrimEnd(IO.Path.DirectorySeparatorChar)
        package.Name = args(2)
        package.Comment = args(3)
        package.DestDir = args(4)
        package.Prerequired = args(5)
        package.Required = CBool(args(6))
        package.Bmp = New Drawing.Bitmap(args(7))
        package.savePackage(args(1), True, CLng(args(8)))
        Console.WriteLine(package.Name & ": " & package.getTotalSize.Replace(vbCrLf, ", "))
        Return 0
    End Function
End Module
