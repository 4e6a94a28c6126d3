' Partial form code that pushes report grouping settings into report formulas, opens configuration
' dialogs, runs SQL and exports per-period GL payment totals to a CSV file. The _Group, _NGroup,
' _SGroup and _TorE fields are shared state: _GGroup writes them into cry1's formula slots, while
' _GGroup2 and Group_ write them into a report document's formula fields, so they must be filled
' before either is called. After each configuration dialog closes, GetComboReport reloads the
' report list so changes appear. Option Compare Text makes every string comparison here
' case-insensitive, including the "D", "th-TH" and company-code checks.
Option Compare Text
Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared with upper bound 3, so indices 0 to 3 exist; the code here reads only indices 1 to
    ''' 3, one per grouping level.
    ''' </summary>
    Dim _Group(3) As String
    Dim _NGroup(3) As Integer
    Dim _SGroup(3) As Integer

    Dim _TorE As String
    ''' <summary>
    ''' _GGroup2 writes into this viewer's _ReportFile, so a report must already be loaded into it
    ''' before that call.
    ''' </summary>
    Dim fr1 As New FrmReportView

    ''' <summary>
    ''' Runs one non-query statement inside a transaction; any error is shown in a message box
    ''' rather than rethrown, and the connection is closed in Finally whether or not the statement
    ''' fails.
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
            MsgBox(ex.Message)
        Finally
            If cExecute IsNot Nothing Then cExecute.close()
        End Try
    End Sub
    ''' <summary>
    ''' fr is untyped and bound late, so any object exposing _ReportFile works; unlike _GGroup2,
    ''' empty group names are written as they are, with no fallback to a higher level, and the
    ''' integers are converted to formula text implicitly.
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
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Command As New FrmGroupReport
        Command.ShowDialog()
        ' The group table is reloaded only after the modal dialog closes, so edits made in it are
        ' picked up.
        Call LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub

    ''' <summary>
    ''' An empty level inherits the level above it, e.g. _Group(1)="A", _Group(2)="B", _Group(3)=""
    ''' gives _Group1=A, _Group2=B, _Group3=B; if _Group(2) is empty, both lower levels become A
    ''' regardless of _Group(3).
    ''' </summary>
    Private Sub _GGroup()
        cry1.Formulas(3) = "_Group1 ='' & " & _Group(1)
        If _Group(2) = "" Then
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(1)
            cry1.Formulas(5) = "_Group3 ='' & " & _Group(1)
        Else
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(2)
            If _Group(3) = "" Then
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(2)
            Else
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(3)
            End If
        End If
        ' The counts are appended unquoted, so the formula receives them as numbers.
        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)

        ' The language flag is wrapped in single quotes so the formula receives it as a string
        ' literal.
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"
    End Sub
    ''' <summary>
    ''' Applies the same fallback as _GGroup, but writes to fr1's formula fields; the Lang value
    ''' gets a leading space and trailing spaces around the quoted flag.
    ''' </summary>
    Public Sub _GGroup2()
        fr1._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        If _Group(2) = "" Then
            fr1._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(1)
            fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(1)
        Else
            fr1._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
            If _Group(3) = "" Then
                fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(2)
            Else
                fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)
            End If
        End If
        fr1._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)
        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
        fr1._ReportFile.DataDefinition.FormulaFields("Lang").Text = " '" & _TorE & "'  "
    End Sub

    ''' <summary>
    ''' Chooses the configuration dialog by report kind; every branch refreshes the report combo
    ''' afterwards.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
            Dim Cmd As New frmConfigSLip
            Cmd.ShowDialog()
            Call GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            Dim Cmd As New frmConfigPayrollReportSite
            Cmd.ShowDialog()
            Call GetComboReport()
        Else
            Dim Cmd As New frmConfigPayrollReport
            Cmd.ShowDialog()
            Call GetComboReport()
        End If
    End Sub

    ''' <summary>
    ''' Sum and compare modes need a second period and month, so those inputs are enabled here and
    ''' disabled by rbDv.
    ''' </summary>
    Private Sub rbSum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub
    Private Sub rbCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub

    Private Sub rbDv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim tmpCultureName = CultureInfo.CurrentCulture.Name
        ' Only a th-TH culture is swapped for en-US during the export, which keeps the default
        ' Thai Buddhist calendar and Thai formatting out of exported values; the saved culture
        ' name is restored afterwards.
        If tmpCultureName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' Bank and self-built slip reports produce no export here; every other report kind goes to
        ' ExportExcel_PayrollReport3.
        If rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then

        ElseIf rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then

        Else
            ExportExcel_PayrollReport3()
        End If
        Thread.CurrentThread.CurrentCulture = New CultureInfo(tmpCultureName)
    End Sub

    Private Sub ExportCSVSection()

        Dim daLocal As New Mydata(adoConn)
        Dim dr As DataRow
        Dim dsLocal As New DataSet
        Dim da_t As New Mydata(adoConn)
        Dim ds_t As New DataSet

        ' A blank or cancelled name ends the export before any file is created; an existing file
        ' is overwritten using the system default encoding.
        Dim SelectFileName As String = InputBox("FileName", "FileName")
        If Trim(SelectFileName) = "" Then Exit Sub
        Dim sw As New StreamWriter(SelectFileName, False, System.Text.Encoding.Default)
        Try

        ' The month is left-padded to two digits, e.g. 3 becomes "03", to match the stored
        ' PayMonth text.
        TMM = Trim(mccMonth.Value).PadLeft(2, "0"c)
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text

        Wh = _Wh()
        ' Sums Amount times IncomeTypeNum per Cmb1 name, GL code, account and DrCr for the
        ' selected company, year, month and period, leaving out GL code 00000000; quotes in the
        ' text values are doubled.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount * IncomeTypeNum) AS Amount, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PNM_Cmb1.Cmb1NameT,                 PR_ConfigIncome.DrCr FROM         PRT_Payment INNER JOIN                      " &
                             "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " &
                             "PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      " &
                             "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID WHERE PNT_Person.companyID = " & CompanyID & " and     " &
                         " (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY.Replace("'", "''") & "') AND (PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' )  AND " &
                         "(PR_ConfigIncome.IncomeCodeGL <> '00000000') GROUP BY PNM_Cmb1.Cmb1NameT, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PR_ConfigIncome.DrCr"

        Try
            ' On the first run the Slip table does not exist yet, so the Clear call fails and the
            ' empty Catch lets GetDataset create it.
            ds.Tables("Slip").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "Slip")

        If ds.Tables("Slip").Rows.Count > 0 Then
            ' Slot 0 holds the row total and slot 1 the rows processed; slot 2 is never changed.
            Dim tmpL(2) As Long

            tmpL(0) = 0
            tmpL(1) = 0
            tmpL(2) = 0
            tmpL(0) = ds.Tables("Slip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dr In ds.Tables("Slip").Rows
                Application.DoEvents()
                tmpL(1) = tmpL(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percent done is truncated, e.g. 3 of 8 rows gives Int(37.5) = 37.
                    XtraProgressBar1.BarValue = Int(tmpL(1) / tmpL(0) * 100)
                    XtraProgressBar1.TextBegin = dr("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                Dim tmptype As String
                ' A DrCr of "D" or "d" gives type 40; anything else, including blank, gives 50.
                If Trim(dr("DrCr") & "") = "D" Then
                    tmptype = "40"
                Else
                    tmptype = "50"
                End If
                Dim tmpBankCode As String

                ' "AL-HK" maps to TH20; every other company code, matched case-insensitively, maps
                ' to TH10.
                Select Case CompanyCode
                    Case "AL-HK"
                        tmpBankCode = "TH20"
                    Case "AL-TH"
                        tmpBankCode = "TH10"
                    Case Else
                        tmpBankCode = "TH10"
                End Select
                ' Fields are joined with bare commas and no quoting, in the order type, GL code,
                ' DrCr, amount, the literal p5, account name, bank code and Cmb1 name.
                Dim DataOut As String = tmptype & "," & dr("IncomeCodeGL") & "," & dr("DrCr") & "," & dr("Amount") & "," & "p5" & "," & dr("AccountName") & "," & tmpBankCode & "," & dr("Cmb1NameT")
                ' Groups whose summed amount is zero are not written.
                If dr("Amount") <> 0 Then
                    sw.WriteLine(DataOut)
                End If
            Next

        End If
        Finally
            ' The writer is closed even when the query or the loop throws.
            sw.Close()
        End Try
        XtraProgressBar1.Visible = False
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Public Sub GetComboReport()
        ' The listed self-built payroll report kinds load configurations with ReportType 0 and all
        ' others load ReportType 1; both include rows for this company and rows whose CompanyID is
        ' null, and the result is bound to MccConfigReport as table MccReport.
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
        MccConfigReport.SetDataBinding(ds, "MccReport")
    End Sub
End Class
