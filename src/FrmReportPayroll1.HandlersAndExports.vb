' Handles the payroll report form's buttons and option controls and produces report formulas and
' exported files. Grouping choices held in _Group, _SGroup and _NGroup are written as formula text
' into a Crystal report through one of four routines, each aimed at a different report object (fr,
' cry1, rpt or fr1). The export button picks one of four exports by rpt_Name and runs it under
' en-US culture when the machine culture is th-TH. ExportCSVSection writes summed payments per
' section and GL account to a comma-separated file, while ExportExcel_PayrollReport3 builds one
' worksheet row per employee from payment sums and time sheet totals. The setup buttons open
' configuration dialogs and then reload the report list through GetComboReport. Option Compare
' Text makes every = between strings in this file case-insensitive.
Option Compare Text
Imports System.Data
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports System.Text

Imports System.Windows.Forms.Form
Imports Crystal_ShareFunction.Rptfun
Imports Crystal_ShareFunction.CryFunction
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown and enabled by rdbTaxA only for three report names; rdbTaxX clears and disables it.
    ''' </summary>
    Friend WithEvents chkWork As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Upper month of a range. Any text in it switches ExportExcel_PayrollReport3 from a single
    ''' period or month to a range that runs from mccMonth to this month, within the one year of
    ''' ccmYear.
    ''' </summary>
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' When checked, the export button writes the per-section CSV of ExportCSVSection instead of
    ''' ExportCSV for the self-built slip report.
    ''' </summary>
    Friend WithEvents chkSection As System.Windows.Forms.CheckBox

#Region "User define "
    ''' <summary>
    ''' Group field expressions read at indices 1 to 3 by the formula routines; index 0 is never
    ''' read, so the array needs at least four slots before any of them runs. An empty entry at 2 or
    ''' 3 makes that level repeat the level above it.
    ''' </summary>
    Private _Group() As String
    ''' <summary>
    ''' Number-group values read at indices 1 to 3. They are assigned to formula Text, so the
    ''' Integer is converted to text, and 2 becomes "2".
    ''' </summary>
    Private _NGroup() As Integer
    ''' <summary>
    ''' Section-group values; only indices 2 and 3 are read.
    ''' </summary>
    Private _SGroup() As Integer
    ''' <summary>
    ''' Report selector compared against Report_Name members to choose dialogs, queries and exports.
    ''' The comparisons ignore case under Option Compare Text.
    ''' </summary>
    Public rpt_Name As String
    ''' <summary>
    ''' Language code placed into the report's Lang formula inside single quotes, so a value v is
    ''' written as 'v'.
    ''' </summary>
    Private _TorE As String
    ''' <summary>
    ''' Viewer form whose _ReportFile receives the formulas set in _GGroup2; it must be assigned
    ''' before that call.
    ''' </summary>
    Private fr1 As FrmReportView
    ''' <summary>
    ''' Builds a new connExecute and hands it the SQL through cmdsqlStr. It then connects, calls
    ''' Transaction and executes the statement with no result set.
    ''' </summary>
    Public Sub Exec(ByVal TmpSql As String)
        Try
            cExecute = New connExecute("")
            cmdsqlStr = TmpSql
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            ' A failure in connect, Transaction or execute ends here as a message box; the caller
            ' gets no exception and cannot tell the statement failed.
            MsgBox(ex.Message)
        Finally
            ' If the constructor itself throws, cExecute keeps its earlier value, which may be
            ' Nothing; the IsNot check keeps Close from being called on Nothing.
            If cExecute IsNot Nothing Then cExecute.close()
        End Try
    End Sub
    ''' <summary>
    ''' fr has no declared type, so its members are resolved at run time. It must expose _ReportFile
    ''' with all eight named formula fields, or a missing-member error is raised. Values are copied
    ''' as they are, without the fallback for empty group names that the other routines apply.
    ''' </summary>
    Public Sub Group_(ByVal fr)
        fr._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        fr._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
        fr._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
    End Sub
    ''' <summary>
    ''' Opens the group-report setup modally. The reload that follows runs only after the dialog
    ''' closes, so edits made in it reach ds_Table.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim frm As New FrmGroupReport
        frm.ShowDialog()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub
    ''' <summary>
    ''' Sets cry1 formulas by index, each as text of the form name = expression. Empty group names
    ''' fall back: when _Group(2) is empty, both lower levels repeat group 1; when only _Group(3) is
    ''' empty, level 3 repeats group 2.
    ''' </summary>
    Private Sub _GGroup()

        ' The '' & prefix joins an empty string to the group expression, so the formula yields
        ' text whatever the field type. For example, _Group(1) = {X} gives "_Group1 ='' & {X}".
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup) = "_Group1 ='' & " & _Group(1)
        ' In VB a Nothing string compares equal to "", so a slot that was never set also takes the
        ' fallback.
        If _Group(2) = "" Then
            cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup1) = "_Group2 ='' & " & _Group(1)
            cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup2) = "_Group3 ='' & " & _Group(1)
        Else
            cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup1) = "_Group2 ='' & " & _Group(2)
            If _Group(3) = "" Then
                cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup2) = "_Group3 ='' & " & _Group(2)
            Else
                cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup2) = "_Group3 ='' & " & _Group(3)
            End If

        End If

        ' Section and number values are plain numbers, so they get no '' & prefix.
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup3) = "_SGroup2=" & _SGroup(2) 'Section Group
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup4) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup5) = "_NGroup1 =" & _NGroup(1) 'Number Group
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup6) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup7) = "_NGroup3 =" & _NGroup(3)
        ' _TorE is wrapped in single quotes so the formula engine reads it as a string literal.
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup8) = "Lang= '" & _TorE & "'"
    End Sub
    ''' <summary>
    ''' Applies the same fallback as _GGroup, but writes through the rpt document's formula fields
    ''' by name instead of by cry1 formula index. A name missing from the report makes Item throw.
    ''' </summary>
    Private Sub _GGroup_Mail()


        rpt.DataDefinition.FormulaFields.Item("_Group1").Text = "'' & " + _Group(1)

        ' Example: with _Group(1) = {A}, _Group(2) = {B} and _Group(3) = "", the three formulas
        ' become '' & {A}, '' & {B} and '' & {B}.
        If _Group(2) = "" Then
            rpt.DataDefinition.FormulaFields.Item("_Group2").Text = "'' & " + _Group(1)
            rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " + _Group(1)
        Else
            rpt.DataDefinition.FormulaFields.Item("_Group2").Text = "'' & " + _Group(2)
            If _Group(3) = "" Then
                rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " + _Group(2)
            Else
                rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " + _Group(3)
            End If

        End If

        ' Integer values are converted to text on assignment, with no quoting or prefix.
        rpt.DataDefinition.FormulaFields.Item("_SGroup2").Text = _SGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_SGroup3").Text = _SGroup(3)
        rpt.DataDefinition.FormulaFields.Item("_NGroup1").Text = _NGroup(1)
        rpt.DataDefinition.FormulaFields.Item("_NGroup2").Text = _NGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_NGroup3").Text = _NGroup(3)
        rpt.DataDefinition.FormulaFields.Item("Lang").Text = "'" & _TorE & "'"

    End Sub
    ''' <summary>
    ''' Applies the same fallback on fr1's report, but the group values go in raw, without the ''
    ''' &amp; prefix, so each must already be a valid formula expression on its own. fr1 must be set
    ''' first, or the first access throws.
    ''' </summary>
    Public Sub _GGroup2()

        fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group1").Text = _Group(1)
        If _Group(2) = "" Then
            fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group2").Text = _Group(1)
            fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group3").Text = _Group(1)
        Else
            fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group2").Text = _Group(2)
            If _Group(3) = "" Then
                fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group3").Text = _Group(2)
            Else
                fr1._ReportFile.DataDefinition.FormulaFields.Item("_Group3").Text = _Group(3)
            End If

        End If

        fr1._ReportFile.DataDefinition.FormulaFields.Item("_SGroup2").Text = _SGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_SGroup3").Text = _SGroup(3)
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup1").Text = _NGroup(1)
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup2").Text = _NGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup3").Text = _NGroup(3)
        ' Quoted like the other routines; the extra spaces sit outside the quotes.
        fr1._ReportFile.DataDefinition.FormulaFields.Item("Lang").Text = " '" & _TorE & "'  "
    End Sub

#End Region

    ''' <summary>
    ''' Chooses the setup dialog by report: the self-built slip gets frmConfigSLip, the site and
    ''' combined-company reports get frmConfigPayrollReportSite, and every other report gets
    ''' frmConfigPayrollReport. Each path reloads the report list after the modal dialog closes, so
    ''' a config added there shows up at once.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then

            Dim frmConfigSLip As New frmConfigSLip
            frmConfigSLip.ShowDialog()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite _
        Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
        Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Or _
        rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            Dim frmConfig As New frmConfigPayrollReportSite

            frmConfig.ShowDialog()
            GetComboReport()
        Else
            Dim frmConfig As New frmConfigPayrollReport

            frmConfig.ShowDialog()
            GetComboReport()
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so either change of rdbTaxX clears and
    ''' disables chkWork.
    ''' </summary>
    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxX.CheckedChanged
        chkWork.Checked = False
        chkWork.Enabled = False

    End Sub

    ''' <summary>
    ''' Also runs when rdbTaxA is unchecked. The first test reads rpt_Name and the other two read
    ''' App.rptName. For other reports chkWork is only hidden; its Enabled and Checked states stay
    ''' as they were.
    ''' </summary>
    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxA.CheckedChanged
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or _
         App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or _
         App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Then

            chkWork.Visible = True
            chkWork.Enabled = True
        Else
            chkWork.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Sum mode needs a second period and month, so both controls are enabled.
    ''' </summary>
    Private Sub rbSum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSum.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True

    End Sub

    ''' <summary>
    ''' Compare mode uses the same second period and month as sum mode.
    ''' </summary>
    Private Sub rbCompare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCompare.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True

    End Sub

    ''' <summary>
    ''' Turns the second period and month off. Only Enabled changes; any text already chosen in
    ''' MccMonth2 stays.
    ''' </summary>
    Private Sub rbDv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDv.Click
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False

    End Sub
    ''' <summary>
    ''' Picks the export by rpt_Name. The bank report uses ExportExcel_NetPay, the self-built slip
    ''' uses ExportCSVSection or ExportCSV depending on chkSection, and every other report uses
    ''' ExportExcel_PayrollReport3. Afterwards it restores the culture from the name captured at the
    ''' start.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '============= ใช้เป็นภาษาอังกฤษ เนื่องจากระบบจะใช้ ภาษาไทย กรณีเครื่อง  เป็น windows ภาษาไทย
        Dim lng1 As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Only the thread's CurrentCulture changes, and that culture governs how numbers and dates
        ' turn into text during the export. A machine with a non-Thai culture keeps its own.
        If lng1 = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If
        '==========================
        If rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
            ExportExcel_NetPay()
        ElseIf rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
            If chkSection.Checked = True Then
                ExportCSVSection()
            Else
                ExportCSV()
            End If
        Else
            ExportExcel_PayrollReport3()
        End If
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lng1)

    End Sub
    ''' <summary>
    ''' Asks for a target path, then writes one CSV line per section and GL account, holding the
    ''' summed payment of the chosen year, month and period. It sets the form fields TMM, TYY, TPP
    ''' and Wh, and queries through the form's ds and da.
    ''' </summary>
    Private Sub ExportCSVSection()

        Dim daPayment As New Mydata(adoConn)
        Dim dsPayment As New DataSet

        Dim daTemp As New Mydata(adoConn)
        Dim dsTemp As New DataSet
        '=================รายได้ 
        Dim dtrIncome As DataRow
        '================ กำหนดให้มี 3 ตัว สำหรับจำลองการแถด
        Dim DisplayCounter(2) As Long
        '=======================
        Dim i As Integer
        Dim strLine As String
        Dim TmpFilename As String
        Dim fw As StreamWriter
        ' Cancel returns an empty string, as does a blank or all-space entry; both end the export
        ' before any file is opened.
        TmpFilename = InputBox("FileName", "FileName")
        If Trim(TmpFilename) = "" Then Exit Sub
        ' False means an existing file is overwritten. The writer is opened before the Try, so a
        ' bad path throws from here and leaves no file open.
        fw = New StreamWriter(TmpFilename, False, System.Text.Encoding.Default)
        Try

        ' The month is padded to two digits, so "3" becomes "03" to match the PayMonth text.
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text
        Wh = _Wh()

        '=============================
        sqlStr = " SELECT     SUM(PRT_Payment.Amount * IncomeTypeNum) AS Amount, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PNM_Cmb1.Cmb1NameT, " & _
     "                 PR_ConfigIncome.DrCr FROM         PRT_Payment INNER JOIN " & _
     "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
     "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN " & _
     "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                         " WHERE PNT_Person.companyID = " & CompanyID & " and     " & _
     " (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) " & _
        "AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' )  AND (PR_ConfigIncome.IncomeCodeGL <> '00000000') " & _
            "GROUP BY PNM_Cmb1.Cmb1NameT, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PR_ConfigIncome.DrCr"


        '================== ฟิลด์ PR_ConfigIncome.DrCr ใช้บอกประเภท
        Try
            ' Clear throws when Slip does not exist yet, hence the empty Catch. Clearing first
            ' keeps rows from an earlier run out of this result.
            ds.Tables("Slip").Clear()
        Catch ex As Exception
        End Try
        ' Fills Slip with one row per section name (Cmb1NameT), GL code, account name and DrCr.
        ' The query multiplies each Amount by IncomeTypeNum before summing, leaves out GL code
        ' 00000000, and doubles quotes in the month and period.
        da.GetDataset(ds, sqlStr, "Slip")

        Dim accountType As String
        If ds.Tables("Slip").Rows.Count > 0 Then
            DisplayCounter(0) = 0
            DisplayCounter(1) = 0
            DisplayCounter(2) = 0
            ' Slot 0 holds the row total and slot 1 counts the rows done. The bar shows their
            ' ratio as a percent, so 3 of 8 rows gives Int(37.5) = 37.
            DisplayCounter(0) = ds.Tables("Slip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dtrIncome In ds.Tables("Slip").Rows

                ' Lets the form repaint the bar inside the loop. It also processes other input, so
                ' the form's controls respond while the export runs.
                Application.DoEvents()
                DisplayCounter(1) += 1
                ' Once the bar reaches BarMax it is no longer updated for the remaining rows.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(DisplayCounter(1) / DisplayCounter(0) * 100)

                    XtraProgressBar1.TextBegin = dtrIncome("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' Under Option Compare Text, "d" also maps to 40. Any other value, including an
                ' empty or NULL DrCr (NULL & "" gives ""), maps to 50.
                If Trim(dtrIncome("DrCr") & "") = "D" Then
                    accountType = "40"
                Else
                    accountType = "50"
                End If
                Dim CompanyCode As String
                Dim plantCode As String

                CompanyCode = ModulClass.CompanyCode
                ' The first company code maps to one plant code, and the second code and every
                ' other code share the other plant code.
                If CompanyCode = "AL-HK" Then
                    plantCode = "TH20"
                ElseIf CompanyCode = "AL-TH" Then
                    plantCode = "TH10"
                Else
                    plantCode = "TH10"
                End If
                ' code -incomeID -DrCr -Amount -position  -AccName 
                strLine = accountType & "," & dtrIncome("IncomeCodeGL") & "," & dtrIncome("DrCr") & "," & dtrIncome("Amount") & "," & "p5" & "," & dtrIncome("AccountName") & "," & plantCode & "," & dtrIncome("Cmb1NameT")
                ' Fields are joined with bare commas and no quoting, so a comma inside an account
                ' or section name adds a column. The Amount text follows the thread culture set in
                ' Button5_Click, and rows whose sum is zero are skipped.
                If dtrIncome("Amount") <> 0 Then
                    fw.WriteLine(strLine)
                End If

            Next
        End If


        Finally
            ' Closing flushes the file, also when the query or a row fails. When the query returns
            ' no rows, the file is still created, with no lines.
            fw.Close()
        End Try
        ' Placed after the Try, so it is skipped when the export throws.
        XtraProgressBar1.Visible = False

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Public Sub GetComboReport()
        ' Fills MccConfigReport. The listed self-built payroll and overtime-pay reports read
        ' configs of ReportType 0, and every other report reads ReportType 1. Both include configs
        ' of the current company and shared configs whose CompanyID is NULL.
        Dim Mydata As New Mydata(adoConn)
        Dim ds As New DataSet
        ds.Clear()
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
            Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลา Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  where ReportType = 0 " & _
        " and (CompanyID = " & CompanyID & " or CompanyID is null )  "

        Else
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport " & _
        " Where ReportType = 1  and (CompanyID = " & CompanyID & " or CompanyID is null )  "
        End If

        Mydata.GetDataset(ds, sqlStr, "MccReport")
        ' Each call binds a new DataSet, which replaces the combo's whole list.
        MccConfigReport.SetDataBinding(ds, "MccReport")
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Private Sub ExportExcel_PayrollReport3()

        ' Builds a worksheet with one row per matching employee: person columns 1 to 11, then one
        ' column per shown income config, then eleven time sheet columns. Columns are placed by
        ' counting, not by name, so the header block and the data loop must add columns in the
        ' same order.
        Dim DsTemp As New DataSet
        Dim RdataTemp As New Mydata(adoConn)

        Dim DsTS As New DataSet
        Dim RdoTS As New Mydata(adoConn)

        Dim DsPayment As New DataSet
        Dim RdoPayment As New Mydata(adoConn)

        Dim DsIncome As New DataSet
        Dim RdoIncome As New Mydata(adoConn)

        Dim i, j, k, rowTitle, intIncome, intIncomeColumn As Integer
        Dim model, GroupOrderby2, myGroup, strWhereCase, str, StrA As String
        Dim MyRow, rows As DataRow
        Dim StrWhereO As String
        Dim MyApp As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim workbooks As Microsoft.Office.Interop.Excel.Workbook
        Dim worksheets As Microsoft.Office.Interop.Excel.Worksheet
        Dim Rng As Microsoft.Office.Interop.Excel.Range
        Dim StatusRow(2) As Long
        Dim RowPermit As Integer
        Dim ValTimeSheet As Double
        model = ""
        ' RadioButton2 selects English name columns and captions (E); otherwise the Thai columns
        ' (T) are queried and shown.
        If RadioButton2.Checked Then
            model = "E"
        Else
            model = "T"
        End If
        ' Each of the three group levels maps to a sort expression; a level that maps to "" is
        ' dropped from the order.
        GroupOrderby(1) = _getGroupOrderby(CStr((CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX)).GetValue("Group1")))
        GroupOrderby(2) = _getGroupOrderby(CStr((CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX)).GetValue("Group2")))
        GroupOrderby(3) = _getGroupOrderby(CStr((CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX)).GetValue("Group3")))
        GroupOrderby2 = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            GroupOrderby2 = GroupOrderby2 & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            GroupOrderby2 = GroupOrderby2 & "," & GroupOrderby(3) & ""
        End If
        ' Strips the leading comma left when level 1 is empty. For example, "" plus level 2 X
        ' gives ",X", then "X", and the clause becomes " Order by  X, Pnt_Person.PersonCode".
        GroupOrderby2 = GroupOrderby2.TrimStart(","c)
        If GroupOrderby2 <> "" Then
            ' GroupOrderby(1) is reused to hold the whole ORDER BY clause, with PersonCode always
            ' as the last sort key.
            GroupOrderby(1) = " Order by  " & GroupOrderby2 & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If
        GetName()

        ' With a second month, the filter is a range on year and month joined as text. For
        ' example, year 2024 with months 3 and 6 gives PayYear+PayMonth from '202403' to '202406';
        ' the two-digit padding keeps text order equal to date order. Both ends use the same year.
        If MccMonth2.Text <> "" Then
            StrWhereO = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" &
                             "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            ' When chkmonth is checked, the filter takes the whole month over every period.
            ' Otherwise it takes one period of that month, with the period padded to two digits
            ' and its quotes doubled.
            If chkmonth.Checked Then
                StrWhereO = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else

                StrWhereO = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " &
                            "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If
        Wh = _Wh()
        Dim strNoZero = ""
        ' Both amount filters can apply together: amount <> 0 and amount < 0 leaves only negative
        ' amounts.
        If chkNoZero.Checked Then
            strNoZero = " and amount <> 0 "
        End If
        Dim StrMinus As String = ""
        If chkN.Checked Then
            StrMinus = " and amount < 0 "
        End If


        Dim strM As String
        ' When unchecked, strM stays Nothing, which concatenates as an empty string. When checked,
        ' only employees with an A0 payment of zero in the same period pass.
        If ChkMZero.Checked Then
            strM = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & StrWhereO & " ) "
        End If


        ' DISTINCT collapses the one-row-per-payment join into one row per distinct set of person
        ' columns. The text after Where starts with WhereUser and WhereCompany, and every later
        ' part begins with "and", so those two must together form a complete condition.
        If model = "E" Then
            sqlStr = " SELECT DISTINCT " & _
   "                      PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
   "                     PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
   "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
   "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE " & _
   "  ,    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
   " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
   " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
   " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
   " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
   " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ,COM_Company.Company_NameT" & _
   " FROM         PRT_DataPay INNER JOIN " & _
   "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
   "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
   "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
   "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
   "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
   "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
   "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
   "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
   "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
   "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
   "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
   "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
   "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
   "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
   "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
   "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                     "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " &
                     WhereUser &
                     WhereCompany &
                                    StrWhereO & Wh & strNoZero & StrMinus & strM &
                                      "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " &
                                      GroupOrderby(1)
        Else

            ' The same query with the Thai name columns; the two branches must keep the same joins
            ' and filters.
            sqlStr = " SELECT DISTINCT " & _
        "                      PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
        "                     PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
        "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
        "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT" & _
        "  ,    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
        " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
        " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
        " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
        " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
        " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT" & _
                    " FROM         PRT_DataPay INNER JOIN " & _
    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
    "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
    "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
    "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
    "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
    "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
    "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
    "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
    "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
    "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
    "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
    "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
    "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
    "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
    "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                        "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " &
                         WhereUser &
                         WhereCompany &
                                    StrWhereO & Wh & strNoZero & StrMinus & strM &
                                      "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " &
                                      GroupOrderby(1)

        End If

        Try
            ' Clear throws on this fresh DataSet because the table does not exist yet; the empty
            ' Catch absorbs that.
            DsTemp.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        RdataTemp.GetDataset(DsTemp, sqlStr, "PersonCode")


        ' Lists the shown incomes ordered by IncomeType, then IncomeID. This order fixes the
        ' header columns from 12 onward and must match the order of the per-employee payment
        ' query.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID &
        " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            DsIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        RdoIncome.GetDataset(DsIncome, sqlStr, "IncomeConfig")

        ' Adds a new workbook in a new Excel instance, and looks up the sheet named sheet1.
        workbooks = MyApp.Workbooks.Add()
        worksheets = workbooks.Worksheets("sheet1")

        Dim RowDs As Integer = DsTemp.Tables("PersonCode").Rows.Count
        ' Stops with a message when no employee matches the filters, and quits Excel unsaved.
        If RowDs = 0 Then
            workbooks.Close(False)
            MyApp.Quit()
            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        ' Cells counts from A1 and may go past this range, so the last data row (RowDs + 1) and
        ' columns beyond AZ can still be written.
        Rng = worksheets.Range("A1", "AZ" & RowDs)
        rowTitle = 1
        ' The fixed person columns end at 11, and the first income header goes to 12 after the
        ' increment in the loop.
        intIncomeColumn = 11

        If model = "E" Then
            With Rng
                .Cells(1, 1).value = "Employee Code"
                .Cells(1, 2).value = "Name-SurName"
                .Cells(1, 3).value = LabelE(0)
                .Cells(1, 4).value = LabelE(1)
                .Cells(1, 5).value = LabelE(2)
                .Cells(1, 6).value = LabelE(3)
                .Cells(1, 7).value = LabelE(4)
                .Cells(1, 8).value = LabelE(5)

                .Cells(1, 9).value = "Position"
                .Cells(1, 10).value = "Cost - Center"
                .Cells(1, 11).value = "Salary"
            End With
        Else
            With Rng
                .Cells(1, 1).value = "รหัสพนักงาน"
                .Cells(1, 2).value = "ชื่อ"
                .Cells(1, 3).value = LabelT(0)
                .Cells(1, 4).value = LabelT(1)
                .Cells(1, 5).value = LabelT(2)
                .Cells(1, 6).value = LabelT(3)
                .Cells(1, 7).value = LabelT(4)
                .Cells(1, 8).value = LabelT(5)
                .Cells(1, 9).value = "ตำแหน่ง"
                .Cells(1, 10).value = "กลุ่มค่าใช้จ่าย"
                .Cells(1, 11).value = "อัตราเงินเดือน"
            End With
        End If

        ' For example, five shown incomes fill columns 12 to 16, and the time sheet headers then
        ' fill 17 to 27.
        For Each MyRow In DsIncome.Tables("IncomeConfig").Rows
            intIncomeColumn = intIncomeColumn + 1
            If model = "E" Then
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("IncomeNameE")
            Else
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("IncomeNameT")
            End If
        Next
        ' Both languages write the same eleven time sheet headers: work, OT1 to OT6, absent,
        ' leave, late and early.
        intIncomeColumn = intIncomeColumn + 1
        If model = "E" Then
            With Rng
                .Cells(rowTitle, intIncomeColumn).value = "Wage"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT1 'OT1
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT2 'OT2
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NAmeOT3 'OT3
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT4 'OT4
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT5 'OT5
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "OT 6" 'OT6

                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "Absent"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "Leave"

                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "Late"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "Early"


            End With
        Else
            With Rng
                .Cells(rowTitle, intIncomeColumn).value = "วันมาทำงาน"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT1 'OT1
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT2 'OT2
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NAmeOT3 'OT3
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT4 'OT4
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = NameOT5 'OT5
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "OT 6" 'OT6

                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "ขาดงาน"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "ลาหักเงิน"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "มาสาย"
                intIncomeColumn = intIncomeColumn + 1
                .Cells(rowTitle, intIncomeColumn).value = "ออกก่อน"
            End With
        End If

        ' Row 1 holds the headers; the first employee lands on row 2 after the increment in the
        ' loop.
        rowTitle = 1
        intIncomeColumn = 0

        StatusRow(0) = 0
        StatusRow(1) = 0
        StatusRow(2) = 0
        StatusRow(0) = DsTemp.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' Rebuilds StrWhereO for the per-employee payment join, now with each period test also
        ' accepting NULL columns.
        If MccMonth2.Text <> "" Then
            StrWhereO = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" &
                             "   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "

        Else
            If chkmonth.Checked Then
                StrWhereO = "  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            "or PRT_Payment.Paymonth is null )  " &
                            "and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
            Else

                StrWhereO = " and (PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " &
                               "or Prt_Payment.PayPeriod is Null  )  " &
                            "and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            "or Prt_Payment.PAymonth is null  )  " &
                            "and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If

        ' Builds the same period filter on the time sheet fields TSYear, TSMonth and TSPeriod,
        ' also accepting NULL.
        If MccMonth2.Text <> "" Then
            strWhereCase = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" &
                             "   and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "
        Else
            If chkmonth.Checked Then
                strWhereCase = "  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            "or PRT_TimeSheet.TSmonth is null )  " &
                            "and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  )  "

            Else
                strWhereCase = " and (PRT_TimeSheet.TSPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " &
                                "or Prt_TimeSheet.TSPeriod is Null  )  " &
                            "and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " &
                            "or Prt_TimeSheet.TSmonth is null  )  " &
                            "and (PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "'  or Prt_TimeSheet.TSYear is null  ) "
            End If
        End If


        ' Each employee fills one row from left to right, and intIncomeColumn is reset to 0 at the
        ' end of each pass.
        For Each MyRow In DsTemp.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            StatusRow(1) = StatusRow(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Shows the percent of employees done, so 45 of 200 gives Int(22.5) = 22.
                XtraProgressBar1.BarValue = CInt(Int(StatusRow(1) / StatusRow(0) * 100))
                XtraProgressBar1.TextBegin = MyRow("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            rowTitle = rowTitle + 1
            ' Column 1 gets PersonCode prefixed with an apostrophe, which Excel takes as a text
            ' marker, so leading zeros are kept.
            intIncomeColumn = intIncomeColumn + 1
            '-------------------------Code------------------------------------
            Rng.Cells(rowTitle, intIncomeColumn).value = "'" & MyRow("PersonCode")
            '------------------------------------------------------------------
            '_____________________Name_______________________________
            intIncomeColumn = intIncomeColumn + 1
            ' Columns 2 to 10 hold the name, Cmb1 to Cmb6, position and cost center, each written
            ' as code, a space, then name. A NULL from the left joins concatenates as empty, which
            ' leaves just the space.
            If model = "E" Then
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("FNameE") & " " & MyRow("LNameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb1Code") & " " & MyRow("Cmb1NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb2Code") & " " & MyRow("Cmb2NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb3Code") & " " & MyRow("Cmb3NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb4Code") & " " & MyRow("Cmb4NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb5Code") & " " & MyRow("Cmb5NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb6Code") & " " & MyRow("Cmb6NameE")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("PositionCode") & " " & MyRow("PositionNameE")

                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("CostCenterCode") & " " & MyRow("CostCenterNameE")
            Else
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("FNAmeT") & " " & MyRow("LNAmeT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb1Code") & " " & MyRow("Cmb1NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb2Code") & " " & MyRow("Cmb2NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb3Code") & " " & MyRow("Cmb3NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb4Code") & " " & MyRow("Cmb4NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb5Code") & " " & MyRow("Cmb5NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Cmb6Code") & " " & MyRow("Cmb6NameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("PositionCode") & " " & MyRow("PositionNameT")
                intIncomeColumn = intIncomeColumn + 1
                Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("CostCenterCode") & " " & MyRow("CostCenterNameT")
            End If
            '______________________________________________________
            intIncomeColumn = intIncomeColumn + 1
            '-------------------------Salary-----------------------------------
            Rng.Cells(rowTitle, intIncomeColumn).value = MyRow("Salary")
            '------------------------------------------------------------------

            Try
                ' Cleared for each employee so that rows of the previous employee do not pile up
                ' in the table.
                DsPayment.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            ' Because the person and period sit in the ON clause of a LEFT JOIN, every shown
            ' income config yields a row even with no payment. The rows come in header order, so
            ' the k-th row lines up with the k-th income column. Configs with no match sum to
            ' NULL.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " &
                              "  PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  " &
                          "FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  " &
                           "and ((PRT_Payment.PersonID =  " & MyRow("PersonID") & "  " &
                                 " OR   PRT_Payment.PersonID IS NULL)   " &
                                 StrWhereO & "     )          " &
                          "WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   " &
                          "GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " &
                          "  PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " &
                           "  PR_ConfigIncome.IncomeAuto "

            RdoPayment.GetDataset(DsPayment, sqlStr, "Excel")

            ' Starts at column 12, because intIncomeColumn was 11 after the salary.
            For Each rows In DsPayment.Tables("Excel").Rows
                intIncomeColumn = intIncomeColumn + 1
                Dim Sumamount As Double = 0
                ' NULL & "" gives an empty string, and Val of that is 0. Only non-zero totals
                ' are written: 0 leaves the cell blank.
                If Val(rows.Item("SumAmount") & "") <> 0 Then
                    Sumamount = Val(rows.Item("SumAmount") & "")
                    Rng.Cells(rowTitle, intIncomeColumn).value = Sumamount
                End If
            Next

            ' Sums the time sheet values of this employee in the chosen period. Grouping by
            ' PersonID under a single-person filter gives at most one row.
            sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday,   " & _
                      "                SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM)   " & _
                      "                    AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM)   " & _
                      "                   AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB)   " & _
                      "                  AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M,   " & _
                      "                  SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H,   " & _
                      "                   SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B,   " & _
                      "                   SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M,   " & _
                      "                   SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H)   " & _
                      "                AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M,   " & _
                      "                  SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H)   " & _
                      "                  AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B)   " & _
                      "                 AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M)   " & _
                      "                 AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN,   " & _
                      "                  SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT,   " & _
                      "                  SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H,   " & _
                      "                  SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B)   " & _
                      "                 AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM,   " & _
                      "                 SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B)   " & _
                      "              AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B,   " & _
                      "              SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B,   " & _
                      "              SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M,   " & _
                      "              (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2,   " & _
                      "              (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, MAX(TSYear) AS TSYear,   " & _
                      "           MAX(TSMonth) AS TSMonth , MAX(TSPeriod) AS TSPeriod    FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & MyRow("PersonID") & " " & strWhereCase & "  GROUP BY PersonID "

            Try
                ' Cleared before each employee for the same reason as the payment table.
                DsTS.Tables("TS").Clear()
            Catch ex As Exception

            End Try
            RdoTS.GetDataset(DsTS, sqlStr, "TS")
            '---------------------------- TS -----------------------------
            If DsTS.Tables("TS").Rows.Count > 0 Then
                intIncomeColumn = intIncomeColumn + 1
                ' Values are written as text behind an apostrophe so that Excel does not read them
                ' as a time or number. For example, Workd 20, WorkH 3 and Workm 30 give '20 - 3 :
                ' 30.
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("Workd") & " - " & DsTS.Tables("TS").Rows(0).Item("WorkH") & " : " & DsTS.Tables("TS").Rows(0).Item("Workm")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT1H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT1M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT2H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT2M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT3H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT3M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT4H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT4M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT5H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT5M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA
                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("OT6H") & " :  " & DsTS.Tables("TS").Rows(0).Item("OT6M")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                ' Absent and leave use the form days - hours : minutes; late and early use hours :
                ' minutes only.
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("AbsentD") & " -  " & DsTS.Tables("TS").Rows(0).Item("AbsentH") & " :  " & DsTS.Tables("TS").Rows(0).Item("AbsentM")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("LeaveDD") & " -  " & DsTS.Tables("TS").Rows(0).Item("LeaveDH") & " :  " & DsTS.Tables("TS").Rows(0).Item("LeaveDM")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("LateH") & " :  " & DsTS.Tables("TS").Rows(0).Item("LateM")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA

                intIncomeColumn = intIncomeColumn + 1
                StrA = "'" & DsTS.Tables("TS").Rows(0).Item("EarlyH") & " :  " & DsTS.Tables("TS").Rows(0).Item("EarlyM")
                Rng.Cells(rowTitle, intIncomeColumn).value = StrA
            End If
            ' Reset so that the next employee starts again at column 1.
            intIncomeColumn = 0
        Next
        XtraProgressBar1.Visible = False
        ' Excel is shown with the workbook unsaved. Saving is left to the user, and the Excel
        ' instance keeps running after this method returns.
        MyApp.Visible = True
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim NameOT1 As String
    ''' <summary>
    ''' Together with the other OT name fields, these captions are written as the OT1 to OT5 headers
    ''' in both languages; OT6 uses a fixed caption.
    ''' </summary>
    Dim NameOT2 As String
    Dim NAmeOT3 As String
    Dim NameOT4 As String
    Dim NameOT5 As String
End Class
