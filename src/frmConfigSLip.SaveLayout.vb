' Saves one slip report's layout to the Config table: header fields from the text boxes and combo
' boxes, plus the NameT and NameE text and two quoted code lists for a single column slot. The
' radio buttons pick the slot by setting ColName, and every save builds column names such as
' Column24NameT from it, so a slot must be chosen before saving. Button5 looks up the report code,
' then AddData inserts a row or UpdateData edits the existing one. Both first rebuild IncomeAuto
' and IncomeAutoE from GridEX2, then push the table through daConfig. Option Compare Text makes
' the VB string comparisons here case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmConfigSLip
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtColumnNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtColumnNameT As System.Windows.Forms.TextBox
    Friend WithEvents txtReportNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtReportNameT As System.Windows.Forms.TextBox
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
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
    ''' <summary>
    ''' GetIncomeAuto reads column 0 of each row as a code and column 2 as a marker: "E" sends the
    ''' code to IncomeAutoE, and any other value sends it to IncomeAuto.
    ''' </summary>
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtReportNameO As System.Windows.Forms.TextBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' AddData and UpdateData hand it ds and the table name "Config" after each edit to write the
    ''' changes to the database.
    ''' </summary>
    Dim daConfig As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim dr As DataRow
    ''' <summary>
    ''' Shared result of the ReportCode lookups: Button5 fills it to choose between add and update,
    ''' and UpdateData replaces it with its own lookup on Config before writing to ndr(0).
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' Slot suffix set by the radio buttons and appended as text, so "210" yields Column210NameT.
    ''' Until a button is checked it is Nothing, which concatenates as empty and yields names such
    ''' as ColumnNameT.
    ''' </summary>
    Dim ColName As String
    Dim ColumnName As String
    ''' <summary>
    ''' Comma-separated lists of quoted codes built by GetIncomeAuto, such as 'A01','B02'.
    ''' IncomeAutoE holds the rows marked "E", and the two lists go into the slot's Field and FieldE
    ''' columns.
    ''' </summary>
    Dim IncomeAuto As String
    Dim IncomeAutoE As String

    ''' <summary>
    ''' RadioButton37 down to RadioButton21 map in order to the suffixes "24" to "29" and then "210"
    ''' to "220". ColName changes only when a button becomes checked, but ShowData runs on every
    ''' CheckedChanged, including the one raised when a button is unchecked, so switching slots
    ''' calls ShowData twice.
    ''' </summary>
    Private Sub RadioButton37_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton37.CheckedChanged
        If RadioButton37.Checked = True Then ColName = "24"
        ShowData()
    End Sub

    Private Sub RadioButton36_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton36.CheckedChanged
        If RadioButton36.Checked = True Then ColName = "25"
        ShowData()
    End Sub

    Private Sub RadioButton35_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton35.CheckedChanged
        If RadioButton35.Checked = True Then ColName = "26"
        ShowData()
    End Sub

    Private Sub RadioButton34_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton34.CheckedChanged
        If RadioButton34.Checked = True Then ColName = "27"
        ShowData()
    End Sub

    Private Sub RadioButton33_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton33.CheckedChanged
        If RadioButton33.Checked = True Then ColName = "28"
        ShowData()
    End Sub

    Private Sub RadioButton32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton32.CheckedChanged
        If RadioButton32.Checked = True Then ColName = "29"
        ShowData()
    End Sub

    Private Sub RadioButton31_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton31.CheckedChanged
        ' From here on the suffix has three characters, so the Config table needs columns such as
        ' Column210NameT and Column210FieldE for these slots to save.
        If RadioButton31.Checked = True Then ColName = "210"
        ShowData()
    End Sub

    Private Sub RadioButton30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton30.CheckedChanged
        If RadioButton30.Checked = True Then ColName = "211"
        ShowData()
    End Sub

    Private Sub RadioButton29_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton29.CheckedChanged
        If RadioButton29.Checked = True Then ColName = "212"
        ShowData()
    End Sub

    Private Sub RadioButton28_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton28.CheckedChanged
        If RadioButton28.Checked = True Then ColName = "213"
        ShowData()
    End Sub

    Private Sub RadioButton27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton27.CheckedChanged
        If RadioButton27.Checked = True Then ColName = "214"
        ShowData()
    End Sub

    Private Sub RadioButton26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton26.CheckedChanged
        If RadioButton26.Checked = True Then ColName = "215"
        ShowData()
    End Sub

    Private Sub RadioButton25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton25.CheckedChanged
        If RadioButton25.Checked = True Then ColName = "216"
        ShowData()
    End Sub

    Private Sub RadioButton24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton24.CheckedChanged
        If RadioButton24.Checked = True Then ColName = "217"
        ShowData()
    End Sub

    Private Sub RadioButton23_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton23.CheckedChanged
        If RadioButton23.Checked = True Then ColName = "218"
        ShowData()
    End Sub

    Private Sub RadioButton22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton22.CheckedChanged
        If RadioButton22.Checked = True Then ColName = "219"
        ShowData()
    End Sub

    Private Sub RadioButton21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton21.CheckedChanged
        If RadioButton21.Checked = True Then ColName = "220"
        ShowData()
    End Sub


    ''' <summary>
    ''' Chooses between insert and update by whether txtReportCode already matches a row. Single
    ''' quotes are doubled so that a code containing one stays a valid DataTable filter literal.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' ModulClass.chkA only decides which table the existence check searches; the row itself is
        ' always written to Config.
        If ModulClass.chkA = 1 Then
            ndr = ds.Tables("ConfigCode").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            If ndr.Length = 0 Then
                AddData()
            Else
                UpdateData()
            End If

        Else
            ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            If ndr.Length = 0 Then
                AddData()
            Else
                UpdateData()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Inserts a Config row holding the header fields and only the selected slot's four columns;
    ''' every other slot keeps the new row's defaults. GetIncomeAuto runs first so the slot's code
    ''' lists match the grid. The first branch also writes ReportNameO and never chkDefault. The
    ''' other two branches write the same fields and add chkDefault when Ck_TypeProgram_Eco is 3.
    ''' </summary>
    Private Sub AddData()
        GetIncomeAuto()
        If ChkCust = "valremex" Or ChkCust = "renrilio" Then

            Try
                dr = ds.Tables("Config").NewRow
                dr("ReportCode") = txtReportCode.Text
                dr("ReportNameT") = txtReportNameT.Text
                dr("ReportNameE") = txtReportNameE.Text
                dr("ReportNameO") = txtReportNameO.Text
                ' SelectedIndex is stored rather than the item text, so changing the order of the
                ' combo items changes what saved values mean. With nothing selected this writes
                ' -1.
                dr("ReportType") = ComboBox1.SelectedIndex
                dr("PeperType") = ComboBox2.SelectedIndex
                dr("nLine") = ComboBox3.SelectedIndex
                dr("Column" & ColName & "NameT") = txtColumnNameT.Text
                dr("Column" & ColName & "NameE") = txtColumnNameE.Text
                dr("Column" & ColName & "Field") = IncomeAuto
                dr("Column" & ColName & "FieldE") = IncomeAutoE
                dr("CompanyID") = CompanyID

                ' The order matters. The row is added, EndCurrentEdit flushes any pending edit
                ' from controls bound to Config, Update writes to the database, and AcceptChanges
                ' then marks every row in ds unchanged so the insert is not sent again. If any
                ' step throws, AcceptChanges is skipped and the new row stays in the table in the
                ' Added state.
                ds.Tables("Config").Rows.Add(dr)
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")
                ds.AcceptChanges()
                App.msgBoxNew.msgSaveComplete()

            Catch ex As Exception
                ' Both the exception text and the generic failure message are shown.
                MessageBox.Show(ex.Message)
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        ElseIf Lang = "E" Then
            Try
                dr = ds.Tables("Config").NewRow
                dr("ReportCode") = txtReportCode.Text
                dr("ReportNameT") = txtReportNameT.Text
                dr("ReportNameE") = txtReportNameE.Text
                dr("ReportType") = ComboBox1.SelectedIndex
                dr("PeperType") = ComboBox2.SelectedIndex
                dr("nLine") = ComboBox3.SelectedIndex
                dr("Column" & ColName & "NameT") = txtColumnNameT.Text
                dr("Column" & ColName & "NameE") = txtColumnNameE.Text
                dr("Column" & ColName & "Field") = IncomeAuto
                dr("Column" & ColName & "FieldE") = IncomeAutoE
                dr("CompanyID") = CompanyID
                ' chkDefault is written only for this program type; otherwise that column of the
                ' new row is left as it was created.
                If Ck_TypeProgram_Eco = 3 Then dr("chkDefault") = chkDefault.Checked
                ds.Tables("Config").Rows.Add(dr)
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")
                ds.AcceptChanges()
                App.msgBoxNew.msgSaveComplete()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        Else
            Try
                dr = ds.Tables("Config").NewRow
                dr("ReportCode") = txtReportCode.Text
                dr("ReportNameT") = txtReportNameT.Text
                dr("ReportNameE") = txtReportNameE.Text
                dr("ReportType") = ComboBox1.SelectedIndex
                dr("PeperType") = ComboBox2.SelectedIndex
                dr("nLine") = ComboBox3.SelectedIndex
                dr("Column" & ColName & "NameT") = txtColumnNameT.Text
                dr("Column" & ColName & "NameE") = txtColumnNameE.Text
                dr("Column" & ColName & "Field") = IncomeAuto
                dr("Column" & ColName & "FieldE") = IncomeAutoE
                dr("CompanyID") = CompanyID
                If Ck_TypeProgram_Eco = 3 Then dr("chkDefault") = chkDefault.Checked
                ds.Tables("Config").Rows.Add(dr)
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")
                ds.AcceptChanges()
                App.msgBoxNew.msgSaveComplete()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds IncomeAuto and IncomeAutoE from every row of GridEX2, clearing them first so no
    ''' codes carry over from an earlier save. Each code gets a leading comma and single quotes, and
    ''' the first comma is cut off at the end. For example, rows A01 (E), B02 (X) and C03 (e) give
    ''' IncomeAutoE = 'A01','C03' and IncomeAuto = 'B02', since Option Compare Text matches "e" as
    ''' "E".
    ''' </summary>
    Private Sub GetIncomeAuto()
        Dim n As Integer = 0
        ColumnName = ""
        IncomeAuto = ""
        IncomeAutoE = ""
        If GridEX2.RowCount = 0 Then Exit Sub
        ' An empty grid, or an empty code in the first row, leaves both lists as empty strings,
        ' and the save then writes those empty strings into the slot's Field and FieldE columns.
        ' GetValue reads the current row, so the loop walks from the first row with MoveNext and
        ' leaves the grid positioned at its end.
        GridEX2.MoveFirst()
        If GridEX2.GetValue(0) = "" Then Exit Sub
        For n = 0 To GridEX2.RowCount - 1
            If GridEX2.GetValue(2) = "E" Then
                IncomeAutoE = IncomeAutoE & "," & "'" & GridEX2.GetValue(0) & "'"
            Else
                IncomeAuto = IncomeAuto & "," & "'" & GridEX2.GetValue(0) & "'"
            End If
            GridEX2.MoveNext()
        Next
        ' The guards are needed because Substring(1) on an empty string throws. With no "E" rows,
        ' IncomeAutoE simply stays empty.
        If IncomeAuto <> "" Then IncomeAuto = IncomeAuto.Substring(1)
        If IncomeAutoE <> "" Then IncomeAutoE = IncomeAutoE.Substring(1)
    End Sub


    ''' <summary>
    ''' Edits the existing Config row for txtReportCode in place: the header fields plus the
    ''' selected slot's four columns, leaving the other slots as stored. GetConfig runs first, then
    ''' GetIncomeAuto refreshes the code lists. Unlike AddData, it calls no AcceptChanges after
    ''' Update. The valremex/renrilio branch again writes ReportNameO but not chkDefault.
    ''' </summary>
    Private Sub UpdateData()
        GetConfig()
        GetIncomeAuto()
        If ChkCust = "valremex" Or ChkCust = "renrilio" Then
            Try
                ' The lookup runs against Config even when Button5 searched ConfigCode. ndr(0) is
                ' the first match; with no match the indexing throws, and the catch reports the
                ' save as failed.
                ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
                ndr(0)("ReportNameT") = txtReportNameT.Text
                ndr(0)("ReportNameE") = txtReportNameE.Text
                ndr(0)("ReportNameO") = txtReportNameO.Text
                ndr(0)("ReportType") = ComboBox1.SelectedIndex
                ndr(0)("PeperType") = ComboBox2.SelectedIndex
                ndr(0)("nLine") = ComboBox3.SelectedIndex
                ndr(0)("Column" & ColName & "NameT") = txtColumnNameT.Text
                ndr(0)("Column" & ColName & "NameE") = txtColumnNameE.Text
                ndr(0)("Column" & ColName & "Field") = IncomeAuto
                ndr(0)("Column" & ColName & "FieldE") = IncomeAutoE
                ndr(0)("CompanyID") = CompanyID
                ' EndCurrentEdit commits any pending edit from bound controls before Update sends
                ' the modified row.
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")
                App.msgBoxNew.msgSaveComplete()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        Else
            Try
                ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
                ndr(0)("ReportNameT") = txtReportNameT.Text
                ndr(0)("ReportNameE") = txtReportNameE.Text
                ndr(0)("ReportType") = ComboBox1.SelectedIndex
                ndr(0)("PeperType") = ComboBox2.SelectedIndex
                ndr(0)("nLine") = ComboBox3.SelectedIndex
                ndr(0)("Column" & ColName & "NameT") = txtColumnNameT.Text
                ndr(0)("Column" & ColName & "NameE") = txtColumnNameE.Text
                ndr(0)("Column" & ColName & "Field") = IncomeAuto
                ndr(0)("Column" & ColName & "FieldE") = IncomeAutoE
                ndr(0)("CompanyID") = CompanyID
                ' As in AddData, chkDefault changes only for program type 3, and the stored value
                ' is kept otherwise.
                If Ck_TypeProgram_Eco = 3 Then ndr(0)("chkDefault") = chkDefault.Checked
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")
                App.msgBoxNew.msgSaveComplete()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking GridEX1 is handed entirely to SelectRow. It does not touch ColName or the
    ''' slot lists.
    ''' </summary>
    Private Sub GridEX1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectRow()
    End Sub

End Class
