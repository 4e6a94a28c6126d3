Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Sub Report()
        Dim crd As New CrystalDecisions.CrystalReports.Engine.ReportClass
        Dim frm As New FrmReportView
        Dim Period As String

        crd.Load(GetReportPath("Tmp_Allocate_Pelbezo.rpt"))

        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        ReportNameT = drConfigReportPR.Item("ReportNameT") & ""
        ReportNameE = drConfigReportPR.Item("ReportNameE") & ""
        If Trim(MccMonth2.Text) = "" Then
            Period = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
        Else
            Period = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
        End If
        '*******Set Header field**************
        crd.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
        crd.DataDefinition.FormulaFields("TXT_Period").Text = "'" & Period & "'"
        crd.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & ReportNameT & "'"

        If Lang = "E" Or _TorE = "E" Then
            crd.DataDefinition.FormulaFields("HCol101").Text = "'" & drConfigReportPR.Item("Column11NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol102").Text = "'" & drConfigReportPR.Item("Column12NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol103").Text = "'" & drConfigReportPR.Item("Column13NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol104").Text = "'" & drConfigReportPR.Item("Column14NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol105").Text = "'" & drConfigReportPR.Item("Column15NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol106").Text = "'" & drConfigReportPR.Item("Column16NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol107").Text = "'" & drConfigReportPR.Item("Column17NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol108").Text = "'" & drConfigReportPR.Item("Column18NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol109").Text = "'" & drConfigReportPR.Item("Column19NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol110").Text = "'" & drConfigReportPR.Item("Column110NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol111").Text = "'" & drConfigReportPR.Item("Column111NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol112").Text = "'" & drConfigReportPR.Item("Column112NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol113").Text = "'" & drConfigReportPR.Item("Column113NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol114").Text = "'" & drConfigReportPR.Item("Column114NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol115").Text = "'" & drConfigReportPR.Item("Column115NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol116").Text = "'" & drConfigReportPR.Item("Column116NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol117").Text = "'" & drConfigReportPR.Item("Column117NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol118").Text = "'" & drConfigReportPR.Item("Column118NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol119").Text = "'" & drConfigReportPR.Item("Column119NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol120").Text = "'" & drConfigReportPR.Item("Column120NameE") & "'"

            crd.DataDefinition.FormulaFields("HCol201").Text = "'" & drConfigReportPR.Item("Column21NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol202").Text = "'" & drConfigReportPR.Item("Column22NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol203").Text = "'" & drConfigReportPR.Item("Column23NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol204").Text = "'" & drConfigReportPR.Item("Column24NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol205").Text = "'" & drConfigReportPR.Item("Column25NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol206").Text = "'" & drConfigReportPR.Item("Column26NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol207").Text = "'" & drConfigReportPR.Item("Column27NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol208").Text = "'" & drConfigReportPR.Item("Column28NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol209").Text = "'" & drConfigReportPR.Item("Column29NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol210").Text = "'" & drConfigReportPR.Item("Column210NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol211").Text = "'" & drConfigReportPR.Item("Column211NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol212").Text = "'" & drConfigReportPR.Item("Column212NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol213").Text = "'" & drConfigReportPR.Item("Column213NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol214").Text = "'" & drConfigReportPR.Item("Column214NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol215").Text = "'" & drConfigReportPR.Item("Column215NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol216").Text = "'" & drConfigReportPR.Item("Column216NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol217").Text = "'" & drConfigReportPR.Item("Column217NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol218").Text = "'" & drConfigReportPR.Item("Column218NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol219").Text = "'" & drConfigReportPR.Item("Column219NameE") & "'"
            crd.DataDefinition.FormulaFields("HCol220").Text = "'" & drConfigReportPR.Item("Column220NameE") & "'"

        Else
            crd.DataDefinition.FormulaFields("HCol101").Text = "'" & drConfigReportPR.Item("Column11NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol102").Text = "'" & drConfigReportPR.Item("Column12NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol103").Text = "'" & drConfigReportPR.Item("Column13NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol104").Text = "'" & drConfigReportPR.Item("Column14NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol105").Text = "'" & drConfigReportPR.Item("Column15NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol106").Text = "'" & drConfigReportPR.Item("Column16NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol107").Text = "'" & drConfigReportPR.Item("Column17NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol108").Text = "'" & drConfigReportPR.Item("Column18NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol109").Text = "'" & drConfigReportPR.Item("Column19NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol110").Text = "'" & drConfigReportPR.Item("Column110NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol111").Text = "'" & drConfigReportPR.Item("Column111NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol112").Text = "'" & drConfigReportPR.Item("Column112NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol113").Text = "'" & drConfigReportPR.Item("Column113NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol114").Text = "'" & drConfigReportPR.Item("Column114NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol115").Text = "'" & drConfigReportPR.Item("Column115NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol116").Text = "'" & drConfigReportPR.Item("Column116NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol117").Text = "'" & drConfigReportPR.Item("Column117NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol118").Text = "'" & drConfigReportPR.Item("Column118NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol119").Text = "'" & drConfigReportPR.Item("Column119NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol120").Text = "'" & drConfigReportPR.Item("Column120NameT") & "'"

            crd.DataDefinition.FormulaFields("HCol201").Text = "'" & drConfigReportPR.Item("Column21NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol202").Text = "'" & drConfigReportPR.Item("Column22NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol203").Text = "'" & drConfigReportPR.Item("Column23NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol204").Text = "'" & drConfigReportPR.Item("Column24NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol205").Text = "'" & drConfigReportPR.Item("Column25NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol206").Text = "'" & drConfigReportPR.Item("Column26NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol207").Text = "'" & drConfigReportPR.Item("Column27NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol208").Text = "'" & drConfigReportPR.Item("Column28NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol209").Text = "'" & drConfigReportPR.Item("Column29NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol210").Text = "'" & drConfigReportPR.Item("Column210NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol211").Text = "'" & drConfigReportPR.Item("Column211NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol212").Text = "'" & drConfigReportPR.Item("Column212NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol213").Text = "'" & drConfigReportPR.Item("Column213NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol214").Text = "'" & drConfigReportPR.Item("Column214NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol215").Text = "'" & drConfigReportPR.Item("Column215NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol216").Text = "'" & drConfigReportPR.Item("Column216NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol217").Text = "'" & drConfigReportPR.Item("Column217NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol218").Text = "'" & drConfigReportPR.Item("Column218NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol219").Text = "'" & drConfigReportPR.Item("Column219NameT") & "'"
            crd.DataDefinition.FormulaFields("HCol220").Text = "'" & drConfigReportPR.Item("Column220NameT") & "'"

        End If

        Dim objData As Mydata
        Dim ds As DataSet

        objData = New Mydata(adoConn)
        ds = New DataSet
        sqlStr = "  SELECT  tmpExcelPelbezo.DepID,tmpExcelPelbezo.DepCode,tmpExcelPelbezo.CostID,tmpExcelPelbezo.CostCode , tmpExcelPelbezo.TypeID, tmpExcelPelbezo.TypeCode, " & _
            " SUM(tmpExcelPelbezo.Column1) AS Column1, SUM(tmpExcelPelbezo.Column2) AS Column2 , SUM(tmpExcelPelbezo.Column3) AS Column3, SUM(tmpExcelPelbezo.Column4) AS Column4, " & _
            "SUM(tmpExcelPelbezo.Column5) AS Column5, SUM(tmpExcelPelbezo.Column6) AS Column6, SUM(tmpExcelPelbezo.Column7) AS Column7, SUM(tmpExcelPelbezo.Column8) AS Column8, " & _
            "SUM(tmpExcelPelbezo.Column9) AS Column9, SUM(tmpExcelPelbezo.Column10) AS Column10, SUM(tmpExcelPelbezo.Column11) AS Column11, SUM(tmpExcelPelbezo.Column12) AS Column12, " & _
            "SUM(tmpExcelPelbezo.Column13) AS Column13, SUM(tmpExcelPelbezo.Column14) AS Column14, SUM(tmpExcelPelbezo.Column15) AS Column15, SUM(tmpExcelPelbezo.Column16) AS Column16, " & _
            "SUM(tmpExcelPelbezo.Column17) AS Column17, SUM(tmpExcelPelbezo.Column18) AS Column18, SUM(tmpExcelPelbezo.Column19) AS Column19, SUM(tmpExcelPelbezo.Column20) AS Column20, " & _
            "SUM(tmpExcelPelbezo.Column21) AS Column21, SUM(tmpExcelPelbezo.Column22) AS Column22, SUM(tmpExcelPelbezo.Column23) AS Column23, SUM(tmpExcelPelbezo.Column24) AS Column24, " & _
            "SUM(tmpExcelPelbezo.Column25) AS Column25, SUM(tmpExcelPelbezo.Column26) AS Column26, SUM(tmpExcelPelbezo.Column27) AS Column27, SUM(tmpExcelPelbezo.Column28) AS Column28, " & _
            "SUM(tmpExcelPelbezo.Column29) AS Column29, SUM(tmpExcelPelbezo.Column30) AS Column30, SUM(tmpExcelPelbezo.Column31) AS Column31, SUM(tmpExcelPelbezo.Column32) AS Column32, " & _
            "SUM(tmpExcelPelbezo.Column33) AS Column33, SUM(tmpExcelPelbezo.Column34) AS Column34, SUM(tmpExcelPelbezo.Column35) AS Column35, SUM(tmpExcelPelbezo.Column36) AS Column36, " & _
            "SUM(tmpExcelPelbezo.Column37) AS Column37, SUM(tmpExcelPelbezo.Column38) AS Column38, SUM(tmpExcelPelbezo.Column39) AS Column39, SUM(tmpExcelPelbezo.Column40) AS Column40  ," & _
             " Count(distinct (tmpExcelPelbezo.PersonID)) AS NPerson   "
        sqlStr += " FROM     PNT_Person INNER JOIN "
        sqlStr += "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN "
        sqlStr += "   tmpExcelPelbezo ON PNT_Person.PersonID = tmpExcelPelbezo.PersonID LEFT OUTER JOIN "
        sqlStr += "       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN "
        sqlStr += "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN "
        sqlStr += "     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN "
        sqlStr += "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN "
        sqlStr += "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN "
        sqlStr += "      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN "
        sqlStr += "      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN "
        sqlStr += "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN "
        sqlStr += "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN "
        sqlStr += "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN "
        sqlStr += "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
        sqlStr += "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
        sqlStr += " Where " & WhereUser & WhereCompany & " and tmpExcelPelbezo.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'   and tmpExcelPelbezo.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and tmpExcelPelbezo.PayYear='" & ccmYear.Value.Year & "'  " & Wh & " and  tmpExcelPelbezo.CompanyID = " & CompanyID & GroupOrderby(1)
        sqlStr += " group by  tmpExcelPelbezo.DepID,tmpExcelPelbezo.DepCode,tmpExcelPelbezo.CostID,tmpExcelPelbezo.CostCode , tmpExcelPelbezo.TypeID, tmpExcelPelbezo.TypeCode "
        sqlStr += " order by tmpExcelPelbezo.DepID, tmpExcelPelbezo.CostID , tmpExcelPelbezo.TypeID "
        objData.GetDataset(ds, sqlStr, "tmpExcelPelbezo")
        crd.Database.Tables("tmpExcelPelbezo").SetDataSource(ds.Tables("tmpExcelPelbezo"))
        crd.DataDefinition.RecordSelectionFormula = " {tmpExcelPelbezo.PayYear} ='" & ccmYear.Value.Year & "'  and {tmpExcelPelbezo.PayMonth} ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and {tmpExcelPelbezo.PayPeriod} ='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "' and {tmpExcelPelbezo.CompanyID} =" & CompanyID

        frm._ReportFile = crd
        frm.ShowDialog()


    End Sub

End Class
