' This screen's code is not in this source: Record guarantee-deposit data (menu "บันทึกข้อมูลเงินค้ำประกัน").
Public Class frmGuarantee_lannorio
    Inherits System.Windows.Forms.Form
End Class
