Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports System.Text

Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form


    Private Sub WritetoTextSSFEditTimeOut()
        Dim msg As String
        Dim objWriter As System.IO.StreamWriter
        Dim Mydata1 As Mydata
        Dim Mydata2 As Mydata

        Dim drPerson As DataRow
        Dim ds2 As DataSet
        Dim ds1 As DataSet
        Dim dv, dvEmpSSF, dvComSSF, dvIncSSF As DataView

        Dim tmpStr As String
        Dim y As String = ""

        Dim TmpReceiveEmp As Double

        Dim i As Integer
        Dim TmpWh As String

        Dim tmpLin As String

        Dim arCount(2) As Long

        Dim tmpp As String
        msg = Trim(txtDrive.Text) & Trim(txtFileName.Text)
        objWriter = New System.IO.StreamWriter(msg, False, System.Text.Encoding.Default)
        Try
        Mydata2 = New Mydata(ModulClass.adoConn)
        ds2 = New DataSet
        Mydata1 = New Mydata(ModulClass.adoConn)
        ds1 = New DataSet
        Dim arDet As New ArrayList
        Dim itmDet As Integer
        Dim itmRec As Integer

        Dim persCnt As Integer
        itmRec = 0
        itmDet = 0
        Dim rec As Integer
        rec = 0
        Line = ""

        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            objWriter.Close()
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            objWriter.Close()
            Exit Sub
        End If

        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
        TP = Trim(ccmPeriod.Text).Replace("'", "''")
        TY = Trim(cmbYear.Text).Replace("'", "''")

        'loop Tables BranchSSF
        Dim strBranchID As String
        strBranchID = ""
        'Check loop BranchSSF
        If chkBranchAll.Checked Then
            persCnt = ds.Tables("BranchSSF").Rows.Count
        Else
            persCnt = 1
            If cmbBranchSSF.Text <> "" Then
                strBranchID = cmbBranchSSF.Value
            End If
        End If

        For i = 0 To persCnt - 1

            If ChkNoPay.Checked = True Then
                TmpNoPay = " and PRT_DataPay.PayTypeID <> 'X' "
            Else
                TmpNoPay = ""
            End If
            Dim PP As String
            PP = ""
            Dim PPD As String
            PPD = ""
            If Trim(TP) <> "" Then
                PP = " and PayPeriod = '" & TP.PadLeft(2, "0"c) & "' "
                PPD = " and PPeriod = '" & TP.PadLeft(2, "0"c) & "' "
            End If

            GetWhGroup()
            tmpp = " And Pnt_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN" & _
                "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroup & " ) "

            TmpWh = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & PPD & " ) "


            sqlStr = " delete PRT_TmpPayment "
            cmdExecute(sqlStr)
            If ChkNoZero.Checked = True Then

                sqlStr = " Insert into PRT_TmpPayment " _
                & "(PersonID) select distinct personid " _
                & "from        PRT_Payment where   PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  " & PP & "  and (incomeauto ='E7'   and amount <> 0)  and  notawi50 <> 1 and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ") " & TmpWh
                cmdExecute(sqlStr)

            Else

                sqlStr = " Insert into PRT_TmpPayment " _
                & "(PersonID) select distinct personid " _
                & "from        PRT_Payment where   PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  " & PP & "  and incomeauto ='A0'  and  notawi50 <> 1 and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ") " & TmpWh
                cmdExecute(sqlStr)

            End If

            TmpWh = " and PNT_Person.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & PPD & " ) "
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)
            If chkBranchAll.Checked Then
                strBranchID = ds.Tables("BranchSSF").Rows(i).Item("BranchSSFID")
                TmpBranchSSF = ""
                TmpBranchSSF = " and PRT_DataPay.BranchSSFID =  '" & strBranchID & "' "
            Else
                TmpBranchSSF = ""
                If cmbBranchSSF.Text <> "" Then
                    TmpBranchSSF = " and PRT_DataPay.BranchSSFID =  '" & strBranchID & "' "
                End If
            End If
            InsertReportSSF()

            tmpStr = "SELECT DISTINCT " _
            & "            PNT_Person.PersonID, PNT_Person.SSFID, PNT_Person.PersonCode, PNM_Initial.InitialCode, PNT_Person.FnameT, " _
            & "PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.ChkNation " _
            & "FROM         PNT_Person INNER JOIN" _
            & "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
            & "                      PRT_TmpReportSSF ON PNT_Person.PersonID = PRT_TmpReportSSF.PersonID INNER JOIN" _
            & "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " _
            & " where   PRT_DataPAy.chkssf  = 1    and  " & ModulClass.WhereUser & ModulClass.WhereCompany & TmpNoPay & TmpBranchSSF & TmpWh & tmpp & " Order by PNT_Person.PersonCode  "

            sqlStr = tmpStr
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch sqlex As Exception
            End Try
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            Try
                dsEmpSSF.Tables("EmpSSF").Clear()
            Catch sqlex As Exception
            End Try
            Try
                dsComSSF.Tables("ComSSF").Clear()
            Catch sqlex As Exception
            End Try
            Try
                dsConfigCom.Tables("ConfigCom").Clear()
            Catch sqlex As Exception
            End Try
            tmpp = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN" & _
                "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroup & " ) "


            Try
                dsIncomeSSF.Tables("IncSSF").Clear()
            Catch sqlex As Exception
            End Try

            sqlStr = "SELECT PR_ConfigCompany.SSFCom, " _
                    & "     PR_ConfigPayroll.ssfemppay , ssfcompay ,BranchSSFID , SSFEmpPay   " _
                    & "FROM PR_ConfigCompany INNER JOIN PR_ConfigPayroll " _
                    & "ON PR_ConfigPayroll.ID_Company = PR_ConfigCompany.ID_Company  " _
                    & "where  PR_ConfigCompany.id_company = '" & CompanyID & "' "
            daConfigCom.GetDataset(dsConfigCom, sqlStr, "ConfigCom")

            arCount(0) = 0 : arCount(1) = 0 : arCount(2) = 0
            arCount(0) = dsPersonCode.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            TotalComSSF = 0
            TotalEmpSSF = 0
            TotalEmp = 0
            TotalWage = 0
            TotalSSF = 0

            TmpWh = " and Prt_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & PPD & " ) "
            Dim countEmpPay, CountComPay, CountIncPay As Integer
            countEmpPay = 0 : CountComPay = 0 : CountIncPay = 0
            sqlStr = " Select * From PR_ConfigPayroll where id_company = " & CompanyID & "  "
            Try
                ds1.Tables("MaxMin").Clear()
            Catch sqlex As Exception
            End Try
            Mydata1.GetDataset(ds1, sqlStr, "MaxMin")
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                System.Windows.Forms.Application.DoEvents()
                Dim Amount As Double
                arCount(1) = arCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = CInt(Int(arCount(1) / arCount(0) * 100))
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                sqlStr = " SELECT distinct PersonCode   FROM         PNT_Person INNER JOIN" & _
                      "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                      "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where  (NoTawi50 = 0 or NoTawi50 is null ) and Paymonth =  '" & TM & "'  and Payyear =  '" & TY & "'   " & PP & " and  (PRT_DataPay.ChkSSF = 1) and amount <> 0 and PRT_Payment.PersonID = " & dr("PersonID") & "  " & TmpWh & ModulClass.WhereCompany

                Try
                    ds.Tables("Payment").Clear()
                Catch sqlex As Exception
                End Try

                da.GetDataset(ds, sqlStr, "Payment")


                Dim TmpWh2 As String

                TmpWh2 = " and PRT_Payment.PersonID = " & dr("PErsonID") & " "


                TotalEmp = TotalEmp + 1
                TTSSFCount = TTSSFCount + 1

                'TOTAL AMOUNT EMPSSF

                tmpStr = " Select PRT_Payment.Personid , Sum(Amount) as SumSSF " & _
                  "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.ChkSSF =1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E7' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & PP & " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & TmpNoPay & TmpBranchSSF & TmpWh2 & " Group by PRT_Payment.PersonID "
                sqlStr = tmpStr

                Try
                    countEmpPay = dsEmpSSF.Tables("EmpSSF").Rows.Count
                Catch sqlex As Exception
                End Try
                daEmpSSF.GetDataset(dsEmpSSF, sqlStr, "EmpSSF")
                Amount = 0
                If dsEmpSSF.Tables("EmpSSF").Rows.Count <> countEmpPay Then
                    Amount = Val(dsEmpSSF.Tables("EmpSSF").Rows(dsEmpSSF.Tables("EmpSSF").Rows.Count - 1).Item("SumSSF") & "")

                End If

                TotalEmpSSF = TotalEmpSSF + Amount

                'TOTAL AMOUNT ComSSF
                tmpStr = " Select PRT_Payment.Personid , Sum(Amount) as ComSSF " & _
                " FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.chkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and (IncomeAuto = 'A21' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & PP & " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & TmpNoPay & TmpBranchSSF & TmpWh2 & " Group by PRT_Payment.PersonID "

                sqlStr = tmpStr
                Try
                    CountComPay = dsComSSF.Tables("ComSSF").Rows.Count
                Catch sqlex As Exception
                End Try
                daComSSF.GetDataset(dsComSSF, sqlStr, "ComSSF")
                Amount = 0
                If dsComSSF.Tables("ComSSF").Rows.Count <> CountComPay Then
                    Amount = Val(dsComSSF.Tables("ComSSF").Rows(dsComSSF.Tables("ComSSF").Rows.Count - 1).Item("ComSSF") & "")
                End If
                TotalComSSF = TotalComSSF + Amount
                'END COMSSF
                'TOTAL WAGE FOR EACH

                tmpStr = "SELECT prt_payment.personid ,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as SumIncSSF " & _
                        "FROM         PRT_Payment INNER JOIN  " & _
                        " PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " & _
                        "where(prt_Payment.ChkSSF = 1) and " & _
                        "(NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'    " & PP & " and " & _
                        "PR_ConfigIncome.ID_Company = " & CompanyID & " " & TmpNoPay & TmpBranchSSF & tmpp & TmpWh2 & TmpWh & "   and prt_payment.personid in ( select personid from pnt_person where CompanyID = " & CompanyID & "  ) group by prt_payment.personid "
                sqlStr = tmpStr
                Try
                    CountIncPay = dsIncomeSSF.Tables("IncSSF").Rows.Count
                Catch sqlex As Exception
                End Try
                daIncomeSSF.GetDataset(dsIncomeSSF, sqlStr, "IncSSF")
                Amount = 0
                If dsIncomeSSF.Tables("IncSSF").Rows.Count > CountIncPay Then
                    Amount = Val(dsIncomeSSF.Tables("IncSSF").Rows(dsIncomeSSF.Tables("IncSSF").Rows.Count - 1).Item("SumIncSSF") & "")

                    'Check  SalaryMin and SalaryMax
                    If chkMaxMin.Checked = True Then
                        If Amount > ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax") Then
                            Amount = ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax")
                        ElseIf Amount < ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin") Then
                            If Amount <= 0 Then
                                Amount = 0
                            Else
                                Amount = ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin")
                            End If

                        End If
                    End If
                End If
                If Amount < 0 Then Amount = 0
                TotalWage = TotalWage + Amount
            Next

            If chk135.Checked = True Then
                TotalSSF = Format(Val(TotalComSSF) + Val(TotalEmpSSF), "#0.00") * 100
                TotalSSF = ChkSpace(TotalSSF, 14, "0")
                TotalComSSF = Format(Val(TotalComSSF), "#0.00") * 100
                TotalComSSF = ChkSpace(TotalComSSF, 12, "0")
                TotalEmpSSF = Format(Val(TotalEmpSSF), "#0.00") * 100
                TotalEmpSSF = ChkSpace(TotalEmpSSF, 12, "0")
                TotalWage = Format(Val(TotalWage), "#0.00") * 100
                TotalWage = ChkSpace(TotalWage, 15, "0")
            Else
                TotalSSF = Format(Val(TotalComSSF) + Val(TotalEmpSSF), "#0.00") * 100
                TotalSSF = ChkSpace(TotalSSF, 12, "0")
                TotalComSSF = Format(Val(TotalComSSF), "#0.00") * 100
                TotalComSSF = ChkSpace(TotalComSSF, 10, "0")
                TotalEmpSSF = Format(Val(TotalEmpSSF), "#0.00") * 100
                TotalEmpSSF = ChkSpace(TotalEmpSSF, 10, "0")
                TotalWage = Format(Val(TotalWage), "#0.00") * 100
                TotalWage = ChkSpace(TotalWage, 12, "0")
            End If
            TotalEmp = Val(TotalEmp)
            TotalEmp = ChkSpace(TotalEmp, 6, "0")
            'End headData
            Try
                If TotalEmp = "000000" Then
                Else
                    PrepareHeadData()
                    If HeadFailed Then XtraProgressBar1.Visible = False : Exit Sub
                    tmpLin = "1" & ComSSFID & ChkSpace(strBranchID, 6, "0") & PayDate & PayPeriod & ComName & Rate & TotalEmp & TotalWage & TotalSSF & TotalEmpSSF & TotalComSSF
                    If chkMaxMin.Checked = True Then
                        arDet.Add(tmpLin)
                    Else
                        objWriter.WriteLine(tmpLin)
                    End If

                End If
                Line = ""
                TmpReceiveEmp = 0
                arCount(0) = 0 : arCount(1) = 0 : arCount(2) = 0
                arCount(0) = TotalEmp
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                dv = New DataView(dsPersonCode.Tables("Personcode"))
                dvEmpSSF = New DataView(dsEmpSSF.Tables("EmpSSF"))
                dvComSSF = New DataView(dsComSSF.Tables("ComSSF"))
                dvIncSSF = New DataView(dsIncomeSSF.Tables("IncSSF"))

                'FindRecord For compare between PersonCode and ComsSSF
                TmpMoneyDV = 0
                Dim TMPIncssf As Double
                TMPIncssf = 0
                For Each drPerson In dsPersonCode.Tables("PersonCode").Rows
                    sqlStr = " SELECT distinct PersonCode   FROM         PNT_Person INNER JOIN" & _
                     "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                     "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where incomeauto = 'A0' and Paymonth =  '" & TM & "'  and Payyear =  '" & TY & "'   and  (PRT_DataPay.ChkSSF = 1)  and PRT_Payment.PersonID = " & drPerson("PersonID") & "  "
                    Try
                        ds.Tables("Payment").Clear()
                    Catch sqlex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Payment")
                    If ds.Tables("Payment").Rows.Count > 0 Then

                        System.Windows.Forms.Application.DoEvents()
                        arCount(1) = arCount(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = CInt(Int(arCount(1) / arCount(0) * 100))
                            XtraProgressBar1.TextBegin = drPerson("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        'Detail Data
                        dv.RowFilter = "PersonID = " & drPerson("PersonID") & " "

                        SSFID = dv(0).Row.Item("SSFID") & ""
                        PreFIX = dv(0).Row.Item("InitialCode") & ""
                        If drPerson("ChkNation") = True Then
                            FName = dv(0).Row.Item("FNameE") & ""
                            LName = dv(0).Row.Item("LNameE") & ""
                        Else
                            FName = dv(0).Row.Item("FNameT") & ""
                            LName = dv(0).Row.Item("LNameT") & ""
                        End If

                        'EMPSSF
                        dvEmpSSF.RowFilter = "PersonID = " & drPerson("PersonID") & " "
                        If dvEmpSSF.Count > 0 Then
                            EmpSSF = Val(dvEmpSSF(0).Row.Item("SumSSF") & "")
                            TmpMoneyDV = TmpMoneyDV + EmpSSF
                        Else
                            EmpSSF = 0
                        End If

                        TmpReceiveEmp = TmpReceiveEmp + EmpSSF
                        TTSSF = TTSSF + EmpSSF

                        'COMSSF
                        dvComSSF.RowFilter = "PersonID = " & drPerson("PersonID") & " "
                        If dvComSSF.Count > 0 Then
                            ComSSF = Val(dvComSSF(0).Row.Item("ComSSF") & "")
                        Else
                            ComSSF = 0
                        End If
                        TTSSFCom = TTSSFCom + ComSSF

                        'INCSSF
                        dvIncSSF.RowFilter = "PersonID = " & drPerson("PersonID") & " "
                        If dvIncSSF.Count > 0 Then
                            IncSSF = Val(dvIncSSF(0).Row.Item("SumIncSSF") & "")
                            If chkMaxMin.Checked = True Then
                                If IncSSF > ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax") Then
                                    IncSSF = ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax")
                                ElseIf IncSSF < ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin") Then
                                    If IncSSF <= 0 Then
                                        IncSSF = 0
                                    Else
                                        IncSSF = ds1.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin")
                                    End If
                                End If
                            End If
                        Else
                            IncSSF = 0
                        End If
                        If IncSSF < 0 Then IncSSF = 0
                        TMPIncssf = TMPIncssf + IncSSF
                        TTSSFInc = TTSSFInc + IncSSF

                        PrepareDetailData()

                        If chk135.Checked = True Then
                            tmpLin = "2" & SSFID & PreFIX & FName & LName & Wage & EmpSSF & Space(27)
                        Else
                            tmpLin = "2" & SSFID & PreFIX & FName & LName & Wage & EmpSSF & Space(29)
                        End If

                        If chkMaxMin.Checked = True Then
                            arDet.Add(tmpLin)
                        Else
                            objWriter.WriteLine(tmpLin)
                        End If

                    End If
                Next


                XtraProgressBar1.Visible = False

            Catch ex As Exception
                MsgBox(Err.Description)
                XtraProgressBar1.Visible = False
                Exit Sub
            End Try

        Next i

        If chkMaxMin.Checked = True Then
            If chkBranchAll.Checked = False AndAlso arDet.Count > 0 Then
                tmpLin = "1" & ComSSFID & ChkSpace(strBranchID, 6, "0") & PayDate & PayPeriod & ComName & Rate & TotalEmp & TotalWage & TotalSSF & TotalEmpSSF & TotalComSSF
                arDet(0) = tmpLin
            End If
            For itmRec = 0 To arDet.Count - 1
                objWriter.WriteLine(arDet(itmRec))
            Next
            txtCnt.Text = TTSSFCount
            txtEmpSSF.Text = Format(TTSSF, "#,##0.00#")
            txtComSSF.Text = Format(TTSSFCom, "#,##0.00#")
            txtTotalWage.Text = Format(TTSSFInc, "#,##0.00#")
            objWriter.Close()
        Else
            txtCnt.Text = TTSSFCount
            txtEmpSSF.Text = Format(TTSSF, "#,##0.00#")
            txtComSSF.Text = Format(TTSSFCom, "#,##0.00#")
            txtTotalWage.Text = Format(TTSSFInc, "#,##0.00#")
            objWriter.Close()

        End If
        MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Finally
            objWriter.Close()
        End Try

    End Sub

End Class
