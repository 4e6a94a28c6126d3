' Configures a payroll report layout of forty item columns in two groups of twenty, where each
' column holds a chosen set of income and deduction items and a Thai and an English name. One
' shared DataSet holds everything: saved layouts in Config, items not yet chosen in Income (bound
' to GridEX1), and the current column's chosen items in Write (bound to GridEX2). Picking a report
' code or a column radio button runs ShowData, which reads the layout row and refills both lists.
' The move buttons shift rows between Income and Write while CountList keeps the chosen count, and
' Button5 turns Write into quoted ID lists and writes them back through daConfig. rdAdd switches
' the item source between the current company's items and every company's shared items, and Option
' Compare Text makes string tests here, such as Lang = "E", ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmConfigPayrollReport_AllCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' da only fills the Income table of available items; daConfig fills Config and is the adapter
    ''' whose Update writes layout inserts, changes and deletes back.
    ''' </summary>
    Dim da, daConfig As Mydata
    ''' <summary>
    ''' Holds the form's three tables: Config (saved layouts), Income (available items, bound to
    ''' GridEX1) and Write (items chosen for the current column, bound to GridEX2).
    ''' </summary>
    Dim ds As DataSet
    Dim sql As String
    ''' <summary>
    ''' Scratch result of the latest DataTable.Select, reused by several methods, so read it right
    ''' after the Select that set it.
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' The current column's saved items as one SQL IN list, set by ShowData from the Field and
    ''' FieldE values; GetDesGrid and GetDesGridDefault read it, so ShowData sets it before calling
    ''' them, and both return at once when it is empty.
    ''' </summary>
    Dim ColumnName As String
    ''' <summary>
    ''' Filled by GetIncomeAuto just before a save with the quoted IDs of the chosen items that are
    ''' not type E.
    ''' </summary>
    Dim IncomeAuto As String
    ''' <summary>
    ''' Count of items in the chosen list; only SelectRow raises it and only ReturnRow lowers it,
    ''' and the 32-item limit is tested against it.
    ''' </summary>
    Dim CountList As Integer
    ''' <summary>
    ''' ColName is the column key spliced into Config column names: a group digit then the column
    ''' number, so "11" reads Column11Field and "220" reads Column220Field. IncomeAutoE holds the
    ''' type E items as GetIncomeAuto builds them.
    ''' </summary>
    Dim ColName, IncomeAutoE As String
    Dim dr As DataRow

    ''' <summary>
    ''' When true, GetConfig loads every company's layouts, and the flag is passed on to
    ''' frmReportCode whenever a report code is picked.
    ''' </summary>
    Public chkAllcom As Boolean

    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents txtColumnNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtColumnNameT As System.Windows.Forms.TextBox
    Friend WithEvents btnSettingTotal As System.Windows.Forms.Button
    Friend WithEvents txtReportNameT As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtReportNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents rdAdd As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' As frmConfigPayrollReport's Load: the data objects, the first report type, paper and line
    ''' count, the chosen list (Write) bound to GridEX2, the saved layouts (every company's when
    ''' chkAllcom) and the company's shown items in GridEX1.
    ''' </summary>
    Private Sub frmConfigPayrollReport_AllCom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn)
        daConfig = New Mydata(adoConn)
        ds = New DataSet
        Me.ComboBox1.SelectedIndex = 0
        Me.ComboBox2.SelectedIndex = 0
        Me.ComboBox3.SelectedIndex = 0
        Dim tb As New DataTable
        tb.TableName = "Write"
        tb.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
        ' Write has a single name column in the current language; ShowData, SelectRow and
        ' ReturnRow all read and fill that same column.
        tb.Columns.Add(New DataColumn(IIf(Lang = "E", "IncomeNameE", "IncomeNameT"), GetType(String)))
        tb.Columns.Add(New DataColumn("IncomeType", GetType(String)))
        ds.Tables.Add(tb)
        GridEX2.SetDataBinding(ds, "Write")
        ' Starts on the first column of group 1, which RadioButton1 stands for, so a code picked
        ' before any radio click shows Column11.
        ColName = "11"
        ' Config must be loaded before any ShowData call, because ShowData selects the layout row
        ' from it.
        GetConfig()
        GetIncomeDefault()
    End Sub

    Private Sub GetDesGridDefault()
        ' Without a chosen list the NOT IN clause would be empty; callers load the full list
        ' through GetIncomeDefault instead.
        If ColumnName = "" Then Return
        ' Clearing drops the old rows so the query does not add to them; the empty Catch covers
        ' the case where Income was never created and Tables returns Nothing.
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try

        ' Example: ColumnName "'A','B'" keeps every shown item of this company except A and B, so
        ' the available list does not repeat a chosen item.
        sql = "select * from PR_ConfigIncome where IncomeAuto Not IN(" & ColumnName & ") and IncomeShow= 1  and ID_Company = " & ModulClass.CompanyID & " Order by IncomeType,IncomeID"
        da.GetDataset(ds, sql, "Income")
        GridEX1.SetDataBinding(ds, "Income")

    End Sub

    Private Sub GetDesGrid()

        If ColumnName = "" Then Return
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try



        ' Unlike GetDesGridDefault there is no company filter: shared items (IncomeCodeFix '1') of
        ' all companies, joined to COM_Company so each row carries its company's data.
        sql = "select * from PR_ConfigIncome LEFT OUTER JOIN " & _
        " COM_Company ON PR_ConfigIncome.ID_Company = COM_Company.ID_Company" & _
        " where IncomeAuto Not IN(" & ColumnName & ") and IncomeShow= 1  and IncomeCodeFix='1' Order by IncomeType,IncomeID"
        da.GetDataset(ds, sql, "Income")
        GridEX1.SetDataBinding(ds, "Income")

    End Sub


    Private Sub txtReportCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportCode.LostFocus
        ' Reloads the layout for the typed code; ShowData does nothing for an empty code and, for
        ' an unknown one, only empties Write.
        ShowData(CountList)


    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim frm1 As frmReportCode = New frmReportCode()
        frm1.chkAllcom = chkAllcom
        ' The picked code comes back through ModulClass.ReportCode, read right after the modal
        ' dialog closes; ReportType is set before the dialog opens.
        ModulClass.ReportType = "0" 'รายงานพนักงานรายเดือน
        frm1.ShowDialog()
        txtReportCode.Text = ModulClass.ReportCode
        ShowData(CountList)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        If Lang = "E" Then
            Dim Answer As Boolean
            ' Answer is True when the user picks No, so No leaves without deleting.
            Answer = MsgBox("Do you want Delete Report ? ", MsgBoxStyle.YesNo, "Alert") = MsgBoxResult.No
            If Answer = True Then Exit Sub
        Else
            Dim Answer As Boolean
            Answer = MsgBox("ต้องการลบรายงาน ? ", MsgBoxStyle.YesNo, "คำเตือน") = MsgBoxResult.No
            If Answer = True Then Exit Sub
        End If


        ' The password dialog is told which action it guards through ModulClass.ChkForm and
        ' reports the result in ChkPass; a false ChkPass stops the delete.
        ModulClass.ChkForm = "DeleteReport"
        Dim frm As New frmInputPWS
        frm.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If

        ' Config is reloaded first so the delete works on current database rows rather than on
        ' edits left in the DataSet.
        GetConfig()

        Try
            ' Quotes in the code are doubled for the Select filter. With no matching row ndr(0)
            ' throws, and the Catch reports the delete as not done.
            ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            ndr(0).Delete()
            ' The boxes and captions are reset only after Update has sent the delete without an
            ' error.
            daConfig.Update(ds, "Config")
            App.msgBoxNew.msgDeleteComplete()
            ClearCtrl()
            SetDefault()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            App.msgBoxNew.msgDoNotDelete()
        End Try

    End Sub

    Private Sub ClearCtrl()

        txtReportCode.Text = ""
        txtReportNameE.Text = ""
        txtReportNameT.Text = ""
        txtColumnNameT.Text = ""
        txtColumnNameE.Text = ""

        ' Clearing Write keeps the table, so GridEX2 stays bound to it.
        Try
            ds.Tables("Write").Clear()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Puts back the placeholder captions; the second group runs backwards, RadioButton40 as
    ''' Column1 down to RadioButton21 as Column20, the same order Group2 uses in ShowData.
    ''' </summary>
    Private Sub SetDefault()
        RadioButton1.Text = "Column1"
        RadioButton2.Text = "Column2"
        RadioButton3.Text = "Column3"
        RadioButton4.Text = "Column4"
        RadioButton5.Text = "Column5"
        RadioButton6.Text = "Column6"
        RadioButton7.Text = "Column7"
        RadioButton8.Text = "Column8"
        RadioButton9.Text = "Column9"
        RadioButton10.Text = "Column10"
        RadioButton11.Text = "Column11"
        RadioButton12.Text = "Column12"
        RadioButton13.Text = "Column13"
        RadioButton14.Text = "Column14"
        RadioButton15.Text = "Column15"
        RadioButton16.Text = "Column16"
        RadioButton17.Text = "Column17"
        RadioButton18.Text = "Column18"
        RadioButton19.Text = "Column19"
        RadioButton20.Text = "Column20"

        RadioButton40.Text = "Column1"
        RadioButton39.Text = "Column2"
        RadioButton38.Text = "Column3"
        RadioButton37.Text = "Column4"
        RadioButton36.Text = "Column5"
        RadioButton35.Text = "Column6"
        RadioButton34.Text = "Column7"
        RadioButton33.Text = "Column8"
        RadioButton32.Text = "Column9"
        RadioButton31.Text = "Column10"
        RadioButton30.Text = "Column11"
        RadioButton29.Text = "Column12"
        RadioButton28.Text = "Column13"
        RadioButton27.Text = "Column14"
        RadioButton26.Text = "Column15"
        RadioButton25.Text = "Column16"
        RadioButton24.Text = "Column17"
        RadioButton23.Text = "Column18"
        RadioButton22.Text = "Column19"
        RadioButton21.Text = "Column20"

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        EnableColumn()

    End Sub


    ''' <summary>
    ''' Sets Enabled on RadioButton1 to RadioButton20 from c1 to c20 in order.
    ''' </summary>
    Private Overloads Sub EnableColumn1(ByVal c1 As Boolean, ByVal c2 As Boolean, ByVal c3 As Boolean, ByVal c4 As Boolean, ByVal c5 As Boolean, _
                              ByVal c6 As Boolean, ByVal c7 As Boolean, ByVal c8 As Boolean, ByVal c9 As Boolean, ByVal c10 As Boolean, _
                              ByVal c11 As Boolean, ByVal c12 As Boolean, ByVal c13 As Boolean, ByVal c14 As Boolean, ByVal c15 As Boolean, _
                              ByVal c16 As Boolean, ByVal c17 As Boolean, ByVal c18 As Boolean, ByVal c19 As Boolean, ByVal c20 As Boolean)
        'Enable Column
        RadioButton1.Enabled = c1
        RadioButton2.Enabled = c2
        RadioButton3.Enabled = c3
        RadioButton4.Enabled = c4
        RadioButton5.Enabled = c5
        RadioButton6.Enabled = c6
        RadioButton7.Enabled = c7
        RadioButton8.Enabled = c8
        RadioButton9.Enabled = c9
        RadioButton10.Enabled = c10
        RadioButton11.Enabled = c11
        RadioButton12.Enabled = c12
        RadioButton13.Enabled = c13
        RadioButton14.Enabled = c14
        RadioButton15.Enabled = c15
        RadioButton16.Enabled = c16
        RadioButton17.Enabled = c17
        RadioButton18.Enabled = c18
        RadioButton19.Enabled = c19
        RadioButton20.Enabled = c20
    End Sub
    ''' <summary>
    ''' Same for the second group taken in reverse, c1 being RadioButton40 and c20 RadioButton21, so
    ''' both groups enable their first columns alike.
    ''' </summary>
    Private Overloads Sub EnableColumn2(ByVal c1 As Boolean, ByVal c2 As Boolean, ByVal c3 As Boolean, ByVal c4 As Boolean, ByVal c5 As Boolean, _
                                  ByVal c6 As Boolean, ByVal c7 As Boolean, ByVal c8 As Boolean, ByVal c9 As Boolean, ByVal c10 As Boolean, _
                                  ByVal c11 As Boolean, ByVal c12 As Boolean, ByVal c13 As Boolean, ByVal c14 As Boolean, ByVal c15 As Boolean, _
                                  ByVal c16 As Boolean, ByVal c17 As Boolean, ByVal c18 As Boolean, ByVal c19 As Boolean, ByVal c20 As Boolean)
        'Enable Column
        RadioButton40.Enabled = c1
        RadioButton39.Enabled = c2
        RadioButton38.Enabled = c3
        RadioButton37.Enabled = c4
        RadioButton36.Enabled = c5
        RadioButton35.Enabled = c6
        RadioButton34.Enabled = c7
        RadioButton33.Enabled = c8
        RadioButton32.Enabled = c9
        RadioButton31.Enabled = c10
        RadioButton30.Enabled = c11
        RadioButton29.Enabled = c12
        RadioButton28.Enabled = c13
        RadioButton27.Enabled = c14
        RadioButton26.Enabled = c15
        RadioButton25.Enabled = c16
        RadioButton24.Enabled = c17
        RadioButton23.Enabled = c18
        RadioButton22.Enabled = c19
        RadioButton21.Enabled = c20

    End Sub

    ''' <summary>
    ''' The paper type in ComboBox2 decides how many columns each group may use: index 0 enables all
    ''' 20, index 2 enables 15, index 4 enables 14, and indexes 1, 3 and 5 enable 9; any other index
    ''' leaves the buttons as they were.
    ''' </summary>
    Private Sub EnableColumn()
        Select Case ComboBox2.SelectedIndex
            Case 0
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)
            Case 1
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
            Case 2
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False)
            Case 3
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
            Case 4
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False, False)
            Case 5
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
        End Select

    End Sub


    Private Sub frmConfigPayrollReport_AllCom_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the main window's title back to the company module name when this form closes.
        FMain.Text = ModulClass.ModuleNameCompany
    End Sub

    Private Sub btnSettingTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingTotal.Click
        ' With no code the user is asked to pick one first, as Button7 does; the lookup below then
        ' decides whether the settings form opens.
        If txtReportCode.Text = "" Then
            MsgBox("กรุณาเลือกเลขที่รายงานก่อน")
            Dim frm1 As frmReportCode = New frmReportCode()
            frm1.chkAllcom = chkAllcom
            ModulClass.ReportType = "0" 'รายงานพนักงานรายเดือน
            frm1.ShowDialog()
            txtReportCode.Text = ModulClass.ReportCode
            ShowData(CountList)
        End If

        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then
            Exit Sub
        End If
        Dim mainfrm As New frmConfigTotalIncome
        ' The values are taken by position, the second and third columns of the select * row, so
        ' they depend on the column order of PRT_ConfigPayrollReport.
        mainfrm.Reportid = ndr(0)(1)
        mainfrm.Reportcode = ndr(0)(2)
        mainfrm.ShowDialog()

    End Sub

    Private Sub Label5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.DoubleClick
        ' This is the only place in the form that sets btnSettingTotal visible.
        btnSettingTotal.Visible = True
    End Sub

    Private Sub rdAdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAdd.CheckedChanged
        ' Checked lists every company's shared items and shows company names in both grids;
        ' unchecked returns to this company's own items. Write is left as it is until ShowData
        ' refills it.
        If rdAdd.Checked Then
            GridEX1.RootTable.Columns("company_NameT").Visible = True
            GridEX2.RootTable.Columns("company_NameT").Visible = True
            GetIncome()
        Else
            GridEX1.RootTable.Columns("company_NameT").Visible = False
            GridEX2.RootTable.Columns("company_NameT").Visible = False
            GetIncomeDefault()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the saved layouts into Config through daConfig, whose Update later saves or deletes
    ''' them: every company's layouts when chkAllcom, else the current company's.
    ''' </summary>
    Private Sub GetConfig()
        Try
            ' Clearing first keeps a reload from adding the rows again; the Catch covers the first
            ' call, before Config exists.
            ds.Tables("Config").Clear()
        Catch ex As Exception

        End Try
        ' daConfig.Update rebuilds its commands from this text, so it stays a plain select, with the
        ' numeric CompanyID in the text as in the other report setting screens.
        sql = "select * from PRT_ConfigPayrollReport"
        If Not chkAllcom Then sql = sql & " where CompanyID = " & ModulClass.CompanyID
        daConfig.GetDataset(ds, sql, "Config")
    End Sub

    ''' <summary>
    ''' Lists in GridEX1 the shared items (IncomeCodeFix = '1') of every company with the company's
    ''' name, as GetDesGrid does without a chosen list.
    ''' </summary>
    Private Sub GetIncome()
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try
        ' No NOT IN filter here: with nothing chosen, the whole shared list is available.
        sql = "select * from PR_ConfigIncome LEFT OUTER JOIN " & _
        " COM_Company ON PR_ConfigIncome.ID_Company = COM_Company.ID_Company" & _
        " where IncomeShow= 1  and IncomeCodeFix='1' Order by IncomeType,IncomeID"
        da.GetDataset(ds, sql, "Income")
        GridEX1.SetDataBinding(ds, "Income")
    End Sub

    ''' <summary>
    ''' Lists in GridEX1 the current company's shown items, as GetDesGridDefault does without a
    ''' chosen list.
    ''' </summary>
    Private Sub GetIncomeDefault()
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try
        ' CompanyID goes in as a parameter; when QueryTable returns Nothing, Income stays empty or
        ' absent but the grid is still bound.
        Dim dtIncome As DataTable = Module1.QueryTable("select * from PR_ConfigIncome where IncomeShow= 1 and ID_Company = @CompanyID Order by IncomeType,IncomeID", "@CompanyID", ModulClass.CompanyID)
        If dtIncome IsNot Nothing Then
            dtIncome.TableName = "Income"
            ' Merge copies the rows into the existing table of the same name, so GridEX1's binding
            ' to ds and Income keeps working; on the first call Merge creates the table.
            ds.Merge(dtIncome)
        End If
        GridEX1.SetDataBinding(ds, "Income")
    End Sub

    ''' <summary>
    ''' Choosing a column shows its saved items, as in frmConfigPayrollReport: RadioButton1 to 20 are
    ''' Column11 to Column120, RadioButton40 down to 21 are Column21 to Column220.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged, RadioButton8.CheckedChanged, _
        RadioButton9.CheckedChanged, RadioButton10.CheckedChanged, RadioButton11.CheckedChanged, RadioButton12.CheckedChanged, RadioButton13.CheckedChanged, RadioButton14.CheckedChanged, RadioButton15.CheckedChanged, RadioButton16.CheckedChanged, _
        RadioButton17.CheckedChanged, RadioButton18.CheckedChanged, RadioButton19.CheckedChanged, RadioButton20.CheckedChanged, RadioButton21.CheckedChanged, RadioButton22.CheckedChanged, RadioButton23.CheckedChanged, RadioButton24.CheckedChanged, _
        RadioButton25.CheckedChanged, RadioButton26.CheckedChanged, RadioButton27.CheckedChanged, RadioButton28.CheckedChanged, RadioButton29.CheckedChanged, RadioButton30.CheckedChanged, RadioButton31.CheckedChanged, RadioButton32.CheckedChanged, _
        RadioButton33.CheckedChanged, RadioButton34.CheckedChanged, RadioButton35.CheckedChanged, RadioButton36.CheckedChanged, RadioButton37.CheckedChanged, RadioButton38.CheckedChanged, RadioButton39.CheckedChanged, RadioButton40.CheckedChanged
        ' The designer checks RadioButton1 before it names it; Load starts on column 1.
        If Not CType(sender, RadioButton).Checked OrElse CType(sender, RadioButton).Name = "" Then Exit Sub
        ' "RadioButton" is 11 characters, so Substring(11) leaves the number: RadioButton7 gives
        ' ColName "17", and RadioButton38 gives "2" & 3 = "23", the third column of the second
        ' group.
        Dim n As Integer = Val(CType(sender, RadioButton).Name.Substring(11))
        ColName = If(n <= 20, "1" & n, "2" & (41 - n))
        ' Each switch fires twice, once for the button losing the check and once for the one
        ' gaining it; the guard above lets only the second reach ShowData.
        ShowData(CountList)
    End Sub

    ''' <summary>
    ''' Fills the screen from the saved layout whose ReportCode matches txtReportCode, as
    ''' frmConfigPayrollReport's ShowData: names, combos, the forty column captions, and in Write the
    ''' items of the column chosen by ColName. The items come from the list rdAdd chooses: every
    ''' company's shared items (GetDesGrid) or the company's own (GetDesGridDefault), which then keeps
    ''' the items not chosen.
    ''' </summary>
    Private Sub ShowData(ByVal CountList As Integer)
        If txtReportCode.Text = "" Then Exit Sub
        Try
            ' Write is emptied even when the code turns out to be unknown below.
            ds.Tables("Write").Clear()
        Catch ex As Exception
        End Try
        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then Exit Sub
        ' Example: Column17Field "'A','B'" and Column17FieldE "'X'" give ColumnName "'A','B','X'";
        ' with only FieldE saved, ColumnName is that alone. Concatenating with "" turns a DBNull
        ' value into an empty string.
        ColumnName = ndr(0)("Column" & ColName & "Field") & ""
        If ColumnName <> "" Then
            If (ndr(0)("Column" & ColName & "FieldE") & "").Trim() <> "" Then ColumnName = ColumnName & "," & ndr(0)("Column" & ColName & "FieldE")
        Else
            ColumnName = ndr(0)("Column" & ColName & "FieldE") & ""
        End If
        txtReportNameT.Text = ndr(0)("ReportNameT") & ""
        txtReportNameE.Text = ndr(0)("ReportNameE") & ""
        txtColumnNameT.Text = ndr(0)("Column" & ColName & "NameT") & ""
        txtColumnNameE.Text = ndr(0)("Column" & ColName & "NameE") & ""
        ' Setting ComboBox2 raises SelectedIndexChanged, so EnableColumn enables the columns for
        ' the saved paper type.
        ComboBox1.SelectedIndex = ndr(0)("ReportType")
        ComboBox2.SelectedIndex = ndr(0)("PeperType")
        ComboBox3.SelectedIndex = ndr(0)("nLine")
        Dim Group1() As RadioButton = {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7, RadioButton8, RadioButton9, RadioButton10,
                                       RadioButton11, RadioButton12, RadioButton13, RadioButton14, RadioButton15, RadioButton16, RadioButton17, RadioButton18, RadioButton19, RadioButton20}
        Dim Group2() As RadioButton = {RadioButton40, RadioButton39, RadioButton38, RadioButton37, RadioButton36, RadioButton35, RadioButton34, RadioButton33, RadioButton32, RadioButton31,
                                       RadioButton30, RadioButton29, RadioButton28, RadioButton27, RadioButton26, RadioButton25, RadioButton24, RadioButton23, RadioButton22, RadioButton21}
        Dim NameLang As String = If(Lang = "E", "NameE", "NameT")
        ' Captions are reset before the loop so a column with no saved name in this language shows
        ' its placeholder, not the previous report's name.
        SetDefault()
        For i As Integer = 1 To 20
            ' For i = 7 this reads Column17 for RadioButton7 and Column27 for Group2(6), which is
            ' RadioButton34.
            If Not IsDBNull(ndr(0)("Column1" & i & NameLang)) Then Group1(i - 1).Text = ndr(0)("Column1" & i & NameLang)
            If Not IsDBNull(ndr(0)("Column2" & i & NameLang)) Then Group2(i - 1).Text = ndr(0)("Column2" & i & NameLang)
        Next
        If ColumnName = "" Then
            ' A column with no saved items shows the full available list of the current source.
            If rdAdd.Checked Then GetIncome() Else GetIncomeDefault()
            Exit Sub
        End If
        ' The IN list is the saved Field text, already a quoted SQL list, so it stays in the text.
        Dim dtShow As DataTable
        ' Shared mode reads only shown shared items; company mode reads the company's items
        ' without the IncomeShow filter, so a saved item hidden since then still appears in the
        ' chosen list.
        If rdAdd.Checked Then
            dtShow = Module1.QueryTable("select * from PR_ConfigIncome where IncomeAuto IN(" & ColumnName & ") and IncomeShow = 1 and IncomeCodeFix = '1' order by IncomeType,IncomeID")
            GetDesGrid()
        Else
            dtShow = Module1.QueryTable("select * from PR_ConfigIncome where IncomeAuto IN(" & ColumnName & ") and ID_Company = @CompanyID order by IncomeType,IncomeID", "@CompanyID", ModulClass.CompanyID)
            GetDesGridDefault()
        End If
        ' When QueryTable returns Nothing, Write stays empty although GridEX1 already leaves out
        ' the saved items.
        If dtShow Is Nothing Then Exit Sub
        For Each r As DataRow In dtShow.Rows
            dr = ds.Tables("Write").NewRow
            dr("IncomeAuto") = r("IncomeAuto")
            dr("IncomeType") = r("IncomeType")
            ' Only the current language's name is copied, the one name column Write has.
            dr(If(Lang = "E", "IncomeNameE", "IncomeNameT")) = r(If(Lang = "E", "IncomeNameE", "IncomeNameT"))
            ds.Tables("Write").Rows.Add(dr)
        Next
    End Sub

    ''' <summary>
    ''' Moves the current available item into the chosen list, as frmConfigPayrollReport's SelectRow:
    ''' an item already chosen is refused, and outside edition 3 a column takes at most 32 items.
    ''' </summary>
    Private Sub SelectRow()
        If GridEX1.RowCount = 0 Then Exit Sub
        ' Select returns current rows only, so an item taken off with ReturnRow can be chosen
        ' again.
        ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'")
        If ndr.Length <> 0 Then
            MessageBox.Show(IIf(Lang = "E", "List has already been selected", "รายการนี้ได้ถูกเลือกแล้ว"), IIf(Lang = "E", "Result", "ผลการทำงาน"))
            Return
        End If
        ' Example: at CountList 31 one more item is taken, making 32, and the next is refused;
        ' when Ck_TypeProgram_Eco is 3 there is no limit.
        If Module_Eco.Ck_TypeProgram_Eco <> 3 AndAlso CountList >= 32 Then
            MsgBox(IIf(Lang = "E", "List Over 32", "จำนวนรายการเกิน 32 รายการ"))
            Return
        End If
        dr = ds.Tables("Write").NewRow
        dr("IncomeAuto") = GridEX1.GetValue("IncomeAuto")
        dr(IIf(Lang = "E", "IncomeNameE", "IncomeNameT")) = GridEX1.GetValue(IIf(Lang = "E", "IncomeNameE", "IncomeNameT"))
        dr("IncomeType") = GridEX1.GetValue("IncomeType")
        ds.Tables("Write").Rows.Add(dr)
        ' Both name boxes take the moved item's names, so after several moves they hold the last
        ' one's; GridEX1 has both name columns, unlike Write.
        txtColumnNameT.Text = GridEX1.GetValue("IncomeNameT") & ""
        txtColumnNameE.Text = GridEX1.GetValue("IncomeNameE") & ""
        CountList += 1
        ' Removing the row from GridEX1 takes it out of the available list, the second half of the
        ' move.
        GridEX1.Delete()
    End Sub

    ''' <summary>
    ''' Moves every available item into the chosen list; the limit is tested once for all of them.
    ''' </summary>
    Private Sub SelectAllRow()
        ' Example: CountList 30 with 3 available rows gives 33 and nothing moves; with 2 rows it
        ' gives 32 and both move.
        If Module_Eco.Ck_TypeProgram_Eco <> 3 AndAlso CountList + GridEX1.RowCount > 32 Then
            MsgBox(IIf(Lang = "E", "List Over 32", "จำนวนรายการเกิน 32 รายการ"))
            Return
        End If
        ' RowCount is read once because every pass removes a row; each pass works on the first
        ' row, since the previous pass took the last first row away.
        Dim n As Integer = GridEX1.RowCount
        For j As Integer = 1 To n
            GridEX1.MoveFirst()
            ' An item already chosen is only dropped from the available list, so no duplicate
            ' message appears for it.
            If ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'").Length <> 0 Then GridEX1.Delete() Else SelectRow()
        Next
    End Sub

    ''' <summary>
    ''' Moves the current chosen item back to the available list; an item that list still holds is
    ''' only taken off the chosen one.
    ''' </summary>
    Private Sub ReturnRow()
        If GridEX2.RowCount = 0 Then Exit Sub
        ' The item goes back only when Income does not hold it; the new row gets just the ID,
        ' current-language name and type, so other columns such as the company name stay empty.
        ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue("IncomeAuto") & "'")
        If ndr.Length = 0 Then
            dr = ds.Tables("Income").NewRow()
            dr("IncomeAuto") = GridEX2.GetValue("IncomeAuto")
            dr(IIf(Lang = "E", "IncomeNameE", "IncomeNameT")) = GridEX2.GetValue(IIf(Lang = "E", "IncomeNameE", "IncomeNameT"))
            dr("IncomeType") = GridEX2.GetValue("IncomeType")
            ds.Tables("Income").Rows.Add(dr)
        End If
        ' CountList drops for every row taken off, matching the rise in SelectRow.
        GridEX2.Delete()
        CountList -= 1
    End Sub

    ''' <summary>
    ''' Moves every chosen item back to the available list.
    ''' </summary>
    Private Sub ReturnAllRow()
        ' Each ReturnRow deletes the current row, so the loop ends once GridEX2 has no rows.
        GridEX2.MoveFirst()
        While GridEX2.RowCount > 0
            ReturnRow()
        End While
    End Sub

    ''' <summary>
    ''' Button1 moves one item, Button2 all, Button4 returns one and Button3 returns all; a double
    ''' click in GridEX1 also moves one.
    ''' </summary>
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

    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectRow()
    End Sub

    ''' <summary>
    ''' The chosen items as quoted lists split by type, as frmConfigPayrollReport's GetIncomeAuto:
    ''' deductions (E) in IncomeAutoE, the rest in IncomeAuto.
    ''' </summary>
    Private Sub GetIncomeAuto()
        IncomeAuto = ""
        IncomeAutoE = ""
        For Each r As DataRow In ds.Tables("Write").Rows
            ' A row in the Deleted state cannot be read through its current values, so it is
            ' skipped.
            If r.RowState = DataRowState.Deleted Then Continue For
            ' Example: A and C of another type and B of type E give IncomeAuto "'A','C'" and
            ' IncomeAutoE "'B'".
            If r("IncomeType") & "" = "E" Then
                IncomeAutoE = IncomeAutoE & ",'" & r("IncomeAuto") & "'"
            Else
                IncomeAuto = IncomeAuto & ",'" & r("IncomeAuto") & "'"
            End If
        Next
        ' Each ID was added with a leading comma, so the first character is dropped; an empty list
        ' stays empty.
        If IncomeAuto <> "" Then IncomeAuto = IncomeAuto.Substring(1)
        If IncomeAutoE <> "" Then IncomeAutoE = IncomeAutoE.Substring(1)
    End Sub

    ''' <summary>
    ''' Saves the report's names, type, paper, line count and the chosen column's names and items, as
    ''' frmConfigPayrollReport's AddData and UpdateData: a new row for a new code, else its row.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Config is reloaded so the save starts from database rows, and both ID lists are built
        ' before the row is touched.
        GetConfig()
        GetIncomeAuto()
        Try
            ' When chkAllcom, Config holds every company's layouts, so the first row with this
            ' code is updated whatever its company and is then given the CompanyID value.
            ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            If ndr.Length = 0 Then
                dr = ds.Tables("Config").NewRow()
                dr("ReportCode") = txtReportCode.Text
                ds.Tables("Config").Rows.Add(dr)
            Else
                dr = ndr(0)
            End If
            dr("ReportNameT") = txtReportNameT.Text
            dr("ReportNameE") = txtReportNameE.Text
            dr("ReportType") = ComboBox1.SelectedIndex
            dr("PeperType") = ComboBox2.SelectedIndex
            dr("nLine") = ComboBox3.SelectedIndex
            ' Only the current ColName column is written; the other 39 columns keep what the row
            ' had, or stay empty on a new row.
            dr("Column" & ColName & "NameT") = txtColumnNameT.Text
            dr("Column" & ColName & "NameE") = txtColumnNameE.Text
            dr("Column" & ColName & "Field") = IncomeAuto
            dr("Column" & ColName & "FieldE") = IncomeAutoE
            dr("CompanyID") = CompanyID
            ' EndCurrentEdit commits any pending edit made through the Config binding before
            ' daConfig.Update sends the new or changed row.
            Me.BindingContext(ds, "Config").EndCurrentEdit()
            daConfig.Update(ds, "Config")
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            App.msgBoxNew.msgSaveUnComplete()
        End Try
    End Sub
End Class
