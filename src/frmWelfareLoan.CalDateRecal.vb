' Builds the repayment schedule for a welfare loan. CalDateRecal walks the cut-off days listed in
' GridEX1, works out each due date from StartDate, and appends one LoanDetail row per period with
' the days counted, interest charge, principal paid and balance left. The one or two cut-off days
' come from the PeriodDate table, the principal per period from NudLoanMoney and the period count
' from NudPM. Rows stop once GridEX_Laon holds that many. A pending date kept in the shared tmp
' fields replaces the computed date and amount for one row and is then cleared. Option Compare
' Text makes the customer check against "puma" ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports Janus.Windows.UI.StatusBar
Imports Janus
Imports Janus.Windows.Common
Imports Microsoft.SqlServer.Server
Imports Janus.Windows.UI
Imports ClosedXML
Imports ClosedXML.Excel



Partial Public Class frmWelfareLoan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row being filled in the current loop pass; CalDateRecal replaces it with a fresh LoanDetail
    ''' row at the start of each pass before adding it.
    ''' </summary>
    Private dr As DataRow
    ''' <summary>
    ''' These are declared with no type, so they hold Object, and being Shared they are seen by
    ''' every instance of the form. When tmpPayDate_obj is set, the next row built uses
    ''' tmpPayValue_obj as both balance and payment and tmpPayType_obj as its period status, after
    ''' which all of them are reset.
    ''' </summary>
    Friend Shared tmpPayValue_obj
    Friend Shared tmpPayType_obj
    Friend Shared tmpRemark_obj

    ''' <summary>
    ''' Principal to repay each period; CalDateRecal reads it once as the default payment.
    ''' </summary>
    Friend WithEvents NudLoanMoney As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Number of periods in the schedule; it is read through Text with Val, so non-numeric text
    ''' counts as zero.
    ''' </summary>
    Friend WithEvents NudPM As System.Windows.Forms.NumericUpDown


    ''' <summary>
    ''' Loan is the balance still owed and is reduced locally after each row; being ByVal, the
    ''' caller's value is untouched. ckFirstRow selects the first-period rules, where a cut-off day
    ''' later than the start day falls in the start month.
    ''' </summary>
    Private Sub CalDateRecal(ByVal StartDate As Date, ByVal Loan As Double, ByVal ckFirstRow As Boolean)
        ' Starts as Date.MinValue; after the first two-cut-off row it holds StartDate, which marks
        ' later rows in this call as the second cut-off of the same span.
        Dim MinDate As New Date
        Dim PayDate As Date
        Dim LoanMoney, tmpSumPayLoan As Double
        Dim PayDay1, PayDay2, tmpSum, nDay1, nDay2, i, DayCut, NDayNumber As Integer

        LoanMoney = NudLoanMoney.Value
        PayDay1 = 0
        PayDay2 = 0

        ' At least one and at most two cut-off days are required; either failure shows a message
        ' and adds no rows.
        If ds.Tables("PeriodDate").Rows.Count = 0 Then
            MsgBox("ต้องใส่วันที่ตัดงวด")
            Exit Sub
        End If

        If ds.Tables("PeriodDate").Rows.Count > 2 Then
            MsgBox("ได้ แค่ 2 รายการ")
            Exit Sub
        End If

        ' PayDay2 stays 0 with a single cut-off day and is only read in the two-cut-off branches.
        PayDay1 = ds.Tables("PeriodDate").Rows(0)("PeriodDate")
        If ds.Tables("PeriodDate").Rows.Count > 1 Then
            PayDay2 = ds.Tables("PeriodDate").Rows(1)("PeriodDate")
        End If

        ' GridEX1's current row supplies PeriodDate for each pass, so the cursor is reset here and
        ' advanced at the end of every pass in step with i.
        GridEX1.MoveFirst()
        For i = 0 To GridEX1.RowCount - 1
            ' This is checked before building each row, so the loop ends as soon as GridEX_Laon
            ' already shows NudPM rows, even if grid rows remain.
            If GridEX_Laon.RowCount = Val(NudPM.Text) Then
                Exit Sub
            End If
            dr = ds.Tables("LoanDetail").NewRow
            ' With two cut-off days and a first row whose start day is before the second cut-off,
            ' the due date is that cut-off in the start month, clamped by Math.Min. For example,
            ' PayDay2 = 31 with an April start gives 30 April.
            If ds.Tables("PeriodDate").Rows.Count > 1 Then
                'ตัดงวดสองครั้ง
                If ckFirstRow = True And PayDay2 > StartDate.Day Then
                    'งวดแรกบวก เดือนเท่าเดิม
                    PayDate = New Date(StartDate.Year, StartDate.Month, Math.Min(PayDay2, Date.DaysInMonth(StartDate.Year, StartDate.Month)))
                    ' Moving i to 2 makes Next continue from 3, so when GridEX1 has three or fewer
                    ' rows this pass is the last one in the call.
                    i = 2
                ElseIf ckFirstRow = True Then




                    If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                        'งวดแรกบวก เดือนเท่าเดิม
                        Try
                            ' New Date throws when the day does not exist in that month, so the
                            ' catch falls back to the month's last day; cut-off 31 in June becomes
                            ' 30 June.
                            PayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                        Catch ex As Exception
                            NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                            PayDate = New Date(StartDate.Year, StartDate.Month, NDayNumber)
                        End Try
                    Else
                        'งวดแรกบวก เดือนถัดไป
                        Try
                            ' December rolls over to January of the next year.
                            If StartDate.Month = 12 Then
                                PayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                            Else
                                PayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If
                        Catch ex As Exception
                            ' Start 31 January with cut-off 30 asks for 30 February, which throws,
                            ' so the date becomes the last day of February.
                            NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                            PayDate = New Date(StartDate.Year, StartDate.Month + 1, NDayNumber)
                        End Try
                    End If
                Else
                    'เงินกู้เพิ่ม และ งวดถัดไป
                    Try
                        ' Later rows use the same month choice as the first row. A day missing
                        ' from the following month lands in the outer catch, which uses that
                        ' month's last day.
                        If StartDate.Month = 12 Then
                            PayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                        Else
                            If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                                'น้อยกว่างวดแรก บวกเดือนเท่าเดิม
                                Try
                                    PayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                                Catch ex As Exception
                                    NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                    PayDate = New Date(StartDate.Year, StartDate.Month, NDayNumber)
                                End Try
                            Else
                                'มากกว่างวดแรก บวกแต่เดือนถัดไป
                                PayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If
                        End If
                    Catch ex As Exception
                        NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                        PayDate = New Date(StartDate.Year, StartDate.Month + 1, NDayNumber)
                    End Try
                End If
            Else
                ' Single cut-off day: the due date is in the same month if the cut-off is after
                ' the start day, otherwise in the following month.
                If ckFirstRow = True Then
                    If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                        Try
                            PayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                        Catch ex As Exception
                            NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                            PayDate = New Date(StartDate.Year, StartDate.Month, NDayNumber)
                        End Try
                    Else
                        Try
                            If StartDate.Month = 12 Then
                                PayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                            Else
                                If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                                    Try
                                        PayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                                    Catch ex As Exception
                                        NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                        PayDate = New Date(StartDate.Year, StartDate.Month, NDayNumber)
                                    End Try
                                Else
                                    PayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                                End If
                            End If

                        Catch ex As Exception
                            NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                            PayDate = New Date(StartDate.Year, StartDate.Month + 1, NDayNumber)
                        End Try
                    End If
                Else
                    Try
                        If StartDate.Month = 12 Then
                            PayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                        Else
                            If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                                Try
                                    PayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                                Catch ex As Exception
                                    NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                    PayDate = New Date(StartDate.Year, StartDate.Month, NDayNumber)
                                End Try
                            Else
                                PayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If
                        End If

                    Catch ex As Exception
                        NDayNumber = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                        PayDate = New Date(StartDate.Year, StartDate.Month + 1, NDayNumber)
                    End Try

                End If

            End If


            ' Two cut-off days: the days counted for interest depend on whether a pending date
            ' applies and on which cut-off this row is.
            If ds.Tables("PeriodDate").Rows.Count > 1 Then
                Dim nDay2x As Integer = 0
                ' The computed date is used when nothing is pending (tmpPayDate_obj is
                ' Date.MinValue) or the pending date is after it; otherwise the pending row is
                ' written instead.
                If tmpPayDate_obj = Date.MinValue Or Date.Compare(tmpPayDate_obj.Date, PayDate.Date) > 0 Then
                    ' This is true on a later pass with ckFirstRow False, after MinDate was set to
                    ' StartDate, and the span then starts from StartDate shifted by the gap
                    ' between the cut-offs. With cut-offs 5 and 20, StartDate 20 March and PayDate
                    ' 20 April, the span runs from 4 April and counts 16 days.
                    If Date.Compare(MinDate, StartDate.Date) = 0 And ckFirstRow = False Then


                        nDay2x = DateDiff(DateInterval.Day, StartDate.Date.AddDays(PayDay2 - PayDay1), PayDate.Date)
                        dr("PayDate") = PayDate
                        dr("StatusPayPeriod") = False

                        ' StatusPayComplete mirrors tmpPayType_obj as a Boolean.
                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True

                        End If

                        MinDate = StartDate.Date

                    Else
                        ' Days run straight from StartDate to the due date; 20 March to 5 April
                        ' counts 16.
                        nDay2x = DateDiff(DateInterval.Day, StartDate.Date, PayDate.Date)
                        dr("PayDate") = PayDate
                        dr("StatusPayPeriod") = False

                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True
                        End If

                        MinDate = StartDate.Date

                    End If
                Else

                    ' Pending row: days run to the pending date, and its value becomes both the
                    ' balance and the payment, so this row clears it in full.
                    nDay2x = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)

                    Loan = tmpPayValue_obj
                    LoanMoney = tmpPayValue_obj

                    ' Stored as a sortable date-time string rather than a Date.
                    dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                    dr("StatusPayPeriod") = tmpPayType_obj

                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If
                    ' Clearing the shared fields means the pending date applies to one row only;
                    ' later rows fall back to computed dates.
                    tmpPayDate_obj = Date.MinValue
                    tmpPayType_obj = False
                    tmpPayValue_obj = 0
                    tmpRemark_obj = ""
                End If

                ' calInterestDay sets InterestDay from the current balance, before this row's
                ' principal is deducted.
                calInterestDay(Loan)

                ' For "puma", InterestDay is charged as is; otherwise it is multiplied by the day
                ' count and rounded by ckRound with the cboLoan value.
                If ChkCust = "puma" Then
                    dr("PayCharge") = InterestDay
                Else
                    dr("PayCharge") = ModulClass.ckRound((InterestDay * nDay2x), cboLoan.Value)
                End If

                dr("nDay") = nDay2x
                dr("Remark") = ""

                ' On the last period the payment becomes the whole remaining balance, so the
                ' schedule ends with PayRemain 0.
                If GridEX_Laon.RowCount + 1 = Val(NudPM.Text) Then
                    LoanMoney = Loan
                End If
                ' With balance 10000 and payment 3000, PayLoan is 3000 and PayRemain 7000, and
                ' Loan drops to 7000 for the next row; a payment at or above the balance gives
                ' PayRemain 0.
                If LoanMoney >= Loan Then
                    dr("PayLoan") = Loan
                    dr("PayRemain") = 0
                    If ChkCust = "puma" Then
                        dr("PayAmount") = Loan + InterestDay
                    Else
                        dr("PayAmount") = Loan + ModulClass.ckRound((InterestDay * nDay2x), cboLoan.Value)
                    End If
                Else
                    dr("PayLoan") = LoanMoney
                    dr("PayRemain") = (Loan - LoanMoney)
                    If ChkCust = "puma" Then
                        dr("PayAmount") = LoanMoney + InterestDay
                    Else
                        dr("PayAmount") = LoanMoney + (ModulClass.ckRound((InterestDay * nDay2x), cboLoan.Value))
                    End If
                End If

                ' Every row is tied to the first PersonLoan row, so that table must hold a row
                ' before this runs.
                Dim PersonLoan_ID As String = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                dr("PersonLoan_ID") = PersonLoan_ID
                dr("LUP") = Now
                Loan = Loan - LoanMoney
                ds.Tables("LoanDetail").Rows.Add(dr)
                ' Advance the grid so the next pass reads the next cut-off day.
                GridEX1.MoveNext()
            Else

                ' One cut-off day: pending-date handling matches the two-cut-off branch, but days
                ' always run from StartDate.
                Dim nDay1x As Integer = 0
                If tmpPayDate_obj = Date.MinValue Or Date.Compare(tmpPayDate_obj.Date, PayDate.Date) > 0 Then
                    nDay1x = DateDiff(DateInterval.Day, StartDate.Date, PayDate.Date)

                    dr("PayDate") = PayDate
                    dr("StatusPayPeriod") = False

                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True

                    End If
                Else

                    nDay1x = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)

                    Loan = tmpPayValue_obj
                    LoanMoney = tmpPayValue_obj
                    dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                    dr("StatusPayPeriod") = tmpPayType_obj

                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If
                    tmpPayDate_obj = Date.MinValue
                    tmpPayType_obj = False
                    tmpPayValue_obj = 0
                    tmpRemark_obj = ""
                End If


                ' Interest, payment split and balance update follow the two-cut-off branch
                ' exactly.
                calInterestDay(Loan)

                If ChkCust = "puma" Then
                    dr("PayCharge") = InterestDay
                Else
                    dr("PayCharge") = ModulClass.ckRound((InterestDay * nDay1x), cboLoan.Value)
                End If
                dr("nDay") = nDay1x
                dr("Remark") = ""

                If GridEX_Laon.RowCount + 1 = Val(NudPM.Text) Then
                    LoanMoney = Loan
                End If
                If LoanMoney >= Loan Then
                    dr("PayLoan") = Loan
                    dr("PayRemain") = 0
                    If ChkCust = "puma" Then
                        dr("PayAmount") = Loan + InterestDay
                    Else
                        dr("PayAmount") = Loan + ModulClass.ckRound((InterestDay * nDay1x), cboLoan.Value)
                    End If
                Else
                    dr("PayLoan") = LoanMoney
                    dr("PayRemain") = (Loan - LoanMoney)
                    If ChkCust = "puma" Then
                        dr("PayAmount") = LoanMoney + InterestDay
                    Else
                        dr("PayAmount") = LoanMoney + (ModulClass.ckRound((InterestDay * nDay1x), cboLoan.Value))
                    End If
                End If

                Dim PersonLoan_ID As String = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                dr("PersonLoan_ID") = PersonLoan_ID
                dr("LUP") = Now
                Loan = Loan - LoanMoney
                ds.Tables("LoanDetail").Rows.Add(dr)
                GridEX1.MoveNext()
            End If
        Next
    End Sub
End Class
