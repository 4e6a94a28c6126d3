' This screen's code is not in this source: Confirm tax-allowance changes from web (menu "ยืนยันการปรับปรุงข้อมูลค่าลดหย่อนจาก Web").
Public Class ConfigApprove
    Inherits System.Windows.Forms.Form
End Class
