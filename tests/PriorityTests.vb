''' <summary>
''' Checks getPriority's scale. No prerequired names gives 6, and each name takes one off ("A,X"
''' gives 4), down to a floor of 0 at seven names. A .nl2 file that is not a package gives -1, as
''' does a file that does not exist.
''' </summary>
Public Class PriorityTests
    <Fact>
    Public Sub PriorityFallsWithEachPrerequiredNameAndIsMinusOneForNoPackage()
        Dim root As String = NewTempDir()
        Dim source As String = MakeSource(root)
        Assert.Equal(6, getPriority(MakePackage(source, Path.Combine(root, "A.nl2"), "A", "")))
        Assert.Equal(4, getPriority(MakePackage(source, Path.Combine(root, "B.nl2"), "B", "A,X")))
        Assert.Equal(0, getPriority(MakePackage(source, Path.Combine(root, "C.nl2"), "C", "1,2,3,4,5,6,7")))
        File.WriteAllText(Path.Combine(root, "readme.nl2"), "not a DORMELIN package at all")
        Assert.Equal(-1, getPriority(Path.Combine(root, "readme.nl2")))
        Assert.Equal(-1, getPriority(Path.Combine(root, "uninstalled.nl2")))
    End Sub
End Class
