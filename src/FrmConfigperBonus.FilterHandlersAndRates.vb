' Event handlers for a bonus-setup form that moves employees from the upper grid GridEX5 into the
' lower list GridEX4, which shows the "TrainPersongri4" table, stamping each one with the rate
' typed in MultiColumnCombo1 and the unit from RadioButton2 or RadioButton3. The filter controls
' re-run loaders depending on whether RadioButton1 or RadioButton4 is checked. getgrid4 runs first
' whenever a period is chosen, then getpersonstr runs when both text boxes are empty, or a
' work-age loader runs when both hold text. Everything shares the form-level ds dataset, the da
' helper and the sql strings. Option Compare Text makes the string comparisons here ignore case.
Option Compare Text
Imports Janus.Windows.GridEX
Imports System.Data.SqlClient
Imports System.Data
Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    ''' <summary>
    ''' The first three branches return before any reload: text typed while every other filter is
    ''' blank, TextBox2 cleared while a group is set, or text present with a group but no limits.
    ''' The RadioButton1 block and the RadioButton4 block are then tested independently. Filling
    ''' only one of the two text boxes matches no branch, so nothing reloads until the other is
    ''' filled. Example: TextBox1 "1", TextBox2 "5", a period chosen and RadioButton4 checked runs
    ''' getgrid4 and then getworkage.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If Not Trim(TextBox2.Text) = "" And cmbGroup.Text = "" And cmbLimit1.Text = "" And cmbLimit2.Text = "" And mccEmpType.Text = "" And cmbYear.Text = "" And cmbMonth.Text = "" And cmbPeriod.Text = "" Then
            Exit Sub
        ElseIf Trim(TextBox2.Text) = "" And cmbGroup.Text <> "" Then
            Exit Sub
        ElseIf Not Trim(TextBox2.Text) = "" And Not cmbGroup.Text = "" And cmbLimit1.Text = "" And cmbLimit2.Text = "" Then
            Exit Sub
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkagepassdate()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkagepassdate()
        End If

        If RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkage()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkage()
        End If
    End Sub


    ''' <summary>
    ''' Moves the current upper row into the lower list. A rate must be entered first, and an empty
    ''' upper grid returns without a message.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button27.Click
        'แถวบน
        Dim Row As DataRow
        If MultiColumnCombo1.Text = "" Then
            MessageBox.Show("กรุณากรอกอัตราโบนัส", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MultiColumnCombo1.Focus()
            Exit Sub
        End If

        If GridEX5.RowCount = 0 Then
            Exit Sub
        End If
        ' The duplicate check filters by PersonID. A match shows a message and leaves the row in
        ' the upper grid.
        ndr = ds.Tables("TrainPersongri4").Select("PersonID='" & GridEX5.GetValue("PersonID") & "'")
        If Not ndr.Length = 0 Then
            MessageBox.Show("พนักงานรหัส " & GridEX5.GetValue("PersonCode") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
            Exit Sub
        End If
        Row = ds.Tables("TrainPersongri4").NewRow
        Row("PersonID") = GridEX5.GetValue("PersonID")
        Row("PersonCode") = GridEX5.GetValue("PersonCode")
        Row("InitialT") = GridEX5.GetValue("InitialT")
        Row("FnameT") = GridEX5.GetValue("FnameT")
        Row("LnameT") = GridEX5.GetValue("LnameT")
        ' Storing the combo text in Bonusrate throws if the column's type cannot take that text,
        ' and the row then gets 0 instead.
        Try
            Row("Bonusrate") = MultiColumnCombo1.Text
        Catch ex As Exception
            Row("Bonusrate") = 0
        End Try

        ' If neither unit radio is checked, Unit is left unset on the new row.
        If RadioButton2.Checked = True Then
            Row("Unit") = RadioButton2.Text
        ElseIf RadioButton3.Checked = True Then
            Row("Unit") = RadioButton3.Text
        End If

        ds.Tables("TrainPersongri4").Rows.Add(Row)

        'ลบแถวบน
        GridEX5.AllowDelete = InheritableBoolean.True
        ' Deletion is switched on only around this programmatic Delete, so users still cannot
        ' delete upper rows by hand.
        GridEX5.Delete()
        GridEX5.AllowDelete = InheritableBoolean.False
        'grid ล่าง
        GridEX4.Refetch()

        chkbottom = True
    End Sub

    ''' <summary>
    ''' Loads the distinct rates already stored for the chosen unit into the "Bonusrate" table and
    ''' binds it to the rate combo. If neither unit radio is checked, sql keeps whatever text it
    ''' held before.
    ''' </summary>
    Private Sub getrate()
        If RadioButton2.Checked = True Then 'เป็น % 
            sql = "select distinct Bonusrate from PRT_Pbonus Where Unit = '(%)'   "
        ElseIf RadioButton3.Checked = True Then 'เป็น บาท
            sql = "select distinct Bonusrate from PRT_Pbonus Where Unit = 'บาท'   "
        End If

        ' On the first call the "Bonusrate" table is not yet in ds, so Tables returns Nothing,
        ' Clear throws, and the empty Catch absorbs that.
        Try
            ds.Tables("Bonusrate").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sql, "Bonusrate")
        MultiColumnCombo1.DataSource = ds.Tables("Bonusrate")
    End Sub

    ''' <summary>
    ''' Choosing a year unlocks the month combo. A reload happens only once year, month and period
    ''' are all set.
    ''' </summary>
    Private Sub cmbYear_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedValueChanged
        cmbMonth.Enabled = True
        If Not cmbYear.Text = "" And Not cmbMonth.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a month unlocks the period combo. The reload rule is the same as for the year.
    ''' </summary>
    Private Sub cmbMonth_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedValueChanged
        cmbPeriod.Enabled = True
        If Not cmbYear.Text = "" And Not cmbMonth.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        End If
    End Sub

    ''' <summary>
    ''' An empty period returns at once, so below this point only the branches that require a period
    ''' can ever match. The dispatch is the same as in the text box handlers, but the RadioButton4
    ''' block is tested first.
    ''' </summary>
    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged
        If cmbPeriod.Text = "" Then
            Exit Sub
        ElseIf RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkage()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkage()
        End If

        If RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkagepassdate()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkagepassdate()
        End If
        ' The save and apply buttons become usable only after a period has been picked.
        Button4.Enabled = True
        Button2.Enabled = True
        openblock()
    End Sub

    ''' <summary>
    ''' Moves every upper row into the lower list using one rate and one unit.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer


        If MultiColumnCombo1.Text = "" Then
            MessageBox.Show("กรุณากรอกอัตราโบนัส", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MultiColumnCombo1.Focus()
            Exit Sub
        End If
        ' VB evaluates the For bound once, so a grid with 3 rows gives i = 0 to 2 even as rows are
        ' deleted. Each pass reads whichever row is current after the previous Delete.
        GridEX5.MoveFirst()
        For i = 0 To GridEX5.RowCount - 1
            'แถวบน
            Dim Row As DataRow

            ndr = ds.Tables("TrainPersongri4").Select("PersonID='" & GridEX5.GetValue("PersonID") & "'")
            ' A duplicate stops the whole batch. Rows moved before it stay in the lower list.
            If Not ndr.Length = 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX5.GetValue("PersonCode") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                Exit Sub
            End If
            Row = ds.Tables("TrainPersongri4").NewRow
            Row("PersonID") = GridEX5.GetValue("PersonID")
            Row("PersonCode") = GridEX5.GetValue("PersonCode")
            Row("InitialT") = GridEX5.GetValue("InitialT")
            Row("FnameT") = GridEX5.GetValue("FnameT")
            Row("LnameT") = GridEX5.GetValue("LnameT")
            Try
                Row("Bonusrate") = MultiColumnCombo1.Text
            Catch ex As Exception
                Row("Bonusrate") = 0
            End Try

            If RadioButton2.Checked = True Then
                Row("Unit") = RadioButton2.Text
            ElseIf RadioButton3.Checked = True Then
                Row("Unit") = RadioButton3.Text
            End If

            ds.Tables("TrainPersongri4").Rows.Add(Row)

            'ลบแถวบน
            GridEX5.AllowDelete = InheritableBoolean.True
            GridEX5.Delete()
            GridEX5.AllowDelete = InheritableBoolean.False
            GridEX4.Refetch()
        Next
    End Sub

    ''' <summary>
    ''' Applies the current combo text as the rate for every row in the lower list.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' UpdateData writes any edit still open in the grid into the table before the rates are
        ' overwritten.
        GridEX4.UpdateData()
        For Each Row As DataRow In ds.Tables("TrainPersongri4").Rows
            ' A row whose column rejects the text keeps its old rate, and the error is ignored.
            Try
                Row("Bonusrate") = MultiColumnCombo1.Text
            Catch ex As Exception

            End Try
        Next
    End Sub


    ''' <summary>
    ''' Builds an in-memory table with two unit rows, codes 1 and 2, and binds it to dropdown 3 of
    ''' GridEX4. ds.Tables.Add throws if a table named "Unit" already exists, so this must run only
    ''' once per dataset.
    ''' </summary>
    Public Sub Unit()
        Dim Row As DataRow
        Dim Tb2 As New DataTable
        Tb2.TableName = "Unit"
        Tb2.Columns.Add(New DataColumn("Code", GetType(Int64)))
        Tb2.Columns.Add(New DataColumn("Unit", GetType(String)))
        ds.Tables.Add(Tb2)

        Row = ds.Tables("Unit").NewRow
        Row("Code") = 1
        Row("Unit") = "(%)"
        ds.Tables("Unit").Rows.Add(Row)

        Row = ds.Tables("Unit").NewRow
        Row("Code") = 2
        Row("Unit") = "บาท"
        ds.Tables("Unit").Rows.Add(Row)

        CType(GridEX4.DropDowns(3), GridEX).SetDataBinding(ds, "Unit")
    End Sub

    ''' <summary>
    ''' Rewrites only the text shown in the PersonCode cell as code, initial, first name and last
    ''' name. The columns used by the duplicate checks are read through GetValue, not through this
    ''' text.
    ''' </summary>
    Private Sub GridEX5_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX5.FormattingRow
        e.Row.Cells.Item("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("InitialT").Text & "  " & e.Row.Cells("FnameT").Text & "    " & e.Row.Cells("LnameT").Text
    End Sub

    Private Sub GridEX4_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX4.FormattingRow
        e.Row.Cells.Item("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("InitialT").Text & "  " & e.Row.Cells("FnameT").Text & "    " & e.Row.Cells("LnameT").Text
    End Sub

    ''' <summary>
    ''' Exits when TextBox1 is cleared while a group is set and both limits are blank, or while
    ''' TextBox2 still has text. Otherwise the dispatch matches the TextBox2 handler.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Trim(TextBox1.Text) = "" And Not cmbGroup.Text = "" And cmbLimit1.Text = "" And cmbLimit2.Text = "" Then
            Exit Sub
        ElseIf Trim(TextBox1.Text) = "" And Not Trim(TextBox2.Text) = "" Then
            Exit Sub
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkagepassdate()
        ElseIf RadioButton1.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkagepassdate()
        End If

        If RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getpersonstr()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getworkage()
        ElseIf RadioButton4.Checked = True And Not TextBox1.Text = "" And Not TextBox2.Text = "" And Not cmbPeriod.Text = "" Then
            getgrid4()
            getworkage()
        End If
    End Sub

    ''' <summary>
    ''' Reads setuppr for the current CompanyID, keeps it in ChkCust and opens one of two
    ''' grade-setup dialogs modally.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim chksetupPR As String
        sqlStr = " select distinct setuppr from com_company where  id_Company = " & CompanyID & "  "
        Try
            ds.Tables("ConfigPR").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "ConfigPR")
        ChkCust = ""
        ' Appending "" turns a DBNull setuppr into an empty string. Rows(0) throws if the query
        ' returns no row.
        ChkCust = ds.Tables("ConfigPR").Rows(0)("SetupPR") & ""

        Select Case ds.Tables("ConfigPR").Rows(0)("SetupPR") & ""

            ' Because of Option Compare Text, values such as "Mission" or "SUS" also open
            ' frmConfigperGradeMission. Any other value, including an empty one, opens
            ' frmConfigperGrade.
            Case Is = "mission", "sus"
                Dim myform As New frmConfigperGradeMission
                myform.ShowDialog()

            Case Else
                Dim myform As New frmConfigperGrade
                myform.ShowDialog()

        End Select

    End Sub

    ''' <summary>
    ''' A blank limit, or a limit with no period, reloads only getpersonstr. A limit together with a
    ''' period runs getgrid4 first.
    ''' </summary>
    Private Sub cmbLimit1_ValueChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimit1.ValueChanged

        If Trim(cmbLimit1.Text) = "" Then
            getpersonstr()
        ElseIf Not Trim(cmbLimit1.Text) = "" And Not Trim(cmbPeriod.Text) = "" Then
            getgrid4()
            getpersonstr()
        ElseIf Not Trim(cmbLimit1.Text) = "" And Trim(cmbPeriod.Text) = "" Then
            getpersonstr()
        End If
    End Sub


End Class
