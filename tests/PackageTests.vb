Public Class PackageTests
    <Fact>
    Public Sub SavedPackageReadsBackWithItsHeaderFoldersAndParts()
        Dim root As String = NewTempDir()
        Dim source As String = MakeSource(root)
        Dim fileName As String = MakePackage(source, Path.Combine(root, "A.nl2"), "Base A", "X,Y", 1000)

        Dim package As New DORMELIN_scenery_package
        package.readPackage(fileName)

        Assert.Equal("Base A", package.Name)
        Assert.Equal("Comment of Base A", package.Comment)
        Assert.Equal("X,Y", package.Prerequired)
        Assert.Equal("Base A", package.DestDir)
        Dim files As New List(Of String)
        For Each dir As DORMELIN_folder In package.SourceDirectories
            For Each file As DORMELIN_file In dir.Files
                ' Each entry joins the folder's stored path and the file name, turns backslashes
                ' into slashes and drops a leading slash, so a root file reads "big.bin=3000".
                files.Add((dir.Path & "\" & file.FileName).Replace("\", "/").TrimStart("/"c) & "=" & file.FileLength)
            Next
        Next
        files.Sort()
        Assert.Equal({"@fs/Scenery/x.bgl=7", "@mydocs/Flights/f.FLT=9", "big.bin=3000", "sub/a.txt=8"}, files)
        ' 3000 + 8 + 7 + 9 = 3024 bytes, and 3024 / 1024 = 2.953, shown as 2.95 KB with 4 files.
        Assert.Equal("2.95 KB" & vbCrLf & "4 files", package.getTotalSize)
        ' big.bin fills the first part past 1000 bytes, so the other files go to A_002.
        Assert.True(File.Exists(Path.Combine(root, "A_002")))

        ' A picture of more than 64 KB reads back whole.
        package.Bmp = New Drawing.Bitmap(200, 150)
        package.savePackage(Path.Combine(root, "big picture.nl2"), False, 0)
        package.readPackage(Path.Combine(root, "big picture.nl2"))
        Assert.Equal(New Drawing.Size(200, 150), package.Bmp.Size)
    End Sub

    <Fact>
    Public Sub InstallPutsEachFileInPlaceAndUninstallRemovesThem()
        Dim root As String = NewTempDir()
        Dim source As String = MakeSource(root)
        Dim fileName As String = MakePackage(source, Path.Combine(root, "A.nl2"), "A", "", 1000)
        Dim install As String = Path.Combine(root, "install")
        Dim fsx As String = Path.Combine(root, "fsx")
        Dim esp As String = Path.Combine(root, "esp")
        Dim docsFsx As String = Path.Combine(root, "docsFsx")
        Dim docsEsp As String = Path.Combine(root, "docsEsp")

        Dim package As New DORMELIN_scenery_package
        package.readPackage(fileName)
        ' After install, each @fs file must sit under both simulator folders and each @mydocs file
        ' under both document folders.
        package.installPackage(fileName, install, fsx, esp, docsFsx, docsEsp)

        Dim placed() As String = {Path.Combine(install, "A", "big.bin"), Path.Combine(install, "A", "sub", "a.txt"),
            Path.Combine(fsx, "Scenery", "x.bgl"), Path.Combine(esp, "Scenery", "x.bgl"),
            Path.Combine(docsFsx, "Flights", "f.FLT"), Path.Combine(docsEsp, "Flights", "f.FLT")}
        ' big.bin is compared byte for byte, not only by length, so a file stored across the part
        ' limit must come back intact.
        Assert.Equal(File.ReadAllBytes(Path.Combine(source, "big.bin")), File.ReadAllBytes(placed(0)))
        Assert.Equal("sub file", File.ReadAllText(placed(1)))
        Assert.Equal("fs file", File.ReadAllText(placed(3)))
        Assert.Equal("docs file", File.ReadAllText(placed(5)))

        ' As the installer does: the kept copy is read back with its install folder. Its stored
        ' file name still names the package it was made from, in another folder, which stays.
        package.InstallPath = install
        package.FileName = fileName
        Directory.CreateDirectory(Path.Combine(root, "kept"))
        package.savePackage(Path.Combine(root, "kept", "kept.nl2"), False, 0)
        Dim kept As New DORMELIN_scenery_package
        kept.readPackage(Path.Combine(root, "kept", "kept.nl2"))
        kept.uninstallPackage(fsx, esp, docsFsx, docsEsp)
        Assert.True(File.Exists(fileName))
        kept.FileName = Path.Combine(root, "kept", "kept.nl2")
        ' With FileName now set to the kept copy, after this call every placed file and the kept
        ' copy itself must be gone.
        kept.uninstallPackage(fsx, esp, docsFsx, docsEsp)

        For Each file As String In placed
            Assert.False(IO.File.Exists(file), file)
        Next
        Assert.False(File.Exists(kept.FileName))
    End Sub
End Class
