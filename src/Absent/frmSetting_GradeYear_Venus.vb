' This screen's code is not in this source: Promotion: grade-per-year settings (menu "Promotion").
Public Class frmSetting_GradeYear_Venus
    Inherits System.Windows.Forms.Form
End Class
