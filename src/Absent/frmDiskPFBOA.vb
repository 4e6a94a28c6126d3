' This screen's code is not in this source: Bank of Asia (menu "ธนาคารเอเชีย").
Public Class frmDiskPFBOA
    Inherits System.Windows.Forms.Form
End Class
