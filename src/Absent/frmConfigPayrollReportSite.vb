' This screen's code is not in this source: Layout of the custom payroll register calculated by site (report screens' settings button).
Public Class frmConfigPayrollReportSite
    Inherits System.Windows.Forms.Form
End Class
