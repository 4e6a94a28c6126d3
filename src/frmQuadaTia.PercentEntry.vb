' Handles the percentage boxes of a per-project cost split, and two buttons that delete one
' project's stored split. Each KeyUp handler sums its column's percentages from the first line
' through the edited one. If that sum passes 100, it shows a warning and stops. Otherwise it
' writes the line's amount as a column total times its percentage, then re-sums the column's ten
' amount boxes into that column's total box. The OT% and CPS% columns split txtOT and txtCPS, and
' the Alloc% column splits txtSalary, txtSSF and txtPF together. Button5 and Button7 delete the
' rows for the current person, pay year, month, period and chosen project, then refresh the form.
Option Strict Off
Option Explicit On
Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form

    Private Sub txt_OT9_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_OT9.KeyUp

        If Val(txt_OT1.Text) + Val(txt_OT2.Text) + Val(txt_OT3.Text) + Val(txt_OT4.Text) + Val(txt_OT5.Text) + Val(txt_OT6.Text) + Val(txt_OT7.Text) + Val(txt_OT8.Text) + Val(txt_OT9.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            ' Leaving here means txt_O9 and txt_OTotal keep whatever they held before this
            ' keystroke.
            Exit Sub
        End If

        ' Example: txtOT 2000 at 15 % gives 2000 * 0.15 = 300. The Double becomes text through the
        ' implicit conversion that Option Strict Off allows.
        txt_O9.Text = Val(txtOT.Text) * (Val(txt_OT9.Text) / 100)
        ' All ten amount boxes are re-summed, not just the lines up to this one, so amounts
        ' already on later lines stay in the total.
        txt_OTotal.Text = Val(txt_O1.Text) + Val(txt_O2.Text) + Val(txt_O3.Text) + Val(txt_O4.Text) + Val(txt_O5.Text) + Val(txt_O6.Text) + +Val(txt_O7.Text) + Val(txt_O8.Text) + Val(txt_O9.Text) + Val(txt_O10.Text)
    End Sub

    Private Sub txt_OT10_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_OT10.KeyUp

        If Val(txt_OT1.Text) + Val(txt_OT2.Text) + Val(txt_OT3.Text) + Val(txt_OT4.Text) + Val(txt_OT5.Text) + Val(txt_OT6.Text) + Val(txt_OT7.Text) + Val(txt_OT8.Text) + Val(txt_OT9.Text) + Val(txt_OT10.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_O10.Text = Val(txtOT.Text) * (Val(txt_OT10.Text) / 100)
        txt_OTotal.Text = Val(txt_O1.Text) + Val(txt_O2.Text) + Val(txt_O3.Text) + Val(txt_O4.Text) + Val(txt_O5.Text) + Val(txt_O6.Text) + +Val(txt_O7.Text) + Val(txt_O8.Text) + Val(txt_O9.Text) + Val(txt_O10.Text)
    End Sub

    Private Sub txt_CPS1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS1.KeyUp

        If Val(txt_CPS1.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        ' Example: txtCPS 1200 at 25 % gives 1200 * 0.25 = 300 in txt_C1.
        txt_C1.Text = Val(txtCPS.Text) * (Val(txt_CPS1.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS2.KeyUp

        ' Each later CPS handler widens the check by one more line, reaching all ten in
        ' txt_CPS10_KeyUp.
        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C2.Text = Val(txtCPS.Text) * (Val(txt_CPS2.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS3.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C3.Text = Val(txtCPS.Text) * (Val(txt_CPS3.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS4.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C4.Text = Val(txtCPS.Text) * (Val(txt_CPS4.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS5.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C5.Text = Val(txtCPS.Text) * (Val(txt_CPS5.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS6.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + _
            Val(txt_CPS6.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C6.Text = Val(txtCPS.Text) * (Val(txt_CPS6.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS7_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS7.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + Val(txt_CPS6.Text) + Val(txt_CPS7.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C7.Text = Val(txtCPS.Text) * (Val(txt_CPS7.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS8_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS8.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + Val(txt_CPS6.Text) + Val(txt_CPS7.Text) + _
                      Val(txt_CPS8.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C8.Text = Val(txtCPS.Text) * (Val(txt_CPS8.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS9_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS9.KeyUp

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + Val(txt_CPS6.Text) + Val(txt_CPS7.Text) + _
                       Val(txt_CPS8.Text) + Val(txt_CPS9.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C9.Text = Val(txtCPS.Text) * (Val(txt_CPS9.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS10_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS10.KeyUp

        ' As the last line, this check covers all ten CPS percentages.
        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + Val(txt_CPS6.Text) + Val(txt_CPS7.Text) + _
                       Val(txt_CPS8.Text) + Val(txt_CPS9.Text) + Val(txt_CPS10.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C10.Text = Val(txtCPS.Text) * (Val(txt_CPS10.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    ''' <summary>
    ''' Removes the rows for the project chosen in mcc_P1. Answering No to the confirmation returns
    ''' before any query is built.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        ' Both deletes use the same criteria, so the cost rows and report rows for one project and
        ' pay period go together, with the cost table first.
        cmdsqlStr = "Delete PRT_Allocate_Cost " & ""
        ' Doubling each single quote keeps the year text inside its quoted literal. TmpPerID is
        ' placed unquoted.
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        ' The month comes from the list position, not its text: index 0 gives '01' and index 11
        ' gives '12'. With nothing selected, the index is -1, which gives '00'.
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        ' Period text is padded on the left to two characters, so '1' becomes '01' and '10' is
        ' unchanged.
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        ' Whatever ProjectIdLiteral returns is placed after the equals sign as it stands, with no
        ' quotes added here.
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & ProjectIdLiteral(mcc_P1.Value) & ""
        Call cmdExecute(cmdsqlStr)

        cmdsqlStr = "Delete PRT_Allocate_Report " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Report.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & ProjectIdLiteral(mcc_P1.Value) & ""
        Call cmdExecute(cmdsqlStr)

        ' Shown once both delete calls have returned, whatever number of rows they matched.
        MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")

        ' Any exception while clearing and reloading the form is caught and dropped, so a failed
        ' refresh shows nothing.
        Try
            ClearTxt()
            ShowAfterProcess()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Button5_Click, but for the project chosen in mcc_P2.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        cmdsqlStr = "Delete PRT_Allocate_Cost " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        ' The project value is the only part that differs from Button5_Click.
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & ProjectIdLiteral(mcc_P2.Value) & ""
        Call cmdExecute(cmdsqlStr)

        cmdsqlStr = "Delete PRT_Allocate_Report " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Report.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & ProjectIdLiteral(mcc_P2.Value) & ""
        Call cmdExecute(cmdsqlStr)

        MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")

        Try
            ClearTxt()
            ShowAfterProcess()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' OT% of lines 1 to 8, as txt_OT9 and txt_OT10: the lines up to this one may not pass 100 %,
    ''' the line's OT is the OT total times its percentage, and the OT lines are summed.
    ''' </summary>
    Private Sub txt_OT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_OT1.KeyUp, txt_OT2.KeyUp, txt_OT3.KeyUp, txt_OT4.KeyUp, txt_OT5.KeyUp, txt_OT6.KeyUp, txt_OT7.KeyUp, txt_OT8.KeyUp
        Dim P() As TextBox = {txt_OT1, txt_OT2, txt_OT3, txt_OT4, txt_OT5, txt_OT6, txt_OT7, txt_OT8, txt_OT9, txt_OT10}
        Dim O() As TextBox = {txt_O1, txt_O2, txt_O3, txt_O4, txt_O5, txt_O6, txt_O7, txt_O8, txt_O9, txt_O10}
        ' sender is always one of txt_OT1 to txt_OT8 here, so i runs from 0 to 7.
        Dim i As Integer = Array.IndexOf(P, sender)
        If P.Take(i + 1).Sum(Function(t) Val(t.Text)) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If
        ' Example: txtOT 2000 at 40 % gives 800 in this line's amount box.
        O(i).Text = Val(txtOT.Text) * (Val(P(i).Text) / 100)
        ' Re-summed after this line is written, so the total includes the new amount.
        txt_OTotal.Text = O.Sum(Function(t) Val(t.Text))
    End Sub

    ''' <summary>
    ''' Alloc% of a line splits the salary and, as they have no percentage box of their own (and
    ''' their amount boxes, like the salary's, are not typed in), the company's social security and
    ''' fund. As the OT% and CPS% boxes: the lines up to this one may not pass 100 %, each amount is
    ''' its total times the percentage, and the lines are summed.
    ''' </summary>
    Private Sub txt_A_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_A1.KeyUp, txt_A2.KeyUp, txt_A3.KeyUp, txt_A4.KeyUp, txt_A5.KeyUp, txt_A6.KeyUp, txt_A7.KeyUp, txt_A8.KeyUp, txt_A9.KeyUp, txt_A10.KeyUp
        ' The four arrays line up by index, so line k's percentage drives S, SSF and PF box k. All
        ' ten Alloc% boxes are handled here, so i runs from 0 to 9.
        Dim P() As TextBox = {txt_A1, txt_A2, txt_A3, txt_A4, txt_A5, txt_A6, txt_A7, txt_A8, txt_A9, txt_A10}
        Dim S() As TextBox = {txt_S1, txt_S2, txt_S3, txt_S4, txt_S5, txt_S6, txt_S7, txt_S8, txt_S9, txt_S10}
        Dim SSF() As TextBox = {txt_SSF1, txt_SSF2, txt_SSF3, txt_SSF4, txt_SSF5, txt_SSF6, txt_SSF7, txt_SSF8, txt_SSF9, txt_SSF10}
        Dim PF() As TextBox = {txt_PF1, txt_PF2, txt_PF3, txt_PF4, txt_PF5, txt_PF6, txt_PF7, txt_PF8, txt_PF9, txt_PF10}
        Dim i As Integer = Array.IndexOf(P, sender)
        ' The same cumulative check as the OT% lines. A refused edit leaves all three amount boxes
        ' and their totals unchanged.
        If P.Take(i + 1).Sum(Function(t) Val(t.Text)) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If
        ' Example: at 20 %, a salary of 30000 gives 6000, an SSF of 750 gives 150, and a PF of
        ' 1500 gives 300.
        S(i).Text = Val(txtSalary.Text) * (Val(P(i).Text) / 100)
        SSF(i).Text = Val(txtSSF.Text) * (Val(P(i).Text) / 100)
        PF(i).Text = Val(txtPF.Text) * (Val(P(i).Text) / 100)
        ' Each total is the sum of its own ten boxes, so the salary, SSF and PF columns stay split
        ' by the same percentages line by line.
        txt_STotal.Text = S.Sum(Function(t) Val(t.Text))
        txt_SSFTotal.Text = SSF.Sum(Function(t) Val(t.Text))
        txt_PFTotal.Text = PF.Sum(Function(t) Val(t.Text))
    End Sub

End Class
