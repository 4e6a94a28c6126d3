' This screen's code is not in this source: Calculate bonus (steel plant) (menu "คำนวณโบนัส (โรงเหล็ก)").
Public Class FrmEndDatePeriod
    Inherits System.Windows.Forms.Form
End Class
