''' <summary>
''' Shows the progress of one scenery package as a white strip, with the package name and picture at
''' the top, a file-progress caption at the bottom, and a progress bar set through write-only
''' pass-through properties. Load sizes the strip around the picture, and Paint frames it with a
''' line at the top and bottom.
''' </summary>
Public Class PELVETIX_Progressbar
    Public WriteOnly Property package() As Typelib.DORMELIN_scenery_package
        Set(ByVal value As Typelib.DORMELIN_scenery_package)
            ' Fills the name label and picture box from the package, and the picture box gets the
            ' result of Clone on the package's Bmp rather than the same reference.
            Label_Name.Text = value.Name
            PictureBox1.Image = value.Bmp.Clone
        End Set
    End Property

    Public WriteOnly Property Minimum() As Long
        Set(ByVal value As Long)
            VE_progressbar1.Minimum = value
        End Set
    End Property
    Public WriteOnly Property Maximum() As Long
        Set(ByVal value As Long)
            VE_progressbar1.Maximum = value
        End Set
    End Property
    Public WriteOnly Property Value() As Long
        Set(ByVal value As Long)
            VE_progressbar1.Value = value
        End Set
    End Property
    Public WriteOnly Property FileProgress() As String
        Set(ByVal value As String)
            Label_file_progress.Text = value
        End Set
    End Property
    Private Sub PELVETIX_Progressbar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.White
        PictureBox1.Top = 4
        ' The height is the picture plus 4 pixels above and 4 below, so a 32-pixel picture gives a
        ' 40-pixel strip, and the file caption is then placed to end 4 pixels above the bottom
        ' edge.
        Me.Height = PictureBox1.Height + 8
        Label_Name.Top = PictureBox1.Top
        Label_file_progress.Top = Me.Height - Label_file_progress.Height - 4
    End Sub

    Private Sub PELVETIX_Progressbar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Using myPen As New Pen(Color.FromArgb(84, 86, 128))
            'bovenste lijn
            e.Graphics.DrawLine(myPen, 0, 0, Me.Width, 0)
            'onderste lijn
            e.Graphics.DrawLine(myPen, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub
End Class
