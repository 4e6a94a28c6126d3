Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports System.Diagnostics
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports CrystalDecisions.Shared
Imports ClosedXML.Excel
Imports itextsharp.text
Imports itextsharp.text.pdf

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_PayrollReport_SelraRia_New()
        Dim da1 As New Mydata(adoConn)
        Dim dar1 As DataRow
        Dim ds1 As New DataSet
        Dim daPerson As New Mydata(adoConn)
        Dim darPerson As DataRow
        Dim dsPerson As New DataSet

        Dim da2 As New Mydata(adoConn)
        Dim dar2 As DataRow
        Dim ds2 As New DataSet

        Dim daIncomeConfig As New Mydata(adoConn)
        Dim darIncomeConfig As DataRow
        Dim dsIncomeConfig As New DataSet
        Dim Rowm As Integer
        Dim sFileName As String
        Dim sFilePath As String
        Dim Rowm2 As Integer
        Dim Countd As Integer
        Dim Row As Integer
        Dim DV2 As DataView
        Dim D As Double
        Dim DR() As DataRow
        Dim DR2() As DataRow
        Dim TimeAll() As Long = New Long(2) {}
        Dim Icome As String
        Dim Base As Double
        Dim SSFEmpPay As Double
        Dim DvCheck As DataView
        Dim DvCheckEx As DataView

        Dim xls As New ClosedXML.Excel.XLWorkbook
        Dim xlsheet As ClosedXML.Excel.IXLWorksheet
        Dim TypeSalary As String

        If Me.RadioButton2.Checked Then
            TypeSalary = "E"
        Else
            TypeSalary = "T"
        End If

        Dim NoTawi50Str As String
        If chkNoTawi50.Checked Then '50ทวิ
            NoTawi50Str = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            NoTawi50Str = "  "
        End If
        Dim addS As String
        Dim orderBy As String
        Dim personW As String
        addS = ""
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        orderBy = (GroupOrderby(1))
        If GroupOrderby(2) <> "" Then
            orderBy = orderBy + "," + GroupOrderby(2) + ""
        End If
        If GroupOrderby(3) <> "" Then
            orderBy = orderBy + "," + GroupOrderby(3) + ""
        End If
        If orderBy <> "" Then
            GroupOrderby(1) = " Order by  " & orderBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        GetName()
        sqlStr = " Select * from PR_configsetperiod Where ID_Company  = " & CompanyID & " and setperiodPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and setperiodMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "' and setperiodYear='" & Me.ccmYear.Value.Year & "'  "

        Try
            ds.Tables("configsetperiod").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "configsetperiod")
        If ds.Tables("configsetperiod").Rows.Count = 0 Then
            MsgBox("ไม่พบการตั้งค่างวด ใน ปี เดือน งวด ที่เลือก")
            Exit Sub
        End If
        Dim dateBetween = " Between '" & ConvertDate(ds.Tables("configsetperiod").Rows(0)!SetperiodDateStart) & "' And  '" & ConvertDate(ds.Tables("configsetperiod").Rows(0)!SetperiodDateEnd) + "' "
        Wh = _Wh()

        Dim Pz As String

        Dim AmountSSF As String

        Dim incomezero As String


        If chkNoZero.Checked Then
            Pz = " and amount <> 0 "
        Else
            Pz = ""
        End If
        If chkN.Checked Then
            AmountSSF = " and amount < 0 "
        Else
            AmountSSF = ""
        End If

        Dim ZAutoZero As String

        If ChkMZero.Checked Then
            ZAutoZero = " and PNT_Person.PersonID in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & dateBetween & " ) "
        End If

        If TypeSalary = "E" Then
            sqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
            "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
            "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
            "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   , " & _
            "   PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
            "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
            "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
            "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
            "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
            "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ,COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.AccountCode,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary, PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark " & _
            " FROM    PRT_DataPay INNER JOIN " & _
            "        PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
            "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
            "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
            " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID LEFT OUTER JOIN " & _
            "    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
            "    PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
            "       PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
            "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
            "   PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
            "    PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " & _
            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
            "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
            "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
            "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
            "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
            "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
            "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
            "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
            " Where ( PNT_Person.startdate " & dateBetween & ") and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & " " & GroupOrderby(1)

            addS = " SELECT DISTINCT       PNT_Person.PersonID " & _
            " FROM    PRT_DataPay INNER JOIN " & _
            "        PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
            "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
            "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
            " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID " & _
            " LEFT OUTER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
            "    PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
            "       PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
            "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
            "   PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
            "    PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " & _
            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
            "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
            "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
            "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
            "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
            "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
            "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
            "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
            " Where ( PNT_Person.startdate " & dateBetween & ") and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str

        Else
            sqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  " & _
                ",    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
                "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
                "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
                "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
                "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
                "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.Accountno,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary,PRT_datapay.ChkSSF,PRT_datapay.ChkPF , PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark " & _
                " FROM      PRT_DataPay INNER JOIN " & _
                "        PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID " & _
                " LEFT OUTER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                "    PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
                "       PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
                "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
                "   PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
                "    PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " & _
                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                " Where ( PNT_Person.startdate " & dateBetween & ") and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & GroupOrderby(1)
            addS = " SELECT DISTINCT       PNT_Person.PersonID " & _
            " FROM      PRT_DataPay INNER JOIN " & _
            "        PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
            "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
            "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
            " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID " & _
            " LEFT OUTER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
            "    PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
            "       PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
            "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
            "   PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
            "    PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " & _
            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
            "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
            "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
            "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
            "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
            "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
            "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
            "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
            " Where ( PNT_Person.startdate " & dateBetween & ") and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str
        End If
        Try
            dsPerson.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        daPerson.GetDataset(dsPerson, sqlStr, "PersonCode")


        If TypeSalary = "E" Then
            sql = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
          "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
          "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
          "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   , " & _
          "   PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
          "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
          "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
          "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
          "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
          "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ,COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.AccountCode,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary, PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark  " & _
          " FROM    PNM_Initial RIGHT OUTER JOIN " & _
          "   PRT_Logfile INNER JOIN " & _
          "        PRT_DataPay INNER JOIN " & _
          "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
          "PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
          "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company ON PRT_Logfile.PersonCode = PNT_Person.PersonCode LEFT OUTER JOIN " & _
          " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID LEFT OUTER JOIN " & _
          "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
          "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
          " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
          "   PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
          "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
          "  PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
          " PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID ON PNM_Initial.InitialID = PNT_Person.InitialID LEFT OUTER JOIN " & _
          "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
          "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
          "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
          "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
          "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
          "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
          "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
          "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
          " Where (( PRT_Logfile.LUP " & dateBetween & ") )  and PRT_Logfile.Companyid = " & CompanyID & _
          " and (PRT_Logfile.EditType ='เลขที่บัญชี' ) and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & " and PNT_Person.Personid not in (" & addS & ")" & GroupOrderby(1)

        Else
            sql = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
   "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
   "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
   "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  " & _
   ",    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
   "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
   "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
   "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
   "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
   "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.Accountno,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary,PRT_datapay.ChkSSF,PRT_datapay.ChkPF, PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark  " & _
   " FROM    PNM_Initial RIGHT OUTER JOIN " & _
   "   PRT_Logfile INNER JOIN " & _
   "        PRT_DataPay INNER JOIN " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
    "PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
    "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company ON PRT_Logfile.PersonCode = PNT_Person.PersonCode LEFT OUTER JOIN " & _
    " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID " & _
    " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
    " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
    "   PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
    "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
    "  PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
    " PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID ON PNM_Initial.InitialID = PNT_Person.InitialID LEFT OUTER JOIN " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
    "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
    "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
    "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
    "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
    "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
    " Where ( ( PRT_Logfile.LUP " & dateBetween & ") ) and PRT_Logfile.Companyid = " & CompanyID & _
    "  and  (PRT_Logfile.EditType ='เลขที่บัญชี' ) and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & " and PNT_Person.Personid not in (" & addS & ")" & GroupOrderby(1)

        End If

        Try
            dsPerson.Tables("PersonCode_ACC").Clear()
        Catch ex As Exception

        End Try

        daPerson.GetDataset(dsPerson, sql, "PersonCode_ACC")

        If TypeSalary = "E" Then
            sql = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
          "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
          "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
          "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   , " & _
          "   PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
          "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
          "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
          "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
          "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
          "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ,COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.AccountCode,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary , PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark " & _
          " FROM    PNM_Initial RIGHT OUTER JOIN " & _
          "   PNT_Logfile INNER JOIN " & _
          "        PRT_DataPay INNER JOIN " & _
          "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
          "PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
          "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company ON PNT_Logfile.PersonCode = PNT_Person.PersonCode LEFT OUTER JOIN " & _
          " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID LEFT OUTER JOIN " & _
          "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
          "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
          " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
          "   PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
          "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
          "  PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
          " PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID ON PNM_Initial.InitialID = PNT_Person.InitialID LEFT OUTER JOIN " & _
          "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
          "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
          "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
          "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
          "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
          "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
          "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
          "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
          " Where (( PNT_Logfile.LUP " & dateBetween & ") ) and PNT_Logfile.IDCompany = " & CompanyID & _
          " and ( PNT_Logfile.EditType ='เลขที่บัญชี') and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & " and PNT_Person.Personid not in (" & addS & ")" & GroupOrderby(1)

        Else
            sql = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.IdentityID,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
   "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
   "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
   "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  " & _
   ",    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " & _
   "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
   "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
   "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
   "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
   "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary, PNT_Person.IdentityID, PNT_Person.TaxID,PNT_Person.CurrentAddress,PNT_Person.CurrentBuilding,PNT_Person.Currentsoi,PNT_Person.CurrentRoad,PNT_Person.CurrentPostID,PNT_Person.Startdate,PNT_Person.Birthdate,PNT_Person.Passdate,PNM_Province.ProveNameT, PNM_District.DistrictT,PNM_Amphur.AmphurT,PNT_Person.SexID,PNT_Person.Chknation,PNT_PersonDetail.MaritalID ,PRT_datapay.PayTypeID,PRM_BankName.BankNameCode,PRT_datapay.Accountno,PRT_datapay.TotalPeriod,PNT_Person.TypeProcessSalary,PRT_datapay.TaxTypeID,PNT_Person.Salary,PRT_datapay.ChkSSF,PRT_datapay.ChkPF, PRM_SalaryCode.SalaryCode, PRM_SalaryCode.SalaryRemark  " & _
   " FROM    PNM_Initial RIGHT OUTER JOIN " & _
   "   PNT_Logfile INNER JOIN " & _
   "        PRT_DataPay INNER JOIN " & _
    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
    "PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
    "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company ON PNT_Logfile.PersonCode = PNT_Person.PersonCode LEFT OUTER JOIN " & _
    " PRM_SalaryCode ON PRT_DataPay.SalaryCodeID = PRM_SalaryCode.SalaryCodeID " & _
    " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
    "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
    " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
    "   PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
    "   PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN " & _
    "  PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN " & _
    " PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID ON PNM_Initial.InitialID = PNT_Person.InitialID LEFT OUTER JOIN " & _
    "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
    "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
    "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
    "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
    "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
    "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
    " Where (( PNT_Logfile.LUP " & dateBetween & ")  ) and PNT_Logfile.IDCompany = " & CompanyID & _
    "  and  ( PNT_Logfile.EditType ='เลขที่บัญชี') and " & WhereUser & WhereCompany & Wh & Pz & AmountSSF & ZAutoZero & NoTawi50Str & " and PNT_Person.Personid not in (" & addS & ")" & GroupOrderby(1)

        End If

        Try
            dsPerson.Tables("PersonCode_ACC_P").Clear()
        Catch ex As Exception

        End Try

        daPerson.GetDataset(dsPerson, sql, "PersonCode_ACC_P")

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try


        daIncomeConfig.GetDataset(dsIncomeConfig, sqlStr, "IncomeConfig")

        sqlStr = " Select * from PR_configPayroll Where ID_Company  = " & CompanyID
        Try
            ds.Tables("configPayroll").Clear()
        Catch ex As Exception

        End Try


        da.GetDataset(ds, sqlStr, "configPayroll")

        SSFEmpPay = Val(ds.Tables("configPayroll").Rows(0)!SSFEmppay & "")

        xlsheet = xls.Worksheets.Add("sheet1")
        Dim Cont As Integer
        Cont = dsPerson.Tables("PersonCode").Rows.Count
        If Cont = 0 And dsPerson.Tables("PersonCode_ACC").Rows.Count = 0 And dsPerson.Tables("PersonCode_ACC_P").Rows.Count = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        Dim ColS As Integer
        Rowm = 1
        ColS = 112
        'Print Header
        If TypeSalary = "E" Then
            xlsheet.Cell(1, 1).SetValue(Of String)("Tax Year")
            xlsheet.Cell(1, 2).SetValue(Of String)("Month")
            xlsheet.Cell(1, 3).SetValue(Of String)("Period")
            xlsheet.Cell(1, 4).SetValue(Of String)("Start Period")
            xlsheet.Cell(1, 5).SetValue(Of String)("End Period")
            xlsheet.Cell(1, 6).SetValue(Of String)("PersonCode")
            xlsheet.Cell(1, 7).SetValue(Of String)("PersonCardID")
            xlsheet.Cell(1, 8).SetValue(Of String)("IDCard")
            xlsheet.Cell(1, 9).SetValue(Of String)("TaxID")
            xlsheet.Cell(1, 10).SetValue(Of String)("Inital")
            xlsheet.Cell(1, 11).SetValue(Of String)("ชื่อ(ไทย)")
            xlsheet.Cell(1, 12).SetValue(Of String)("นามสกุล(ไทย)")
            xlsheet.Cell(1, 13).SetValue(Of String)("คำนำหน้าชื่อ(อังกฤษ)")
            xlsheet.Cell(1, 14).SetValue(Of String)("ชื่อ(อังกฤษ)")
            xlsheet.Cell(1, 15).SetValue(Of String)("นามสกุล(อังกฤษ)")
            xlsheet.Cell(1, 16).SetValue(Of String)("พาธรูปภาพ")
            xlsheet.Cell(1, 17).SetValue(Of String)("บ้านเลขที่")
            xlsheet.Cell(1, 18).SetValue(Of String)("หมู่/อาคาร")
            xlsheet.Cell(1, 19).SetValue(Of String)("ตรอก/ซอย")
            xlsheet.Cell(1, 20).SetValue(Of String)("ถนน")
            xlsheet.Cell(1, 21).SetValue(Of String)("แขวง/ตำบล")
            xlsheet.Cell(1, 22).SetValue(Of String)("เขต/อำเภอ")
            xlsheet.Cell(1, 23).SetValue(Of String)("จังหวัด")
            xlsheet.Cell(1, 24).SetValue(Of String)("รหัสไปรษณีย์")
            xlsheet.Cell(1, 25).SetValue(Of String)("โทรศัพท์")
            xlsheet.Cell(1, 26).SetValue(Of String)("วันเกิด")
            xlsheet.Cell(1, 27).SetValue(Of String)("เพศ")
            xlsheet.Cell(1, 28).SetValue(Of String)("เชื้อชาติ")
            xlsheet.Cell(1, 29).SetValue(Of String)("สัญชาติ")
            xlsheet.Cell(1, 30).SetValue(Of String)("สถานะสมรส")
            xlsheet.Cell(1, 31).SetValue(Of String)("คำนำหน้าชื่อ(คู่สมรส)")
            xlsheet.Cell(1, 32).SetValue(Of String)("ชื่อ(คู่สมรส)")
            xlsheet.Cell(1, 33).SetValue(Of String)("นามสกุล(คู่สมรส)")
            xlsheet.Cell(1, 34).SetValue(Of String)("วันเกิดคู่สมรส")
            xlsheet.Cell(1, 35).SetValue(Of String)("รหัสบัตรประชาชนคู่สมรส")
            xlsheet.Cell(1, 36).SetValue(Of String)("หมายเลขผู้เสียภาษีคู่สมรส")
            xlsheet.Cell(1, 37).SetValue(Of String)("สถานะภาพพนักงาน")
            xlsheet.Cell(1, 38).SetValue(Of String)("กลุ่มพนักงาน")
            xlsheet.Cell(1, 39).SetValue(Of String)("ประเภทการบรรจุ")
            xlsheet.Cell(1, 40).SetValue(Of String)("วันบรรจุ")
            xlsheet.Cell(1, 41).SetValue(Of String)("วันเข้าทำงาน")
            xlsheet.Cell(1, 42).SetValue(Of String)("วันโอนย้าย")
            xlsheet.Cell(1, 43).SetValue(Of String)("วันลาออก")
            xlsheet.Cell(1, 44).SetValue(Of String)("วันสิ้นสุดสัญญา")
            xlsheet.Cell(1, 45).SetValue(Of String)("ตำแหน่ง")
            xlsheet.Cell(1, 46).SetValue(Of String)("รหัส ซี")
            xlsheet.Cell(1, 47).SetValue(Of String)("sub ซี")
            xlsheet.Cell(1, 48).SetValue(Of String)("รหัสความสัมพันธ์หน่วยงาน HR")
            xlsheet.Cell(1, 49).SetValue(Of String)("รูปภาพ")
            xlsheet.Cell(1, 50).SetValue(Of String)("ประเภทการจ่ายเงิน")
            xlsheet.Cell(1, 51).SetValue(Of String)("รหัสธนาคาร-1")
            xlsheet.Cell(1, 52).SetValue(Of String)("ประเภทบัญชีธนาคาร-1")
            xlsheet.Cell(1, 53).SetValue(Of String)("เลขที่บัญชีธนาคาร-1")
            xlsheet.Cell(1, 54).SetValue(Of String)("จำนวนเงิน-1")
            xlsheet.Cell(1, 55).SetValue(Of String)("รหัสธนาคาร-2")
            xlsheet.Cell(1, 56).SetValue(Of String)("ประเภทบัญชีธนาคาร-2")
            xlsheet.Cell(1, 57).SetValue(Of String)("เลขที่บัญชีธนาคาร-2")
            xlsheet.Cell(1, 58).SetValue(Of String)("จำนวนเงิน-2")
            xlsheet.Cell(1, 59).SetValue(Of String)("รหัสความสัมพันธ์หน่วยงาน PAY")
            xlsheet.Cell(1, 60).SetValue(Of String)("รหัส CostCenter")
            xlsheet.Cell(1, 61).SetValue(Of String)("PeridMastId (Id งวดการจ่าย )")
            xlsheet.Cell(1, 62).SetValue(Of String)("ประเภทพนักงาน")
            xlsheet.Cell(1, 63).SetValue(Of String)("จำนวนโบนัส")
            xlsheet.Cell(1, 64).SetValue(Of String)("วิธีคำนวณภาษี")
            xlsheet.Cell(1, 65).SetValue(Of String)("วันที่ปรับเงินเดือน")
            xlsheet.Cell(1, 66).SetValue(Of String)("หักประกันสังคม")
            xlsheet.Cell(1, 67).SetValue(Of String)("มีประกันสังคมมาก่อน")
            xlsheet.Cell(1, 68).SetValue(Of String)("หมายเลขประกันสังคม")
            xlsheet.Cell(1, 69).SetValue(Of String)("%หักประกันสังคม")
            xlsheet.Cell(1, 70).SetValue(Of String)("รหัสสาขาประกันสังคม")
            xlsheet.Cell(1, 71).SetValue(Of String)("ภาษี ถูกหักยกมา")
            xlsheet.Cell(1, 72).SetValue(Of String)("เงินประกันสังคมยกมา")
            xlsheet.Cell(1, 73).SetValue(Of String)("เงินได้ยกมา")
            xlsheet.Cell(1, 74).SetValue(Of String)("หักเงินสะสมกองทุนสำรองเลี้ยงชีพ")
            xlsheet.Cell(1, 75).SetValue(Of String)("สถานะสมาชิกกองทุน")
            xlsheet.Cell(1, 76).SetValue(Of String)("เลขที่บัญชีหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 77).SetValue(Of String)("%ลูกจ้างหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 78).SetValue(Of String)("%นายจ้างหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 79).SetValue(Of String)("วันที่สมัครเข้ากองทุนสำรองฯ")
            xlsheet.Cell(1, 80).SetValue(Of String)("วันที่สิ้นสุดกองทุนสำรองฯ")
            xlsheet.Cell(1, 81).SetValue(Of String)("รหัสสมาชิกกองทุนสำรองฯ")
            xlsheet.Cell(1, 82).SetValue(Of String)("เงินกองทุน RMF (บาท)")
            xlsheet.Cell(1, 83).SetValue(Of String)("เงินกองทุน LTF (บาท)")
            xlsheet.Cell(1, 84).SetValue(Of String)("เงินสะสมกองทุนสำรองฯ ยกมา (ลูกจ้าง)")
            xlsheet.Cell(1, 85).SetValue(Of String)("สกุลเงิน")
            xlsheet.Cell(1, 86).SetValue(Of String)("พนักงานต่างชาติ")
            xlsheet.Cell(1, 87).SetValue(Of String)("คู่สมรสแยกยื่น")
            xlsheet.Cell(1, 88).SetValue(Of String)("หักลดหย่อนคู่สมรส")
            xlsheet.Cell(1, 89).SetValue(Of String)("บุตรไม่ศึกษา")
            xlsheet.Cell(1, 90).SetValue(Of String)("บุตรศึกษา")
            xlsheet.Cell(1, 91).SetValue(Of String)("เบี้ยประกันชีวิต")
            xlsheet.Cell(1, 92).SetValue(Of String)("เบี้ยประกันชีวิต (คู่สมรส)")
            xlsheet.Cell(1, 93).SetValue(Of String)("เงินสนับสนุนการศึกษา")
            xlsheet.Cell(1, 94).SetValue(Of String)("เงินสนับสนุนการกีฬา")
            xlsheet.Cell(1, 95).SetValue(Of String)("เงินบริจาค")
            xlsheet.Cell(1, 96).SetValue(Of String)("ดอกเบี้ยเงินกู้ที่อยู่อาศัย")
            xlsheet.Cell(1, 97).SetValue(Of String)("หมายเลขบัตรประชาชนบิดา")
            xlsheet.Cell(1, 98).SetValue(Of String)("จำนวนเงินบิดา")
            xlsheet.Cell(1, 99).SetValue(Of String)("หมายเลขบัตรประชาชนมารดา")
            xlsheet.Cell(1, 100).SetValue(Of String)("จำนวนเงินมารดา")
            xlsheet.Cell(1, 101).SetValue(Of String)("หมายเลขบัตรประชาชนบิดา (คู่สมรส)")
            xlsheet.Cell(1, 102).SetValue(Of String)("จำนวนเงินบิดา (คู่สมรส)")
            xlsheet.Cell(1, 103).SetValue(Of String)("หมายเลขบัตรประชาชนมารดา (คู่สมรส)")
            xlsheet.Cell(1, 104).SetValue(Of String)("จำนวนเงินมารดา (คู่สมรส)")
            xlsheet.Cell(1, 105).SetValue(Of String)("เบี้ยประกันสุขภาพบิดา (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 106).SetValue(Of String)("เบี้ยประกันสุขภาพมารดา (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 107).SetValue(Of String)("เบี้ยประกันสุขภาพบิดา (คู่สมรส) (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 108).SetValue(Of String)("เบี้ยประกันสุขภาพมารดา (คู่สมรส) (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 109).SetValue(Of String)("เบี้ยประกันสุขภาพบุพการี")
            xlsheet.Cell(1, 110).SetValue(Of String)("ค่าซ่อมแซม บ้าน + รถ (น้ำท่วม 54)")
            xlsheet.Cell(1, 111).SetValue(Of String)("ลดหย่อนบ้านหลังแรก")
            xlsheet.Cell(1, 112).SetValue(Of String)("เบี้ยประกันชีวิตแบบบำนาญ")
        Else
            xlsheet.Cell(1, 1).SetValue(Of String)("ปีภาษี")
            xlsheet.Cell(1, 2).SetValue(Of String)("เดือน")
            xlsheet.Cell(1, 3).SetValue(Of String)("งวดที่")
            xlsheet.Cell(1, 4).SetValue(Of String)("วันที่เริ่มต้นงวด")
            xlsheet.Cell(1, 5).SetValue(Of String)("วันที่สิ้นสุดงวด")
            xlsheet.Cell(1, 6).SetValue(Of String)("รหัสพนักงาน")
            xlsheet.Cell(1, 7).SetValue(Of String)("รหัสบัตรพนักงาน")
            xlsheet.Cell(1, 8).SetValue(Of String)("รหัสบัตรประชาชน")
            xlsheet.Cell(1, 9).SetValue(Of String)("หมายเลขผู้เสียภาษี")
            xlsheet.Cell(1, 10).SetValue(Of String)("คำนำหน้าชื่อ(ไทย)")
            xlsheet.Cell(1, 11).SetValue(Of String)("ชื่อ(ไทย)")
            xlsheet.Cell(1, 12).SetValue(Of String)("นามสกุล(ไทย)")
            xlsheet.Cell(1, 13).SetValue(Of String)("คำนำหน้าชื่อ(อังกฤษ)")
            xlsheet.Cell(1, 14).SetValue(Of String)("ชื่อ(อังกฤษ)")
            xlsheet.Cell(1, 15).SetValue(Of String)("นามสกุล(อังกฤษ)")
            xlsheet.Cell(1, 16).SetValue(Of String)("พาธรูปภาพ")
            xlsheet.Cell(1, 17).SetValue(Of String)("บ้านเลขที่")
            xlsheet.Cell(1, 18).SetValue(Of String)("หมู่/อาคาร")
            xlsheet.Cell(1, 19).SetValue(Of String)("ตรอก/ซอย")
            xlsheet.Cell(1, 20).SetValue(Of String)("ถนน")
            xlsheet.Cell(1, 21).SetValue(Of String)("แขวง/ตำบล")
            xlsheet.Cell(1, 22).SetValue(Of String)("เขต/อำเภอ")
            xlsheet.Cell(1, 23).SetValue(Of String)("จังหวัด")
            xlsheet.Cell(1, 24).SetValue(Of String)("รหัสไปรษณีย์")
            xlsheet.Cell(1, 25).SetValue(Of String)("โทรศัพท์")
            xlsheet.Cell(1, 26).SetValue(Of String)("วันเกิด")
            xlsheet.Cell(1, 27).SetValue(Of String)("เพศ")
            xlsheet.Cell(1, 28).SetValue(Of String)("เชื้อชาติ")
            xlsheet.Cell(1, 29).SetValue(Of String)("สัญชาติ")
            xlsheet.Cell(1, 30).SetValue(Of String)("สถานะสมรส")
            xlsheet.Cell(1, 31).SetValue(Of String)("คำนำหน้าชื่อ(คู่สมรส)")
            xlsheet.Cell(1, 32).SetValue(Of String)("ชื่อ(คู่สมรส)")
            xlsheet.Cell(1, 33).SetValue(Of String)("นามสกุล(คู่สมรส)")
            xlsheet.Cell(1, 34).SetValue(Of String)("วันเกิดคู่สมรส")
            xlsheet.Cell(1, 35).SetValue(Of String)("รหัสบัตรประชาชนคู่สมรส")
            xlsheet.Cell(1, 36).SetValue(Of String)("หมายเลขผู้เสียภาษีคู่สมรส")
            xlsheet.Cell(1, 37).SetValue(Of String)("สถานะภาพพนักงาน")
            xlsheet.Cell(1, 38).SetValue(Of String)("กลุ่มพนักงาน")
            xlsheet.Cell(1, 39).SetValue(Of String)("ประเภทการบรรจุ")
            xlsheet.Cell(1, 40).SetValue(Of String)("วันบรรจุ")
            xlsheet.Cell(1, 41).SetValue(Of String)("วันเข้าทำงาน")
            xlsheet.Cell(1, 42).SetValue(Of String)("วันโอนย้าย")
            xlsheet.Cell(1, 43).SetValue(Of String)("วันลาออก")
            xlsheet.Cell(1, 44).SetValue(Of String)("วันสิ้นสุดสัญญา")
            xlsheet.Cell(1, 45).SetValue(Of String)("ตำแหน่ง")
            xlsheet.Cell(1, 46).SetValue(Of String)("รหัส ซี")
            xlsheet.Cell(1, 47).SetValue(Of String)("sub ซี")
            xlsheet.Cell(1, 48).SetValue(Of String)("รหัสความสัมพันธ์หน่วยงาน HR")
            xlsheet.Cell(1, 49).SetValue(Of String)("รูปภาพ")
            xlsheet.Cell(1, 50).SetValue(Of String)("ประเภทการจ่ายเงิน")
            xlsheet.Cell(1, 51).SetValue(Of String)("รหัสธนาคาร-1")
            xlsheet.Cell(1, 52).SetValue(Of String)("ประเภทบัญชีธนาคาร-1")
            xlsheet.Cell(1, 53).SetValue(Of String)("เลขที่บัญชีธนาคาร-1")
            xlsheet.Cell(1, 54).SetValue(Of String)("จำนวนเงิน-1")
            xlsheet.Cell(1, 55).SetValue(Of String)("รหัสธนาคาร-2")
            xlsheet.Cell(1, 56).SetValue(Of String)("ประเภทบัญชีธนาคาร-2")
            xlsheet.Cell(1, 57).SetValue(Of String)("เลขที่บัญชีธนาคาร-2")
            xlsheet.Cell(1, 58).SetValue(Of String)("จำนวนเงิน-2")
            xlsheet.Cell(1, 59).SetValue(Of String)("รหัสความสัมพันธ์หน่วยงาน PAY")
            xlsheet.Cell(1, 60).SetValue(Of String)("รหัส CostCenter")
            xlsheet.Cell(1, 61).SetValue(Of String)("PeridMastId (Id งวดการจ่าย )")
            xlsheet.Cell(1, 62).SetValue(Of String)("ประเภทพนักงาน")
            xlsheet.Cell(1, 63).SetValue(Of String)("จำนวนโบนัส")
            xlsheet.Cell(1, 64).SetValue(Of String)("วิธีคำนวณภาษี")
            xlsheet.Cell(1, 65).SetValue(Of String)("วันที่ปรับเงินเดือน")
            xlsheet.Cell(1, 66).SetValue(Of String)("หักประกันสังคม")
            xlsheet.Cell(1, 67).SetValue(Of String)("มีประกันสังคมมาก่อน")
            xlsheet.Cell(1, 68).SetValue(Of String)("หมายเลขประกันสังคม")
            xlsheet.Cell(1, 69).SetValue(Of String)("%หักประกันสังคม")
            xlsheet.Cell(1, 70).SetValue(Of String)("รหัสสาขาประกันสังคม")
            xlsheet.Cell(1, 71).SetValue(Of String)("ภาษี ถูกหักยกมา")
            xlsheet.Cell(1, 72).SetValue(Of String)("เงินประกันสังคมยกมา")
            xlsheet.Cell(1, 73).SetValue(Of String)("เงินได้ยกมา")
            xlsheet.Cell(1, 74).SetValue(Of String)("หักเงินสะสมกองทุนสำรองเลี้ยงชีพ")
            xlsheet.Cell(1, 75).SetValue(Of String)("สถานะสมาชิกกองทุน")
            xlsheet.Cell(1, 76).SetValue(Of String)("เลขที่บัญชีหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 77).SetValue(Of String)("%ลูกจ้างหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 78).SetValue(Of String)("%นายจ้างหักเงินสะสมกองทุนสำรองฯ")
            xlsheet.Cell(1, 79).SetValue(Of String)("วันที่สมัครเข้ากองทุนสำรองฯ")
            xlsheet.Cell(1, 80).SetValue(Of String)("วันที่สิ้นสุดกองทุนสำรองฯ")
            xlsheet.Cell(1, 81).SetValue(Of String)("รหัสสมาชิกกองทุนสำรองฯ")
            xlsheet.Cell(1, 82).SetValue(Of String)("เงินกองทุน RMF (บาท)")
            xlsheet.Cell(1, 83).SetValue(Of String)("เงินกองทุน LTF (บาท)")
            xlsheet.Cell(1, 84).SetValue(Of String)("เงินสะสมกองทุนสำรองฯ ยกมา (ลูกจ้าง)")
            xlsheet.Cell(1, 85).SetValue(Of String)("สกุลเงิน")
            xlsheet.Cell(1, 86).SetValue(Of String)("พนักงานต่างชาติ")
            xlsheet.Cell(1, 87).SetValue(Of String)("คู่สมรสแยกยื่น")
            xlsheet.Cell(1, 88).SetValue(Of String)("หักลดหย่อนคู่สมรส")
            xlsheet.Cell(1, 89).SetValue(Of String)("บุตรไม่ศึกษา")
            xlsheet.Cell(1, 90).SetValue(Of String)("บุตรศึกษา")
            xlsheet.Cell(1, 91).SetValue(Of String)("เบี้ยประกันชีวิต")
            xlsheet.Cell(1, 92).SetValue(Of String)("เบี้ยประกันชีวิต (คู่สมรส)")
            xlsheet.Cell(1, 93).SetValue(Of String)("เงินสนับสนุนการศึกษา")
            xlsheet.Cell(1, 94).SetValue(Of String)("เงินสนับสนุนการกีฬา")
            xlsheet.Cell(1, 95).SetValue(Of String)("เงินบริจาค")
            xlsheet.Cell(1, 96).SetValue(Of String)("ดอกเบี้ยเงินกู้ที่อยู่อาศัย")
            xlsheet.Cell(1, 97).SetValue(Of String)("หมายเลขบัตรประชาชนบิดา")
            xlsheet.Cell(1, 98).SetValue(Of String)("จำนวนเงินบิดา")
            xlsheet.Cell(1, 99).SetValue(Of String)("หมายเลขบัตรประชาชนมารดา")
            xlsheet.Cell(1, 100).SetValue(Of String)("จำนวนเงินมารดา")
            xlsheet.Cell(1, 101).SetValue(Of String)("หมายเลขบัตรประชาชนบิดา (คู่สมรส)")
            xlsheet.Cell(1, 102).SetValue(Of String)("จำนวนเงินบิดา (คู่สมรส)")
            xlsheet.Cell(1, 103).SetValue(Of String)("หมายเลขบัตรประชาชนมารดา (คู่สมรส)")
            xlsheet.Cell(1, 104).SetValue(Of String)("จำนวนเงินมารดา (คู่สมรส)")
            xlsheet.Cell(1, 105).SetValue(Of String)("เบี้ยประกันสุขภาพบิดา (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 106).SetValue(Of String)("เบี้ยประกันสุขภาพมารดา (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 107).SetValue(Of String)("เบี้ยประกันสุขภาพบิดา (คู่สมรส) (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 108).SetValue(Of String)("เบี้ยประกันสุขภาพมารดา (คู่สมรส) (รหัสบัตรประชาชน)")
            xlsheet.Cell(1, 109).SetValue(Of String)("เบี้ยประกันสุขภาพบุพการี")
            xlsheet.Cell(1, 110).SetValue(Of String)("ค่าซ่อมแซม บ้าน + รถ (น้ำท่วม 54)")
            xlsheet.Cell(1, 111).SetValue(Of String)("ลดหย่อนบ้านหลังแรก")
            xlsheet.Cell(1, 112).SetValue(Of String)("เบี้ยประกันชีวิตแบบบำนาญ")
        End If


        xlsheet.Cell(1, 113).SetValue(Of String)("เงินเดือน")
        xlsheet.Cell(1, 114).SetValue(Of String)("")
        xlsheet.Cell(1, 115).SetValue(Of String)("")
        xlsheet.Cell(1, 116).SetValue(Of String)("")
        xlsheet.Cell(1, 117).SetValue(Of String)("")
        xlsheet.Cell(1, 118).SetValue(Of String)("")
        xlsheet.Cell(1, 119).SetValue(Of String)("")
        xlsheet.Cell(1, 120).SetValue(Of String)("")
        xlsheet.Cell(1, 121).SetValue(Of String)("")
        xlsheet.Cell(1, 122).SetValue(Of String)("")
        xlsheet.Cell(1, 123).SetValue(Of String)("รหัสแบบกองทุนสำรองเลี้ยงชีพ")
        xlsheet.Cell(1, 124).SetValue(Of String)("วันที่เลือกแบบกองทุน")
        xlsheet.Cell(1, 125).SetValue(Of String)("วิธีคำนวณภาษีเงินสมทบโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 126).SetValue(Of String)("%หักเข้าโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 127).SetValue(Of String)("%บริษัทสมทบในโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 128).SetValue(Of String)("วันที่สมัครโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 129).SetValue(Of String)("วันที่ลาออกจากโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 130).SetValue(Of String)("เลขที่บัญชีในโครงการร่วมทุน Ejip")
        xlsheet.Cell(1, 131).SetValue(Of String)("รหัสรายได้ (เงินเดือน/ค่าจ้าง Rate1, Rate2,…)")
        xlsheet.Cell(1, 132).SetValue(Of String)("จำนวนเงิน") 'จำนวนโบนัส/จำนวน/อัตรา/เปอร์เซ็น/ต้นทุนต่อชั่วโมง
        xlsheet.Cell(1, 133).SetValue(Of String)("สถานะข้อมูลพนักงาน")
        xlsheet.Cell(1, 134).SetValue(Of String)("วันและเวลาของข้อมูล")
        Rowm = 1
        ColS = 0
        TimeAll(0) = 0
        TimeAll(1) = 0
        TimeAll(2) = 0
        TimeAll(0) = dsPerson.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        If mccMonth2.Text <> "" Then
            dateBetween = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
        Else
            If chkmonth.Checked = True Then

            dateBetween = "  and ( PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "

            Else
            dateBetween = " and (PRT_Payment.PayPeriod='" & Trim(Me.ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If

        For Each darPerson In dsPerson.Tables("PersonCode").Rows

            System.Windows.Forms.Application.DoEvents()

            TimeAll(1) = TimeAll(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(TimeAll(1) / TimeAll(0) * 100)
                XtraProgressBar1.TextBegin = darPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            Rowm = Rowm + 1
            ColS = ColS + 112
            If TypeSalary = "E" Then

            Else
                xlsheet.Cell(Rowm, 1).SetValue(Of Integer)(Me.ccmYear.Value.Year)
                xlsheet.Cell(Rowm, 2).SetValue(Of String)(Trim(Me.mccMonth.Value).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 3).SetValue(Of String)(Trim(Me.ccmPeriod.Text).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 4).SetValue(Of String)(Format(ccbstartPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 5).SetValue(Of String)(Format(ccbendPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 6).SetValue(Of String)(Trim(darPerson("PersonCode") & ""))
                xlsheet.Cell(Rowm, 7).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 8).SetValue(Of String)(Trim(darPerson("IdentityID") & ""))
                xlsheet.Cell(Rowm, 9).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 10).SetValue(Of String)(Trim(darPerson("InitialT") & ""))
                xlsheet.Cell(Rowm, 11).SetValue(Of String)(Trim(darPerson("FNAmeT") & ""))
                xlsheet.Cell(Rowm, 12).SetValue(Of String)(Trim(darPerson("LNAmeT") & ""))
                xlsheet.Cell(Rowm, 13).SetValue(Of String)(Trim(darPerson("InitialE") & ""))
                xlsheet.Cell(Rowm, 14).SetValue(Of String)(Trim(darPerson("FNAmeE") & ""))
                xlsheet.Cell(Rowm, 15).SetValue(Of String)(Trim(darPerson("LNAmeE") & ""))
                xlsheet.Cell(Rowm, 16).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 17).SetValue(Of String)(Trim(darPerson("CurrentAddress") & ""))
                xlsheet.Cell(Rowm, 18).SetValue(Of String)(Trim(darPerson("CurrentBuilding") & ""))
                xlsheet.Cell(Rowm, 19).SetValue(Of String)(Trim(darPerson("Currentsoi") & ""))
                xlsheet.Cell(Rowm, 20).SetValue(Of String)(Trim(darPerson("CurrentRoad") & ""))
                xlsheet.Cell(Rowm, 21).SetValue(Of String)(Trim(darPerson("DistrictT") & ""))
                xlsheet.Cell(Rowm, 22).SetValue(Of String)(Trim(darPerson("AmphurT") & ""))
                xlsheet.Cell(Rowm, 23).SetValue(Of String)(Trim(darPerson("ProveNameT") & ""))
                xlsheet.Cell(Rowm, 24).SetValue(Of String)(Trim(darPerson("CurrentPostID") & ""))
                xlsheet.Cell(Rowm, 25).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 26).SetValue(Of String)(Format(darPerson("Birthdate"), "dd/MMM/yyyy"))
                If Val(darPerson("SexID") & "") = 1 Then
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("M")
                Else
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("F")
                End If
                If Val(darPerson("Chknation") & "") = 1 Then
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("ต่างชาติ")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("ต่างชาติ")
                Else
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("THAI")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("THAI")
                End If

                Select Case Val(darPerson("MaritalID") & "")
                    Case 1
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("1") 'โสด 
                    Case 2
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("2") 'สมรส 
                    Case 3
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("5") 'หย่า
                    Case 4
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("4") 'หม้าย
                End Select
                xlsheet.Cell(Rowm, 31).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 32).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 33).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 34).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 35).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 36).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 37).SetValue(Of String)("1") 'สถานะภาพพนักงาน
                xlsheet.Cell(Rowm, 38).SetValue(Of String)("4") 'กลุ่มพนักงาน
                xlsheet.Cell(Rowm, 39).SetValue(Of String)("1") 'ประเภทการบรรจุ
                xlsheet.Cell(Rowm, 40).SetValue(Of String)(Format(darPerson("Passdate"), "dd/MMM/yyyy")) 'วันบรรจุ
                xlsheet.Cell(Rowm, 41).SetValue(Of String)(Format(darPerson("Startdate"), "dd/MMM/yyyy")) 'วันเข้าทำงาน
                xlsheet.Cell(Rowm, 42).SetValue(Of String)("") 'วันโอนย้าย
                xlsheet.Cell(Rowm, 43).SetValue(Of String)("") 'วันลาออก
                xlsheet.Cell(Rowm, 44).SetValue(Of String)("") 'วันสิ้นสุดสัญญา
                xlsheet.Cell(Rowm, 45).SetValue(Of String)("1") 'ตำแหน่ง
                xlsheet.Cell(Rowm, 46).SetValue(Of String)(Trim(darPerson("Cmb3NameT") & "")) 'รหัส ซี
                xlsheet.Cell(Rowm, 47).SetValue(Of String)("1")
                xlsheet.Cell(Rowm, 48).SetValue(Of String)("") 'รหัสความสัมพันธ์หน่วยงาน HR
                xlsheet.Cell(Rowm, 49).SetValue(Of String)("") 'รูปภาพ

                Dim PTypeID As String = Trim(darPerson("PayTypeID") & "")

                If PTypeID = "B" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("2") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeID = "C" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("1") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeID = "M" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("0") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeID = "X" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("3") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                End If

                xlsheet.Cell(Rowm, 51).SetValue(Of String)("0101") 'รหัสธนาคาร-1
                xlsheet.Cell(Rowm, 52).SetValue(Of String)("1") 'ประเภทบัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 53).SetValue(Of String)(Trim(darPerson("Accountno") & "")) 'เลขที่บัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 54).SetValue(Of String)("") 'จำนวนเงิน-1
                xlsheet.Cell(Rowm, 55).SetValue(Of String)("") 'รหัสธนาคาร-2
                xlsheet.Cell(Rowm, 56).SetValue(Of String)("") 'ประเภทบัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 57).SetValue(Of String)("") 'เลขที่บัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 58).SetValue(Of String)("") 'จำนวนเงิน-2
                xlsheet.Cell(Rowm, 59).SetValue(Of String)(Trim(darPerson("SalaryCode") & "")) 'รหัสความสัมพันธ์หน่วยงาน PAY
                xlsheet.Cell(Rowm, 60).SetValue(Of String)("") 'รหัส CostCenter
                xlsheet.Cell(Rowm, 61).SetValue(Of String)("1") ' PeridMastId (Id งวดการจ่าย )
                xlsheet.Cell(Rowm, 62).SetValue(Of String)("1") 'ประเภทพนักงาน
                xlsheet.Cell(Rowm, 63).SetValue(Of String)("") 'จำนวนโบนัส
                xlsheet.Cell(Rowm, 64).SetValue(Of String)("1") 'วิธีคำนวณภาษี
                xlsheet.Cell(Rowm, 65).SetValue(Of String)("") 'วันที่ปรับเงินเดือน
                xlsheet.Cell(Rowm, 66).SetValue(Of String)("Y") 'หักประกันสังคม
                xlsheet.Cell(Rowm, 67).SetValue(Of String)("N") 'มีประกันสังคมมาก่อน
                xlsheet.Cell(Rowm, 68).SetValue(Of String)("") 'หมายเลขประกันสังคม
                xlsheet.Cell(Rowm, 69).SetValue(Of Double)(SSFEmpPay) 'หักประกันสังคม
                xlsheet.Cell(Rowm, 70).SetValue(Of String)("") 'รหัสสาขาประกันสังคม
                xlsheet.Cell(Rowm, 71).SetValue(Of String)("") 'ภาษี ถูกหักยกมา
                xlsheet.Cell(Rowm, 72).SetValue(Of String)("") 'เงินประกันสังคมยกมา
                xlsheet.Cell(Rowm, 73).SetValue(Of String)("") 'เงินได้ยกมา
                If Val(darPerson("ChkPF") & "") = 0 Then
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("N") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                Else
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("Y") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                End If
                xlsheet.Cell(Rowm, 75).SetValue(Of String)("") 'สถานะสมาชิกกองทุน
                xlsheet.Cell(Rowm, 76).SetValue(Of String)("") 'เลขที่บัญชีหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 77).SetValue(Of String)("") '%ลูกจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 78).SetValue(Of String)("") '%นายจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 79).SetValue(Of String)("") 'วันที่สมัครเข้ากองทุนสำรองฯ
                xlsheet.Cell(Rowm, 80).SetValue(Of String)("") 'วันที่สิ้นสุดกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 81).SetValue(Of String)("") 'รหัสสมาชิกกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 82).SetValue(Of String)("") 'เงินกองทุน RMF (บาท)
                xlsheet.Cell(Rowm, 83).SetValue(Of String)("") 'เงินกองทุน LTF (บาท)
                xlsheet.Cell(Rowm, 84).SetValue(Of String)("") 'เงินสะสมกองทุนสำรองฯ ยกมา (ลูกจ้าง)
                xlsheet.Cell(Rowm, 85).SetValue(Of String)("THB") 'สกุลเงิน
                If Val(darPerson("Chknation") & "") = 1 Then 'พนักงานต่างชาติ
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("Y")
                Else
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("N")
                End If
                xlsheet.Cell(Rowm, 87).SetValue(Of String)("") 'คู่สมรสแยกยื่น
                xlsheet.Cell(Rowm, 88).SetValue(Of String)("") 'หักลดหย่อนคู่สมรส
                xlsheet.Cell(Rowm, 89).SetValue(Of String)("") 'บุตรไม่ศึกษา
                xlsheet.Cell(Rowm, 90).SetValue(Of String)("") 'บุตรศึกษา
                xlsheet.Cell(Rowm, 91).SetValue(Of String)("") 'เบี้ยประกันชีวิต
                xlsheet.Cell(Rowm, 92).SetValue(Of String)("") 'เบี้ยประกันชีวิต (คู่สมรส)
                xlsheet.Cell(Rowm, 93).SetValue(Of String)("") 'เงินสนับสนุนการศึกษา
                xlsheet.Cell(Rowm, 94).SetValue(Of String)("") 'เงินสนับสนุนการกีฬา
                xlsheet.Cell(Rowm, 95).SetValue(Of String)("") 'เงินบริจาค
                xlsheet.Cell(Rowm, 96).SetValue(Of String)("") 'ดอกเบี้ยเงินกู้ที่อยู่อาศัย
                xlsheet.Cell(Rowm, 97).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 98).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 99).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 100).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 101).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 102).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 103).SetValue(Of String)("") 'หมายเลขบัตรประชาชนมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 104).SetValue(Of String)("") 'จำนวนเงินมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 105).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 106).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 107).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 108).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 109).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบุพการี
                xlsheet.Cell(Rowm, 110).SetValue(Of String)("") 'ค่าซ่อมแซม บ้าน + รถ (น้ำท่วม 54)
                xlsheet.Cell(Rowm, 111).SetValue(Of String)("") 'ลดหย่อนบ้านหลังแรก
                xlsheet.Cell(Rowm, 112).SetValue(Of String)("") 'เบี้ยประกันชีวิตแบบบำนาญ
            End If
            xlsheet.Cell(Rowm, 113).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'เงินเดือน
            xlsheet.Cell(Rowm, 131).SetValue(Of String)("006") 'รหัสรายได้ (เงินเดือน/ค่าจ้าง Rate1, Rate2,…)
            xlsheet.Cell(Rowm, 132).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'จำนวนเงิน
            xlsheet.Cell(Rowm, 133).SetValue(Of String)("N") 'สถานะข้อมูลพนักงาน
            xlsheet.Cell(Rowm, 134).SetValue(Of String)(Format(DateAndTime.Now, "dd/MMM/yyyy HH:mm:ss")) 'วันและเวลาของข้อมูล
            ColS = 0
        Next
        XtraProgressBar1.Visible = False
        TimeAll(0) = 0
        TimeAll(1) = 0
        TimeAll(2) = 0

        TimeAll(0) = 0
        TimeAll(0) = dsPerson.Tables("PersonCode_ACC").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each darPerson In dsPerson.Tables("PersonCode_ACC").Rows

            System.Windows.Forms.Application.DoEvents()

            TimeAll(1) = TimeAll(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(TimeAll(1) / TimeAll(0) * 100)
                XtraProgressBar1.TextBegin = darPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            Rowm = Rowm + 1
            ColS = ColS + 112
            If TypeSalary = "E" Then

            Else
                xlsheet.Cell(Rowm, 1).SetValue(Of Integer)(Me.ccmYear.Value.Year)
                xlsheet.Cell(Rowm, 2).SetValue(Of String)(Trim(Me.mccMonth.Value).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 3).SetValue(Of String)(Trim(Me.ccmPeriod.Text).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 4).SetValue(Of String)(Format(ccbstartPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 5).SetValue(Of String)(Format(ccbendPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 6).SetValue(Of String)(Trim(darPerson("PersonCode") & ""))
                xlsheet.Cell(Rowm, 7).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 8).SetValue(Of String)(Trim(darPerson("IdentityID") & ""))
                xlsheet.Cell(Rowm, 9).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 10).SetValue(Of String)(Trim(darPerson("InitialT") & ""))
                xlsheet.Cell(Rowm, 11).SetValue(Of String)(Trim(darPerson("FNAmeT") & ""))
                xlsheet.Cell(Rowm, 12).SetValue(Of String)(Trim(darPerson("LNAmeT") & ""))
                xlsheet.Cell(Rowm, 13).SetValue(Of String)(Trim(darPerson("InitialE") & ""))
                xlsheet.Cell(Rowm, 14).SetValue(Of String)(Trim(darPerson("FNameE") & ""))
                xlsheet.Cell(Rowm, 15).SetValue(Of String)(Trim(darPerson("LNameE") & ""))
                xlsheet.Cell(Rowm, 16).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 17).SetValue(Of String)(Trim(darPerson("CurrentAddress") & ""))
                xlsheet.Cell(Rowm, 18).SetValue(Of String)(Trim(darPerson("CurrentBuilding") & ""))
                xlsheet.Cell(Rowm, 19).SetValue(Of String)(Trim(darPerson("Currentsoi") & ""))
                xlsheet.Cell(Rowm, 20).SetValue(Of String)(Trim(darPerson("CurrentRoad") & ""))
                xlsheet.Cell(Rowm, 21).SetValue(Of String)(Trim(darPerson("DistrictT") & ""))
                xlsheet.Cell(Rowm, 22).SetValue(Of String)(Trim(darPerson("AmphurT") & ""))
                xlsheet.Cell(Rowm, 23).SetValue(Of String)(Trim(darPerson("ProveNameT") & ""))
                xlsheet.Cell(Rowm, 24).SetValue(Of String)(Trim(darPerson("CurrentPostID") & ""))
                xlsheet.Cell(Rowm, 25).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 26).SetValue(Of String)(Format(darPerson("Birthdate"), "dd/MMM/yyyy"))
                If Val(darPerson("SexID") & "") = 1 Then
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("M")
                Else
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("F")
                End If
                If Val(darPerson("Chknation") & "") = 1 Then
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("ต่างชาติ")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("ต่างชาติ")

                Else
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("THAI")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("THAI")
                End If
                Select Case Val(darPerson("MaritalID") & "")
                    Case 1
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("1") 'โสด 
                    Case 2
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("2") 'สมรส 
                    Case 3
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("5") 'หย่า
                    Case 4
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("4") 'หม้าย
                End Select
                xlsheet.Cell(Rowm, 31).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 32).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 33).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 34).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 35).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 36).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 37).SetValue(Of String)("1") 'สถานะภาพพนักงาน
                xlsheet.Cell(Rowm, 38).SetValue(Of String)("4") 'กลุ่มพนักงาน
                xlsheet.Cell(Rowm, 39).SetValue(Of String)("1") 'ประเภทการบรรจุ
                xlsheet.Cell(Rowm, 40).SetValue(Of String)(Format(darPerson("Passdate"), "dd/MMM/yyyy")) 'วันบรรจุ
                xlsheet.Cell(Rowm, 41).SetValue(Of String)(Format(darPerson("Startdate"), "dd/MMM/yyyy")) 'วันเข้าทำงาน
                xlsheet.Cell(Rowm, 42).SetValue(Of String)("") 'วันโอนย้าย
                xlsheet.Cell(Rowm, 43).SetValue(Of String)("") 'วันลาออก
                xlsheet.Cell(Rowm, 44).SetValue(Of String)("") 'วันสิ้นสุดสัญญา
                xlsheet.Cell(Rowm, 45).SetValue(Of String)("1") 'ตำแหน่ง
                xlsheet.Cell(Rowm, 46).SetValue(Of String)(Trim(darPerson("Cmb3NameT") & "")) 'รหัส ซี
                xlsheet.Cell(Rowm, 47).SetValue(Of String)("1")
                xlsheet.Cell(Rowm, 48).SetValue(Of String)("") 'รหัสความสัมพันธ์หน่วยงาน HR
                xlsheet.Cell(Rowm, 49).SetValue(Of String)("") 'รูปภาพ
                Dim PTypeIDCon As String = Trim(darPerson("PayTypeID") & "")

                If PTypeIDCon = "B" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("2") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDCon = "C" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("1") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDCon = "M" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("0") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDCon = "X" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("3") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                End If
                xlsheet.Cell(Rowm, 51).SetValue(Of String)("0101") 'รหัสธนาคาร-1
                xlsheet.Cell(Rowm, 52).SetValue(Of String)("1") 'ประเภทบัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 53).SetValue(Of String)(Trim(darPerson("Accountno") & "")) 'เลขที่บัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 54).SetValue(Of String)("") 'จำนวนเงิน-1
                xlsheet.Cell(Rowm, 55).SetValue(Of String)("") 'รหัสธนาคาร-2
                xlsheet.Cell(Rowm, 56).SetValue(Of String)("") 'ประเภทบัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 57).SetValue(Of String)("") 'เลขที่บัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 58).SetValue(Of String)("") 'จำนวนเงิน-2
                xlsheet.Cell(Rowm, 59).SetValue(Of String)(Trim(darPerson("SalaryCode") & "")) 'รหัสความสัมพันธ์หน่วยงาน PAY
                xlsheet.Cell(Rowm, 60).SetValue(Of String)("") 'รหัส CostCenter
                xlsheet.Cell(Rowm, 61).SetValue(Of String)("1") ' PeridMastId (Id งวดการจ่าย )
                xlsheet.Cell(Rowm, 62).SetValue(Of String)("1") 'ประเภทพนักงาน
                xlsheet.Cell(Rowm, 63).SetValue(Of String)("") 'จำนวนโบนัส
                xlsheet.Cell(Rowm, 64).SetValue(Of String)("1") 'วิธีคำนวณภาษี
                xlsheet.Cell(Rowm, 65).SetValue(Of String)("") 'วันที่ปรับเงินเดือน
                xlsheet.Cell(Rowm, 66).SetValue(Of String)("Y") 'หักประกันสังคม
                xlsheet.Cell(Rowm, 67).SetValue(Of String)("N") 'มีประกันสังคมมาก่อน
                xlsheet.Cell(Rowm, 68).SetValue(Of String)("") 'หมายเลขประกันสังคม
                xlsheet.Cell(Rowm, 69).SetValue(Of Double)(SSFEmpPay) 'หักประกันสังคม
                xlsheet.Cell(Rowm, 70).SetValue(Of String)("") 'รหัสสาขาประกันสังคม
                xlsheet.Cell(Rowm, 71).SetValue(Of String)("") 'ภาษี ถูกหักยกมา
                xlsheet.Cell(Rowm, 72).SetValue(Of String)("") 'เงินประกันสังคมยกมา
                xlsheet.Cell(Rowm, 73).SetValue(Of String)("") 'เงินได้ยกมา
                If Val(darPerson("ChkPF") & "") = 0 Then
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("N") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                Else
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("Y") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                End If
                xlsheet.Cell(Rowm, 75).SetValue(Of String)("") 'สถานะสมาชิกกองทุน
                xlsheet.Cell(Rowm, 76).SetValue(Of String)("") 'เลขที่บัญชีหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 77).SetValue(Of String)("") '%ลูกจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 78).SetValue(Of String)("") '%นายจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 79).SetValue(Of String)("") 'วันที่สมัครเข้ากองทุนสำรองฯ
                xlsheet.Cell(Rowm, 80).SetValue(Of String)("") 'วันที่สิ้นสุดกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 81).SetValue(Of String)("") 'รหัสสมาชิกกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 82).SetValue(Of String)("") 'เงินกองทุน RMF (บาท)
                xlsheet.Cell(Rowm, 83).SetValue(Of String)("") 'เงินกองทุน LTF (บาท)
                xlsheet.Cell(Rowm, 84).SetValue(Of String)("") 'เงินสะสมกองทุนสำรองฯ ยกมา (ลูกจ้าง)
                xlsheet.Cell(Rowm, 85).SetValue(Of String)("THB") 'สกุลเงิน
                If Val(darPerson("Chknation") & "") = 1 Then 'พนักงานต่างชาติ
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("Y")
                Else
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("N")
                End If
                xlsheet.Cell(Rowm, 87).SetValue(Of String)("") 'คู่สมรสแยกยื่น
                xlsheet.Cell(Rowm, 88).SetValue(Of String)("") 'หักลดหย่อนคู่สมรส
                xlsheet.Cell(Rowm, 89).SetValue(Of String)("") 'บุตรไม่ศึกษา
                xlsheet.Cell(Rowm, 90).SetValue(Of String)("") 'บุตรศึกษา
                xlsheet.Cell(Rowm, 91).SetValue(Of String)("") 'เบี้ยประกันชีวิต
                xlsheet.Cell(Rowm, 92).SetValue(Of String)("") 'เบี้ยประกันชีวิต (คู่สมรส)
                xlsheet.Cell(Rowm, 93).SetValue(Of String)("") 'เงินสนับสนุนการศึกษา
                xlsheet.Cell(Rowm, 94).SetValue(Of String)("") 'เงินสนับสนุนการกีฬา
                xlsheet.Cell(Rowm, 95).SetValue(Of String)("") 'เงินบริจาค
                xlsheet.Cell(Rowm, 96).SetValue(Of String)("") 'ดอกเบี้ยเงินกู้ที่อยู่อาศัย
                xlsheet.Cell(Rowm, 97).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 98).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 99).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 100).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 101).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 102).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 103).SetValue(Of String)("") 'หมายเลขบัตรประชาชนมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 104).SetValue(Of String)("") 'จำนวนเงินมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 105).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 106).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 107).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 108).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 109).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบุพการี
                xlsheet.Cell(Rowm, 110).SetValue(Of String)("") 'ค่าซ่อมแซม บ้าน + รถ (น้ำท่วม 54)
                xlsheet.Cell(Rowm, 111).SetValue(Of String)("") 'ลดหย่อนบ้านหลังแรก
                xlsheet.Cell(Rowm, 112).SetValue(Of String)("") 'เบี้ยประกันชีวิตแบบบำนาญ
            End If
            xlsheet.Cell(Rowm, 113).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'เงินเดือน
            xlsheet.Cell(Rowm, 131).SetValue(Of String)("006") 'รหัสรายได้ (เงินเดือน/ค่าจ้าง Rate1, Rate2,…)
            xlsheet.Cell(Rowm, 132).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'จำนวนเงิน
            xlsheet.Cell(Rowm, 133).SetValue(Of String)("B") 'สถานะข้อมูลพนักงาน
            xlsheet.Cell(Rowm, 134).SetValue(Of String)(Format(DateAndTime.Now, "dd/MMM/yyyy HH:mm:ss")) 'วันและเวลาของข้อมูล
            ColS = 0
        Next
        XtraProgressBar1.Visible = False

        TimeAll(0) = 0
        TimeAll(1) = 0
        TimeAll(2) = 0

        TimeAll(0) = 0
        TimeAll(0) = dsPerson.Tables("PersonCode_ACC_P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each darPerson In dsPerson.Tables("PersonCode_ACC_P").Rows

            System.Windows.Forms.Application.DoEvents()

            TimeAll(1) = TimeAll(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(TimeAll(1) / TimeAll(0) * 100)
                XtraProgressBar1.TextBegin = darPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            Rowm = Rowm + 1
            ColS = ColS + 112
            If TypeSalary = "E" Then

            Else
                xlsheet.Cell(Rowm, 1).SetValue(Of Integer)(Me.ccmYear.Value.Year)
                xlsheet.Cell(Rowm, 2).SetValue(Of String)(Trim(Me.mccMonth.Value).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 3).SetValue(Of String)(Trim(Me.ccmPeriod.Text).PadLeft(2, "0"))
                xlsheet.Cell(Rowm, 4).SetValue(Of String)(Format(ccbstartPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 5).SetValue(Of String)(Format(ccbendPeriod.Value, "dd/MMM/yyyy"))
                xlsheet.Cell(Rowm, 6).SetValue(Of String)(Trim(darPerson("PersonCode") & ""))
                xlsheet.Cell(Rowm, 7).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 8).SetValue(Of String)(Trim(darPerson("IdentityID") & ""))
                xlsheet.Cell(Rowm, 9).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 10).SetValue(Of String)(Trim(darPerson("InitialT") & ""))
                xlsheet.Cell(Rowm, 11).SetValue(Of String)(Trim(darPerson("FNAmeT") & ""))
                xlsheet.Cell(Rowm, 12).SetValue(Of String)(Trim(darPerson("LNAmeT") & ""))
                xlsheet.Cell(Rowm, 13).SetValue(Of String)(Trim(darPerson("InitialE") & ""))
                xlsheet.Cell(Rowm, 14).SetValue(Of String)(Trim(darPerson("FNameE") & ""))
                xlsheet.Cell(Rowm, 15).SetValue(Of String)(Trim(darPerson("LNameE") & ""))
                xlsheet.Cell(Rowm, 16).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 17).SetValue(Of String)(Trim(darPerson("CurrentAddress") & ""))
                xlsheet.Cell(Rowm, 18).SetValue(Of String)(Trim(darPerson("CurrentBuilding") & ""))
                xlsheet.Cell(Rowm, 19).SetValue(Of String)(Trim(darPerson("Currentsoi") & ""))
                xlsheet.Cell(Rowm, 20).SetValue(Of String)(Trim(darPerson("CurrentRoad") & ""))
                xlsheet.Cell(Rowm, 21).SetValue(Of String)(Trim(darPerson("DistrictT") & ""))
                xlsheet.Cell(Rowm, 22).SetValue(Of String)(Trim(darPerson("AmphurT") & ""))
                xlsheet.Cell(Rowm, 23).SetValue(Of String)(Trim(darPerson("ProveNameT") & ""))
                xlsheet.Cell(Rowm, 24).SetValue(Of String)(Trim(darPerson("CurrentPostID") & ""))
                xlsheet.Cell(Rowm, 25).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 26).SetValue(Of String)(Format(darPerson("Birthdate"), "dd/MMM/yyyy"))
                If Val(darPerson("SexID") & "") = 1 Then
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("M")
                Else
                    xlsheet.Cell(Rowm, 27).SetValue(Of String)("F")
                End If
                If Val(darPerson("Chknation") & "") = 1 Then
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("ต่างชาติ")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("ต่างชาติ")

                Else
                    xlsheet.Cell(Rowm, 28).SetValue(Of String)("THAI")
                    xlsheet.Cell(Rowm, 29).SetValue(Of String)("THAI")
                End If
                Select Case Val(darPerson("MaritalID") & "")
                    Case 1
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("1") 'โสด 
                    Case 2
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("2") 'สมรส 
                    Case 3
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("5") 'หย่า
                    Case 4
                        xlsheet.Cell(Rowm, 30).SetValue(Of String)("4") 'หม้าย
                End Select
                xlsheet.Cell(Rowm, 31).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 32).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 33).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 34).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 35).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 36).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 37).SetValue(Of String)("1") 'สถานะภาพพนักงาน
                xlsheet.Cell(Rowm, 38).SetValue(Of String)("4") 'กลุ่มพนักงาน
                xlsheet.Cell(Rowm, 39).SetValue(Of String)("1") 'ประเภทการบรรจุ
                xlsheet.Cell(Rowm, 40).SetValue(Of String)(Format(darPerson("Passdate"), "dd/MMM/yyyy")) 'วันบรรจุ
                xlsheet.Cell(Rowm, 41).SetValue(Of String)(Format(darPerson("Startdate"), "dd/MMM/yyyy")) 'วันเข้าทำงาน
                xlsheet.Cell(Rowm, 42).SetValue(Of String)("") 'วันโอนย้าย
                xlsheet.Cell(Rowm, 43).SetValue(Of String)("") 'วันลาออก
                xlsheet.Cell(Rowm, 44).SetValue(Of String)("") 'วันสิ้นสุดสัญญา
                xlsheet.Cell(Rowm, 45).SetValue(Of String)("1") 'ตำแหน่ง
                xlsheet.Cell(Rowm, 46).SetValue(Of String)(Trim(darPerson("Cmb3NameT") & "")) 'รหัส ซี
                xlsheet.Cell(Rowm, 47).SetValue(Of String)("1")
                xlsheet.Cell(Rowm, 48).SetValue(Of String)("") 'รหัสความสัมพันธ์หน่วยงาน HR
                xlsheet.Cell(Rowm, 49).SetValue(Of String)("") 'รูปภาพ
                Dim PTypeIDConB As String = Trim(darPerson("PayTypeID") & "")

                If PTypeIDConB = "B" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("2") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDConB = "C" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("1") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDConB = "M" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("0") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                ElseIf PTypeIDConB = "X" Then
                    xlsheet.Cell(Rowm, 50).SetValue(Of String)("3") 'ประเภทการจ่ายเงิน ระบบ 2 = wrold 1 = เลือก ATM,ระบบ 0 = เลือก เช็ค , 3 = เงินสด
                End If
                xlsheet.Cell(Rowm, 51).SetValue(Of String)("0101") 'รหัสธนาคาร-1
                xlsheet.Cell(Rowm, 52).SetValue(Of String)("1") 'ประเภทบัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 53).SetValue(Of String)(Trim(darPerson("Accountno") & "")) 'เลขที่บัญชีธนาคาร-1
                xlsheet.Cell(Rowm, 54).SetValue(Of String)("") 'จำนวนเงิน-1
                xlsheet.Cell(Rowm, 55).SetValue(Of String)("") 'รหัสธนาคาร-2
                xlsheet.Cell(Rowm, 56).SetValue(Of String)("") 'ประเภทบัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 57).SetValue(Of String)("") 'เลขที่บัญชีธนาคาร-2
                xlsheet.Cell(Rowm, 58).SetValue(Of String)("") 'จำนวนเงิน-2
                xlsheet.Cell(Rowm, 59).SetValue(Of String)(Trim(darPerson("SalaryCode") & "")) 'รหัสความสัมพันธ์หน่วยงาน PAY
                xlsheet.Cell(Rowm, 60).SetValue(Of String)("") 'รหัส CostCenter
                xlsheet.Cell(Rowm, 61).SetValue(Of String)("1") ' PeridMastId (Id งวดการจ่าย )
                xlsheet.Cell(Rowm, 62).SetValue(Of String)("1") 'ประเภทพนักงาน
                xlsheet.Cell(Rowm, 63).SetValue(Of String)("") 'จำนวนโบนัส
                xlsheet.Cell(Rowm, 64).SetValue(Of String)("1") 'วิธีคำนวณภาษี
                xlsheet.Cell(Rowm, 65).SetValue(Of String)("") 'วันที่ปรับเงินเดือน
                xlsheet.Cell(Rowm, 66).SetValue(Of String)("Y") 'หักประกันสังคม
                xlsheet.Cell(Rowm, 67).SetValue(Of String)("N") 'มีประกันสังคมมาก่อน
                xlsheet.Cell(Rowm, 68).SetValue(Of String)("") 'หมายเลขประกันสังคม
                xlsheet.Cell(Rowm, 69).SetValue(Of Double)(SSFEmpPay) 'หักประกันสังคม
                xlsheet.Cell(Rowm, 70).SetValue(Of String)("") 'รหัสสาขาประกันสังคม
                xlsheet.Cell(Rowm, 71).SetValue(Of String)("") 'ภาษี ถูกหักยกมา
                xlsheet.Cell(Rowm, 72).SetValue(Of String)("") 'เงินประกันสังคมยกมา
                xlsheet.Cell(Rowm, 73).SetValue(Of String)("") 'เงินได้ยกมา
                If Val(darPerson("ChkPF") & "") = 0 Then
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("N") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                Else
                    xlsheet.Cell(Rowm, 74).SetValue(Of String)("Y") 'หักเงินสะสมกองทุนสำรองเลี้ยงชีพ
                End If
                xlsheet.Cell(Rowm, 75).SetValue(Of String)("") 'สถานะสมาชิกกองทุน
                xlsheet.Cell(Rowm, 76).SetValue(Of String)("") 'เลขที่บัญชีหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 77).SetValue(Of String)("") '%ลูกจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 78).SetValue(Of String)("") '%นายจ้างหักเงินสะสมกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 79).SetValue(Of String)("") 'วันที่สมัครเข้ากองทุนสำรองฯ
                xlsheet.Cell(Rowm, 80).SetValue(Of String)("") 'วันที่สิ้นสุดกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 81).SetValue(Of String)("") 'รหัสสมาชิกกองทุนสำรองฯ
                xlsheet.Cell(Rowm, 82).SetValue(Of String)("") 'เงินกองทุน RMF (บาท)
                xlsheet.Cell(Rowm, 83).SetValue(Of String)("") 'เงินกองทุน LTF (บาท)
                xlsheet.Cell(Rowm, 84).SetValue(Of String)("") 'เงินสะสมกองทุนสำรองฯ ยกมา (ลูกจ้าง)
                xlsheet.Cell(Rowm, 85).SetValue(Of String)("THB") 'สกุลเงิน
                If Val(darPerson("Chknation") & "") = 1 Then 'พนักงานต่างชาติ
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("Y")
                Else
                    xlsheet.Cell(Rowm, 86).SetValue(Of String)("N")
                End If
                xlsheet.Cell(Rowm, 87).SetValue(Of String)("") 'คู่สมรสแยกยื่น
                xlsheet.Cell(Rowm, 88).SetValue(Of String)("") 'หักลดหย่อนคู่สมรส
                xlsheet.Cell(Rowm, 89).SetValue(Of String)("") 'บุตรไม่ศึกษา
                xlsheet.Cell(Rowm, 90).SetValue(Of String)("") 'บุตรศึกษา
                xlsheet.Cell(Rowm, 91).SetValue(Of String)("") 'เบี้ยประกันชีวิต
                xlsheet.Cell(Rowm, 92).SetValue(Of String)("") 'เบี้ยประกันชีวิต (คู่สมรส)
                xlsheet.Cell(Rowm, 93).SetValue(Of String)("") 'เงินสนับสนุนการศึกษา
                xlsheet.Cell(Rowm, 94).SetValue(Of String)("") 'เงินสนับสนุนการกีฬา
                xlsheet.Cell(Rowm, 95).SetValue(Of String)("") 'เงินบริจาค
                xlsheet.Cell(Rowm, 96).SetValue(Of String)("") 'ดอกเบี้ยเงินกู้ที่อยู่อาศัย
                xlsheet.Cell(Rowm, 97).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 98).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 99).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 100).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 101).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 102).SetValue(Of String)("")
                xlsheet.Cell(Rowm, 103).SetValue(Of String)("") 'หมายเลขบัตรประชาชนมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 104).SetValue(Of String)("") 'จำนวนเงินมารดา (คู่สมรส)
                xlsheet.Cell(Rowm, 105).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 106).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 107).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบิดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 108).SetValue(Of String)("") 'เบี้ยประกันสุขภาพมารดา (คู่สมรส) (รหัสบัตรประชาชน)
                xlsheet.Cell(Rowm, 109).SetValue(Of String)("") 'เบี้ยประกันสุขภาพบุพการี
                xlsheet.Cell(Rowm, 110).SetValue(Of String)("") 'ค่าซ่อมแซม บ้าน + รถ (น้ำท่วม 54)
                xlsheet.Cell(Rowm, 111).SetValue(Of String)("") 'ลดหย่อนบ้านหลังแรก
                xlsheet.Cell(Rowm, 112).SetValue(Of String)("") 'เบี้ยประกันชีวิตแบบบำนาญ

            End If
            xlsheet.Cell(Rowm, 113).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'เงินเดือน
            xlsheet.Cell(Rowm, 131).SetValue(Of String)("006") 'รหัสรายได้ (เงินเดือน/ค่าจ้าง Rate1, Rate2,…)
            xlsheet.Cell(Rowm, 132).SetValue(Of Double)(Val(darPerson("Salary") & "")) 'จำนวนเงิน
            xlsheet.Cell(Rowm, 133).SetValue(Of String)("B") 'สถานะข้อมูลพนักงาน
            xlsheet.Cell(Rowm, 134).SetValue(Of String)(Format(DateAndTime.Now, "dd/MMM/yyyy HH:mm:ss")) 'วันและเวลาของข้อมูล
            ColS = 0
        Next
        XtraProgressBar1.Visible = False

        sFileName = "TmpData" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"
        sFilePath = ""
        sFilePath = Application.StartupPath
        Try
            MkDir(sFilePath & "\tmpExcel")
        Catch ex As Exception
        End Try
        Dim xlsMove() As String
        Try
            xlsMove = System.IO.Directory.GetFiles(sFilePath & "\tmpExcel", "*.xlsx")

            For Each sFile In xlsMove
                Try
                    'kill file in folder
                    File.Delete(sFile)

                Catch ex As Exception
                End Try
            Next
            'save file in folder
            xls.SaveAs(sFilePath & "\tmpExcel\" & sFileName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            System.Diagnostics.Process.Start(sFilePath & "\tmpExcel\" & sFileName)

        Catch ex As Exception
        End Try

    End Sub
End Class
