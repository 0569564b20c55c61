''' <summary>
''' Shows a single title-bar style button picture chosen by ButtonType and turns its clicks into
''' events for the host. Minimize, maximize and exit clicks raise events, while a help click opens a
''' fixed web address directly. Setting ButtonType shows the matching picture at the control's
''' origin and resizes the control to that picture. Each picture switches the cursor to a hand on
''' enter or hover and back to the default on leave.
''' </summary>
Public Class VE_MinMaxExitButtons
#Region "VE_MinMaxExit-button"
    ''' <summary>
    ''' The values are powers of two, but ButtonType matches them one at a time, so a combined value
    ''' or Unknown selects no picture.
    ''' </summary>
    Public Enum ButtonTypes
        Unknown = 0
        HelpButton = 1
        MinButton = 2
        MaxButton = 4
        ExitButton = 8
    End Enum
    Public Event buttonPressedMin()
    Public Event buttonPressedMax()
    Public Event buttonPressedExit()
    ''' <summary>
    ''' Backing store for ButtonType, which keeps whatever value was last assigned, even one that no
    ''' Select Case branch handled.
    ''' </summary>
    Private myButtonType As ButtonTypes

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property ButtonType() As ButtonTypes
        Get
            ButtonType = myButtonType
        End Get
        Set(ByVal value As ButtonTypes)
            ' Each branch makes its picture visible at (0,0) and copies that picture's width and
            ' height to the control, so the control is exactly one picture in size; a 20 by 16
            ' exit picture, for example, makes the control 20 by 16.
            Select Case value
                Case ButtonTypes.MinButton
                    With picMin
                        .Visible = True
                        .Top = 0
                        .Left = 0
                        Me.Width = .Width
                        Me.Height = .Height
                    End With
                Case ButtonTypes.MaxButton
                    With picMax
                        .Visible = True
                        .Top = 0
                        .Left = 0
                        Me.Width = .Width
                        Me.Height = .Height
                    End With
                Case ButtonTypes.HelpButton
                    With picHelp
                        .Visible = True
                        .Top = 0
                        .Left = 0
                        Me.Width = .Width
                        Me.Height = .Height
                    End With
                Case ButtonTypes.ExitButton
                    With picExit
                        .Visible = True
                        .Top = 0
                        .Left = 0
                        Me.Width = .Width
                        Me.Height = .Height
                    End With
            End Select
            myButtonType = value
        End Set
    End Property
#Region "Img-funtionality"
    Private Sub picMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMin.Click
        RaiseEvent buttonPressedMin()
    End Sub

    Private Sub picMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMax.Click
        RaiseEvent buttonPressedMax()
    End Sub

    Private Sub picExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExit.Click
        RaiseEvent buttonPressedExit()
    End Sub

    Private Sub picHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.Click
        ' Opens a fixed web address through the shell's default handler instead of raising an
        ' event, so a host has no event to handle for help clicks.
        Process.Start("http://www.scenery-help.example")
    End Sub

    ''' <summary>
    ''' The cursor is set on the whole control, not on the picture, so it applies anywhere inside
    ''' the control, and MouseHover repeats the same setting.
    ''' </summary>
    Private Sub picMin_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMin.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picMin_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMin.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Leaving any picture restores the default cursor, and the other three pictures follow the
    ''' same enter, hover and leave pattern.
    ''' </summary>
    Private Sub picMin_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMin.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub picMax_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMax.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picMax_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMax.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picMax_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMax.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub picExit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picExit_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExit.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picExit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub picHelp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picHelp_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
#End Region
#End Region
End Class
