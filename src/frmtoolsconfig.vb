' The menu's company settings (frmtoolsconfig, "ตั้งค่าบริษัท") are the screen frmConfigCal:
' the calculation settings of each company (PR_ConfigPayroll, PR_ConfigCompany). The company's other
' settings screens open beside it in the main window: tax brackets and allowances (frmConfigTax) and
' provident fund (frmConfigProvidentF), which check the same right (menu 8), and rounding (frmConfigRound).
Public Class frmtoolsconfig
    Inherits frmConfigCal

    Private Sub frmtoolsconfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each f As Form In New Form() {New frmConfigTax, New frmConfigProvidentF, New frmConfigRound}
            f.MdiParent = Me.MdiParent
            f.Show()
        Next
    End Sub
End Class
