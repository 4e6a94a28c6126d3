' Deletes one project's allocation for the current person and pay period when the user presses one
' of eight slot buttons, then clears and refreshes the screen. Each handler pairs a button with
' one project slot control, from Button8 with mcc_P3 through Button15 with mcc_P10. Each builds
' the same two DELETE statements from the shared TmpPerID, the year, month and period combo boxes,
' and that slot's value. Rows are removed from BRITETO_Allocate_Cost first and
' BRITETO_Allocate_Report second, each through cmdExecute using the shared cmdsqlStr field.
' ProjectIdLiteral turns the slot value into SQL text, and ClearTxt then ShowAfterProcess are
' called after a delete.
Imports System.Data.SqlClient
Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delete button for project slot mcc_P3. The handlers below differ from it only in the slot
    ''' they read, and nothing is deleted unless the user answers Yes.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            ' Answering No leaves both tables untouched and the screen unchanged.
            Exit Sub
        Else
            ' The key is taken from the screen as it stands at the click. PayMonth is the month
            ' list position plus one, padded to two digits, so the third entry (index 2) gives
            ' '03' and no selection (index -1) gives '00'. PayPeriod pads the typed period, so '1'
            ' becomes '01'. Single quotes in year and period are doubled so the text stays inside
            ' its literal. TmpPerID is inserted without quotes, so it must form a valid SQL value
            ' on its own.
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P3.Value) & ""
            ' cmdsqlStr is overwritten before each call, so the Cost statement has to be executed
            ' before the Report statement replaces it.
            cmdExecute(cmdsqlStr)
            ' Same key against BRITETO_Allocate_Report, so both the cost rows and the report rows
            ' of this person, period and project are removed.
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P3.Value) & ""
            cmdExecute(cmdsqlStr)
            ' Shown once both calls return, whether or not any row matched the key.
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            ' Errors while clearing or refreshing are caught and dropped here, so they do not
            ' reach the user after the delete has already run.
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P4, with the same key, table order and follow-up as the mcc_P3
    ''' handler.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P4.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P4.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P5, identical to the others apart from the slot.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P5.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P5.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P6, identical to the others apart from the slot.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P6.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P6.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P7, identical to the others apart from the slot.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P7.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P7.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P8, identical to the others apart from the slot.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P8.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P8.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P9, identical to the others apart from the slot.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P9.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P9.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delete button for slot mcc_P10, the last of the eight slot handlers.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        'ลบ
        If MessageBox.Show("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            cmdsqlStr = "Delete BRITETO_Allocate_Cost  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Cost.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Cost.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P10.Value) & ""
            cmdExecute(cmdsqlStr)
            cmdsqlStr = "Delete BRITETO_Allocate_Report  where PersonID= " & TmpPerID & " and BRITETO_Allocate_Report.PayYear='" & Trim(cmbYear.Text).Replace("'", "''") & "' and BRITETO_Allocate_Report.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and BRITETO_Allocate_Report.PayPeriod='" & Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and ProJectID = " & ProjectIdLiteral(mcc_P10.Value) & ""
            cmdExecute(cmdsqlStr)
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ข้อความ")
            Try
                ClearTxt()
                ShowAfterProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders a project slot value as the SQL text placed after "ProJectID =" in both delete
    ''' statements.
    ''' </summary>
    Private Function ProjectIdLiteral(ByVal value As Object) As String
        ' An empty slot gives NULL, which matches no row.
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            Return "NULL"
        End If
        ' Any other value is converted to a 64-bit integer with the invariant culture. So 42 or
        ' "42" both give "42", and a Double 2.5 rounds to even and gives "2". Text that is not a
        ' whole number, such as "2.5" or "abc", throws here while the first statement is still
        ' being built, before cmdExecute is reached, so neither table is touched.
        Return Convert.ToInt64(value, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Empties every txt_ box of the allocation lines and their totals.
    ''' </summary>
    Private Sub ClearTxt()
        ' Walks the control tree without recursion. The stack starts with the form itself, and
        ' every child is pushed in turn, so text boxes inside panels, group boxes or other
        ' containers at any depth are found too.
        Dim boxes As New Stack(Of Control)(New Control() {Me})
        While boxes.Count > 0
            For Each c As Control In boxes.Pop().Controls
                ' The prefix test is case-sensitive, so a box named "TXT_x" or one without the
                ' prefix keeps its text. Controls of other types are never changed.
                If TypeOf c Is TextBox AndAlso c.Name.StartsWith("txt_") Then c.Text = ""
                ' Leaf controls are pushed as well; popping one with an empty Controls collection
                ' simply ends that branch.
                boxes.Push(c)
            Next
        End While
    End Sub

    ' ShowAfterProcess's code is not in this source. Its callers (the toolbar moves over dsLoad's
    ' "Load" table and the slot deletes) imply it redisplays the current record, but that table is
    ' filled nowhere here, so what it reads is not known. (frmBeforeProcess, whose toolbar moves and
    ' fields this screen shares, lists the current person's processed pay there in GridAllow and
    ' GridExp, grids this screen does not have.)
    Private Sub ShowAfterProcess()
    End Sub
End Class
