' This screen's code is not in this source: Edit employee data after processing (menu "แก้ไขข้อมูลพนักงานหลังประมวลผล").
Public Class frmEditPayment
    Inherits System.Windows.Forms.Form
End Class
