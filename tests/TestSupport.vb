Imports System.Reflection

''' <summary>
''' Temp folders, a source folder and packages made from it, and reflection on PELVETIX_Main's
''' private members.
''' </summary>
Module TestSupport
    Function NewTempDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pelvetix-tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' A source folder with files in its root, a subfolder, "@fs" and "@mydocs".
    ''' </summary>
    Function MakeSource(ByVal root As String) As String
        Dim source As String = Path.Combine(root, "source")
        Directory.CreateDirectory(Path.Combine(source, "sub"))
        Directory.CreateDirectory(Path.Combine(source, "@fs", "Scenery"))
        Directory.CreateDirectory(Path.Combine(source, "@mydocs", "Flights"))
        File.WriteAllBytes(Path.Combine(source, "big.bin"), Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray)
        File.WriteAllText(Path.Combine(source, "sub", "a.txt"), "sub file")
        File.WriteAllText(Path.Combine(source, "@fs", "Scenery", "x.bgl"), "fs file")
        File.WriteAllText(Path.Combine(source, "@mydocs", "Flights", "f.FLT"), "docs file")
        Return source
    End Function

    ''' <summary>
    ''' Builds fileName from source as the example program does; parts of at most maxPartSize.
    ''' </summary>
    Function MakePackage(ByVal source As String, ByVal fileName As String, ByVal name As String, ByVal prerequired As String, Optional ByVal maxPartSize As Long = 1000000) As String
        Dim package As New DORMELIN_scenery_package
        package.Source = source
        package.Name = name
        package.Comment = "Comment of " & name
        package.DestDir = name
        package.Prerequired = prerequired
        package.Bmp = New Drawing.Bitmap(12, 8)
        package.savePackage(fileName, True, maxPartSize)
        Return fileName
    End Function

    Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub
End Module
