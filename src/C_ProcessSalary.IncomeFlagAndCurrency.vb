' Decides whether a pay amount counts toward a given deduction or contribution, and looks up a
' person's amounts and their currency rates and names. Cal_Cal reads a flag column from the income
' type's row in the "Add" table of dsAdd. The two amount loaders read a person's fixed or
' period-specific amount for an income code into a shared field, then pass its currency ID to
' chkcurr to fill shared rate and name fields. All queries reuse the shared ds, da and sqlStr, and
' each clears its table before refilling it.
Option Compare Text

Partial Public Class C_ProcessSalary
    Public Function Cal_Cal(ByVal x As String, ByVal Chk As String, ByVal TmpPay As Double) As Double
        Dim flagColumn As String
        Dim included As Boolean
        ' Under Option Compare Text these matches ignore case, so "tax" also selects IncomeTax.
        Select Case x
            Case "Tax"
                flagColumn = "IncomeTax"
            Case "SSF"
                flagColumn = "IncomeSSF"
            Case "PF"
                flagColumn = "IncomePF"
            Case "AB"
                flagColumn = "IncomeAB"
            Case "LA"
                flagColumn = "IncomeLA"
            Case "LE"
                flagColumn = "IncomeLE"
            Case "ER"
                flagColumn = "IncomeER"
            Case "OT"
                flagColumn = "IncomeOT"
        End Select
        ' Only the first row matching the income code is read.
        drr = dsAdd.Tables("Add").Select("IncomeAuto='" & Chk & "'")
        If Not IsDBNull(drr(0)(flagColumn)) Then
            included = CBool(drr(0)(flagColumn))
        Else
            included = False
        End If

        ' When the flag is false or null, no value is assigned, so the function returns 0.
        If included = True Then
            Cal_Cal = Val(TmpPay)
        End If

        '------------------- ลดหย่อนภาษี
        If (ChkCust = "garrivex") And (Chk = "A1") Then
            C_Salary.V_SavingPaySum = Cal_Cal
        End If

        If (ChkCust = "telleFen") And (Chk = "A1") Then
            C_Salary.V_SavingPaySum = Cal_Cal
        End If

    End Function
    Public Sub chkcurr(ByVal IDRate As Integer, ByRef Rate As Double, ByRef CurrencyN As String, ByRef CurrencyC As String)
        sqlStr = " select * from PNM_Currency where CurrencyID = " & IDRate
        Try
            ' Clear sits in a Try so that a table which does not exist yet does not stop the
            ' query; clearing keeps earlier rows from being read as Rows(0).
            ds.Tables("Currency").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Currency")

        If ds.Tables("Currency").Rows.Count <> 0 Then
            Rate = ds.Tables("Currency").Rows(0).Item("CurrencyRate")
            CurrencyN = Trim(ds.Tables("Currency").Rows(0).Item("CurrencyNameT") & "")
            CurrencyC = Trim(ds.Tables("Currency").Rows(0).Item("CurrencyNameE") & "")
        Else
            ' With no matching currency, the amount is used unconverted at rate 1 with blank
            ' names.
            Rate = 1
            CurrencyN = ""
            CurrencyC = ""
        End If
    End Sub
    Public Sub GetAmountFixBRASAFEN(ByVal incomA As String)
        Dim RateF As Integer


        sqlStr = " select * from PRT_AmountFix where   IncomeAuto = '" & Replace(incomA, "'", "''") & "' and Personid=" & C_Salary.V_PersonID

        Try
            ds.Tables("IDRateAmountFix").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "IDRateAmountFix")
        Try
            If ds.Tables("IDRateAmountFix").Rows.Count <> 0 Then
                RateF = ds.Tables("IDRateAmountFix").Rows(0).Item("TypeCur")
                AmountFixBRASAFEN = ds.Tables("IDRateAmountFix").Rows(0).Item("AmountMoney")
            Else
                RateF = 0
                ' With no fixed-amount row, currency ID 0 is looked up and the amount defaults to
                ' 1.
                AmountFixBRASAFEN = 1
            End If
            chkcurr(RateF, RateSaveAmountFix, CurrencyNSaveAmountFix, CurrencyCSaveAmountFix)
        Catch ex As Exception
            ' Any failure, such as a null TypeCur, sets the rate to 0 and the amount to 1.
            RateSaveAmountFix = 0
            AmountFixBRASAFEN = 1
        End Try

    End Sub
    Public Sub GetAmountBRASAFEN(ByVal incomA As String)
        Dim RateF As Integer

        ' Period and month are padded to two digits, so "3" becomes "03", and single quotes are
        ' doubled.
        sqlStr = " select * from PRT_Amount where  AmountPeriod = '" & Replace(Trim(C_Salary.V_Period).PadLeft(2, "0"), "'", "''") & "' and AmountMonth='" & Replace(Trim(C_Salary.V_Month).PadLeft(2, "0"), "'", "''") & "' and AmountYear='" & Replace(C_Salary.V_Year, "'", "''") & "' and  IncomeAuto = '" & Replace(incomA, "'", "''") & "' and Personid=" & C_Salary.V_PersonID

        Try
            ds.Tables("IDRateAmount").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "IDRateAmount")
        Try
            If ds.Tables("IDRateAmount").Rows.Count <> 0 Then
                RateF = ds.Tables("IDRateAmount").Rows(0).Item("CurrencyID")
                AmountBRASAFEN = ds.Tables("IDRateAmount").Rows(0).Item("AmountMoney")
            Else
                RateF = 0
                AmountBRASAFEN = 1
            End If
            chkcurr(RateF, RateSaveAmount, CurrencyNSaveAmount, CurrencyCSaveAmount)
        Catch ex As Exception
            RateSaveAmount = 0
            AmountBRASAFEN = 1
        End Try
    End Sub

End Class
