' This screen's code is not in this source: Layout of the custom payroll register, customer ICS (report screens' settings button).
Public Class frmConfigPayrollReportICS
    Inherits System.Windows.Forms.Form
End Class
