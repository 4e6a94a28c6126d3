Option Compare Text

Imports System
Imports System.Data
Imports System.Math
Imports Janus.Windows.GridEX
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.EditControls
Imports Janus.Windows.GridEX.EditControls

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub PayrollReportKamar(ByVal TmpWh As String)

        Dim mymcn As String = System.Environment.MachineName
        Dim objdr As DataRow
        Dim UCReportView As FrmReportView
        Dim pCrystalViewer As ReportClass
        Dim fpath, WhereCh As String
        Dim TmpGroupOrderby As String
        Dim listmy As String()
        Dim ClassC_Line As New ClassC_LineSlip

        If mccMonth.Text = "" Or ccmPeriod.Text = "" Then
            MessageBox.Show("กรุณาเลือก เดือน/งวด", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        TmpGroupOrderby = ""
        TmpGroupOrderby = GroupOrderby(1)
        TmpGroupOrderby = TmpGroupOrderby.Replace("Order by", "")
        TmpGroupOrderby = TmpGroupOrderby.Replace(", Pnt_Person.PersonCode", "")
        listmy = TmpGroupOrderby.Split(",")
        TmpGroupOrderby = ""

        Try
            TmpGroupOrderby = listmy(0) + " as G1, "
        Catch ex As Exception
            TmpGroupOrderby = "  '' as G1, "
        End Try

        Try
            TmpGroupOrderby = TmpGroupOrderby + listmy(1) + " as G2, "
        Catch ex As Exception
            TmpGroupOrderby = TmpGroupOrderby + "  '' as G2, "
        End Try

        Try
            TmpGroupOrderby = TmpGroupOrderby + listmy(2) + " as G3, "
        Catch ex As Exception
            TmpGroupOrderby = TmpGroupOrderby + "  '' as G3, "
        End Try
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try

        sqlStr = " Select PNT_Person.PersonID  "
        sqlStr = sqlStr & " FROM  PRT_DataPay INNER JOIN"
        sqlStr = sqlStr & "   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN "
        sqlStr = sqlStr & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  "
        sqlStr = sqlStr & "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  "
        sqlStr = sqlStr & "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & GroupOrderby(1)
        da.GetDataset(ds, sqlStr, "FindP")

        TYY = CStr(ccmYear.Value.Year)
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")

        ClassC_Line.getlabel(CompanyID)

        If MccConfigReport.Text = "" Then
            MessageBox.Show(Tmsg.ข้อความ + " กรุณาเลือกรูปแบบรายงาน " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If ClassC_Line.getconfigSlipNewVersion(CompanyID, CInt(MccConfigReport.Value)) Then
            MessageBox.Show(Tmsg.ข้อความ + " ไม่พบรูปแบบ Slip กรุณาตั้งค่า Slip ก่อนการใช้งาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Call GetReportKman()
        ClassC_Line.AddData(TYY, TMM, TPP, CompanyID)
        PgBar(0) = ds.Tables("FindP").Rows.Count : PgBar(1) = 0 : XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0
        For Each objdr In ds.Tables("FindP").Rows

            ClassC_Line.PayrollreportNoEN(TYY, TMM, TPP, CInt(objdr("PersonID")), CompanyID, mymcn, TmpGroupOrderby, CInt(MccConfigReport.Value))
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = CInt(Int(PgBar(1) / PgBar(0) * 100))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False
        UCReportView = New FrmReportView
        pCrystalViewer = New ReportClass

        fpath = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_Soldato.rpt"
        pCrystalViewer.Load(fpath)

        pCrystalViewer.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
        pCrystalViewer.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("ReportNameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("ShowPeriod").Text = "'កាលកំណត់ " + calenPayDate.Text + "'"
        pCrystalViewer.DataDefinition.FormulaFields("Rank").Text = "'លំដាប់'"
        pCrystalViewer.DataDefinition.FormulaFields("Personcode").Text = "'លេខសម្គាល់បុគ្គលិក'"
        pCrystalViewer.DataDefinition.FormulaFields("Name").Text = "'ឈ្មោះនិយោជិក'"

        pCrystalViewer.DataDefinition.FormulaFields("HK1").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column11NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK2").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column12NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK3").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column13NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK4").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column14NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK5").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column15NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK6").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column16NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK7").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column17NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK8").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column18NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK9").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column19NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK10").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column110NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK11").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column111NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK12").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column112NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK13").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column113NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK14").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column114NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK15").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column115NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK16").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column116NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK17").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column117NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HK18").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column118NameO") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol101").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column11NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol102").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column12NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol103").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column13NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol104").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column14NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol105").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column15NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol106").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column16NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol107").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column17NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol108").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column18NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol109").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column19NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol110").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column110NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol111").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column111NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol112").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column112NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol113").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column113NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol114").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column114NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol115").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column115NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol116").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column116NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol117").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column117NameT") & "") + "'"
        pCrystalViewer.DataDefinition.FormulaFields("HCol118").Text = "'" + Trim(ds.Tables("ReportKman").Rows(0)("Column118NameT") & "") + "'"

        If chkshowresign.Checked = True Then
            WhereCh = " and PNT_Person.ResignStatus = 1"
        Else
            WhereCh = ""
        End If
        Try
            ds.Tables("PNT_Person").Clear()
        Catch ex As Exception
        End Try

        sqlStr = " Select * From PNT_person where " + WhereUser + WhereCh + WhereCompany
        da.GetDataset(ds, sqlStr, "PNT_Person")
        pCrystalViewer.Database.Tables("PNT_Person").SetDataSource(ds.Tables("PNT_Person"))


        Try
            ds.Tables("PNT_PersonOther").Clear()
        Catch ex As Exception
        End Try

        sqlStr = " Select * From PNT_PersonOther "
        da.GetDataset(ds, sqlStr, "PNT_PersonOther")
        pCrystalViewer.Database.Tables("PNT_PersonOther").SetDataSource(ds.Tables("PNT_PersonOther"))

        If MccMonth2.Text = "" Then
            If chkmonth.Checked = False Then
                TmpYMP = "  PRT_TmpPayrollReportNoEn.CompanyPeriod='" + Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") + "'  " _
                                   + " and PRT_TmpPayrollReportNoEn.CompanyMonth ='" + Trim(CStr(mccMonth.Value)).PadLeft(2, "0") + "' " _
                                   + " and  PRT_TmpPayrollReportNoEn.CompanyYear ='" + CStr(ccmYear.Value.Year) + "'  "
            Else
                TmpYMP = "  PRT_TmpPayrollReportNoEn.CompanyMonth ='" + Trim(CStr(mccMonth.Value)).PadLeft(2, "0") + "' " _
                                   + " and  PRT_TmpPayrollReportNoEn.CompanyYear ='" + CStr(ccmYear.Value.Year) + "'  "
            End If
        Else
            TmpYMP = "  PRT_TmpPayrollReportNoEn.CompanyYear + PRT_TmpPayrollReportNoEn.CompanyMonth   >=  '" + CStr(ccmYear.Value.Year) + Trim(CStr(mccMonth.Value)).PadLeft(2, "0") _
                                   + "'  and PRT_TmpPayrollReportNoEn.CompanyYear + PRT_TmpPayrollReportNoEn.CompanyMonth  <=  '" + CStr(ccmYear.Value.Year) + Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") + "' "
        End If

        Try
            ds.Tables("PRT_TmpPayrollReportNoEn").Clear()
        Catch ex As Exception
        End Try

        sqlStr = " Select * from PRT_TmpPayrollReportNoEn where " + TmpYMP + " and  Com_Name ='" & mymcn & "' and  ID_PayrollReport =" & MccConfigReport.Value
        da.GetDataset(ds, sqlStr, "PRT_TmpPayrollReportNoEn")
        pCrystalViewer.Database.Tables("PRT_TmpPayrollReportNoEn").SetDataSource(ds.Tables("PRT_TmpPayrollReportNoEn"))

        UCReportView._ReportFile = pCrystalViewer
        UCReportView.ShowDialog()
    End Sub

End Class
