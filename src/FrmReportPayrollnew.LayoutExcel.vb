Option Compare Text
#Region "Imports"
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Font
#End Region

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

#Region "Local Variable"


#End Region

    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton

#Region "GetConfigReportExcel"
    Private Sub GetConfigReportExcel()
        ' Create Connect
        Dim dsPhP As New DataSet
        Dim daPhP As New Mydata(adoConn)
        Dim drPhP As DataRow

        Dim dsShto As New DataSet
        Dim daShto As New Mydata(adoConn)
        Dim drShto As DataRow

        Dim drIncome As DataRow
        Dim _EorT As String 'ภาษาที่ใช้งาน

        Dim dsPhPConfig As New DataSet
        Dim daPhPConfig As New Mydata(adoConn)
        Dim dvIncomeConfig As DataView
        Dim dsIncomeConfig As New DataSet
        Dim daIncomeConfig As New Mydata(adoConn)

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlWbk As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWsh As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlRg As Microsoft.Office.Interop.Excel.Range

        Dim totalline As Integer
        Dim iColumn As Integer
        Dim iLine As Integer
        Dim NPerson As Integer
        Dim _No As Integer
        Dim _SIncome As Double
        Dim iRow As Integer
        Dim totalfile() As Long
        Dim Temps As String
        Dim sMYYearMonth As String
        Dim chkZero As String


        Dim ms As System.IO.MemoryStream
        Dim UncPic As String
        Dim total2 As String
        Dim Temp As Double

        Dim SQL As String
        Dim wh3 As String
        Dim chk As String

        ReDim totalfile(2)
        dsConfigReportPR.Clear()
        SqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, SqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน", 0)
            xlApp.Quit()
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        Temps = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            Temps = Temps & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            Temps = Temps & "," & GroupOrderby(3) & ""
        End If
        Temps = Temps.TrimStart(","c)

        If Temps <> "" Then
            GroupOrderby(1) = " Order by  " & Temps & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        Call GetName()

        If MccMonth2.Text <> "" Then
            chk = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0").Replace("'", "''") & "' "
        Else
            If chkmonth.Checked = True Then
                chk = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                chk = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        Wh = _Wh()
        If chkNoZero.Checked = True Then
            chkZero = " and amount <> 0 "
        Else
            chkZero = ""
        End If
        If chkN.Checked = True Then
            wh3 = " and amount < 0 "
        Else
            wh3 = ""
        End If

        If ChkMZero.Checked = True Then
            SQL = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & chk & " ) "
        End If


        If sMYYearMonth = "E" Or _TorE = "E" Then

            SqlStr = " SELECT DISTINCT   PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                    " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                    "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                    "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                    "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE" & _
                    " FROM         PRT_DataPay INNER JOIN" & _
                    "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                    "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                    "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                    "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                    "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                    "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                    "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                    "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & chk & Wh & chkZero & wh3 & SQL & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Else


            SqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                    " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                    "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                    "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                    "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT" & _
                    " FROM         PRT_DataPay INNER JOIN" & _
                    "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                    "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                    "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                    "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                    "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                    "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                    "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                    "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                    "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & chk & Wh & chkZero & wh3 & SQL & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        End If
        Try
            dsPhP.Tables("PersonCode").Clear()  'emp table 1
        Catch ex As Exception
        End Try
        daPhP.GetDataset(dsPhP, SqlStr, "PersonCode")

        SqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        daIncomeConfig.GetDataset(dsIncomeConfig, SqlStr, "IncomeConfig")

        xlWbk = xlApp.Workbooks.Add
        xlWsh = xlWbk.Worksheets("sheet1")

        'check line person
        NPerson = dsPhP.Tables("PersonCode").Rows.Count
        If NPerson = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก", 0)
            xlWbk.Close(False)
            xlApp.Quit()
            Exit Sub
        End If
        xlRg = xlWsh.Range("A1", "AZ" & CType(NPerson, String))
        iLine = 1
        If sMYYearMonth = "E" Or _TorE = "E" Then
            xlRg.Cells(1, 1).value = "Employee Code"
            xlRg.Cells(1, 2).value = "Name-SurName"
        Else
            xlRg.Cells(1, 1).value = "รหัสพนักงาน"
            xlRg.Cells(1, 2).value = "ชื่อ"
        End If

        ' insert Title
        iColumn = 1
        iRow = 0
        _No = 2

        For iBfNo As Integer = 1 To 19
            iRow = iRow + 1
            _No = _No + 1
            If rdoTorE.Checked = True Then
                xlRg.Cells(iLine, _No).value = drConfigReportPR("Column" & iColumn & iRow & "NameT")
            Else
                xlRg.Cells(iLine, _No).value = Trim(drConfigReportPR("Column" & iColumn & iRow & "NameE") & "")
            End If
        Next
        ' insert New Line 
        If drConfigReportPR("NLine") = 1 Then
            iColumn = 2
            iRow = 0
            iLine = iLine + 1
            _No = 2
            For iBfno As Integer = 1 To 19
                iRow = iRow + 1
                _No = _No + 1
                If rdoTorE.Checked = True Then
                    xlRg.Cells(iLine, _No).value = drConfigReportPR("Column" & iColumn & iRow & "NameT")
                Else
                    xlRg.Cells(iLine, _No).value = drConfigReportPR("Column" & iColumn & iRow & "NameE")
                End If
            Next
        End If
        ' insert value 
        iColumn = 1
        iRow = 0
        _No = 2
        For Each drPhP In dsPhP.Tables("PersonCode").Rows()
            iLine = iLine + 1
            xlRg.Cells(iLine, 1).value = drPhP("PersonCode")
            If sMYYearMonth = "E" Or _TorE = "E" Then
                xlRg.Cells(iLine, 2).value = drPhP("FnameE") & " " & drPhP("LnameE")
            Else
                xlRg.Cells(iLine, 2).value = drPhP("FnameT") & " " & drPhP("LnameT")
            End If

            For iAfNo As Integer = 1 To 19
                iRow = iRow + 1
                _No = _No + 1

                _SIncome = GetIncPerson(drPhP("PersonID"), Trim(drConfigReportPR("Column" & iColumn & iRow & "Field") & ""), Trim(drConfigReportPR("Column" & iColumn & iRow & "FieldE") & ""))
                If _SIncome = 0 Then
                    xlRg.Cells(iLine, _No).value = ""
                Else
                    xlRg.Cells(iLine, _No).value = GetIncPerson(drPhP("PersonID"), Trim(drConfigReportPR("Column" & iColumn & iRow & "Field") & ""), Trim(drConfigReportPR("Column" & iColumn & iRow & "FieldE") & ""))
                End If
            Next
            ' insert New Line 
            If drConfigReportPR("NLine") = 1 Then
                iLine = iLine + 1
                iColumn = 2
                _No = 2
                iRow = 0
                For iAfNo As Integer = 1 To 19
                    iRow = iRow + 1
                    _No = _No + 1
                    _SIncome = GetIncPerson(drPhP("PersonID"), Trim(drConfigReportPR("Column" & iColumn & iRow & "Field") & ""), Trim(drConfigReportPR("Column" & iColumn & iRow & "FieldE") & ""))
                    If _SIncome = 0 Then
                        xlRg.Cells(iLine, _No).value = ""
                    Else
                        xlRg.Cells(iLine, _No).value = GetIncPerson(drPhP("PersonID"), Trim(drConfigReportPR("Column" & iColumn & iRow & "Field") & ""), Trim(drConfigReportPR("Column" & iColumn & iRow & "FieldE") & ""))
                    End If
                Next
            End If

            _No = 2
            iRow = 0
            iColumn = 1
        Next

        XtraProgressBar1.Visible = False

        xlApp.Visible = True

    End Sub
#End Region

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollDiff.
    Public Sub GetConfigReport()

        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private ReportNameE As String

    ' The code of this member is not in this source.
    Private Sub GetName()
    End Sub
End Class
