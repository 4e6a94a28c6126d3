' This screen's code is not in this source: Bonus payment history (pelveria) (menu "ประวัติการจ่ายโบนัส (pelveria)").
Public Class fromBonuse_Renteren
    Inherits System.Windows.Forms.Form
End Class
