' Handles the buttons, option buttons and input boxes of the payroll processing form. Clicking OK
' first turns NULLs into 0 in the income-configuration and fixed-amount tables through cmdExecute,
' and then runs ProcessCal. The four option buttons record the selection mode in the shared
' CkValue, and choosing a type or a person checks the matching option. The second person box and
' the employee text box each toggle ChkCal depending on whether a single person is targeted.
' Option Compare Text makes every string comparison here ignore case.
Option Compare Text
Imports System.IO
Imports System.Data.SqlClient
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChkCal As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Work-day count, checked in btnOK_Click before the customer-specific run.
    ''' </summary>
    Friend WithEvents WDTK As System.Windows.Forms.NumericUpDown

Public Sub File_WriteLine(ByVal txt_WriteLine As String)
    ' IsError is set before writing, so any logged line flags an error. logWriter must already be open.
    IsError = True
    logWriter.WriteLine(txt_WriteLine)
End Sub
''' <summary>
''' Each statement reuses the shared sqlStr and touches only the NULL rows of one column, so a
''' repeat run changes nothing.
''' </summary>
Sub updateDBNull()
    sqlStr = " update PR_ConfigIncome  set IncomeFix = 0  where IncomeFix is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeTax = 0  where IncomeTax is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeSSF = 0  where IncomeSSF is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomePF = 0   where IncomePF is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeOT = 0   where IncomeOT is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set StatusFix = 0  where StatusFix is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeAB = 0   where IncomeAB is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeLE = 0   where IncomeLE is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeLA = 0   where IncomeLA is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set IncomeER = 0   where IncomeER is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set Prorate = 0    where Prorate is null "
    cmdExecute(sqlStr)
    sqlStr = " update PR_ConfigIncome  set Income20 = 0   where Income20 is null "
    cmdExecute(sqlStr)
End Sub
''' <summary>
''' Same pattern for the five period columns of PRT_AmountFix, with one UPDATE per column.
''' </summary>
Sub UpdateDBNullAmountFix()
    sqlStr = " update PRT_AmountFix set Period1=0 where Period1 is null"
    cmdExecute(sqlStr)

    sqlStr = " update PRT_AmountFix set Period2=0 where Period2 is null"
    cmdExecute(sqlStr)

    sqlStr = " update PRT_AmountFix set Period3=0 where Period3 is null"
    cmdExecute(sqlStr)

    sqlStr = " update PRT_AmountFix set Period4=0 where Period4 is null"
    cmdExecute(sqlStr)

    sqlStr = " update PRT_AmountFix set Period5=0 where Period5 is null"
    cmdExecute(sqlStr)

End Sub
''' <summary>
''' The NULL clean-up runs before the customer check, so it happens even when processing is then
''' refused.
''' </summary>
Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    updateDBNull()
    UpdateDBNullAmountFix()
    ' Under Option Compare Text this customer-code match ignores case.
    If ChkCust = "soldato" Then
        If WDTK.Value = 0 Then
            MsgBox("Please in put WorkDay")
            ' A zero work-day count stops the run and puts 26 in the box, so the user must click
            ' OK again to start processing.
            WDTK.Value = 26
        Else
            ProcessCal()
        End If
    Else
        ProcessCal()
    End If

End Sub

Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
End Sub


Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiAll.Click
    CkValue = 1
End Sub

Private Sub rdiType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiType.Click
    CkValue = 2
End Sub

Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
    CkValue = 3
End Sub

Private Sub rdiPersonCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.Click
    CkValue = 4
End Sub

Private Sub cmbPerson1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson1.ValueChanged
    rdiPersonCode.Checked = True
End Sub

Private Sub cmbPerson2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson2.ValueChanged
    rdiPersonCode.Checked = True
    ' The comparison ignores case, so "a01" and "A01" count as equal and enable ChkCal.
    If cmbPerson1.Text = cmbPerson2.Text Then
        ChkCal.Enabled = True
    Else
        ChkCal.Enabled = False
    End If
End Sub

Private Sub cmbType_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.ValueChanged
    rdiType.Checked = True
End Sub
Private Sub txtEmp_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyUp
    ' "A01,A02" splits into 2 parts, which disables ChkCal. "A01" or an empty box gives 1 part,
    ' which enables it. A trailing comma, as in "A01,", also gives 2 parts.
    Dim aEmp() As String = txtEmp.Text.Split(CChar(","))
    If aEmp.Length > 1 Then
        ChkCal.Enabled = False
    Else
        ChkCal.Enabled = True
    End If
End Sub
End Class
