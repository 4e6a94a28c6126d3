Option Compare Text

Imports ClosedXML.Excel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub Export_POS_ZeroNegativenetpay(ByVal TmpWh As String)
        Dim MyData As New DataSet
        Dim PersonData As New Mydata(adoConn)
        Dim MyPayment As New DataSet
        Dim PaymentData As New Mydata(adoConn)
        Dim ExcelData As New DataSet
        Dim MyExcelData As New Mydata(adoConn)
        Dim MyIncomeConfig As New DataSet
        Dim IncomeConfigData As New Mydata(adoConn)
        Dim Rs1 As DataView, Rs2 As DataView, Rs3 As DataView
        Dim WhPayment As String
        Dim PayTypeID As Integer
        Dim i As Integer, k As Integer, j As Integer
        Dim DataRow, DataRow1, DataRow2 As DataRow
        Dim XLS_Name_Arg As String
        Dim DataArray() As DataRow
        Dim Amount_Salary As Double
        Dim Personlist As String
        Dim personidx As Integer
        Dim OList As String
        Dim EList As String
        Dim IncomeType As String
        Dim WhTypeProcessSalary As String
        Dim SumTypeProcessSalary As String
        Dim Group_Data As String
        Dim Fold_Data As String
        Dim EmpType As String


        Dim Name_Srch As String
        Dim WorkbookExcel As XLWorkbook = New XLWorkbook()
        Dim amItem(2) As Long
        Dim worksheet As IXLWorksheet
        Dim TmpFolder_Program As String


        Dim W_Period As String

        Dim W_Exist_Amount As String

        Dim newpay As String

        Dim NPay As String
        Dim MZero As String


        Dim WhPeriod_New As String

        If RadioButton2.Checked = True Then
            EmpType = "E"
        Else
            EmpType = "T"
        End If

        If chkshowresign.Checked = True Then
            WhTypeProcessSalary = " and PNT_Person.ResignStatus = 1"
        Else
            WhTypeProcessSalary = ""
        End If


        WhPeriod_New = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' " & _
        "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "

        If chkN.Checked = True And ChkMZero.Checked = True Then
            MZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount <= 0 " & WhPeriod_New & " ) "


        ElseIf chkN.Checked = True And ChkMZero.Checked = False Then

            MZero = newpay & "  and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount < 0 " & WhPeriod_New & " ) "

        ElseIf chkN.Checked = False And ChkMZero.Checked = True Then

            MZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WhPeriod_New & " ) "

        End If


        If chkNoZero.Checked = True Then
            newpay = " and amount <> 0 "
        Else
            newpay = ""
        End If

        If chkN.Checked = True Then
            NPay = " and amount < 0 "
        Else
            NPay = ""
        End If

        If ChkMZero.Checked = True And chkN.Checked = False Then
            MZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WhPeriod_New & " ) "

        End If

        If EmpType = "E" Then
            sqlStr = " SELECT DISTINCT " & _
                    "                       PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialE, PNT_Person.FnameE, " & _
                    " PNT_Person.LnameE,  " & _
                    " PNM_Cmb1.Cmb1Code, " & _
                    " PNM_Cmb2.Cmb2Code, " & _
                    "                       PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                    "                       PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                    "        " & _
                    " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE  " & _
                    " ,    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                    " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
                    " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
                    " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
                    " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
                    " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 , " & _
                    " PNM_Position.PositionCode   + PNM_Position.PositionNameT AS Expr7  " & _
                    " ,COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary " & _
                    "FROM         PRT_DataPay INNER JOIN  " & _
                    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                    "  PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN  " & _
                    "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
                    "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                    "    " & _
                    " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                    "LEFT OUTER JOIN  " & _
                    "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                    " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID Where " & ModulClass.WhereUser & WhTypeProcessSalary & ModulClass.WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' " & _
                    "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.IncomeCodeFix <> '0'  " & _
                    "and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 " & TmpWh & MZero & GroupOrderby(1)
        Else
            sqlStr = " SELECT DISTINCT " & _
                    "                       PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, " & _
                    " PNT_Person.LnameT,  " & _
                    " PNM_Cmb1.Cmb1Code, " & _
                    " PNM_Cmb2.Cmb2Code, " & _
                    "                       PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                    "                       PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                    "        " & _
                    " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  " & _
                    " ,    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                    " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
                    " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
                    " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
                    " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
                    " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ," & _
                    " PNM_Position.PositionCode   + PNM_Position.PositionNameT AS Expr7  " & _
                    " ,COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary " & _
                    " FROM         PRT_DataPay INNER JOIN  " & _
                    "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                    "  PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN  " & _
                    "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                    "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                    " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
                    "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                    "    " & _
                    " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                    "LEFT OUTER JOIN  " & _
                    "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                    " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID Where " & ModulClass.WhereUser & WhTypeProcessSalary & ModulClass.WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' " & _
               "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.IncomeCodeFix <> '0'  " & _
               "and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 " & TmpWh & MZero & GroupOrderby(1)
        End If

        Try
            MyData.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        PersonData.GetDataset(MyData, sqlStr, "PersonCode")

        sqlStr = " Select DISTINCT Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT , Pr_ConfigIncome.IncomeNameE" & _
                   "   FROM         PRT_DataPay INNER JOIN   " & _
                   "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                   "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " & _
                   "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                   "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                   "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                   "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                   "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                   "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    " & _
                   "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                   "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                   "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                   "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    " & _
                   "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
                   "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                   "     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID Where " & ModulClass.WhereUser & WhTypeProcessSalary & ModulClass.WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' " & _
                   "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.IncomeCodeFix <> '0'  " & _
                   "and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 " & TmpWh & MZero & " Order By Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT , Pr_ConfigIncome.IncomeNameE "

        Try
            MyIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        IncomeConfigData.GetDataset(MyIncomeConfig, sqlStr, "IncomeConfig")

        worksheet = WorkbookExcel.Worksheets.Add("sheet1")

        Dim Rowsheet21 As Integer

        Dim RecordCount As Integer
        Dim R1Row As Integer, R1Col As Integer
        Dim Side As Integer

        RecordCount = MyData.Tables("PersonCode").Rows.Count

        If RecordCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
        Else


            R1Row = 7
            R1Col = 4

            Side = 4

            If txtDateApprove.Text = "" Then


                W_Exist_Amount = "Recon06"


            Else
                W_Exist_Amount = txtDateApprove.Text


            End If

            If txtPayer.Text = "" Then
                XLS_Name_Arg = "**PREPARED BY POS**"

            Else
                XLS_Name_Arg = txtPayer.Text

            End If

            If MyData.Tables("PersonCode").Rows.Count = 0 Then

                worksheet.Cell(1, 1).SetValue(Of String)(W_Exist_Amount)
                worksheet.Cell(2, 1).SetValue(Of String)(Format(Now.Date, "dd/MMM/yyyy"))
                worksheet.Cell(2, 20).SetValue(Of String)(XLS_Name_Arg)
                worksheet.Cell(3, 1).SetValue(Of String)(TmpCompanyName)
                worksheet.Cell(4, 1).SetValue(Of String)(Report_Name.Zero_Negative_Net_Pay_Reconcilliation)
                worksheet.Cell(5, 1).SetValue(Of String)(CompanyCode)

                worksheet.Cell(R1Row, 2).SetValue("No Data")

            Else




                If EmpType = "E" Then
                    worksheet.Cell(1, 1).SetValue(Of String)(W_Exist_Amount)
                    worksheet.Cell(2, 1).SetValue(Of String)(Format(Now.Date, "dd/MMM/yyyy"))
                    worksheet.Cell(2, 20).SetValue(Of String)(XLS_Name_Arg)
                    worksheet.Cell(3, 1).SetValue(Of String)(TmpCompanyName)
                    worksheet.Cell(4, 1).SetValue(Of String)(Report_Name.Zero_Negative_Net_Pay_Reconcilliation)
                    worksheet.Cell(5, 1).SetValue(Of String)(CompanyCode)


                    worksheet.Cell(R1Row, 1).SetValue("Employee Code")
                    worksheet.Cell(R1Row, 2).SetValue("Name-SurName")
                    worksheet.Cell(R1Row, 3).SetValue(String.Concat(LabelE(0), ""))
                    worksheet.Cell(R1Row, 4).SetValue("Salary")

                Else
                    worksheet.Cell(1, 1).SetValue(Of String)(W_Exist_Amount)
                    worksheet.Cell(2, 1).SetValue(Of String)(Format(Now.Date, "dd/MMM/yyyy"))
                    worksheet.Cell(2, 20).SetValue(Of String)(XLS_Name_Arg)
                    worksheet.Cell(3, 1).SetValue(Of String)(TmpCompanyName)
                    worksheet.Cell(4, 1).SetValue(Of String)(Report_Name.Zero_Negative_Net_Pay_Reconcilliation)
                    worksheet.Cell(5, 1).SetValue(Of String)(CompanyCode)


                    worksheet.Cell(R1Row, 1).SetValue("รหัสพนักงาน")
                    worksheet.Cell(R1Row, 2).SetValue("ชื่อ")
                    worksheet.Cell(R1Row, 3).SetValue(String.Concat(LabelT(0), ""))
                    worksheet.Cell(R1Row, 4).SetValue("อัตราเงินเดือน")
                End If

                For Each DataRow In MyIncomeConfig.Tables("IncomeConfig").Rows


                    Side = Side + 1

                    If EmpType = "E" Then
                        worksheet.Cell(R1Row, Side).SetValue(Of Object)(DataRow("IncomeNameE") & "")
                    Else
                        worksheet.Cell(R1Row, Side).SetValue(Of Object)(DataRow("IncomeNameT") & "")
                    End If


                Next


                Side = Side + 1

                R1Row = 7
                R1Col = 0
                amItem(0) = 0
                amItem(1) = 0
                amItem(2) = 0
                amItem(0) = MyData.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                For Each DataRow1 In MyData.Tables("PersonCode").Rows
                    Application.DoEvents()
                    amItem(1) = amItem(1) + 1


                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = CInt(Int(amItem(1) / amItem(0) * 100))
                        XtraProgressBar1.TextBegin = DataRow1("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    R1Col = 0
                    R1Row = R1Row + 1
                    R1Col = R1Col + 1


                    worksheet.Cell(R1Row, R1Col).SetValue(Of Object)("'" & DataRow1("PersonCode") & "")
                    R1Col = R1Col + 1
                    If EmpType = "E" Then
                        worksheet.Cell(R1Row, R1Col).SetValue(Of Object)(DataRow1("InitialE") & " " & DataRow1("FNameE") & " " & DataRow1("LNameE") & "")
                        R1Col = R1Col + 1

                        worksheet.Cell(R1Row, R1Col).SetValue(Of Object)(DataRow1("Cmb1Code") & " " & DataRow1("Cmb1NameE") & "")
                    Else


                        worksheet.Cell(R1Row, R1Col).SetValue(Of Object)(DataRow1("InitialT") & " " & DataRow1("FNAmeT") & " " & DataRow1("LNAmeT") & "")
                        R1Col = R1Col + 1

                        worksheet.Cell(R1Row, R1Col).SetValue(Of Object)(DataRow1("Cmb1Code") & " " & DataRow1("Cmb1NameT") & "")
                    End If
                    R1Col = R1Col + 1
                    worksheet.Cell(R1Row, R1Col).SetValue(Of Object)(DataRow1("Salary"))

                    Try
                        ExcelData.Tables("Excel").Clear()
                    Catch ex As Exception

                    End Try
                    sqlStr = " Select  Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT , Pr_ConfigIncome.IncomeNameE , " & _
                        " SUM(PRT_Payment.Amount) AS SumAmount  " & _
                        " FROM         PRT_DataPay INNER JOIN   " & _
                        "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                        "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                        "    PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                        "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                        "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                        "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                        "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                        "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                        "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
                        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                        "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                        "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                        " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID Where " & ModulClass.WhereUser & WhTypeProcessSalary & ModulClass.WhereCompany & " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' " & _
                               "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.IncomeCodeFix <> '0'  " & _
                               "and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 and (PRT_Payment.PersonID =  " & DataRow1("PersonID") & "  " & _
                               " OR   PRT_Payment.PersonID IS NULL) " & TmpWh & MZero & " Group By Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT , Pr_ConfigIncome.IncomeNameE "

                    MyExcelData.GetDataset(ExcelData, sqlStr, "Excel")
                    For Each DataRow2 In ExcelData.Tables("Excel").Rows

                        For Each DataRow In MyIncomeConfig.Tables("IncomeConfig").Rows
                            If DataRow2("IncomeAuto") = DataRow("IncomeAuto") & "" Then
                                R1Col = R1Col + 1
                                Amount_Salary = 0
                                Amount_Salary = Val(DataRow2("SumAmount") & "")
                                worksheet.Cell(R1Row, R1Col).SetValue(Of Double)(Amount_Salary)
                                Exit For
                            Else
                                R1Col = R1Col + 1
                                Amount_Salary = 0

                            End If
                        Next
                        worksheet.Cell(R1Row, R1Col).SetValue(Of Double)(Amount_Salary)
                        R1Col = 4
                    Next


                Next
                XtraProgressBar1.Visible = False
            End If

            Fold_Data = "TmpData"
            XLS_Name_Arg = Fold_Data & DateTime.Now.ToString("HHmmss") & ".xlsx"
            TmpFolder_Program = ""

            TmpFolder_Program = System.Windows.Forms.Application.StartupPath

            Try
                MkDir(TmpFolder_Program + "\tmpExcel")
            Catch ex As Exception

            End Try

            Try
                Dim sourceFile As String() = System.IO.Directory.GetFiles(TmpFolder_Program + "\tmpExcel", "*.xlsx")
                For Each FileName As String In sourceFile
                    Try
                        System.IO.File.Delete(FileName)
                    Catch ex As Exception
                    End Try
                Next

                WorkbookExcel.SaveAs(TmpFolder_Program + "\tmpExcel\" + XLS_Name_Arg)
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try

            Try
                System.Diagnostics.Process.Start(TmpFolder_Program + "\tmpExcel\" + XLS_Name_Arg)


            Catch ex As Exception

            End Try


            Me.Close()
        End If
    End Sub


End Class
