Option Compare Text

Partial Public Class C_ProcessSalary

    Public Function Save_PFsnc()
        If ChkCust = "snc" Then
            sqlStr = " delete PRT_SncFC where Personid = " & C_Salary.V_PersonID & " and PayYear = '" & C_Salary.V_Year & "'  and PayMonth  = '" & C_Salary.V_Month & "' and PayPeriod = '" & C_Salary.V_Period & "'  " : cmdExecute(sqlStr)
            sqlStr = " insert into PRT_SncFC (PersonID,PayYear  , Paymonth , PayPeriod , FCComRate , FCComPay,FCEmpRate,FCEmpPay) values (" & C_Salary.V_PersonID & " ,  '" & C_Salary.V_Year & "' , '" & C_Salary.V_Month & "' , '" & C_Salary.V_Period & "'  , " & C_Salary.V_FCPerCom & " , " & C_Salary.V_FCPayCom & " ," & C_Salary.V_FCPerEmp & " , " & C_Salary.V_FCPayEmp & " )    " : cmdExecute(sqlStr)
            If (ErrDes <> "") Then MsgBox(ErrDes)
        End If
    End Function
    Public Function Save_ShareTransition()
        If ChkCust = "Transition" Then
            sqlStr = " delete PRT_SncFC where Personid = " & C_Salary.V_PersonID & " and PayYear = '" & C_Salary.V_Year & "'  and PayMonth  = '" & C_Salary.V_Month & "' and PayPeriod = '" & C_Salary.V_Period & "'  " : cmdExecute(sqlStr)
            sqlStr = " insert into PRT_SncFC (PersonID,PayYear  , Paymonth , PayPeriod , FCComRate , FCComPay,FCEmpRate,FCEmpPay) values (" & C_Salary.V_PersonID & " ,  '" & C_Salary.V_Year & "' , '" & C_Salary.V_Month & "' , '" & C_Salary.V_Period & "'  , " & C_Salary.V_FCPerCom & " , " & C_Salary.V_FCPayCom & " ," & C_Salary.V_FCPerEmp & " , " & C_Salary.V_FCPayEmp & " )    " : cmdExecute(sqlStr)
            If (ErrDes <> "") Then MsgBox(ErrDes)
        End If
    End Function

    Public Function Save_SavingKV()
        Dim IncomeCode As String
        Dim i As Integer = 0
        IncomeCode = C_Salary.V_IncomeAutosaving
        Dim IncomeValue As Object
        Dim IncomeValueSavEmp As String = C_Salary.V_SavingPayEmp
        Dim IncomeCodeSav As String
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50 ,RatePFEmp , RatePFCom  ) Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
            cExecute.sqlStr = cmdsqlStr ' Save Payment
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", IncomeCode)
            cExecute.sqlParameter_Value("@p6", "DO", IncomeValueSavEmp)
            cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
            cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
            cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
            cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
            cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
            cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
            cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
            cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
            cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
            cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
            cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
            cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
            cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
            cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
            cExecute.sqlParameter_Value("@p21", "B", 0)
            cExecute.sqlParameter_Value("@p22", "DO", RateSavingEmp)
            cExecute.sqlParameter_Value("@p23", "DO", RateSavingCom)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As System.Exception
            MsgBox(ex.Message, , "Save_SavingKV")
            cExecute.Rollback()

        End Try
    End Function
    Public Function Save_SavingKVcom()
        Dim IncomeCode As String
        Dim i As Integer = 0
        IncomeCode = C_Salary.V_IncomeAutosavingcom
        Dim IncomeValue As Object
        Dim IncomeValueSavEmp As String = C_Salary.V_SavingPayCom
        Dim IncomeCodeSav As String
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50 ,RatePFEmp , RatePFCom  ) Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
            cExecute.sqlStr = cmdsqlStr ' Save Payment
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", IncomeCode)
            cExecute.sqlParameter_Value("@p6", "DO", IncomeValueSavEmp)
            cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
            cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
            cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
            cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
            cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
            cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
            cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
            cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
            cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
            cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
            cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
            cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
            cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
            cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
            cExecute.sqlParameter_Value("@p21", "B", 0)
            cExecute.sqlParameter_Value("@p22", "DO", RateSavingEmp)
            cExecute.sqlParameter_Value("@p23", "DO", RateSavingCom)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As System.Exception
            MsgBox(ex.Message, , "Save_SavingKVcom")
            cExecute.Rollback()

        End Try
    End Function
    Private Sub SavePF(ByVal PersonID As String, ByVal Period As String, ByVal Month As String, ByVal Year As String, ByVal RatePFEmp As Double, ByVal RatePFCom As Double, ByVal IncomeEmp As Double, ByVal IncomeCom As Double)
        Dim cExecute As connExecute
        Dim Da As New Mydata(adoConn)
        Dim Ds As New DataSet
        sqlStr = "select * From PRT_TmpProvidentFund where PersonID = " & PersonID & "  and PayPeriod = '" & Period & "' and PayMonth = '" & Month & "' and PayYear = '" & Year & "'"
        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception
        End Try
        Da.GetDataset(Ds, sqlStr, "PF")
        cExecute = New connExecute("")
        cExecute.cmdConnection()
        Try
            If Ds.Tables("PF").Rows.Count <> 0 Then
                cmdsqlStr = "Delete from PRT_TmpProvidentFund where PersonID = " & PersonID & "  and PayPeriod = '" & Period & "' and PayMonth = '" & Month & "' and PayYear = '" & Year & "'"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdTxt()
                cExecute.ExecuteNonQuery("")
            End If
            cmdsqlStr = "Insert Into PRT_TmpProvidentFund(PersonID,PayPeriod,PayMonth,PayYear,RatePFEmp, RatePFCom,AmountEmp,AmountCom  ) Values (?,?,?,?,?,?,?,?) "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdTxt()
            cExecute.sqlParameter_Value("@p1", "NM", PersonID)
            cExecute.sqlParameter_Value("@p2", "NV", Period)
            cExecute.sqlParameter_Value("@p3", "NV", Month)
            cExecute.sqlParameter_Value("@p4", "NV", Year)
            cExecute.sqlParameter_Value("@p5", "DO", RatePFEmp)
            cExecute.sqlParameter_Value("@p6", "DO", RatePFCom)
            If (C_Salary.V_EmpEndDate <> Nothing) And (C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork) Then
                IncomeEmp = 0 : IncomeCom = 0
            End If
            cExecute.sqlParameter_Value("@p7", "DO", IncomeEmp)
            cExecute.sqlParameter_Value("@p8", "DO", IncomeCom)
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            MsgBox(ex.Message, , "SavePF")
        End Try

    End Sub
    Public Function Save_Saving()
        Dim IncomeCode As String
        Dim i As Integer = 0
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50 ,RatePFEmp , RatePFCom  ) Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
            cExecute.sqlStr = cmdsqlStr ' Save Payment
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", C_Salary.V_IncomeAutosaving)

            If ChkCust = "bangchan" Then
                cExecute.sqlParameter_Value("@p6", "DO", Format((C_Salary.V_SavingPayEmp), "#0.00"))
            Else
                cExecute.sqlParameter_Value("@p6", "DO", C_Salary.V_SavingPayEmp)
            End If
            cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
            cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
            cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
            cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
            cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
            cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
            cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
            cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
            cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
            cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
            cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
            cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
            cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
            cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
            cExecute.sqlParameter_Value("@p21", "B", 0)
            cExecute.sqlParameter_Value("@p22", "DO", RateSavingEmp)
            cExecute.sqlParameter_Value("@p23", "DO", RateSavingCom)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As System.Exception
            MsgBox(ex.Message, , "Save_Saving")
            cExecute.Rollback()

        End Try
    End Function
    Public Function Save_SSFIncomeYKK()
        cmdsqlStr = "Delete PRT_Amount where AmountMonth='" & C_Salary.V_Month & "' and AmountYear='" & C_Salary.V_Year & "' and AmountPeriod='" & C_Salary.V_Period & "' and PersonID='" & C_Salary.V_PersonID & "' and IncomeAuto = " & C_Salary.V_IncomeAutoYkk
        cmdExecute(cmdsqlStr)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            cmdsqlStr = "Insert Into PRT_Amount(PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney)Values (?,?,?,?,?,?) "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", C_Salary.V_IncomeAutoYkk)
            cExecute.sqlParameter_Value("@p6", "DO", C_Salary.V_SSFAddIncomYKK)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As System.Exception
            MsgBox(ex.Message, , "Save_SSFIncomeYKK")
            cExecute.Rollback()
        End Try
    End Function
    Public Function Save_TaxPWCIAS()
        If C_Salary.V_TaxpwcIASChk = True Then
            Dim AmountMoney As String = "DeTax"
            Dim IncomeAuto As String
            Try
                dsTaxPWCIAS.Tables("ConfigIncome").Clear()
            Catch ex As Exception
            End Try

            sqlStr = "select * from PR_ConfigIncome where ID_Company='" & CompanyID & "' " _
                 & "and IncomeCode='" & AmountMoney & "' order by IncomeCode"
            daTaxPWCIAS.GetDataset(dsTaxPWCIAS, sqlStr, "ConfigIncome")
            IncomeAuto = dsTaxPWCIAS.Tables("ConfigIncome").Rows(0).Item("IncomeAuto")
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                WritePayment(" -----รายการหักภาษีหักเก็บ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                If C_Salary.V_TaxPayEmp < 0 Then C_Salary.V_TaxPayEmp = 0
                If CalNoTax = True Then
                    C_Salary.V_TaxPayEmp = 0
                End If

                ChkIncome = RoundM(C_Salary.V_TaxPayEmp, "Tax")
                Check_Temp(IncomeAuto, ChkIncome, ChkIncome)
                C_Salary.V_TaxPayEmp = ChkIncome
                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50,IncomeCode  )" & _
                "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
                cExecute.sqlStr = cmdsqlStr ' Save Payment
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                cExecute.sqlParameter_Value("@p5", "NV", IncomeAuto)
                If (C_Salary.V_EmpEndDate <> Nothing) And (C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork) Then
                    ChkIncome = 0
                End If
                If CalNoTax = True Then
                    ChkIncome = 0
                End If
                cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                cExecute.sqlParameter_Value("@p21", "B", 0)
                cExecute.sqlParameter_Value("@p22", "NV", AmountMoney)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As System.Exception
                MsgBox(ex.Message, , "Save_TaxPWCIAS")
                cExecute.Rollback()
                Exit Function
            End Try
        End If
    End Function
    Private Sub WritePayment(ByVal chkString_Write As String)
        Dim Env As String = ""
        If CK_File = True Then
            chkString = chkString_Write : File_WriteLine(chkString)
        End If
    End Sub
End Class
