' This screen's code is not in this source: Import guarantee-deposit data (menu "Import ข้อมูลเงินค้ำประกัน").
Public Class frmImportGuarantee_lannorio
    Inherits System.Windows.Forms.Form
End Class
