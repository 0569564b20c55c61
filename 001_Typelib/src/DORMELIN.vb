''' <summary>
''' Represents a single file from the DORMELIN.TXT file.
''' </summary>
Public Class DORMELIN_file
    ''' <summary>
    ''' A string containing the name of the file.
    ''' </summary>
    Private myFileName As String
    Public Property FileName() As String
        Get
            Return myFileName
        End Get
        Set(ByVal value As String)
            myFileName = value
        End Set
    End Property
    ''' <summary>
    ''' A long (int64) that contains the uncompressed length of the file.
    ''' </summary>
    Private myFileLength As Long
    ''' <summary>
    ''' Held as Long so lengths above the Integer limit, about 2 GB, fit.
    ''' </summary>
    Public Property FileLength() As Long
        Get
            Return myFileLength
        End Get
        Set(ByVal value As Long)
            myFileLength = value
        End Set
    End Property
    ''' <summary>
    ''' An integer that tells which cab file the file is contained within.
    ''' </summary>
    Private myCabFileNumber As Integer
    ''' <summary>
    ''' No range check is made; any Integer is stored as given.
    ''' </summary>
    Public Property CabFileNumber() As Integer
        Get
            Return myCabFileNumber
        End Get
        Set(ByVal value As Integer)
            myCabFileNumber = value
        End Set
    End Property
End Class
''' <summary>
''' Represents a single folder from the DORMELIN.TXT file.
''' </summary>
Public Class DORMELIN_folder
    ''' <summary>
    ''' A string containing the path of the folder.
    ''' </summary>
    Private myPath As String
    Public Property Path() As String
        Get
            Return myPath
        End Get
        Set(ByVal value As String)
            myPath = value
        End Set
    End Property
    ''' <summary>
    ''' A collection of <see cref="DORMELIN_file"/> objects.
    ''' </summary>
    Private myFiles As New Collection
    ''' <summary>
    ''' Starts as an empty Collection, so files can be added without creating one first. The VB
    ''' Collection is one-based and untyped, so items read back must be cast to DORMELIN_file.
    ''' </summary>
    Public Property Files() As Collection
        Get
            Return myFiles
        End Get
        Set(ByVal value As Collection)
            ' Stores the given reference in place of the current collection; assigning Nothing
            ' makes Files return Nothing.
            myFiles = value
        End Set
    End Property
End Class
