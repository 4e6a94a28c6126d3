Option Compare Text
Option Strict Off
Imports System.Data.OleDb
Imports PayrollNet.ClassReportPayroll
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Public Sub SlipNewVersion(ByVal TmpWh As String)
        Dim clsR As New ClassC_LineSlip
        Dim ComName As String = Environment.MachineName

        If (mccMonth.Text = "" Or ccmPeriod.Text = "") Then
            MessageBox.Show("กรุณาเลือก เดือน/งวด", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim Tmp As String

        Tmp = ""
        Tmp = GroupOrderby.GetValue(1)

        Tmp = Tmp.Replace("Order by", "")
        Tmp = Tmp.Replace(", Pnt_Person.PersonCode", "")

        Dim c() As String = Tmp.Split(CChar(","))

        Tmp = ""

        Try

            Tmp = c(0) & " as G1, "
        Catch ex As Exception
            Tmp = "  '' as G1, "
        End Try
        Try
            Tmp = Tmp & c(1) & " as G2, "
        Catch ex As Exception
            Tmp &= "  '' as G2, "
        End Try

        Try

            Tmp = Tmp & c(2) & " as G3, "
        Catch ex As Exception
            Tmp &= "  '' as G3, "
        End Try


        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " Select PNT_Person.PersonID  "
        sqlStr &= " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr &= " Where " & WhereUser & WhereCompany & " " & TmpWh & GroupOrderby.GetValue(1)

        da.GetDataset(ds, sqlStr, "FindP")
        TYY = Year(ccmYear.Value)
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")

        clsR.getlabel(CompanyID)
        If MccConfigReport.Text = "" Then
            MessageBox.Show(Tmsg.ข้อความ & " กรุณาเลือกรูปแบบรายงาน " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If clsR.getconfigSlipNewVersion(CompanyID, MccConfigReport.Value) = True Then
                MessageBox.Show(Tmsg.ข้อความ & " ไม่พบรูปแบบ Slip กรุณาตั้งค่า Slip ก่อนการใช้งาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        clsR.AddData(TYY, TMM, TPP, CompanyID)
        PgBar(0) = ds.Tables("FindP").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dtr As DataRow In ds.Tables("FindP").Rows
            clsR.SlipNewVersion(TYY, TMM, TPP, dtr("PersonID"), CompanyID, ComName, Tmp, MccConfigReport.Value)
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        XtraProgressBar1.Visible = False

        'ทดสอบรายงาน
        Dim f As New FrmReportView
        Dim report As New ReportClass
        Dim paths As String = Application.StartupPath & "\ReportPayroll\ReportSliptype3\slip" & ".rpt"
        report.Load(paths)
        report.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
        report.DataDefinition.FormulaFields("MM").Text = "'" & TMM & "'"
        report.DataDefinition.FormulaFields("YYY").Text = "'" & TYY & "'"
        report.DataDefinition.FormulaFields("PP").Text = "'" & TPP & "'"

        report.DataDefinition.FormulaFields("Paydate").Text = "'" & Format(calenPayDate.Value.Date, "dd/MM/yyyy") & "'"
        Try
            ds.Tables("PRT_ConfigPayrollReport").Clear()
        Catch ex As Exception

        End Try
        'ใส่ชื่อตาราง ให้ตรงกับใน Report
        sqlStr = " Select * from PRT_ConfigPayrollReport" & " Where CompanyID =" & CompanyID & " and ReportID =" & MccConfigReport.Value
        da.GetDataset(ds, sqlStr, "PRT_ConfigPayrollReport")
        report.Database.Tables("PRT_ConfigPayrollReport").SetDataSource(ds.Tables("PRT_ConfigPayrollReport"))

        Try
            ds.Tables("PRT_TmpPayrollSlip").Clear()
        Catch ex As Exception

        End Try
        'ใส่ชื่อตาราง ให้ตรงกับใน Report
        sqlStr = " Select * from PRT_TmpPayrollSlip " & " Where Com_Name ='" & ComName & "'"
        da.GetDataset(ds, sqlStr, "PRT_TmpPayrollSlip")
        report.Database.Tables("PRT_TmpPayrollSlip").SetDataSource(ds.Tables("PRT_TmpPayrollSlip"))

        f._ReportFile = report
        f.ShowDialog()
    End Sub


    Public Sub PayrollReport(ByVal TmpWh As String)
        Dim clsR As New ClassC_LineSlip
        Dim ComName As String = Environment.MachineName

        If (mccMonth.Text = "" Or ccmPeriod.Text = "") Then
            MessageBox.Show("กรุณาเลือก เดือน/งวด", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim Tmp As String

        Tmp = ""
        Tmp = GroupOrderby.GetValue(1)

        Tmp = Tmp.Replace("Order by", "")
        Tmp = Tmp.Replace(", Pnt_Person.PersonCode", "")

        Dim c() As String = Tmp.Split(CChar(","))

        Tmp = ""

        Try

            Tmp = c(0) & " as G1, "
        Catch ex As Exception
            Tmp = "  '' as G1, "
        End Try
        Try
            Tmp = Tmp & c(1) & " as G2, "
        Catch ex As Exception
            Tmp &= "  '' as G2, "
        End Try

        Try

            Tmp = Tmp & c(2) & " as G3, "
        Catch ex As Exception
            Tmp &= "  '' as G3, "
        End Try


        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " Select PNT_Person.PersonID  "
        sqlStr &= " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr &= " Where " & WhereUser & WhereCompany & " " & TmpWh & GroupOrderby.GetValue(1)

        da.GetDataset(ds, sqlStr, "FindP")
        TYY = Year(ccmYear.Value)
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")

        clsR.getlabel(CompanyID)
        If MccConfigReport.Text = "" Then
            MessageBox.Show(Tmsg.ข้อความ & " กรุณาเลือกรูปแบบรายงาน " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If clsR.getconfigSlipNewVersion(CompanyID, MccConfigReport.Value) = True Then
                MessageBox.Show(Tmsg.ข้อความ & " ไม่พบรูปแบบ Slip กรุณาตั้งค่า Slip ก่อนการใช้งาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        clsR.AddData(TYY, TMM, TPP, CompanyID)
        PgBar(0) = ds.Tables("FindP").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dtr As DataRow In ds.Tables("FindP").Rows
            clsR.Payrollreport(TYY, TMM, TPP, dtr("PersonID"), CompanyID, ComName, Tmp, MccConfigReport.Value)
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        XtraProgressBar1.Visible = False

        'ทดสอบรายงาน
        Dim f As New FrmReportView
        Dim report As New ReportClass
        Dim paths As String = Application.StartupPath & "\ReportPayroll\ReportSliptype3\slip" & ".rpt"
        report.Load(paths)
        report.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
        report.DataDefinition.FormulaFields("MM").Text = "'" & TMM & "'"
        report.DataDefinition.FormulaFields("YYY").Text = "'" & TYY & "'"
        report.DataDefinition.FormulaFields("PP").Text = "'" & TPP & "'"

        report.DataDefinition.FormulaFields("Paydate").Text = "'" & Format(calenPayDate.Value.Date, "dd/MM/yyyy") & "'"
        Try
            ds.Tables("PRT_ConfigPayrollReport").Clear()
        Catch ex As Exception

        End Try
        'ใส่ชื่อตาราง ให้ตรงกับใน Report
        sqlStr = " Select * from PRT_ConfigPayrollReport" & " Where CompanyID =" & CompanyID & " and ReportID =" & MccConfigReport.Value
        da.GetDataset(ds, sqlStr, "PRT_ConfigPayrollReport")
        report.Database.Tables("PRT_ConfigPayrollReport").SetDataSource(ds.Tables("PRT_ConfigPayrollReport"))

        Try
            ds.Tables("PRT_TmpPayrollSlip").Clear()
        Catch ex As Exception

        End Try
        'ใส่ชื่อตาราง ให้ตรงกับใน Report
        sqlStr = " Select * from PRT_TmpPayrollSlip " & " Where Com_Name ='" & ComName & "'"
        da.GetDataset(ds, sqlStr, "PRT_TmpPayrollSlip")
        report.Database.Tables("PRT_TmpPayrollSlip").SetDataSource(ds.Tables("PRT_TmpPayrollSlip"))

        f._ReportFile = report
        f.ShowDialog()
    End Sub


    Public Sub loadCompany()
        Try
            ds.Tables("COM_Company").Clear()
        Catch ex As Exception

        End Try

        sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE " & " FROM COM_Company  "
        da.GetDataset(ds, sqlStr, "COM_Company")

        If ds.Tables("COM_Company").Rows.Count <= 0 Then
            sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE " & " FROM COM_Company  "
            da.GetDataset(ds, sqlStr, "COM_Company")
        End If

        If Lang = "E" Or _TorE = "E" Then
            mcc_Company.DropDownList.DisplayMember = "Company_NameE"
        End If

        mcc_Company.DataBindings.Clear()
        mcc_Company.SetDataBinding(ds, "COM_Company")
        mcc_Company.Value = ds.Tables("COM_Company").Rows(0).Item("ID_Company")
    End Sub

    Private Sub MccConfigReport_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccConfigReport.CloseUp
        TmpkeyIncome = ""
        TmpkeyDeduct = ""
    End Sub
End Class
