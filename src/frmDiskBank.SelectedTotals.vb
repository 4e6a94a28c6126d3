Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class frmDiskBank
    Inherits Form

    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Private daRecordBank As New DataClass.Mydata(adoConn)
    Private daRecordBankAmt As New DataClass.Mydata(adoConn)
    Private dsRecordBankAmt As New DataSet
    Private dvRecordBankAmt As DataView
    Private sqlRecord As String
    Dim TotalEmp As Integer
    Dim TotalAmount As Double
    Dim BranchID As String
    Private Sub GetsumSelect()
        Dim daPRT_Payment As New DataClass.Mydata(adoConn)
        Dim dsPRT_Payment As New DataSet

        TmpCol = GetCol()

        sqlStr = " select sum(PRT_Payment.Amount * IncomeTypeNum ) as SumAmount " & _
                   "FROM         PNT_Person INNER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                   " INNER JOIN PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
                   " where " & _
                   " PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                   " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " & _
                   "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'    " & WhGroup
        daPRT_Payment.GetDataset(dsPRT_Payment, sqlStr, "TSumAmount")
        TotalAmount = Val(daPRT_Payment.DS_GetColum(Me, dsPRT_Payment, "SumAmount", "TSumAmount") & "")

        dsPRT_Payment.Clear()
        sqlStr = " select count(distinct PRT_Payment.PersonID) as SumEmp " & _
                   "FROM         PNT_Person INNER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                   " INNER JOIN PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
                   " where " & _
                   " PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                   " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " & _
                   "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'   " & WhGroup
        daPRT_Payment.GetDataset(dsPRT_Payment, sqlStr, "TSumEmp")
        TotalEmp = Val(daPRT_Payment.DS_GetColum(Me, dsPRT_Payment, "SumEmp", "TSumEmp") & "")

        dsPRT_Payment.Clear()
    End Sub
    Private Sub GetsumSelectelnevio()
        Dim daPRT_Payment As New DataClass.Mydata(adoConn)
        Dim dsPRT_Payment As New DataSet

        TmpCol = GetCol()

        sqlStr = " select sum(PRT_Payment.Amount ) as SumAmount " & _
                   "FROM         PNT_Person INNER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                   " INNER JOIN PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
                   " where " & _
                   " PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                   " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " & _
                   "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'    " & WhGroup
        daPRT_Payment.GetDataset(dsPRT_Payment, sqlStr, "TSumAmount")
        TotalAmount = Val(daPRT_Payment.DS_GetColum(Me, dsPRT_Payment, "SumAmount", "TSumAmount") & "")

        dsPRT_Payment.Clear()
        sqlStr = " select count(distinct PRT_Payment.PersonID) as SumEmp " & _
                   "FROM         PNT_Person INNER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                   " INNER JOIN PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
                   " where " & _
                   " PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                   " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " & _
                   "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'   " & WhGroup
        daPRT_Payment.GetDataset(dsPRT_Payment, sqlStr, "TSumEmp")
        TotalEmp = Val(daPRT_Payment.DS_GetColum(Me, dsPRT_Payment, "SumEmp", "TSumEmp") & "")

        dsPRT_Payment.Clear()
    End Sub
    Function FindTP() As String
        BranchID = ""
        Dim BranchName As String = ""
        GridEX2.MoveFirst()
        For cnt As Integer = 0 To GridEX2.RowCount - 1
            If GridEX2.GetValue(0) = True Then
                BranchID = BranchID & "," & GridEX2.GetValue(2)
                BranchName = BranchName & "," & GridEX2.GetValue(1)
            End If
            GridEX2.MoveNext()
        Next
        If BranchID = "" Then
            Exit Function
        Else
            BranchID = BranchID.Substring(1)
        End If
    End Function
    Function FindAMT(ByVal TmpPersonID As Long) As Double
        Try
            dsRecordBank.Tables("TRecordBank").Clear()
        Catch ex As Exception
        End Try
        daRecordBank.GetDataset(dsRecordBank, sqlRecord, "TRecordBank")
        If ChkCust = "tyt" Or ChkCust = "aa" Or ChkCust = "jvk" Or ChkCust = "compart" Or ChkCust = "Nifco" Or ChkCust = "apec" Or ChkCust = "mocap" _
        Or ChkCust = "rex" Or ChkCust = "shye_feng" Or ChkCust = "gpmoter" Or ChkCust = "siamfurukawa" Then
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode " & _
                    "FROM         PNT_Person INNER JOIN " & _
                    "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                    "                      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                    "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                    "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                    "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                    "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                    "        PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                    "         where   " & _
                    " PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and  " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    " PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                    " and PayPeriod  in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 " & WhGroup & _
                    " GROUP BY PNT_Person.PersonCode "

        Else
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode " & _
                    "FROM         PNT_Person INNER JOIN " & _
                    "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                    "                      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                    "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                    "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                    "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                    "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                    "        PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                    "         where   " & _
                    " PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and  " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    " PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
                    " and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 " & WhGroup & _
                    " GROUP BY PNT_Person.PersonCode "
        End If
        Try
            dsRecordBankAmt.Tables("TRecordBankAmt").Clear()
        Catch ex As Exception
        End Try
        daRecordBankAmt.GetDataset(dsRecordBankAmt, sqlRecord, "TRecordBankAmt")
        dvRecordBankAmt = New DataView(dsRecordBankAmt.Tables("TRecordBankAmt"))
    End Function

End Class
