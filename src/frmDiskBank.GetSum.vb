Option Compare Text
Imports System.Data.OleDb
Imports Tools
Imports Tools.Common
Imports Tools.ConvData
Imports PayrollNet.ModulClass
Imports PayrollNet.ModuleFuncCommon

Partial Public Class frmDiskBank
    Inherits Form

    Private Sub GetSum()
        'หาจำนวนเงินทั้งหมด
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim DupAccStr As String
        If ChkCust = "zaltanix" Then
            DupAccStr = " and PRT_DataPay.chkdupacc <> 1 "
        Else
            DupAccStr = " "
        End If
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            If ChkCust = "elvivik" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") & "" = "M_BCM" Then
                sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                " where   " &
                " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                    " and PR_ConfigCompany.id_company =  " & CompanyID &
                    " and PayPeriod in (" & PeriodStr & " ) " &
                    " and PRT_DataPay.PayTypeID = 'B' and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'   and Amount > 0 and Paymonth = '" & TM & "' " &
                    " and PayYear = '" & TY & "'  " & WhGroup & WhereCompany
            Else
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                " where   " &
                " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod in (" & PeriodStr & " ) " &
                " and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & TM & "' " &
                " and PayYear = '" & TY & "'  " & WhGroup & WhereCompany
            End If
        ElseIf ChkCust = "quaranex" Then
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                " where   " &
                " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
            " and PR_ConfigCompany.id_company =  " & CompanyID & "" &
            " and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "')" &
            " or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "'))" & WhGroup & WhereCompany
        ElseIf ChkCust = "zapper" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "032" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "Media Clearing INTER" Then
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
            " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & TM & "' " &
                " and PayYear = '" & TY & "' " &
                " and ChkNation = 'True'  " & WhGroup & WhereCompany
        ElseIf CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "Business Anywhere" Then
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany
        ElseIf CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "M_BCM" Then
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany
        Else
            sqlStr = " select sum(PRT_Payment.Amount) as SumAmount " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany
        End If
        da.GetDataset(ds, sqlStr, "TSumAmount")
        TotalAmount = Val(da.DS_GetColum(Me, ds, "SumAmount", "TSumAmount") & "")
        ds.Tables("TSumAmount").Clear()
        If ChkCust = "obvetia" And chkobvetia.Checked = True Or ChkCust = "galvevex" And chkobvetia.Checked = True Then
            sqlStr = " select sum(PRT_Payment.Amount * IncomeTypeNum ) as SumAmount " &
                    "FROM         PNT_Person INNER JOIN" &
                    "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" &
                    "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" &
                    "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" &
                    "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" &
                    "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" &
                    "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" &
                    " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company  where " &
                    " PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_Payment.IncomeAuto  in  ( " & IncomeAuto & " ) and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & TM & "' " &
                    " and PayYear = '" & TY & "'    " & WhGroup
            daSumInc.GetDataset(dsSumInc, sqlStr, "TSumAmountInc")
            TotalAmountInc = Val(daSumInc.DS_GetColum(Me, dsSumInc, "SumAmount", "TSumAmountInc") & "")
            dsSumInc.Clear()
            TotalAmount = TotalAmount - TotalAmountInc
        End If
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            If ChkCust = "elvivik" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") & "" = "M_BCM" Then
                sqlStr = "select Count(Distinct PRT_Payment.PersonID) as SumEmp " &
                    " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                    " where   " &
                    " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                    " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                    " IncomeAuto = 'A0' and " &
                    " Com_Company.ID_Company  = " & CompanyID & "  " &
                    " and PR_ConfigCompany.id_company =  " & CompanyID &
                    " and PayPeriod   in (" & PeriodStr & " ) " &
                    " and PRT_DataPay.PayTypeID = 'B'  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Amount > 0  and Paymonth = '" & TM & "' " &
                    " and PayYear = '" & TY & "'  " & WhGroup & WhereCompany
            Else
            sqlStr = "select Count(Distinct PRT_Payment.PersonID) as SumEmp " &
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                " where   " &
                " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
                " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID & " and PayPeriod   in (" & PeriodStr & " )  and PRT_DataPay.PayTypeID = 'B'   and Amount > 0  and Paymonth = '" & TM & "' " &
                " and PayYear = '" & TY & "'  " & WhGroup & WhereCompany
            End If
        ElseIf ChkCust = "quaranex" Then
            sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
            " and PR_ConfigCompany.id_company =  " & CompanyID & " " &
            " and PRT_DataPay.PayTypeID = 'B'   and Amount > 0  and (( PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) " & WhGroup & WhereCompany

        ElseIf ChkCust = "zapper" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "032" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "Media Clearing INTER" Then
            sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B'   and Amount > 0  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and ChkNation = 'True'  " & WhGroup & WhereCompany
        ElseIf CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "Business Anywhere" Then
            sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " &
                "  and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany
        ElseIf CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") = "M_BCM" Then
            sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " &
                "  and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany
        Else
            sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " &
            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
            " where   " &
            " PNt_Person.PersonId = Prt_Payment.PersonId and " &
            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
            " PNT_Person.InitialID = PNM_Initial.InitialID and " &
            " IncomeAuto = 'A0' and " &
                " Com_Company.ID_Company  = " & CompanyID & "  " &
                " and PR_ConfigCompany.id_company =  " & CompanyID &
                " and PayPeriod = '" & TP & "' and PRT_DataPay.PayTypeID = 'B' " &
                "  and Amount > 0  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DupAccStr & WhGroup & WhereCompany

        End If
        da.GetDataset(ds, sqlStr, "TSumEmp")
        TotalEmp = CInt(Val(da.DS_GetColum(Me, ds, "SumEmp", "TSumEmp") & ""))
        ds.Tables("TSumEmp").Clear()
        If ChkCust = "elvivik" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column1") & "" = "014" And CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") & "" = "M_BCM" And chkobvetia.Checked = True Then
            Try
                Me.ds.Tables("SumEmp_SP_2A").Clear()
            Catch EX As Exception

            End Try
            sqlStr = " select  PRT_Payment.PersonID  " &
                    " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " &
                    " where   " &
                    " PNt_Person.PersonId = Prt_Payment.PersonId and " &
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " &
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " &
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and  " &
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " &
                    " PNT_Person.InitialID = PNM_Initial.InitialID and " &
                    " IncomeAuto = 'A0' and " &
                    " Com_Company.ID_Company  = " & CompanyID & "  " &
                    " and PR_ConfigCompany.id_company =  " & CompanyID & " and PayPeriod   in (" & PeriodStr & " )  and PRT_DataPay.PayTypeID = 'B'  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Amount > 0  and Paymonth = '" & TM & "' " &
                    " and PayYear = '" & TY & "'  " & WhGroup & WhereCompany
            Me.da.GetDataset(Me.ds, sqlStr, "SumEmp_SP_2A")
            For Each dr1 As DataRow In Me.ds.Tables("SumEmp_SP_2A").Rows
                Dim list() As DataRow = dsPercent.Tables("Percent_Acc").Select("PersonID = " & dr1("PersonID"))
                If list.Length <> 0 Then
                    TotalEmp = TotalEmp + (list.Length - 1)
                End If

            Next
        End If

    End Sub

    Dim dsSumInc As New DataSet
    Dim daSumInc As New Mydata(adoConn)
    Dim TotalAmountInc As Double
End Class
