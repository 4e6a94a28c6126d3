Namespace WindowsApplication2
    ''' <summary>The "please wait" bar of the processing window: a progress bar that keeps running.</summary>
    Public Class ProgressBar_Wait
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly bar As New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee, .MarqueeAnimationSpeed = 30}

        Public Sub New()
            Controls.Add(bar)
        End Sub
    End Class
End Namespace
