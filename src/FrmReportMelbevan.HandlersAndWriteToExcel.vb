' Event handlers and report helpers for a payroll report form. Buttons open configuration dialogs
' and then refresh the report-layout combo, and radio buttons switch dependent controls on or off.
' Grouping settings held in the _Group, _NGroup, _SGroup and _TorE fields are pushed into Crystal
' Reports formula fields, either through cry1.Formulas or through the loaded report of fr1.
' Button5 exports one report kind to a new Excel workbook: it queries pay rows joined to employee
' guarantee details, filters them by date range, bank choice and shared WHERE fragments, and
' writes one sheet row per result row while a progress bar tracks the loop. Option Compare Text
' makes string comparisons here, such as the empty-group checks and the culture-name test,
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GotXtraCC
Imports Janus.Windows.GridEX
Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grouping arrays are read by index 1 to 3 only, so element 0 is never used; _SGroup is read
    ''' only at 2 and 3.
    ''' </summary>
    Dim _Group(3) As String
    Dim _NGroup(3) As Integer
    Dim _SGroup(3) As Integer
    ''' <summary>
    ''' Sent to the report as the Lang formula, wrapped in single quotes so the report sees it as a
    ''' string literal.
    ''' </summary>
    Dim _TorE As String

    ''' <summary>
    ''' Only element 1 is read here; it is appended as the very last fragment of the Excel export
    ''' query.
    ''' </summary>
    Dim GroupOrderby(3) As String
    ''' <summary>
    ''' The report viewer whose loaded _ReportFile receives formula values in _GGroup2.
    ''' </summary>
    Dim fr1 As New FrmReportView
    ''' <summary>
    ''' Written into cell I1 of the exported sheet as the heading line.
    ''' </summary>
    Dim TmpCompanyName As String

    Friend WithEvents chkWork As System.Windows.Forms.CheckBox
    Friend WithEvents rbAccAll As System.Windows.Forms.RadioButton


    ''' <summary>
    ''' Runs one non-query statement through the shared cExecute object and shows any error in a
    ''' message box instead of rethrowing it. Finally closes the connection on both the success path
    ''' and the error path.
    ''' </summary>
    Public Sub Exec(ByVal TmpSql As String)
        Try
            cExecute = New connExecute("")
            cmdsqlStr = TmpSql
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' Transaction is started after cmdConnection, so the connection must exist before it
            ' is called.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If cExecute IsNot Nothing Then cExecute.close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grouping values as they stand into the formula fields of any form exposing
    ''' _ReportFile. Unlike _GGroup2, it applies no fallback for empty groups and does not set
    ''' _SGroup1 or Lang.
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
        Dim fr As New FrmGroupReport
        fr.ShowDialog()
        ' Reloads the group table into ds_Table/da_Table only after the modal dialog closes, so
        ' edits made there are picked up.
        Call LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub
    ''' <summary>
    ''' Builds formulas 3 to 11 of cry1 and fills empty lower groups from the level above. Example:
    ''' with _Group(1)="A", _Group(2)="B" and _Group(3)="", the formulas receive A, B and B; with
    ''' _Group(2)="", all three receive A.
    ''' </summary>
    Private Sub _GGroup()
        cry1.Formulas(3) = "_Group1 ='' & " + _Group(1)

        If _Group(2) = "" Then
            cry1.Formulas(4) = "_Group2 ='' & " + _Group(1)
            cry1.Formulas(5) = "_Group3 ='' & " + _Group(1)
        Else
            cry1.Formulas(4) = "_Group2 ='' & " + _Group(2)
            If _Group(3) = "" Then
                cry1.Formulas(5) = "_Group3 ='' & " + _Group(2)
            Else
                cry1.Formulas(5) = "_Group3 ='' & " + _Group(3)
            End If
        End If

        cry1.Formulas(6) = "_SGroup2=" + CStr(_SGroup(2))
        cry1.Formulas(7) = "_SGroup3 =" + CStr(_SGroup(3))

        cry1.Formulas(8) = "_NGroup1 =" + CStr(_NGroup(1))
        cry1.Formulas(9) = "_NGroup2 =" + CStr(_NGroup(2))
        cry1.Formulas(10) = "_NGroup3 =" + CStr(_NGroup(3))

        cry1.Formulas(11) = "Lang= '" + _TorE + "'"

    End Sub
    ''' <summary>
    ''' Same fallback rules as _GGroup, but written straight into fr1's report definition by
    ''' formula-field name, so fr1 must already have a report loaded.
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

        fr1._ReportFile.DataDefinition.FormulaFields.Item("_SGroup2").Text = CStr(_SGroup(2))
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_SGroup3").Text = CStr(_SGroup(3))

        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup1").Text = CStr(_NGroup(1))
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup2").Text = CStr(_NGroup(2))
        fr1._ReportFile.DataDefinition.FormulaFields.Item("_NGroup3").Text = CStr(_NGroup(3))

        ' Lang gets the language code inside single quotes with surrounding spaces, for example T
        ' becomes " 'T'  ".
        fr1._ReportFile.DataDefinition.FormulaFields.Item("Lang").Text = " '" + _TorE + "'  "

    End Sub


    ''' <summary>
    ''' Each report kind has its own configuration dialog; GetComboReport runs after whichever
    ''' dialog closes so the combo lists any layouts added or changed there.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
            Dim f As New frmConfigSLip
            f.ShowDialog()
            Call GetComboReport()
        ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Then
            Dim f As New frmConfigPayrollReportSite
            f.ShowDialog()
            Call GetComboReport()
        Else
            Dim f As New frmConfigPayrollReport
            f.ShowDialog()
            Call GetComboReport()
        End If

    End Sub

    ''' <summary>
    ''' Choosing rdbTaxX both unchecks and disables chkWork, so its value cannot carry into that
    ''' mode.
    ''' </summary>
    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxX.CheckedChanged
        chkWork.Checked = False
        chkWork.Enabled = False
    End Sub
    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxA.CheckedChanged

        ' chkWork is shown and enabled only for these three report kinds. Otherwise it is hidden,
        ' but its Enabled and Checked states are left unchanged.
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or App.rptName = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Then
            chkWork.Visible = True
            chkWork.Enabled = True
        Else
            chkWork.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Summary and compare modes need a second period, so its period and month selectors are
    ''' enabled; rbDv disables them.
    ''' </summary>
    Private Sub rbSum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSum.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub

    Private Sub rbCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCompare.Click
        cmbPeriod2.Enabled = True
        MccMonth2.Enabled = True
    End Sub

    Private Sub rbDv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDv.Click
        cmbPeriod2.Enabled = False
        MccMonth2.Enabled = False
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim language As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Under th-TH, .NET formats dates with the Thai Buddhist calendar. Switching to en-US
        ' keeps ConvertDate and Format on Gregorian years during the export.
        If language = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If

        If rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน Then
            WriteToExcel()
        End If


        ' The culture captured at the start is put back; this line is reached because WriteToExcel
        ' handles its own exceptions.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(language)
    End Sub
    ''' <summary>
    ''' Queries guarantee deductions, opens a new Excel workbook and fills sheet1. The company name
    ''' goes in I1, the title with the date range in D2, headers in row 4, and data from row 6
    ''' onward. Excel is only made visible at the end; nothing is saved to disk.
    ''' </summary>
    Private Sub WriteToExcel()

        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim newsheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim Rng As Microsoft.Office.Interop.Excel.Range
        Dim newbook As Microsoft.Office.Interop.Excel.Workbook
        Dim ds As New DataSet
        Dim da1 As New Mydata(adoConn)
        Dim ds1 As New DataSet
        Dim _Count(2) As Long
        Dim dr_ As DataRow
        Dim ChkBank As String
        Dim dateW As String
        Dim _where As String

        Try
            ChkBank = ""
            ' Bank filter: the all-accounts option adds nothing, rbAcc keeps rows paid to a bank
            ' (ToBank = 1), optionally narrowed to the typed bank name with quotes doubled, and
            ' any other choice keeps ToBank = 0.
            If rbAccAll.Checked = True Then
                ChkBank = ""
            ElseIf rbAcc.Checked = True Then
                ChkBank = " and ToBank = 1 "
                If mccBankBame.Text <> "" Then
                    ChkBank += " and BankName = '" & Replace(mccBankBame.Text, "'", "''") & "' "
                End If
            Else
                ChkBank = " and ToBank = 0 "
            End If
            _where = _Wh()
            ' Both PayDate bounds are inclusive, and only rows with PayStatus 'N' are kept.
            dateW = " and PayDate >= '" & ConvertDate(clcSLDate.Value) & "' and PayDate <= '" & ConvertDate(clcELDate.Value) & "'  and PayStatus = 'N'  "


            ' The inner joins keep only people who have both a guarantee record and its detail
            ' rows, so each detail row yields its own output line. The outer RIGHT JOIN keeps rows
            ' whose person has no Cmb5 entry.
            sqlStr = " Select PNT_Person.PersonCode, PNM_Initial.InitialT +' ' + PNT_Person.FnameT +'  ' + PNT_Person.LnameT as Name " & _
                           " , WFP_GuaranteeEmp.Bankname,    WFP_GuaranteeEmp.Accno, WFP_GuaranteeEmpDetail.PayAmountDetail" & _
                " FROM         PNM_Cmb5 RIGHT OUTER JOIN      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN         PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN         COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN      WFP_GuaranteeEmp ON PRT_DataPay.PersonID = WFP_GuaranteeEmp.PersonID INNER JOIN      WFP_GuaranteeEmpDetail ON WFP_GuaranteeEmp.GuaranteeID = WFP_GuaranteeEmpDetail.GuaranteeID LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN          PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN           PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID " & _
                " Where  " & WhereUser & WhereCompany & WhereChkDelete1 & WherePersonStatus1 & _
                _where & dateW & ChkBank & GroupOrderby(1)


            ' ds1 is created fresh in this method, so the clear attempt is wrapped so that its
            ' failure is ignored.
            Try
                ds1.Tables("ExcelMelbevan").Clear()
            Catch ex As Exception

            End Try

            da1.GetDataset(ds1, sqlStr, "ExcelMelbevan")

            newbook = ExcelApp.Workbooks.Add
            newsheet = newbook.Worksheets("sheet1")
            '*******************************************************************************

            Dim rowCount As Integer = ds1.Tables("ExcelMelbevan").Rows.Count


            ' Cells are addressed relative to A1 through this range, so Cells(4, 1) is A4 and
            ' Cells(2, 4) is D2.
            Rng = newsheet.Range("A1", "R" & Math.Max(rowCount, 1))
            Rng.Cells(1, 9).value = TmpCompanyName
            Rng.Cells(2, 4).value = "รายงานแสดงการหักเงินค้ำประกัน   ( " & Format(clcSLDate.Value, "dd/MM/yyyy") & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "

            Rng.Cells(4, 1).value = "รหัสพนักงาน"
            Rng.Cells(4, 2).value = "ชื่อ - นามสกุล"
            Rng.Cells(4, 3).value = "ชื่อธนาคาร"
            Rng.Cells(4, 4).value = "เลขที่บัญชี"
            Rng.Cells(4, 5).value = "หักประกัน"

            ' ir is incremented before each write, so the first data row is 6 and row 5 stays
            ' blank.
            Dim ir As Integer = 5
            Dim iCol As Integer = 1
            Dim CountWorks As Integer
            _Count(0) = 0
            _Count(1) = 0
            _Count(2) = 0
            _Count(0) = ds1.Tables("ExcelMelbevan").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            CountWorks = 0
            ' DoEvents lets the progress bar repaint during the loop. The bar shows the percentage
            ' of rows processed, for example row 3 of 12 gives Int(3 / 12 * 100) = 25, and it
            ' stops updating once BarValue reaches BarMax. With zero rows the loop body never
            ' runs.
            For Each dr_ In ds1.Tables("ExcelMelbevan").Rows
                Application.DoEvents()
                _Count(1) = _Count(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(_Count(1) / _Count(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr_.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ir = ir + 1
                CountWorks = CountWorks + 1


                ' Columns A to E match the five headers written in row 4.
                Rng.Cells(ir, 1).value = dr_.Item("PersonCode")
                Rng.Cells(ir, 2).value = dr_.Item("Name")
                Rng.Cells(ir, 3).value = dr_.Item("BankName")
                Rng.Cells(ir, 4).value = dr_.Item("Accno")
                Rng.Cells(ir, 5).value = dr_.Item("PayAmountDetail")



            Next
            ' The workbook is handed to the user in the visible Excel window and the progress bar
            ' is hidden again.
            ExcelApp.Visible = True
            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' Any failure in querying or writing ends the export with a message; rows already
            ' written stay in the hidden workbook.
            MsgBox(Err.Description)

        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Public Sub GetComboReport()
        ' Loads the layouts that MccConfigReport offers for the current report kind and binds them
        ' under the table name MccReport.
        Dim Mydata As New Mydata(adoConn)
        Dim ds As New DataSet
        ds.Clear()
        ' The listed report kinds use layouts of ReportType 0, and every other kind uses
        ' ReportType 1. In both cases a layout matches if it belongs to the current company or has
        ' no company at all.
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

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
End Class
