' Stand-in for NETXP.Controls.Bars.StatusBar (third-party status bar, not available):
' the WinForms StatusBar with its panels.
Namespace NETXP.Controls.Bars
    Public Class StatusBar
        Inherits System.Windows.Forms.StatusBar
    End Class
End Namespace
