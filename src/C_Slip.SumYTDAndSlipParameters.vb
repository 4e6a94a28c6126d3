' Computes one person's year-to-date payroll totals by summing payment rows in SQL and storing
' each sum in a field of the enclosing class. It also declares a plain holder for slip layout
' values. SumYTD reads CompanyID and writes sqlStr, the shared dataset ds and the YTD_ fields, so
' callers read those fields after the call rather than a return value. The nested class
' C_slip_Paramiter has no methods; it carries 40 integer fields and 40 groups of three strings,
' split evenly between income and deduction entries.
Imports VB = Microsoft.VisualBasic
Partial Public Class C_Slip
    ''' <summary>
    ''' Sums one person's rows under the company in CompanyID for year TYY, taking months from the
    ''' start of that year up to and including TMM as compared by the database.
    ''' </summary>
    Public Function SumYTD(ByVal TYY As String, ByVal personid As Integer, ByVal TMM As String, ByVal TPP As String)
        ' On the first call the SumYTD table does not exist yet, so ds.Tables returns Nothing and
        ' Clear throws; the empty Catch lets that pass. On later calls it empties the table before
        ' the new query fills it.
        Try
            ds.Tables("SumYTD").Clear()
        Catch ex As Exception

        End Try
        ' Each total is a SUM of IncomeTypeNum times Amount over rows whose IncomeAuto code
        ' matches. For other rows the CASE yields NULL, which SUM skips. For example, two E7 rows
        ' of 750 with multiplier 1 give YTDSSF 1500, and a third E7 row of 200 with multiplier -1
        ' brings it to 1300. YTDTax adds both E5 and E6 rows. YTDIncTax goes by the incometax flag
        ' instead, adding zero for 0 and the product for 1. Single quotes in TYY and TMM are
        ' doubled so they stay inside their SQL literals.
        sqlStr = " SELECT      PRT_Payment.personid," & _
        "ID_company,PayYear, " & _
        " sum((case incometax  when '0' then 0 " & _
        " when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax, " & _
        "sum((case PRT_Payment.IncomeAuto " & _
        "when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
        " when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
        " End  ) )as YTDTax, " & _
        " sum((case PRT_Payment.IncomeAuto " & _
        "when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
        " End  )) as YTDNetIncome, " & _
        " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
        " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
        " sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
        " sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
        " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC " & _
        " FROM      PRT_Payment Left OUTER JOIN " & _
        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
        " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
        " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
        " WHERE " & _
        "  (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & Replace(TYY, "'", "''") & "' ) AND (PRT_Payment.PayMonth <= '" & Replace(TMM, "'", "''") & "' )  " & _
        " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
        " group by PRT_Payment.personid ,ID_company,PayYear;"

        ' The query result lands in table SumYTD of ds. Rows with NoTawi50 other than 0 or NULL
        ' are left out. Because the WHERE tests PR_ConfigIncome.ID_Company, a payment with no
        ' matching config row drops out, since its NULL never equals the company id. Person, year
        ' and company are all fixed by the WHERE and are the grouped columns, so at most one row
        ' comes back.
        da.GetDataset(ds, sqlStr, "SumYTD")
        ' When no payment matches, the grouped query returns no rows, so the YTD fields are set
        ' to 0. A matching row with a NULL sum becomes 0 through the & "" and Val.
        If ds.Tables("SumYTD").Rows.Count = 0 Then
            YTD_income = 0 : YTD_TXT = 0 : YTD_TXTCo = 0 : YTD_Social = 0 : YTD_SocialCo = 0 : YTD_Provident_Fun = 0 : YTD_Co_contribution = 0
        Else
            ' Column to field mapping: YTD_TXT gets the combined E5 and E6 total, and YTD_TXTCo,
            ' YTD_SocialCo and YTD_Co_contribution get the A20, A21 and A22 totals. Val reads the
            ' leading numeric part of the text, using a dot as the decimal point.
            YTD_income = Val(ds.Tables("SumYTD").Rows(0).Item("YTDIncTax") & "")
            YTD_TXT = Val(ds.Tables("SumYTD").Rows(0).Item("YTDTax") & "")
            YTD_TXTCo = Val(ds.Tables("SumYTD").Rows(0).Item("YTDTaxC") & "")
            YTD_Social = Val(ds.Tables("SumYTD").Rows(0).Item("YTDSSF") & "")
            YTD_SocialCo = Val(ds.Tables("SumYTD").Rows(0).Item("YTDSSFC") & "")
            YTD_Provident_Fun = Val(ds.Tables("SumYTD").Rows(0).Item("YTDPF") & "")
            YTD_Co_contribution = Val(ds.Tables("SumYTD").Rows(0).Item("YTDPFC") & "")
        End If
        ' Lets the Windows Forms message loop handle pending events before returning, so the
        ' window keeps repainting when this runs repeatedly for many people.
        Call Application.DoEvents()
    End Function
    ''' <summary>
    ''' Fields only, all public and preset to 0 or an empty string, so a new instance never holds
    ''' Nothing in a string field.
    ''' </summary>
    Public Class C_slip_Paramiter
        ''' <summary>
        ''' Forty integer fields, the same count as the header strings HColF1 to HColF40 declared
        ''' below.
        ''' </summary>
        Public Col1 As Integer = 0
        Public Col2 As Integer = 0
        Public Col3 As Integer = 0
        Public Col4 As Integer = 0
        Public Col5 As Integer = 0
        Public Col6 As Integer = 0
        Public Col7 As Integer = 0
        Public Col8 As Integer = 0
        Public Col9 As Integer = 0
        Public Col10 As Integer = 0
        Public Col11 As Integer = 0
        Public Col12 As Integer = 0
        Public Col13 As Integer = 0
        Public Col14 As Integer = 0
        Public Col15 As Integer = 0
        Public Col16 As Integer = 0
        Public Col17 As Integer = 0
        Public Col18 As Integer = 0
        Public Col19 As Integer = 0
        Public Col20 As Integer = 0
        Public Col21 As Integer = 0
        Public Col22 As Integer = 0
        Public Col23 As Integer = 0
        Public Col24 As Integer = 0
        Public Col25 As Integer = 0
        Public Col26 As Integer = 0
        Public Col27 As Integer = 0
        Public Col28 As Integer = 0
        Public Col29 As Integer = 0
        Public Col30 As Integer = 0
        Public Col31 As Integer = 0
        Public Col32 As Integer = 0
        Public Col33 As Integer = 0
        Public Col34 As Integer = 0
        Public Col35 As Integer = 0
        Public Col36 As Integer = 0
        Public Col37 As Integer = 0
        Public Col38 As Integer = 0
        Public Col39 As Integer = 0
        Public Col40 As Integer = 0


        ''' <summary>
        ''' Income entries come in twenty groups of three. HColF n goes with TXT_Income n and
        ''' TXT_IncomeE n, for n from 1 to 20.
        ''' </summary>
        Public HColF1 As String = ""
        Public TXT_Income1 As String = ""
        Public TXT_IncomeE1 As String = ""
        Public HColF2 As String = ""
        Public TXT_Income2 As String = ""
        Public TXT_IncomeE2 As String = ""
        Public HColF3 As String = ""
        Public TXT_Income3 As String = ""
        Public TXT_IncomeE3 As String = ""
        Public HColF4 As String = ""
        Public TXT_Income4 As String = ""
        Public TXT_IncomeE4 As String = ""
        Public HColF5 As String = ""
        Public TXT_Income5 As String = ""
        Public TXT_IncomeE5 As String = ""
        Public HColF6 As String = ""
        Public TXT_Income6 As String = ""
        Public TXT_IncomeE6 As String = ""
        Public HColF7 As String = ""
        Public TXT_Income7 As String = ""
        Public TXT_IncomeE7 As String = ""
        Public HColF8 As String = ""
        Public TXT_Income8 As String = ""
        Public TXT_IncomeE8 As String = ""
        Public HColF9 As String = ""
        Public TXT_Income9 As String = ""
        Public TXT_IncomeE9 As String = ""
        Public HColF10 As String = ""
        Public TXT_Income10 As String = ""
        Public TXT_IncomeE10 As String = ""
        Public HColF11 As String = ""
        Public TXT_Income11 As String = ""
        Public TXT_IncomeE11 As String = ""
        Public HColF12 As String = ""
        Public TXT_Income12 As String = ""
        Public TXT_IncomeE12 As String = ""
        Public HColF13 As String = ""
        Public TXT_Income13 As String = ""
        Public TXT_IncomeE13 As String = ""
        Public HColF14 As String = ""
        Public TXT_Income14 As String = ""
        Public TXT_IncomeE14 As String = ""
        Public HColF15 As String = ""
        Public TXT_Income15 As String = ""
        Public TXT_IncomeE15 As String = ""
        Public HColF16 As String = ""
        Public TXT_Income16 As String = ""
        Public TXT_IncomeE16 As String = ""
        Public HColF17 As String = ""
        Public TXT_Income17 As String = ""
        Public TXT_IncomeE17 As String = ""
        Public HColF18 As String = ""
        Public TXT_Income18 As String = ""
        Public TXT_IncomeE18 As String = ""
        Public HColF19 As String = ""
        Public TXT_Income19 As String = ""
        Public TXT_IncomeE19 As String = ""
        Public HColF20 As String = ""
        Public TXT_Income20 As String = ""
        Public TXT_IncomeE20 As String = ""

        ''' <summary>
        ''' Deduction groups keep the HColF numbering running from 21, so HColF(k+20) pairs with
        ''' TXT_Deduct k and TXT_DeductE k. For example, HColF35 goes with TXT_Deduct15 and
        ''' TXT_DeductE15.
        ''' </summary>
        Public HColF21 As String = ""
        Public TXT_Deduct1 As String = ""
        Public TXT_DeductE1 As String = ""
        Public HColF22 As String = ""
        Public TXT_Deduct2 As String = ""
        Public TXT_DeductE2 As String = ""
        Public HColF23 As String = ""
        Public TXT_Deduct3 As String = ""
        Public TXT_DeductE3 As String = ""
        Public HColF24 As String = ""
        Public TXT_Deduct4 As String = ""
        Public TXT_DeductE4 As String = ""
        Public HColF25 As String = ""
        Public TXT_Deduct5 As String = ""
        Public TXT_DeductE5 As String = ""
        Public HColF26 As String = ""
        Public TXT_Deduct6 As String = ""
        Public TXT_DeductE6 As String = ""
        Public HColF27 As String = ""
        Public TXT_Deduct7 As String = ""
        Public TXT_DeductE7 As String = ""
        Public HColF28 As String = ""
        Public TXT_Deduct8 As String = ""
        Public TXT_DeductE8 As String = ""
        Public HColF29 As String = ""
        Public TXT_Deduct9 As String = ""
        Public TXT_DeductE9 As String = ""
        Public HColF30 As String = ""
        Public TXT_Deduct10 As String = ""
        Public TXT_DeductE10 As String = ""
        Public HColF31 As String = ""
        Public TXT_Deduct11 As String = ""
        Public TXT_DeductE11 As String = ""
        Public HColF32 As String = ""
        Public TXT_Deduct12 As String = ""
        Public TXT_DeductE12 As String = ""
        Public HColF33 As String = ""
        Public TXT_Deduct13 As String = ""
        Public TXT_DeductE13 As String = ""
        Public HColF34 As String = ""
        Public TXT_Deduct14 As String = ""
        Public TXT_DeductE14 As String = ""
        Public HColF35 As String = ""
        Public TXT_Deduct15 As String = ""
        Public TXT_DeductE15 As String = ""
        Public HColF36 As String = ""
        Public TXT_Deduct16 As String = ""
        Public TXT_DeductE16 As String = ""
        Public HColF37 As String = ""
        Public TXT_Deduct17 As String = ""
        Public TXT_DeductE17 As String = ""
        Public HColF38 As String = ""
        Public TXT_Deduct18 As String = ""
        Public TXT_DeductE18 As String = ""
        Public HColF39 As String = ""
        Public TXT_Deduct19 As String = ""
        Public TXT_DeductE19 As String = ""
        ''' <summary>
        ''' HColF40 is the last header and belongs to the twentieth deduction group, which brings
        ''' the string fields to 120 in all.
        ''' </summary>
        Public HColF40 As String = ""
        Public TXT_Deduct20 As String = ""
        Public TXT_DeductE20 As String = ""

    End Class
End Class
