''' <summary>
''' Represents a single [Area.NNN] section of a flight simulator's Scenery.CFG.
''' </summary>
Public Class FS_SceneryArea
    Private myTitle As String = ""
    Public Property Title() As String
        Get
            Return myTitle
        End Get
        Set(ByVal value As String)
            myTitle = value
        End Set
    End Property

    ''' <summary>
    ''' The folder that holds the area's scenery.
    ''' </summary>
    Private myLocal As String = ""
    Public Property Local() As String
        Get
            Return myLocal
        End Get
        Set(ByVal value As String)
            myLocal = value
        End Set
    End Property

    Private myActive As Boolean
    Public Property Active() As Boolean
        Get
            Return myActive
        End Get
        Set(ByVal value As Boolean)
            myActive = value
        End Set
    End Property

    Private myRequired As Boolean
    Public Property Required() As Boolean
        Get
            Return myRequired
        End Get
        Set(ByVal value As Boolean)
            myRequired = value
        End Set
    End Property
End Class
