' Builds the installment schedule of a loan by adding rows to the LoanDetail table. Each loop pass
' reads one cutoff day from the current GridEX1 row, and the loop stops when GridEX_Laon reaches
' the count in NudPM or when GridEX1's rows run out. A row's due date comes from StartDate and the
' cutoff day. Its day count and interest follow the customer rule in Module1.ChkCust and the
' form's check boxes, and its principal is NudLoanMoney until the last period takes what is left.
' A pending payment held in the form's tmp*_obj fields replaces the regular values of one row. In
' the Other form mode, rows are matched against ChkShift_All in ds_, and Option Compare Text makes
' the ChkCust and ChkForm string tests case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.ButtonBar

Partial Public Class frmWelfareLoan
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written only in the Other mode with ChkShift rows, after a row is added: True when that
    ''' row's PayDate equals the still-pending tmpPayDate_obj, otherwise False.
    ''' </summary>
    Dim ShiftExit As Boolean
    ''' <summary>
    ''' Holds the ChkShift and ChkShift_All tables read in the Other form mode; the ChkShift row
    ''' count raises the loop's stop limit, and ChkShift_All rows can override the amounts of a row
    ''' with the same PayDate.
    ''' </summary>
    Dim ds_ As New DataSet

#Region " DATA "
    ''' <summary>
    ''' StartDate is the date periods are counted from, Loan is the principal still to schedule, and
    ''' ckFirstRow marks the call that builds the first period. StartDate is never changed inside,
    ''' so every due date comes from it and the current GridEX1 row. The locals dDateOLD,
    ''' dDateOLD_OLD and dDateOLD_ carry the previous pass's dates, and Loan shrinks as rows are
    ''' added. The form fields dr, InterestDay and the tmp*_obj pending payment are shared with the
    ''' rest of the form.
    ''' </summary>
    Private Sub CalDate(ByVal StartDate As Date, ByVal Loan As Double, ByVal ckFirstRow As Boolean)
        ' Principal per period taken from NudLoanMoney; when CalPMT is checked the same value is
        ' used as the fixed installment from which interest is subtracted.
        Dim RequestLoan As Double = Convert.ToDouble(NudLoanMoney.Value)
        ' Cutoff days of the month read from PeriodDate; with a single PeriodDate row Day30 stays
        ' 0 and only the single-cutoff path below runs.
        Dim Day29 As Integer = 0
        Dim Day30 As Integer = 0
        Dim EndDate As Date
        Dim i, j As Integer
        Dim cDays As Integer
        Dim Str As String
        Dim nDateLastDay As Integer
        Dim dDateOLD As Date
        Dim dDateOLD_OLD As Date
        Dim dDateOLD_ As Date

        ' PeriodDate must hold one or two cutoff days; with none or more than two a message is
        ' shown and no rows are built.
        If ds.Tables("PeriodDate").Rows.Count = 0 Then
            MsgBox("ต้องใส่วันที่ตัดงวด")
            Exit Sub
        ElseIf ds.Tables("PeriodDate").Rows.Count > 2 Then
            MsgBox("ได้ แค่ 2 รายการ")
            Exit Sub
        Else
            Day29 = ds.Tables("PeriodDate").Rows(0)("PeriodDate")
            If ds.Tables("PeriodDate").Rows.Count > 1 Then
                Day30 = ds.Tables("PeriodDate").Rows(1)("PeriodDate")
            End If

        End If

        ' GridEX1 supplies one cutoff day per period through its current row, so it is rewound
        ' here and advanced at the end of each pass; the For bound is taken once from its row
        ' count.
        GridEX1.MoveFirst()

        For j = 0 To GridEX1.RowCount - 1

            ' The loop ends once GridEX_Laon holds Val(NudPM) rows, or that plus the ChkShift row
            ' count in the Other mode; the test is an equality, so a count already past the limit
            ' does not stop it here.
            If ModulClass.ChkForm = "Other" Then
                If ds_.Tables("ChkShift").Rows.Count <> 0 Then
                    If GridEX_Laon.RowCount = Val(NudPM.Text) + ds_.Tables("ChkShift").Rows.Count Then Exit Sub
                Else
                    If GridEX_Laon.RowCount = Val(NudPM.Text) Then Exit Sub
                End If
            Else
                If GridEX_Laon.RowCount = Val(NudPM.Text) Then Exit Sub
            End If

            ' dr is a form-level row that each branch below fills and then adds to LoanDetail.
            dr = ds.Tables("LoanDetail").NewRow

            ' Two cutoff days per month: on the first period, if Day30 is still ahead in
            ' StartDate's month it becomes the due date, e.g. StartDate 10 Apr with Day30 = 31
            ' asks for 31 Apr, which throws and falls back to the month's last day, 30 Apr.
            If ds.Tables("PeriodDate").Rows.Count > 1 Then
                If ckFirstRow And Day30 > StartDate.Day Then
                    Try
                        EndDate = New Date(StartDate.Year, StartDate.Month, Day30)
                    Catch ex As Exception
                        nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                        EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                    End Try
                    ' Assigning the loop counter makes the next pass run with j = 3, so fewer
                    ' GridEX1 rows are visited afterwards.
                    j = 2
                Else
                    ' Otherwise the current GridEX1 row's day is used: if it is later than
                    ' StartDate's day the due date falls in the same month, else in the following
                    ' month; an impossible day such as 30 Feb is caught and replaced by that
                    ' month's last day.
                    If ckFirstRow Then
                        If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                            Try
                                EndDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                            Catch ex As Exception
                                nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                            End Try
                        Else
                            Try
                                If StartDate.Month = 12 Then
                                    EndDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                                Else
                                    EndDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                                End If
                            Catch ex As Exception
                                nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                                EndDate = New Date(StartDate.Year, StartDate.Month + 1, nDateLastDay)
                            End Try
                        End If
                    Else
                        ' For later periods a December StartDate always moves to January of the
                        ' next year; other months use the same-month or next-month rule, e.g.
                        ' StartDate 20 Mar with cutoff 15 gives 15 Apr, and with cutoff 25 gives
                        ' 25 Mar.
                        Try
                            If StartDate.Month = 12 Then
                                EndDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                            ElseIf GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                                Try
                                    EndDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                                Catch ex As Exception
                                    nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                    EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                                End Try
                            Else
                                EndDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If
                        Catch ex As Exception
                            nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                            EndDate = New Date(StartDate.Year, StartDate.Month + 1, nDateLastDay)
                        End Try
                    End If
                End If
            Else
                ' Single cutoff day per month: the first period lands in StartDate's month when
                ' the cutoff day is still ahead, otherwise in the next month, with the same
                ' last-day fallback.
                If ckFirstRow Then
                    If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                        Try
                            EndDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                        Catch ex As Exception
                            nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                            EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                        End Try
                    Else
                        Try
                            If StartDate.Month = 12 Then
                                EndDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                            ElseIf GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                                Try
                                    EndDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                                Catch ex As Exception
                                    nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                    EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                                End Try
                            Else
                                EndDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If
                        Catch ex As Exception
                            nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                            EndDate = New Date(StartDate.Year, StartDate.Month + 1, nDateLastDay)
                        End Try
                    End If
                Else
                    ' Later periods with one cutoff day follow the same December and same-month or
                    ' next-month choice as the two-cutoff path.
                    Try
                        If StartDate.Month = 12 Then
                            EndDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))

                        ElseIf GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                            Try
                                EndDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                            Catch ex As Exception
                                nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month)
                                EndDate = New Date(StartDate.Year, StartDate.Month, nDateLastDay)
                            End Try
                        Else
                            EndDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                        End If
                    Catch ex As Exception
                        nDateLastDay = Date.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                        EndDate = New Date(StartDate.Year, StartDate.Month + 1, nDateLastDay)
                    End Try
                End If
            End If

            ' Two-cutoff schedule: i becomes the number of days the row covers, and it drives both
            ' the interest and nDay.
            If ds.Tables("PeriodDate").Rows.Count > 1 Then
                i = 0
                ' Comparing a Date with Nothing tests for its default value. With no pending
                ' payment, or one dated after this due date, the regular row is built; otherwise
                ' the pending payment replaces it.
                If tmpPayDate_obj = Nothing Or tmpPayDate_obj.Date > EndDate.Date Then
                    ' dDateOLD equals StartDate only from the second pass on, since it starts at
                    ' the Date default. Later periods count from the previous due date (carabao)
                    ' or from StartDate moved by the gap between the two cutoff days: Day29 = 15,
                    ' Day30 = 30, StartDate 1 Mar and due 30 Mar give 16 Mar to 30 Mar, 14 days.
                    If dDateOLD = StartDate.Date And Not ckFirstRow Then
                        If Module1.ChkCust = "carabao" Then
                            i = DateDiff(DateInterval.Day, dDateOLD_, EndDate.Date)
                        Else
                            i = DateDiff(DateInterval.Day, StartDate.Date.AddDays(Day30 - Day29), EndDate.Date)
                        End If
                        dr("PayDate") = EndDate
                        dr("StatusPayPeriod") = False
                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True
                        End If
                        dDateOLD = StartDate.Date
                    ElseIf dDateOLD_OLD = StartDate.Date Then
                        i = DateDiff(DateInterval.Day, CDate(GridEX_Laon.GetValue("PayDate")), EndDate.Date)
                        dr("PayDate") = EndDate
                        dr("StatusPayPeriod") = False
                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True
                        End If
                        dDateOLD = StartDate.Date
                    Else
                        i = DateDiff(DateInterval.Day, StartDate.Date, EndDate.Date)
                        dr("PayDate") = EndDate
                        dr("StatusPayPeriod") = False
                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True
                        End If
                        dDateOLD = StartDate.Date
                    End If
                    ' Keep this pass's dates so the next pass can choose its day-count base.
                    dDateOLD_OLD = StartDate.Date
                    dDateOLD_ = EndDate.Date
                Else
                    ' Pending payment: days run to its date, and its amount becomes both the
                    ' remaining Loan and this row's principal. The tmp fields are then reset so
                    ' only one row uses it.
                    i = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)
                    Loan = tmpPayValue_obj
                    RequestLoan = tmpPayValue_obj
                    ' Format "s" stores the sortable date-time text of the pending date.
                    dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                    dr("StatusPayPeriod") = tmpPayType_obj
                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If
                    tmpPayDate_obj = Nothing
                    tmpPayType_obj = False
                    tmpPayValue_obj = 0
                    tmpRemark_obj = ""
                End If

                ' veltatia with CalPMT charges interest on the whole NudLoanRequest for i days at
                ' the NudCharge yearly percentage, over 366 days in a leap year of StartDate, else
                ' 365. For example, 100000 at 12 for 30 days in a common year gives 986.30. Other
                ' rules call calInterestDay with the remaining Loan and use the InterestDay it
                ' leaves.
                If Module1.ChkCust = "veltatia" And CalPMT.Checked Then
                    If Date.IsLeapYear(StartDate.Date.Year) Then
                        InterestDay = Format((Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 * i) / 366, "#.00")
                    Else
                        InterestDay = Format((Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 * i) / 365, "#.00")
                    End If

                Else
                    calInterestDay(Loan)
                End If
                ' puma, chkOld and chkInFix keep InterestDay as the charge, and CalPMT keeps it at
                ' two decimals. Otherwise InterestDay is a daily amount times i, rounded by
                ' ckRound with cboLoan's value: 12.5 a day over 14 days gives ckRound(175, ...).
                If Module1.ChkCust = "puma" Then
                    dr("PayCharge") = InterestDay
                Else
                    If chkOld.Checked Then
                        dr("PayCharge") = InterestDay
                    Else
                        If chkInFix.Checked Then
                            dr("PayCharge") = InterestDay
                        Else
                            If Module1.ChkCust = "veltatia" And CalPMT.Checked Then
                                dr("PayCharge") = Format(InterestDay, "#.00")
                            ElseIf CalPMT.Checked Then
                                dr("PayCharge") = Format(InterestDay, "#.00")
                            Else
                                dr("PayCharge") = ModulClass.ckRound(InterestDay * i, CType(cboLoan.Value, String))
                            End If
                        End If
                    End If
                End If
                dr("nDay") = i
                dr("Remark") = ""
                ' When this row brings GridEX_Laon to the NudPM count, it takes all remaining
                ' principal. Otherwise a full installment is paid and the rest carried over: Loan
                ' 10000 with RequestLoan 3000 gives PayLoan 3000, PayRemain 7000, and Loan 7000
                ' for the next row.
                If GridEX_Laon.RowCount + 1 = Val(NudPM.Text) Then RequestLoan = Loan
                If RequestLoan >= Loan Then
                    dr("PayLoan") = Loan
                    dr("PayRemain") = 0
                    ' PayAmount is the principal plus the same charge the rule put in PayCharge.
                    If Module1.ChkCust = "puma" Then
                        dr("PayAmount") = Loan + InterestDay
                    Else
                        If chkOld.Checked Then
                            dr("PayAmount") = Loan + InterestDay
                        ElseIf chkInFix.Checked Then
                            dr("PayAmount") = Loan + InterestDay
                        Else
                            dr("PayAmount") = Loan + ModulClass.ckRound(InterestDay * i, CType(cboLoan.Value, String))
                        End If
                    End If
                Else
                    dr("PayLoan") = RequestLoan
                    dr("PayRemain") = Loan - RequestLoan
                    If Module1.ChkCust = "puma" Then
                        dr("PayAmount") = RequestLoan + InterestDay
                    Else
                        If chkOld.Checked Then
                            dr("PayAmount") = RequestLoan + InterestDay
                        Else
                            If chkInFix.Checked Then
                                dr("PayAmount") = RequestLoan + InterestDay
                            Else
                                dr("PayAmount") = RequestLoan + ModulClass.ckRound(InterestDay * i, CType(cboLoan.Value, String))
                            End If

                        End If
                    End If
                End If
                ' The person loan id comes from the first PersonLoan row, so that table must hold
                ' a row; LUP stamps the row with the current time.
                Str = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                dr("PersonLoan_ID") = Str
                dr("LUP") = Now
                ' Reduce the balance carried into the next pass.
                Loan -= RequestLoan
                '------------- ReCheck --------------
                ds.Tables("LoanDetail").Rows.Add(dr)
                GridEX1.MoveNext()
            Else
                ' Single-cutoff schedule: cDays plays the role of i above, counted from StartDate
                ' to the due date or to the pending payment date.
                cDays = 0
                If tmpPayDate_obj = Nothing Or tmpPayDate_obj.Date > EndDate.Date Then
                    cDays = DateDiff(DateInterval.Day, StartDate.Date, EndDate.Date)
                    dr("PayDate") = EndDate
                    dr("StatusPayPeriod") = False
                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If
                Else
                    ' In the Other mode with ChkShift rows, a pending payment dated exactly on
                    ' this due date keeps the due date for the day count. Unlike the other
                    ' branches, it leaves the tmp fields set, so ShiftExit can be raised below.
                    If ModulClass.ChkForm = "Other" Then
                        If ds_.Tables("ChkShift").Rows.Count <> 0 And tmpPayDate_obj.Date >= EndDate.Date Then
                            cDays = DateDiff(DateInterval.Day, StartDate.Date, EndDate.Date)
                            Loan = tmpPayValue_obj
                            RequestLoan = tmpPayValue_obj
                            dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                            dr("StatusPayPeriod") = tmpPayType_obj
                            If tmpPayType_obj = False Then
                                dr("StatusPayComplete") = False
                            Else
                                dr("StatusPayComplete") = True
                            End If
                        Else
                            ' A pending payment before the due date shortens the period to its
                            ' date and replaces Loan and the installment with its amount. It is
                            ' then cleared.
                            cDays = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)
                            Loan = tmpPayValue_obj
                            RequestLoan = tmpPayValue_obj
                            dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                            dr("StatusPayPeriod") = tmpPayType_obj
                            If tmpPayType_obj = False Then
                                dr("StatusPayComplete") = False
                            Else
                                dr("StatusPayComplete") = True
                            End If
                            tmpPayDate_obj = Nothing
                            tmpPayType_obj = False
                            tmpPayValue_obj = 0
                            tmpRemark_obj = ""
                        End If
                    Else
                        cDays = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)
                        Loan = tmpPayValue_obj
                        RequestLoan = tmpPayValue_obj
                        dr("PayDate") = tmpPayDate_obj.Date.ToString("s")
                        dr("StatusPayPeriod") = tmpPayType_obj
                        If tmpPayType_obj = False Then
                            dr("StatusPayComplete") = False
                        Else
                            dr("StatusPayComplete") = True
                        End If
                        tmpPayDate_obj = Nothing
                        tmpPayType_obj = False
                        tmpPayValue_obj = 0
                        tmpRemark_obj = ""
                    End If
                End If

                ' Same interest rule as the two-cutoff path, with cDays as the day count.
                If Module1.ChkCust = "veltatia" And CalPMT.Checked Then
                    If Date.IsLeapYear(StartDate.Date.Year) Then
                        InterestDay = Format((Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 * cDays) / 366, "#.00")
                    Else
                        InterestDay = Format((Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 * cDays) / 365, "#.00")
                    End If
                Else
                    calInterestDay(Loan)
                End If
                ' The charge is chosen as above, except that CalPMT without veltatia still gets
                ' the ckRound daily charge here; the CalPMT branch below overwrites it.
                If Module1.ChkCust = "puma" Then
                    dr("PayCharge") = InterestDay
                Else
                    If chkOld.Checked Then
                        dr("PayCharge") = InterestDay
                    Else
                        If chkInFix.Checked Then
                            dr("PayCharge") = InterestDay
                        Else
                            If Module1.ChkCust = "veltatia" And CalPMT.Checked Then
                                dr("PayCharge") = Format(InterestDay, "#.00")
                            Else
                                dr("PayCharge") = ModulClass.ckRound(InterestDay * cDays, CType(cboLoan.Value, String))
                            End If
                        End If
                    End If
                End If
                dr("nDay") = cDays
                dr("Remark") = ""
                ' On the last period the remaining principal becomes the installment only without
                ' CalPMT. With CalPMT the fixed installment stays, and the Loan < RequestLoan test
                ' below closes the loan.
                If GridEX_Laon.RowCount + 1 = Val(NudPM.Text) Then
                    If CalPMT.Checked Then
                    Else
                        RequestLoan = Loan
                    End If
                End If
                ' Without CalPMT, a remaining Loan not above the installment is paid off in full
                ' with PayRemain 0.
                If RequestLoan >= Loan And CalPMT.Checked = False Then
                    dr("PayLoan") = Loan
                    dr("PayRemain") = 0
                    If Module1.ChkCust = "puma" Then
                        dr("PayAmount") = Loan + InterestDay
                    Else
                        If chkOld.Checked Then
                            dr("PayAmount") = Loan + InterestDay
                        ElseIf chkInFix.Checked Then
                            dr("PayAmount") = Loan + InterestDay
                        Else
                            If CalPMT.Checked Then
                                dr("PayRemain") = Format(Loan, "#.00") - Format(dr("PayAmount"), "#.00")
                                InterestDay = Format(((dr("PayRemain") * NudCharge.Text) / 100) / NudLoanPeriod.Value, "#.00")
                                dr("PayAmount") = Format(Convert.ToDouble(NudLoanMoney.Value) - InterestDay, "#.00")
                                dr("PayCharge") = Format(InterestDay, "#.00")
                            Else
                                dr("PayAmount") = Loan + ModulClass.ckRound(InterestDay * cDays, CType(cboLoan.Value, String))
                            End If
                        End If
                    End If
                Else
                    '----- ChangPayLoan -----
                    dr("PayLoan") = RequestLoan
                    ' With CalPMT, PayRemain first holds the balance before this payment, rounded
                    ' to two decimals; the amortisation below and the balance roll-forward after
                    ' this block rely on it.
                    If CalPMT.Checked Then
                        dr("PayRemain") = Format(Loan, "#.00")
                    Else
                        dr("PayRemain") = Loan - RequestLoan
                    End If
                    If Module1.ChkCust = "puma" Then
                        dr("PayAmount") = RequestLoan + InterestDay
                    Else
                        If chkOld.Checked Then
                            dr("PayAmount") = RequestLoan + InterestDay
                        Else
                            If chkInFix.Checked Then
                                dr("PayAmount") = RequestLoan + InterestDay
                            Else
                                ' veltatia with CalPMT charges interest on the balance PayRemain
                                ' for the actual cDays: 10000 at 12 over 31 days in a common year
                                ' gives 101.92.
                                If Module1.ChkCust = "veltatia" And CalPMT.Checked Then
                                    If ckFirstRow Then
                                        dr("PayRemain") = Format(Loan, "#.00")
                                    Else
                                        dr("PayRemain") = Format(dr("PayRemain"), "#.00")
                                    End If

                                    ' This is the same final-row rule, but the interest is on
                                    ' actual days / 365 or 366 for veltatia.
                                    If Loan < RequestLoan Then
                                        If Date.IsLeapYear(StartDate.Date.Year) Then
                                            InterestDay = Format((((dr("PayRemain") * NudCharge.Text) / 100) * cDays) / 366, "#.00")
                                        Else
                                            InterestDay = Format((((dr("PayRemain") * NudCharge.Text) / 100) * cDays) / 365, "#.00")
                                        End If

                                        dr("PayLoan") = Format(dr("PayRemain") + InterestDay, "#.00")
                                        dr("PayAmount") = Format(dr("PayLoan") - InterestDay, "#.00")
                                        dr("PayCharge") = Format(InterestDay, "#.00")
                                    Else
                                        ' Regular period: PayAmount is the principal part, the
                                        ' fixed NudLoanMoney installment minus the interest.
                                        If Date.IsLeapYear(StartDate.Date.Year) Then
                                            InterestDay = Format((((dr("PayRemain") * NudCharge.Text) / 100) * cDays) / 366, "#.00")
                                        Else
                                            InterestDay = Format((((dr("PayRemain") * NudCharge.Text) / 100) * cDays) / 365, "#.00")
                                        End If
                                        dr("PayAmount") = Format(Convert.ToDouble(NudLoanMoney.Value) - InterestDay, "#.00")
                                        dr("PayCharge") = Format(InterestDay, "#.00")
                                    End If
                                Else
                                    ' Other CalPMT rule: interest is the balance times NudCharge
                                    ' percent divided by NudLoanPeriod, and the principal part is
                                    ' the installment minus that interest. For example, balance
                                    ' 10000, rate 12 and 12 periods give 100 interest, so an
                                    ' installment of 900 leaves PayAmount 800.
                                    If CalPMT.Checked Then
                                        If ckFirstRow Then
                                            dr("PayRemain") = Format(Loan, "#.00")
                                        Else
                                            dr("PayRemain") = Format(dr("PayRemain"), "#.00")
                                        End If
                                        ' Final row: a balance of 500 gives interest 5, PayLoan
                                        ' 505 and PayAmount 500, which brings the balance to 0
                                        ' once it is rolled forward.
                                        If Loan < RequestLoan Then
                                            InterestDay = Format(((dr("PayRemain") * NudCharge.Text) / 100) / NudLoanPeriod.Value, "#.00")
                                            dr("PayLoan") = Format(dr("PayRemain") + InterestDay, "#.00")
                                            dr("PayAmount") = Format(dr("PayLoan") - InterestDay, "#.00")
                                            dr("PayCharge") = Format(InterestDay, "#.00")
                                        Else
                                            InterestDay = Format(((dr("PayRemain") * NudCharge.Text) / 100) / NudLoanPeriod.Value, "#.00")
                                            dr("PayAmount") = Format(Convert.ToDouble(NudLoanMoney.Value) - InterestDay, "#.00")
                                            dr("PayCharge") = Format(InterestDay, "#.00")
                                        End If
                                    Else
                                        ' Without CalPMT the row pays the installment plus the
                                        ' ckRound daily charge over cDays.
                                        dr("PayAmount") = RequestLoan + ModulClass.ckRound(InterestDay * cDays, CType(cboLoan.Value, String))
                                    End If


                                End If
                            End If

                        End If
                    End If
                End If

                ' In the Other mode with ChkShift rows, a row is added to LoanDetail only when
                ' ChkShift_All holds an entry with the same PayDate, found through a
                ' DataTable.Select filter built from the PayDate text.
                If ModulClass.ChkForm = "Other" Then
                    If ds_.Tables("ChkShift").Rows.Count <> 0 Then
                        Str = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                        Dim aDR() As DataRow = ds_.Tables("ChkShift_All").Select(" PayDate = '" & dr("PayDate") & "'")
                        If aDR.Length <> 0 Then
                            ' A matched entry whose amount, charge and remain are all zero zeroes
                            ' this row too.
                            If aDR(0)("PayAmount") = 0 And aDR(0)("Paycharge") = 0 And aDR(0)("PayRemain") = 0 Then
                                dr("PayCharge") = 0
                                dr("Remark") = ""
                                dr("PayLoan") = 0
                                dr("PayRemain") = 0
                                dr("PayAmount") = 0
                            Else
                                ' When amount, charge and remain all differ, the ChkShift_All
                                ' values replace the computed ones; with CalPMT and any of them
                                ' equal, the balance is rolled forward instead.
                                If aDR(0)("PayAmount") <> dr("PayAmount") And aDR(0)("Paycharge") <> dr("PayCharge") And aDR(0)("PayRemain") <> dr("PayRemain") Then
                                    dr("PayCharge") = aDR(0)("Paycharge")
                                    dr("Remark") = ""
                                    dr("PayLoan") = aDR(0)("PayLoan")
                                    dr("PayRemain") = aDR(0)("PayRemain")
                                    dr("PayAmount") = aDR(0)("PayAmount")
                                ElseIf CalPMT.Checked Then
                                    Loan = Format(dr("PayRemain") - dr("PayAmount"), "#.00")
                                    dr("PayRemain") = Format(Loan, "#.00")
                                End If
                            End If
                            dr("PersonLoan_ID") = Str
                            dr("LUP") = Now
                            ds.Tables("LoanDetail").Rows.Add(dr)
                            ' ShiftExit is True only when the pending date was kept by the
                            ' equality case above and matches this row's PayDate.
                            If dr("PayDate") = tmpPayDate_obj Then
                                ShiftExit = True
                            Else
                                ShiftExit = False
                            End If
                        End If
                    Else
                        ' Without ChkShift rows the row is always added. With CalPMT the next
                        ' balance is the balance minus the principal part, e.g. 10000 − 800 =
                        ' 9200, which also becomes this row's PayRemain; otherwise the installment
                        ' is subtracted.
                        Str = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                        dr("PersonLoan_ID") = Str
                        dr("LUP") = Now
                        If CalPMT.Checked Then
                            Loan = Format(dr("PayRemain") - dr("PayAmount"), "#.00")
                            dr("PayRemain") = Format(Loan, "#.00")
                        Else
                            Loan -= RequestLoan
                        End If
                        ds.Tables("LoanDetail").Rows.Add(dr)
                    End If
                Else
                    ' Same balance roll-forward and row add for forms outside the Other mode.
                    Str = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                    dr("PersonLoan_ID") = Str
                    dr("LUP") = Now
                    If CalPMT.Checked Then
                        Loan = Format(dr("PayRemain") - dr("PayAmount"), "#.00")
                        dr("PayRemain") = Format(Loan, "#.00")
                    Else
                        Loan -= RequestLoan
                    End If
                    ds.Tables("LoanDetail").Rows.Add(dr)
                End If

                ' Move to the next cutoff day for the following pass.
                GridEX1.MoveNext()
            End If
        Next


    End Sub

#End Region

End Class
