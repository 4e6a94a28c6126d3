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

    Friend WithEvents chkWork As System.Windows.Forms.CheckBox
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkSection As System.Windows.Forms.CheckBox

#Region "User define "
    Private _Group() As String
    Private _NGroup() As Integer
    Private _SGroup() As Integer
    Public rpt_Name As String
    Private _TorE As String
    Private fr1 As FrmReportView
    ''' <summary>
    ''' Each call opens its own connection and transaction. Errors are shown in a message box and
    ''' not rethrown, so the caller carries on either way.
    ''' </summary>
    Public Sub Exec(ByVal TmpSql As String)
        Try
            cExecute = New connExecute("")
            cmdsqlStr = TmpSql
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub Group_(ByVal fr)
        ' fr is late bound and must expose _ReportFile. Indexes 1 to 3 are read, so each array
        ' needs at least four elements. The integer values are converted to formula text.
        fr._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        fr._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
        fr._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frm As New FrmGroupReport
        frm.ShowDialog()
        ' The group table is reloaded after the dialog closes, so changes made there are picked
        ' up.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub
    Private Sub _GGroup()

        ' Group 1 is always set. An empty group 2 repeats group 1 in both lower levels, and an
        ' empty group 3 repeats group 2. For example, ("A","","") gives A,A,A and ("A","B","")
        ' gives A,B,B. The '' & prefix makes each group formula a text expression.
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup) = "_Group1 ='' & " & _Group(1)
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

        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup3) = "_SGroup2=" & _SGroup(2) 'Section Group
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup4) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup5) = "_NGroup1 =" & _NGroup(1) 'Number Group
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup6) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup7) = "_NGroup3 =" & _NGroup(3)
        cry1.Formulas(CRPE_FORMULA_INDEX.crFmlaIndexGroup8) = "Lang= '" & _TorE & "'"
    End Sub
    Private Sub _GGroup_Mail()


        rpt.DataDefinition.FormulaFields.Item("_Group1").Text = "'' & " + _Group(1)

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

        rpt.DataDefinition.FormulaFields.Item("_SGroup2").Text = _SGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_SGroup3").Text = _SGroup(3)
        rpt.DataDefinition.FormulaFields.Item("_NGroup1").Text = _NGroup(1)
        rpt.DataDefinition.FormulaFields.Item("_NGroup2").Text = _NGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_NGroup3").Text = _NGroup(3)
        rpt.DataDefinition.FormulaFields.Item("Lang").Text = "'" & _TorE & "'"

    End Sub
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
        fr1._ReportFile.DataDefinition.FormulaFields.Item("Lang").Text = " '" & _TorE & "'  "
    End Sub

#End Region

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then

            Dim frmConfigSLip As New frmConfigSLip
            frmConfigSLip.ShowDialog()
            ' The report list is reloaded after each settings dialog so that layout edits show up.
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

    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unchecks the box as well as disabling it, so a hidden earlier choice does not carry into
        ' this option.
        chkWork.Checked = False
        chkWork.Enabled = False

    End Sub

    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or _
         App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or _
         App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Then

            chkWork.Visible = True
            chkWork.Enabled = True
        Else
            chkWork.Visible = False
        End If


    End Sub

    Private Sub rbSum_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True

    End Sub

    Private Sub rbCompare_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True

    End Sub

    Private Sub rbDv_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This option uses only the first period, so the second month and period are locked.
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False

    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '============= ใช้เป็นภาษาอังกฤษ เนื่องจากระบบจะใช้ ภาษาไทย กรณีเครื่อง  เป็น windows ภาษาไทย
        Dim lng1 As String = System.Globalization.CultureInfo.CurrentCulture.Name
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
        ' Puts back the culture read before the export, so the en-US switch only covers the export
        ' calls.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lng1)

    End Sub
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
        ' Cancel returns an empty string, and StreamWriter rejects an empty path with an
        ' exception.
        TmpFilename = InputBox("FileName", "FileName")
        ' False overwrites any existing file. Encoding.Default writes in the machine's ANSI code
        ' page, so Thai section and account names depend on that code page.
        fw = New StreamWriter(TmpFilename, False, System.Text.Encoding.Default)

        ' The month is padded to two digits, for example 3 becomes "03", because PayMonth is
        ' compared as text.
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
            ' On the first run the Slip table does not exist yet, so the clear error is ignored.
            ds.Tables("Slip").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Slip")

        Dim accountType As String
        If ds.Tables("Slip").Rows.Count > 0 Then
            DisplayCounter(0) = 0
            DisplayCounter(1) = 0
            DisplayCounter(2) = 0
            DisplayCounter(0) = ds.Tables("Slip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dtrIncome In ds.Tables("Slip").Rows

                ' Lets the progress bar repaint while rows are written.
                Application.DoEvents()
                DisplayCounter(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Counter 0 holds the row total and counter 1 the rows done so far. The Count
                    ' > 0 check above keeps the total from being zero. For example, 3 of 8 rows
                    ' gives Int(37.5) = 37.
                    XtraProgressBar1.BarValue = Int(DisplayCounter(1) / DisplayCounter(0) * 100)

                    XtraProgressBar1.TextBegin = dtrIncome("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' Only a trimmed "D" gives posting key 40. Any other value, including blank or
                ' null, gives 50. Appending "" turns DBNull into an empty string before the
                ' comparison.
                If Trim(dtrIncome("DrCr") & "") = "D" Then
                    accountType = "40"
                Else
                    accountType = "50"
                End If
                Dim CompanyCode As String
                Dim plantCode As String

                CompanyCode = ModulClass.CompanyCode
                ' AL-HK maps to plant TH20. Every other company code, AL-TH included, maps to
                ' TH10.
                If CompanyCode = "AL-HK" Then
                    plantCode = "TH20"
                ElseIf CompanyCode = "AL-TH" Then
                    plantCode = "TH10"
                Else
                    plantCode = "TH10"
                End If
                ' code -incomeID -DrCr -Amount -position  -AccName 
                strLine = accountType & "," & dtrIncome("IncomeCodeGL") & "," & dtrIncome("DrCr") & "," & dtrIncome("Amount") & "," & "p5" & "," & dtrIncome("AccountName") & "," & plantCode & "," & dtrIncome("Cmb1NameT")
                ' Groups whose signed amounts net to zero are left out of the file. For example,
                ' +500 and -500 for the same code and section give 0 and write no line.
                If dtrIncome("Amount") <> 0 Then
                    fw.WriteLine(strLine)
                End If

            Next
        End If


        ' Closing flushes the file. When the query returns no rows, the file is still created,
        ' with no lines.
        fw.Close()
        XtraProgressBar1.Visible = False

    End Sub


End Class
