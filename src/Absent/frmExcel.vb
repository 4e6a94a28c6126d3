' This screen's code is not in this source: Export data to Excel (menu "ส่งออกข้อมูล Excel").
Public Class frmExcel
    Inherits System.Windows.Forms.Form
End Class
