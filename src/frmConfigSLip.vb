' Lets the user pick which payroll income items appear on a slip layout and in what column titles.
' Load builds an in-memory "Write" table in the shared dataset `ds`, loads available items into
' "Income" and slip layouts into "Config". GridEX1 shows "Income" and GridEX2 shows "Write". The
' select and return methods move one or all rows between the two tables, deleting each from its
' source grid. Radio buttons set the global `ColName` and call `ShowData`. `Option Compare Text`
' makes string `=` tests case-insensitive, so `ChkCust = "valremex"` also matches "ValRemex" and
' `Lang = "E"` matches "e".
Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmConfigSLip
    Inherits System.Windows.Forms.Form
    Dim TmpReportID As Integer
    ''' <summary>
    ''' Holds the last "Write" table built in Load; the grids bind through `ds` by name, so they do
    ''' not read this variable.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Query helper on `adoConn`, used by GetIncome; GetConfig uses the separate `daConfig`
    ''' instead.
    ''' </summary>
    Dim da As New Mydata(adoConn)

    Private Sub frmConfigSlip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These defaults are set before the customer and language branches, so those branches can
        ' change the layout without resetting the combos.
        ComboBox1.SelectedIndex = 1
        ' Layouts are read by the global ReportType, which the menu does not set: slips are type 1.
        ReportType = "1"
        ComboBox2.SelectedIndex = 0
        ComboBox3.SelectedIndex = 0
        TmpReportID = 0
        ' Two customer codes get an extra IncomeNameO column in both grids and in the "Write"
        ' table. The English name column is added only when `Lang` is "E", so the Write columns
        ' differ by language.
        If ChkCust = "valremex" Or ChkCust = "renrilio" Then
            txtReportNameT.Size = New System.Drawing.Size(96, 20)
            Label12.Visible = True
            txtReportNameO.Visible = True

            ' Column 4 is the one SelectRow copies into IncomeNameO; column 1 holds the Thai name.
            GridEX1.RootTable.Columns(4).Visible = True
            GridEX1.RootTable.Columns(1).Visible = True
            GridEX1.RootTable.Columns(1).Width = 100

            GridEX2.RootTable.Columns(4).Visible = True
            GridEX2.RootTable.Columns(1).Visible = True
            GridEX2.RootTable.Columns(1).Width = 100


            ' If `ds` already holds a "Write" table, `Tables.Add` throws on the duplicate name and
            ' the catch ignores it. The grids then bind to the existing table, with its earlier
            ' columns and rows, not to the new `dt`.
            Try
                dt = New DataTable()
                dt.TableName = "Write"
                dt.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                dt.Columns.Add(New DataColumn("IncomeNameT", GetType(String)))
                dt.Columns.Add(New DataColumn("IncomeNameO", GetType(String)))
                If Lang = "E" Then dt.Columns.Add(New DataColumn("IncomeNameE", GetType(String)))
                dt.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                ds.Tables.Add(dt)
            Catch ex As Exception

            End Try
            ' GridEX1's binding here is replaced by GetIncome a few lines later, which rebinds it
            ' to "Income".
            GridEX1.SetDataBinding(ds, "Write")
            GridEX2.SetDataBinding(ds, "Write")
        Else
            ' English mode builds Write with IncomeNameE instead of IncomeNameT and hides the Thai
            ' name columns of both grids.
            If Lang = "E" Then
                App.SetCtrl(Me, Panel1, GroupBox1, GroupBox3)
                Try
                    dt = New DataTable()
                    dt.TableName = "Write"
                    dt.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                    dt.Columns.Add(New DataColumn("IncomeNameE", GetType(String)))
                    dt.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                    ds.Tables.Add(dt)
                Catch ex As Exception

                End Try
                GridEX1.RootTable.Columns("IncomeNameT").Visible = False
                GridEX1.RootTable.Columns("IncomeNameE").Visible = True
                GridEX2.RootTable.Columns("Column2").Visible = False
                GridEX2.RootTable.Columns("IncomeNameE").Visible = True
                txtReportNameE.Enabled = True
            Else
                Try
                    dt = New DataTable()
                    dt.TableName = "Write"
                    dt.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                    dt.Columns.Add(New DataColumn("IncomeNameT", GetType(String)))
                    dt.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                    ds.Tables.Add(dt)
                Catch ex As Exception

                End Try

                txtReportNameE.Enabled = True
            End If

            ' GridEX2 is bound only here in this branch; GridEX1 is bound by GetIncome below.
            GridEX2.SetDataBinding(ds, "Write")

        End If

        ' GetConfig reads the `ReportType` set at the top of Load, so it must run after that
        ' assignment.
        GetIncome()
        GetConfig()
        ' Colour rows by income type in both grids: "A" rows are powder blue and "E" rows light
        ' goldenrod. Any other type keeps the default colour.
        Dim G1Con1 As GridEXFormatCondition = New GridEXFormatCondition(GridEX1.RootTable.Columns("incometype"), ConditionOperator.Equal, "A")
        G1Con1.FormatStyle.BackColor = Color.PowderBlue
        GridEX1.RootTable.FormatConditions.Add(G1Con1)
        G1Con1 = New GridEXFormatCondition(GridEX1.RootTable.Columns("incometype"), ConditionOperator.Equal, "E")
        G1Con1.FormatStyle.BackColor = Color.LightGoldenrodYellow
        GridEX1.RootTable.FormatConditions.Add(G1Con1)

        G1Con1 = New GridEXFormatCondition(GridEX2.RootTable.Columns("incometype"), ConditionOperator.Equal, "A")
        G1Con1.FormatStyle.BackColor = Color.PowderBlue
        GridEX2.RootTable.FormatConditions.Add(G1Con1)
        G1Con1 = New GridEXFormatCondition(GridEX2.RootTable.Columns("incometype"), ConditionOperator.Equal, "E")
        G1Con1.FormatStyle.BackColor = Color.LightGoldenrodYellow
        GridEX2.RootTable.FormatConditions.Add(G1Con1)
        chkA = 0
        ' When `Ck_TypeProgram_Eco` is 3, the format combo is refilled with three formats and
        ' reset to the first. ComboBox1 is locked and the default checkbox is shown.
        If Ck_TypeProgram_Eco = 3 Then
            ComboBox2.Items.Clear()
            ComboBox2.Items.AddRange(New Object() {"แบบ 1 (Format 1)", "แบบ 2 (Format 2)", "แบบ 3 (Format 3)"})
            ComboBox2.SelectedIndex = 0
            ComboBox1.Enabled = False
            chkDefault.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Reloads slip layouts into ds "Config". These are rows for the current ReportType that belong
    ''' to this company or to no company (CompanyID is null).
    ''' </summary>
    Private Sub GetConfig()
        ' On first use ds has no "Config" table, so `Tables("Config")` is Nothing and the catch
        ' swallows the resulting error.
        Try
            ds.Tables("Config").Clear()
        Catch ex As Exception

        End Try
        ' Single quotes inside ReportType are doubled so it stays one SQL string literal;
        ' CompanyID is concatenated as a bare value.
        sql = "select * from PRT_ConfigPayrollReport Where ReportType = '" & Replace(ReportType, "'", "''") & "' and (CompanyID = " & CompanyID & " or CompanyID is null )  "
        daConfig.GetDataset(ds, sql, "Config")
    End Sub

    ''' <summary>
    ''' Reloads the company's visible income items (IncomeShow=1), ordered by type then ID. It binds
    ''' GridEX1 to them as the source list.
    ''' </summary>
    Private Sub GetIncome()
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PR_ConfigIncome where IncomeShow=1  and ID_Company = " & CompanyID & " order by IncomeType,IncomeID "
        da.GetDataset(ds, sql, "Income")
        ' Rebinding here is what makes GridEX1 show "Income" even on the customer path that bound
        ' it to "Write".
        GridEX1.SetDataBinding(ds, "Income")

    End Sub


    ''' <summary>
    ''' Moves GridEX1's current row into "Write" and removes it from the source list. It also
    ''' pre-fills the column title boxes from the row's Thai and English names.
    ''' </summary>
    Private Sub SelectRow()

        ' An empty source grid has no current row to read, so nothing is done.
        If GridEX1.RowCount = 0 Then Return
        ' Duplicate check is by IncomeAuto as text. The filter reads the column by name while the
        ' copy below reads index 0, so both must refer to the same column.
        ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'")
        ' The four branches differ only in which name column is copied. English copies index 3
        ' into IncomeNameE, otherwise index 1 goes into IncomeNameT; the two customer codes also
        ' copy index 4 into IncomeNameO.
        If ChkCust = "valremex" Or ChkCust = "renrilio" Then
            If Lang = "E" Then
                If ndr.Length <> 0 Then
                    MessageBox.Show("This item has already been selected", "Result")
                    Return
                Else
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameE") = GridEX1.GetValue(3)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    dr("IncomeNameO") = GridEX1.GetValue(4)
                    ds.Tables("Write").Rows.Add(dr)
                    ' Appending an empty string gives a string even when the cell is Nothing. Both
                    ' title boxes are filled in every branch, whatever the language.
                    txtColumnNameT.Text = GridEX1.GetValue(1) & ""
                    txtColumnNameE.Text = GridEX1.GetValue(3) & ""
                    ' Deleting from the bound grid removes the row from "Income", so the item is
                    ' no longer listed as available.
                    GridEX1.Delete()
                End If
            Else
                If ndr.Length <> 0 Then
                    MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                    Return
                Else
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameT") = GridEX1.GetValue(1)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    dr("IncomeNameO") = GridEX1.GetValue(4)
                    ds.Tables("Write").Rows.Add(dr)
                    txtColumnNameT.Text = GridEX1.GetValue(1) & ""
                    txtColumnNameE.Text = GridEX1.GetValue(3) & ""

                    GridEX1.Delete()
                End If
            End If
        Else
            If Lang = "E" Then
                If ndr.Length <> 0 Then
                    MessageBox.Show("This item has already been selected", "Result")
                    Return
                Else
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameE") = GridEX1.GetValue(3)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    ds.Tables("Write").Rows.Add(dr)
                    txtColumnNameT.Text = GridEX1.GetValue(1) & ""
                    txtColumnNameE.Text = GridEX1.GetValue(3) & ""
                    GridEX1.Delete()
                End If
            Else
                If ndr.Length <> 0 Then
                    MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                    Return
                Else
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameT") = GridEX1.GetValue(1)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    ds.Tables("Write").Rows.Add(dr)
                    txtColumnNameT.Text = GridEX1.GetValue(1) & ""
                    txtColumnNameE.Text = GridEX1.GetValue(3) & ""

                    GridEX1.Delete()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves every row of GridEX1 into "Write", always taking the current row and deleting it so
    ''' the next row becomes current.
    ''' </summary>
    Private Sub SelectAllRow()
        GridEX1.MoveFirst()
        If Lang = "E" Then
            ' The upper bound is fixed when the loop starts. With 5 rows there are 5 passes, each
            ' reading index 0 of whichever row is current after the previous Delete.
            For a As Integer = 0 To GridEX1.RowCount - 1
                ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue(0) & "'")
                ' On the first item already in "Write" the method shows a message and stops. Rows
                ' moved before it stay moved and later rows stay in GridEX1.
                If ndr.Length <> 0 Then
                    MessageBox.Show("This item has already been selected", "Result")
                    Return
                End If
                dr = ds.Tables("Write").NewRow
                If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameE") = GridEX1.GetValue(3)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    dr("IncomeNameO") = GridEX1.GetValue(4)
                    ds.Tables("Write").Rows.Add(dr)
                    GridEX1.Delete()
                Else
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameE") = GridEX1.GetValue(3)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    ds.Tables("Write").Rows.Add(dr)
                    GridEX1.Delete()
                End If
            Next
        Else
            For a As Integer = 0 To GridEX1.RowCount - 1
                ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue(0) & "'")
                If ndr.Length <> 0 Then
                    MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                    Return
                End If
                dr = ds.Tables("Write").NewRow
                If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameT") = GridEX1.GetValue(1)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    dr("IncomeNameO") = GridEX1.GetValue(4)
                    ds.Tables("Write").Rows.Add(dr)
                    GridEX1.Delete()
                Else
                    dr("IncomeAuto") = GridEX1.GetValue(0)
                    dr("IncomeNameT") = GridEX1.GetValue(1)
                    dr("IncomeType") = GridEX1.GetValue(2)
                    ds.Tables("Write").Rows.Add(dr)
                    GridEX1.Delete()
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Moves every row of GridEX2 back to "Income", mirroring SelectAllRow, but a duplicate is
    ''' skipped rather than stopping the loop.
    ''' </summary>
    Private Sub ReturnAllRow()
        GridEX2.MoveFirst()
        If Lang = "E" Then
            For a As Integer = 0 To GridEX2.RowCount - 1
                ' If "Income" already has this IncomeAuto, the row is only deleted from GridEX2,
                ' so no second copy is added to the source list.
                ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue(0) & "'")
                If ndr.Length <> 0 Then
                    GridEX2.Delete()
                Else

                    dr = ds.Tables("Income").NewRow
                    If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                        dr("IncomeAuto") = GridEX2.GetValue(0)
                        dr("IncomeNameE") = GridEX2.GetValue(3)
                        dr("IncomeType") = GridEX2.GetValue(2)
                        dr("IncomeNameO") = GridEX2.GetValue(4)
                        ds.Tables("Income").Rows.Add(dr)
                    Else
                        dr("IncomeAuto") = GridEX2.GetValue(0)
                        dr("IncomeNameE") = GridEX2.GetValue(3)
                        dr("IncomeType") = GridEX2.GetValue(2)
                        ds.Tables("Income").Rows.Add(dr)
                    End If
                    GridEX2.Delete()
                End If
            Next
        Else
            For a As Integer = 0 To GridEX2.RowCount - 1
                ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue(0) & "'")
                If ndr.Length <> 0 Then
                    GridEX2.Delete()
                Else
                    dr = ds.Tables("Income").NewRow
                    If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                        dr("IncomeAuto") = GridEX2.GetValue(0)
                        dr("IncomeNameT") = GridEX2.GetValue(1)
                        dr("IncomeType") = GridEX2.GetValue(2)
                        dr("IncomeNameO") = GridEX2.GetValue(4)
                        ds.Tables("Income").Rows.Add(dr)
                    Else
                        dr("IncomeAuto") = GridEX2.GetValue(0)
                        dr("IncomeNameT") = GridEX2.GetValue(1)
                        dr("IncomeType") = GridEX2.GetValue(2)
                        ds.Tables("Income").Rows.Add(dr)
                    End If
                    GridEX2.Delete()
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Moves GridEX2's current row back into "Income". If the item is already there, it is just
    ''' deleted from "Write".
    ''' </summary>
    Private Sub ReturnRow()

        If GridEX2.RowCount = 0 Then Return
        ' The lookup uses grid index 0 as the IncomeAuto value, the same column the select methods
        ' fill.
        ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue(0) & "'")
        If ndr.Length <> 0 Then
            GridEX2.Delete()
        Else
            If Lang = "E" Then
                dr = ds.Tables("Income").NewRow
                If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameE") = GridEX2.GetValue(3)
                    dr("IncomeType") = GridEX2.GetValue(2)
                    dr("IncomeNameO") = GridEX2.GetValue(4)
                    ds.Tables("Income").Rows.Add(dr)
                Else
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameE") = GridEX2.GetValue(3)
                    dr("IncomeType") = GridEX2.GetValue(2)
                    ds.Tables("Income").Rows.Add(dr)
                End If
                GridEX2.Delete()
            Else
                dr = ds.Tables("Income").NewRow
                If ChkCust = "valremex" Or ChkCust = "renrilio" Then
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameT") = GridEX2.GetValue(1)
                    dr("IncomeType") = GridEX2.GetValue(2)
                    dr("IncomeNameO") = GridEX2.GetValue(4)
                    ds.Tables("Income").Rows.Add(dr)
                Else
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameT") = GridEX2.GetValue(1)
                    dr("IncomeType") = GridEX2.GetValue(2)
                    ds.Tables("Income").Rows.Add(dr)
                End If
                GridEX2.Delete()
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SelectRow()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SelectAllRow()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ReturnAllRow()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ReturnRow()
    End Sub

    ''' <summary>
    ''' Each radio handler sets `ColName` to a text code for its column slot, then calls ShowData.
    ''' Switching buttons raises this event on both buttons; the one being unchecked leaves
    ''' `ColName` as it was but still calls ShowData.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            ColName = "11"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            ColName = "12"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked Then
            ColName = "13"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked Then
            ColName = "14"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked Then
            ColName = "15"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If RadioButton6.Checked Then
            ColName = "16"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked Then
            ColName = "17"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged
        If RadioButton8.Checked Then
            ColName = "18"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        If RadioButton9.Checked Then
            ColName = "19"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton10.CheckedChanged
        If RadioButton10.Checked Then
            ' Codes are "1" joined to the button number as text, so button 10 gives "110", not a
            ' number after "19".
            ColName = "110"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton11.CheckedChanged
        If RadioButton11.Checked Then
            ColName = "111"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton12.CheckedChanged
        If RadioButton12.Checked Then
            ColName = "112"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton13.CheckedChanged
        If RadioButton13.Checked Then
            ColName = "113"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton14.CheckedChanged
        If RadioButton14.Checked Then
            ColName = "114"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton15.CheckedChanged
        If RadioButton15.Checked Then
            ColName = "115"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton16.CheckedChanged
        If RadioButton16.Checked Then
            ColName = "116"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton17.CheckedChanged
        If RadioButton17.Checked Then
            ColName = "117"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton18.CheckedChanged
        If RadioButton18.Checked Then
            ColName = "118"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton19.CheckedChanged
        If RadioButton19.Checked Then
            ColName = "119"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton20.CheckedChanged
        If RadioButton20.Checked Then
            ColName = "120"
        End If
        ShowData()
    End Sub

    ''' <summary>
    ''' Buttons 40, 39 and 38 form a second group with codes "21", "22" and "23", counting up as the
    ''' button number counts down.
    ''' </summary>
    Private Sub RadioButton40_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton40.CheckedChanged
        If RadioButton40.Checked Then
            ColName = "21"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton39_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton39.CheckedChanged
        If RadioButton39.Checked Then
            ColName = "22"
        End If
        ShowData()
    End Sub

    Private Sub RadioButton38_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton38.CheckedChanged
        If RadioButton38.Checked Then
            ColName = "23"
        End If
        ShowData()
    End Sub
End Class
