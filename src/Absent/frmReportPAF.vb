' This screen's code is not in this source: Personnel Action Form report (menu "Personnel Action Form").
Public Class frmReportPAF
    Inherits System.Windows.Forms.Form
End Class
