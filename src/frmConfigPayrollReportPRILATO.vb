' Lets the user build a company's payroll report layouts: a report code holds names, a type, a
' paper, a line count and up to 97 column slots, each with a Thai and English name and a set of
' items. The radio buttons set ColName, which picks the slot's fields in the Config row. ShowData
' reads those fields and Button5 writes them. Items move between the available list (Income, shown
' in GridEX1) and the chosen list (Write, shown in GridEX2), and CountList counts the moves toward
' a 32-item limit. Load must build Write and call GetConfig before any code is looked up. Option
' Compare Text makes every "=" between strings here ignore case.
Option Compare Text
Imports PayrollNet.ModulClass
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmConfigPayrollReportPRILATO
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Slot key spliced into Config field names, as in "Column" &amp; ColName &amp; "Field". It
    ''' runs "11" to "120", "21" to "220" and "41" to "97", and Load starts it at "11" to match
    ''' RadioButton1.
    ''' </summary>
    Dim ColName As String
    ''' <summary>
    ''' The current slot's saved items as a comma-separated list of quoted codes, ready for IN or
    ''' NOT IN. ShowData sets it; an empty value means the slot has no saved items.
    ''' </summary>
    Dim ColumnName As String
    ''' <summary>
    ''' Scratch rows shared by several methods; each method overwrites them before use and nothing
    ''' carries over between calls.
    ''' </summary>
    Dim dr As DataRow
    Dim ndr() As DataRow
    ''' <summary>
    ''' Holds the Write, Income, Config and Show tables. The two grids bind to this set by table
    ''' name.
    ''' </summary>
    Dim ds As New DataSet
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' Kept apart from da, which fills only Show, so that Config has its own adapter for the save
    ''' and delete in Button5 and Button8.
    ''' </summary>
    Dim daConfig As New Mydata(adoConn)
    ''' <summary>
    ''' Built by GetIncomeAuto just before a save. IncomeAutoE holds the type E items, IncomeAuto
    ''' the rest, each in a form such as 'A1','A2'.
    ''' </summary>
    Dim IncomeAuto, IncomeAutoE As String
    ''' <summary>
    ''' Raised only by SelectRow and lowered only by ReturnRow. Rows that ShowData loads into Write
    ''' are never counted.
    ''' </summary>
    Dim CountList As Integer

    ''' <summary>
    ''' As frmConfigPayrollReport's Load: the first report type, paper and line count, the chosen
    ''' list (Write) bound to GridEX2, the company's shown items in GridEX1, column 1 current, and the
    ''' company's saved layouts (Config) that ShowData looks a code up in.
    ''' </summary>
    Private Sub frmConfigPayrollReportPRILATO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ComboBox1.SelectedIndex = 0
        Me.ComboBox2.SelectedIndex = 0
        Me.ComboBox3.SelectedIndex = 0
        ' In English, App.SetCtrl is given the form and these three containers.
        If Lang = "E" Then App.SetCtrl(Me, Panel1, GroupBox1, GroupBox3)
        ' Write is added inside a Try, so a failure to add the table is silently ignored.
        Try
            ' The chosen list holds the Thai name in either language, as ShowData fills it.
            Dim tb As New DataTable
            tb.TableName = "Write"
            tb.Columns.Add(New DataColumn("IncomeAuto", GetType(String)))
            tb.Columns.Add(New DataColumn("IncomeNameT", GetType(String)))
            tb.Columns.Add(New DataColumn("IncomeType", GetType(String)))
            ds.Tables.Add(tb)
        Catch ex As Exception
        End Try
        ' Binding has to follow the creation of Write, because GridEX2 binds to the table by name.
        GridEX2.SetDataBinding(ds, "Write")
        ColName = "11"
        ' The full available list comes first, so items can be picked before any code is entered.
        ' GetConfig then gives ShowData the rows it looks codes up in.
        GetIncome()
        GetConfig()
    End Sub

    ''' <summary>
    ''' Reloads the company's saved layouts into Config through daConfig, whose Update then saves or
    ''' deletes them, as frmConfigPayrollReport's GetConfig.
    ''' </summary>
    Private Sub GetConfig()
        ' Clearing before the fill keeps rows already removed in the database from lingering. On
        ' the first call Config does not exist yet, and the Try absorbs the failure.
        Try
            ds.Tables("Config").Clear()
        Catch ex As Exception
        End Try
        sql = "select * from PRT_ConfigPayrollReport where CompanyID = " & CompanyID
        daConfig.GetDataset(ds, sql, "Config")
    End Sub

    ''' <summary>
    ''' Choosing a column shows its saved items. As ShowData labels them, RadioButton1 to 20 are
    ''' Column11 to Column120, RadioButton40 down to 21 are Column21 to Column220, and RadioButton41
    ''' to 97 are Column41 to Column97.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged, RadioButton8.CheckedChanged, _
        RadioButton9.CheckedChanged, RadioButton10.CheckedChanged, RadioButton11.CheckedChanged, RadioButton12.CheckedChanged, RadioButton13.CheckedChanged, RadioButton14.CheckedChanged, RadioButton15.CheckedChanged, RadioButton16.CheckedChanged, _
        RadioButton17.CheckedChanged, RadioButton18.CheckedChanged, RadioButton19.CheckedChanged, RadioButton20.CheckedChanged, RadioButton21.CheckedChanged, RadioButton22.CheckedChanged, RadioButton23.CheckedChanged, RadioButton24.CheckedChanged, _
        RadioButton25.CheckedChanged, RadioButton26.CheckedChanged, RadioButton27.CheckedChanged, RadioButton28.CheckedChanged, RadioButton29.CheckedChanged, RadioButton30.CheckedChanged, RadioButton31.CheckedChanged, RadioButton32.CheckedChanged, _
        RadioButton33.CheckedChanged, RadioButton34.CheckedChanged, RadioButton35.CheckedChanged, RadioButton36.CheckedChanged, RadioButton37.CheckedChanged, RadioButton38.CheckedChanged, RadioButton39.CheckedChanged, RadioButton40.CheckedChanged, _
        RadioButton41.CheckedChanged, RadioButton42.CheckedChanged, RadioButton43.CheckedChanged, RadioButton44.CheckedChanged, RadioButton45.CheckedChanged, RadioButton46.CheckedChanged, RadioButton47.CheckedChanged, RadioButton48.CheckedChanged, _
        RadioButton49.CheckedChanged, RadioButton50.CheckedChanged, RadioButton51.CheckedChanged, RadioButton52.CheckedChanged, RadioButton53.CheckedChanged, RadioButton54.CheckedChanged, RadioButton55.CheckedChanged, RadioButton56.CheckedChanged, _
        RadioButton57.CheckedChanged, RadioButton58.CheckedChanged, RadioButton59.CheckedChanged, RadioButton60.CheckedChanged, RadioButton61.CheckedChanged, RadioButton62.CheckedChanged, RadioButton63.CheckedChanged, RadioButton64.CheckedChanged, _
        RadioButton65.CheckedChanged, RadioButton66.CheckedChanged, RadioButton67.CheckedChanged, RadioButton68.CheckedChanged, RadioButton69.CheckedChanged, RadioButton70.CheckedChanged, RadioButton71.CheckedChanged, RadioButton72.CheckedChanged, _
        RadioButton73.CheckedChanged, RadioButton74.CheckedChanged, RadioButton75.CheckedChanged, RadioButton76.CheckedChanged, RadioButton77.CheckedChanged, RadioButton78.CheckedChanged, RadioButton79.CheckedChanged, RadioButton80.CheckedChanged, _
        RadioButton81.CheckedChanged, RadioButton82.CheckedChanged, RadioButton83.CheckedChanged, RadioButton84.CheckedChanged, RadioButton85.CheckedChanged, RadioButton86.CheckedChanged, RadioButton87.CheckedChanged, RadioButton88.CheckedChanged, _
        RadioButton89.CheckedChanged, RadioButton90.CheckedChanged, RadioButton91.CheckedChanged, RadioButton92.CheckedChanged, RadioButton93.CheckedChanged, RadioButton94.CheckedChanged, RadioButton95.CheckedChanged, RadioButton96.CheckedChanged, _
        RadioButton97.CheckedChanged
        ' The designer checks RadioButton1 before it names it; Load starts on column 1.
        If Not CType(sender, RadioButton).Checked OrElse CType(sender, RadioButton).Name = "" Then Exit Sub
        ' "RadioButton" is 11 characters long, so Substring(11) leaves the button's number. For
        ' example, RadioButton5 gives n = 5, which maps to "15".
        Dim n As Integer = Val(CType(sender, RadioButton).Name.Substring(11))
        If n <= 20 Then
            ColName = "1" & n
        ElseIf n <= 40 Then
            ' The second block is numbered in reverse. RadioButton40 gives "2" & 1 = "21", and
            ' RadioButton21 gives "2" & 20 = "220".
            ColName = "2" & (41 - n)
        Else
            ' From 41 on, the number is the key itself: RadioButton63 gives "63".
            ColName = CStr(n)
        End If
        ' With no report code entered, ShowData returns at once, so switching slots leaves both
        ' lists untouched.
        ShowData()
    End Sub

    ''' <summary>
    ''' Moves the current available item into the chosen list, as frmConfigPayrollReport's SelectRow:
    ''' an item already chosen is refused, and outside edition 3 a column takes at most 32 items.
    ''' </summary>
    Private Sub SelectRow()
        ' GridEX1 has no current row when it is empty.
        If GridEX1.RowCount = 0 Then Exit Sub
        ' An item is identified by IncomeAuto alone. Its value goes into the filter between single
        ' quotes.
        ndr = ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'")
        If ndr.Length <> 0 Then
            MessageBox.Show(IIf(Lang = "E", "List has already been selected", "รายการนี้ได้ถูกเลือกแล้ว"), IIf(Lang = "E", "Result", "ผลการทำงาน"))
            Return
        End If
        ' The limit applies only while Module_Eco.Ck_TypeProgram_Eco is not 3. With CountList at
        ' 32, the 33rd item is refused.
        If Module_Eco.Ck_TypeProgram_Eco <> 3 AndAlso CountList >= 32 Then
            MsgBox(IIf(Lang = "E", "List Over 32", "จำนวนรายการเกิน 32 รายการ"))
            Return
        End If
        dr = ds.Tables("Write").NewRow
        dr("IncomeAuto") = GridEX1.GetValue("IncomeAuto")
        dr("IncomeNameT") = GridEX1.GetValue("IncomeNameT")
        dr("IncomeType") = GridEX1.GetValue("IncomeType")
        ds.Tables("Write").Rows.Add(dr)
        ' The column name boxes take the names of the item just moved, which overwrites anything
        ' typed there.
        txtColumnNameT.Text = GridEX1.GetValue("IncomeNameT") & ""
        txtColumnNameE.Text = GridEX1.GetValue("IncomeNameE") & ""
        CountList += 1
        ' Deleting the row takes the item out of the available grid. ReturnRow or a reload brings
        ' it back.
        GridEX1.Delete()
    End Sub

    ''' <summary>
    ''' Moves every available item into the chosen list; the limit is tested once for all of them.
    ''' </summary>
    Private Sub SelectAllRow()
        ' The test uses the whole available count. With CountList 30 and 3 rows available, 33 >
        ' 32, so nothing moves at all, even if some of those rows are already chosen.
        If Module_Eco.Ck_TypeProgram_Eco <> 3 AndAlso CountList + GridEX1.RowCount > 32 Then
            MsgBox(IIf(Lang = "E", "List Over 32", "จำนวนรายการเกิน 32 รายการ"))
            Return
        End If
        ' The count is taken once, because every pass removes a row and RowCount shrinks.
        Dim n As Integer = GridEX1.RowCount
        For j As Integer = 1 To n
            ' The previous pass deleted the current row, so the loop always goes back to the first
            ' row.
            GridEX1.MoveFirst()
            ' A row already chosen is dropped from the available grid without adding or counting
            ' it. Every other row goes through SelectRow and its checks.
            If ds.Tables("Write").Select("IncomeAuto='" & GridEX1.GetValue("IncomeAuto") & "'").Length <> 0 Then GridEX1.Delete() Else SelectRow()
        Next
    End Sub

    ''' <summary>
    ''' Moves the current chosen item back to the available list; an item that list still holds is
    ''' only taken off the chosen one.
    ''' </summary>
    Private Sub ReturnRow()
        If GridEX2.RowCount = 0 Then Exit Sub
        ' The item is added back only if Income does not hold it already, which prevents a
        ' duplicate available row.
        ndr = ds.Tables("Income").Select("IncomeAuto='" & GridEX2.GetValue("IncomeAuto") & "'")
        If ndr.Length = 0 Then
            dr = ds.Tables("Income").NewRow()
            dr("IncomeAuto") = GridEX2.GetValue("IncomeAuto")
            dr("IncomeNameT") = GridEX2.GetValue("IncomeNameT")
            dr("IncomeType") = GridEX2.GetValue("IncomeType")
            ds.Tables("Income").Rows.Add(dr)
        End If
        GridEX2.Delete()
        ' The count drops for every returned row, including rows ShowData loaded that never
        ' counted up.
        CountList -= 1
    End Sub

    ''' <summary>
    ''' Moves every chosen item back to the available list.
    ''' </summary>
    Private Sub ReturnAllRow()
        ' Each ReturnRow deletes the current row, so the next one becomes current and the loop
        ' ends once GridEX2 is empty.
        GridEX2.MoveFirst()
        While GridEX2.RowCount > 0
            ReturnRow()
        End While
    End Sub

    ''' <summary>
    ''' Button1 and a double click on GridEX1 move one item, and Button2 moves all of them. Button4
    ''' returns one item and Button3 returns all.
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
            ' The fields of a deleted row cannot be read, so deleted rows are skipped.
            If r.RowState = DataRowState.Deleted Then Continue For
            ' Under Option Compare Text, a type of "e" also counts as E.
            If r("IncomeType") & "" = "E" Then
                IncomeAutoE = IncomeAutoE & ",'" & r("IncomeAuto") & "'"
            Else
                IncomeAuto = IncomeAuto & ",'" & r("IncomeAuto") & "'"
            End If
        Next
        ' Each code was added with a leading comma, and this line drops the first one:
        ' ",'A1','A2'" becomes "'A1','A2'".
        If IncomeAuto <> "" Then IncomeAuto = IncomeAuto.Substring(1)
        If IncomeAutoE <> "" Then IncomeAutoE = IncomeAutoE.Substring(1)
    End Sub

    ''' <summary>
    ''' Saves the report's names, type, paper, line count and the chosen column's names and items, as
    ''' frmConfigPayrollReport's AddData and UpdateData: a new row for a new code, else its row.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Reloads Config so the edit and Update run against the database's current rows, not ones
        ' loaded earlier.
        GetConfig()
        GetIncomeAuto()
        Try
            ' Single quotes in the code are doubled so the Select filter stays valid.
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
            ' The three combo boxes are stored as their selected indexes, and ShowData sets them
            ' back the same way.
            dr("ReportType") = ComboBox1.SelectedIndex
            dr("PeperType") = ComboBox2.SelectedIndex
            dr("nLine") = ComboBox3.SelectedIndex
            ' Only the current slot's four fields are written, so every other slot keeps its saved
            ' values. For ColName "21" these are Column21NameT, Column21NameE, Column21Field and
            ' Column21FieldE.
            dr("Column" & ColName & "NameT") = txtColumnNameT.Text
            dr("Column" & ColName & "NameE") = txtColumnNameE.Text
            dr("Column" & ColName & "Field") = IncomeAuto
            dr("Column" & ColName & "FieldE") = IncomeAutoE
            dr("CompanyID") = CompanyID
            Me.BindingContext(ds, "Config").EndCurrentEdit()
            daConfig.Update(ds, "Config")
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            App.msgBoxNew.msgSaveUnComplete()
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks a saved code in frmReportCode, as frmConfigPayrollReport's Button7, and shows it.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim frm As New frmReportCode
        ' The shared ReportType is set before the dialog opens, and the shared ReportCode is read
        ' after it closes.
        ReportType = "0"
        frm.ShowDialog()
        txtReportCode.Text = ReportCode
        ' Shows the picked code's values for whichever slot is current.
        ShowData()
    End Sub

    ''' <summary>
    ''' Deletes the report's layout after the question and the password, as frmConfigPayrollReport's
    ''' Button8.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Answering No ends the delete before the password is asked.
        If MsgBox(IIf(Lang = "E", "Do you want Delete Report ? ", "ต้องการลบรายงาน ? "), MsgBoxStyle.YesNo, IIf(Lang = "E", "Alert", "คำเตือน")) = MsgBoxResult.No Then Exit Sub
        ' ChkForm is set before frmInputPWS opens, and the shared ChkPass is read after it closes.
        ChkForm = "DeleteReport"
        Dim frm As New frmInputPWS
        frm.ShowDialog()
        If ChkPass = False Then Exit Sub
        ' Fresh rows make the Delete and Update apply to the current database state.
        GetConfig()
        Try
            ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            ' When no row has this code, ndr(0) throws, and the Catch shows the not-deleted
            ' notice.
            ndr(0).Delete()
            daConfig.Update(ds, "Config")
            msgBoxNew.msgDeleteComplete()
            ' Only the text boxes and the chosen list are reset; the radio button labels keep the
            ' deleted report's names.
            txtReportCode.Text = ""
            txtReportNameT.Text = ""
            txtReportNameE.Text = ""
            txtColumnNameT.Text = ""
            txtColumnNameE.Text = ""
            ds.Tables("Write").Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            msgBoxNew.msgDoNotDelete()
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the code box loads that code's layout.
    ''' </summary>
    Private Sub txtReportCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportCode.LostFocus
        ShowData()
    End Sub

    ''' <summary>
    ''' Loads the entered code's layout for slot ColName. It fills the boxes and combo boxes,
    ''' relabels the radio buttons, and rebuilds both lists from the slot's saved items. It relies
    ''' on GetConfig having filled Config.
    ''' </summary>
    Private Sub ShowData()
        ' An empty code returns before Write is cleared, so the chosen list is kept.
        If txtReportCode.Text = "" Then Return
        Try
            ds.Tables("Write").Clear()
        Catch ex As Exception
        End Try
        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        ' For an unknown code, Write is left empty while the boxes, labels and available list stay
        ' as they were.
        If ndr.Length = 0 Then
            Return
        End If
        ' Joins the two saved lists into one. Field "'A1','A2'" and FieldE "'D1'" give
        ' "'A1','A2','D1'". An empty Field with FieldE "'D1'" gives "'D1'".
        ColumnName = ndr(0)("Column" + ColName + "Field") & ""
        If ndr(0)("Column" + ColName + "Field") & "" <> "" Then
            If Trim(ndr(0)("Column" + ColName + "FieldE") & "") <> "" Then
                ColumnName = ColumnName & "," & ndr(0)("Column" + ColName + "FieldE") & ""
            End If
        Else
            ColumnName = ndr(0)("Column" + ColName + "FieldE") & ""
        End If
        txtReportNameT.Text = ndr(0)("ReportNameT") & ""
        txtReportNameE.Text = ndr(0)("ReportNameE") & ""
        txtColumnNameT.Text = ndr(0)("Column" + ColName + "NameT") & ""
        txtColumnNameE.Text = ndr(0)("Column" + ColName + "NameE") & ""
        ComboBox1.SelectedIndex = ndr(0)("ReportType")
        ComboBox2.SelectedIndex = ndr(0)("PeperType")
        ComboBox3.SelectedIndex = ndr(0)("nLine")
        ' A label changes only when its saved name is not null, so a null keeps the text from the
        ' previous code or from the designer. Column21 to Column220 go to RadioButton40 down to
        ' RadioButton21.
        If Not IsDBNull(ndr(0)("Column11NameT")) Then RadioButton1.Text = ndr(0)("Column11NameT")
        If Not IsDBNull(ndr(0)("Column12NameT")) Then RadioButton2.Text = ndr(0)("Column12NameT")
        If Not IsDBNull(ndr(0)("Column13NameT")) Then RadioButton3.Text = ndr(0)("Column13NameT")
        If Not IsDBNull(ndr(0)("Column14NameT")) Then RadioButton4.Text = ndr(0)("Column14NameT")
        If Not IsDBNull(ndr(0)("Column15NameT")) Then RadioButton5.Text = ndr(0)("Column15NameT")
        If Not IsDBNull(ndr(0)("Column16NameT")) Then RadioButton6.Text = ndr(0)("Column16NameT")
        If Not IsDBNull(ndr(0)("Column17NameT")) Then RadioButton7.Text = ndr(0)("Column17NameT")
        If Not IsDBNull(ndr(0)("Column18NameT")) Then RadioButton8.Text = ndr(0)("Column18NameT")
        If Not IsDBNull(ndr(0)("Column19NameT")) Then RadioButton9.Text = ndr(0)("Column19NameT")
        If Not IsDBNull(ndr(0)("Column110NameT")) Then RadioButton10.Text = ndr(0)("Column110NameT")
        If Not IsDBNull(ndr(0)("Column111NameT")) Then RadioButton11.Text = ndr(0)("Column111NameT")
        If Not IsDBNull(ndr(0)("Column112NameT")) Then RadioButton12.Text = ndr(0)("Column112NameT")
        If Not IsDBNull(ndr(0)("Column113NameT")) Then RadioButton13.Text = ndr(0)("Column113NameT")
        If Not IsDBNull(ndr(0)("Column114NameT")) Then RadioButton14.Text = ndr(0)("Column114NameT")
        If Not IsDBNull(ndr(0)("Column115NameT")) Then RadioButton15.Text = ndr(0)("Column115NameT")
        If Not IsDBNull(ndr(0)("Column116NameT")) Then RadioButton16.Text = ndr(0)("Column116NameT")
        If Not IsDBNull(ndr(0)("Column117NameT")) Then RadioButton17.Text = ndr(0)("Column117NameT")
        If Not IsDBNull(ndr(0)("Column118NameT")) Then RadioButton18.Text = ndr(0)("Column118NameT")
        If Not IsDBNull(ndr(0)("Column119NameT")) Then RadioButton19.Text = ndr(0)("Column119NameT")
        If Not IsDBNull(ndr(0)("Column120NameT")) Then RadioButton20.Text = ndr(0)("Column120NameT")
        If Not IsDBNull(ndr(0)("Column21NameT")) Then RadioButton40.Text = ndr(0)("Column21NameT")
        If Not IsDBNull(ndr(0)("Column22NameT")) Then RadioButton39.Text = ndr(0)("Column22NameT")
        If Not IsDBNull(ndr(0)("Column23NameT")) Then RadioButton38.Text = ndr(0)("Column23NameT")
        If Not IsDBNull(ndr(0)("Column24NameT")) Then RadioButton37.Text = ndr(0)("Column24NameT")
        If Not IsDBNull(ndr(0)("Column25NameT")) Then RadioButton36.Text = ndr(0)("Column25NameT")
        If Not IsDBNull(ndr(0)("Column26NameT")) Then RadioButton35.Text = ndr(0)("Column26NameT")
        If Not IsDBNull(ndr(0)("Column27NameT")) Then RadioButton34.Text = ndr(0)("Column27NameT")
        If Not IsDBNull(ndr(0)("Column28NameT")) Then RadioButton33.Text = ndr(0)("Column28NameT")
        If Not IsDBNull(ndr(0)("Column29NameT")) Then RadioButton32.Text = ndr(0)("Column29NameT")
        If Not IsDBNull(ndr(0)("Column210NameT")) Then RadioButton31.Text = ndr(0)("Column210NameT")
        If Not IsDBNull(ndr(0)("Column211NameT")) Then RadioButton30.Text = ndr(0)("Column211NameT")
        If Not IsDBNull(ndr(0)("Column212NameT")) Then RadioButton29.Text = ndr(0)("Column212NameT")
        If Not IsDBNull(ndr(0)("Column213NameT")) Then RadioButton28.Text = ndr(0)("Column213NameT")
        If Not IsDBNull(ndr(0)("Column214NameT")) Then RadioButton27.Text = ndr(0)("Column214NameT")
        If Not IsDBNull(ndr(0)("Column215NameT")) Then RadioButton26.Text = ndr(0)("Column215NameT")
        If Not IsDBNull(ndr(0)("Column216NameT")) Then RadioButton25.Text = ndr(0)("Column216NameT")
        If Not IsDBNull(ndr(0)("Column217NameT")) Then RadioButton24.Text = ndr(0)("Column217NameT")
        If Not IsDBNull(ndr(0)("Column218NameT")) Then RadioButton23.Text = ndr(0)("Column218NameT")
        If Not IsDBNull(ndr(0)("Column219NameT")) Then RadioButton22.Text = ndr(0)("Column219NameT")
        If Not IsDBNull(ndr(0)("Column220NameT")) Then RadioButton21.Text = ndr(0)("Column220NameT")
        If Not IsDBNull(ndr(0)("Column41NameT")) Then RadioButton41.Text = ndr(0)("Column41NameT")
        If Not IsDBNull(ndr(0)("Column42NameT")) Then RadioButton42.Text = ndr(0)("Column42NameT")
        If Not IsDBNull(ndr(0)("Column43NameT")) Then RadioButton43.Text = ndr(0)("Column43NameT")
        If Not IsDBNull(ndr(0)("Column44NameT")) Then RadioButton44.Text = ndr(0)("Column44NameT")
        If Not IsDBNull(ndr(0)("Column45NameT")) Then RadioButton45.Text = ndr(0)("Column45NameT")
        If Not IsDBNull(ndr(0)("Column46NameT")) Then RadioButton46.Text = ndr(0)("Column46NameT")
        If Not IsDBNull(ndr(0)("Column47NameT")) Then RadioButton47.Text = ndr(0)("Column47NameT")
        If Not IsDBNull(ndr(0)("Column48NameT")) Then RadioButton48.Text = ndr(0)("Column48NameT")
        If Not IsDBNull(ndr(0)("Column49NameT")) Then RadioButton49.Text = ndr(0)("Column49NameT")
        If Not IsDBNull(ndr(0)("Column50NameT")) Then RadioButton50.Text = ndr(0)("Column50NameT")
        If Not IsDBNull(ndr(0)("Column51NameT")) Then RadioButton51.Text = ndr(0)("Column51NameT")
        If Not IsDBNull(ndr(0)("Column52NameT")) Then RadioButton52.Text = ndr(0)("Column52NameT")
        If Not IsDBNull(ndr(0)("Column53NameT")) Then RadioButton53.Text = ndr(0)("Column53NameT")
        If Not IsDBNull(ndr(0)("Column54NameT")) Then RadioButton54.Text = ndr(0)("Column54NameT")
        If Not IsDBNull(ndr(0)("Column55NameT")) Then RadioButton55.Text = ndr(0)("Column55NameT")
        If Not IsDBNull(ndr(0)("Column56NameT")) Then RadioButton56.Text = ndr(0)("Column56NameT")
        If Not IsDBNull(ndr(0)("Column57NameT")) Then RadioButton57.Text = ndr(0)("Column57NameT")
        If Not IsDBNull(ndr(0)("Column58NameT")) Then RadioButton58.Text = ndr(0)("Column58NameT")
        If Not IsDBNull(ndr(0)("Column59NameT")) Then RadioButton59.Text = ndr(0)("Column59NameT")
        If Not IsDBNull(ndr(0)("Column60NameT")) Then RadioButton60.Text = ndr(0)("Column60NameT")
        If Not IsDBNull(ndr(0)("Column61NameT")) Then RadioButton61.Text = ndr(0)("Column61NameT")
        If Not IsDBNull(ndr(0)("Column62NameT")) Then RadioButton62.Text = ndr(0)("Column62NameT")
        If Not IsDBNull(ndr(0)("Column63NameT")) Then RadioButton63.Text = ndr(0)("Column63NameT")
        If Not IsDBNull(ndr(0)("Column64NameT")) Then RadioButton64.Text = ndr(0)("Column64NameT")
        If Not IsDBNull(ndr(0)("Column65NameT")) Then RadioButton65.Text = ndr(0)("Column65NameT")
        If Not IsDBNull(ndr(0)("Column66NameT")) Then RadioButton66.Text = ndr(0)("Column66NameT")
        If Not IsDBNull(ndr(0)("Column67NameT")) Then RadioButton67.Text = ndr(0)("Column67NameT")
        If Not IsDBNull(ndr(0)("Column68NameT")) Then RadioButton68.Text = ndr(0)("Column68NameT")
        If Not IsDBNull(ndr(0)("Column69NameT")) Then RadioButton69.Text = ndr(0)("Column69NameT")
        If Not IsDBNull(ndr(0)("Column70NameT")) Then RadioButton70.Text = ndr(0)("Column70NameT")
        If Not IsDBNull(ndr(0)("Column71NameT")) Then RadioButton71.Text = ndr(0)("Column71NameT")
        If Not IsDBNull(ndr(0)("Column72NameT")) Then RadioButton72.Text = ndr(0)("Column72NameT")
        If Not IsDBNull(ndr(0)("Column73NameT")) Then RadioButton73.Text = ndr(0)("Column73NameT")
        If Not IsDBNull(ndr(0)("Column74NameT")) Then RadioButton74.Text = ndr(0)("Column74NameT")
        If Not IsDBNull(ndr(0)("Column75NameT")) Then RadioButton75.Text = ndr(0)("Column75NameT")
        If Not IsDBNull(ndr(0)("Column76NameT")) Then RadioButton76.Text = ndr(0)("Column76NameT")
        If Not IsDBNull(ndr(0)("Column77NameT")) Then RadioButton77.Text = ndr(0)("Column77NameT")
        If Not IsDBNull(ndr(0)("Column78NameT")) Then RadioButton78.Text = ndr(0)("Column78NameT")
        If Not IsDBNull(ndr(0)("Column79NameT")) Then RadioButton79.Text = ndr(0)("Column79NameT")
        If Not IsDBNull(ndr(0)("Column80NameT")) Then RadioButton80.Text = ndr(0)("Column80NameT")
        If Not IsDBNull(ndr(0)("Column81NameT")) Then RadioButton81.Text = ndr(0)("Column81NameT")
        If Not IsDBNull(ndr(0)("Column82NameT")) Then RadioButton82.Text = ndr(0)("Column82NameT")
        If Not IsDBNull(ndr(0)("Column83NameT")) Then RadioButton83.Text = ndr(0)("Column83NameT")
        If Not IsDBNull(ndr(0)("Column84NameT")) Then RadioButton84.Text = ndr(0)("Column84NameT")
        If Not IsDBNull(ndr(0)("Column85NameT")) Then RadioButton85.Text = ndr(0)("Column85NameT")
        If Not IsDBNull(ndr(0)("Column86NameT")) Then RadioButton86.Text = ndr(0)("Column86NameT")
        If Not IsDBNull(ndr(0)("Column87NameT")) Then RadioButton87.Text = ndr(0)("Column87NameT")
        If Not IsDBNull(ndr(0)("Column88NameT")) Then RadioButton88.Text = ndr(0)("Column88NameT")
        If Not IsDBNull(ndr(0)("Column89NameT")) Then RadioButton89.Text = ndr(0)("Column89NameT")
        If Not IsDBNull(ndr(0)("Column90NameT")) Then RadioButton90.Text = ndr(0)("Column90NameT")
        If Not IsDBNull(ndr(0)("Column91NameT")) Then RadioButton91.Text = ndr(0)("Column91NameT")
        If Not IsDBNull(ndr(0)("Column92NameT")) Then RadioButton92.Text = ndr(0)("Column92NameT")
        If Not IsDBNull(ndr(0)("Column93NameT")) Then RadioButton93.Text = ndr(0)("Column93NameT")
        If Not IsDBNull(ndr(0)("Column94NameT")) Then RadioButton94.Text = ndr(0)("Column94NameT")
        If Not IsDBNull(ndr(0)("Column95NameT")) Then RadioButton95.Text = ndr(0)("Column95NameT")
        If Not IsDBNull(ndr(0)("Column96NameT")) Then RadioButton96.Text = ndr(0)("Column96NameT")
        If Not IsDBNull(ndr(0)("Column97NameT")) Then RadioButton97.Text = ndr(0)("Column97NameT")

        ' With no saved items, the full available list is shown and Write stays empty.
        If ColumnName = "" Then
            GetIncome()
        Else
            Try
                ds.Tables("Show").Clear()
            Catch ex As Exception
            End Try
            ' Show holds the current details of the saved codes, and only those still present for
            ' this company come back.
            sql = "select * from PR_configIncome where ID_Company = " & CompanyID & " and IncomeAuto IN(" & ColumnName & ")"
            da.GetDataset(ds, sql, "Show")
            ' The available list then holds the company's shown items that are not saved in this
            ' slot.
            GetDesGrid()

            ' Write is rebuilt from Show in the order the query returns the rows, with the same
            ' three fields SelectRow copies.
            For i As Integer = 0 To ds.Tables("Show").Rows.Count - 1
                dr = ds.Tables("Write").NewRow
                dr("IncomeAuto") = ds.Tables("Show").Rows(i)("IncomeAuto")
                dr("IncomeNameT") = ds.Tables("Show").Rows(i)("IncomeNameT")
                dr("IncomeType") = ds.Tables("Show").Rows(i)("IncomeType")
                ds.Tables("Write").Rows.Add(dr)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists in GridEX1 this company's shown items that are not in ColumnName, the chosen column's
    ''' items. With an empty list there is no NOT IN() to build, so nothing is reloaded.
    ''' </summary>
    Private Sub GetDesGrid()
        If ColumnName = "" Then Exit Sub
        ' ColumnName is the saved, already quoted IN list; the company goes in as a parameter.
        LoadIncome("select * from PR_ConfigIncome where IncomeAuto Not IN(" & ColumnName & ") and IncomeShow= 1 and ID_Company = @CompanyID Order by IncomeType,IncomeID")
    End Sub

    ''' <summary>
    ''' Lists in GridEX1 every item of this company flagged IncomeShow=1, by IncomeType and IncomeID.
    ''' </summary>
    Private Sub GetIncome()
        LoadIncome("select * from PR_ConfigIncome where IncomeShow=1 and ID_Company = @CompanyID order by IncomeType,IncomeID ")
    End Sub

    ''' <summary>
    ''' Refills the Income table from sqlIncome (its one parameter is @CompanyID) and binds GridEX1.
    ''' </summary>
    Private Sub LoadIncome(ByVal sqlIncome As String)
        Try
            ' Merge appends to an existing Income table, so clearing first keeps only the new
            ' rows. On the first call the table does not exist yet, and the Try absorbs that.
            ds.Tables("Income").Clear()
        Catch ex As Exception
        End Try
        ' When the query returns Nothing, Income stays empty but GridEX1 is still bound.
        Dim dtIncome As DataTable = Module1.QueryTable(sqlIncome, "@CompanyID", CompanyID)
        If dtIncome IsNot Nothing Then
            ' The rename makes Merge fill the Income table, or create it if it does not exist.
            dtIncome.TableName = "Income"
            ds.Merge(dtIncome)
        End If
        ' The grid is rebound on every call, since Income may only have been created by the Merge
        ' above.
        GridEX1.SetDataBinding(ds, "Income")
    End Sub
End Class
