' Supports per-person salary processing in three ways: finding whether an income code's amount was
' overridden after processing, checking for an earlier normal-period payment in the month, and
' rounding money by configured bands. Check_Temp and Check_TempN both call CheckTemp, which reads
' the preloaded ProIncome table and refreshes dsAmount with a PRT_Amount query keyed by the
' current C_Salary period, month, year and person. When CK_File is set, Check_Temp also writes a
' trace through File_WriteLine. RoundM, RoundM_SSF and IncomeRound replace the fractional part of
' an amount with values from configured ranges.
Option Compare Text

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' The trace label comes from the LoadAllow row for the code if one exists; A21 and A22 get
    ''' fixed labels and any other code gets a fallback label. ChkIncome is used only in the trace
    ''' line, and ChkIncome_Temp is left as the caller passed it unless CheckTemp finds an override.
    ''' </summary>
    Private Sub Check_Temp(ByVal ChkSSF As String, ByVal ChkIncome As Double, ByRef ChkIncome_Temp As Double)
        If CK_File = True Then
            Dim draloadAllow As DataRow() = dsLoadAllow.Tables("LoadAllow").Select("IncomeAuto='" & ChkSSF & "'")
            If draloadAllow.Length <> 0 Then
                chkString = "" & draloadAllow(0).Item("IncomeAuto") & "  " & draloadAllow(0).Item("IncomeNameT") & ""
            Else
                If ChkSSF = "A21" Then
                    chkString = ChkSSF & " ประกันสังคมบริษัทจ่ายให้ "
                Else
                    If ChkSSF = "A22" Then
                        chkString = ChkSSF & " กองทุนสำรองเลี้ยงชีพบริษัทจ่ายให้ "
                    Else
                        chkString = ChkSSF & " ไม่พบการตั้งค่าชื่อรายการได้/รายการหัก  "
                    End If

                End If
            End If
            chkString = chkString & " = " & ChkIncome
            File_WriteLine(chkString)

        End If


        Dim Amt As Double
        Dim chkdra As Integer

        ' CheckTemp always assigns both Amt and chkdra, so their initial values do not matter.
        CheckTemp(ChkSSF, Amt, chkdra)

        ' The row count is tested as well as the amount, so an override row holding 0 still
        ' replaces the temp value with 0.
        If Amt <> 0.0 Or chkdra <> 0 Then
            ChkIncome_Temp = Amt


            If CK_File = True Then
                chkString = "มีการแก้ไขหลังการประมวลผลเป็น =  " & ChkIncome_Temp
                File_WriteLine(chkString)

            End If
        End If

        If CK_File = True Then
            chkString = " -------------------"
            File_WriteLine(chkString)

        End If
    End Sub

    ''' <summary>
    ''' Does the same lookup as Check_Temp without tracing; ChkEdit is set to "yes" or "no" so the
    ''' caller knows whether ChkIncome_Temp was replaced.
    ''' </summary>
    Private Sub Check_TempN(ByVal ChkSSF As String, ByVal ChkIncome As Double, ByRef ChkIncome_Temp As Double, ByRef ChkEdit As String)
        Dim Amt As Double
        Dim chkdra As Integer

        CheckTemp(ChkSSF, Amt, chkdra)

        If Amt <> 0.0 Or chkdra <> 0 Then
            ChkIncome_Temp = Amt
            ChkEdit = "yes"
        Else
            ChkEdit = "no"
        End If
    End Sub

    ''' <summary>
    ''' chkdraProIncome receives the number of ProIncome rows for the code, and AmountTotal receives
    ''' Val of the first row's Amount, or 0 when there is none. Appending "" turns a DBNull Amount
    ''' into an empty string, which Val reads as 0.
    ''' </summary>
    Private Sub CheckTemp(ByVal IncomeAuto As Object, ByRef AmountTotal As Object, ByRef chkdraProIncome As Object)
        Dim draProIncome As DataRow()
        Dim dra As DataRow()

        draProIncome = dsProIncome.Tables("ProIncome").Select("IncomeAuto='" & IncomeAuto & "'")

        ' Any exception from clearing is swallowed, so the query below still runs.
        Try
            dsAmount.Clear()
        Catch ex As Exception

        End Try

        ' Period and month are trimmed and left-padded to two digits, so period "1" is matched as
        ' "01". The join to PR_ConfigIncome limits rows to the current CompanyID.
        sqlStr = "select  PRT_Amount.PersonID, PRT_Amount.AmountPeriod, PRT_Amount.AmountMonth,PRT_Amount.AmountYear," _
        & " PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PR_ConfigIncome.IncomeType" _
        & " from PRT_Amount INNER JOIN" _
        & " PR_ConfigIncome ON" _
        & " PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
        & " where AmountPeriod = '" & Trim(C_Salary.V_Period).PadLeft(2, "0"c) & "' and AmountMonth='" & Trim(C_Salary.V_Month).PadLeft(2, "0"c) _
        & "' and AmountYear='" & C_Salary.V_Year & "' and PRT_Amount.IncomeAuto='" & IncomeAuto & "'  and PersonID='" & C_Salary.V_PersonID & "'" _
        & "  and PR_ConfigIncome.ID_Company = " & CompanyID & "   "
        daAmount.GetDataset(dsAmount, sqlStr, "Amount")
        chkdraProIncome = draProIncome.Length
        If draProIncome.Length > 0 Then
            If draProIncome(0).Item("IncomeAuto") = "A1" Then
                AmountTotal = Val(draProIncome(0).Item("Amount") & "")
            Else
                dra = dsAmount.Tables("Amount").Select("IncomeAuto='" & IncomeAuto & "'")
                AmountTotal = Val(draProIncome(0).Item("Amount") & "")

            End If
        Else
            AmountTotal = 0

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the person has an A0 payment in the same year and month (YM) but a
    ''' different period from YMP, with a period text-compared below '11', and the first returned
    ''' row's Amount is positive. Rows beyond the first are not looked at.
    ''' </summary>
    Public Function CkPeriodNormal() As Boolean
        Dim CK As Boolean = False
        sqlStr = " select *  from prt_payment where " _
                & " Payyear + paymonth +  PAyperiod   <> '" & YMP & "' " _
                & " and PayYear + Paymonth = '" & YM & "' " _
                & " and Personid =  " & C_Salary.V_PersonID & "" _
                & " and IncomeAuto = 'A0' and PayPeriod < '11' "
        Try
            ' Clearing sits in a Try because the CkNormal table does not exist before the first
            ' query creates it, so the indexer yields Nothing and Clear throws.
            ds.Tables("CkNormal").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "CkNormal")
        If ds.Tables("CkNormal").Rows.Count = 0 Then
            CK = False
        Else
            If ds.Tables("CkNormal").Rows(0).Item("Amount") > 0 Then
                CK = True
            Else
                CK = False
            End If

        End If

        Return CK
    End Function

    ''' <summary>
    ''' Every write sets IsError to True, so any trace line flags the run. W1 must already be open.
    ''' </summary>
    Public Sub File_WriteLine(ByVal txt_WriteLine As String)
        IsError = True
        W1.WriteLine(txt_WriteLine)
    End Sub

    ''' <summary>
    ''' RType is matched against V_RoundType(1) to (15) to pick RN. If nothing matches, RN stays 0
    ''' and the index-0 settings are used. With rounding off, the amount is only formatted to two
    ''' decimals.
    ''' </summary>
    Function RoundM(ByVal RMoney As Double, ByVal RType As String)
        Dim i, RM, R1 As Double
        Dim RN As Integer
        Select Case RType
            Case C_Salary.V_RoundType(1)
                RN = 1
            Case C_Salary.V_RoundType(2)
                RN = 2
            Case C_Salary.V_RoundType(3)
                RN = 3
            Case C_Salary.V_RoundType(4)
                RN = 4
            Case C_Salary.V_RoundType(5)
                RN = 5
            Case C_Salary.V_RoundType(6)
                RN = 6
            Case C_Salary.V_RoundType(7)
                RN = 7
            Case C_Salary.V_RoundType(8)
                RN = 8
            Case C_Salary.V_RoundType(9)
                RN = 9
            Case C_Salary.V_RoundType(10)
                RN = 10
            Case C_Salary.V_RoundType(11)
                RN = 11
            Case C_Salary.V_RoundType(12)
                RN = 12
            Case C_Salary.V_RoundType(13)
                RN = 13
            Case C_Salary.V_RoundType(14)
                RN = 14
            Case C_Salary.V_RoundType(15)
                RN = 15
        End Select
        If C_Salary.V_RoundChk(RN) = True Then
            i = Int(RMoney)
            ' Int floors, so the cents are taken from a non-negative fraction even for negative
            ' amounts: -1.25 gives Int -2 and cents 75.
            R1 = Val(Format(((RMoney - Int(RMoney)) * 100), "00"))

            ' The first of the five From–To ranges that holds the cents wins, and its P value
            ' replaces them. For example, 123.47 with a 26–50 range mapping to 50 gives 123.50.
            If R1 >= C_Salary.V_RoundF1(RN) And R1 <= C_Salary.V_RoundT1(RN) Then
                R1 = C_Salary.V_RoundP1(RN)
            ElseIf R1 >= C_Salary.V_RoundF2(RN) And R1 <= C_Salary.V_RoundT2(RN) Then
                R1 = C_Salary.V_RoundP2(RN)
            ElseIf R1 >= C_Salary.V_RoundF3(RN) And R1 <= C_Salary.V_RoundT3(RN) Then
                R1 = C_Salary.V_RoundP3(RN)
            ElseIf R1 >= C_Salary.V_RoundF4(RN) And R1 <= C_Salary.V_RoundT4(RN) Then
                R1 = C_Salary.V_RoundP4(RN)
            ElseIf R1 >= C_Salary.V_RoundF5(RN) And R1 <= C_Salary.V_RoundT5(RN) Then
                R1 = C_Salary.V_RoundP5(RN)
            End If
            ' A replacement of 100 or more carries into the whole part, so a P of 100 turns 123.47
            ' into 124.00.
            If R1 >= 100 Then
                i = i + 1
                R1 = R1 - 100
            End If
            RMoney = i + (R1 / 100)
        Else
            RMoney = Format(RMoney, "#.00")
        End If
        Return RMoney
    End Function
    ''' <summary>
    ''' Works like RoundM, except the amount is first formatted to two decimals before the cents are
    ''' taken, so 10.456 yields cents 46.
    ''' </summary>
    Function RoundM_SSF(ByVal RMoney As Double, ByVal RType As String)
        Dim i, RM, R1 As Double
        Dim RN As Integer
        Select Case RType
            Case C_Salary.V_RoundType(1)
                RN = 1
            Case C_Salary.V_RoundType(2)
                RN = 2
            Case C_Salary.V_RoundType(3)
                RN = 3
            Case C_Salary.V_RoundType(4)
                RN = 4
            Case C_Salary.V_RoundType(5)
                RN = 5
            Case C_Salary.V_RoundType(6)
                RN = 6
            Case C_Salary.V_RoundType(7)
                RN = 7
            Case C_Salary.V_RoundType(8)
                RN = 8
            Case C_Salary.V_RoundType(9)
                RN = 9
            Case C_Salary.V_RoundType(10)
                RN = 10
            Case C_Salary.V_RoundType(11)
                RN = 11
            Case C_Salary.V_RoundType(12)
                RN = 12
            Case C_Salary.V_RoundType(13)
                RN = 13
            Case C_Salary.V_RoundType(14)
                RN = 14
            Case C_Salary.V_RoundType(15)
                RN = 15
        End Select
        If C_Salary.V_RoundChk(RN) = True Then
            i = Int(RMoney)
            R1 = Val(Format(((CDbl(Format(RMoney, "0.00")) - Int(RMoney)) * 100), "00"))
            If R1 >= C_Salary.V_RoundF1(RN) And R1 <= C_Salary.V_RoundT1(RN) Then
                R1 = C_Salary.V_RoundP1(RN)
            ElseIf R1 >= C_Salary.V_RoundF2(RN) And R1 <= C_Salary.V_RoundT2(RN) Then
                R1 = C_Salary.V_RoundP2(RN)
            ElseIf R1 >= C_Salary.V_RoundF3(RN) And R1 <= C_Salary.V_RoundT3(RN) Then
                R1 = C_Salary.V_RoundP3(RN)
            ElseIf R1 >= C_Salary.V_RoundF4(RN) And R1 <= C_Salary.V_RoundT4(RN) Then
                R1 = C_Salary.V_RoundP4(RN)
            ElseIf R1 >= C_Salary.V_RoundF5(RN) And R1 <= C_Salary.V_RoundT5(RN) Then
                R1 = C_Salary.V_RoundP5(RN)
            End If
            If R1 >= 100 Then
                i = i + 1
                R1 = R1 - 100
            End If
            RMoney = i + (R1 / 100)
        Else
            RMoney = Format(RMoney, "#.00")
        End If
        Return RMoney
    End Function

    ''' <summary>
    ''' Results come back only through the ByRef moneyRound and Round. For the two listed customer
    ''' codes while processing SSFPay, ranges are looked up under an alternative income code held in
    ''' C_Salary instead of Incomeauto.
    ''' </summary>
    Function IncomeRound(ByVal Incomeauto As String, ByVal Tmpmoney As Double, ByRef moneyRound As Double, ByRef Round As Boolean)
        Dim drIncomeRound As DataRow()
        Dim sp As SplitDoubleClass = SplitDouble(Tmpmoney)

        If (ChkCust = "zenvavio" Or ChkCust = "fenlador") And C_Salary.V_IncomeCode = "SSFPay" Then
            drIncomeRound = dsIncomeRound.Tables("IncomeRound").Select("IncomeAuto='" & C_Salary.V_IncomeAutoZenvavio & "'")
        Else
            drIncomeRound = dsIncomeRound.Tables("IncomeRound").Select("IncomeAuto='" & Incomeauto & "'")
        End If
        ' Round stays False and moneyRound stays unchanged unless a range matches.
        Round = False
        If drIncomeRound.Length <> 0 Then

            For Each dr As DataRow In drIncomeRound
                Dim sp2 As SplitDoubleClass = SplitDouble(sp.D2)
                If (ChkCust = "zenvavio" Or ChkCust = "fenlador") And C_Salary.V_IncomeCode = "SSFPay" Then
                    ' For those customers, D2 is truncated down to two decimals before the
                    ' comparison, so 0.456 is compared as 0.45.
                    sp.D2 = Math.Floor(sp.D2 * 100) / 100
                End If

                ' Blank F or T values read as 0 through Val. The first matching row, in Select
                ' order, sets moneyRound to D1 plus that row's P.
                If sp.D2 >= Val(dr("F") & "") And sp.D2 <= Val(dr("T") & "") Then
                    moneyRound = sp.D1 + dr("P")
                    Round = True
                    Exit For
                End If
            Next
        Else
            Round = False
        End If
    End Function
End Class
