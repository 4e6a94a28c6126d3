' This screen's code is not in this source: Import employee welfare loans into system (menu "Import สวัสดิการเงินกู้พนักงานเข้าระบบ").
Public Class frmImportLoanVelroren
    Inherits System.Windows.Forms.Form
End Class
