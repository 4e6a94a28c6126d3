' LoadPeriod sets PeriodTotal, a count of pay periods, from a last month, the current month
' (C_Salary.V_Month) and the periods per month (V_TotalPeriod). It then corrects that count by the
' number of distinct PayPeriod values already stored in PRT_Payment for the company's people.
' checkemp gives the employee's start month when the start falls in the processed year. Option
' Compare Text makes the customer-code comparisons ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class C_ProcessSalary
#Region "Function"
    Public Sub LoadPeriod()
        Try
            ds.Tables.Clear()
        Catch ex As Exception
        End Try

        Dim TmpApp As Integer
        Dim TmpBreakTaxYear As Integer

        ' And binds tighter than Or, so each customer code is paired with V_TaxBreaktax. TmpApp is
        ' the last month counted: the break-tax month for these customers, otherwise 12.
        If ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True Or ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True Or ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True Then
            TmpApp = C_Salary.V_TaxBreaktaxMonth
        ElseIf ChkCust = "breaktax" And C_Salary.V_TaxBreaktax = True Then
            TmpApp = C_Salary.V_TaxBreaktaxMonth
        Else
            TmpApp = 12
        End If

        If ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True Or ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True Or ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True Then
            If CkPeriodSP = 0 Then
                If CkEndDate = True Then
                    PeriodTotal = 0
                Else
                    ' TmpBreakTaxYear comes back through the ByRef argument: it is the start month
                    ' if the employee started in TmpYear, otherwise 0.
                    Call checkemp(TmpEmpStartDate, TmpYear, TmpBreakTaxYear)
                    If TmpBreakTaxYear <> 0 Then
                        ' For example, with 2 periods, TmpApp 9, month 4 and start month 3, the
                        ' result is 2*(9-4+3)=16.
                        PeriodTotal = C_Salary.V_TotalPeriod * (TmpApp - C_Salary.V_Month + TmpBreakTaxYear)
                    Else
                        ' The +1 is added after the multiplication, not inside the parentheses.
                        PeriodTotal = C_Salary.V_TotalPeriod * (TmpApp - C_Salary.V_Month) + 1
                    End If
                End If
            Else
                PeriodTotal = C_Salary.V_TotalPeriod * TmpApp - 1
            End If
        Else
            If CkPeriodSP = 0 Then
                If CkEndDate = True Then
                    PeriodTotal = 0
                Else
                    If C_Salary.V_TaxCal = "M" Then
                        PeriodTotal = TmpApp - (Val(C_Salary.V_Month) * 1)
                    Else
                        ' For example, with 2 periods a month and month 5, the result is 24-10=14.
                        PeriodTotal = (C_Salary.V_TotalPeriod * TmpApp) - (Val(C_Salary.V_Month) * C_Salary.V_TotalPeriod)
                    End If

                End If
            Else
                PeriodTotal = (C_Salary.V_TotalPeriod * TmpApp) - (Val(C_Salary.V_Month) * C_Salary.V_TotalPeriod)
            End If
        End If

        If ChkCust = "brasafen" And C_Salary.V_TaxBreaktax = True Or ChkCust = "caldalix" And C_Salary.V_TaxBreaktax = True Or ChkCust = "draravio" And C_Salary.V_TaxBreaktax = True Then
            Dim MydataCount As New Mydata(adoConn)
            Dim dsCount As New DataSet
            Dim TmpCountPeriodTold As Integer

            ' TmpYearPresent is pasted in as a ready-made WHERE condition. The count is then
            ' subtracted from PeriodTotal.
            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod1 From PRT_Payment where " & TmpYearPresent & "  and Personid in (select personid from pnt_person where companyid = " & CompanyID & " )  "

            Try
                dsCount.Tables("Count1").Clear()
            Catch ex As Exception

            End Try

            MydataCount.GetDataset(dsCount, sqlStr, "Count1")
            ' A COUNT query with no GROUP BY returns exactly one row, so Rows(0) exists.
            TmpCountPeriodTold = dsCount.Tables("Count1").Rows(0).Item("SumPeriod1")
            PeriodTotal = PeriodTotal - TmpCountPeriodTold
        Else
            If CkPeriodSP = 0 Then
                Dim MydataCount As New Mydata(adoConn)
                Dim dsCount As New DataSet
                Dim TmpCountPeriodTold As Integer

                sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where " & TmpYearPresent & "  and Personid in (select personid from pnt_person where companyid = " & CompanyID & " )  "


                Try
                    dsCount.Tables("Count").Clear()
                Catch ex As Exception

                End Try

                MydataCount.GetDataset(dsCount, sqlStr, "Count")
                TmpCountPeriodTold = dsCount.Tables("Count").Rows(0).Item("SumPeriod")
                ' For example, with 2 periods and 1 already counted, one period is added back.
                PeriodTotal = PeriodTotal + (C_Salary.V_TotalPeriod - TmpCountPeriodTold)
            End If
        End If

    End Sub
    Sub checkemp(ByVal EmpStartDate As DateTime, ByVal YearESProcess As Integer, ByRef Mofy As Integer)
        Dim thismonth As Integer = EmpStartDate.Month
        Dim thisyear As Integer = EmpStartDate.Year
        ' Years above 2500 are lowered by 543 before the comparison with YearESProcess.
        If thisyear > 2500 Then thisyear = thisyear - 543
        If thisyear = YearESProcess Then
            Mofy = thismonth
        Else
            Mofy = 0
        End If
    End Sub
#End Region


End Class
