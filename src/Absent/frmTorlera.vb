' This screen's code is not in this source: Receive loan data (Zaltatro) (menu "รับข้อมูลเงินกู้_Zaltatro").
Public Class frmTorlera
    Inherits System.Windows.Forms.Form
End Class
