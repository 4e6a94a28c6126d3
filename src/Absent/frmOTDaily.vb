' This screen's code is not in this source: Calculate/transfer overtime (menu "คำนวณค่าล่วงเวลา โอนค่าล่วงเวลา").
Public Class frmOTDaily
    Inherits System.Windows.Forms.Form
End Class
