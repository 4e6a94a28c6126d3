' Rebuilds one employee's temporary payslip row for a single pay year, month and period, then runs
' follow-up steps on it. The existing rows for that person and period are deleted first, so a
' rerun replaces rather than adds. One grouped query then totals the period's payment lines and
' takes that period's timesheet figures, and its first row is written into EN_TmpPayrollSlip with
' nearly every value wrapped in EncryptByPassPhrase. After that SumYTD runs, and for two customer
' codes an overtime slip object is filled from the company payroll settings. Many class fields are
' used but not set here, including ChkCust, CompanyID, ComName, PersonidWeb, tmpincomeAuto1 to
' tmpincomeAuto40, dsLoad and daLoad.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.DirectoryServices
Imports System.Data.OleDb
Partial Public Class ClassC_Slip

    ''' <summary>
    ''' TYY, TMM and TPP reach SQL only as bound parameters, while personid is written straight into
    ''' the delete and select text. No return value is assigned anywhere in the body.
    ''' </summary>
    Public Function SalaryPerper(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer, ByVal sqlweb As String, ByVal Paydate As Date)
        ' The class-level cExecute is replaced here and used twice below: first for the delete,
        ' then for the insert.
        cExecute = New connExecute(sqlweb)

        ' Declared As Object, so dr.Read, dr("...") and dr.Dispose are late-bound and checked only
        ' at run time.
        Dim dr As Object
        ' Holds the YTDIncTax column text, trailing comma included, so it can sit in the select
        ' list just before YTDTax.
        Dim strTmpTax As String
        'DelTmpSlip
        Try
            ' The delete runs in its own transaction and is committed before the insert is
            ' prepared. Readers of EN_TmpPayrollSlip therefore never see old and new rows for this
            ' person together inside one transaction.
            cExecute.BeginTransaction()
            ' The three ? markers are positional, so @p1, @p2 and @p3 below must be added in the
            ' order year, month, period. A different order would match the wrong columns and
            ' delete nothing.
            sql = "delete from EN_TmpPayrollSlip where  Personid = '" & personid & "' and ( EN_TmpPayrollSlip.CompanyYear = ?  and  EN_TmpPayrollSlip.CompanyMonth = ?  and  EN_TmpPayrollSlip.CompanyPeriod = ?) "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "C", TYY)
            cExecute.sqlParameter_Value("@p2", "C", TMM)
            cExecute.sqlParameter_Value("@p3", "C", TPP)
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' A failed delete is reported and rolled back, but the method does not return. The
            ' insert still runs, so the old row and the new row can both remain.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        ' Under Option Compare Text this comparison ignores case, so the customer code matches in
        ' any letter case. This customer counts a payment line toward YTDIncTax by its IncomeType.
        If ChkCust = "velralia" Then
            ' CASE has no ELSE, so lines with any other IncomeType give NULL, which SUM skips. If
            ' no line matches, SUM returns NULL, and Val(NULL & "") later turns that into 0.
            strTmpTax = " sum((case IncomeType  when 'A' " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                    " End ) ) as YTDIncTax, "
        Else
            ' All other customers decide by the incometax flag. Flag 0 adds 0, flag 1 adds
            ' IncomeTypeNum * Amount, and any other value gives NULL and is skipped. For example,
            ' a multiplier of 1 and an amount of 500 add 500, while a multiplier of -1 with the
            ' same amount subtracts 500.
            strTmpTax = " sum((case incometax  when '0' then 0 " & _
                    " when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                    " End ) ) as YTDIncTax, "
        End If

        ' การสรุปยอดสะสม 
        'New YTD
        Dim YTD As New connExecute("")
        ' This reader is a second connExecute, separate from cExecute. Its query runs while
        ' cExecute holds the insert being prepared.
        With YTD
            ' Each YTD column sums IncomeTypeNum * Amount over the lines whose IncomeAuto code
            ' matches its CASE. tmpincomeAuto1 to tmpincomeAuto40 are inserted as raw text, and
            ' the reader below expects them to produce columns named Column1 to Column40. A
            ' missing alias makes dr("ColumnN") throw. The WHERE filter on
            ' PR_ConfigIncome.ID_Company drops payment lines that have no matching income config,
            ' because their ID_Company is NULL. Grouping by every timesheet column yields one row
            ' per distinct timesheet row for the period.
            .sqlStr = " SELECT      PRT_Payment.personid,'" & ComName & "' as ComName ,ID_company,PayYear,PayMonth ,PayPeriod, " & strTmpTax & " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                        " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                     " when 'E6'  " & _
                        " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                         " End " & _
                     " ) )as YTDTax, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                        " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End " & _
                    " )) as YTDNetIncome, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                        " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End " & _
                   " )) as YTDSSF, " & _
                   " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                       " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                       " End ) )as YTDPF,  " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                       " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                       " End ) )as YTDTaxC,  " & _
                   " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                       " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                       " End ) )as YTDSSFC, " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                       " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                       " End ) )as YTDPFC, " & _
                        tmpincomeAuto1 & _
                        tmpincomeAuto2 & _
                        tmpincomeAuto3 & _
                        tmpincomeAuto4 & _
                        tmpincomeAuto5 & _
                        tmpincomeAuto6 & _
                        tmpincomeAuto7 & _
                        tmpincomeAuto8 & _
                        tmpincomeAuto9 & _
                        tmpincomeAuto10 & _
                         tmpincomeAuto11 & _
                        tmpincomeAuto12 & _
                        tmpincomeAuto13 & _
                        tmpincomeAuto14 & _
                        tmpincomeAuto15 & _
                        tmpincomeAuto16 & _
                        tmpincomeAuto17 & _
                        tmpincomeAuto18 & _
                          tmpincomeAuto19 & _
                        tmpincomeAuto20 & _
                        tmpincomeAuto21 & _
                        tmpincomeAuto22 & _
                        tmpincomeAuto23 & _
                        tmpincomeAuto24 & _
                        tmpincomeAuto25 & _
                        tmpincomeAuto26 & _
                         tmpincomeAuto27 & _
                        tmpincomeAuto28 & _
                        tmpincomeAuto29 & _
                        tmpincomeAuto30 & _
                        tmpincomeAuto31 & _
                        tmpincomeAuto32 & _
                        tmpincomeAuto33 & _
                        tmpincomeAuto34 & _
                         tmpincomeAuto35 & _
                        tmpincomeAuto36 & _
                        tmpincomeAuto37 & _
                        tmpincomeAuto38 & _
                        tmpincomeAuto39 & _
                        tmpincomeAuto40 & _
                     " vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B " & _
                     " FROM      PRT_Payment Left OUTER JOIN " & _
                         " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN " & _
                         "    vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND  " & _
                         "   PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                    " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = ? " & _
                    " and  Prt_payment.PayMonth = ? and  Prt_payment.PayPeriod = ?  )  " & _
                          " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " ) " & _
                   "  group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod, vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B ;"
        End With
        ' Turns a comma followed by " FROM" into spaces, so a trailing comma left by the assembled
        ' column list cannot reach the FROM clause. With OT6B as the last column written here,
        ' only text coming from the string fields could produce that pattern.
        YTD.sqlStr = YTD.sqlStr.Replace(", FROM", "  FROM")
        YTD.cmdConnection()
        ' Same positional rule as the delete. The three values fill the PayYear, PayMonth and
        ' PayPeriod markers in that order.
        YTD.sqlParameter_Value("@p1", "C", TYY)
        YTD.sqlParameter_Value("@p2", "C", TMM)
        YTD.sqlParameter_Value("@p3", "C", TPP)
        ' The 93 values map as follows: 5 key columns, Column1 to Column40, 8 YTD totals,
        ' ComputerName, PayDate, and 38 timesheet columns. Only the five keys, ComputerName and
        ' PayDate go in as plain values. Every other value goes through SQL Server's
        ' EncryptByPassPhrase and is stored as varbinary. Anything reading these columns must
        ' decrypt with the same passphrase and convert back before using the numbers.
        cmdsqlStr = " INSERT INTO EN_TmpPayrollSlip(ID_company,CompanyYear,CompanyMonth,CompanyPeriod,Personid,Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,Column13,Column14,Column15,Column16,Column17,Column18,Column19,Column20,Column21,Column22,Column23,Column24,Column25,Column26,Column27,Column28,Column29,Column30,Column31,Column32,Column33,Column34,Column35,Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName,PayDate, Workd, WorkH, WorkM, WorkHoliday, " & _
                 " HolidayPay, HolidayNoPay, AbsentD, AbsentH, AbsentM,  WorkDec, " & _
            " LeaveDD, LeaveDH, LeaveDM,LeaveID,   LeaveIH,LeaveIM, EarlyH, EarlyM, " & _
            " LateH,  LateM, OT1H, OT1M, OT1B, OT2H, OT2M,  OT2B,OT3H, OT3M, OT3B, OT4H, OT4M, OT4B, OT5H, OT5M, OT5B, OT6H, OT6M,  " & _
                  " OT6B ) " & _
                 " VALUES(?,?,?,?,?,EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?), " & _
                 "EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?), " & _
                 "EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),?,?,EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?), " & _
                 "EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?), " & _
                 "EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?))"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' SingleRow means only the first grouped row is used. If the timesheet view returned
        ' several distinct rows for the period, the later groups are ignored.
        dr = YTD.ExecuteReader(CommandBehavior.SingleRow)
        Try
            ' If the person has no qualifying payment lines there is no row, and nothing is
            ' inserted. Because the delete has already run, the person then has no temp row at all
            ' for this period.
            If dr.Read Then
                ' The parameters must be added in exactly the order of the ? markers in cmdsqlStr:
                ' @p1 to @p93.
                cExecute.sqlParameter_Value("@p1", "NM", CompanyID)
                cExecute.sqlParameter_Value("@p2", "C", TYY)
                cExecute.sqlParameter_Value("@p3", "C", TMM)
                cExecute.sqlParameter_Value("@p4", "C", TPP)
                cExecute.sqlParameter_Value("@p5", "NM", personid)
                ' Appending "" turns DBNull into an empty string, and Val of that is 0. A value
                ' such as "1234.50" becomes 1234.5. Val stops at the first character it cannot
                ' read as a number.
                cExecute.sqlParameter_Value("@p6", "C", Val(dr("Column1") & ""))
                cExecute.sqlParameter_Value("@p7", "C", Val(dr("Column2") & ""))
                cExecute.sqlParameter_Value("@p8", "C", Val(dr("Column3") & ""))
                cExecute.sqlParameter_Value("@p9", "C", Val(dr("Column4") & ""))
                cExecute.sqlParameter_Value("@p10", "C", Val(dr("Column5") & ""))
                cExecute.sqlParameter_Value("@p11", "C", Val(dr("Column6") & ""))
                cExecute.sqlParameter_Value("@p12", "C", Val(dr("Column7") & ""))
                cExecute.sqlParameter_Value("@p13", "C", Val(dr("Column8") & ""))
                cExecute.sqlParameter_Value("@p14", "C", Val(dr("Column9") & ""))
                cExecute.sqlParameter_Value("@p15", "C", Val(dr("Column10") & ""))
                cExecute.sqlParameter_Value("@p16", "C", Val(dr("Column11") & ""))
                cExecute.sqlParameter_Value("@p17", "C", Val(dr("Column12") & ""))
                cExecute.sqlParameter_Value("@p18", "C", Val(dr("Column13") & ""))
                cExecute.sqlParameter_Value("@p19", "C", Val(dr("Column14") & ""))
                cExecute.sqlParameter_Value("@p20", "C", Val(dr("Column15") & ""))
                cExecute.sqlParameter_Value("@p21", "C", Val(dr("Column16") & ""))
                cExecute.sqlParameter_Value("@p22", "C", Val(dr("Column17") & ""))
                cExecute.sqlParameter_Value("@p23", "C", Val(dr("Column18") & ""))
                cExecute.sqlParameter_Value("@p24", "C", Val(dr("Column19") & ""))
                cExecute.sqlParameter_Value("@p25", "C", Val(dr("Column20") & ""))
                cExecute.sqlParameter_Value("@p26", "C", Val(dr("Column21") & ""))
                cExecute.sqlParameter_Value("@p27", "C", Val(dr("Column22") & ""))
                cExecute.sqlParameter_Value("@p28", "C", Val(dr("Column23") & ""))
                cExecute.sqlParameter_Value("@p29", "C", Val(dr("Column24") & ""))
                cExecute.sqlParameter_Value("@p30", "C", Val(dr("Column25") & ""))
                cExecute.sqlParameter_Value("@p31", "C", Val(dr("Column26") & ""))
                cExecute.sqlParameter_Value("@p32", "C", Val(dr("Column27") & ""))
                cExecute.sqlParameter_Value("@p33", "C", Val(dr("Column28") & ""))
                cExecute.sqlParameter_Value("@p34", "C", Val(dr("Column29") & ""))
                cExecute.sqlParameter_Value("@p35", "C", Val(dr("Column30") & ""))
                cExecute.sqlParameter_Value("@p36", "C", Val(dr("Column31") & ""))
                cExecute.sqlParameter_Value("@p37", "C", Val(dr("Column32") & ""))
                cExecute.sqlParameter_Value("@p38", "C", Val(dr("Column33") & ""))
                cExecute.sqlParameter_Value("@p39", "C", Val(dr("Column34") & ""))
                cExecute.sqlParameter_Value("@p40", "C", Val(dr("Column35") & ""))
                cExecute.sqlParameter_Value("@p41", "C", Val(dr("Column36") & ""))
                cExecute.sqlParameter_Value("@p42", "C", Val(dr("Column37") & ""))
                cExecute.sqlParameter_Value("@p43", "C", Val(dr("Column38") & ""))
                cExecute.sqlParameter_Value("@p44", "C", Val(dr("Column39") & ""))
                cExecute.sqlParameter_Value("@p45", "C", Val(dr("Column40") & ""))
                cExecute.sqlParameter_Value("@p46", "C", Val(dr("YTDNetIncome") & ""))
                cExecute.sqlParameter_Value("@p47", "C", Val(dr("YTDIncTax") & ""))
                cExecute.sqlParameter_Value("@p48", "C", Val(dr("YTDTax") & ""))
                cExecute.sqlParameter_Value("@p49", "C", Val(dr("YTDTaxC") & ""))
                cExecute.sqlParameter_Value("@p50", "C", Val(dr("YTDSSF") & ""))
                cExecute.sqlParameter_Value("@p51", "C", Val(dr("YTDSSFC") & ""))
                cExecute.sqlParameter_Value("@p52", "C", Val(dr("YTDPF") & ""))
                cExecute.sqlParameter_Value("@p53", "C", Val(dr("YTDPFC") & ""))
                ' The ComName literal from the select is stored as text, not run through Val, and
                ' it fills the ComputerName column.
                cExecute.sqlParameter_Value("@p54", "NV", dr("ComName") & "")
                ' The pay date comes from the argument, not the query, and passes through
                ' ConvertDateF into the unencrypted PayDate column.
                cExecute.sqlParameter_Value("@p55", "NV", ConvertDateF(Paydate))
                cExecute.sqlParameter_Value("@p56", "C", Val(dr("Workd") & ""))
                cExecute.sqlParameter_Value("@p57", "C", Val(dr("WorkH") & ""))
                cExecute.sqlParameter_Value("@p58", "C", Val(dr("WorkM") & ""))
                cExecute.sqlParameter_Value("@p59", "C", Val(dr("WorkHoliday") & ""))
                cExecute.sqlParameter_Value("@p60", "C", Val(dr("HolidayPay") & ""))
                cExecute.sqlParameter_Value("@p61", "C", Val(dr("HolidayNoPay") & ""))
                cExecute.sqlParameter_Value("@p62", "C", Val(dr("AbsentD") & ""))
                cExecute.sqlParameter_Value("@p63", "C", Val(dr("AbsentH") & ""))
                cExecute.sqlParameter_Value("@p64", "C", Val(dr("AbsentM") & ""))
                cExecute.sqlParameter_Value("@p65", "C", Val(dr("WorkDec") & ""))
                cExecute.sqlParameter_Value("@p66", "C", Val(dr("LeaveDD") & ""))
                cExecute.sqlParameter_Value("@p67", "C", Val(dr("LeaveDH") & ""))
                cExecute.sqlParameter_Value("@p68", "C", Val(dr("LeaveDM") & ""))
                cExecute.sqlParameter_Value("@p69", "C", Val(dr("LeaveID") & ""))
                cExecute.sqlParameter_Value("@p70", "C", Val(dr("LeaveIH") & ""))
                cExecute.sqlParameter_Value("@p71", "C", Val(dr("LeaveIM") & ""))
                cExecute.sqlParameter_Value("@p72", "C", Val(dr("EarlyH") & ""))
                cExecute.sqlParameter_Value("@p73", "C", Val(dr("EarlyM") & ""))
                cExecute.sqlParameter_Value("@p74", "C", Val(dr("LateH") & ""))
                cExecute.sqlParameter_Value("@p75", "C", Val(dr("LateM") & ""))
                cExecute.sqlParameter_Value("@p76", "C", Val(dr("OT1H") & ""))
                cExecute.sqlParameter_Value("@p77", "C", Val(dr("OT1M") & ""))
                cExecute.sqlParameter_Value("@p78", "C", Val(dr("OT1B") & ""))
                cExecute.sqlParameter_Value("@p79", "C", Val(dr("OT2H") & ""))
                cExecute.sqlParameter_Value("@p80", "C", Val(dr("OT2M") & ""))
                cExecute.sqlParameter_Value("@p81", "C", Val(dr("OT2B") & ""))
                cExecute.sqlParameter_Value("@p82", "C", Val(dr("OT3H") & ""))
                cExecute.sqlParameter_Value("@p83", "C", Val(dr("OT3M") & ""))
                cExecute.sqlParameter_Value("@p84", "C", Val(dr("OT3B") & ""))
                cExecute.sqlParameter_Value("@p85", "C", Val(dr("OT4H") & ""))
                cExecute.sqlParameter_Value("@p86", "C", Val(dr("OT4M") & ""))
                cExecute.sqlParameter_Value("@p87", "C", Val(dr("OT4B") & ""))
                cExecute.sqlParameter_Value("@p88", "C", Val(dr("OT5H") & ""))
                cExecute.sqlParameter_Value("@p89", "C", Val(dr("OT5M") & ""))
                cExecute.sqlParameter_Value("@p90", "C", Val(dr("OT5B") & ""))
                cExecute.sqlParameter_Value("@p91", "C", Val(dr("OT6H") & ""))
                cExecute.sqlParameter_Value("@p92", "C", Val(dr("OT6M") & ""))
                cExecute.sqlParameter_Value("@p93", "C", Val(dr("OT6B") & ""))
                ' An insert failure is shown here, and the method carries on.
                Try
                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            End If
        Finally
            ' The Finally releases the reader whether or not filling or executing throws. It has
            ' no Catch, so an error while reading a column leaves the method here, and SumYTD and
            ' the slip export are skipped.
            If Not dr Is Nothing Then
                dr.Dispose()
            End If
        End Try
        'UpdateYTD
        SumYTD(TYY, PersonidWeb, sqlweb, TMM, TPP)
        ' This runs after SumYTD, which receives the PersonidWeb field rather than the personid
        ' argument, with its arguments in the order year, person, connection, month, period.
        ' DoEvents lets the window process pending messages before the optional export.
        Application.DoEvents()
        'MONEY AND OT
        If ChkCust = "renbenor" Or ChkCust = "bravitro" Then
            ' Only the two customer codes tested above reach this block, and the comparison again
            ' ignores case.
            Dim obj As New C_ExportSlip
            Try
                ' DataSet.Tables returns Nothing for an unknown name, so on the first use the
                ' Clear call throws. The empty Catch lets that pass before the table is loaded.
                dsLoad.Tables("Load").Clear()
            Catch ex As Exception

            End Try

            ' One row is expected per payroll configuration of the company. CompanyID is quoted
            ' into the text, and only the first row returned is read below.
            sqlStr = "select PR_ConfigCompany.* " & _
                            " , PR_ConfigPayroll.*  " & _
                              "  FROM PR_ConfigCompany INNER JOIN" & _
                              " PR_ConfigPayroll ON PR_ConfigPayroll.ID_Company = PR_ConfigCompany.ID_Company" & _
                               " where PR_ConfigPayroll.ID_Company='" & CompanyID & "' "

            ' The lines that follow read Rows(0) of dsLoad's "Load" table, so this call must leave
            ' at least one row there.
            daLoad.GetDataset(dsLoad, sqlStr, "Load")
            ' The empty Catch means a missing config row or any failure inside Incom skips the
            ' overtime slip without any message.
            Try
                obj.LCompanyT = CompanyNameT
                obj.LCompanyE = CompanyNameE
                ' The Thai title reads as an overtime-pay slip, while the English title on the
                ' next line is the general "PAY SLIP".
                obj.LTitelT = "ใบจ่ายค่าจ้างล่วงเวลา"
                obj.LTitelE = "PAY SLIP"
                ' OT1 to OT5 are copied unchanged from the first config row. A DBNull there would
                ' fail the assignment and end the block through the Catch.
                obj.OT1 = dsLoad.Tables("Load").Rows(0).Item("OT1")
                obj.OT2 = dsLoad.Tables("Load").Rows(0).Item("OT2")
                obj.OT3 = dsLoad.Tables("Load").Rows(0).Item("OT3")
                obj.OT4 = dsLoad.Tables("Load").Rows(0).Item("OT4")
                obj.OT5 = dsLoad.Tables("Load").Rows(0).Item("OT5")
                ' The th-TH culture uses the Thai Buddhist calendar by default, so year Y is shown
                ' as Y + 543 and the month name is in Thai. The en-US line gives the Gregorian
                ' year and the English month name.
                obj.DateT = Paydate.ToString("dd/MMMM/yyyy", New System.Globalization.CultureInfo("th-TH")) & ""
                obj.DateE = Paydate.ToString("dd/MMMM/yyyy", New System.Globalization.CultureInfo("en-US")) & ""
                ' Incom is called with PersonidWeb, not the personid argument, together with the
                ' same year, month, period, company and connection string.
                obj.Incom(PersonidWeb, TYY, TMM, TPP, CompanyID, sqlweb)
            Catch ex As Exception

            End Try
        End If
    End Function

End Class
