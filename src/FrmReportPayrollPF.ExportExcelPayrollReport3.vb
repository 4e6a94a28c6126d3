Option Compare Text
Imports System.Drawing.Printing
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel 'Microsoft Excel 14.0 Object Library 
Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_PayrollReport3()
        Dim RowLabel As Integer
        Dim objInstance As DataRow
        Dim objInstance2 As DataRow
        Dim drTemp1, drTemp2 As DataRow
        Dim dvTemp1, dvTemp2, dvTemp3 As DataView
        Dim DsPerson As New DataSet
        Dim MyPerson As New Mydata(adoConn)
        Dim dsTimesheet As New DataSet
        Dim MyTimesheet As New Mydata(adoConn)
        Dim dsExcel As New DataSet
        Dim MyExcel As New Mydata(adoConn)
        Dim DsConfig As New DataSet
        Dim MyConfig As New Mydata(adoConn)

        Dim xlApp As New Excel.ApplicationClass
        Dim xlRange As Excel.Range
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        Dim Nrec(2) As Long

        Dim r, c As Integer
        Dim PersonCount As Integer
        Dim VAlC As String
        Dim WhereMonth As String
        Dim Wherestdate As String
        Dim OrderbyGroup As String
        Dim WhereZero As String
        Dim WhereN As String
        Dim _final As String
        GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList.GetValue("Group1"), String))
        GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList.GetValue("Group2"), String))
        GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList.GetValue("Group3"), String))
        OrderbyGroup = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then OrderbyGroup = OrderbyGroup & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then OrderbyGroup = OrderbyGroup & "," & GroupOrderby(3) & ""
        OrderbyGroup = OrderbyGroup.TrimStart(","c)

        If OrderbyGroup <> "" Then
            GroupOrderby(1) = " Order by  " & OrderbyGroup & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        GetName()
        'WhereMonth
        If ((MccMonth2.Text <> "")) Then
            WhereMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                WhereMonth = "  and PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                WhereMonth = " and PRT_Payment.PayPeriod='" & Microsoft.VisualBasic.Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        Wh = _Wh()
        If chkNoZero.Checked = True Then
            WhereZero = " and amount <> 0 "
        Else
            WhereZero = ""
        End If

        If chkN.Checked = True Then
            WhereN = " and amount < 0 "
        Else
            WhereN = ""
        End If
        If ChkMZero.Checked Then
            _final = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WhereMonth & " ) "
        End If

        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ,Pnt_Person.Salary  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT   FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & WhereMonth & Wh & WhereZero & WhereN & _final & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Try
            DsPerson.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        MyPerson.GetDataset(DsPerson, sqlStr, "PersonCode")

        'DsConfig
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            DsConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        MyConfig.GetDataset(DsConfig, sqlStr, "IncomeConfig")


        xlWorkBook = xlApp.Workbooks.Add
        xlWorkSheet = xlWorkBook.Worksheets("sheet1")

        PersonCount = DsPerson.Tables("PersonCode").Rows.Count
        If PersonCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlWorkBook.Close(False)
            xlApp.Quit()
            Exit Sub
        End If
        xlRange = xlWorkSheet.Range("A1", "AZ" & PersonCount)

        r = 1
        c = 9

        xlRange.Cells(1, 1).Value = "รหัสพนักงาน"
        xlRange.Cells(1, 2).Value = "ชื่อ"
        xlRange.Cells(1, 3).Value = LabelT(0)
        xlRange.Cells(1, 4).Value = LabelT(1)
        xlRange.Cells(1, 5).Value = LabelT(2)
        xlRange.Cells(1, 6).Value = LabelT(3)
        xlRange.Cells(1, 7).Value = LabelT(4)
        xlRange.Cells(1, 8).Value = LabelT(5)
        xlRange.Cells(1, 9).Value = "อัตราเงินเดือน"

        For Each objInstance In DsConfig.Tables("IncomeConfig").Rows
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance("IncomeNameT")
        Next

        c = c + 1
        xlRange.Cells(r, c).Value = "วันมาทำงาน"
        c = c + 1
        xlRange.Cells(r, c).Value = NameOT1
        c = c + 1
        xlRange.Cells(r, c).Value = NameOT2
        c = c + 1
        xlRange.Cells(r, c).Value = NAmeOT3
        c = c + 1
        xlRange.Cells(r, c).Value = NameOT4
        c = c + 1
        xlRange.Cells(r, c).Value = NameOT5
        c = c + 1
        xlRange.Cells(r, c).Value = "โอที 6"
        c = c + 1
        xlRange.Cells(r, c).Value = "ขาดงาน"
        c = c + 1
        xlRange.Cells(r, c).Value = "ลาหักเงิน"
        c = c + 1
        xlRange.Cells(r, c).Value = "มาสาย"
        c = c + 1
        xlRange.Cells(r, c).Value = "ออกก่อน"

        r = 1
        c = 0

        Nrec(0) = 0
        Nrec(1) = 0
        Nrec(2) = 0

        Nrec(0) = DsPerson.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        If ((MccMonth2.Text <> "")) Then
            WhereMonth = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
        Else
            If chkmonth.Checked = True Then
                WhereMonth = "  and ( PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
            Else
                WhereMonth = " and (PRT_Payment.PayPeriod='" & Microsoft.VisualBasic.Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If

        If ((MccMonth2.Text <> "")) Then
            Wherestdate = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "
        Else
            If chkmonth.Checked = True Then
                Wherestdate = "  and ( PRT_TimeSheet.TSMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_TimeSheet.TSmonth is null )  and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  )  "
            Else
                Wherestdate = " and (PRT_TimeSheet.TSPeriod='" & Microsoft.VisualBasic.Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_TimeSheet.TSPeriod is Null  )  and ( PRT_TimeSheet.TSMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_TimeSheet.TSmonth is null  )  and (PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "'  or Prt_TimeSheet.TSYear is null  ) "
            End If
        End If

        For Each objInstance2 In DsPerson.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            Nrec(1) = Nrec(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Nrec(1) / Nrec(0) * 100)
                XtraProgressBar1.TextBegin = (objInstance2("PersonCode") & "  ")
                XtraProgressBar1.BarPerformStep(False)
            End If

            r = r + 1
            c = c + 1
            xlRange.Cells(r, c).Value = "'" & objInstance2("PersonCode")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("FNAmeT") & " " & objInstance2("LNAmeT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb1Code") & " " & objInstance2("Cmb1NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb2Code") & " " & objInstance2("Cmb2NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb3Code") & " " & objInstance2("Cmb3NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb4Code") & " " & objInstance2("Cmb4NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb5Code") & " " & objInstance2("Cmb5NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Cmb6Code") & " " & objInstance2("Cmb6NameT")
            c = c + 1
            xlRange.Cells(r, c).Value = objInstance2("Salary")

            Try
                dsExcel.Tables("Excel").Clear()
            Catch ex As Exception
            End Try

            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & objInstance2("PersonID") & "   OR   PRT_Payment.PersonID IS NULL)   " & WhereMonth & "     )          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
            MyExcel.GetDataset(dsExcel, sqlStr, "Excel")

            For Each objInstance In dsExcel.Tables("Excel").Rows
                c = c + 1
                Dim Sum As Double = 0
                If Val(objInstance("SumAmount") & "") <> 0 Then
                    Sum = Val(objInstance("SumAmount") & "")
                    xlRange.Cells(r, c).Value = Sum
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
                     "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID    FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & objInstance2("PersonID") & " " & Wherestdate & "  GROUP BY PersonID "

            Try
                dsTimesheet.Tables("TS").Clear()
            Catch ex As Exception
            End Try
            MyTimesheet.GetDataset(dsTimesheet, sqlStr, "TS")

            If dsTimesheet.Tables("TS").Rows.Count > 0 Then
                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("Workd") & " - " & dsTimesheet.Tables("TS").Rows(0).Item("WorkH") & " : " & dsTimesheet.Tables("TS").Rows(0).Item("Workm")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT1H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT1M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT2H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT2M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT3H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT3M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT4H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT4M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT5H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT5M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("OT6H") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("OT6M")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("AbsentD") & " -  " & dsTimesheet.Tables("TS").Rows(0).Item("AbsentH") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("AbsentM")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("LeaveDD") & " -  " & dsTimesheet.Tables("TS").Rows(0).Item("LeaveDH") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("LeaveDM")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("LateH") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("LateM")
                xlRange.Cells(r, c).Value = VAlC

                c = c + 1
                VAlC = "'" & dsTimesheet.Tables("TS").Rows(0).Item("EarlyH") & " :  " & dsTimesheet.Tables("TS").Rows(0).Item("EarlyM")
                xlRange.Cells(r, c).Value = VAlC
            End If
            c = 0
        Next
        XtraProgressBar1.Visible = False
        xlApp.Visible = True
    End Sub
End Class
