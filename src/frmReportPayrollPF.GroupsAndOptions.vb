' Pushes the chosen report grouping into report formula fields, opens setup dialogs and reloads
' the list of report configurations, and switches option controls as the radio buttons change. The
' _Group, _SGroup and _NGroup arrays are read only at indices 1 to 3, so they must be filled
' before Group_, _GGroup or _GGroup2 runs. _GGroup writes formulas to cry1, while Group_ and
' _GGroup2 write to the formula fields of a report view's _ReportFile. Option Compare Text makes
' every string "=" here, including the rpt_Name tests and the "" checks, compare as text rather
' than as binary.
Option Compare Text

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Imports System.Globalization

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rdbTaxX clears and disables this box; rdbTaxA shows it only for three report kinds.
    ''' </summary>
    Friend WithEvents chkWork As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' Group names for levels 1 to 3; an empty name at level 2 or 3 makes _GGroup and _GGroup2
    ''' repeat the level above.
    ''' </summary>
    Private _Group() As String
    Private _NGroup() As Integer
    Private _SGroup() As Integer
    Public rpt_Name As String
    ''' <summary>
    ''' Written into the Lang formula inside single quotes.
    ''' </summary>
    Private _TorE As String
    ''' <summary>
    ''' Report view used only by _GGroup2; the fr1 locals in Button4_Click are separate dialogs and
    ''' do not set this field.
    ''' </summary>
    Private fr1 As FrmReportView



    ''' <summary>
    ''' Opens the connection, then begins the transaction, then executes, in that order; any
    ''' exception is shown in a message box and not passed to the caller.
    ''' </summary>
    Public Sub Exec(ByVal TmpSql As String)
        Try

            cExecute = New connExecute("")

            cmdsqlStr = TmpSql
            cExecute.sqlStr = cmdsqlStr

            cExecute.cmdConnection()    'สร้าง connection'
            cExecute.Transaction()      'BeginTrans'
            cExecute.ExecuteNonQuery("")

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            ' Close runs whether the statement succeeded or failed.
            If cExecute IsNot Nothing Then cExecute.close()
        End Try


    End Sub
    ''' <summary>
    ''' fr is untyped, so _ReportFile is resolved late-bound at run time and any object passed must
    ''' expose it. Unlike _GGroup2, empty group names are copied as they are and Lang is not set.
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
        Dim fr As FrmGroupReport
        fr = New FrmGroupReport

        fr.ShowDialog()
        ' Reloads the group report master data after the dialog closes, so changes made in the
        ' dialog reach ds_Table.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)

    End Sub


    ''' <summary>
    ''' The group values are appended to the formula text without quotes. Fallback example: with
    ''' _Group(1)="A" and _Group(2)="", slots 4 and 5 both get A; with "A","B","" slot 5 gets B.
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

        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)
        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)
        ' Slots 3 to 11 are fixed positions, so the report's formula order must match them.
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"

    End Sub
    ''' <summary>
    ''' Needs fr1 to hold an open report view. It uses the same level fallback as _GGroup, so with
    ''' "A","B","" the _Group3 field is set to B.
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
        ' The Lang text carries the value in single quotes with surrounding spaces.
        fr1._ReportFile.DataDefinition.FormulaFields("Lang").Text = " '" & _TorE & "'  "


    End Sub


    ''' <summary>
    ''' Picks the setup dialog by report kind, then refreshes the report list so configurations
    ''' added or edited in the dialog appear.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If rpt_Name = Module1.Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
            Dim fr1 As New frmConfigSLip
            fr1.ShowDialog()

            GetComboReport()

        ElseIf rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Then
            Dim fr1 As New frmConfigPayrollReportSite
            fr1.ShowDialog()

            GetComboReport()
        Else
            Dim fr1 As New frmConfigPayrollReport
            fr1.ShowDialog()

            GetComboReport()


        End If

    End Sub


    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxX.CheckedChanged
        chkWork.Checked = False
        chkWork.Enabled = False
    End Sub

    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxA.CheckedChanged
        ' The first test reads rpt_Name and the other two read App.rptName.
        If rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or App.rptName = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or App.rptName = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Then
            chkWork.Visible = True
            chkWork.Enabled = True
        Else
            chkWork.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Summary and comparison use a second period, so its pickers are enabled; rbDv disables them.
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
        Dim CurrentLanguage As String = System.Globalization.CultureInfo.CurrentCulture.Name

        ' Under th-TH, .NET formats dates with the Thai Buddhist calendar, so the export runs
        ' under en-US number and date rules.
        If CurrentLanguage = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If

        If rpt_Name = Module1.Report_Name.รายงานนำส่งธนาคาร Then
            Call ExportExcel_NetPay()
        Else
            Call ExportExcel_PayrollReport3()
        End If

        ' Restores the culture captured before the export; if it was not th-TH, this recreates the
        ' same culture.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CurrentLanguage)

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollnew.
    Public Sub GetComboReport()
        ' The listed report kinds load configurations with ReportType 0 and all other reports load
        ' ReportType 1. Both include rows for the current CompanyID and rows with no company.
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
        ' The combo is bound to the table name given to GetDataset, so the two names must match.
        MccConfigReport.SetDataBinding(ds, "MccReport")
    End Sub
End Class
