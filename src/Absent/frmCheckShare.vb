' This screen's code is not in this source: Check share-savings balances (menu "ตรวจสอบยอดเงินสะสมหุ้น").
Public Class frmCheckShare
    Inherits System.Windows.Forms.Form
End Class
