' This screen's code is not in this source: Record income/deductions – everyone (menu "บันทึกรายได้ / รายหัก ทุกคน").
Public Class frmAllowExpAll
    Inherits System.Windows.Forms.Form
End Class
