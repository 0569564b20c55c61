' Shows one scenery package as a selectable row with its name, comment, image and size, plus two
' checkboxes that mirror and write back its FsX and ESP activation flags. Assigning Package fills
' the row, and each checkbox change writes its flag into the package and raises SetStateFsX or
' SetStateESP. A mouse-down on the row, the image or any label toggles selection through
' SelectControl, which recolours the row and raises Selected or Deselected. Paint reads mySelected
' to choose between a full frame and two edge lines. EnableESP places its checkbox under the FsX
' one only when EnableFsX(True) has already run.
#Region "Imports"

Imports Typelib
Imports System.Drawing
Imports System.Drawing.Drawing2D

#End Region

Public Class PELVETIX_Installer_package_control

#Region "vars"
    ''' <summary>
    ''' Raised only after ActiveFsX has been written, and it carries that same package object.
    ''' </summary>
    Public Event SetStateFsX(Package As Typelib.DORMELIN_scenery_package)
    Public Event SetStateESP(Package As Typelib.DORMELIN_scenery_package)
    Public Event Selected(Sender As PELVETIX_Installer_package_control, Button As MouseButtons)
    Public Event Deselected(Sender As PELVETIX_Installer_package_control, Button As MouseButtons)
    ''' <summary>
    ''' While this is Nothing, the checkbox handlers neither touch a package nor raise events.
    ''' </summary>
    Private myPackage As DORMELIN_scenery_package
    Private mySelected As Boolean
    ''' <summary>
    ''' EnableESP reads this to decide where the ESP checkbox goes.
    ''' </summary>
    Private myEnabledFsX As Boolean = False
    Private myEnabledESP As Boolean = False
#End Region

#Region "Properties"
    Public ReadOnly Property IsSelected() As Boolean
        Get
            Return mySelected
        End Get
    End Property

    Public Property Package() As DORMELIN_scenery_package
        Get
            Return myPackage
        End Get
        Set(value As DORMELIN_scenery_package)
            ' This is assigned before the checkboxes are set because setting Checked fires
            ' CheckedChanged. That handler writes the flag back and raises SetStateFsX or
            ' SetStateESP while this setter is still running.
            myPackage = value
            With myPackage
                Me.Label_Name.Text = .Name
                Me.Label_description.Text = .Comment
                Me.PictureBox1.Image = .Bmp.Clone()
                If .ActiveFsX = True Then
                    Me.CheckBox1.Checked = True
                    'если включён обязательно, то не нужно убирать inctall для fsx.
                    Me.CheckBox1.Enabled = Not (.Required)
                Else
                    Me.CheckBox1.Checked = False
                    ' A flag that is off always stays editable, even on a required package, so it
                    ' can still be switched on.
                    Me.CheckBox1.Enabled = True
                End If
                If .ActiveESP = True Then
                    Me.CheckBox2.Checked = True
                    'если включён обязательно, то не нужно убирать inctall для ESP.
                    Me.CheckBox2.Enabled = Not (.Required)
                Else
                    Me.CheckBox2.Checked = False
                    Me.CheckBox2.Enabled = True
                End If
                ' The text is whatever getTotalSize returns, and no formatting is applied here.
                Me.Label_size.Text = .getTotalSize
            End With
        End Set
    End Property

#End Region

#Region "Methods"

    Public Sub EnableFsX(Enable As Boolean)
        Me.myEnabledFsX = Enable
        If Enable Then
            CheckBox1.Top = Me.PictureBox1.Top - 8
            ' The label is kept level with its checkbox.
            Label1.Top = CheckBox1.Top
        Else
            ' Disabling only hides the checkbox and its label, and the package flag keeps its
            ' value.
            CheckBox1.Visible = False
            Label1.Visible = False
        End If
    End Sub

    Public Sub EnableESP(Enable As Boolean)
        Me.myEnabledESP = Enable
        If Enable Then
            If myEnabledFsX Then
                ' The ESP checkbox stacks directly below the FsX one. For example, with CheckBox1
                ' at top T and height 17, CheckBox2 goes to T + 17.
                CheckBox2.Top = CheckBox1.Top + CheckBox1.Height
            Else
                CheckBox2.Top = Me.PictureBox1.Top - 8
            End If
            Label2.Top = CheckBox2.Top
        Else
            CheckBox2.Visible = False
            Label2.Visible = False
        End If
    End Sub

#End Region

#Region "Peints & Perform"

    Public Sub New()

        ' Этот вызов является обязательным.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    Private Sub PELVETIX_Installer_package_control_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A Deselected event with MouseButtons.None is raised once for each control as it loads.
        SelectControl(False, MouseButtons.None)
        PictureBox1.Top = 4
        ' The image gets a 4-pixel margin above and below. For example, an image 64 high gives a
        ' control 72 high.
        Me.Height = PictureBox1.Height + 8
        Label_Name.Top = PictureBox1.Top
        Label_description.Top = Label_Name.Top + Label_Name.Height + 2
        ' With an image 64 high and a name label 13 high, the description starts at 4 + 13 + 2 =
        ' 19 and is 64 - 19 = 45 high.
        Label_description.Height = PictureBox1.Height - (Label_Name.Height + 6)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If Not IsNothing(Me.myPackage) Then
            myPackage.ActiveFsX = Me.CheckBox1.Checked
            RaiseEvent SetStateFsX(Me.myPackage)
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If Not IsNothing(Me.myPackage) Then
            myPackage.ActiveESP = Me.CheckBox2.Checked
            RaiseEvent SetStateESP(Me.myPackage)
        End If
    End Sub

    ''' <summary>
    ''' Colours are set and an event is raised on every call, even when the value matches the
    ''' current state.
    ''' </summary>
    Public Sub SelectControl(value As Boolean, Button As MouseButtons)
        mySelected = value
        If mySelected Then
            Me.BackColor = Color.LightGray
            Me.Label_description.BackColor = Color.LightGray
            RaiseEvent Selected(Me, Button)
        Else
            Me.BackColor = Color.White
            Me.Label_description.BackColor = Color.White
            RaiseEvent Deselected(Me, Button)
        End If

    End Sub

    Private Sub PELVETIX_Installer_package_control_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Any mouse button toggles selection, so a second press deselects the row.
        SelectControl(Not (mySelected), e.Button)
    End Sub

    Private Sub PELVETIX_Installer_package_control_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Using myPen As New Pen(System.Drawing.Color.FromArgb(84, 86, 128))
            If mySelected Then
                ' The frame uses Width - 1 and Height - 1 so its right and bottom edges stay
                ' inside the client area.
                e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
            Else
                ' An unselected row draws only its top and bottom lines.
                e.Graphics.DrawLine(myPen, 0, 0, Me.Width, 0)
                e.Graphics.DrawLine(myPen, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' radius is the corner radius. Each arc spans 90 degrees, going clockwise from the top-left
    ''' corner. With bounds 100 wide and radius 5, the right arcs start at x + 90. A brush of
    ''' Nothing draws only the outline.
    ''' </summary>
    Private Sub drawCurvedRectangle(graphics As Graphics, pen As Pen, brush As Brush, bounds As Rectangle, radius As Single)
        Dim diameter As Single = radius * 2
        Dim path As New GraphicsPath()
        path.AddArc(bounds.X, bounds.Y, diameter, diameter, 180, 90)
        path.AddArc(bounds.X + (bounds.Width - diameter), bounds.Y, diameter, diameter, 270, 90)
        path.AddArc(bounds.X + (bounds.Width - diameter), bounds.Y + (bounds.Height - diameter), diameter, diameter, 0, 90)
        path.AddArc(bounds.X, bounds.Y + (bounds.Height - diameter), diameter, diameter, 90, 90)
        path.CloseFigure()
        path.FillMode = FillMode.Alternate
        If Not IsNothing(brush) Then
            graphics.FillPath(brush, path)
        End If
        graphics.DrawPath(pen, path)
        ' The path is disposed here only after both fill and outline have used it.
        path.Dispose()
    End Sub

#End Region

#Region "Click"

    ''' <summary>
    ''' Child controls get their own mouse events, so each one repeats the toggle so that a click
    ''' anywhere on the row behaves the same.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        SelectControl(Not (mySelected), e.Button)
    End Sub

    Private Sub Label_description_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_description.MouseDown
        SelectControl(Not (mySelected), e.Button)
    End Sub

    Private Sub Label_size_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_size.MouseDown
        SelectControl(Not (mySelected), e.Button)
    End Sub

    Private Sub Label_Name_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_Name.MouseDown
        SelectControl(Not (mySelected), e.Button)
    End Sub

#End Region

End Class
