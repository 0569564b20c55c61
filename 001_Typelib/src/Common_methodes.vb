Public Module Common_methodes
    ''' <summary>
    ''' The install level of a package file: 6 less the number of names in its Prerequired list,
    ''' not below 0, so a package is installed before the packages that need it. A file that is
    ''' not a DORMELIN package, or no longer there (an uninstall of several packages asks again
    ''' after each removal), gets -1.
    ''' </summary>
    Public Function getPriority(ByVal filename As String) As Integer
        If Not IO.File.Exists(filename) Then Return -1
        Dim package As New DORMELIN_scenery_package
        package.readPackage(filename)
        ' readPackage leaves Name unset when it rejects the file's identifier.
        If IsNothing(package.Name) Then Return -1
        If package.Prerequired = "" Then Return 6
        Return Math.Max(0, 6 - package.Prerequired.Split(New Char() {","c}).Length)
    End Function
End Module
