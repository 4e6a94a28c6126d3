' This screen's code is not in this source: Import payroll-system data (menu "Import ข้อมูลระบบเงินเดือน").
Public Class frmImportDataPay
    Inherits System.Windows.Forms.Form
End Class
