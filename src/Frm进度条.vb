''' <summary>Shows the progress of a long job.</summary>
Public Class Frm进度条
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Positioned at 10,12 with width 340 and height 24, the bar leaves a 10-pixel margin on each
    ''' side of the 360-pixel client width (10 + 340 + 10).
    ''' </summary>
    Friend WithEvents ProgressBar1 As New ProgressBar

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 50)
        ProgressBar1.SetBounds(10, 12, 340, 24)
        Me.Controls.Add(ProgressBar1)
    End Sub
End Class
