' This screen's code is not in this source: Export employee data (menu "Export ข้อมูลพนักงาน").
Public Class frmExportEmpCommission
    Inherits System.Windows.Forms.Form
End Class
