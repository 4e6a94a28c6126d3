' Rounds a money amount by configured digit bands, totals one person's fixed allowance amounts,
' and splits a number into whole and fractional parts. RoundPFSelmedor reads band tables on
' C_Salary, and the customer code ChkCust decides whether the last one or the last two digits are
' banded. Option Compare Text makes the ChkCust = "bct" tests case-insensitive. GetAllowFix_SP
' fills the shared dsAllowFix_SP through daAllowFix_SP, using the shared sqlStr and
' C_Salary.V_PersonID. SplitDouble returns its parts in a SplitDoubleClass.
Option Compare Text
Partial Public Class C_ProcessSalary
    Public Function RoundPFSelmedor(ByVal RMoney As Double, ByVal RType As String)
        Dim SumRound As Double
        Dim X As Double
        Dim y As Integer
        ' Only a type equal to slot 7's type selects y = 7. Any other type leaves y at 0, so slot
        ' 0 of every C_Salary table then decides the rounding.
        Select Case RType
            Case C_Salary.V_RoundPFISUZUType(7)
                y = 7
        End Select
        If C_Salary.V_RoundPFISUZUChk(y) Then
            If ChkCust = "bct" Then
                If CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 5 Or CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 0 Then
                    If CInt(RMoney).ToString().IndexOf(".") > -1 Then
                        RMoney = RMoney + 1
                    Else
                        ' A non-whole amount whose rounded integer ends in 0 or 5 goes up to the
                        ' next whole number when its two-digit fraction is nonzero. For 25.30,
                        ' CInt gives 25 and the fraction text is "30", so SumRound = 1 and RMoney
                        ' = 26. For 25.004 the text is "00", so RMoney becomes 25.
                        If RMoney <> CInt(RMoney) And (CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 0 Or CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 5) Then
                            SumRound = Val(Format((RMoney - Int(RMoney)) * 100, "00"))
                            If (SumRound / 100) <> 0 Then
                                SumRound = 1
                            End If
                            RMoney = Int(RMoney) + SumRound
                        End If
                    End If
                Else
                    If RMoney <> CInt(RMoney) And (CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 0 Or CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 5) Then
                        SumRound = Val(Format((RMoney - Int(RMoney)) * 100, "00"))
                        If (SumRound / 100) <> 0 Then
                            SumRound = 1
                        End If
                        RMoney = Int(RMoney) + SumRound
                    End If
                End If
            Else

                ' This is the same step as the one above, but it runs only when the rounded
                ' integer ends in 0.
                If RMoney <> CInt(RMoney) And CInt(RMoney).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1) = 0 Then
                    SumRound = Val(Format((RMoney - Int(RMoney)) * 100, "00"))
                    If (SumRound / 100) <> 0 Then
                        SumRound = 1
                    End If
                    RMoney = Int(RMoney) + SumRound
                End If
            End If
            ' A rounded amount of zero skips banding and keeps its current value.
            If CInt(RMoney) <> 0 Then
                If ChkCust = "bct" Then
                    X = (CInt(RMoney)).ToString().Substring(CInt(RMoney).ToString().Length - 1, 1)
                Else
                    ' Padding makes 7 read as "07", so the bands always see two digits.
                    X = (CInt(RMoney)).ToString().PadLeft(2, "0"c).Substring(CInt(RMoney).ToString().PadLeft(2, "0"c).Length - 2, 2)
                End If

                ' The ten From/To ranges are tried in order, and the first match replaces X with
                ' its P value. With no match, X keeps the extracted digits.
                If X >= C_Salary.V_RoundPFISUZUF1(y) And X <= C_Salary.V_RoundPFISUZUT1(y) Then
                    X = C_Salary.V_RoundPFISUZUP1(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF2(y) And X <= C_Salary.V_RoundPFISUZUT2(y) Then
                    X = C_Salary.V_RoundPFISUZUP2(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF3(y) And X <= C_Salary.V_RoundPFISUZUT3(y) Then
                    X = C_Salary.V_RoundPFISUZUP3(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF4(y) And X <= C_Salary.V_RoundPFISUZUT4(y) Then
                    X = C_Salary.V_RoundPFISUZUP4(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF5(y) And X <= C_Salary.V_RoundPFISUZUT5(y) Then
                    X = C_Salary.V_RoundPFISUZUP5(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF6(y) And X <= C_Salary.V_RoundPFISUZUT6(y) Then
                    X = C_Salary.V_RoundPFISUZUP6(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF7(y) And X <= C_Salary.V_RoundPFISUZUT7(y) Then
                    X = C_Salary.V_RoundPFISUZUP7(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF8(y) And X <= C_Salary.V_RoundPFISUZUT8(y) Then
                    X = C_Salary.V_RoundPFISUZUP8(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF9(y) And X <= C_Salary.V_RoundPFISUZUT9(y) Then
                    X = C_Salary.V_RoundPFISUZUP9(y)
                ElseIf X >= C_Salary.V_RoundPFISUZUF10(y) And X <= C_Salary.V_RoundPFISUZUT10(y) Then
                    X = C_Salary.V_RoundPFISUZUP10(y)
                End If
                If ChkCust = "bct" Then
                    ' The digits come from CInt, which rounds, but the base comes from Int, which
                    ' truncates. For 1237.6, X is taken from 1238 and the base from 1237.
                    RMoney = X + Math.Floor(Int(RMoney) / 10) * 10
                Else

                    ' If a band maps 26 to 50 onto 50, then 1237 gives X = 37 and becomes 50 +
                    ' 1200 = 1250.
                    RMoney = X + Math.Floor(Int(RMoney) / 100) * 100
                End If

            End If
        Else
            ' When rounding is off for the slot, the amount is only cut to two decimals through
            ' its text form.
            RMoney = Format(RMoney, "#.00")
        End If
        Return RMoney
    End Function
    ''' <summary>
    ''' Totals AmountMoney times PeriodTotal over the person's fixed amounts whose income has
    ''' IncomeOT = 1, and returns the sum through the ByRef argument.
    ''' </summary>
    Private Sub GetAllowFix_SP(ByRef SumAllowFix_SPOT As Double)
        ' A failed Clear is ignored, so a call made before the AllowFix_SP table exists still goes
        ' on.
        Try
            dsAllowFix_SP.Tables("AllowFix_SP").Clear()
        Catch ex As Exception
        End Try

        ' The query is built only when CkPeriodSP is 1. Otherwise the text sqlStr already holds is
        ' the one that runs.
        If CkPeriodSP = 1 Then
            sqlStr = "select * from PRT_AmountFix LEFT OUTER JOIN    PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto  where  PersonID= " & C_Salary.V_PersonID & " and ( PeriodTotal <> 0  or  PeriodTotal = null) and PR_ConfigIncome.IncomeOT = 1 "
        End If
        daAllowFix_SP.GetDataset(dsAllowFix_SP, sqlStr, "AllowFix_SP")
        ' The total starts at zero, so no rows yield 0.
        SumAllowFix_SPOT = 0
        If dsAllowFix_SP.Tables("AllowFix_SP").Rows.Count <> 0 Then
            For Each R2 As DataRow In dsAllowFix_SP.Tables("AllowFix_SP").Rows

                SumAllowFix_SPOT = SumAllowFix_SPOT + (R2("AmountMoney") * R2("PeriodTotal"))
            Next
        End If
    End Sub


    Public Function SplitDouble(ByVal x As Double) As SplitDoubleClass

        ' The dot position comes from the four-decimal form. For 12.75 the text ".7500" gives D2 =
        ' 0.75 and D1 = 12. A whole 12 leaves the tail ".0000", so D2 = 0.
        Dim D2 As Double = Val(x.ToString("0.0000").Substring(x.ToString("0.0000").IndexOf(".")))
        ' Conversion to Integer rounds, which absorbs D2's four-decimal rounding. For 12.34567, D2
        ' = 0.3457 and x - D2 = 11.99997, which is stored as 12.
        Dim D1 As Integer = x - D2

        Dim ret As New SplitDoubleClass
        ret.D1 = D1
        ret.D2 = D2
        Return ret

    End Function
End Class
Public Class _Config
    Public _dTAllow As DataTable
    Public _dTExp As DataTable
End Class

''' <summary>
''' Carries SplitDouble's result, with D1 as the whole part and D2 as the fraction read from the
''' four-decimal text.
''' </summary>
Public Class SplitDoubleClass
    Public D1 As Double
    Public D2 As Double
End Class
