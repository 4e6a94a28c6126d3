' This screen's code is not in this source: Change working company (menu "เปลี่ยนบริษัทการทำงาน").
Public Class frmChangCompany
    Inherits System.Windows.Forms.Form
End Class
