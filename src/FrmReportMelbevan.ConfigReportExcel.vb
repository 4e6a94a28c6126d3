Option Compare Text

Imports Janus.Windows.GridEX
Imports System.IO
Imports System.Windows.Forms.Application
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports System
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices          ' DllImport
Imports System.Security.Permissions
Imports System.Drawing.Printing

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton

    Private Sub GetConfigReportExcel()

        Dim l As Integer
        Dim vOrder As String
        Dim WherePeriod As String
        Dim Whmno0 As String
        Dim WhN As String
        Dim vLanguage As String = If(rdoTorE.Checked, "T", "E")
        Dim Objsht_Period As Microsoft.Office.Interop.Excel.Range
        Dim applistSheet As Microsoft.Office.Interop.Excel.Workbook
        Dim Sht_Period As Microsoft.Office.Interop.Excel.Worksheet
        Dim lRecordsAffected(2) As Long
        Dim dsStuff1 As New DataSet()
        Dim daStuff1 As New Mydata(ModulClass.adoConn)

        Dim dsStuff2 As New DataSet()
        Dim daStuff2 As New Mydata(ModulClass.adoConn)

        Dim dsStuffAll As New DataSet()
        Dim daStuffAll As New Mydata(ModulClass.adoConn)
        Dim dsIncome As New DataSet()
        Dim daIncome As New Mydata(ModulClass.adoConn)
        Dim drPersonCode As DataRow

        Dim dvCodeName As DataView
        Dim RecordsNo As Integer
        Dim J As Integer
        Dim a As Integer
        Dim C As Integer
        Dim i As Integer
        Dim m As Integer
        Dim Stream As MemoryStream
        Dim C_Domain_list As String
        Dim Total As Double
        Dim dvOrder As DataView
        Dim dvNumber As DataView
        Dim PersonId As String
        Dim Wh12 As String
        Dim WhMonthN0 As String
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application

        dsConfigReportPR.Clear()
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            ExcelApp.Quit()
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        Call GetConfigReport()


        GroupOrderby(1) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group1")))
        GroupOrderby(2) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group2")))
        GroupOrderby(3) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group3")))

        vOrder = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            vOrder = vOrder & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            vOrder = vOrder & "," & GroupOrderby(3) & ""
        End If
        vOrder = vOrder.TrimStart(","c)
        If vOrder <> "" Then
            GroupOrderby(1) = " Order by  " & vOrder & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        Call GetName()
        If MccMonth2.Text <> "" Then
            WherePeriod = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0"c).Replace("'", "''") & "' "
        ElseIf chkmonth.Checked Then
            WherePeriod = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            WherePeriod = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()
        If chkNoZero.Checked Then
            Whmno0 = " and amount <> 0 "
        Else
            Whmno0 = ""
        End If

        If chkN.Checked Then
            WhN = " and amount < 0 "
        Else
            WhN = ""
        End If
        If ChkMZero.Checked Then
            WhMonthN0 = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WherePeriod & " ) "
        End If


        If vLanguage = "E" Then
            sqlStr = " SELECT DISTINCT   PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                                        " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code,  " & _
                                        "                     PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, " & _
                                        "PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                                        "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                                        "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE " & _
                                      "FROM         PRT_DataPay INNER JOIN " & _
                                                  "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                                  "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                                  "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                                  "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                                                  "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                                  "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                                  "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                                                  "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                                  "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                                  "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                                  "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                                  "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                                                  "Where " & WhereUser & WhereCompany & WherePeriod & Wh & Whmno0 & WhN & WhMonthN0 & _
                                                  "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Else
            sqlStr = " SELECT DISTINCT " & _
                                  "                      PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                  " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                                  "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, " & _
                                  "PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                                  "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                                  "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT " & _
                            "FROM         PRT_DataPay INNER JOIN " & _
                                        "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                        "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                        "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                        "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                                        "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                        "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                        "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                                        "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                        "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                        "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                        "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                        "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                          "Where " & WhereUser & WhereCompany & WherePeriod & Wh & Whmno0 & WhN & WhMonthN0 & _
                          "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        End If

        Try
            dsStuff1.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daStuff1.GetDataset(dsStuff1, sqlStr, "PersonCode")

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        daIncome.GetDataset(dsIncome, sqlStr, "IncomeConfig")


        applistSheet = ExcelApp.Workbooks.Add()

        Sht_Period = CType(applistSheet.Worksheets("sheet1"), Microsoft.Office.Interop.Excel.Worksheet)



        RecordsNo = dsStuff1.Tables("PersonCode").Rows.Count

        If RecordsNo = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            applistSheet.Close(False)
            ExcelApp.Quit()
            Exit Sub
        End If


        Objsht_Period = Sht_Period.Range("A1", "AZ" & RecordsNo)

        m = 1


        If vLanguage = "E" Then
            Objsht_Period.Cells(1, 1).value = "Employee Code"
            Objsht_Period.Cells(1, 2).value = "Name-SurName"
        Else
            Objsht_Period.Cells(1, 1).value = "รหัสพนักงาน"
            Objsht_Period.Cells(1, 2).value = "ชื่อ"
        End If
        J = 1
        a = 0
        C = 2
        For i = 1 To 19
            a = a + 1
            C = C + 1
            If rdoTorE.Checked = True Then
                Objsht_Period.Cells(m, C).value = drConfigReportPR("Column" & Trim(J) & Trim(a) & "NameT")
            Else
                Objsht_Period.Cells(m, C).value = Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "NameE") & "")
            End If
        Next
        If drConfigReportPR("NLine") = 1 Then
            J = 2
            a = 0
            m = m + 1
            C = 2
            For i = 1 To 19
                a = a + 1
                C = C + 1
                If rdoTorE.Checked = True Then
                    Objsht_Period.Cells(m, C).value = drConfigReportPR("Column" & Trim(J) & Trim(a) & "NameT")
                Else
                    Objsht_Period.Cells(m, C).value = drConfigReportPR("Column" & Trim(J) & Trim(a) & "NameE")
                End If
            Next
        End If
        J = 1
        a = 0
        C = 2
        For Each drPersonCode In dsStuff1.Tables("PersonCode").Rows
            m = m + 1
            Objsht_Period.Cells(m, 1).value = drPersonCode("PersonCode")
            Objsht_Period.Cells(m, 2).value = drPersonCode("Fname" & vLanguage) & " " & drPersonCode("Lname" & vLanguage)
            For i = 1 To 19

                a = a + 1
                C = C + 1

                Total = GetIncPerson(drPersonCode("PersonID"), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "Field") & ""), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "FieldE") & ""))
                If Total = 0 Then
                    Objsht_Period.Cells(m, C).value = ""
                Else
                    Objsht_Period.Cells(m, C).value = GetIncPerson(drPersonCode("PersonID"), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "Field") & ""), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "FieldE") & ""))
                End If
            Next
            If drConfigReportPR("NLine") = 1 Then
                m = m + 1
                J = 2
                C = 2
                a = 0
                For i = 1 To 19
                    a = a + 1
                    C = C + 1
                    Total = GetIncPerson(drPersonCode("PersonID"), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "Field") & ""), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "FieldE") & ""))
                    If Total = 0 Then
                        Objsht_Period.Cells(m, C).value = ""
                    Else
                        Objsht_Period.Cells(m, C).value = GetIncPerson(drPersonCode("PersonID"), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "Field") & ""), Trim(drConfigReportPR("Column" & Trim(J) & Trim(a) & "FieldE") & ""))
                    End If
                Next
            End If

            C = 2
            a = 0
            J = 1
        Next


        XtraProgressBar1.Visible = False

        ExcelApp.Visible = True

    End Sub

    ''' <summary>The OT headings NameOT1 to NameOT5: "OT" and the company's rate of each kind (PR_ConfigCompany OT1 to OT5), as the slips head them.</summary>
    Private Sub GetName()
        Dim t As DataTable = QueryTable("SELECT OT1, OT2, OT3, OT4, OT5 FROM PR_ConfigCompany WHERE ID_Company = @c", "@c", CompanyID)
        If t Is Nothing OrElse t.Rows.Count = 0 Then Exit Sub
        NameOT1 = "OT" & t.Rows(0)("OT1")
        NameOT2 = "OT" & t.Rows(0)("OT2")
        NAmeOT3 = "OT" & t.Rows(0)("OT3")
        NameOT4 = "OT" & t.Rows(0)("OT4")
        NameOT5 = "OT" & t.Rows(0)("OT5")
    End Sub
End Class
