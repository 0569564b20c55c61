Partial Class VE_progressbar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents lblBlue As System.Windows.Forms.Label
    Friend WithEvents lblWhite As System.Windows.Forms.Label
    Friend WithEvents prb1 As System.Windows.Forms.ProgressBar

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.prb1 = New System.Windows.Forms.ProgressBar
        Me.lblRed = New System.Windows.Forms.Label
        Me.lblBlue = New System.Windows.Forms.Label
        Me.lblWhite = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'prb1
        '
        Me.prb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.prb1.Location = New System.Drawing.Point(0, 0)
        Me.prb1.Name = "prb1"
        Me.prb1.Size = New System.Drawing.Size(288, 23)
        Me.prb1.Step = 1
        Me.prb1.TabIndex = 0
        '
        'lblRed
        '
        Me.lblRed.BackColor = System.Drawing.Color.Red
        Me.lblRed.Location = New System.Drawing.Point(16, 40)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.TabIndex = 1
        '
        'lblBlue
        '
        Me.lblBlue.BackColor = System.Drawing.Color.Blue
        Me.lblBlue.Location = New System.Drawing.Point(16, 104)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.TabIndex = 2
        '
        'lblWhite
        '
        Me.lblWhite.BackColor = System.Drawing.Color.White
        Me.lblWhite.Location = New System.Drawing.Point(16, 72)
        Me.lblWhite.Name = "lblWhite"
        Me.lblWhite.TabIndex = 3
        '
        'VE_progressbar
        '
        Me.Controls.Add(Me.lblWhite)
        Me.Controls.Add(Me.lblBlue)
        Me.Controls.Add(Me.lblRed)
        Me.Controls.Add(Me.prb1)
        Me.Name = "VE_progressbar"
        Me.Size = New System.Drawing.Size(288, 184)
        Me.ResumeLayout(False)

    End Sub

End Class
