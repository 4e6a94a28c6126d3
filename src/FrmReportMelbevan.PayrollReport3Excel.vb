Option Compare Text

Imports Microsoft
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports XPCommonControls.FolderBrowserDialog
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_PayrollReport3()
        Dim sqlglevel As String
        Dim whereall As String
        Dim ds_Personcode As New DataSet
        Dim dsp_Personcode As New Mydata(ModulClass.adoConn)
        Dim ds_TS As New DataSet
        Dim dsp_TS As New Mydata(ModulClass.adoConn)
        Dim ds_Excel As New DataSet
        Dim dsp_Excel As New Mydata(ModulClass.adoConn)
        Dim ds_IncomeConfig As New DataSet
        Dim dsp_IncomeConfig As New Mydata(ModulClass.adoConn)

        Dim index As Integer
        Dim dr1, dr2, dr3 As DataRow
        Dim i As Integer
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim objCell As Excel.Range
        Dim workD As String
        Dim c As Integer
        Dim sum1 As Double
        Dim StartWork, StartWorkTS As String
        Dim lang As String
        Dim chkzero, chkNegative As String
        Dim oExcel As New Excel.Application
        Dim datasum() As Long = New Long(2) {}

        If Me.RadioButton2.Checked = True Then
            lang = "E"
        Else
            lang = "T"
        End If


        GroupOrderby(1) = _getGroupOrderby(Me.mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(Me.mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(Me.mcc_GroupReport.DropDownList.GetValue("Group3"))
        sqlglevel = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            sqlglevel = sqlglevel & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            sqlglevel = sqlglevel & "," & GroupOrderby(3) & ""
        End If
        sqlglevel = sqlglevel.TrimStart(","c)
        If sqlglevel <> "" Then
            GroupOrderby(1) = " Order by  " & sqlglevel & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        GetName()


        If mccMonth2.Text <> "" Then
            StartWork = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, ("0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(mccMonth2.Value).PadLeft(2, ("0")) & "' "

        Else
            If chkmonth.Checked = True Then
                StartWork = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                StartWork = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, ("0")) & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        Wh = _Wh()
        If chkNoZero.Checked = True Then
            chkzero = " and amount <> 0 "
        Else
            chkzero = ""
        End If
        If chkN.Checked = True Then
            chkNegative = " and amount < 0 "
        Else
            chkNegative = ""
        End If
        If ChkMZero.Checked = True Then
            whereall = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & StartWork & " ) "
        End If
        '---------------
        If lang = "E" Then

            sqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                     " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code,                       PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   ,   " & _
                     " PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                     " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
                     "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
                     "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
                     "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
                     "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ,COM_Company.Company_NameT" & _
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
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                     " Where " & WhereUser & WhereCompany & StartWork & Wh & chkzero & chkNegative & whereall & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Else

            sqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                     " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code,                       PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  ,   " & _
                     " PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                     " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " & _
                     "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 , " & _
                     "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 , " & _
                     "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " & _
                     "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 " & _
                     " ,COM_Company.Company_NameT" & _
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
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                     " Where " & WhereUser & WhereCompany & StartWork & Wh & chkzero & chkNegative & whereall & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        End If

        '-----------------------------------------------------------
        Try
            ds_Personcode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        dsp_Personcode.GetDataset(ds_Personcode, sqlStr, "PersonCode")

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

        Try
            ds_IncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        dsp_IncomeConfig.GetDataset(ds_IncomeConfig, sqlStr, "IncomeConfig")


        objWorkBook = oExcel.Workbooks.Add()
        objWorkSheet = objWorkBook.Worksheets("sheet1")

        index = ds_Personcode.Tables("PersonCode").Rows.Count

        If index = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            objWorkBook.Close(False)
            oExcel.Quit()
            Exit Sub
        End If

        objCell = objWorkSheet.Range("A1", "AZ" & index)

        i = 1
        c = 11
        If lang = "E" Then
            objCell.Cells(1, 1).value = "Employee Code"
            objCell.Cells(1, 2).value = "Name-SurName"

            objCell.Cells(1, 3).value = LabelE(0)
            objCell.Cells(1, 4).value = LabelE(1)
            objCell.Cells(1, 5).value = LabelE(2)
            objCell.Cells(1, 6).value = LabelE(3)
            objCell.Cells(1, 7).value = LabelE(4)
            objCell.Cells(1, 8).value = LabelE(5)
            objCell.Cells(1, 9).value = "Position"
            objCell.Cells(1, 10).value = "Cost - Center"
            objCell.Cells(1, 11).value = "Salary"
        Else

            objCell.Cells(1, 1).value = "รหัสพนักงาน"
            objCell.Cells(1, 2).value = "ชื่อ"

            objCell.Cells(1, 3).value = LabelT(0)
            objCell.Cells(1, 4).value = LabelT(1)
            objCell.Cells(1, 5).value = LabelT(2)
            objCell.Cells(1, 6).value = LabelT(3)
            objCell.Cells(1, 7).value = LabelT(4)
            objCell.Cells(1, 8).value = LabelT(5)
            objCell.Cells(1, 9).value = "ตำแหน่ง"
            objCell.Cells(1, 10).value = "กลุ่มค่าใช้จ่าย"
            objCell.Cells(1, 11).value = "อัตราเงินเดือน"

        End If

        For Each dr3 In ds_IncomeConfig.Tables("IncomeConfig").Rows
            c = c + 1
            If lang = "E" Then
                objCell.Cells(i, c).value = dr3("IncomeNameE")
            Else
                objCell.Cells(i, c).value = dr3("IncomeNameT")
            End If

        Next


        c = c + 1

        If lang = "E" Then
            objCell.Cells(i, c).value = "Wage"
            c = c + 1
            objCell.Cells(i, c).value = NameOT1
            c = c + 1
            objCell.Cells(i, c).value = NameOT2
            c = c + 1
            objCell.Cells(i, c).value = NAmeOT3
            c = c + 1
            objCell.Cells(i, c).value = NameOT4
            c = c + 1
            objCell.Cells(i, c).value = NameOT5
            c = c + 1
            objCell.Cells(i, c).value = "OT 6"
            c = c + 1
            objCell.Cells(i, c).value = "Absent"
            c = c + 1
            objCell.Cells(i, c).value = "Leave"
            c = c + 1
            objCell.Cells(i, c).value = "Late"
            c = c + 1
            objCell.Cells(i, c).value = "Early"

        Else
            objCell.Cells(i, c).value = "วันมาทำงาน"
            c = c + 1
            objCell.Cells(i, c).value = NameOT1
            c = c + 1
            objCell.Cells(i, c).value = NameOT2
            c = c + 1
            objCell.Cells(i, c).value = NAmeOT3
            c = c + 1
            objCell.Cells(i, c).value = NameOT4
            c = c + 1
            objCell.Cells(i, c).value = NameOT5
            c = c + 1
            objCell.Cells(i, c).value = "OT 6"
            c = c + 1
            objCell.Cells(i, c).value = "ขาดงาน"
            c = c + 1
            objCell.Cells(i, c).value = "ลาหักเงิน"
            c = c + 1
            objCell.Cells(i, c).value = "มาสาย"
            c = c + 1
            objCell.Cells(i, c).value = "ออกก่อน"

        End If

        i = 1
        c = 0
        datasum(0) = 0
        datasum(1) = 0
        datasum(2) = 0
        datasum(0) = ds_Personcode.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        If mccMonth2.Text <> "" Then
            StartWork = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, ("0")) & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(mccMonth2.Value).PadLeft(2, ("0")) & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "

        Else
            If chkmonth.Checked = True Then
                StartWork = "  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "

            Else
                StartWork = " and (PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, ("0")) & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If


        'จำนวนชั่วโมงทำงาน
        If mccMonth2.Text <> "" Then
            StartWorkTS = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, ("0")) & "'   and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Trim(mccMonth2.Value).PadLeft(2, ("0")) & "'  ) or PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "

        Else
            If chkmonth.Checked = True Then
                StartWorkTS = "  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "' or PRT_TimeSheet.TSmonth is null )  and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  )  "

            Else
                StartWorkTS = " and (PRT_TimeSheet.TSPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, ("0")) & "' or Prt_TimeSheet.TSPeriod is Null  )  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, ("0")) & "' or Prt_TimeSheet.TSmonth is null  )  and (PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "'  or Prt_TimeSheet.TSYear is null  ) "
            End If
        End If

        For Each dr1 In ds_Personcode.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            datasum(1) = datasum(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((datasum(1) / datasum(0)) * 100)
                XtraProgressBar1.TextBegin = dr1("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            i = i + 1
            c = c + 1
            objCell.Cells(i, c).value = "'" & dr1("PersonCode")
            c = c + 1

            If lang = "E" Then
                objCell.Cells(i, c).value = dr1("FNameE") & " " & dr1("LNameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb1Code") & " " & dr1("Cmb1NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb2Code") & " " & dr1("Cmb2NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb3Code") & " " & dr1("Cmb3NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb4Code") & " " & dr1("Cmb4NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb5Code") & " " & dr1("Cmb5NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb6Code") & " " & dr1("Cmb6NameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("PositionCode") & " " & dr1("PositionNameE")
                c = c + 1
                objCell.Cells(i, c).value = dr1("CostCenterCode") & " " & dr1("CostCenterNameE")
            Else
                objCell.Cells(i, c).value = dr1("FNAmeT") & " " & dr1("LNAmeT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb1Code") & " " & dr1("Cmb1NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb2Code") & " " & dr1("Cmb2NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb3Code") & " " & dr1("Cmb3NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb4Code") & " " & dr1("Cmb4NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb5Code") & " " & dr1("Cmb5NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("Cmb6Code") & " " & dr1("Cmb6NameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("PositionCode") & " " & dr1("PositionNameT")
                c = c + 1
                objCell.Cells(i, c).value = dr1("CostCenterCode") & " " & dr1("CostCenterNameT")

            End If
            c = c + 1
            objCell.Cells(i, c).value = dr1("Salary")

            Try
                ds_Excel.Tables("Excel").Clear()
            Catch ex As Exception
            End Try
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " & _
                   " FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & dr1("PersonID") & "   OR   PRT_Payment.PersonID IS NULL)   " & StartWork & "     ) " & _
                   "         WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   " & _
                   "GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   " & _
                   "order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
            dsp_Excel.GetDataset(ds_Excel, sqlStr, "Excel")

            For Each dr2 In ds_Excel.Tables("Excel").Rows
                c = c + 1
                sum1 = 0
                If Val(dr2("SumAmount") & "") <> 0 Then
                    sum1 = Val(dr2("SumAmount") & "")
                    objCell.Cells(i, c).value = sum1
                End If

            Next


            sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " & _
                     "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " & _
                     "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " & _
                     "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " & _
                     "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " & _
                     "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " & _
                     "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " & _
                     "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " & _
                     "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " & _
                     "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " & _
                     "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " & _
                     "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " & _
                     "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " & _
                     "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " & _
                     "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " & _
                     "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " & _
                     "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " & _
                     "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " & _
                     "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " & _
                     "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " & _
                     "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " & _
                     "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " & _
                     "                      (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2, " & _
                     "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, MAX(TSYear) AS TSYear,  " & _
                     "           MAX(TSMonth) AS TSMonth , MAX(TSPeriod) AS TSPeriod " & _
                      "   FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & dr1("PersonID") & " " & StartWorkTS & _
                     "  GROUP BY PersonID "

            Try
                ds_TS.Tables("TS").Clear()
            Catch ex As Exception
            End Try
            dsp_TS.GetDataset(ds_TS, sqlStr, "TS")
            If ds_TS.Tables("TS").Rows.Count > 0 Then
                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("Workd") & " - " & ds_TS.Tables("TS").Rows(0)("WorkH") & " : " & ds_TS.Tables("TS").Rows(0)("Workm")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT1H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT1M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT2H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT2M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT3H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT3M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT4H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT4M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT5H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT5M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("OT6H") & " :  " & ds_TS.Tables("TS").Rows(0)("OT6M")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("AbsentD") & " -  " & ds_TS.Tables("TS").Rows(0)("AbsentH") & " :  " & ds_TS.Tables("TS").Rows(0)("AbsentM")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("LeaveDD") & " -  " & ds_TS.Tables("TS").Rows(0)("LeaveDH") & " :  " & ds_TS.Tables("TS").Rows(0)("LeaveDM")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("LateH") & " :  " & ds_TS.Tables("TS").Rows(0)("LateM")
                objCell.Cells(i, c).value = workD

                c = c + 1
                workD = "'" & ds_TS.Tables("TS").Rows(0)("EarlyH") & " :  " & ds_TS.Tables("TS").Rows(0)("EarlyM")
                objCell.Cells(i, c).value = workD

            End If

            c = 0
        Next

        XtraProgressBar1.Visible = False
        oExcel.Visible = True

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim NameOT1 As String
    Dim NameOT2 As String
    Dim NAmeOT3 As String
    Dim NameOT4 As String
    Dim NameOT5 As String
End Class
