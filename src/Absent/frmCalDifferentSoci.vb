' This screen's code is not in this source: Import income/deductions (K and U) (menu "Import รายได้ / รายหัก เข้าระบบ (K and U)").
Public Class frmCalDifferentSoci
    Inherits System.Windows.Forms.Form
End Class
