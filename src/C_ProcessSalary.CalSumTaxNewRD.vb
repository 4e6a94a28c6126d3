Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Exception
Imports System


Partial Public Class C_ProcessSalary

    Function Cal_SumTax_NEW_RD(ByVal Type As String, ByVal Pay As Double, ByVal tmp As Boolean)
        Dim daLocal As New Mydata(adoConn)
        Dim dsLocal As New DataSet
        Dim MyEmpResignMonth As Integer
        Dim SumOldAmount, SumPayAmount, SumAmount As Double
        Dim TermPeriod, TotalPeriodInYear As Integer

        Try
            dsTmp.Clear()
        Catch ex As Exception
        End Try
        Try
            dsPay.Clear()
        Catch ex As Exception

        End Try

        If C_Salary.V_TaxType <> "C" Then
            'ให้คำนวณค่าจ้างค้างจ่ายของเดือนนี้และที่ผ่านๆมาด้วย
            If C_Salary.V_Month = "01" And CkPeriodSP = 0 Then
                SumOldAmount = 0
            ElseIf CkPeriodSP = 1 And C_Salary.V_Month = "01" Then
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPastSP & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                SumOldAmount = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            ElseIf CkPeriodSP = 1 And (ChkCust = "isuzuoperation" Or ChkCust = "jalmetec") And Type = "E8" Then
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPastSP & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                SumOldAmount = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            Else
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpYearPast & " and PRT_Payment.IncomeAuto='" & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                SumOldAmount = Val(dsTmp.Tables("Tmp").Rows(0).Item("Sum") & "")
            End If

            sqlStr = LoadSQLPayroll.sqlSumAmount & " where PayYear + PayMonth =  '" & YM & "' and PRT_Payment.IncomeAuto='" _
            & Type & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.PersonID='" _
            & C_Salary.V_PersonID & "' "
            daPay.GetDataset(dsPay, sqlStr, "Pay")
            SumPayAmount = Val(dsPay.Tables("Pay").Rows(0).Item("Sum") & "")


            If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax) Then
                TotalPeriodInYear = C_Salary.V_TaxBreaktaxMonth
            ElseIf ChkCust = "breaktax" And C_Salary.V_TaxBreaktax Then
                TotalPeriodInYear = C_Salary.V_TaxBreaktaxMonth
            Else
                TotalPeriodInYear = 12
            End If

            If tmp = True Then
                '**********If tax in May, party, then the end period retund tax
                If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax) Then
                    If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) And CkPeriodSP = 0 Then
                        'ถ้าปรับใน งวดสุดท้ายจะมีการถอนภาษี
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + (SumPayAmount + Pay)
                        Else
                            'ถ้าในเดือนนั้นลาออกก่อนในเดือน จะปรับภาษีจนถึงเดือนปัจจุบัน + term Period
                            Call checkemp(TmpEmpStartDate, TmpYear, MyEmpResignMonth)
                            If MyEmpResignMonth <> 0 Then
                                SumAmount = SumOldAmount + (SumPayAmount + Pay) + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month + MyEmpResignMonth - 1)
                            Else
                                SumAmount = SumOldAmount + (SumPayAmount + Pay) + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month)
                            End If
                        End If
                    ElseIf C_Salary.V_MaxPeriod <> Val(C_Salary.V_Period) And Type = "E7" And C_Salary.V_SSFCal = "P" And CkPeriodSP = 0 Then
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + (SumPayAmount + Pay)
                        Else
                            SumAmount = SumOldAmount + (SumPayAmount + Pay) + (SumPayAmount + Pay) * (PeriodTotal - 1)
                        End If
                        If SumAmount = 8250 Then
                            SumAmount = 9000
                        End If
                    Else
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + SumPayAmount
                        ElseIf CkPeriodSP = 0 Then
                            SumAmount = SumOldAmount + SumPayAmount + Pay * PeriodTotal
                        ElseIf Type = "E7" Or Type = "E8" Then
                            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & C_Salary.V_Year & C_Salary.V_Month & "' and  Left(PayPeriod, 1) = '0' and Personid =" & C_Salary.V_PersonID
                            Try : dsLocal.Tables("Count").Clear() : Catch ex As Exception : End Try
                            daLocal.GetDataset(dsLocal, sqlStr, "Count")
                            TermPeriod = dsLocal.Tables("Count").Rows(0).Item("SumPeriod")
                            If CkPeriodNormal() Then
                                If C_Salary.V_TotalPeriod = TermPeriod Then
                                    If Type = "E8" Then
                                        SumAmount = SumOldAmount + SumPayAmount + Pay * PeriodTotal
                                    Else
                                        SumAmount = SumOldAmount + SumPayAmount + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    End If
                                Else
                                    SumAmount = SumOldAmount + SumPayAmount + Pay * (C_Salary.V_TotalPeriod - TermPeriod) + Pay * PeriodTotal
                                End If
                            Else
                                If SumPayAmount = 0 Then
                                    SumAmount = SumOldAmount + (C_Salary.V_TotalPeriod * Pay) + (Pay * PeriodTotal)
                                Else
                                    SumAmount = SumOldAmount + Pay + (Pay * PeriodTotal)
                                End If
                            End If
                        Else
                            SumAmount = SumOldAmount + Pay + Pay * PeriodTotal
                        End If

                    End If
                Else
                    If C_Salary.V_MaxPeriod = Val(C_Salary.V_Period) And CkPeriodSP = 0 Then
                        'ถ้าปรับใน งวดสุดท้าย
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + (SumPayAmount + Pay)
                        Else
                            SumAmount = SumOldAmount + (SumPayAmount + Pay) + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month)
                        End If
                    ElseIf C_Salary.V_MaxPeriod <> Val(C_Salary.V_Period) And Type = "E7" And C_Salary.V_SSFCal = "P" And CkPeriodSP = 0 Then
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + (SumPayAmount + Pay)
                        Else
                            SumAmount = SumOldAmount + (SumPayAmount + Pay) + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month)
                        End If
                        If SumAmount = 8250 Then
                            SumAmount = 9000
                        End If
                    Else
                        If CkEndDate Or CkEndDateTaxResign Then
                            SumAmount = SumOldAmount + SumPayAmount
                        ElseIf CkPeriodSP = 0 Then
                            SumAmount = SumOldAmount + SumPayAmount + Pay * PeriodTotal
                        ElseIf Type = "E7" Or Type = "E8" Then
                            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & C_Salary.V_Year & C_Salary.V_Month & "' and  Left(PayPeriod, 1) = '0' and Personid =" & C_Salary.V_PersonID
                            Try : dsLocal.Tables("Count").Clear() : Catch ex As Exception : End Try
                            daLocal.GetDataset(dsLocal, sqlStr, "Count")
                            TermPeriod = dsLocal.Tables("Count").Rows(0).Item("SumPeriod")
                            If CkPeriodNormal() Then
                                If C_Salary.V_TotalPeriod = TermPeriod Then
                                    If Type = "E8" Then
                                        SumAmount = SumOldAmount + SumPayAmount + Pay * PeriodTotal
                                    Else
                                        SumAmount = SumOldAmount + SumPayAmount + Pay * (PeriodTotal / C_Salary.V_TotalPeriod)
                                    End If
                                Else
                                    SumAmount = SumOldAmount + SumPayAmount + Pay * (C_Salary.V_TotalPeriod - TermPeriod) + Pay * PeriodTotal
                                End If
                            Else
                                If SumPayAmount = 0 Then
                                    SumAmount = SumOldAmount + (C_Salary.V_TotalPeriod * Pay) + (Pay * PeriodTotal)
                                Else
                                    SumAmount = SumOldAmount + Pay + (Pay * PeriodTotal)
                                End If
                            End If
                        Else
                            SumAmount = SumOldAmount + Pay + Pay * PeriodTotal
                        End If

                    End If
                End If
            Else
                '**********If tax in May, party, then the end period retund tax
                If (ChkCust = "brasafen" And C_Salary.V_TaxBreaktax) Or (ChkCust = "caldalix" And C_Salary.V_TaxBreaktax) Or (ChkCust = "draravio" And C_Salary.V_TaxBreaktax) Then
                    If C_Salary.V_TotalPeriod = 1 Then
                        If C_Salary.V_MaxPeriod = C_Salary.V_Period And CkPeriodSP = 0 Then
                            'ถ้าปรับใน งวดสุดท้ายจะมีการถอนภาษี
                            'แต่ต้อง คำนวณค่าทดลองงานเดือนแรก ต้องรวมกันก่อน แล้วจึงจะคูณ C_Salary.V_TaxBreaktaxMonth
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = SumPayAmount + Pay
                            Else
                                'กรณี ที่ลาออกเดือนนี้เลย ให้คำนวณภาษียอดสะสมถึงเดือนก่อน
                                Call checkemp(TmpEmpStartDate, TmpYear, MyEmpResignMonth)
                                If MyEmpResignMonth <> 0 Then
                                    SumAmount = SumPayAmount + Pay + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month + MyEmpResignMonth - 1)
                                Else
                                    SumAmount = SumPayAmount + Pay + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month)
                                End If
                            End If
                        Else
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = SumPayAmount
                            Else
                                'เป็นการจ่ายที่ TotalPeriod=1 หมายความว่าจ่ายทีเดียว ยอดได้ คูณ PeriodTotal
                                SumAmount = SumPayAmount + Pay * PeriodTotal
                            End If
                        End If
                    Else
                        If C_Salary.V_MaxPeriod = C_Salary.V_Period And CkPeriodSP = 0 Then
                            'ถ้า TotalPeriod > 1 หมายความว่าจ่ายหลายงวดคือไม่ใช่งวดสุดท้าย
                            'ต้อง เอาค่างวดสุดท้าย 1 งวด
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = Pay
                            Else
                                'ถ้าบริษัทคิดกะลาเพิ่ม จะทำยังไง
                                If ChkChangeSalaryWork Then
                                    If C_Salary.V_TaxCal = "M" And C_Salary.V_MaxPeriod = C_Salary.V_Period Then
                                        SumAmount = Pay * (PeriodTotal * 2 - 1 - 1) + SumPayAmount + C_Salary.V_SalaryDiffWork / 2
                                    Else
                                        SumAmount = Pay * (PeriodTotal - 1) + SumPayAmount + C_Salary.V_SalaryDiffWork / 2
                                    End If
                                Else
                                    'เอาค่างวดสุดท้ายบวกกันก่อน ค่าแรกบริษัท
                                    'ตรวจสอบงวดรับเงินจริง
                                    '---------------แก้ใหม่ ให้เป็นรวมบวกเลย ไม่ต้องลบออก 20/11/2014
                                    SumAmount = Pay + (SumPayAmount + Pay) * (PeriodTotal - 1)
                                End If
                            End If
                        Else
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = 0
                            Else
                                SumAmount = Pay * PeriodTotal
                            End If
                        End If
                    End If
                Else
                    If C_Salary.V_TotalPeriod = 1 Then
                        If C_Salary.V_MaxPeriod = C_Salary.V_Period And CkPeriodSP = 0 Then
                            'ถ้าปรับใน งวดสุดท้ายจะมีการถอนภาษี
                            'แต่ต้อง คำนวณค่าทดลองงานเดือนแรก ต้องรวมกันก่อน แล้วจึงจะคูณ C_Salary.V_TaxBreaktaxMonth
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = SumPayAmount + Pay
                            Else
                                SumAmount = (SumPayAmount + Pay) * TotalPeriodInYear
                            End If
                        Else
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = SumPayAmount
                            Else
                                'เป็นการจ่ายที่ TotalPeriod=1 หมายความว่าจ่ายทีเดียว ยอดได้ คูณ PeriodTotal
                                SumAmount = SumPayAmount + Pay * PeriodTotal
                            End If
                        End If
                    Else
                        If C_Salary.V_MaxPeriod = C_Salary.V_Period And CkPeriodSP = 0 Then
                            'ถ้า TotalPeriod > 1 หมายความว่าจ่ายหลายงวดคือไม่ใช่งวดสุดท้าย
                            'ต้อง เอาค่างวดสุดท้าย 1 งวด
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = Pay
                            Else
                                'ถ้าบริษัทคิดกะลาเพิ่ม จะทำยังไง
                                If ChkChangeSalaryWork Then
                                    SumAmount = Pay * (PeriodTotal - 1) + SumPayAmount + C_Salary.V_SalaryDiffWork / 2
                                Else
                                    'เอาค่างวดสุดท้ายบวกกันก่อน ค่าแรกบริษัท
                                    'ตรวจสอบงวดรับเงินจริง
                                    SumAmount = Pay + (SumPayAmount + Pay) * (TotalPeriodInYear - C_Salary.V_Month)
                                End If
                            End If
                        Else
                            If CkEndDate Or CkEndDateTaxResign Then
                                SumAmount = 0
                            Else
                                SumAmount = Pay * PeriodTotal
                            End If
                        End If
                    End If
                End If

            End If


        Else
            If C_Salary.V_TaxType = "C" And CkPeriodSP = 1 Then
                SumAmount = 0
            Else
                SumAmount = Pay
            End If
        End If
        Cal_SumTax_NEW_RD = SumAmount
    End Function

End Class
