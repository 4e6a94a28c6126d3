' This screen's code is not in this source: Change password (menu "เปลี่ยนรหัสผ่าน").
Public Class frmChangePassword
    Inherits System.Windows.Forms.Form
End Class
