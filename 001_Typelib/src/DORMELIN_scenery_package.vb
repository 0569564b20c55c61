Imports System.Drawing
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Holds one package's descriptive fields and folder tree, and moves them between the package file,
''' a source folder and the target folders.
''' </summary>
Public Class DORMELIN_scenery_package
    'Events
    Public Event InfoAvailable()
    ''' <summary>
    ''' ZipFile is raised with each source path as it is compressed, UnzipFile with each target path
    ''' as it is written, ProgressIndication with the percentage of listed bytes written so far, and
    ''' ProgressFilename with each file name just before it is extracted.
    ''' </summary>
    Public Event ZipFile(ByVal filename As String)
    Public Event UnzipFile(ByVal filename As String)
    Public Event ProgressIndication(ByVal value As Integer)
    Public Event ProgressFilename(ByVal filename As String)

    'File Identifier
    Const myIdentifier As String = "DORMELIN installer package"

    'Variables to store information
    Dim myName As String
    Dim myComment As String
    Dim myBmp As Bitmap
    Dim mySource As String
    Dim myDestDir As String
    Dim myPrerequired As String
    Dim myRequired As Boolean
    Dim myActiveFsX As Boolean
    Dim myActiveESP As Boolean
    Dim myShuttingDown As Boolean
    ''' <summary>
    ''' Name of the package file as stored in its header; uninstallPackage deletes this path after
    ''' removing the installed files.
    ''' </summary>
    Dim myFileName As String = ""
    Dim myInstallPath As String = ""
    ''' <summary>
    ''' Folder of the package file last opened by readOrInstallPackage; uninstallPackage deletes
    ''' myFileName only when it lies inside this folder.
    ''' </summary>
    Dim myPackageFolder As String = ""
    ''' <summary>
    ''' List of DORMELIN_folder items with parents before children. It is filled either by
    ''' scanDirectory when building a package or from the header when reading one, and savePackage,
    ''' uninstallPackage and getTotalSize all walk it.
    ''' </summary>
    Dim mySourceDirectories As Collection

    Dim myZippedFiles As Collection
    ''' <summary>
    ''' Sum of all file lengths listed in the header, and the bytes written so far during install;
    ''' their ratio drives ProgressIndication.
    ''' </summary>
    Private myTotalFileSize As Double
    Private myProcessedFileSize As Double

    'Define buffervariable
    Const bufsize As Int64 = 1048576 '1 MB

    'Accessors for variables
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws if Name is Nothing; names differing only in leading or trailing spaces give the same
    ''' value.
    ''' </summary>
    Public ReadOnly Property Hash() As Integer
        Get
            Return myName.Trim.GetHashCode
        End Get
    End Property

    Public Property Comment() As String
        Get
            Return myComment
        End Get
        Set(ByVal Value As String)
            myComment = Value
        End Set
    End Property

    Public Property Bmp() As Bitmap
        Get
            Return myBmp
        End Get
        Set(ByVal Value As Bitmap)
            myBmp = Value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return mySource
        End Get
        Set(ByVal Value As String)
            mySource = Value
        End Set
    End Property

    Public Property DestDir() As String
        Get
            Return myDestDir
        End Get
        Set(ByVal Value As String)
            myDestDir = Value
        End Set
    End Property

    Public Property Prerequired() As String
        Get
            Return myPrerequired
        End Get
        Set(ByVal Value As String)
            myPrerequired = Value
        End Set
    End Property

    Public Property Required() As Boolean
        Get
            Return myRequired
        End Get
        Set(ByVal Value As Boolean)
            myRequired = Value
        End Set
    End Property

    Public Property ActiveFsX() As Boolean
        Get
            Return myActiveFsX
        End Get
        Set(ByVal Value As Boolean)
            myActiveFsX = Value
        End Set
    End Property

    Public Property ActiveESP() As Boolean
        Get
            Return myActiveESP
        End Get
        Set(ByVal Value As Boolean)
            myActiveESP = Value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return myFileName
        End Get
        Set(ByVal Value As String)
            myFileName = Value
        End Set
    End Property

    Public Property InstallPath() As String
        Get
            Return myInstallPath
        End Get
        Set(ByVal Value As String)
            myInstallPath = Value
        End Set
    End Property

    Public Property ShuttingDown() As Boolean
        Get
            Return myShuttingDown
        End Get
        Set(ByVal Value As Boolean)
            myShuttingDown = Value
        End Set
    End Property


    Public ReadOnly Property SourceDirectories() As Collection
        Get
            Return mySourceDirectories
        End Get
    End Property

    ''' <summary>
    ''' Writes the package header to filename and, when buildZipFile is set, appends the zipped
    ''' files, splitting them into numbered part files. Header layout: the identifier bytes with no
    ''' length, then length-prefixed UTF-8 strings for name, comment, file name and install path,
    ''' the BMP image, then source, destination and prerequired strings, the Required and ActiveFsX
    ''' flags as 4-byte integers, and finally the folder tree. readOrInstallPackage reads the fields
    ''' back in exactly this order, so both must change together.
    ''' </summary>
    Public Sub savePackage(ByVal filename As String, ByVal buildZipFile As Boolean, ByVal MaxPackageSize As Long)
        'Prevent any self overwriting
        Dim i As Integer = 0
        Dim newfilename As String
        ' Removes part files left by an earlier save, so a smaller package leaves no stale parts
        ' behind; for "pack.nl2" it deletes "pack_000" through "pack_1000".
        Do
            newfilename = filename.Replace(".nl2", "_" & i.ToString("D3"))
            If System.IO.File.Exists(newfilename) Then System.IO.File.Delete(newfilename)
            i += 1
        Loop While i <= 1000

        'Open outputstream
        Dim myFile As New IO.FileStream(filename, IO.FileMode.Create)

        Dim buf(65536) As Byte
        Dim bytesWritten As Long
        Dim CabFileNumber As Long

        bytesWritten = 0
        ' Part numbering starts at 1. Part 1 is the zip data appended to the main file itself;
        ' each part n from 2 upward goes to the file named with ".nl2" replaced by "_" and n as
        ' three digits.
        CabFileNumber = 1

        'Write all information
        buf = System.Text.Encoding.UTF8.GetBytes(myIdentifier)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myName)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myComment)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myFileName)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myInstallPath)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)


        Dim ms As New IO.MemoryStream
        ' myBmp must be set; it is always stored in BMP format, however it was loaded.
        myBmp.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        buf = ms.ToArray
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(mySource)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myDestDir)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        buf = System.Text.Encoding.UTF8.GetBytes(myPrerequired)
        myFile.Write(int2bytes(buf.Length), 0, 4)
        myFile.Write(buf, 0, buf.Length)

        If myRequired Then
            myFile.Write(int2bytes(1), 0, 4)
        Else
            myFile.Write(int2bytes(0), 0, 4)
        End If

        If myActiveFsX Then
            myFile.Write(int2bytes(1), 0, 4)
        Else
            myFile.Write(int2bytes(0), 0, 4)
        End If

        'Do we need to make the zip file
        If buildZipFile Then
            'Yes, we need to build the zip file and the list of information
            mySourceDirectories = New Collection
            ' scanDirectory adds mySource itself first and then every subfolder depth first, so
            ' parents precede children.
            scanDirectory(mySource)
        End If

        ' When buildZipFile is False, mySourceDirectories and each file's FileLength must already
        ' be filled, for example by readPackage, and only the header is rewritten.
        myFile.Write(int2bytes(mySourceDirectories.Count), 0, 4)

        For Each dir As DORMELIN_folder In mySourceDirectories
            ' Paths are stored relative to mySource: the root becomes "" and "C:\src\@fs\Scenery"
            ' becomes "\@fs\Scenery". The leading separator is kept because the install code
            ' strips it with Substring(1).
            buf = System.Text.Encoding.UTF8.GetBytes(dir.Path.Replace(mySource, ""))
            myFile.Write(int2bytes(buf.Length), 0, 4)
            myFile.Write(buf, 0, buf.Length)
            If buildZipFile Then
                dir.Files = getFiles(dir.Path)
            End If
            myFile.Write(int2bytes(dir.Files.Count), 0, 4)
            For Each file As DORMELIN_file In dir.Files
                ' Only the bare file name is stored; getFiles keeps the full path in memory so the
                ' data can be read below.
                buf = System.Text.Encoding.UTF8.GetBytes(IO.Path.GetFileName(file.FileName))
                myFile.Write(int2bytes(buf.Length), 0, 4)
                myFile.Write(buf, 0, buf.Length)
                If buildZipFile Then
                    Dim fi As New IO.FileInfo(file.FileName)
                    file.FileLength = fi.Length
                End If
                myFile.Write(int2bytes(file.FileLength), 0, 4)
                ' The check runs before the current file is counted, so a part may overrun
                ' MaxPackageSize by one file. With a limit of 100 and files of 60, 50 and 30
                ' bytes, the first two go to part 1 (total 110), then 110 > 100 moves the 30-byte
                ' file to part 2.
                If bytesWritten > MaxPackageSize Then
                    CabFileNumber += 1
                    bytesWritten = 0
                End If
                file.CabFileNumber = CabFileNumber
                myFile.Write(int2bytes(CabFileNumber), 0, 4)
                bytesWritten += file.FileLength
            Next
        Next

        If buildZipFile Then

            'Write all filenames needed for zipfile; NameTransform Nothing keeps the entry names
            'as written, with their leading separator, which readOrInstallPackage relies on
            Dim zipStream As New ZipOutputStream(myFile) With {.NameTransform = Nothing}
            ' Entries are written in the same folder and file order as the header, and a new part
            ' file is opened exactly when the stored part number changes; the reader relies on
            ' both.
            CabFileNumber = 1
            For Each dir As DORMELIN_folder In mySourceDirectories
                Dim relativePath As String = dir.Path.Replace(mySource, "")
                For Each file As DORMELIN_file In dir.Files
                    If file.CabFileNumber <> CabFileNumber Then
                        CabFileNumber = file.CabFileNumber
                        zipStream.Close()
                        myFile.Close()
                        myFile = New IO.FileStream(filename.Replace(".nl2", "_" & CabFileNumber.ToString("D3")), IO.FileMode.Create)
                        zipStream = New ZipOutputStream(myFile) With {.NameTransform = Nothing}
                    End If
                    ' The entry name is the relative folder plus "\" and the file name, e.g.
                    ' "\@fs\Scenery\a.bgl", or "\a.bgl" for a file in the source root.
                    Dim entry As New ZipEntry(relativePath & "\" & IO.Path.GetFileName(file.FileName))
                    zipStream.PutNextEntry(entry)
                    RaiseEvent ZipFile(file.FileName)
                    Using f As New IO.FileStream(file.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                        ' The whole file is read into memory at once, sized by the FileLength
                        ' recorded in the header pass.
                        Dim b(file.FileLength) As Byte
                        f.Read(b, 0, file.FileLength)
                        zipStream.Write(b, 0, file.FileLength)
                    End Using
                Next
            Next
            zipStream.Close()
        End If

        myFile.Close()

    End Sub

    Public Sub installPackage(ByVal filename As String, ByVal installDir As String, ByVal FsxDir As String, ByVal EspDir As String, ByVal MyFsxDir As String, ByVal MyEspDir As String)
        readOrInstallPackage(filename, True, installDir, FsxDir, EspDir, MyFsxDir, MyEspDir)

    End Sub

    ''' <summary>
    ''' Deletes the files listed in the last header read, using the same path rules as installation,
    ''' then removes emptied folders and the package file. readPackage must run first so that
    ''' mySourceDirectories and myInstallPath are set.
    ''' </summary>
    Public Sub uninstallPackage(ByVal FsxDir As String, ByVal EspDir As String, ByVal MyFsxDir As String, ByVal MyEspDir As String)
        Dim DirCollection As New Collection
        Dim previousFullPath As String = Nothing
        Dim directoryFile As DORMELIN_file
        Dim targetFilePath As String = ""
        Dim fullPath As String = ""
        ActiveFsX = True
        For Each dir As DORMELIN_folder In mySourceDirectories
            Console.WriteLine(dir.Path)
            ' Folder of this entry under the install path; it is recorded for directory removal
            ' for every folder, including "@fs" and "@mydocs" ones.
            Dim fullTargetPath As String = myInstallPath & "\" & myDestDir & dir.Path
            For Each directoryFile In dir.Files
                fullPath = dir.Path & "\" & directoryFile.FileName
                If fullPath.ToLower.Contains("@fs") Then
                    If FsxDir <> "" Then
                        ' With FsxDir "D:\FSX" and fullPath "\@fs\Scenery\a.bgl", removing "@fs"
                        ' gives "\\Scenery\a.bgl" and Substring(1) gives "\Scenery\a.bgl", so the
                        ' target is "D:\FSX\Scenery\a.bgl". Each delete is skipped when its target
                        ' resolves outside the base folder.
                        targetFilePath = FsxDir & fullPath.Replace("@fs", "").Substring(1)
                        If IsInsideFolder(FsxDir, targetFilePath) AndAlso IO.File.Exists(targetFilePath) Then
                            IO.File.Delete(targetFilePath)
                        End If
                    End If
                    If EspDir <> "" Then
                        targetFilePath = EspDir & fullPath.Replace("@fs", "").Substring(1)
                        If IsInsideFolder(EspDir, targetFilePath) AndAlso IO.File.Exists(targetFilePath) Then
                            IO.File.Delete(targetFilePath)
                        End If
                    End If
                ElseIf dir.Path.ToLower.Contains("@mydocs") Then
                    If MyFsxDir <> "" Then
                        targetFilePath = MyFsxDir & fullPath.Replace("@mydocs", "").Substring(1)
                        If IsInsideFolder(MyFsxDir, targetFilePath) AndAlso IO.File.Exists(targetFilePath) Then
                            IO.File.Delete(targetFilePath)
                        End If
                    End If
                    If MyEspDir <> "" Then
                        targetFilePath = MyEspDir & fullPath.Replace("@mydocs", "").Substring(1)
                        If IsInsideFolder(MyEspDir, targetFilePath) AndAlso IO.File.Exists(targetFilePath) Then
                            IO.File.Delete(targetFilePath)
                        End If
                    End If
                Else
                    targetFilePath = fullTargetPath & "\" & directoryFile.FileName
                    If IsInsideFolder(myInstallPath & "\", targetFilePath) AndAlso IO.File.Exists(targetFilePath) Then
                        IO.File.Delete(targetFilePath)
                    End If
                End If
            Next
            If IsNothing(DirCollection) Then
                DirCollection = New Collection
                DirCollection.Add(fullTargetPath)
            Else
                ' The third argument of Collection.Add is Before, so each folder is inserted ahead
                ' of the previous one and the list ends up reversed. Children therefore come
                ' before their parents, which lets the non-recursive deletes below empty a tree
                ' from the bottom up. A duplicate key throws.
                DirCollection.Add(fullTargetPath, fullTargetPath, previousFullPath)
                previousFullPath = fullTargetPath
            End If
        Next

        'Delete all empty directories 
        For Each d As String In DirCollection
            ' Directory.Delete fails on a folder that still holds files or does not exist; the
            ' failure is ignored so the remaining folders are still tried.
            Try
                IO.Directory.Delete(d)
            Catch ex As Exception

            End Try
        Next

        'The package file is deleted only inside the folder that the package was read from
        If IsInsideFolder(myPackageFolder, myFileName) Then
            ' A relative myFileName resolves against the current working directory, not the
            ' package folder.
            IO.File.Delete(myFileName)
        End If

    End Sub

    ''' <summary>
    ''' Loads only the header fields and folder tree and raises InfoAvailable; no files are
    ''' extracted.
    ''' </summary>
    Public Sub readPackage(ByVal filename As String)
        readOrInstallPackage(filename)
    End Sub

    ''' <summary>
    ''' Reads the header written by savePackage field by field into the member variables. When
    ''' installSceneryFiles is set, it continues on the same stream into the zip data and writes
    ''' each entry to its target. A file with the wrong identifier is closed and the method returns
    ''' silently, leaving every property unchanged and raising no event.
    ''' </summary>
    Private Sub readOrInstallPackage(ByVal filename As String, Optional ByVal installSceneryFiles As Boolean = False, Optional ByVal installDir As String = "", Optional ByVal FsxDir As String = "", Optional ByVal EspDir As String = "", Optional ByVal MyFsxDir As String = "", Optional ByVal MyEspDir As String = "")

        'Open infile for reading
        Dim myFile As New IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
        ' Recorded so that uninstallPackage can limit deletion of the package file to this folder.
        myPackageFolder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(filename))

        'create some variables
        Dim buf(4) As Byte
        ' Scratch buffer reused for every string field; only the first i bytes are decoded each
        ' time.
        Dim buf1(65536) As Byte
        Dim i As Integer
        Dim j As Integer

        'Check identifier
        myFile.Read(buf1, 0, myIdentifier.Length)
        If System.Text.Encoding.UTF8.GetString(buf1, 0, myIdentifier.Length) <> myIdentifier Then
            'Incorrect identifier so reject file
            myFile.Close()
            Exit Sub
        End If

        'Get Name
        myFile.Read(buf, 0, 4) 'length of name
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myName = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Comment
        myFile.Read(buf, 0, 4) 'length of comment
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myComment = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get FileName
        myFile.Read(buf, 0, 4) 'length of filename
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myFileName = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Install Path
        myFile.Read(buf, 0, 4) 'length of install path
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myInstallPath = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Bitmap
        myFile.Read(buf, 0, 4) 'length of bitmap
        i = bytes2int(buf)
        Dim bmpBuf(i - 1) As Byte
        myFile.Read(bmpBuf, 0, i) 'read bitmap
        Dim ms As New IO.MemoryStream(bmpBuf)
        ' The MemoryStream is left open, since a Bitmap built from a stream may read from it
        ' later.
        myBmp = New Bitmap(ms)

        'Get Source
        myFile.Read(buf, 0, 4) 'length of source
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        mySource = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Destination Directory
        myFile.Read(buf, 0, 4) 'length of destination dir
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myDestDir = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Prerequired files
        myFile.Read(buf, 0, 4) 'length of prerequried
        i = bytes2int(buf)
        myFile.Read(buf1, 0, i)
        myPrerequired = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

        'Get Required Boolean
        myFile.Read(buf, 0, 4)
        i = bytes2int(buf)
        If i = 0 Then
            myRequired = False
        Else
            myRequired = True
        End If

        'Get Active FsX Boolean 
        myFile.Read(buf, 0, 4)
        i = bytes2int(buf)
        If i = 0 Then
            myActiveFsX = False
        Else
            myActiveFsX = True
        End If

        ' Number of folders, followed by each folder's relative path and its files with name,
        ' length and part number.
        myFile.Read(buf, 0, 4)
        j = bytes2int(buf)

        myTotalFileSize = 0
        myProcessedFileSize = 0

        mySourceDirectories = New Collection
        For dirIndex As Integer = 0 To j - 1
            'Get Path
            myFile.Read(buf, 0, 4) 'length of source
            i = bytes2int(buf)
            myFile.Read(buf1, 0, i)

            Dim dir As New DORMELIN_folder
            dir.Path = System.Text.Encoding.UTF8.GetString(buf1, 0, i)

            myFile.Read(buf, 0, 4)
            Dim k As Integer
            k = bytes2int(buf)
            dir.Files = New Collection
            For l = 0 To k - 1
                myFile.Read(buf, 0, 4)
                i = bytes2int(buf)
                myFile.Read(buf1, 0, i)
                Dim file As New DORMELIN_file
                file.FileName = System.Text.Encoding.UTF8.GetString(buf1, 0, i)
                myFile.Read(buf, 0, 4)
                file.FileLength = bytes2int(buf)
                myFile.Read(buf, 0, 4)
                file.CabFileNumber = bytes2int(buf)
                ' Total of all listed file lengths, used as the 100 percent mark for
                ' ProgressIndication.
                myTotalFileSize += file.FileLength
                dir.Files.Add(file)
            Next
            mySourceDirectories.Add(dir)

        Next

        'Inform the world
        RaiseEvent InfoAvailable()

        'Do we need to install the scenery files?
        If installSceneryFiles Then
            'Yes, so read and install them
            Dim zipStream As New ZipInputStream(myFile)
            Dim CabFileNumber As Integer = 1
            For Each dir As DORMELIN_folder In mySourceDirectories
                For Each file As DORMELIN_file In dir.Files
                    ' Shutdown is checked before every file and before every chunk in InstallFile.
                    ' Setting ShuttingDown stops the install at the next check and leaves files
                    ' already written in place.
                    System.Threading.Thread.Sleep(10)
                    If Me.myShuttingDown Then
                        zipStream.Close()
                        myFile.Close()
                        Exit Sub
                    End If
                    RaiseEvent ProgressFilename(file.FileName)
                    ' Files are taken strictly in header order, one zip entry each; when the part
                    ' number changes, the next part file is opened and reading continues with its
                    ' first entry.
                    If file.CabFileNumber <> CabFileNumber Then
                        zipStream.Close()
                        myFile.Close()
                        CabFileNumber = file.CabFileNumber
                        myFile = New IO.FileStream(filename.Replace(".nl2", "_" & CabFileNumber.ToString("D3")), IO.FileMode.Open, IO.FileAccess.Read)
                        zipStream = New ZipInputStream(myFile)
                    End If
                    Dim z As ZipEntry = zipStream.GetNextEntry
                    'Read the entry once, as it may be written to the folders of both simulators
                    Dim entryData As New IO.MemoryStream
                    ' The whole entry is buffered in memory so the same data can be written to
                    ' both simulator folders.
                    zipStream.CopyTo(entryData)
                    Dim NumberOfFsApps As Integer = 1
                    Dim fullTargetPath As String
                    ' With both FsxDir and EspDir given, each copy counts half its length toward
                    ' progress, so the two copies together add the file's length once. For
                    ' example, a 2 MB file in a 4 MB package adds 1 MB per copy and moves progress
                    ' from 0 to 50 percent.
                    If FsxDir <> "" And EspDir <> "" Then
                        NumberOfFsApps = 2
                    End If
                    If (z.Name.ToLower.Contains("@fs")) Then
                        If FsxDir <> "" Then
                            ' Same path rule as in uninstallPackage: drop "@fs", strip the leading
                            ' separator and append the rest to the simulator folder.
                            fullTargetPath = FsxDir & z.Name.Replace("@fs", "").Substring(1)
                            If IsInsideFolder(FsxDir, fullTargetPath) Then
                                InstallFile(entryData, z, fullTargetPath, NumberOfFsApps)
                            End If
                        End If
                        If EspDir <> "" Then
                            fullTargetPath = EspDir & z.Name.Replace("@fs", "").Substring(1)
                            If IsInsideFolder(EspDir, fullTargetPath) Then
                                InstallFile(entryData, z, fullTargetPath, NumberOfFsApps)
                            End If
                        End If
                    ElseIf z.Name.ToLower.Contains("@mydocs") Then
                        If MyFsxDir <> "" Then
                            fullTargetPath = MyFsxDir & z.Name.Replace("@mydocs", "").Substring(1)
                            If IsInsideFolder(MyFsxDir, fullTargetPath) Then
                                InstallFile(entryData, z, fullTargetPath, NumberOfFsApps)
                            End If
                        End If
                        If MyEspDir <> "" Then
                            fullTargetPath = MyEspDir & z.Name.Replace("@mydocs", "").Substring(1)
                            If IsInsideFolder(MyEspDir, fullTargetPath) Then
                                InstallFile(entryData, z, fullTargetPath, NumberOfFsApps)
                            End If
                        End If
                    Else
                        ' Ordinary entries keep their leading separator: installDir "C:\Inst",
                        ' myDestDir "Dest" and entry "\Scenery\a.bgl" give
                        ' "C:\Inst\Dest\Scenery\a.bgl".
                        fullTargetPath = installDir & "\" & myDestDir & z.Name
                        If IsInsideFolder(installDir & "\", fullTargetPath) Then
                            InstallFile(entryData, z, fullTargetPath, 1)
                        End If
                    End If
                Next
            Next
            zipStream.Close()
        End If

        myFile.Close()
    End Sub

    ''' <summary>
    ''' Writes one buffered entry to targetFullPath, creating missing folders, in chunks of bufsize
    ''' and raising progress after each. entry.Size decides how many bytes are copied.
    ''' </summary>
    Private Sub InstallFile(ByVal zipStream As IO.Stream, ByVal entry As ZipEntry, ByVal targetFullPath As String, ByVal NumberOfFsApps As Int32)
        ' Rewinds the shared buffer so that a second copy of the same entry starts from its first
        ' byte.
        zipStream.Position = 0
        Dim TargetDirectory As String = IO.Path.GetDirectoryName(targetFullPath)
        If Not IO.Directory.Exists(TargetDirectory) Then
            IO.Directory.CreateDirectory(TargetDirectory)
        End If
        RaiseEvent UnzipFile(targetFullPath)
        Dim targetFile As New IO.FileStream(targetFullPath, IO.FileMode.Create)
        Dim buf(bufsize) As Byte
        Dim bytesLeft As Long = entry.Size
        ' For example, a 2.5 MB entry is written as two 1 MB chunks in this loop and a final 0.5
        ' MB remainder below.
        While bytesLeft > bufsize
            ' Leaving here keeps the partly written target file.
            If Me.myShuttingDown Then
                targetFile.Close()
                Exit Sub
            End If
            zipStream.Read(buf, 0, bufsize)
            targetFile.Write(buf, 0, bufsize)
            bytesLeft -= bufsize
            myProcessedFileSize += bufsize / NumberOfFsApps
            RaiseEvent ProgressIndication(myProcessedFileSize * 100 / myTotalFileSize)
        End While

        zipStream.Read(buf, 0, bytesLeft)
        targetFile.Write(buf, 0, bytesLeft)
        myProcessedFileSize += bytesLeft / NumberOfFsApps
        RaiseEvent ProgressIndication(myProcessedFileSize * 100 / myTotalFileSize)
        targetFile.Close()
    End Sub

    ''' <summary>
    ''' Resolves both paths with GetFullPath, which folds ".." segments, and requires the target to
    ''' start with the base plus exactly one separator, ignoring case. "C:\FSX" accepts
    ''' "C:\FSX\a.bgl" but not "C:\FSX2\a.bgl" or "C:\FSX\..\b.bgl". An empty base stands for the
    ''' current directory.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseDir As String, ByVal targetPath As String) As Boolean
        Dim fullBase As String = IO.Path.GetFullPath(If(baseDir = "", ".", baseDir))
        fullBase = fullBase.TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Dim fullTarget As String = IO.Path.GetFullPath(targetPath)
        Return fullTarget.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Adds path and then each subfolder recursively, depth first; the files are filled in later by
    ''' getFiles.
    ''' </summary>
    Private Sub scanDirectory(ByVal path As String)
        Dim dir As New DORMELIN_folder
        dir.Path = path


        mySourceDirectories.Add(dir)

        For Each subdir As String In IO.Directory.GetDirectories(path)
            scanDirectory(subdir)
        Next
    End Sub

    ''' <summary>
    ''' Returns a DORMELIN_file holding the full path for each file directly in path, skipping
    ''' "scenery.dat" and "thumbs.db" in any letter case.
    ''' </summary>
    Private Function getFiles(ByVal path As String) As Collection
        'Get all filenames in current dir
        Dim myDir() As String = IO.Directory.GetFiles(path)
        Dim myFiles As New Collection
        For Each filePath As String In myDir
            Dim file As New DORMELIN_file
            Select Case IO.Path.GetFileName(filePath).ToLower
                Case "scenery.dat"
                    'Do not add or check
                Case "thumbs.db"
                    'Do not add, continue with next file
                Case Else
                    file.FileName = filePath
                    myFiles.Add(file)
            End Select
        Next
        Return myFiles

    End Function

    ''' <summary>
    ''' BitConverter's byte order follows the machine; bytes2int takes the first byte as least
    ''' significant, matching little-endian machines.
    ''' </summary>
    Private Function int2bytes(ByVal i As Integer) As Byte()

        Return BitConverter.GetBytes(i)

    End Function

    ''' <summary>
    ''' Sums b(i) times 256 to the power i, so {1, 2, 0, 0} gives 1 + 512 = 513; the power is
    ''' computed as a Double and converted back to Integer.
    ''' </summary>
    Private Function bytes2int(ByVal b() As Byte) As Integer
        Dim value As Integer
        For i As Integer = 0 To b.Length - 1
            value += b(i) * 256 ^ i
        Next
        Return value
    End Function

    ''' <summary>
    ''' Returns the total of the listed file lengths and the file count as two lines separated by a
    ''' line break; the "N2" formatting follows the current culture.
    ''' </summary>
    Public Function getTotalSize() As String
        ' Return size, number of files
        Dim size As Double = 0
        Dim number As Int64 = 0
        For Each dir As DORMELIN_folder In mySourceDirectories
            For Each f As DORMELIN_file In dir.Files
                size += f.FileLength
                number += 1
            Next
        Next

        ' Convert size to GB, MB, KB
        getTotalSize = ""
        ' The thresholds are decimal but the divisors are powers of 1024, so 1,500,000 bytes
        ' passes the 1,000,000 test and shows as 1,500,000 / 1,048,576 = 1.43 MB. A total of 1000
        ' bytes or less leaves the size line empty.
        If size > 1000000000 Then
            Dim einheit As Double = size / (1024 ^ 3)
            getTotalSize = einheit.ToString("N2") & " GB"
        Else
            If size > 1000000 Then
                Dim einheit As Double = size / (1024 ^ 2)
                getTotalSize = einheit.ToString("N2") & " MB"
            Else
                If size > 1000 Then
                    Dim einheit As Double = size / 1024
                    getTotalSize = einheit.ToString("N2") & " KB"
                End If
            End If
        End If
        getTotalSize = getTotalSize + vbCrLf & number & " files"
    End Function

End Class
