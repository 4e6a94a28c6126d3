Option Compare Text

Imports System.Data.SqlClient
Imports System.Math

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_PayrollReport2()

        Dim ds As New DataSet
        Dim daPerson As New Mydata(adoConn)

        Dim ds2 As New DataSet
        Dim da2 As New Mydata(adoConn)

        Dim ds3 As New DataSet
        Dim da3 As New Mydata(adoConn)

        Dim GroupBy As String
        Dim WherePersonCheckUpClick As String
        Dim WherePersonCheckUpBegin As String
        Dim WherePersonCheckUpEnd As String
        Dim Cont As Int32
        Dim oApp As New Microsoft.Office.Interop.Excel.Application
        Dim RowC As Integer
        Dim Cont2 As Integer
        Dim i As DataRow, i2 As DataRow, i3 As DataRow
        Dim oRange As Microsoft.Office.Interop.Excel.Range
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim Cont_record() As Long
        Dim Sal As Double
        Dim Condi As String

        ReDim Cont_record(2)
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        GroupBy = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then GroupBy &= "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then GroupBy &= "," & GroupOrderby(3) & ""
        GroupBy = GroupBy.TrimStart(","c)
        If GroupBy <> "" Then
            GroupOrderby(1) = " Order by  " & GroupBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        If Not MccMonth2.Text = "" Then ' Condition Person
            WherePersonCheckUpBegin = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                          & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        End If
        Wh = _Wh()

        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code   " _
                & "  FROM         PRT_DataPay INNER JOIN   " _
                & "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " _
                & "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   " _
                & "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " _
                & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " _
                & "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " _
                & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " _
                & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
                & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " Where " & WhereUser & WhereCompany & _
                 WherePersonCheckUpBegin & Wh & WherePersonCheckUpClick & Condi & WherePersonCheckUpEnd _
                 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Try
            ds.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPerson.GetDataset(ds, sqlStr, "PersonCode")
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" _
                 & " FROM         PRT_DataPay INNER JOIN" _
                & "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                & "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                & "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                & "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
                & "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
                & "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                & "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                & "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                & "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
                & "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                & "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                & "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                & "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                & "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                & "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                & "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
                & "      Where " & WhereUser & WhereCompany & _
                 WherePersonCheckUpBegin & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "" _
                    & "  GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" _
                    & " ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"

        Try
            ds2.Tables("Excel").Clear()
        Catch ex As Exception
        End Try
        da2.GetDataset(ds2, sqlStr, "Excel")
        Dim dvIncome As New DataView(ds2.Tables("Excel"))

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            ds3.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        da3.GetDataset(ds3, sqlStr, "IncomeConfig")

        oBook = oApp.Workbooks.Add
        oSheet = oBook.Worksheets("sheet1")

        Dim rws As Int32 = ds.Tables("PersonCode").Rows.Count
        If rws = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            oBook.Close(False)
            oApp.Quit()
            Exit Sub
        Else
            oRange = oSheet.Range("A1", "AZ" & rws)
        End If
        RowC = 1
        Cont2 = 4 'Start Row

        oRange.Cells(1, 1).value = "รหัสพนักงาน"
        oRange.Cells(1, 2).value = "ชื่อ"
        oRange.Cells(1, 3).value = LabelT(0)
        oRange.Cells(1, 4).value = LabelT(1)
        For Each i3 In ds3.Tables("IncomeConfig").Rows
            Cont2 += 1
            oRange.Cells(RowC, Cont2).value = i3("IncomeNameT")
        Next

        RowC = 1
        Cont2 = 0
        Cont_record(0) = 0
        Cont_record(1) = 0
        Cont_record(2) = 0

        Cont_record(0) = ds.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each i In ds.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents() 'ให้ windows ทำงานอื่นพร้อมกันไปด้วย
            Cont_record(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Cont_record(1) / Cont_record(0) * 100)
                XtraProgressBar1.TextBegin = i("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep()
            End If
            RowC += 1
            Cont2 += 1
            oRange.Cells(RowC, Cont2).value = "'" & i("PersonCode")
            Cont2 += 1
            oRange.Cells(RowC, Cont2).value = i("FNAmeT") & " " & i("LNAmeT")

            Cont2 += 1
            oRange.Cells(RowC, Cont2).value = i("Cmb1Code") & " " & i("Cmb1NameT")
            Cont2 += 1
            oRange.Cells(RowC, Cont2).value = i("Cmb2Code") & " " & i("Cmb2NameT")

            For Each i3 In ds3.Tables("IncomeConfig").Rows
                Cont2 += 1
                dvIncome.RowFilter = "PersonID = " & i("PersonID") & " and IncomeAuto = '" & i3("IncomeAuto") & "'  "
                Sal = 0
                If dvIncome.Count > 0 Then
                    Sal = Val((dvIncome(0).Row("SumAmount") & ""))
                    If Sal <> 0 Then oRange.Cells(RowC, Cont2).value = (Sal)
                End If

            Next

            Cont2 = 0
        Next
        XtraProgressBar1.Visible = False
        oApp.Visible = True
    End Sub


End Class
