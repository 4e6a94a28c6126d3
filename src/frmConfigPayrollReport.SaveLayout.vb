' Saves a payroll report layout from this form into the cached "Config" table and writes it back
' through the daConfig adapter. The radio buttons pick a column slot number (ColName), and each
' change redraws through ShowData. The save button looks up the typed report code and either adds
' a new row or updates the matching one. Both paths first call GetIncomeAuto, which builds two
' quoted, comma-separated field lists from GridEX2, and then fill the slot's
' Column…NameT/NameE/Field/FieldE columns. ChkCust decides whether the …NameO columns are written;
' otherwise chkDefault is written only when Ck_TypeProgram_Eco is 3. Option Compare Text makes the
' string tests below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmConfigPayrollReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adapter over adoConn; its Update(ds, "Config") call in AddData and UpdateData is what sends
    ''' the table's changes to the database.
    ''' </summary>
    Dim daConfig As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the "Config" table that Select, NewRow and Update work on, so it must be filled before
    ''' the save button is used.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' dr is the new row built in AddData; ndr holds the rows whose ReportCode matches the text
    ''' box.
    ''' </summary>
    Dim dr, ndr() As DataRow
    ''' <summary>
    ''' ColName is the slot number set by the radio buttons; IncomeAuto and IncomeAutoE are rebuilt
    ''' by GetIncomeAuto before every save.
    ''' </summary>
    Dim ColName, ColumnName, IncomeAuto, IncomeAutoE As String
    ''' <summary>
    ''' Passed unchanged to ShowData by every radio handler.
    ''' </summary>
    Dim CountList As Integer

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
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtColumnNameO As System.Windows.Forms.TextBox
    Friend WithEvents txtReportNameO As System.Windows.Forms.TextBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set, so ShowData
    ''' runs twice per switch, while ColName changes only for the newly checked button.
    ''' </summary>
    Private Sub RadioButton27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton27.CheckedChanged
        If RadioButton27.Checked = True Then
            ColName = "214"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton26.CheckedChanged
        If RadioButton26.Checked = True Then
            ColName = "215"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton25.CheckedChanged
        If RadioButton25.Checked = True Then
            ColName = "216"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton24.CheckedChanged
        If RadioButton24.Checked = True Then
            ColName = "217"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton23_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton23.CheckedChanged
        If RadioButton23.Checked = True Then
            ColName = "218"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton22.CheckedChanged
        If RadioButton22.Checked = True Then
            ColName = "219"
        End If
        ShowData(CountList)
    End Sub

    Private Sub RadioButton21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton21.CheckedChanged
        If RadioButton21.Checked = True Then
            ColName = "220"
        End If
        ShowData(CountList)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Single quotes are doubled for the filter syntax, so a code such as O'K becomes the
        ' filter ReportCode='O''K'.
        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then
            AddData()
        Else
            UpdateData()
        End If
    End Sub
    ''' <summary>
    ''' Builds one new Config row from the form controls, adds it to the table, commits it through
    ''' the adapter, and shows a success or failure message.
    ''' </summary>
    Private Sub AddData()
        GetIncomeAuto()
        ' With Option Compare Text, this test also matches any upper- or lower-case spelling of
        ' the word.
        If ChkCust = "soldato" Then
            Try
                dr = ds.Tables("Config").NewRow()
                dr("ReportCode") = txtReportCode.Text
                dr("ReportNameT") = txtReportNameT.Text
                dr("ReportNameE") = txtReportNameE.Text
                dr("ReportNameO") = txtReportNameO.Text
                dr("ReportType") = ComboBox1.SelectedIndex
                dr("PeperType") = ComboBox2.SelectedIndex
                dr("nLine") = ComboBox3.SelectedIndex
                ' The column name is assembled from the chosen slot; for example, ColName "214"
                ' gives Column214NameT.
                dr("Column" & ColName & "NameT") = txtColumnNameT.Text
                dr("Column" & ColName & "NameE") = txtColumnNameE.Text
                dr("Column" & ColName & "NameO") = txtColumnNameO.Text
                dr("Column" & ColName & "Field") = IncomeAuto
                dr("Column" & ColName & "FieldE") = IncomeAutoE
                dr("CompanyID") = CompanyID

                ds.Tables("Config").Rows.Add(dr)

                ' Ends any pending edit on the bound "Config" list so that it is part of the
                ' changes the adapter sends.
                Me.BindingContext(ds, "Config").EndCurrentEdit()
                daConfig.Update(ds, "Config")

                ' Marks every row unchanged after the write so a later Update does not resend
                ' them.
                ds.AcceptChanges()

                App.msgBoxNew.msgSaveComplete()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ' Any failure, such as a missing column or a database error, shows the raw message
                ' and then the failure box; the new row stays in the table.
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        Else
            Try
                dr = ds.Tables("Config").NewRow()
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
                ' Only this program type has its chkDefault column set; for others the column
                ' keeps its default.
                If Ck_TypeProgram_Eco = 3 Then
                    dr("chkDefault") = chkDefault.Checked
                End If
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
    ''' Walks GridEX2 from its first row and sorts cell 0 of each row into two lists by cell 2. For
    ''' example, rows A/"", B/"E" and C/"" give IncomeAuto = 'A','C' and IncomeAutoE = 'B'.
    ''' </summary>
    Private Sub GetIncomeAuto()
        Dim i As Integer = 0
        ColumnName = ""
        IncomeAuto = ""
        IncomeAutoE = ""
        ' An empty grid, or a blank first cell in the next check, leaves both lists as empty
        ' strings.
        If GridEX2.RowCount = 0 Then Exit Sub
        GridEX2.MoveFirst()
        If GridEX2.GetValue(0) = "" Then Exit Sub
        For i = 0 To GridEX2.RowCount - 1
            If GridEX2.GetValue(2) = "E" Then
                IncomeAutoE = IncomeAutoE & "," & "'" & GridEX2.GetValue(0) & "'"
            Else
                IncomeAuto = IncomeAuto & "," & "'" & GridEX2.GetValue(0) & "'"
            End If
            ' GetValue reads the current row, so the cursor must advance once per loop pass.
            GridEX2.MoveNext()
        Next
        ' Each item was added with a leading comma, so the first character is dropped.
        If IncomeAuto <> "" Then IncomeAuto = IncomeAuto.Substring(1)
        If IncomeAutoE <> "" Then IncomeAutoE = IncomeAutoE.Substring(1)
    End Sub
    ''' <summary>
    ''' Writes the form values into the first row whose ReportCode matches, after calling GetConfig
    ''' and GetIncomeAuto. If no row matches, ndr(0) throws inside the Try and the failure message
    ''' is shown.
    ''' </summary>
    Private Sub UpdateData()
        GetConfig()
        GetIncomeAuto()
        If ChkCust = "soldato" Then
            Try
                ' The row is selected again here, after GetConfig, rather than reusing the result
                ' from the button handler.
                ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")

                ndr(0)("ReportNameT") = txtReportNameT.Text
                ndr(0)("ReportNameE") = txtReportNameE.Text
                ndr(0)("ReportNameO") = txtReportNameO.Text
                ndr(0)("ReportType") = ComboBox1.SelectedIndex
                ndr(0)("PeperType") = ComboBox2.SelectedIndex
                ndr(0)("nLine") = ComboBox3.SelectedIndex
                ndr(0)("Column" & ColName & "NameT") = txtColumnNameT.Text
                ndr(0)("Column" & ColName & "NameE") = txtColumnNameE.Text
                ndr(0)("Column" & ColName & "NameO") = txtColumnNameO.Text
                ndr(0)("Column" & ColName & "Field") = IncomeAuto
                ndr(0)("Column" & ColName & "FieldE") = IncomeAutoE
                ndr(0)("CompanyID") = CompanyID

                ' Unlike AddData, this path does not call AcceptChanges after Update.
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
                ' As in AddData, chkDefault is written only for program type 3.
                If Ck_TypeProgram_Eco = 3 Then
                    ndr(0)("chkDefault") = chkDefault.Checked
                End If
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
    ''' Double-clicking GridEX1 hands the work to SelectRow.
    ''' </summary>
    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectRow()

    End Sub
End Class
