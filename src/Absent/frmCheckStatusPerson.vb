' This screen's code is not in this source: Check employee status (menu "ตรวจสอบสถานะพนักงาน").
Public Class frmCheckStatusPerson
    Inherits System.Windows.Forms.Form
End Class
