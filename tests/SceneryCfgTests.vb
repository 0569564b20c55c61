''' <summary>
''' Loads a Scenery.CFG made of three CRLF sections, with the second area inactive. It checks that
''' reads find an area by its Title and that each change is written straight back, leaving the rest
''' of the text byte for byte as it was.
''' </summary>
Public Class SceneryCfgTests
    Private Const General As String = "[General]" & vbCrLf & "Title=FS World" & vbCrLf & "Clean_on_Exit=TRUE" & vbCrLf & vbCrLf
    Private Const Terrain As String = "[Area.001]" & vbCrLf & "Title=Default Terrain" & vbCrLf & "Local=Scenery\World" & vbCrLf & "Active=TRUE" & vbCrLf & "Required=TRUE" & vbCrLf & "Layer=1" & vbCrLf & vbCrLf
    Private Const Addon As String = "[Area.002]" & vbCrLf & "Title=Old Addon" & vbCrLf & "Local=Addon Scenery" & vbCrLf & "Active={0}" & vbCrLf & "Required=FALSE" & vbCrLf & "Layer=2" & vbCrLf

    ''' <summary>
    ''' fileName is ByRef so the caller gets the temp path back; a caller passing the literal
    ''' Nothing simply discards it.
    ''' </summary>
    Private Function LoadCfg(ByRef fileName As String) As FS_SceneryCfg_Handler
        fileName = Path.Combine(NewTempDir(), "Scenery.CFG")
        File.WriteAllText(fileName, General & Terrain & String.Format(Addon, "FALSE"))
        Dim handler As New FS_SceneryCfg_Handler
        handler.Load(fileName)
        Return handler
    End Function

    <Fact>
    Public Sub GetActivateReadsTheAreaWithThatTitle()
        Dim handler As FS_SceneryCfg_Handler = LoadCfg(Nothing)
        Assert.True(handler.getActivate("Default Terrain"))
        Assert.False(handler.getActivate("Old Addon"))
        ' An unknown title gives False, not an error, because findKey returns -1 when the start is
        ' -1.
        Assert.False(handler.getActivate("Missing"))
    End Sub

    <Fact>
    Public Sub EachChangeIsWrittenAtOnceAndLeavesTheRestAsItWas()
        Dim fileName As String = Nothing
        Dim handler As FS_SceneryCfg_Handler = LoadCfg(fileName)

        handler.activateArea("Old Addon", True)
        Assert.Equal(General & Terrain & String.Format(Addon, "TRUE"), File.ReadAllText(fileName))

        handler.deleteArea("Default Terrain")
        ' The removed range runs from the header up to the next header, so it includes the blank
        ' line that closed Area.001.
        Assert.Equal(General & String.Format(Addon, "TRUE"), File.ReadAllText(fileName))

        handler.deleteArea("Missing")
        Assert.Equal(General & String.Format(Addon, "TRUE"), File.ReadAllText(fileName))

        Dim area As New FS_SceneryArea
        area.Title = "Base A"
        area.Local = "c:\DORMELIN\A"
        area.Active = True
        handler.addArea(area)
        ' The file ends in a blank line, which addArea trims before adding one blank line of its
        ' own. 003 follows the highest number, 002, and Layer 3 is one above the highest layer, 2.
        ' Required is FALSE because it was never set, and the final empty line gives the closing
        ' CRLF.
        Assert.Equal(General & String.Format(Addon, "TRUE") & vbCrLf & "[Area.003]" & vbCrLf & "Title=Base A" & vbCrLf & "Local=c:\DORMELIN\A" & vbCrLf &
                     "Active=TRUE" & vbCrLf & "Required=FALSE" & vbCrLf & "Layer=3" & vbCrLf, File.ReadAllText(fileName))
        Assert.True(handler.getActivate("Base A"))
    End Sub
End Class
