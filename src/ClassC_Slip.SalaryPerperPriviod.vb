' Rebuilds one person's payroll slip row in EN_TmpPayrollSlip for a given year, month and period,
' then calls SumYTDPriviod. It works in three stages, using the shared cExecute object and a local
' cselect command. First it deletes any existing row for that person and period. Then it reads one
' aggregated row from PRT_Payment joined to PR_ConfigIncome and vWTimeSheet, and inserts it with
' most figures wrapped in SQL Server's EncryptByPassPhrase. CompanyID, ComName and tmpincomeAuto1
' to tmpincomeAuto40 are not declared here and must hold usable values before the call, because
' they are spliced into or bound to the queries.
Imports System.Data.SqlClient
Partial Public Class ClassC_Slip

    ''' <summary>
    ''' TYY, TMM and TPP are bound as the year, month and period in both the delete and the select.
    ''' personid and Paydate describe the slip row. Priviod and Priviod_SP are only forwarded to
    ''' SumYTDPriviod. No value is ever assigned to the function name, so callers get Nothing.
    ''' </summary>
    Public Function SalaryPerperPriviod(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer, ByVal sqlweb As String, ByVal Paydate As Date, ByVal Priviod As String, ByVal Priviod_SP As String)
        ' cExecute is not declared in this method, so it is shared state and this assignment
        ' replaces whatever command was left there. The same object is reused below for the insert
        ' once the delete has been committed.
        cExecute = New connExecute(sqlweb)
        Try
            ' The transaction covers only the delete and is committed before the select runs. A
            ' later failure in the read or insert therefore leaves the person with no slip row for
            ' this period.
            cExecute.BeginTransaction()
            ' The three ? markers are filled in order by @p1 to @p3 below, while personid is
            ' concatenated into the text. Since personid is an Integer the text is always digits,
            ' so 1025 gives Personid = '1025'.
            sql = "delete from EN_TmpPayrollSlip where  Personid = '" & personid & "' and ( EN_TmpPayrollSlip.CompanyYear = ?  and " & " EN_TmpPayrollSlip.CompanyMonth = ?  and " & " EN_TmpPayrollSlip.CompanyPeriod = ?) "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "C", TYY)
            cExecute.sqlParameter_Value("@p2", "C", TMM)
            cExecute.sqlParameter_Value("@p3", "C", TPP)
            ' Deleting before inserting means each run replaces the person's row for the period
            ' instead of adding beside it. When no row exists, the delete simply affects zero
            ' rows.
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' A failed delete is shown and rolled back, but execution does not stop here: the
            ' select, the insert and the YTD update still run.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        ' A second command object does the read so that cExecute can hold the prepared insert
        ' while this reader is open and values are copied across.
        Dim cselect As connExecute = New connExecute("")

        With cselect
            ' Each YTD column is a SUM over a CASE that picks payment rows by IncomeAuto code
            ' (incometax for YTDIncTax) and multiplies Amount by PR_ConfigIncome.IncomeTypeNum.
            ' Rows matching no WHEN give NULL, which SUM ignores. For example, two A0 rows of 1000
            ' and 250 with IncomeTypeNum 1 give YTDNetIncome 1250, and with no A0 rows the result
            ' is NULL. The tmpincomeAuto fragments must yield columns named Column1 to Column40,
            ' each ending in a comma, because the reader fetches those names and vWTimeSheet.Workd
            ' follows directly.
            .sqlStr = " SELECT      PRT_Payment.personid,? as ComName ,ID_company,PayYear,PayMonth ,PayPeriod, " & _
                      " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                            " sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                            " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                            " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                            " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                            " sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                            " sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                            " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC," & _
                      " " & tmpincomeAuto1 & tmpincomeAuto2 & tmpincomeAuto3 & tmpincomeAuto4 & tmpincomeAuto5 & tmpincomeAuto6 & tmpincomeAuto7 & tmpincomeAuto8 & tmpincomeAuto9 & tmpincomeAuto10 & _
                      tmpincomeAuto11 & tmpincomeAuto12 & tmpincomeAuto13 & tmpincomeAuto14 & tmpincomeAuto15 & tmpincomeAuto16 & tmpincomeAuto17 & tmpincomeAuto18 & tmpincomeAuto19 & tmpincomeAuto20 & _
                      tmpincomeAuto21 & tmpincomeAuto22 & tmpincomeAuto23 & tmpincomeAuto24 & tmpincomeAuto25 & tmpincomeAuto26 & tmpincomeAuto27 & tmpincomeAuto28 & tmpincomeAuto29 & tmpincomeAuto30 & _
                      tmpincomeAuto31 & tmpincomeAuto32 & tmpincomeAuto33 & tmpincomeAuto34 & tmpincomeAuto35 & tmpincomeAuto36 & tmpincomeAuto37 & tmpincomeAuto38 & tmpincomeAuto39 & tmpincomeAuto40 & _
                      " vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,  " & _
                                "   vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  " & _
                                "vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   " & _
                                "vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, " & _
                                "vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, " & _
                                "vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B " & _
                               " FROM      PRT_Payment Left OUTER JOIN " & _
                               " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
                                 " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
                                 " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear  WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND " & _
                                "(PRT_Payment.PayYear = ?  and " & " Prt_payment.PayMonth = ? and " & _
                                " Prt_payment.PayPeriod = ?  )   AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
                                " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod, vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,  " & _
                                "   vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  " & _
                                "vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   " & _
                                "vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, " & _
                                "vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, " & _
                                "vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B " & _
                                ";"
            ' Drops a comma that sits directly before FROM. The list as built ends with
            ' vWTimeSheet.OT6B and no comma, so this changes the text only if one of the spliced
            ' fragments produces that pattern.
            .sqlStr = (.sqlStr.Replace(", FROM", "  FROM"))
            ' Only payments with NoTawi50 equal to 0 or NULL count, and only for this person,
            ' period and CompanyID. Because the filter tests PR_ConfigIncome.ID_Company, payments
            ' with no matching config row drop out despite the left join. The timesheet columns
            ' appear in the GROUP BY so they can be selected beside the sums.
            .cmdConnection()
            ' Binding order mirrors the markers: the first ? is the ComName literal in the select
            ' list, and the next three are the year, month and period in the WHERE clause.
            .sqlParameter_Value("@p1", "NV", ComName)
            .sqlParameter_Value("@p2", "C", TYY)
            .sqlParameter_Value("@p3", "C", TMM)
            .sqlParameter_Value("@p4", "C", TPP)
            ' The column list has 93 entries, filled by @p1 to @p93 below in the same order. A
            ' column added here needs a ? at the matching VALUES position and a parameter call at
            ' the matching index. Apart from the five leading keys and one unwrapped ?,? pair, the
            ' values are wrapped in EncryptByPassPhrase, so these columns hold encrypted binary
            ' and are readable only through DecryptByPassPhrase with the same phrase.
            cmdsqlStr = " INSERT INTO EN_TmpPayrollSlip(ID_company,CompanyYear,CompanyMonth,CompanyPeriod,Personid,Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,Column13,Column14,Column15,Column16,Column17,Column18,Column19,Column20,Column21,Column22,Column23,Column24,Column25,Column26,Column27,Column28,Column29,Column30,Column31,Column32,Column33,Column34,Column35,Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName,PayDate, Workd, WorkH, WorkM, WorkHoliday,  " & _
                        "HolidayPay, HolidayNoPay, AbsentD, AbsentH, AbsentM,  " & _
                        "WorkDec,  LeaveDD, LeaveDH, LeaveDM,LeaveID,   " & _
                        "LeaveIH,LeaveIM, EarlyH, EarlyM,  LateH,  LateM, " & _
                        "OT1H, OT1M, OT1B, OT2H, OT2M,  OT2B,OT3H, OT3M, OT3B, OT4H, OT4M, OT4B, " & _
                        "OT5H, OT5M, OT5B, OT6H, OT6M,   OT6B ) " & _
                         " VALUES(?,?,?,?,?," & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?), " & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?), " & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),?,?," & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?), " & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?), " & _
                         "EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?))"
            ' The insert text is prepared on cExecute before the select executes. Its parameters
            ' are added only once a row has been read.
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' SingleRow asks for at most one row, and only that first group is copied even if the
            ' joins produce more. dr is typed as Object, so its Read and indexer calls are
            ' late-bound.
            Using dr As Object = .ExecuteReader(CommandBehavior.SingleRow)
                ' With no matching payments nothing is inserted, so after the delete the person
                ' has no slip row for the period. SumYTDPriviod is still called afterwards.
                If dr.Read Then
                    ' The five key values are the ones the delete at the top filters on. Because
                    ' they stay unencrypted, the next run for the same person and period finds and
                    ' replaces this row.
                    cExecute.sqlParameter_Value("@p1", "NM", CompanyID) 'vcID_Company
                    cExecute.sqlParameter_Value("@p2", "C", TYY)
                    cExecute.sqlParameter_Value("@p3", "C", TMM)
                    cExecute.sqlParameter_Value("@p4", "C", TPP)
                    cExecute.sqlParameter_Value("@p5", "NM", personid)
                    ' Appending "" turns a DBNull into an empty string, and Val of that is 0, so
                    ' NULL sums become 0. Val also stops at the first character it cannot read, so
                    ' "12.5" gives 12.5 while "1,200" gives 1.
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
                    ' The eight YTD values are bound in the insert's column order (net income,
                    ' income tax, tax, tax C, SSF, SSF C, PF, PF C), which differs from their
                    ' order in the select. The reader is indexed by name, so only the insert order
                    ' matters here.
                    cExecute.sqlParameter_Value("@p46", "C", Val(dr("YTDNetIncome") & ""))
                    cExecute.sqlParameter_Value("@p47", "C", Val(dr("YTDIncTax") & ""))
                    cExecute.sqlParameter_Value("@p48", "C", Val(dr("YTDTax") & ""))
                    cExecute.sqlParameter_Value("@p49", "C", Val(dr("YTDTaxC") & ""))
                    cExecute.sqlParameter_Value("@p50", "C", Val(dr("YTDSSF") & ""))
                    cExecute.sqlParameter_Value("@p51", "C", Val(dr("YTDSSFC") & ""))
                    cExecute.sqlParameter_Value("@p52", "C", Val(dr("YTDPF") & ""))
                    cExecute.sqlParameter_Value("@p53", "C", Val(dr("YTDPFC") & ""))
                    ' ComName returns through the select's first ? and lands in the ComputerName
                    ' column, which the insert leaves unwrapped. Appending "" keeps a DBNull from
                    ' being passed.
                    cExecute.sqlParameter_Value("@p54", "NV", dr("ComName") & "")
                    ' The pay date is not read from the query; it comes from the Paydate argument,
                    ' is formatted by ConvertDateF, and is bound as text into the PayDate column.
                    cExecute.sqlParameter_Value("@p55", "NV", ConvertDateF(Paydate))
                    ' These fields come from the left-joined vWTimeSheet. A period with no
                    ' timesheet row therefore stores 0 in every one of @p56 to @p93 through the
                    ' Val conversion.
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
                    ' An insert error is shown, and the YTD update still runs.
                    Try
                        cExecute.ExecuteNonQuery("")
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End Using
        End With
        ''UPdate Amount
        SumYTDPriviod(TYY, PersonidWeb, sqlweb, TMM, TPP, Priviod, Priviod_SP)

        ' Lets pending window messages be processed before returning, which keeps the UI
        ' responsive if the caller repeats this method for many people.
        Application.DoEvents()

    End Function


End Class
