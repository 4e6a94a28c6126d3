' Sets or clears the Chk20 flag on payment rows for a chosen pay month and year, and shows, hides
' or enables report option controls based on the user's selections. Button8 checks the month, asks
' for a password that must equal UserPWS, asks the user to confirm, and then runs two UPDATEs
' filtered by CompanyID, month and year. Option Compare Text makes the `=` string comparisons here
' ignore case, including the password check and the combo text match.
Option Compare Text

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkNo402 As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowBranch As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxAll As System.Windows.Forms.CheckBox
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents MccAllwSect As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Val gives 0 for an empty or non-numeric month, so nothing is updated and the month
        ' picker is re-enabled.
        If Val(mccMonth.Value) = 0 Then
            MsgBox("ระบุเดือนที่ต้องการ")
            mccMonth.Enabled = True
        Else

            If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
                If MsgBox("ต้องการ Update Chk20 ?? เดือน  " & mccMonth.Text, MsgBoxStyle.YesNo) = vbYes Then
                    ' The month is trimmed and padded to two digits, so 3 becomes '03'. The year
                    ' comes from ccmYear's date. This pass sets Chk20 = 1 where the linked income
                    ' config has Income20 = 1.
                    sqlStr = "Update Prt_Payment set Chk20 = 1 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and Income20 = 1   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)

                    ' This pass sets Chk20 = 0 where Income20 = 0. After both passes, Chk20
                    ' matches Income20 for rows whose Income20 is 0 or 1.
                    sqlStr = "Update Prt_Payment set Chk20 = 0 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and Income20 = 0   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)

                    MsgBox("เสร็จเรียบร้อย ")
                End If
            Else
                MsgBox("รหัสไม่ถูกต้อง")
            End If

        End If

    End Sub

    Private Sub rb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged
        ' chkShowBranch can be changed only while rb2 is selected.
        If rb2.Checked Then
            chkShowBranch.Enabled = True
        Else
            chkShowBranch.Enabled = False

        End If
    End Sub

    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        ' chkTaxAll is visible only while rb1 is selected, and its caption is reset each time rb1
        ' becomes selected.
        If rb1.Checked Then
            chkTaxAll.Visible = True
            chkTaxAll.Text = "ใบปะหน้า > 1 สาขา"
        Else
            chkTaxAll.Visible = False
        End If
    End Sub

    Private Sub MccAllwSect_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccAllwSect.CloseUp
        ' Only this exact section text, compared without regard to case, shows chkNo402. Any other
        ' choice hides it.
        If MccAllwSect.Text = "มาตรา 40(1) กรณีทั่วไป" Then
            chkNo402.Visible = True
        Else
            chkNo402.Visible = False
        End If
    End Sub
End Class
