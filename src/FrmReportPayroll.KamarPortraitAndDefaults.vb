Option Compare Text

Imports Janus.Windows.GridEX
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Utility
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Public Sub PayrollReportKamarPortrait(ByVal TmpWh As String)
        If mccMonth.Text = "" Or ccmPeriod.Text = "" Then
            MessageBox.Show("กรุณาเลือก เดือน/งวด", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim orderby As String = ""
        orderby = GroupOrderby(1)
        orderby = orderby.Replace("Order by", "")
        orderby = orderby.Replace(", Pnt_Person.PersonCode", "")


        Dim sp() As String = orderby.Split(",")
        orderby = ""
        Try
            orderby = sp(0) & " as G1, "
        Catch ex As Exception
            orderby = "  '' as G1, "
        End Try
        Try
            orderby = orderby & sp(1) & " as G2, "
        Catch ex As Exception
            orderby = orderby & "  '' as G2, "
        End Try
        Try
            orderby = orderby & sp(2) & " as G3, "
        Catch ex As Exception
            orderby = orderby & "  '' as G3, "
        End Try


        Dim rpt_Source As String
        Dim frmRptShow As New FrmReportView

        Dim rpt As New ReportClass
        Dim newRPT As New ReportClass
        If rpt_Name = "รายงานควบคุมการจ่ายเงินเดือน" Then
            rpt_Source = Application.StartupPath & "\ReportPayroll\RecievePayment_soldato.rpt"
            rpt.Load(rpt_Source)
            Dim strHead As String
            strHead = "Receive Payment Report   " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & ")"

            Dim strShowreesign1 As String
            rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
            rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & strHead & "'"

            If chkshowresign.Checked = True Then
                strShowreesign1 = " and PNT_Person.ResignStatus = 1"
            Else
                strShowreesign1 = ""
            End If
            Try
                ds.Tables("PNT_Person").Clear()
            Catch ex As Exception

            End Try

            sqlStr = " Select * From " & _
                " PRM_PayType RIGHT OUTER JOIN " & _
                 "   PRT_DataPay ON PRM_PayType.PayTypeID = PRT_DataPay.PayTypeID RIGHT OUTER JOIN " & _
                 "        PNT_Person INNER JOIN " & _
                 "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                 "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                 "  PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                 "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                 "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                 "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 "     PNT_PersonOther ON PNT_Person.PersonID = PNT_PersonOther.PersonID " & _
                " where " & WhereUser & strShowreesign1 & WhereCompany & TmpWh
            da.GetDataset(ds, sqlStr, "PNT_Person")

            rpt.Database.Tables("PNT_Person").SetDataSource(ds.Tables("PNT_Person"))


            Dim strWhere As String = ""
            strWhere = " {PRT_payment.IncomeAuto} = 'A0' "
            rpt.DataDefinition.RecordSelectionFormula = strWhere & _
                                                          " and {PRT_payment.PayPeriod} ='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                          "   and {PRT_payment.PayMonth} ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & _
                                                          "  and  {PRT_payment.PayYear} ='" & ccmYear.Value.Year & "'  "

        Else
            rpt_Source = Application.StartupPath & "\ReportPayroll\PayrollReport_Soldato.rpt"
            rpt.Load(rpt_Source)
            rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
            rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'របាយការណ៍ប្រចាំថ្ងៃ'"


            rpt.DataDefinition.FormulaFields("TXT_Period").Text = "'កាលកំណត់ " & calenPayDate.Text & "'"
            Dim strShowreesign1 As String
            If chkshowresign.Checked = True Then
                strShowreesign1 = " and PNT_Person.ResignStatus = 1"
            Else
                strShowreesign1 = ""
            End If
            Try
                ds.Tables("PNT_Person").Clear()
            Catch ex As Exception

            End Try


            sqlStr = " Select * From PNT_person LEFT OUTER JOIN " & _
                     " PNT_PersonOther ON PNT_Person.PersonID = PNT_PersonOther.PersonID " & _
                    " where " & WhereUser & strShowreesign1 & WhereCompany & TmpWh
            da.GetDataset(ds, sqlStr, "PNT_Person")

            rpt.Database.Tables("PNT_Person").SetDataSource(ds.Tables("PNT_Person"))

            Dim strWhere As String = ""
            strWhere = " {PR_ConfigIncome.IncomeShow} and {Pr_ConfigIncome.ID_Company} = " & CompanyID


            rpt.DataDefinition.RecordSelectionFormula = strWhere & _
                                                          " and {PRT_payment.PayPeriod} ='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                          "   and {PRT_payment.PayMonth} ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & _
                                                          "  and  {PRT_payment.PayYear} ='" & ccmYear.Value.Year & "'" & _
                                                          "  and {vWTimeSheet.TSPeriod} ='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'" & _
                                                          "   and {vWTimeSheet.TSMonth} ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & _
                                                          "  and  {vWTimeSheet.TSYear} ='" & ccmYear.Value.Year & "'  "

        End If
        frmRptShow._ReportFile = rpt
        frmRptShow.ShowDialog()
        frmRptShow.Dispose()
        rpt.Close()
        rpt.Dispose()
        newRPT.Dispose()
    End Sub
    Public Sub MonthName(ByRef mcMonth As Object)
        Select Case mccMonth.Text

            Case "มกราคม", "Janury"
                mcMonth = "Janury"
            Case "กุมภาพันธ์", "Febury"
                mcMonth = "Febury"
            Case "มีนาคม", "March"
                mcMonth = "March"
            Case "เมษายน", "Apirl"
                mcMonth = "Apirl"

            Case "พฤษภาคม", "May"
                mcMonth = "May"
            Case "มิถุนายน", "June"
                mcMonth = "June"
            Case "กรกฏาคม", "July"
                mcMonth = "July"

            Case "สิงหาคม", "Auguest"
                mcMonth = "Auguest"
            Case "กันยายน", "September"
                mcMonth = "September"
            Case "ตุลาคม", "October"
                mcMonth = "October"

            Case "พฤศจิกายน", "November"
                mcMonth = "November"
            Case "ธันวาคม", "December"
                mcMonth = "December"

        End Select
    End Sub

    Public Sub getdefault()

        Try
            ds.Tables("chkDefault").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PRT_ConfigPayrollReport  where CompanyID = " & CompanyID & " and chkDefault = 1 and ReportType = 0 "
        da.GetDataset(ds, sql, "chkDefault")

        If ds.Tables("chkDefault").Rows.Count <> 0 Then
            MccConfigReport.Value = ds.Tables("chkDefault").Rows(0)("ReportID")
        Else
            MsgBox("ยังไม่มีการตั้งค่ารายงานการจ่ายเงินเดือน")
        End If
    End Sub

    Public Sub getdefaultSlip()

        Try
            ds.Tables("chkDefault").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PRT_ConfigPayrollReport  where CompanyID = " & CompanyID & " and chkDefault = 1 and ReportType = 1 "
        da.GetDataset(ds, sql, "chkDefault")

        If ds.Tables("chkDefault").Rows.Count <> 0 Then
            MccConfigReport.Value = ds.Tables("chkDefault").Rows(0)("ReportID")
        Else
            MsgBox("ยังไม่มีการตั้งค่ารายงานสลิปเงินเดือน")
        End If
    End Sub
End Class
