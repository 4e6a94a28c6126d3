' Opens the main form's payroll, tax, provident fund, loan, welfare, bonus, import and report
' screens from menu clicks, and holds two data helpers. Most handlers follow one of two patterns.
' In the first, a form is shown modally with ShowDialog and disposed once it closes. In the
' second, a form is parented to FMain and shown modelessly. Report hosts are told which report to
' build through rpt_Name, and some screens also read the shared TmpFrm or ChkForm fields, which
' each handler sets before it shows its form. CalIncomeOT adds a person's OT-flagged fixed income
' to their salary, and GetCkSit loads the signed-in user's row for the current company into
' dr_GpUser. Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports ProgressBar_Wait.ClassProgressBarWait
Imports System.Drawing.Printing

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    Private Sub MenuItem153_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem153.Click
        Dim frm As New FrmReportPayroll
        ' MenuItem153, 154, 178 and 62 all open FrmReportPayroll with the same rpt_Name. They
        ' differ only in the TmpFrm value they set, so that value is what separates the variants.
        ' It is assigned before ShowDialog so that it is already in place while the dialog runs.
        TmpFrm = "F"
        frm.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        ' ShowDialog blocks until the dialog closes. A modally shown form is only hidden when it
        ' closes, not disposed, so the Dispose that follows releases it. Every modal handler in
        ' this file repeats this pair.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem154_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem154.Click
        Dim frm As New FrmReportPayroll
        ' TmpFrm is a shared field rather than a property of the report form. Whichever handler
        ' ran last decides its value for any later reader.
        TmpFrm = "D"
        frm.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem155_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem155.Click
        Dim frm As New frmDiskPFING
        ' This is the MDI child pattern. Setting MdiParent to FMain before Show places the window
        ' inside the main window. Show returns at once, and a modeless form disposes itself when
        ' it is closed, so there is no Dispose here.
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem156_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem156.Click
        ' Each click creates a new instance, and nothing checks for one already open, so repeated
        ' clicks open several copies side by side.
        Dim frm As New frmDiskPFKTC
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem157_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem157.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem158_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem158.Click
        Dim frm As New frmDiskPFNFS
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem159_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem159.Click

        ' FrmReportTax is a different report host from FrmReportPayroll. It takes its report
        ' choice the same way, through rpt_Name set before ShowDialog.
        Dim frm As New FrmReportTax
        frm.rpt_Name = Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem160_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem160.Click
        Dim frm As New frmSalary
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem163_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem163.Click
        Dim frm As New frmChkpayment
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem72.Click
        Dim frm As New FrmCloseYear

        ' Because the year-closing form is modal, the rest of the application's windows cannot be
        ' used until it returns.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem165_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem165.Click
        Dim frm As New frmHRCalPersent
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub MenuItem166_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem166.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานจำนวนชั่วโมงโอที
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem168_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem168.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานจำนวนวันขาดลามาสายออกก่อน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem170_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem170.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem171_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem171.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละรายการ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem173_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem173.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปการจ่ายเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem174_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem174.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem175_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem175.Click
        ' This is another modeless MDI child of FMain. The menu stays usable while it is open.
        Dim frm As New frmDiskTax91
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem176_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem176.Click
        Dim frm As New frmExportPayment
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem177_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem177.Click
        Dim frm As New frmCalAdvCommission
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem178_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem178.Click
        Dim frm As New FrmReportPayroll
        TmpFrm = "S"
        frm.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Returns the base amount for a person code in two steps. First it sums the person's fixed
    ''' amounts for income types flagged as OT for the current CompanyID, each multiplied by its
    ''' IncomeTypeNum. Then it adds the person's salary. The method is Public so other screens can
    ''' call it. It overwrites the shared sqlStr field, so after a call sqlStr holds the salary
    ''' query.
    ''' </summary>
    Public Function CalIncomeOT(ByVal TmpPersonCode As String) As Double

        ' This is a local Mydata over the shared adoConn connection. Only GetDataset is used, and
        ' it fills the named table IncomeOT in the local ds.
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        ' The join on IncomeAuto limits the rows to incomes whose PR_ConfigIncome row has IncomeOT
        ' = 1. The person is matched through a subquery on PersonCode. Replace doubles any single
        ' quote, so a code such as A'1 becomes 'A''1' and stays one string literal.
        sqlStr = " SELECT     SUM(PRT_AmountFix.AmountMoney * IncomeTypeNum ) AS SumIncomeOT " & _
                    "FROM         PR_ConfigIncome INNER JOIN " & _
                    "                      PRT_AmountFix ON PR_ConfigIncome.IncomeAuto = PRT_AmountFix.IncomeAuto " & _
                    " WHERE     (PR_ConfigIncome.IncomeOT = 1) and PR_ConfigIncome.ID_Company = " & CompanyID & "" & _
                    " and PersonID in (Select personid from PNT_Person Where PErsonCode = '" & Replace(TmpPersonCode, "'", "''") & "' )"
        Try
            ' ds is new at this point, so Tables("IncomeOT") returns Nothing and Clear throws. The
            ' empty Catch lets that first pass through, so the Clear only takes effect when the
            ' table already exists.
            ds.Tables("IncomeOT").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "IncomeOT")

        Dim Tmp_IncomeOT As Double

        ' SUM over no matching rows still returns one row whose value is NULL, so this branch is
        ' the one that normally runs. Val of the NULL concatenated with "" gives 0. For example,
        ' OT amounts of 3000 with IncomeTypeNum 1 and 500 with IncomeTypeNum -1 sum to 2500.
        If ds.Tables("IncomeOT").Rows.Count > 0 Then
            Tmp_IncomeOT = Val(ds.Tables("IncomeOT").Rows(0).Item("SumIncomeOT") & "")
        Else
            Tmp_IncomeOT = 0
        End If

        ' The salary is looked up by code alone, without the company filter used in the sum. If
        ' the code matches several PNT_Person rows, only Rows(0) is used.
        sqlStr = " select Salary from PNT_PErson Where PErsonCode = '" & Replace(TmpPersonCode, "'", "''") & "'"
        Try
            ' Clearing the table before the second fill means Rows(0) below refers to the salary
            ' row and not to the earlier SumIncomeOT row.
            ds.Tables("IncomeOT").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "IncomeOT")
        If ds.Tables("IncomeOT").Rows.Count > 0 Then
            ' Salary uses the same Val guard as the sum, so a NULL Salary counts as 0.
            Tmp_IncomeOT = Tmp_IncomeOT + Val(ds.Tables("IncomeOT").Rows(0).Item("Salary") & "")
        Else
            ' When no person has this code, the OT sum above is already 0 because its subquery
            ' matched nothing, so the result stays 0.
            Tmp_IncomeOT = 0
        End If

        ' For example, an OT sum of 2500 plus a salary of 15000 returns 17500.
        Return Tmp_IncomeOT

    End Function

    Private Sub MenuItem71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem71.Click
        Dim frm As New FrmCloseMonth

        ' Month closing is modal like year closing, so no other screen can be used until it is
        ' dismissed.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem180.Click
        Dim frm As New FrmReportPayroll
        ' This is the FrmReportPayroll pattern again. The report host reads rpt_Name to decide
        ' which report to prepare.
        frm.rpt_Name = Report_Name.รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem181.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานPlanOT
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem183_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem183.Click
        Dim frm As New frmDiskPFTFB
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem187_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem187.Click
        Dim frm As New frmImportAllowExpSP
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem188_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem188.Click
        ' The ChkCust value picks between two bank-disk screens. Under Option Compare Text this
        ' equality ignores case, so any capitalisation of the code selects the multi-account form.
        ' Either way, the chosen form opens as an MDI child.
        If ChkCust = "calraniaoil" Then
            Dim frm As New frmDiskBankMultiAccount
            frm.MdiParent = FMain
            frm.Show()
        Else
            Dim frm As New frmDiskBankRet
            frm.MdiParent = FMain
            frm.Show()
        End If
    End Sub

    Private Sub MenuItem190_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem190.Click
        Dim frm As New frmHistoryBonus
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem191_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem191.Click
        Dim frm As New frmImportHisBonus
        frm.MdiParent = FMain
        frm.Show()
    End Sub


    Private Sub MenuItem192_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem192.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานรายได้รายหักประจำ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem194_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem194.Click
        Dim frm As New frmEditPayment
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem197_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem197.Click
        ' This form is shown modeless but without an MdiParent, so it opens as a separate
        ' top-level window outside FMain. Like the MDI children, it is not disposed here.
        Dim frm As New frmLogfile
        frm.Show()
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        Dim frm As New frmDiskTax1
        ' ChkForm is set to "tax1a" before Show so that the value is in place when frmDiskTax1
        ' runs. It is a shared field, so another handler can change it while this window stays
        ' open.
        ChkForm = "tax1a"
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem55.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem58.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพสะสม
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem60.Click
        Dim frm As New frmCalDifferentSoci
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem61.Click
        ' This is a top-level modeless window, like frmLogfile, rather than a child of FMain.
        Dim frm As New frmConfigInDeCode
        frm.Show()
    End Sub

    Private Sub MenuItem62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        Dim frm As New FrmReportPayroll
        TmpFrm = "S2"
        frm.rpt_Name = Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem63.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานแสดงอัตราเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem80.Click
        Dim frm As New FrmReportTax
        frm.rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem90.Click
        Dim frm As New frmISONo
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The main form's own SizeChanged event is handled with an empty body, so resizing runs no
    ''' code here. The LocationChanged handler below is the same.
    ''' </summary>
    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    Private Sub MenuItem91_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem91.Click
        Dim frm As New frmImportDataPay
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem97.Click
        Dim frm As New frmChangSalaryGroupHistory
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem98.Click
        Dim frm As New frmImportInDe
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub frmMain_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Dim frm As New FrmAboutCyber
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim frm As New frmComfigPersonData
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem99.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem100.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem101.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลา
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The handler body is empty, so clicking this item does nothing.
    ''' </summary>
    Private Sub MenuItem102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem102.Click

    End Sub

    Private Sub MenuItem103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem103.Click
        Dim frm As New FrmBonusPm
        ' ChkForm "CalBonus" is also set by MenuItem276 for FrmBonusPmSTD, so both bonus screens
        ' see the same ChkForm value.
        ChkForm = "CalBonus"
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem104.Click
        ' frmChkAccountNo opens as an independent top-level window, neither parented to FMain nor
        ' modal.
        Dim frm As New frmChkAccountNo
        frm.Show()
    End Sub

    Private Sub MenuItem200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem200.Click
        Dim frm As New FrmReportTax
        ' MenuItem200, 105 and 106 all use FrmReportTax. Each passes a different rpt_Name value.
        frm.rpt_Name = Report_Name.รายงาน50ทวิภงด3
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem105.Click
        Dim frm As New FrmReportTax
        frm.rpt_Name = Report_Name.รายงานภงด3
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub MenuItem106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem106.Click
        Dim frm As New FrmReportTax
        frm.rpt_Name = Report_Name.รายงานภงด3ก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem201_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem201.Click
        Dim frm As New frmsettingfee
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem202_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem202.Click
        Dim frm As New KeyOTDay
        ' "Key OT Day" is set here and also by MenuItem251 for frmOTDaily. Dock Fill makes the
        ' child cover the whole client area of FMain.
        ChkForm = "Key OT Day"
        frm.MdiParent = FMain
        frm.Dock = DockStyle.Fill
        frm.Show()
    End Sub

    Private Sub MenuItem204_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem204.Click
        Dim frm As New frmRamEvp
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so this declaration attaches it to no event.
    ''' MenuItem209's click is handled by MenuItem209_Click_1.
    ''' </summary>
    Private Sub MenuItem209_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem211.Click
        Dim frm As New frmWelfareLoan
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem216_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem216.Click
        Dim frm As New frmWelfareCar
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem218_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem218.Click
        Dim frm As New frmCheckStatusPerson
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem226_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem226.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานผู้ค้ำประกันเงินกู้
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem227_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem227.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานรายละเอียดเงินกู้
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem231_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem231.Click
        Dim frm As New frmPrintWFPayMonth
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem228_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem228.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปสถานะเงินกู้
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem229_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem229.Click
        Dim frm As New frmPrintWFSumSelmedor
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem230_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem230.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานประวัติการกู้เงิน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem234_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem234.Click
        Dim frm As New frmAlertResign
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem208_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem208.Click
        Dim frm As New frmWelfare_Loan
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem224_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem224.Click
        Dim frm As New frmTranserLoan
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    ''' <summary>
    ''' The _1 suffix keeps this name distinct from the MenuItem209_Click declared earlier. It is
    ''' this method that carries the Handles MenuItem209.Click clause.
    ''' </summary>
    Private Sub MenuItem209_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem209.Click
        Dim frm As New frmWelfareLoanOut
        frm.MdiParent = FMain
        frm.Show()

    End Sub

    Private Sub MenuItem210_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem210.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปยอดเงินกู้
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem93.Click
        ' The password change runs modally, so the rest of the application is blocked until the
        ' dialog closes.
        Dim frm As New frmChangePassword
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem217_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem217.Click
        Dim frm As New frmGuaranteePayback
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem235_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem235.Click
        Dim frm As New frmEvp_Tscore
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' The handler body is empty, so MenuItem199 clicks have no effect.
    ''' </summary>
    Private Sub MenuItem199_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem199.Click

    End Sub

    Private Sub MenuItem236_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem236.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานการประเมิน
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem239_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem239.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปการหักเงินประกัน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem240_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem240.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปการหักชุดยูนิฟอร์ม
        frm.ShowDialog()
        frm.Dispose()

    End Sub


    Private Sub MenuItem242_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem242.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานสรุปการหักเงินกู้
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem244_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem244.Click
        Dim frm As New frmLossGood
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem247_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem247.Click
        Dim frm As New frmTmpSummaryPayment
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem246_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem246.Click
        Dim frm As New frmGuarantee
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem248_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem248.Click
        Dim frm As New frmDormitory
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem250_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem250.Click
        Dim frm As New frmCalDormitory
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem251_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem251.Click
        Dim frm As New frmOTDaily
        ChkForm = "Key OT Day"
        frm.MdiParent = FMain
        frm.Dock = DockStyle.Fill
        frm.Show()
    End Sub

    Private Sub MenuItem252_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem252.Click
        Dim frm As New frmTransferInDe
        ' ChkForm "G_U" is set before the form is shown. The same value is set for frmImportG_U
        ' and frmUpdatePayStatus.
        ChkForm = "G_U"
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem253_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem253.Click
        Dim frm As New frmImportG_U
        ChkForm = "G_U"
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem254_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem254.Click
        ' Dock Fill makes this MDI child take up the whole client area of FMain, as KeyOTDay and
        ' frmOTDaily do.
        Dim frm As New frmExportEmpCommission
        frm.MdiParent = FMain
        frm.Dock = DockStyle.Fill
        frm.Show()
    End Sub

    Private Sub MenuItem256_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem256.Click
        Dim frm As New frmImportIncDec
        frm.MdiParent = FMain
        frm.Dock = DockStyle.Fill
        frm.Show()
    End Sub

    Private Sub MenuItem259_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem259.Click
        ' FrmReportMelbevan is a third report host. MenuItem259 to 277 each choose their report on
        ' it through rpt_Name, before ShowDialog.
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานสินค้าสูญหายในแต่ละเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem260_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem260.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem261_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem261.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem263_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem263.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem264_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem264.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem265_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem265.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานคืนเงินค้ำประกัน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem266_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem266.Click
        ' This screen runs modally, so no other form can be used until it is closed and disposed.
        Dim frm As New frmDeleteAll
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem267_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem267.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem268_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem268.Click

        Dim frm As New FrmReportPayroll
        ' This handler and MenuItem269 open the same host. They differ only in the two
        ' reconciliation values of Report_Name, the D and M members.
        frm.rpt_Name = Report_Name.PayrollReconcilationD
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem269_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem269.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.PayrollReconcilationM
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        Dim frm As New frmDiskTax3
        ' ChkForm "tax3" is set before frmDiskTax3 is shown, in the same way MenuItem38 sets
        ' "tax1a".
        ChkForm = "tax3"
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem270_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem270.Click
        Dim frm As New frmCalCostCenterMission

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem271_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem271.Click
        Dim frm As New frmImportTimeSheet

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem272_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem272.Click
        Dim frm As New frmLossGoodOut
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem273_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem273.Click
        Dim frm As New frmGuaranteeOut
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem274_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem274.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub MenuItem275_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem275.Click
        Dim frm As New frmCPS2Record
        frm.MdiParent = FMain
        frm.Show()

    End Sub

    Private Sub MenuItem276_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem276.Click
        ' FrmBonusPmSTD gets the same ChkForm value as FrmBonusPm in MenuItem103.
        Dim frm As New FrmBonusPmSTD
        ChkForm = "CalBonus"
        frm.MdiParent = FMain
        frm.Show()
    End Sub


    Private Sub MenuItem277_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem277.Click
        Dim frm As New FrmReportMelbevan
        frm.rpt_Name = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem278_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem278.Click
        Dim frm As New frmUpdatePayStatus
        ChkForm = "G_U"
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem279_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem279.Click
        Dim frm As New frmMaxSalary
        frm.MdiParent = FMain
        frm.Show()
    End Sub


    Private Sub MenuItem281_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem281.Click
        ' FrmReportGradeMission takes its report through rpt_Name, like the other report hosts.
        Dim frm As New FrmReportGradeMission
        frm.rpt_Name = Report_Name.รายงานเกรด
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem282_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem282.Click
        Dim frm As New frmImportCheckupPayroll
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Loads into dr_GpUser the ADM_User row for the current UserName, joined to ADM_ckCompany for
    ''' the current CompanyID. Unlike CalIncomeOT, it works on the class-level ds and da, so it
    ''' shares their state with the rest of the form.
    ''' </summary>
    Private Sub GetCkSit()

        Try
            ' ds here is the shared field, so clearing it drops ckUser rows left by an earlier
            ' call. If the table does not exist yet, the empty Catch absorbs the failure.
            ds.Tables("ckUser").Clear()
        Catch ex As Exception

        End Try


        ' getdate() returns the database server's current time in column D1 of the same row.
        ' Replace doubles single quotes in UserName so the name stays one literal.
        sqlStr = " SELECT  ADM_User.* , getdate() as D1  FROM ADM_User INNER JOIN ADM_ckCompany ON ADM_User.ID_User = ADM_ckCompany.ID_User WHERE " & _
                  "ADM_User.UserName ='" & Replace(UserName, "'", "''") & "'  and  ADM_ckCompany.ID_Company =" & CompanyID & ""

        da.GetDataset(ds, sqlStr, "ckUser")
        ' The user must be linked to CompanyID in ADM_ckCompany. With no matching row, Rows(0)
        ' throws instead of leaving dr_GpUser empty.
        dr_GpUser = ds.Tables("ckUser").Rows(0)

    End Sub

    Private Sub MenuItem280_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem280.Click
        Dim frm As New frmSetDate
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem284_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem284.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานเปรียบเทียบค่าแรงต่อเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem283_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem283.Click
        Dim frm As New frmAddOT
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem285_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem285.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานเปรียบเทียบค่าแรงต่อปี
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem286_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem286.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานแสดงรายได้อื่นๆ
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub MenuItem291_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem291.Click
        Dim frm As New frmAllowExpEVSAVIO
        frm.MdiParent = FMain
        ' These controls are hidden before Show, so the form opens without them, as MenuItem289
        ' does for frmBeforeProcessEVSAVIO.
        frm.RadioButton1.Visible = False
        frm.RadioButton2.Visible = False
        frm.Button2.Visible = False
        frm.Show()
    End Sub

    Private Sub MenuItem290_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem290.Click
        Dim frm As New frmPersonBeforeProcess
        frm.MdiParent = FMain
        frm.Show()
    End Sub

    Private Sub MenuItem289_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem289.Click
        Dim frm As New frmBeforeProcessEVSAVIO
        frm.MdiParent = FMain
        ' Menu item 292 opens the same frmBeforeProcessEVSAVIO with these controls visible. This one
        ' hides them before Show.
        frm.RadioButton1.Visible = False
        frm.Button2.Visible = False
        frm.RadioButton2.Visible = False
        frm.Show()
    End Sub

    Private Sub MenuItem294_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem294.Click
        Dim frm As New frmBeforeProcessSummary
        frm.MdiParent = FMain
        frm.Show()

    End Sub

    Private Sub MenuItem292_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem292.Click
        ' This is the same form as MenuItem289, but its radio buttons and Button2 are left
        ' visible.
        Dim frm As New frmBeforeProcessEVSAVIO
        frm.MdiParent = FMain
        frm.Show()

    End Sub

    Private Sub MenuItem295_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem295.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานข้อมูลประวัติพนักงานเพื่อการคำนวนภาษี
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem297_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem297.Click
        Dim frm As New FrmReportPayroll
        frm.rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem299_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem299.Click
        ' This is the last MDI child opened here. Like the others, it is parented to FMain and
        ' left to dispose itself when closed.
        Dim frm As New frmAccumulatePFSNC
        frm.MdiParent = FMain
        frm.Show()
    End Sub

End Class
