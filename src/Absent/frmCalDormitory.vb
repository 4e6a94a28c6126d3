' This screen's code is not in this source: Calculate dormitory charges (menu "คำนวณค่าหอพัก").
Public Class frmCalDormitory
    Inherits System.Windows.Forms.Form
End Class
