' Writes one PRT_Payment row for each entry in dvAmount whose AmountTotal is not zero, all for the
' same person and pay period. Each of the three methods creates a new connExecute and begins a
' transaction. It inserts the rows one by one and commits at the end, or rolls back and rethrows
' on the first failure. Person and period come from C_Salary.V_PersonID, V_Period, V_Month and
' V_Year, and the name and code columns come from the TmpCmb1–6, TmpPos and matching Code fields,
' so these fields and dvAmount must be filled before a save is called. Save_Amount adds a fixed
' base amount for some ChkCust values. Save_Amount_Telbelio zero-pads the income code, and
' Save_AmountBRASAFEN adds rate, amount and currency values that helper methods leave in fields.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Math


Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Chooses one of two insert shapes by ChkCust. Both shapes share the same loop, skip rule and
    ''' transaction handling, and differ only in the extra BaseAmountFix_P column. The Function has
    ''' no As clause and no Return, so callers get Nothing back and learn of failure only through
    ''' the rethrown exception.
    ''' </summary>
    Public Function Save_Amount()
        Dim i As Integer = 0

        ' Option Compare Text makes these string comparisons case-insensitive, so "pos" or
        ' "OUTSOURCE" also takes this branch. Any other value, including an empty one, falls
        ' through to the plain insert in the Else branch.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then 'POS
            Try
                ' A new connExecute is created for each save and kept in the cExecute field, and
                ' every insert in the loop below runs under the single transaction begun next.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                For i = 0 To dvAmount.Count - 1
                    ' A line whose AmountTotal is exactly 0 leaves no PRT_Payment row, while
                    ' negative amounts are still saved.
                    If dvAmount(i)("AmountTotal") <> 0 Then
                        ' Looks up this income code in dsReal's Real_AmountFix table. The code is
                        ' trimmed so that trailing blanks in dvAmount do not prevent a match, and
                        ' only the first matching row, dtt(0), is used below.
                        Dim dtt() As DataRow = dsReal.Tables("Real_AmountFix").Select(" IncomeAutoReal = '" & Trim(dvAmount(i)("IncomeAuto")) & "' ")

                        ' The column list names 26 columns and the Values clause has 26 ? markers.
                        ' OleDb binds ? markers by position, so the parameter calls below must
                        ' stay in column order, and a new column needs both a marker and a call in
                        ' the matching place.
                        cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF," & _
                                                            "Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT," & _
                                                            "Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50," & _
                                                            "Chk20,BaseAmountFix_P  )" & _
                                                    "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "
                        cExecute.sqlStr = cmdsqlStr
                        ' For each row the steps run in this order: set sqlStr, cmdConnection, add
                        ' the parameters, Transaction, then ExecuteNonQuery. Every loop in this
                        ' class part follows that same sequence.
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                        cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                        cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                        cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                        cExecute.sqlParameter_Value("@p5", "NV", Trim(dvAmount(i)("IncomeAuto")))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(dvAmount(i)("AmountTotal")))
                        ' Concatenating "" turns a DBNull flag into an empty string before Trim,
                        ' so a null ChkTax, ChkSSF, ChkPF or Chk20 does not raise here.
                        cExecute.sqlParameter_Value("@p7", "B", Trim(dvAmount(i)("ChkTax") & ""))
                        cExecute.sqlParameter_Value("@p8", "B", Trim(dvAmount(i)("ChkSSF") & ""))
                        cExecute.sqlParameter_Value("@p9", "B", Trim(dvAmount(i)("ChkPF") & ""))
                        ' These name and code values are the same for every row of the person,
                        ' because they are read from class fields and not from dvAmount.
                        cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                        cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                        cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                        cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                        cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                        cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                        cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                        cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                        cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                        cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                        cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                        cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                        cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                        cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                        ' NoTawi50 is written as 0 by every insert in this class part.
                        cExecute.sqlParameter_Value("@p24", "B", 0)
                        cExecute.sqlParameter_Value("@p25", "B", Trim(dvAmount(i)("Chk20") & ""))
                        ' When Real_AmountFix has no row for the code, dtt is empty and dtt(0)
                        ' throws. The inner Catch turns any exception from this lookup into a
                        ' BaseAmountFix_P of 0, so a missing base amount never ends the
                        ' transaction. Example: an income code that is absent from the table is
                        ' saved with its AmountTotal and a base of 0.
                        Try
                            cExecute.sqlParameter_Value("@p26", "DO", Val(dtt(0)("AmountFixReal")))
                        Catch ex As Exception
                            cExecute.sqlParameter_Value("@p26", "DO", 0)
                        End Try
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                    End If
                Next
                ' Commit is reached only after every nonzero row has been inserted. With an empty
                ' dvAmount, it commits a transaction that wrote nothing.
                cExecute.Commit()
            Catch ex As Exception
                ' Any failure in the loop, including in parameter building, calls Rollback for
                ' this call's rows. Throw with no argument then rethrows the original exception
                ' with its stack trace intact.
                cExecute.Rollback()
                Throw
            End Try

        Else
            ' Same as the branch above without BaseAmountFix_P: 25 columns, 25 markers and 25
            ' parameter calls, and no lookup in Real_AmountFix.
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                For i = 0 To dvAmount.Count - 1
                    If dvAmount(i)("AmountTotal") <> 0 Then
                        cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF," & _
                                                            "Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT," & _
                                                            "Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50," & _
                                                            "Chk20  )" & _
                                                    "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                        cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                        cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                        cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                        cExecute.sqlParameter_Value("@p5", "NV", Trim(dvAmount(i)("IncomeAuto")))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(dvAmount(i)("AmountTotal")))
                        cExecute.sqlParameter_Value("@p7", "B", Trim(dvAmount(i)("ChkTax") & ""))
                        cExecute.sqlParameter_Value("@p8", "B", Trim(dvAmount(i)("ChkSSF") & ""))
                        cExecute.sqlParameter_Value("@p9", "B", Trim(dvAmount(i)("ChkPF") & ""))
                        cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                        cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                        cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                        cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                        cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                        cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                        cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                        cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                        cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                        cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                        cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                        cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                        cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                        cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                        cExecute.sqlParameter_Value("@p24", "B", 0)
                        cExecute.sqlParameter_Value("@p25", "B", Trim(dvAmount(i)("Chk20") & ""))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                    End If
                Next
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
                Throw
            End Try
        End If
    End Function
    ''' <summary>
    ''' Runs the same 25-column insert as the plain branch of Save_Amount, with the same skip rule
    ''' and rollback-and-rethrow handling. The only difference is that the income code is stored
    ''' left-padded with zeros.
    ''' </summary>
    Public Function Save_Amount_Telbelio()
        Dim i As Integer = 0

        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            For i = 0 To dvAmount.Count - 1
                ' Only nonzero lines are written here too, so saving a person whose lines are all
                ' 0 commits an empty transaction.
                If dvAmount(i)("AmountTotal") <> 0 Then
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF," & _
                                                        "Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT," & _
                                                        "Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50," & _
                                                        "Chk20  )" & _
                                                "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    ' The code is trimmed before it is padded, so "5" and " 5" are both saved
                    ' as "05".
                    cExecute.sqlParameter_Value("@p5", "NV", Trim(dvAmount(i)("IncomeAuto").ToString).PadLeft(2, "0"c))
                    cExecute.sqlParameter_Value("@p6", "DO", Val(dvAmount(i)("AmountTotal")))
                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvAmount(i)("ChkTax") & ""))
                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvAmount(i)("ChkSSF") & ""))
                    cExecute.sqlParameter_Value("@p9", "B", Trim(dvAmount(i)("ChkPF") & ""))
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                    cExecute.sqlParameter_Value("@p24", "B", 0)
                    cExecute.sqlParameter_Value("@p25", "B", Trim(dvAmount(i)("Chk20") & ""))
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                End If
            Next
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Extends the 25-column insert with four currency columns, giving 29 markers and 29 parameters
    ''' in all. For each row, the four extra values come from one of two helper calls, chosen by
    ''' that row's IncomeFix flag.
    ''' </summary>
    Public Function Save_AmountBRASAFEN()
        Dim i As Integer = 0

        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            For i = 0 To dvAmount.Count - 1
                If dvAmount(i)("AmountTotal") <> 0 Then
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF," & _
                                                        "Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT," & _
                                                        "Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50," & _
                                                        "Chk20,RateBRASAFEN,AmountBRASAFEN,CurrencyName,CurrencyCode  )" & _
                                                "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,? ,? ,?) "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", Trim(dvAmount(i)("IncomeAuto")))
                    cExecute.sqlParameter_Value("@p6", "DO", Val(dvAmount(i)("AmountTotal")))
                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvAmount(i)("ChkTax") & ""))
                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvAmount(i)("ChkSSF") & ""))
                    cExecute.sqlParameter_Value("@p9", "B", Trim(dvAmount(i)("ChkPF") & ""))
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                    cExecute.sqlParameter_Value("@p24", "B", 0)
                    cExecute.sqlParameter_Value("@p25", "B", Trim(dvAmount(i)("Chk20") & ""))
                    ' Each helper leaves its results in class fields instead of returning them, so
                    ' the fields are read right after the matching call. The Fix helper pairs with
                    ' the ...SaveAmountFix and AmountFixBRASAFEN fields, and the other helper
                    ' pairs with the plain ones, so the two sets must not be mixed.
                    If dvAmount(i)("IncomeFix") = True Then
                        Call GetAmountFixBRASAFEN(dvAmount(i)("IncomeAuto"))
                        cExecute.sqlParameter_Value("@p26", "DO", RateSaveAmountFix) 'อัตราแลกเปลี่ยน
                        cExecute.sqlParameter_Value("@p27", "DO", AmountFixBRASAFEN) 'จำนวนเงิน BRASAFEN
                        cExecute.sqlParameter_Value("@p28", "NV", Trim(CurrencyNSaveAmountFix) & "") 'สกุลเงิน
                        cExecute.sqlParameter_Value("@p29", "NV", Trim(CurrencyCSaveAmountFix) & "") 'รหัส
                    Else
                        Call GetAmountBRASAFEN(dvAmount(i)("IncomeAuto"))
                        cExecute.sqlParameter_Value("@p26", "DO", RateSaveAmount) 'อัตราแลกเปลี่ยน
                        cExecute.sqlParameter_Value("@p27", "DO", AmountBRASAFEN) 'จำนวนเงิน BRASAFEN
                        cExecute.sqlParameter_Value("@p28", "NV", Trim(CurrencyNSaveAmount) & "") 'สกุลเงิน
                        cExecute.sqlParameter_Value("@p29", "NV", Trim(CurrencyCSaveAmount) & "") 'รหัส
                    End If

                    ' In both branches the four currency values follow @p25, matching the last
                    ' four names in the column list, so positional binding lines them up
                    ' correctly.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                End If
            Next
            ' As in the other saves, an exception raised by either helper call also ends in
            ' Rollback and rethrow, so no row from this call is kept unless every row succeeds.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Function

End Class
