' This screen's code is not in this source: Set ISO numbers (for report footers) (menu "กำหนดหมายเลข ISO").
Public Class frmISONo
    Inherits System.Windows.Forms.Form
End Class
