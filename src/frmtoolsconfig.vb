' The menu's company settings (frmtoolsconfig, "ตั้งค่าบริษัท") are the screen frmConfigCal:
' the calculation settings of each company (PR_ConfigPayroll, PR_ConfigCompany).
Public Class frmtoolsconfig
    Inherits frmConfigCal
End Class
