' Fills Crystal Reports grouping and language formulas from the form's group arrays, opens the
' report configuration dialogs, enables or hides option controls by report choice, and exports
' report data to Excel or CSV. The arrays _Group, _NGroup and _SGroup are read at indexes up to 3,
' so they must hold at least four elements before Group_, _GGroup or _GGroup2 run. Button5_Click
' picks an export routine by rpt_Name, and ExportCSVSection writes summed GL amounts per section.
' Option Compare Text makes every string comparison here case-insensitive, including the
' CompanyCode cases.
Option Compare Text

Imports System.Text
Imports System.Drawing.Printing
Imports System.IO
Imports System
Imports System.Threading
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Group names read at indexes 1 to 3; index 0 is not read in these methods.
    ''' </summary>
    Dim _Group As String()
    Dim _NGroup As Integer()
    Dim _SGroup As Integer()
    ''' <summary>
    ''' Language value written into the Lang formula between single quotes.
    ''' </summary>
    Dim _TorE As String

    Friend WithEvents chkWork As System.Windows.Forms.CheckBox
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkSection As System.Windows.Forms.CheckBox

#Region " Report Section "

    ''' <summary>
    ''' Runs TmpSql through the shared cExecute and cmdsqlStr fields. Transaction is called before
    ''' ExecuteNonQuery, errors only show a message box, and the Finally block closes the connection
    ''' on success and on failure.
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
    ''' fr is untyped, so the member calls are late-bound. Unlike _GGroup2, this copies all three
    ''' groups as they are and does not fill empty ones.
    ''' </summary>
    Sub Group_(ByVal fr)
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
        Dim rptg As New FrmGroupReport
        rptg.ShowDialog()
        ' After the dialog closes, the group report table is reloaded so the form sees any changes
        ' made in it.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub

    ''' <summary>
    ''' Fills cry1.Formulas slots 3 to 11. The group value follows the empty literal as unquoted
    ''' formula text. An empty group takes the one before it: with groups "A", "", "X", both _Group2
    ''' and _Group3 become "A" and "X" is ignored.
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
        ' The integer settings are concatenated as plain numbers, so the report reads them as
        ' numeric formulas.
        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"
    End Sub
    ''' <summary>
    ''' Applies the same fallback as _GGroup, but writes the text straight into fr1's report formula
    ''' fields instead of the cry1 formula slots.
    ''' </summary>
    Sub _GGroup2()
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
        ' Lang is wrapped in single quotes, with padding spaces, so the report sees it as a string
        ' literal.
        fr1._ReportFile.DataDefinition.FormulaFields.Item("Lang").Text = " '" & _TorE & "'  "
    End Sub
    ''' <summary>
    ''' Each special report kind opens its own configuration dialog and then returns early, so the
    ''' general frmConfigPayrollReport opens only for other reports. GetComboReport refreshes the
    ''' report list after every dialog.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่ Then
            Dim rptg As New frmConfigSLip
            rptg.ShowDialog()
            GetComboReport()
            Exit Sub
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            Dim rptg As New frmConfigPayrollReportSite
            rptg.ShowDialog()
            GetComboReport()
            Exit Sub
        End If
        Dim rptg2 As New frmConfigPayrollReport
        rptg2.ShowDialog()
        GetComboReport()
    End Sub

    ''' <summary>
    ''' Choosing Tax X clears chkWork and disables it, so a checked state cannot carry into that
    ''' mode.
    ''' </summary>
    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxX.CheckedChanged
        chkWork.Checked = False
        chkWork.Enabled = False
    End Sub
    ''' <summary>
    ''' chkWork is shown and enabled only for the three listed report kinds. Otherwise it is hidden,
    ''' with its Checked and Enabled state left as it was.
    ''' </summary>
    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxA.CheckedChanged
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่ Or rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล _
            Or rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Then
            chkWork.Visible = True
            chkWork.Enabled = True
        Else
            chkWork.Visible = False
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Sum and compare modes need a second period and month, so those pickers are enabled.
    ''' </summary>
    Private Sub rbSum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSum.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub

    Private Sub rbCompare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCompare.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub

    ''' <summary>
    ''' Dv mode uses one period, so the second pickers are disabled.
    ''' </summary>
    Private Sub rbDv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDv.Click
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The culture is switched from th-TH to en-US for the export and restored at the end. The
        ' restore is in a Finally block, so it also runs when an export throws.
        Dim CTM As String = Globalization.CultureInfo.CurrentCulture.Name
        If CTM = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If

        Try
        ' Bank remittance goes to the net-pay Excel export, the new self-built slip report goes to
        ' CSV, and every other report uses ExportExcel_PayrollReport3.
        If rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
            ExportExcel_NetPay()
        ElseIf rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่ Then
            ' chkSection decides between the per-section CSV and the plain CSV export.
            If chkSection.Checked Then
                ExportCSVSection()
            Else
                ExportCSV()
            End If
        Else
            ExportExcel_PayrollReport3()
        End If

        Finally
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CTM)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a file path and cancels on a blank entry. It then writes one CSV line per section,
    ''' GL code and Dr/Cr group with a nonzero summed amount.
    ''' </summary>
    Private Sub ExportCSVSection()

        Dim objConnExec As New Mydata(adoConn)
        Dim ds_Ex As New DataSet
        Dim objConnExec2 As New Mydata(adoConn)
        Dim dk2 As New DataSet
        Dim dr As DataRow
        Dim dr2 As DataRow
        Dim U As String
        Dim swCSV As StreamWriter
        Dim CSVFile As String
        Dim i As Integer
        Dim NameBR As String

        Dim CountRow(2) As Long
        Dim TDC As String
        CSVFile = InputBox("FileName", "FileName")
        If Trim(CSVFile) = "" Then Exit Sub

        ' The file is overwritten, not appended to, and uses the system default encoding. It is
        ' opened before the Try, so the Finally block can always close it.
        swCSV = New StreamWriter(CSVFile, False, System.Text.Encoding.Default)
        Try

        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text

        Wh = _Wh()

        ' Amount times IncomeTypeNum is summed per section and GL account for the chosen year,
        ' month and period. Rows with GL code '00000000' are left out.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount * IncomeTypeNum) AS Amount, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PNM_Cmb1.Cmb1NameT,                 PR_ConfigIncome.DrCr" & _
        " FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID WHERE PNT_Person.companyID = " & CompanyID & ""
        sqlStr = sqlStr & " and      (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY.Replace("'", "''") & "') AND (PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' )  AND (PR_ConfigIncome.IncomeCodeGL <> '00000000') GROUP BY PNM_Cmb1.Cmb1NameT, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PR_ConfigIncome.DrCr"
        Try
            ' Clearing a missing Slip table throws, and that is ignored, so the first run also
            ' works.
            ds.Tables("Slip").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Slip")
        If ds.Tables("Slip").Rows.Count > 0 Then
            CountRow(0) = 0
            CountRow(1) = 0
            CountRow(2) = 0
            CountRow(0) = ds.Tables("Slip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dr In ds.Tables("Slip").Rows
                Application.DoEvents()
                CountRow(1) = CountRow(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The bar shows percent done. For example, the 3rd of 4 rows gives Int(3 / 4 *
                    ' 100) = 75.
                    XtraProgressBar1.BarValue = Int(CountRow(1) / CountRow(0) * 100)
                    XtraProgressBar1.TextBegin = dr("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' Debit rows get posting key 40. Any other value, including blank, gets 50.
                TDC = If(Trim(dr("DrCr") & "") = "D", "40", "50")
                ' AL-HK maps to TH20. Every other company code, including AL-TH, maps to TH10.
                Select Case CompanyCode
                    Case "AL-HK"
                        NameBR = "TH20"
                    Case "AL-TH"
                        NameBR = "TH10"
                    Case Else
                        NameBR = "TH10"
                End Select
                ' Columns are posting key, GL code, Dr/Cr, amount, "p5", account name, branch code and
                ' section name.
                U = TDC & "," & (dr("IncomeCodeGL")) & "," & (dr("DrCr")) & "," & (dr("Amount")) & "," & "p5" & "," & (dr("AccountName")) & "," & NameBR & "," & (dr("Cmb1NameT"))
                ' Groups whose signed amounts cancel to zero are not written.
                If dr("Amount") <> 0 Then
                    swCSV.WriteLine(U)
                End If
            Next
        End If

        Finally
            swCSV.Close()
        End Try
        XtraProgressBar1.Visible = False
    End Sub

End Class
