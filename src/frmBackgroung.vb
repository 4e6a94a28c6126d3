''' <summary>
''' The background picture of a main window: an MDI child without a frame, docked to fill the
''' window, showing PictureBox1.Image.
''' </summary>
Public Class frmBackgroung
    Inherits System.Windows.Forms.Form

    Public WithEvents PictureBox1 As New PictureBox

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ControlBox = False
        ShowInTaskbar = False
        Text = ""
        PictureBox1.Dock = DockStyle.Fill
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Controls.Add(PictureBox1)
    End Sub
End Class
