Public Class VE_progressbar
    Private myValue, myMinimum, myMaximum As Long
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init()
    End Sub
#Region "properties/methods"
    Public Property Minimum() As Long
        Get
            Return myMinimum
        End Get
        Set(ByVal Value As Long)
            myMinimum = Value
        End Set
    End Property
    Public Property Maximum() As Long
        Get
            Return myMaximum
        End Get
        Set(ByVal Value As Long)
            myMaximum = Value
        End Set
    End Property
    Public Property Value() As Long
        Get
            Return myValue
        End Get
        Set(ByVal Value As Long)
            ' Values outside the range are ignored, leaving the stripes unchanged. Minimum
            ' empties the bar.
            If Value <= myMaximum And Value >= myMinimum Then
                myValue = Value
                sizer()
            End If
        End Set
    End Property
    Private Sub init()
        ' The labels become children of prb1, so their positions are relative to the bar.
        prb1.Controls.Add(lblRed)
        prb1.Controls.Add(lblWhite)
        prb1.Controls.Add(lblBlue)
        prb1.Value = 0
        sizer()
    End Sub
    Private Sub sizer()
        Dim border As Double = 1
        ' A 23-pixel bar gives (23 - 2 - 2) / 3 = 6.33, so each stripe is 6 pixels.
        Dim seg_height As Double = (prb1.Height - (2 * border) - 2) / 3
        Dim seg_width As Double
        ' At startup Value, Maximum and Minimum are all 0, so this branch skips a 0/0 division.
        If myValue = myMinimum Then
            seg_width = 0
        Else
            ' Width scales myValue over the range; with Minimum 0, Maximum 100, Value 50 and a
            ' 288-pixel bar: 50/100 * 286 = 143 pixels.
            seg_width = (((myValue - myMinimum) / (myMaximum - myMinimum)) * (prb1.Width - 2))
        End If
        With lblRed
            .Height = CInt(seg_height)
            .Top = 2
            .Left = 1
            .Width = CInt(seg_width)
        End With
        With lblWhite
            .Height = CInt(seg_height)
            .Top = lblRed.Top + lblRed.Height
            .Left = 1
            .Width = CInt(seg_width)
        End With
        With lblBlue
            .Height = CInt(seg_height)
            .Top = lblWhite.Top + lblWhite.Height
            .Left = 1
            .Width = CInt(seg_width)
        End With
        Me.Height = prb1.Height
    End Sub
#End Region


End Class
