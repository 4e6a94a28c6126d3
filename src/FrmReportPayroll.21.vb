Option Compare Text
Imports System.Data.SqlClient
Imports System.Data
Imports System.Text
Imports System.Math
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call opens its own connection and transaction. Errors are only shown in a message box
    ''' and not rethrown, so callers cannot tell that the call failed.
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
    ''' <summary>
    ''' Unlike _GGroup2, this passes empty levels through unchanged and sets no Lang formula. fr is
    ''' late-bound, so the member lookups are resolved only at run time.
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
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dd As New FrmGroupReport
        dd.ShowDialog()
        ' The group table is reloaded so that changes made in the dialog are used by this form.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)

    End Sub
    Private Sub _GGroup()
        cry1.Formulas(3) = "_Group1 ='' & " & _Group(1)
        ' An empty group level takes the nearest filled level above it, so all three formulas
        ' always get a value. For example, "A", "", "C" gives A, A, A. Level 3 is ignored whenever
        ' level 2 is empty.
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

        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)
        ' The language code is sent as a quoted string literal inside the formula text.
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"
    End Sub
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

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rpt_Name = "SlipAllLang" Or rpt_Name = "SlipNewVersion" _
        Or rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่ Then
            Dim frm As New frmConfigSLip()
            frm.ShowDialog()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Then
            Dim frm As New frmConfigPayrollReportSite()
            frm.ShowDialog()
            GetComboReport()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง And ChkCust = "ics" Then
            Dim frm As New frmConfigPayrollReportICS()
            frm.ShowDialog()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง And ChkCust = "prilato" Then
            Dim frm As New frmConfigPayrollReportPRILATO()
            frm.ShowDialog()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            MsgBox("กรุณาตั้งค่า Column การแสดงผลจากหน้าจอกำหนดรายการได้รายการหักของทุกบริษัท")
            ' This form is closed before the income setup screen opens as an MDI child, so the
            ' user reopens the report after setting columns there.
            Me.Close()
            Dim frmM As New frmConfigIncome()
            frmM.MdiParent = FMain
            frmM.Show()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง And ChkCust = "evlerix" And ChkModify.Checked = True Then
            Dim frm As New frmConfigPayrollReport_AllCom()
            frm.chkAllcom = ChkModify.Checked
            frm.ShowDialog()
            GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง And ChkCust = "valdaro" And ChkModify.Checked Then
            Dim frm As New frmConfigPayrollReportPRILATO()
            frm.ShowDialog()
            GetComboReport()
        Else
            Dim frm As New frmConfigPayrollReport()
            frm.ShowDialog()
            GetComboReport()
        End If

    End Sub

    Private Sub rdbTaxX_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ChkCust = "van" And rpt_Name = "รายงาน Job Cost" Then
            chkWork.Visible = True
            chkWork.Enabled = True
            chkWork.Text = "แสดงรายชื่อพนักงาน"
        Else
            chkWork.Checked = False
            chkWork.Enabled = False
        End If

        If ChkCust = "kp" Then
            GroupBox10.Enabled = True
        End If
    End Sub

    Private Sub rdbTaxA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or
                 App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ _
                  Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย _
                  Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Then
            chkWork.Visible = True

            chkWork.Enabled = True
            If ChkCust = "oblemex" Then
                chkWork.Checked = True
            End If
            ' For this customer and report, the checkbox shown above is hidden again.
            If ChkCust = "cyretix" And rpt_Name = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส" Then
                chkWork.Visible = False
            End If
            chkWork.Text = "แสดงจำนวนวันทำงาน"
        Else
            chkWork.Visible = False
            chkWork.Text = "แสดงจำนวนวันทำงาน"
        End If
        If ChkCust = "kp" Then
            GroupBox10.Enabled = False
        End If

    End Sub

    Private Sub rdbSumP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Then
            chkWork.Visible = True
            chkWork.Enabled = True
            chkWork.Text = "แสดงข้อมูลส่วนบริษัท"
        Else
            chkWork.Visible = False
            chkWork.Text = "แสดงข้อมูลส่วนบริษัท"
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
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim digitLang As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Under th-TH the default calendar is the Thai Buddhist one, so years and numbers would
        ' format differently. The export runs under en-US, and the culture saved in digitLang is
        ' put back afterwards.
        If digitLang = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If

        Select Case rpt_Name
            Case "CalAccident"
                Call Cal_CalAccident()
            Case "PayAccident"
                Call Cal_PayAccident()
            Case Else
                If rpt_Name = "SlipAllLang" Then
                    Dim frm1 As New frmSetLangSlip3
                    frm1.ShowDialog()
                Else
                    If rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
                        If MsgBox("ต้องการแสดงคำนำหน้าชื่อหรือไม่", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                            innital = "Y"
                        Else
                            innital = "N"
                        End If
                        ExportExcel_NetPay()
                    ElseIf rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
                        If chkSection.Checked = True Then
                            ExportCSVSection()
                        Else
                            ExportCSV()
                        End If
                    ElseIf ChkCust = "selraria" And ChkModify.Checked Then
                        ExportExcel_PayrollReport_SelraRia_New()
                    ElseIf ChkCust = "galvaro" And ChkModify.Checked Then
                        ExportExcel_PayrollReport_Galvaro_New()
                    ElseIf ChkCust = "taldevex" And ChkModify.Checked Then
                        getreport()
                        GetheadCollumn()
                        ' This forces en-US even when the starting culture was not th-TH, so
                        ' taldevex_Detail always formats with en-US.
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        taldevex_Detail()
                    ElseIf ChkCust = "velroren" And chkold.Checked Then
                        ExportExcel_Loan_Velroren()
                    Else

                        Dim err As Boolean = False
                        Try
                            If Not err Then ExportExcel_PayrollReport3()

                        Catch ex As Exception
                            err = True
                        End Try
                        ' A failure anywhere in ExportExcel_PayrollReport3 is swallowed and
                        ' ExportExcel_PayrollReport3_New runs instead, even if the first export
                        ' had already done part of its work.
                        If err Then ExportExcel_PayrollReport3_New()
                    End If

                    ' This restores the culture captured at the start, which also undoes the
                    ' switch made in the taldevex branch.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(digitLang)
                End If
        End Select

    End Sub
    Private Sub ExportCSVSection()
        Dim conn As New Mydata(adoConn)
        Dim dr As DataRow
        Dim dsLocal As New DataSet
        Dim daLocal As Mydata
        daLocal = New Mydata(adoConn)
        Dim ds2 As New DataSet

        Dim _path As String
        Dim objWriter As System.IO.StreamWriter
        _path = InputBox("FileName", "FileName")

        ' The file is overwritten rather than appended to, and it is written in the system ANSI
        ' code page. If Cancel returns an empty name, the StreamWriter constructor throws.
        objWriter = New System.IO.StreamWriter(_path, False, System.Text.Encoding.Default)

        ' PayMonth is compared as text, so a month of 3 becomes "03".
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text
        Wh = _Wh()

        ' There is one row per section name, GL account and DrCr. Amounts are signed by
        ' IncomeTypeNum before summing. Accounts coded '00000000' are left out of the file.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount * IncomeTypeNum) AS Amount, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PNM_Cmb1.Cmb1NameT," & _
                    "                 PR_ConfigIncome.DrCr FROM         PRT_Payment INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                   " WHERE PNT_Person.companyID = " & CompanyID & " and      (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') " & _
                   "AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  AND (PR_ConfigIncome.IncomeCodeGL <> '00000000')" & _
                   " GROUP BY PNM_Cmb1.Cmb1NameT, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PR_ConfigIncome.DrCr"

        ' Clear throws when the "Slip" table does not exist yet, which happens on the first run,
        ' so that error is ignored.
        Try : ds.Tables("Slip").Clear() : Catch ex As Exception : End Try
        da.GetDataset(ds, sqlStr, "Slip")

        ' n(0) holds the row count and n(1) the number of rows processed so far.
        Dim n(2) As Long
        ' With no matching rows the file is still created, but it stays empty.
        If ds.Tables("Slip").Rows.Count > 0 Then
            n(0) = 0 : n(1) = 0 : n(2) = 0
            n(0) = ds.Tables("Slip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0


            For Each dr In ds.Tables("Slip").Rows

                ' This lets the progress bar repaint while the rows are written.
                Application.DoEvents()

                n(1) = n(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' This is the percentage of rows done. For example, 3 of 12 rows gives
                    ' Int(0.25 * 100) = 25. The BarMax check stops updates once the bar is full.
                    XtraProgressBar1.BarValue = Int((n(1) / n(0)) * 100)
                    XtraProgressBar1.TextBegin = dr("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If


                Dim txtComCode As String
                Dim _Dr As String

                ' Debit rows get posting key 40 and every other value gets 50, including a blank
                ' or null DrCr. Appending "" turns DBNull into an empty string before Trim.
                If Trim(dr("DrCr") & "") = "D" Then
                    _Dr = "40"
                Else
                    _Dr = "50"
                End If

                Select Case CompanyCode
                    Case "AL-HK"
                        txtComCode = "TH20"

                    Case "AL-TH"
                        txtComCode = "TH10"

                    Case Else
                        txtComCode = "TH10"
                End Select


                Dim txt As String
                ' The Amount field is formatted with the current culture, which Button5_Click sets
                ' to en-US when it starts under th-TH.
                txt = _Dr & "," & dr("IncomeCodeGL") & "," & dr("DrCr") & "," & dr("Amount") & "," & "p5" & "," & dr("AccountName") & "," & "TH10" & "," & dr("Cmb1NameT")
                ' Totals that net to zero are not written, so an account can be missing from a
                ' section's lines.
                If dr("Amount") <> 0 Then
                    objWriter.WriteLine(txt)
                End If

            Next
        End If
        objWriter.Close()
        XtraProgressBar1.Visible = False

    End Sub


End Class
