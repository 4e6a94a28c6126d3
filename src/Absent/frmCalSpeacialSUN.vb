' This screen's code is not in this source: Calculate Sunday special pay (menu "คำนวณเงินพิเศษวันอาทิตย์").
Public Class frmCalSpeacialSUN
    Inherits System.Windows.Forms.Form
End Class
