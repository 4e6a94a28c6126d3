' Lets a user assign payroll income items to the columns of a saved report layout using two Janus
' grids. GridEX1 shows the Income table, which holds the company's items. GridEX2 shows the Write
' table, which holds the items placed in the column chosen by ColName. Four buttons move one row
' or all rows between the tables and delete each moved row from its source grid, while CountList
' counts placed items against a limit of 32. Each radio button sets ColName and calls ShowData,
' which rebuilds Write from the saved layouts in Config. Load must create Write and fill Income
' and Config first. Option Compare Text makes the = and <> string tests in this file ignore case.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports System.String


Partial Public Class frmConfigPayrollReport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets up the screen once: each combo starts at its first item, a Write table is built with
    ''' the name columns of the active branch, GridEX2 is bound to it, then Income and Config are
    ''' loaded and rows are colored by IncomeType.
    ''' </summary>
    Private Sub frmConfigPayrollReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.ComboBox1.SelectedIndex = 0
        Me.ComboBox2.SelectedIndex = 0
        Me.ComboBox3.SelectedIndex = 0

        If Lang = "E" Then
            App.SetCtrl(Me, Panel1, GroupBox1, GroupBox3)
        End If
        ' In this ChkCust branch a third name, the O fields, is shown on screen and in both grids,
        ' and Write gets an IncomeNameO column, which SelectRow, SelectAllRow and ShowData fill in
        ' this same branch.
        If Module1.ChkCust = "soldato" Then
            txtReportNameT.Size = New Size(96, 20)
            Label12.Visible = True
            txtReportNameO.Visible = True
            Label11.Visible = True
            txtColumnNameO.Visible = True
            GridEX1.RootTable.Columns(4).Visible = True
            GridEX1.RootTable.Columns(1).Visible = True
            GridEX1.RootTable.Columns(1).Width = 100
            GridEX2.RootTable.Columns(3).Visible = True
            GridEX2.RootTable.Columns(1).Visible = True
            GridEX2.RootTable.Columns(1).Width = 100
            ' DataTableCollection.Add throws when ds already holds a table named Write, so the
            ' empty catch leaves the existing table in place and the binding below still finds it.
            Try
                Dim tb As New DataTable
                tb.TableName = "Write"
                tb.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeNameT", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeNameO", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                ds.Tables.Add(tb)
            Catch ex As Exception

            End Try
        ElseIf Lang = "E" Then
            ' For English, Write carries IncomeNameE instead of IncomeNameT, and both grids swap
            ' their Thai name column for the English one, so this column set must match the
            ' English branches of the move methods.
            Try


                Dim tb As New DataTable
                tb.TableName = "Write"
                tb.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeNameE", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                ds.Tables.Add(tb)
            Catch ex As Exception

            End Try
            GridEX1.RootTable.Columns("IncomeNameT").Visible = False
            GridEX1.RootTable.Columns("IncomeNameE").Visible = True
            GridEX2.RootTable.Columns("Column2").Visible = False
            GridEX2.RootTable.Columns("IncomeNameE").Visible = True
        Else
            ' The default branch keeps only the Thai name, so Write has three columns here.
            Try


                Dim tb As New DataTable
                tb.TableName = "Write"
                tb.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeNameT", GetType(String)))
                tb.Columns.Add(New DataColumn("IncomeType", GetType(String)))
                ds.Tables.Add(tb)
            Catch ex As Exception

            End Try
        End If
        ' GridEX2 is bound by table name, so this has to come after Write was added in whichever
        ' branch ran.
        GridEX2.SetDataBinding(ds, "Write")

        ' Config must be filled here before any radio button calls ShowData, which looks up the
        ' saved layout in it.
        GetIncome()
        GetConfig()

        ' Rows whose IncomeType equals A are tinted powder blue and rows equal to E light
        ' goldenrod yellow, the same in both grids, so an item keeps its color when it moves
        ' between them.
        Dim fm1 As GridEXFormatCondition
        fm1 = New GridEXFormatCondition(Me.GridEX1.RootTable.Columns("incometype"), ConditionOperator.Equal, "A")
        fm1.FormatStyle.BackColor = Color.PowderBlue
        Me.GridEX1.RootTable.FormatConditions.Add(fm1)
        fm1 = New GridEXFormatCondition(Me.GridEX1.RootTable.Columns("incometype"), ConditionOperator.Equal, "E")
        fm1.FormatStyle.BackColor = Color.LightGoldenrodYellow
        Me.GridEX1.RootTable.FormatConditions.Add(fm1)

        Dim fm2 As GridEXFormatCondition
        fm2 = New GridEXFormatCondition(Me.GridEX2.RootTable.Columns("incometype"), ConditionOperator.Equal, "A")
        fm2.FormatStyle.BackColor = Color.PowderBlue
        Me.GridEX2.RootTable.FormatConditions.Add(fm2)
        fm2 = New GridEXFormatCondition(Me.GridEX2.RootTable.Columns("incometype"), ConditionOperator.Equal, "E")
        fm2.FormatStyle.BackColor = Color.LightGoldenrodYellow
        Me.GridEX2.RootTable.FormatConditions.Add(fm2)
        ' With Ck_TypeProgram_Eco at 3, ComboBox1 is locked and chkDefault shown; all four move
        ' methods also skip the 32-item limit in that mode.
        If Ck_TypeProgram_Eco = 3 Then

            ComboBox1.Enabled = False
            Me.chkDefault.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads every saved layout of the current company into Config, and ShowData later picks one
    ''' by ReportCode. When ds has no Config table yet, the indexer returns Nothing and the failed
    ''' Clear is swallowed.
    ''' </summary>
    Private Sub GetConfig()
        Try
            ds.Tables("Config").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PRT_ConfigPayrollReport  where CompanyID = " & CompanyID
        daConfig.GetDataset(ds, sql, "Config")
    End Sub
    ''' <summary>
    ''' Refills Income with the company's items flagged IncomeShow=1, ordered by IncomeType then
    ''' IncomeID, and rebinds GridEX1, so rows taken off the list by earlier moves come back in that
    ''' order.
    ''' </summary>
    Private Sub GetIncome()
        Try
            ' Same swallowed failure as in GetConfig when Income does not exist yet.
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PR_ConfigIncome where IncomeShow=1 and ID_Company = " & CompanyID & "  order by IncomeType,IncomeID "
        da.GetDataset(ds, sql, "Income")
        GridEX1.SetDataBinding(ds, "Income")
    End Sub
    ''' <summary>
    ''' Moves the current GridEX1 row into Write. It refuses the row when Write already holds its
    ''' IncomeAuto, or, outside Ck_TypeProgram_Eco 3, when CountList has reached 32. The check runs
    ''' before the increment, so with CountList at 31 the row is added and the count becomes 32, and
    ''' the next call is refused.
    ''' </summary>
    Private Sub SelectRow()
        If GridEX1.RowCount = 0 Then
            Exit Sub
        End If
        ' ndr receives the Write rows whose IncomeAuto equals the current row's; any match means
        ' the item is already in this column.
        ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'")
        If Module_Eco.Ck_TypeProgram_Eco = 3 Then

            If Lang = "E" Then
                If ndr.Length <> 0 Then
                    MessageBox.Show("List has already been selected", "Result")
                    Return
                End If
            Else
                If ndr.Length <> 0 Then
                    MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                    Return
                End If
            End If

        Else

            If Lang = "E" Then
                If ndr.Length <> 0 Then
                    MessageBox.Show("List has already been selected", "Result")
                    Return
                End If

                ' The empty Then branch lifts the limit for this ChkCust with the landscape paper
                ' entry and 2 in ComboBox3; the same test appears in each of the four move
                ' methods.
                If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

                ElseIf CountList >= 32 Then
                    MsgBox("List Over 32")
                    Return
                End If

            Else
                If ndr.Length <> 0 Then
                    MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                    Return
                End If

                If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

                ElseIf CountList >= 32 Then
                    MsgBox("จำนวนรายการเกิน 32 รายการ")
                    Return
                End If
            End If
        End If


        ' GridEX1 is read by column position: 0 IncomeAuto, 1 Thai name, 2 IncomeType, 3 English
        ' name and 4 the O name. The name text boxes are then filled from the moved item.
        If Module1.ChkCust = "soldato" Then
            dr = ds.Tables("Write").NewRow
            dr("IncomeAuto") = GridEX1.GetValue(0)
            dr("IncomeNameT") = GridEX1.GetValue(1)
            dr("IncomeType") = GridEX1.GetValue(2)
            dr("IncomeNameO") = GridEX1.GetValue(4)
            ds.Tables("Write").Rows.Add(dr)

            txtColumnNameT.Text = GridEX1.GetValue(1) & ""
            txtColumnNameE.Text = GridEX1.GetValue(3) & ""
            txtColumnNameO.Text = GridEX1.GetValue(4) & ""

        ElseIf Lang = "E" Then
            dr = ds.Tables("Write").NewRow
            dr("IncomeAuto") = GridEX1.GetValue(0)
            dr("IncomeNameE") = GridEX1.GetValue(3)
            dr("IncomeType") = GridEX1.GetValue(2)
            ds.Tables("Write").Rows.Add(dr)

            txtColumnNameT.Text = GridEX1.GetValue(1) & ""
            txtColumnNameE.Text = GridEX1.GetValue(3) & ""
        Else
            dr = ds.Tables("Write").NewRow
            dr("IncomeAuto") = GridEX1.GetValue(0)
            dr("IncomeNameT") = GridEX1.GetValue(1)
            dr("IncomeType") = GridEX1.GetValue(2)
            ds.Tables("Write").Rows.Add(dr)

            txtColumnNameT.Text = GridEX1.GetValue(1) & ""
            txtColumnNameE.Text = GridEX1.GetValue(3) & ""
        End If
        ' The count rises only after a row has been added, and deleting the row from GridEX1 takes
        ' it off the left list so it cannot be picked twice.
        CountList += 1

        GridEX1.Delete()
    End Sub
    ''' <summary>
    ''' Moves every GridEX1 row into Write. The whole row count is added to CountList before the
    ''' check, which allows exactly 32. From 30 with 2 rows the total is 32 and passes; with 3 rows
    ''' it is 33, so the count is rolled back and nothing moves.
    ''' </summary>
    Private Sub SelectAllRow()

        GridEX1.MoveFirst()
        CountList += GridEX1.RowCount

        ' In Ck_TypeProgram_Eco 3 no limit applies, only the duplicate test inside the loop.
        If Module_Eco.Ck_TypeProgram_Eco = 3 Then

        Else

            If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

            ElseIf CountList > 32 Then
                MsgBox("จำนวนรายการเกิน 32 รายการ")
                CountList -= GridEX1.RowCount
                Return
            End If

        End If

        ' The bound RowCount - 1 is read once when the loop starts, so the loop runs once per row
        ' present then. Each pass works on the row that the previous Delete made current.
        For j As Integer = 0 To GridEX1.RowCount - 1
            ' A duplicate stops the loop midway. Rows already moved were deleted, so subtracting
            ' the remaining RowCount keeps just those. Starting from 10 with 5 rows, the count
            ' goes to 15; a duplicate on the third row leaves 3 rows, giving 12.
            ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue(0) & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("รายการนี้ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                CountList -= GridEX1.RowCount
                Return
            End If

            dr = ds.Tables("Write").NewRow()
            ' Values are copied with the same branches and positions as SelectRow, so the Write
            ' columns built at load must match.
            If Module1.ChkCust = "soldato" Then
                dr("IncomeAuto") = GridEX1.GetValue(0)
                dr("IncomeNameT") = GridEX1.GetValue(1)
                dr("IncomeType") = GridEX1.GetValue(2)
                dr("IncomeNameO") = GridEX1.GetValue(4)
            ElseIf Lang = "E" Then
                dr("IncomeAuto") = GridEX1.GetValue(0)
                dr("IncomeNameE") = GridEX1.GetValue(3)
                dr("IncomeType") = GridEX1.GetValue(2)
            Else
                dr("IncomeAuto") = GridEX1.GetValue(0)
                dr("IncomeNameT") = GridEX1.GetValue(1)
                dr("IncomeType") = GridEX1.GetValue(2)
            End If


            ds.Tables("Write").Rows.Add(dr)
            GridEX1.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Moves every Write row back to the left list, subtracting the whole row count first and then
    ''' applying the limit test outside Ck_TypeProgram_Eco 3.
    ''' </summary>
    Private Sub ReturnAllRow()

        GridEX2.MoveFirst()
        CountList -= GridEX2.RowCount

        If Module_Eco.Ck_TypeProgram_Eco = 3 Then

        Else
            If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

            ElseIf CountList > 32 Then
                MsgBox("จำนวนรายการเกิน 32 รายการ")
                Return
            End If

        End If

        For j As Integer = 0 To GridEX2.RowCount - 1
            ' When Income still holds the item, the row is only taken off GridEX2; otherwise it is
            ' copied into Income first. Both return methods read GridEX2 by position: 0
            ' IncomeAuto, 1 the name of the active branch, 2 IncomeType and 3 the O name.
            ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue(0) & "'")
            If ndr.Length <> 0 Then
                GridEX2.Delete()
            Else

                dr = ds.Tables("Income").NewRow()
                If Module1.ChkCust = "soldato" Then
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameT") = GridEX2.GetValue(1)
                    dr("IncomeType") = GridEX2.GetValue(2)
                    dr("IncomeNameO") = GridEX2.GetValue(3)

                ElseIf Lang = "E" Then
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameE") = GridEX2.GetValue(1)
                    dr("IncomeType") = GridEX2.GetValue(2)
                Else
                    dr("IncomeAuto") = GridEX2.GetValue(0)
                    dr("IncomeNameT") = GridEX2.GetValue(1)
                    dr("IncomeType") = GridEX2.GetValue(2)
                End If

                ds.Tables("Income").Rows.Add(dr)
                GridEX2.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Moves the current GridEX2 row back to the left list; the limit test reads CountList before
    ''' the decrement at the end.
    ''' </summary>
    Private Sub ReturnRow()
        If GridEX2.RowCount = 0 Then
            Exit Sub
        End If

        If Module_Eco.Ck_TypeProgram_Eco = 3 Then

        Else
            If Lang = "E" Then
                If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

                ElseIf CountList > 32 Then
                    MsgBox("List Over 32")
                    Return
                End If
            Else
                If Module1.ChkCust = "calvavik" And Me.ComboBox2.Text = "Legel - Landscape" And Me.ComboBox3.Text = "2" Then

                ElseIf CountList > 32 Then
                    MsgBox("จำนวนรายการเกิน 32 รายการ")
                    Return
                End If

            End If
        End If


        ' Same Income lookup as ReturnAllRow: an item still present there is only removed from
        ' Write.
        ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue(0) & "'")
        If ndr.Length <> 0 Then
            GridEX2.Delete()
        Else
            dr = ds.Tables("Income").NewRow()
            If Module1.ChkCust = "soldato" Then
                dr("IncomeAuto") = GridEX2.GetValue(0)
                dr("IncomeNameT") = GridEX2.GetValue(1)
                dr("IncomeType") = GridEX2.GetValue(2)
                dr("IncomeNameO") = GridEX2.GetValue(3)
            ElseIf Lang = "E" Then
                dr("IncomeAuto") = GridEX2.GetValue(0)
                dr("IncomeNameE") = GridEX2.GetValue(1)
                dr("IncomeType") = GridEX2.GetValue(2)
            Else
                dr("IncomeAuto") = GridEX2.GetValue(0)
                dr("IncomeNameT") = GridEX2.GetValue(1)
                dr("IncomeType") = GridEX2.GetValue(2)
            End If


            ds.Tables("Income").Rows.Add(dr)
            GridEX2.Delete()
        End If
        ' CountList drops by one whether the row was copied back or only removed.
        CountList = CountList - 1

    End Sub
    ''' <summary>
    ''' Button1 moves one row right, Button2 all rows right, Button3 all rows back and Button4 one
    ''' row back.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call SelectRow()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call SelectAllRow()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Call ReturnAllRow()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call ReturnRow()
    End Sub

    ''' <summary>
    ''' Each radio button picks a report column. RadioButton1 to RadioButton20 set ColName to 1
    ''' followed by their number, so RadioButton10 gives 110 and ShowData reads Column110Field,
    ''' Column110NameT and so on. ShowData also runs when a button is unchecked; ColName is then
    ''' left as it was and that column is reloaded.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ColName = "11"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            ColName = "12"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            ColName = "13"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            ColName = "14"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            ColName = "15"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        If RadioButton6.Checked = True Then
            ColName = "16"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked = True Then
            ColName = "17"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton8_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton8.CheckedChanged
        If RadioButton8.Checked = True Then
            ColName = "18"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton9_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton9.CheckedChanged
        If RadioButton9.Checked = True Then
            ColName = "19"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton10_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton10.CheckedChanged
        If RadioButton10.Checked = True Then
            ColName = "110"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton11_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton11.CheckedChanged
        If RadioButton11.Checked = True Then
            ColName = "111"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton12_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton12.CheckedChanged
        If RadioButton12.Checked = True Then
            ColName = "112"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton13_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton13.CheckedChanged
        If RadioButton13.Checked = True Then
            ColName = "113"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton14_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton14.CheckedChanged
        If RadioButton14.Checked = True Then
            ColName = "114"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton15_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton15.CheckedChanged
        If RadioButton15.Checked = True Then
            ColName = "115"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton16_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton16.CheckedChanged
        If RadioButton16.Checked = True Then
            ColName = "116"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton17_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton17.CheckedChanged
        If RadioButton17.Checked = True Then
            ColName = "117"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton18_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton18.CheckedChanged
        If RadioButton18.Checked = True Then
            ColName = "118"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton19_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton19.CheckedChanged
        If RadioButton19.Checked = True Then
            ColName = "119"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton20_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton20.CheckedChanged
        If RadioButton20.Checked = True Then
            ColName = "120"
        End If
        Call ShowData(CountList)
    End Sub

    ''' <summary>
    ''' The second group counts downwards: RadioButton40 sets 21, RadioButton39 sets 22, and
    ''' RadioButton28 sets 213, so ShowData reads keys such as Column213Field.
    ''' </summary>
    Private Sub RadioButton40_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton40.CheckedChanged
        If RadioButton40.Checked = True Then
            ColName = "21"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton39_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton39.CheckedChanged
        If RadioButton39.Checked = True Then
            ColName = "22"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton38_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton38.CheckedChanged
        If RadioButton38.Checked = True Then
            ColName = "23"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton37_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton37.CheckedChanged
        If RadioButton37.Checked = True Then
            ColName = "24"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton36_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton36.CheckedChanged
        If RadioButton36.Checked = True Then
            ColName = "25"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton35_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton35.CheckedChanged
        If RadioButton35.Checked = True Then
            ColName = "26"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton34_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton34.CheckedChanged
        If RadioButton34.Checked = True Then
            ColName = "27"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton33_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton33.CheckedChanged
        If RadioButton33.Checked = True Then
            ColName = "28"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton32_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton32.CheckedChanged
        If RadioButton32.Checked = True Then
            ColName = "29"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton31_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton31.CheckedChanged
        If RadioButton31.Checked = True Then
            ColName = "210"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton30_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton30.CheckedChanged
        If RadioButton30.Checked = True Then
            ColName = "211"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton29_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton29.CheckedChanged
        If RadioButton29.Checked = True Then
            ColName = "212"
        End If
        Call ShowData(CountList)
    End Sub

    Private Sub RadioButton28_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton28.CheckedChanged
        If RadioButton28.Checked = True Then
            ColName = "213"
        End If
        Call ShowData(CountList)
    End Sub

    ''' <summary>
    ''' Fills the screen from the saved layout whose ReportCode matches txtReportCode: names, combos,
    ''' the forty column captions, and in Write the items of the column chosen by ColName. GridEX1
    ''' keeps the items not chosen for that column.
    ''' </summary>
    Private Sub ShowData(ByVal CountList As Integer)
        ' Without a report code there is no layout to look up, and Write keeps its rows.
        If txtReportCode.Text = "" Then Exit Sub
        Try
            ' Write is emptied first so items of the previous column do not stay; if the layout is
            ' then not found, Write stays empty.
            ds.Tables("Write").Clear()
        Catch ex As Exception
        End Try
        ' Doubling quotes keeps a report code that contains an apostrophe from breaking the Select
        ' filter.
        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then Exit Sub
        ' Field and FieldE are joined into one IN list, or FieldE is used alone when Field is empty.
        ColumnName = ndr(0)("Column" & ColName & "Field") & ""
        ' For example, Field 'a','b' and FieldE 'c' give 'a','b','c', while a FieldE of only
        ' spaces is skipped when Field has text.
        If ColumnName <> "" Then
            If (ndr(0)("Column" & ColName & "FieldE") & "").Trim() <> "" Then ColumnName = ColumnName & "," & ndr(0)("Column" & ColName & "FieldE")
        Else
            ColumnName = ndr(0)("Column" & ColName & "FieldE") & ""
        End If
        txtReportNameT.Text = ndr(0)("ReportNameT") & ""
        txtReportNameE.Text = ndr(0)("ReportNameE") & ""
        txtColumnNameT.Text = ndr(0)("Column" & ColName & "NameT") & ""
        txtColumnNameE.Text = ndr(0)("Column" & ColName & "NameE") & ""
        If ChkCust = "soldato" Then
            txtReportNameO.Text = ndr(0)("ReportNameO") & ""
            txtColumnNameO.Text = ndr(0)("Column" & ColName & "NameO") & ""
        End If
        ' The saved ReportType, PeperType and nLine are item indexes, so each must lie within its
        ' combo's items or the assignment throws.
        ComboBox1.SelectedIndex = ndr(0)("ReportType")
        ComboBox2.SelectedIndex = ndr(0)("PeperType")
        ComboBox3.SelectedIndex = ndr(0)("nLine")
        If Ck_TypeProgram_Eco = 3 Then
            Try
                ' The saved text is converted to Boolean; a null becomes an empty string, the
                ' conversion fails, and the catch leaves the box unchecked.
                chkDefault.Checked = (ndr(0)("chkDefault") & "").Trim()
            Catch ex As Exception
                chkDefault.Checked = False
            End Try
        End If
        ' Column11 to Column120 label RadioButton1 to RadioButton20; Column21 to Column220 label
        ' RadioButton40 down to RadioButton21. A null name keeps the default caption.
        Dim Group1() As RadioButton = {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7, RadioButton8, RadioButton9, RadioButton10,
                                       RadioButton11, RadioButton12, RadioButton13, RadioButton14, RadioButton15, RadioButton16, RadioButton17, RadioButton18, RadioButton19, RadioButton20}
        Dim Group2() As RadioButton = {RadioButton40, RadioButton39, RadioButton38, RadioButton37, RadioButton36, RadioButton35, RadioButton34, RadioButton33, RadioButton32, RadioButton31,
                                       RadioButton30, RadioButton29, RadioButton28, RadioButton27, RadioButton26, RadioButton25, RadioButton24, RadioButton23, RadioButton22, RadioButton21}
        ' Captions use the English names only when Lang is E; every other case, the O branch
        ' included, uses the Thai ones.
        Dim NameLang As String = If(Lang = "E", "NameE", "NameT")
        ' SetDefault runs before the loop, so a saved name set below replaces whatever it put on
        ' the same button.
        SetDefault()
        For i As Integer = 1 To 20
            ' i is appended after the group digit, so i = 10 reads Column110NameT, the same key
            ' RadioButton10 uses.
            If Not IsDBNull(ndr(0)("Column1" & i & NameLang)) Then Group1(i - 1).Text = ndr(0)("Column1" & i & NameLang)
            If Not IsDBNull(ndr(0)("Column2" & i & NameLang)) Then Group2(i - 1).Text = ndr(0)("Column2" & i & NameLang)
        Next
        ' With no items in the column, the whole list is offered again.
        If ColumnName = "" Then
            GetIncome()
            Exit Sub
        End If
        ' The IN list is the saved Field text, already a quoted SQL list, so it stays in the text.
        Dim dtShow As DataTable = Module1.QueryTable("select * from PR_ConfigIncome where IncomeAuto IN(" & ColumnName & ") and ID_Company = @CompanyID order by IncomeType,IncomeID", "@CompanyID", CompanyID)
        GetDesGrid()
        ' When the query yields Nothing, Write stays empty from the clear above.
        If dtShow Is Nothing Then Exit Sub
        ' Each matching item becomes a Write row with the name columns of the active branch, the
        ' same columns SelectRow fills, so rows loaded here and rows added by hand share one
        ' layout.
        For Each r As DataRow In dtShow.Rows
            dr = ds.Tables("Write").NewRow
            dr("IncomeAuto") = r("IncomeAuto")
            dr("IncomeType") = r("IncomeType")
            If ChkCust = "soldato" Then
                dr("IncomeNameT") = r("IncomeNameT")
                dr("IncomeNameO") = r("IncomeNameO")
            ElseIf Lang = "E" Then
                dr("IncomeNameE") = r("IncomeNameE")
            Else
                dr("IncomeNameT") = r("IncomeNameT")
            End If
            ds.Tables("Write").Rows.Add(dr)
        Next
    End Sub
End Class
