' This screen's code is not in this source: Set foreign-currency salary (menu "กำหนดเงินเดือนต่างประเทศ").
Public Class frmCalSalaryFe
    Inherits System.Windows.Forms.Form
End Class
