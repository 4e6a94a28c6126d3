''' <summary>
''' The class of App.frmMain. Nothing reads that field; the running main window is Module1.FMain.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form
End Class
