' This screen's code is not in this source: Bonus record history (menu "ประวัติการบันทึกโบนัส").
Public Class frmHistoryBonus
    Inherits System.Windows.Forms.Form
End Class
