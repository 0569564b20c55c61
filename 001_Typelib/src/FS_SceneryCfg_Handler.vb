''' <summary>
''' Reads and changes a flight simulator's Scenery.CFG: a [General] section followed by one
''' [Area.NNN] section per scenery area. Every change is written back at once to the file that
''' Load read; lines the handler does not change keep their text and order.
''' </summary>
Public Class FS_SceneryCfg_Handler
    Private myFileName As String
    Private myNewLine As String
    Private myLines As List(Of String)

    Public Sub Load(ByVal fileName As String)
        myFileName = fileName
        Dim text As String = IO.File.ReadAllText(fileName)
        myNewLine = If(text.Contains(vbCrLf), vbCrLf, vbLf)
        myLines = New List(Of String)(text.Replace(vbCrLf, vbLf).Split(CChar(vbLf)))
    End Sub

    ''' <summary>
    ''' False when no area has this title.
    ''' </summary>
    Public Function getActivate(ByVal title As String) As Boolean
        Dim index As Integer = findKey(findArea(title), "active")
        Return index >= 0 AndAlso valueOf(myLines(index)).ToUpper = "TRUE"
    End Function

    Public Sub activateArea(ByVal title As String, ByVal active As Boolean)
        Dim start As Integer = findArea(title)
        If start < 0 Then Return
        Dim index As Integer = findKey(start, "active")
        If index >= 0 Then
            myLines(index) = myLines(index).Substring(0, myLines(index).IndexOf("=") + 1) & boolText(active)
        Else
            myLines.Insert(start + 1, "Active=" & boolText(active))
        End If
        save()
    End Sub

    Public Sub deleteArea(ByVal title As String)
        Dim start As Integer = findArea(title)
        If start < 0 Then Return
        myLines.RemoveRange(start, sectionEnd(start) - start)
        save()
    End Sub

    ''' <summary>
    ''' Appends the area under the next free number, one layer above the highest.
    ''' </summary>
    Public Sub addArea(ByVal area As FS_SceneryArea)
        Dim number As Integer = 0
        Dim layer As Integer = 0
        For i As Integer = 0 To myLines.Count - 1
            Dim line As String = myLines(i).Trim
            If line.ToLower.StartsWith("[area.") Then
                number = Math.Max(number, CInt(Val(line.Substring(6))))
            ElseIf keyOf(line) = "layer" Then
                layer = Math.Max(layer, CInt(Val(valueOf(line))))
            End If
        Next
        While myLines.Count > 0 AndAlso myLines(myLines.Count - 1).Trim = ""
            myLines.RemoveAt(myLines.Count - 1)
        End While
        If myLines.Count > 0 Then myLines.Add("")
        myLines.Add("[Area." & (number + 1).ToString("D3") & "]")
        myLines.Add("Title=" & area.Title)
        myLines.Add("Local=" & area.Local)
        myLines.Add("Active=" & boolText(area.Active))
        myLines.Add("Required=" & boolText(area.Required))
        myLines.Add("Layer=" & (layer + 1).ToString)
        myLines.Add("")
        save()
    End Sub

    ''' <summary>
    ''' The line index of the [Area.NNN] header whose Title is title, or -1.
    ''' </summary>
    Private Function findArea(ByVal title As String) As Integer
        Dim start As Integer = -1
        For i As Integer = 0 To myLines.Count - 1
            Dim line As String = myLines(i).Trim
            If line.StartsWith("[") Then
                start = If(line.ToLower.StartsWith("[area."), i, -1)
            ElseIf start >= 0 AndAlso keyOf(line) = "title" AndAlso valueOf(line) = title Then
                Return start
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The line index of key inside the section that starts at start, or -1.
    ''' </summary>
    Private Function findKey(ByVal start As Integer, ByVal key As String) As Integer
        If start < 0 Then Return -1
        For i As Integer = start + 1 To sectionEnd(start) - 1
            If keyOf(myLines(i)) = key Then Return i
        Next
        Return -1
    End Function

    Private Function sectionEnd(ByVal start As Integer) As Integer
        Dim i As Integer = start + 1
        While i < myLines.Count AndAlso Not myLines(i).Trim.StartsWith("[")
            i += 1
        End While
        Return i
    End Function

    Private Function keyOf(ByVal line As String) As String
        If Not line.Contains("=") Then Return ""
        Return line.Substring(0, line.IndexOf("=")).Trim.ToLower
    End Function

    Private Function valueOf(ByVal line As String) As String
        Return line.Substring(line.IndexOf("=") + 1).Trim
    End Function

    Private Function boolText(ByVal value As Boolean) As String
        Return If(value, "TRUE", "FALSE")
    End Function

    Private Sub save()
        IO.File.WriteAllText(myFileName, String.Join(myNewLine, myLines))
    End Sub
End Class
