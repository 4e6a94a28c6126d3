' Reports through RoundSP whether an income code's SPR flag in IncomeRound is set, otherwise
' False.
Option Compare Text

Partial Public Class C_ProcessSalary

    Public Sub getChkRoundSP(ByVal incomAutoChkRoundSP As String, ByRef RoundSP As Boolean)

        ' Doubling single quotes keeps the code valid inside the filter's quoted literal.
        Dim dr As DataRow() = dsIncomeRound.Tables("IncomeRound").Select("IncomeAuto='" & Replace(incomAutoChkRoundSP & "", "'", "''") & "'")
        RoundSP = False
        If dr.Length > 0 Then

            ' Only the first match counts; a blank or null SPR gives False.
            If Trim(dr(0)("SPR") & "") = "" Then
                RoundSP = False
            ElseIf dr(0)("SPR") = True Then
                RoundSP = True
            ElseIf dr(0)("SPR") = False Then
                RoundSP = False
            End If
        Else
            RoundSP = False
        End If

    End Sub


End Class
