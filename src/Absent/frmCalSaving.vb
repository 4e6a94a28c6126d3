' This screen's code is not in this source: Calculate company savings fund (menu "คำนวณเงินสะสมบริษัท").
Public Class frmCalSaving
    Inherits System.Windows.Forms.Form
End Class
