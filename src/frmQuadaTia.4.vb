Option Strict Off
Option Explicit On
Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form

    Private Sub txt_OT9_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_OT9.KeyUp

        If Val(txt_OT1.Text) + Val(txt_OT2.Text) + Val(txt_OT3.Text) + Val(txt_OT4.Text) + Val(txt_OT5.Text) + Val(txt_OT6.Text) + Val(txt_OT7.Text) + Val(txt_OT8.Text) + Val(txt_OT9.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_O9.Text = Val(txtOT.Text) * (Val(txt_OT9.Text) / 100)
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

        txt_C1.Text = Val(txtCPS.Text) * (Val(txt_CPS1.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub txt_CPS2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CPS2.KeyUp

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

        If Val(txt_CPS1.Text) + Val(txt_CPS2.Text) + Val(txt_CPS3.Text) + Val(txt_CPS4.Text) + Val(txt_CPS5.Text) + Val(txt_CPS6.Text) + Val(txt_CPS7.Text) + _
                       Val(txt_CPS8.Text) + Val(txt_CPS9.Text) + Val(txt_CPS10.Text) > 100 Then
            MessageBox.Show("ใส่ % ไม่ถูกต้อง", "ข้อความ")
            Exit Sub
        End If

        txt_C10.Text = Val(txtCPS.Text) * (Val(txt_CPS10.Text) / 100)
        txt_CTotal.Text = Val(txt_C1.Text) + Val(txt_C2.Text) + Val(txt_C3.Text) + Val(txt_C4.Text) + Val(txt_C5.Text) + Val(txt_C6.Text) + +Val(txt_C7.Text) + Val(txt_C8.Text) + Val(txt_C9.Text) + Val(txt_C10.Text)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        cmdsqlStr = "Delete PRT_Allocate_Cost " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & mcc_P1.Value & ""
        Call cmdExecute(cmdsqlStr)

        cmdsqlStr = "Delete PRT_Allocate_Report " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Report.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & mcc_P1.Value & ""
        Call cmdExecute(cmdsqlStr)

        MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")

        Try
            ClearTxt()
            ShowAfterProcess()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        cmdsqlStr = "Delete PRT_Allocate_Cost " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & mcc_P2.Value & ""
        Call cmdExecute(cmdsqlStr)

        cmdsqlStr = "Delete PRT_Allocate_Report " & ""
        cmdsqlStr = cmdsqlStr + " where PersonID= " & TmpPerID & " and PRT_Allocate_Report.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayMonth='" & Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr + " and PRT_Allocate_Report.PayPeriod='" & Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & ""
        cmdsqlStr = cmdsqlStr & " and ProJectID = " & mcc_P2.Value & ""
        Call cmdExecute(cmdsqlStr)

        MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")

        Try
            ClearTxt()
            ShowAfterProcess()
        Catch ex As Exception

        End Try
    End Sub

End Class
