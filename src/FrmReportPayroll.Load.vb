' Fills the lookup lists and data bindings that the payroll report screen needs before any report
' is run, and sets up the screen for the report named in rpt_Name. The Load handler creates every
' adapter and data set on adoConn first, because Period and the other loaders read and write da
' and ds. It then hides or enables controls per report and binds the month lists. Each Evm/loan
' loader clears its named table, refills it through da and binds a multi-column combo to it.
' Option Compare Text makes every string comparison here ignore case, including the ChkCust and
' rpt_Name tests.
Option Compare Text
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System
Imports Janus.Windows
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Period names are inserted at index i in row order, so ccmPeriod, cmbPeriod2 and, when
    ''' ckcombo is set, ComboBox2 list them in the order of the Period table; the lists are not
    ''' cleared first.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            If ckcombo = True Then ComboBox2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        ' These customers also get the periods in a grid. They are read again into dsPP so GridEX3
        ' binds to its own table rather than the one the combos were filled from.
        If ChkCust = "welvelia" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "apec" Or ChkCust = "rex" Or ChkCust = "garlarex" Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")
        End If

        ' The second name includes a trailing space, so rpt_Name must carry that space for this
        ' branch to run.
        If ChkCust = "fenbenix" And (rpt_Name = "รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด" Or rpt_Name = "รายงานนำส่งธนาคาร ") Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")

        End If
    End Sub

    Private Sub LoadLoanType()
        sqlStr = "Select * from WFM_Loan Order by Loan_Code"
        ' On the first call the table does not exist yet, so Clear fails and the empty Catch
        ' swallows it. On later calls it empties the old rows before the refill.
        Try
            ds.Tables("LoanType").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "LoanType")
        mccLoanType.SetDataBinding(ds, "LoanType")
    End Sub
    Sub Evm_Year()
        Try
            ds.Tables("Evm_Year").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Year"
        da.GetDataset(ds, sqlStr, "Evm_Year")
        mccYear.SetDataBinding(ds, "Evm_Year")
    End Sub
    Sub Evm_Month()
        Try
            ds.Tables("Evm_Month").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Month"
        da.GetDataset(ds, sqlStr, "Evm_Month")
        mccMountEvp.SetDataBinding(ds, "Evm_Month")
    End Sub
    Sub Evm_SetEvolution()
        Try
            ds.Tables("Evm_setevolution").Clear()
        Catch ex As Exception

        End Try
        ' Only the id, name and date range columns are read, so the combo shows just these four.
        sqlStr = " select set_id,set_name,DateF,DateE from Evm_setevolution"
        da.GetDataset(ds, sqlStr, "Evm_setevolution")
        mccEvolution.SetDataBinding(ds, "Evm_setevolution")
    End Sub
    Sub Getmev_no()
        Try
            ds.Tables("Getmev_no").Clear()
        Catch ex As Exception

        End Try
        ' DISTINCT gives one entry per mev_no, and this loader uses sql rather than sqlStr.
        sql = " select distinct mev_no from EVP_MainEvolution "
        da.GetDataset(ds, sql, "Getmev_no")
        mccMev_No.SetDataBinding(ds, "Getmev_no")
    End Sub


    ''' <summary>What the screen's pieces read before the user presses a button: the data sets, the group and progress arrays,
    ''' the report viewer, the year/month/period and grouping lists, and the parts each rpt_Name shows (as its sibling screens load).</summary>
    Private Sub FrmReportPayroll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All adapters share adoConn, and they must exist before NewTable, Load_DataSelect and
        ' Period run, since Period reads through da into ds.
        da = New Mydata(adoConn) : ds = New DataSet
        daPP = New Mydata(adoConn) : dsPP = New DataSet
        da_Table = New Mydata(adoConn) : ds_Table = New DataSet
        da_Table2 = New Mydata(adoConn) : ds_Table2 = New DataSet
        daConfigReportPR = New Mydata(adoConn) : dsConfigReportPR = New DataSet
        daConfigReportPR_M = New Mydata(adoConn) : dsConfigReportPR_M = New DataSet
        daBranchPF = New Mydata(adoConn) : dsBranchPF = New DataSet
        daPayment = New Mydata(adoConn) : dsPayment = New DataSet
        ds_ = New DataSet
        ' Upper bounds are inclusive, so each group array holds four slots (0 to 3), S_W is 13 by
        ' 5, ck holds 13 and PgBar holds 2.
        ReDim _Group(3), _NGroup(3), _SGroup(3), GroupOrderby(3)
        ReDim S_W(12, 4), ck(12), PgBar(1)
        fr1 = New FrmReportView

        ' All year pickers and the pay date start at today.
        ccmYear.Value = Now
        ccmYear1.Value = Now
        ccmYear2.Value = Now
        calenPayDate.Value = Now
        NewTable()
        Load_DataSelect()
        Period()
        ' The title shows the chosen report. FormClosed resets the main window's title, not this
        ' one.
        Me.Text = rpt_Name

        ' Cases mix Report_Name members with plain strings such as "SlipNewVersion"; with text
        ' comparison a case-only difference in rpt_Name still matches.
        Select Case rpt_Name
            Case Report_Name.รายงานการจ่ายเงินเดือน
                gbCaltax.Enabled = True
                rdbTaxX.Text = "ใบสรุป"
                rdbTaxA.Text = "รายละเอียด"
                GroupBox7.Enabled = True
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม, _
                 Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ, _
                 Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน, _
                 Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล, Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท
                ' The self-built payroll reports fill their report combo and enable Button4 and
                ' Button5 along with the tax and grouping boxes.
                GetComboReport()
                gbCaltax.Enabled = True
                rdbTaxX.Text = "ใบสรุป"
                rdbTaxA.Text = "รายละเอียด"
                GroupBox7.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                chkWork.Visible = True
            Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง, Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่, "SlipNewVersion", "SlipAllLang"
                GetComboReport()
                gbCaltax.Enabled = False
                GroupBox7.Enabled = True
                Button4.Enabled = True
                ' Button5 opens the language sets (frmSetLangSlip3) for the all-language slip.
                Button5.Enabled = rpt_Name = "SlipAllLang"
            Case "CalAccident", "PayAccident"
                Button5.Enabled = True
            ' The tax calculation sheet keeps the tax options but disables GroupBox1.
            Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                gbCaltax.Enabled = True
                GroupBox1.Enabled = False
            Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
                chkmonth.Visible = True
                ChkPFID.Visible = True
            Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพTiscoNew
                ChkPFID.Visible = True
            Case Report_Name.รายงานกท20
                chkmonth.Visible = True
                gbCaltax.Visible = True
        End Select
        ' Employee code or fund member code: only the fund report of the disk screens asks.
        rbEmpCode.Visible = ChkForm <> "" And rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        ' rbPFCode follows rbEmpCode, so both are shown or hidden together.
        rbPFCode.Visible = rbEmpCode.Visible

        ' The three month combos are bound to the same PRM_Month table in ds_Table, loaded once
        ' here.
        LoadTableMaster.PRM_Month(ds_Table)
        mccMonth.SetDataBinding(ds_Table, "PRM_Month")
        mccMonth1.SetDataBinding(ds_Table, "PRM_Month")
        MccMonth2.SetDataBinding(ds_Table, "PRM_Month")
    End Sub


    Private Sub FrmReportPayroll_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing sets the main window's title back to ModuleNameCompany.
        FMain.Text = ModuleNameCompany
    End Sub
End Class
