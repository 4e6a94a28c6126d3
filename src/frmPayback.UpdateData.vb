' Recalculates one employee's salary payback from a loaded row and writes the results back to
' PRT_TmpPayback. It also reloads those rows into the grid. UpdateData converts the old and new
' salary rates to per-minute rates using an 8-hour day, computes base pay and overtime at both
' rates, and binds the differences to an UPDATE keyed by person, year, month, period and company.
' It relies on form state set elsewhere: Payback_Period, TmpOT1/2/3/5, dsPeriod, txtRate,
' CompanyID, UserName and TYY/TMM/TPP. Option Compare Text makes string comparisons
' case-insensitive, so the "D" salary-type test also matches "d".
Option Compare Text
Partial Public Class frmPayback
    Inherits System.Windows.Forms.Form

    Dim TOTAL_OT_O As Double
    Dim TOTAL_OT_N As Double
    Dim Payback_Basic_Income As Double
    Dim Payback_OT As Double
    Dim Payback_Total As Double
    Dim PF As Double
    Dim SalaryDiff As Double
    ''' <summary>
    ''' Per-minute rates and intermediate payback amounts shared across UpdateData's branches; the
    ''' OT rates are only set in the monthly branch.
    ''' </summary>
    Dim RateSalaryO_M, RateSalaryN_M, PaybackOD, PaybackND, TotalD, RateSalaryOTN_M, RateSalaryOTO_M As Double
    Public Sub UpdateData(ByVal drr As DataRow)
        ' Every field is reset here so that no value from the previously processed row carries
        ' into this one.
        TOTAL_OT_O = 0 : TOTAL_OT_N = 0 : Payback_Basic_Income = 0 : Payback_OT = 0 : Payback_Total = 0 : PF = 0 : SalaryDiff = 0 : RateSalaryO_M = 0 : RateSalaryN_M = 0 : PaybackOD = 0 : PaybackND = 0 : TotalD = 0 : RateSalaryOTN_M = 0 : RateSalaryOTO_M = 0

        cExecute = New connExecute("")
        ' There are 31 placeholders: 26 SET values, then the 5 WHERE keys. CompanyID appears in
        ' both parts.
        cmdsqlStr = " Update  PRT_TmpPayback set  RateSalaryO =?,RateSalaryN =?,Payback_Period =? ,WorkingDeduct_D =?,WorkingDeduct_H =?,WorkingDeduct_M =?,Basic_Income =?,Basic_Income_N =?,OT1H =?,OT1M =?,OT2H =?,OT2M =?,OT3H =?,OT3M =?,OT4H =?,OT4M =?,TOTAL_OT_O =?,TOTAL_OT_N =?,Payback_Basic_Income =?,Payback_OT =?,Payback_Total =?,PF =?,PF_Rate=?,CompanyID=?,UserSave=?,DateSave=?  Where  PRT_TmpPayback.PersonID =? and PRT_TmpPayback.Paybackyear=? and PRT_TmpPayback.PaybackMonth=? and PRT_TmpPayback.PaybackPeriod=? and PRT_TmpPayback.CompanyID=?"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' Appending "" turns DBNull into an empty string, which Val reads as 0. Val also reads
        ' only a leading number from text.
        cExecute.sqlParameter_Value("@p1", "DO", Val(drr("RateSalaryO") & ""))
        cExecute.sqlParameter_Value("@p2", "DO", Val(drr("RateSalaryN") & ""))
        cExecute.sqlParameter_Value("@p3", "NM", Payback_Period)
        cExecute.sqlParameter_Value("@p4", "NM", Val(drr("WorkingDeductD") & ""))
        cExecute.sqlParameter_Value("@p5", "NM", Val(drr("WorkingDeductH") & ""))
        cExecute.sqlParameter_Value("@p6", "NM", Val(drr("WorkingDeductM") & ""))
        cExecute.sqlParameter_Value("@p9", "NM", Val(drr("OT1H") & ""))
        cExecute.sqlParameter_Value("@p10", "NM", Val(drr("OT1M") & ""))
        cExecute.sqlParameter_Value("@p11", "NM", Val(drr("OT2H") & ""))
        cExecute.sqlParameter_Value("@p12", "NM", Val(drr("OT2M") & ""))
        cExecute.sqlParameter_Value("@p13", "NM", Val(drr("OT3H") & ""))
        cExecute.sqlParameter_Value("@p14", "NM", Val(drr("OT3M") & ""))
        ' The OT4H and OT4M columns receive the row's OT5 hours and minutes. The overtime totals
        ' below likewise pair OT5 with TmpOT5.
        cExecute.sqlParameter_Value("@p15", "NM", Val(drr("OT5H") & ""))
        cExecute.sqlParameter_Value("@p16", "NM", Val(drr("OT5M") & ""))

        ' For daily-paid staff, the rate is a day rate, so dividing by 8 and 60 gives a per-minute
        ' rate. For example, 480 per day gives 1 per minute.
        If drr("TypeProcessSalary") = "D" Then
            RateSalaryO_M = Val(drr("RateSalaryO") & "") / 8 / 60
            RateSalaryN_M = Val(drr("RateSalaryN") & "") / 8 / 60
            ' Paid minutes are worked days×480, plus hours×60, plus minutes, plus paid
            ' holidays×480. For example, 20 days, 2 h, 30 min and 1 holiday give 10230 minutes,
            ' which is 10230.0000 at 1 per minute.
            cExecute.sqlParameter_Value("@p7", "DO", Format(RateSalaryO_M * (Val(drr("WorkingWorkD") & "") * 8 * 60 + Val(drr("WorkingWorkH") & "") * 60 + Val(drr("WorkingWorkM") & "") + Val(drr("WorkingHolidayPay") & "") * 8 * 60), "#.0000"))
            cExecute.sqlParameter_Value("@p8", "DO", Format(RateSalaryN_M * (Val(drr("WorkingWorkD") & "") * 8 * 60 + Val(drr("WorkingWorkH") & "") * 60 + Val(drr("WorkingWorkM") & "") + Val(drr("WorkingHolidayPay") & "") * 8 * 60), "#.0000"))
            ' Each overtime band's minutes are weighted by its multiplier. For example, 2 h 15 min
            ' at TmpOT1 = 1.5 and 1 per minute adds 202.5.
            TOTAL_OT_O = RateSalaryO_M * TmpOT1 * (Val(drr("OT1H") & "") * 60 + Val(drr("OT1M") & "")) + RateSalaryO_M * TmpOT2 * (Val(drr("OT2H") & "") * 60 + Val(drr("OT2M") & "")) + RateSalaryO_M * TmpOT3 * (Val(drr("OT3H") & "") * 60 + Val(drr("OT3M") & "")) + RateSalaryO_M * TmpOT5 * (Val(drr("OT5H") & "") * 60 + Val(drr("OT5M") & ""))
            TOTAL_OT_N = RateSalaryN_M * TmpOT1 * (Val(drr("OT1H") & "") * 60 + Val(drr("OT1M") & "")) + RateSalaryN_M * TmpOT2 * (Val(drr("OT2H") & "") * 60 + Val(drr("OT2M") & "")) + RateSalaryN_M * TmpOT3 * (Val(drr("OT3H") & "") * 60 + Val(drr("OT3M") & "")) + RateSalaryN_M * TmpOT5 * (Val(drr("OT5H") & "") * 60 + Val(drr("OT5M") & ""))
            ' The base-pay difference is the same paid minutes priced at the new rate minus the
            ' old rate.
            SalaryDiff = RateSalaryN_M * (Val(drr("WorkingWorkD") & "") * 8 * 60 + Val(drr("WorkingWorkH") & "") * 60 + Val(drr("WorkingWorkM") & "") + Val(drr("WorkingHolidayPay") & "") * 8 * 60) - RateSalaryO_M * (Val(drr("WorkingWorkD") & "") * 8 * 60 + Val(drr("WorkingWorkH") & "") * 60 + Val(drr("WorkingWorkM") & "") + Val(drr("WorkingHolidayPay") & "") * 8 * 60)
        Else
            ' For monthly staff, the rate is divided by the month's day count, then by 8 and 60.
            ' For example, 30000/30/480 ≈ 2.0833 per minute. A zero MonthProcess yields an
            ' infinite or NaN Double rather than an exception.
            RateSalaryO_M = Val(drr("RateSalaryO") & "") / Val(drr("MonthProcess") & "") / 8 / 60
            RateSalaryN_M = Val(drr("RateSalaryN") & "") / Val(drr("MonthProcess") & "") / 8 / 60
            ' Overtime uses its own day count, MonthProcessOT, so base and OT per-minute rates can
            ' differ.
            RateSalaryOTO_M = Val(drr("RateSalaryO") & "") / Val(drr("MonthProcessOT") & "") / 8 / 60
            RateSalaryOTN_M = Val(drr("RateSalaryN") & "") / Val(drr("MonthProcessOT") & "") / 8 / 60
            Dim drMonth As DataRow()
            ' Looks up this person's number of pay periods. When found, the monthly rate is split
            ' evenly across those periods.
            drMonth = dsPeriod.Tables("TotalPeriod").Select(" PersonID = " & drr("Personid"))
            If drMonth.Length <> 0 Then
                ' With no deduction time, the payback is the period share times Payback_Period.
                ' For example, 30000 over 2 periods with Payback_Period 1 gives 15000.
                If Val(drr("WorkingDeductD") & "") = 0 And Val(drr("WorkingDeductH") & "") = 0 And Val(drr("WorkingDeductM") & "") = 0 Then
                    cExecute.sqlParameter_Value("@p7", "DO", Format(Val((drr("RateSalaryO") / drMonth(0)("TotalPeriod")) & "") * Payback_Period, "#.0000"))
                    cExecute.sqlParameter_Value("@p8", "DO", Format(Val((drr("RateSalaryN") / drMonth(0)("TotalPeriod")) & "") * Payback_Period, "#.0000"))
                    ' Format returns a string, which is converted back to Double on assignment.
                    ' This rounds the stored amounts to four decimals.
                    PaybackOD = Format(Val((drr("RateSalaryO") / drMonth(0)("TotalPeriod")) & "") * Payback_Period, "#.0000")
                    PaybackND = Format(Val((drr("RateSalaryN") / drMonth(0)("TotalPeriod")) & "") * Payback_Period, "#.0000")
                Else
                    ' Deducted time in minutes. For example, 1 day and 2 hours gives 600 minutes,
                    ' which removes 600 × 2.0833 ≈ 1250 from the share.
                    TotalD = Val(drr("WorkingDeductD") & "") * 8 * 60 + Val(drr("WorkingDeductH") & "") * 60 + Val(drr("WorkingDeductM") & "")
                    PaybackOD = Format(Val((drr("RateSalaryO") / drMonth(0)("TotalPeriod")) & "") * Payback_Period - TotalD * RateSalaryO_M, "#.0000")
                    PaybackND = Format(Val((drr("RateSalaryN") / drMonth(0)("TotalPeriod")) & "") * Payback_Period - TotalD * RateSalaryN_M, "#.0000")
                    cExecute.sqlParameter_Value("@p7", "DO", PaybackOD)
                    cExecute.sqlParameter_Value("@p8", "DO", PaybackND)

                End If
                ' The difference is taken from the already rounded old and new amounts.
                SalaryDiff = PaybackND - PaybackOD
            Else
                ' With no period count for the person, the full monthly rate is multiplied by
                ' Payback_Period instead of a per-period share.
                If Val(drr("WorkingDeductD") & "") = 0 And Val(drr("WorkingDeductH") & "") = 0 And Val(drr("WorkingDeductM") & "") = 0 Then
                    cExecute.sqlParameter_Value("@p7", "DO", Format(Val(drr("RateSalaryO") & "") * Payback_Period, "#.0000"))
                    cExecute.sqlParameter_Value("@p8", "DO", Format(Val(drr("RateSalaryN") & "") * Payback_Period, "#.0000"))
                    PaybackOD = Format(Val(drr("RateSalaryO") & "") * Payback_Period, "#.0000")
                    PaybackND = Format(Val(drr("RateSalaryN") & "") * Payback_Period, "#.0000")
                Else
                    TotalD = Val(drr("WorkingDeductD") & "") * 8 * 60 + Val(drr("WorkingDeductH") & "") * 60 + Val(drr("WorkingDeductM") & "")
                    PaybackOD = Format(Val(drr("RateSalaryO") & "") * Payback_Period - TotalD * RateSalaryO_M, "#.0000")
                    PaybackND = Format(Val(drr("RateSalaryN") & "") * Payback_Period - TotalD * RateSalaryN_M, "#.0000")
                    cExecute.sqlParameter_Value("@p7", "DO", PaybackOD)
                    cExecute.sqlParameter_Value("@p8", "DO", PaybackND)

                End If
                SalaryDiff = PaybackND - PaybackOD

            End If

            ' Monthly overtime is priced with the OT per-minute rates from MonthProcessOT, not
            ' with the base rates.
            TOTAL_OT_O = RateSalaryOTO_M * TmpOT1 * (Val(drr("OT1H") & "") * 60 + Val(drr("OT1M") & "")) + RateSalaryOTO_M * TmpOT2 * (Val(drr("OT2H") & "") * 60 + Val(drr("OT2M") & "")) + RateSalaryOTO_M * TmpOT3 * (Val(drr("OT3H") & "") * 60 + Val(drr("OT3M") & "")) + RateSalaryOTO_M * TmpOT5 * (Val(drr("OT5H") & "") * 60 + Val(drr("OT5M") & ""))
            TOTAL_OT_N = RateSalaryOTN_M * TmpOT1 * (Val(drr("OT1H") & "") * 60 + Val(drr("OT1M") & "")) + RateSalaryOTN_M * TmpOT2 * (Val(drr("OT2H") & "") * 60 + Val(drr("OT2M") & "")) + RateSalaryOTN_M * TmpOT3 * (Val(drr("OT3H") & "") * 60 + Val(drr("OT3M") & "")) + RateSalaryOTN_M * TmpOT5 * (Val(drr("OT5H") & "") * 60 + Val(drr("OT5M") & ""))
        End If

        cExecute.sqlParameter_Value("@p17", "DO", Format(TOTAL_OT_O, "#.0000"))
        cExecute.sqlParameter_Value("@p18", "DO", Format(TOTAL_OT_N, "#.0000"))
        cExecute.sqlParameter_Value("@p19", "DO", Format(SalaryDiff, "#.0000")) ''Payback_Basic_Income
        cExecute.sqlParameter_Value("@p20", "DO", Format(TOTAL_OT_N - TOTAL_OT_O, "#.0000")) ''Payback_OT
        cExecute.sqlParameter_Value("@p21", "DO", Format(SalaryDiff + TOTAL_OT_N - TOTAL_OT_O, "#.0000")) ''Payback_Total
        ' The PF amount is the rate percentage applied to the base-pay difference only, not to
        ' overtime. For example, a difference of 1000 at rate 5 gives 50.
        cExecute.sqlParameter_Value("@p22", "DO", Format(SalaryDiff * Val(txtRate.Text) / 100, "#.0000"))
        cExecute.sqlParameter_Value("@p23", "DO", Val(txtRate.Text) & "")

        cExecute.sqlParameter_Value("@p24", "NM", CompanyID)
        cExecute.sqlParameter_Value("@p25", "C", UserName)
        cExecute.sqlParameter_Value("@p26", "D", Now())
        ' The key values PersonId, TYY, TMM, TPP and CompanyID must match the values
        ' getdataPayback used to load the row, or no record is updated.
        cExecute.sqlParameter_Value("@p27", "NM", drr("PersonId"))
        cExecute.sqlParameter_Value("@p28", "C", TYY)
        cExecute.sqlParameter_Value("@p29", "C", TMM)
        cExecute.sqlParameter_Value("@p30", "C", TPP)
        cExecute.sqlParameter_Value("@p31", "NM", CompanyID)
        ' A failure is reported with the person's code and not rethrown, so a caller looping over
        ' rows can go on to the next person.
        Try
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            MsgBox(" error at personcode " & drr("PersonCode") & vbNewLine & ex.Message)
        End Try


    End Sub
    Public Sub getdataPayback()
        ' TypeProcessSalary comes from PNT_Person and chooses UpdateData's branch. The LEFT OUTER
        ' JOIN keeps payback rows that have no matching person, with those columns null.
        sqlStr = "SELECT     PRT_TmpPayback.*, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,PNT_Person.TypeProcessSalary  FROM         PRT_TmpPayback LEFT OUTER JOIN       PNT_Person ON PRT_TmpPayback.Personid = PNT_Person.PersonID where  PaybackYear = '" & QuoteLiteral(TYY) & "' and PaybackMonth ='" & QuoteLiteral(TMM) & "' and PaybackPeriod ='" & QuoteLiteral(TPP) & "'and PRT_TmpPayback.CompanyID =" & CompanyID
        Try
            ' The Try ignores the error raised when the TmpPayback table does not exist yet on the
            ' first load.
            dsLoad.Tables("TmpPayback").Clear()
        Catch ex As Exception

        End Try
        daLoad.GetDataset(dsLoad, sqlStr, "TmpPayback")
        ' The grid is bound to the refreshed table, so it shows the rows that UpdateData will
        ' later receive.
        GridEX1.SetDataBinding(dsLoad, "TmpPayback")


    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Report()
    End Sub
    ''' <summary>
    ''' Doubles single quotes so values can sit inside a quoted SQL literal. Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
