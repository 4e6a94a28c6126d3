' Loads one person's payroll figures for a single year, month and period and spreads them over the
' class's fields. It clears the cached "SalaryPerper" table and builds one grouped SQL query over
' PRT_Payment, PR_ConfigIncome and vWTimeSheet. It fills that table through da, then copies the
' first row into the Income, Deduct, NetIncome, Sumin, Sumde and timesheet fields. The query text
' depends on shared class state: the forty tmpincomeAuto fragments and CompanyID must be set
' before the call. SumYTD is called last, after every field has been assigned.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class C_Slip

    ''' <summary>
    ''' Returns no value. Its output is the set of class fields it assigns. TYY, TMM and TPP are
    ''' compared as quoted text to PayYear, PayMonth and PayPeriod, with single quotes doubled.
    ''' personid and CompanyID are written into the SQL as numbers.
    ''' </summary>
    Function SalaryPerper(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer)
        ' Clearing first keeps rows from an earlier person or period out of Rows(0), which is the
        ' only row read below.
        Try
            ' If ds has no table by this name yet, the lookup gives Nothing and Clear throws. The
            ' empty Catch lets the method go on, and the fill below creates the table.
            ds.Tables("SalaryPerper").Clear()
        Catch ex As Exception
        End Try
        ' Each bucket multiplies Amount by the code's IncomeTypeNum, so the sign comes from
        ' configuration. A payment of 500 with IncomeTypeNum 1 plus one of 200 with IncomeTypeNum
        ' -1 sums to 300. A row whose code fits no WHEN branch yields NULL, which SUM skips, and a
        ' bucket with no matches stays NULL. The tmpincomeAuto fragments are pasted between the
        ' fixed sums and the timesheet columns. Each fragment must therefore end in a comma, and
        ' together they must produce the aliases Column1 to Column40 that the reads below use.
        sqlStr = _
            " SELECT      PRT_Payment.personid,ID_company,PayYear,PayMonth ,PayPeriod, " & _
            " sum((case incometax  when '0' then 0 " & _
            " when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
            " sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
            " when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
            " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
            " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
            " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF, " & _
            "  sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC, " & _
            "  sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
            " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
              tmpincomeAuto1 & tmpincomeAuto2 & tmpincomeAuto3 & tmpincomeAuto4 & tmpincomeAuto5 & tmpincomeAuto6 & tmpincomeAuto7 & tmpincomeAuto8 & tmpincomeAuto9 & tmpincomeAuto10 & tmpincomeAuto11 & tmpincomeAuto12 & tmpincomeAuto13 & tmpincomeAuto14 & tmpincomeAuto15 & tmpincomeAuto16 & tmpincomeAuto17 & tmpincomeAuto18 & tmpincomeAuto19 & tmpincomeAuto20 & tmpincomeAuto21 & tmpincomeAuto22 & tmpincomeAuto23 & tmpincomeAuto24 & tmpincomeAuto25 & tmpincomeAuto26 & tmpincomeAuto27 & tmpincomeAuto28 & tmpincomeAuto29 & tmpincomeAuto30 & tmpincomeAuto31 & tmpincomeAuto32 & tmpincomeAuto33 & tmpincomeAuto34 & tmpincomeAuto35 & tmpincomeAuto36 & tmpincomeAuto37 & tmpincomeAuto38 & tmpincomeAuto39 & tmpincomeAuto40 & _
              " vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday, " & _
    "    vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM, " & _
    " vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID, " & _
    "  vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM, " & _
    " vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M, " & _
    " vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,  " & _
    " vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,  " & _
    " vWTimeSheet.OT6B " & _
    " FROM      PRT_Payment Left OUTER JOIN " & _
    " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
    " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
    " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
    " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
    " and  Prt_payment.PayMonth = '" & Replace(TMM, "'", "''") & "' and  Prt_payment.PayPeriod = '" & Replace(TPP, "'", "''") & "'  ) " & _
    "  AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
    " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod, vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday, " & _
    "    vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM, " & _
    " vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID, " & _
    "  vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM, " & _
    " vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M, " & _
    " vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,  " & _
    " vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,  " & _
    " vWTimeSheet.OT6B ;"

        ' Only payments with NoTawi50 equal to 0 or NULL are kept, and only if their
        ' PR_ConfigIncome row has ID_Company equal to CompanyID. Because that test is on the
        ' outer-joined table, payments without a matching config row drop out. The table name must
        ' match the one used by the Clear above and by every read below.
        da.GetDataset(ds, sqlStr, "SalaryPerper")
        ' The timesheet columns are part of the GROUP BY, so each distinct timesheet record for
        ' the key gives its own row. Only Rows(0) is used.
        If ds.Tables("SalaryPerper").Rows.Count = 0 Then
            ds.Tables("SalaryPerper").Rows.Add(ds.Tables("SalaryPerper").NewRow())
        End If
        ' Every field below reads Rows(0). With no matching payment rows, an empty row is added
        ' above, so every field reads as 0 and SumYTD still runs.
        Income1 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column1") & "")
        ' Each read appends "" so that a NULL sum becomes an empty string, and Val then returns 0.
        ' Val parses only a leading number, so the text form of the value decides what is read.
        Income2 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column2") & "")
        Income3 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column3") & "")
        Income4 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column4") & "")
        Income5 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column5") & "")
        Income6 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column6") & "")
        Income7 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column7") & "")
        Income8 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column8") & "")
        Income9 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column9") & "")
        Income10 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column10") & "")
        Income11 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column11") & "")
        Income12 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column12") & "")
        Income13 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column13") & "")
        Income14 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column14") & "")
        Income15 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column15") & "")
        Income16 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column16") & "")
        Income17 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column17") & "")
        Income18 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column18") & "")
        Income19 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column19") & "")
        Income20 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column20") & "")

        ' Column21 to Column40 fill the Deduct fields in order. The position of each fragment
        ' therefore decides its slot: the twenty-first fragment becomes Deduct1, and the fortieth
        ' becomes Deduct20.
        Deduct1 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column21") & "")
        Deduct2 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column22") & "")
        Deduct3 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column23") & "")
        Deduct4 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column24") & "")
        Deduct5 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column25") & "")
        Deduct6 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column26") & "")
        Deduct7 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column27") & "")
        Deduct8 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column28") & "")
        Deduct9 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column29") & "")
        Deduct10 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column30") & "")
        Deduct11 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column31") & "")
        Deduct12 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column32") & "")
        Deduct13 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column33") & "")
        Deduct14 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column34") & "")
        Deduct15 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column35") & "")
        Deduct16 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column36") & "")
        Deduct17 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column37") & "")
        Deduct18 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column38") & "")
        Deduct19 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column39") & "")
        Deduct20 = Val(ds.Tables("SalaryPerper").Rows(0).Item("Column40") & "")

        ' NetIncome comes only from the 'A0' bucket and is not derived from Sumin minus Sumde. The
        ' two results can differ if the configured codes do not line up.
        NetIncome = Val(ds.Tables("SalaryPerper").Rows(0).Item("YTDNetIncome") & "")
        ' Sumin reads Column1 to Column20 again instead of adding Income1 to Income20, but the
        ' total is the same. For example, Column1 = 15000 and Column2 = 2000 with the rest NULL
        ' give 17000. Any change to which columns feed the Income fields must be repeated here.
        Sumin = (Val(ds.Tables("SalaryPerper").Rows(0).Item("Column1") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column2") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column3") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column4") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column5") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column6") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column7") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column8") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column9") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column10") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column11") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column12") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column13") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column14") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column15") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column16") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column17") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column18") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column19") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column20") & ""))
        ' Sumde is the matching total of Column21 to Column40, the same columns that feed Deduct1
        ' to Deduct20. Keep this sum and the Deduct reads in step if the column numbering changes.
        Sumde = (Val(ds.Tables("SalaryPerper").Rows(0).Item("Column21") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column22") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column23") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column24") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column25") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column26") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column27") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column28") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column29") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column30") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column31") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column32") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column33") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column34") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column35") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column36") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column37") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column38") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column39") & "") + Val(ds.Tables("SalaryPerper").Rows(0).Item("Column40") & ""))

        ' The timesheet values come from the outer join. A period that has payments but no
        ' vWTimeSheet row therefore gives NULL in every timesheet column, and each of these fields
        ' reads 0.
        Workd = Val(ds.Tables("SalaryPerper").Rows(0).Item("Workd") & "")
        WorkH = Val(ds.Tables("SalaryPerper").Rows(0).Item("WorkH") & "")
        WorkM = Val(ds.Tables("SalaryPerper").Rows(0).Item("WorkM") & "")
        WorkHoliday = Val(ds.Tables("SalaryPerper").Rows(0).Item("WorkHoliday") & "")
        HolidayPay = Val(ds.Tables("SalaryPerper").Rows(0).Item("HolidayPay") & "")
        HolidayNoPay = Val(ds.Tables("SalaryPerper").Rows(0).Item("HolidayNoPay") & "")
        AbsentD = Val(ds.Tables("SalaryPerper").Rows(0).Item("AbsentD") & "")
        AbsentH = Val(ds.Tables("SalaryPerper").Rows(0).Item("AbsentH") & "")
        AbsentM = Val(ds.Tables("SalaryPerper").Rows(0).Item("AbsentM") & "")
        WorkDec = Val(ds.Tables("SalaryPerper").Rows(0).Item("WorkDec") & "")
        LeaveDD = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveDD") & "")
        LeaveDH = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveDH") & "")
        LeaveDM = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveDM") & "")
        LeaveID = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveID") & "")
        LeaveIH = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveIH") & "")
        LeaveIM = Val(ds.Tables("SalaryPerper").Rows(0).Item("LeaveIM") & "")
        EarlyH = Val(ds.Tables("SalaryPerper").Rows(0).Item("EarlyH") & "")
        EarlyM = Val(ds.Tables("SalaryPerper").Rows(0).Item("EarlyM") & "")
        LateH = Val(ds.Tables("SalaryPerper").Rows(0).Item("LateH") & "")
        LateM = Val(ds.Tables("SalaryPerper").Rows(0).Item("LateM") & "")
        OT1H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT1H") & "")
        OT1M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT1M") & "")
        OT1B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT1B") & "")
        OT2H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT2H") & "")
        OT2M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT2M") & "")
        OT2B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT2B") & "")
        OT3H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT3H") & "")
        OT3M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT3M") & "")
        OT3B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT3B") & "")
        OT4H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT4H") & "")
        OT4M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT4M") & "")
        OT4B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT4B") & "")
        OT5H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT5H") & "")
        OT5M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT5M") & "")
        OT5B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT5B") & "")
        OT6H = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT6H") & "")
        OT6M = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT6M") & "")
        OT6B = Val(ds.Tables("SalaryPerper").Rows(0).Item("OT6B") & "")

        ' The argument order here is year, person, month, period, which differs from this method's
        ' own order. The call comes after every field above is set, so any of them that SumYTD
        ' uses hold this period's values.
        SumYTD(TYY, personid, TMM, TPP)
    End Function

End Class
