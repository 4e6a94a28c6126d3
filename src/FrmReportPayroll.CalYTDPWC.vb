' Builds a per-company, per-person payroll summary for one pay year, month and period and stores
' it in PRT_TmpPayrollReportAllCom, tagged with this computer's name. The routine first deletes
' this computer's earlier rows for the same period. It then loops over every company and lists the
' persons with pay data in that period. For each person it runs one grouped query that sums
' payment amounts into 40 report columns and several year-to-date totals, and inserts the result
' as one row. Option Compare Text makes string comparisons in this file case-insensitive,
' including the empty-string check on the scalar result.
Option Compare Text
Partial Public Class FrmReportPayroll
    Inherits Form

#Region "calYTD"
    ''' <summary>
    ''' TmpWh is pasted verbatim into the person filter right after WherePersonStatus1, so it must
    ''' be empty or a complete predicate that starts with its own connector such as " and ...". The
    ''' year comes from ccmYear, the month from mccMonth and the period from ccmPeriod, and these
    ''' same three values drive the delete, the person query and the totals query.
    ''' </summary>
    Private Sub calYTDPWC(ByVal TmpWh As String)
        Dim IRec As Integer = 0
        ' cExecute is a form-level field that is reused: here it runs the delete, and later it is
        ' replaced by a new instance that runs the inserts.
        cExecute = New connExecute("")
        Try
            ' The delete runs inside its own transaction, in this order: begin, set the SQL, bind
            ' the command, attach the transaction, add the values, execute and commit. Only the
            ' delete is transactional; the inserts further down are not.
            cExecute.BeginTransaction()
            ' The delete is limited to this computer's name and the selected period. Running the
            ' report again replaces this machine's earlier result, and rows written by other
            ' computers are left alone.
            sql = "delete from PRT_TmpPayrollReportAllCom where  ComputerName = ? and ( PRT_TmpPayrollReportAllCom.CompanyYear = ? " & _
             " and  PRT_TmpPayrollReportAllCom.CompanyMonth = ?" & _
             " and  PRT_TmpPayrollReportAllCom.CompanyPeriod = ?) "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            ' The ? markers are positional, so the values must be added in the order ComputerName,
            ' CompanyYear, CompanyMonth, CompanyPeriod. ComName & "" turns a Nothing name into an
            ' empty string.
            cExecute.sqlParameter_Value("@p1", "NV", ComName & "")
            cExecute.sqlParameter_Value("@p2", "C", CStr(ccmYear.Value.Year))
            ' Month and period are stored as two-character text, so both are trimmed and
            ' left-padded with zeros; a month of "3" becomes "03" and a period of "1" becomes
            ' "01". The later queries pad them the same way so that they match.
            cExecute.sqlParameter_Value("@p3", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p4", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' If the delete fails, the message is shown and the transaction is rolled back, but
            ' the routine still goes on to compute and insert rows.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try
        Try
            ' ds.Tables("company") is Nothing on the first run, so the resulting exception is
            ' ignored. On later runs this empties the table, so an earlier company list cannot add
            ' to the rows looped over below.
            ds.Tables("company").Clear()
        Catch ex As Exception
        End Try
        ' Every company is loaded with no filter, so the whole person-and-insert pass below
        ' repeats once per company ID.
        sqlStr = " Select ID_company from COM_Company "
        da.GetDataset(ds, sqlStr, "company")
        For Each dr In ds.Tables("company").Rows
            ' Distinct is needed because the left join to PRT_Payment yields one row per payment.
            ' Without it a person would appear once per payment and be summed and inserted several
            ' times. The lookup-table joins exist so that WhereUser, WherePersonStatus1 and TmpWh
            ' can refer to their columns.
            sqlStr = " Select Distinct PNT_Person.PersonID,PayYear,PayMonth, PayPeriod "
            sqlStr &= " From PRT_DataPay INNER JOIN " & _
            "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
            " PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
            "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
            "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
            "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
            "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
            "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
            "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
            "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
            "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
            ' Only persons of the current company with ChkDeletePerson = 1 and pay data in the
            ' selected year, month and period are kept. The company ID is concatenated as a raw
            ' number, while month and period are padded and have any single quotes doubled before
            ' being placed in quotes.
            sqlStr += " Where " & WhereUser & " " & " and PNT_Person.CompanyID = " & dr("ID_Company") & " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus1 & TmpWh & " and PayYear = '" & ccmYear.Value.Year & "' and PayMonth = '" _
                    & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") _
                    & "' and PayPeriod = '" _
                    & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") _
                    & "' Order by PNT_Person.PersonID"
            Try
                ' Emptied before each company's fill so one company's persons do not carry into
                ' the next company's loop; on the first pass the table may not exist yet, and that
                ' exception is ignored.
                ds.Tables("FindP").Clear()
            Catch ex As Exception
            End Try
            ' FindP now holds the persons to process for this company, ordered by PersonID; the
            ' progress bar below counts its rows.
            da.GetDataset(ds, sqlStr, "FindP")
            ' cExecute2 is prepared once per company and reused for every person; only its person
            ' parameter changes inside the loop.
            Dim cExecute2 As New connExecute("")
            With cExecute2
                ' Each sum adds IncomeTypeNum * Amount for the payments whose income code or
                ' report code matches, and CASE without ELSE yields NULL when nothing matches. For
                ' example, a 1000 payment with IncomeTypeNum 1 mapped to 'Column3' plus a 200
                ' payment with IncomeTypeNum -1 also mapped there gives Column3 = 800. Codes E5
                ' and E6 both feed YTDTax. Rows marked NoTawi50 = 1 and zero amounts are excluded.
                ' Because year, month, period, company and person are all fixed, the GROUP BY
                ' leaves at most one row.
                .sqlStr = " SELECT      personid,ID_company,PayYear,PayMonth ,PayPeriod, " & _
                    " sum((case incometax  when '0' then 0  when 1 " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                    " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'  " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                    " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                    " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                    " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                    " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                   " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column1' " & _
                   " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column1, " & _
                   " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column2' " & _
                   " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column2, " & _
                   " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column3' " & _
                   " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column3,  " & _
                   " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column4' " & _
                   " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column4, " & _
                   " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column5'" & _
                   " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column5, " & _
                 "  sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column6'  " & _
                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column6, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column7' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column7, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column8' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column8,   " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column9' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column9,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column10' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column10,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column11' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column11,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column12' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column12,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column13' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column13, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column14' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column14,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column15' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column15, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column16' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column16, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column17' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column17, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column18' " & _
                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column18, " & _
                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column19' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column19, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column20' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column20,  " & _
                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column21' " & _
                  " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column21, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column22' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column22, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column23' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column23,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column24' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column24, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column25' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column25, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column26' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column26, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column27' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column27, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column28' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column28, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column29' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column29, " & _
                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column30' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column30, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column31' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column31, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column32' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column32,  " & _
                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column33' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column33, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column34' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column34, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column35' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column35, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column36' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column36,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column37' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column37, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column38' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column38,  " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column39' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column39, " & _
                  " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column40' " & _
                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column40  " & _
                 " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN     PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
                 " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = ?  and  Prt_payment.PayMonth = ?" _
                  & "  and  PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") _
                  & "'  )   AND (PR_ConfigIncome.ID_Company = " & dr("ID_Company") & ") AND " & "(PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid ,ID_company,PayYear,PayMonth ,PayPeriod;"
                ' Year and month go into the first two ? markers while the period is embedded as a
                ' literal, so the third marker, PersonID, is the remaining positional value and is
                ' filled per person.
                .cmdConnection()
                .sqlParameter_Value("@p1", "C", CStr(ccmYear.Value.Year))
                .sqlParameter_Value("@p2", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
            End With

            ' A new instance replaces the delete executor. This one is bound once to the INSERT
            ' and reused for every person of this company.
            cExecute = New connExecute("")
            ' The INSERT has 54 columns and 54 markers. The sqlParameter_Value calls in the loop,
            ' @p1 to @p54, follow this column order exactly; Column1 to Column40 come before the
            ' YTD fields, and ComputerName is last.
            cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod,Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,Column13,Column14,Column15,Column16,Column17,Column18,Column19,Column20,Column21,Column22,Column23,Column24,Column25,Column26,Column27,Column28,Column29,Column30,Column31,Column32,Column33,Column34,Column35,Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' Index 0 holds this company's person count and index 1 the number processed so far.
            ' The array is declared inside the company loop, so progress restarts at zero for each
            ' company.
            Dim MProgress(2) As Long
            MProgress(0) = ds.Tables("FindP").Rows.Count
            MProgress(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each drPerson As DataRow In ds.Tables("FindP").Rows
                ' PersonID is set as a numeric value on the shared totals command before it runs
                ' twice below.
                cExecute2.sqlParameter_Value("@p3", "NM", drPerson("PersonID"))
                ' The grouped query is first run as a scalar; its first column is personid. Only a
                ' non-empty result leads to the reader and the insert, so a person with pay data
                ' but no qualifying payments gets no row.
                If cExecute2.ExecuteScalar <> "" Then
                    ' SingleRow fits because the grouping returns at most one row for a single
                    ' person.
                    Using reader As System.Data.Common.DbDataReader = cExecute2.ExecuteReader(CommandBehavior.SingleRow)
                        With reader
                            If .Read Then
                                ' Val(x & "") turns a NULL sum into 0, because DBNull & "" gives
                                ' "" and Val("") is 0. A person with no Column7 payments therefore
                                ' stores 0 rather than NULL.
                                cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                                cExecute.sqlParameter_Value("@p2", "NM", Val(.Item("ID_company") & ""))
                                ' Year, month and period are copied from the grouped row, so they
                                ' carry the same padded values that the delete filter matches on
                                ' the next run.
                                cExecute.sqlParameter_Value("@p3", "C", .Item("PayYear"))
                                cExecute.sqlParameter_Value("@p4", "C", .Item("PayMonth"))
                                cExecute.sqlParameter_Value("@p5", "C", .Item("PayPeriod"))
                                ' @p6 to @p45 map Column1 to Column40 in sequence, so the
                                ' parameter number is always the column number plus 5; inserting a
                                ' column means renumbering everything after it.
                                cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("Column1") & ""))
                                cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("Column2") & ""))
                                cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("Column3") & ""))
                                cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("Column4") & ""))
                                cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("Column5") & ""))

                                cExecute.sqlParameter_Value("@p11", "DO", Val(.Item("Column6") & ""))
                                cExecute.sqlParameter_Value("@p12", "DO", Val(.Item("Column7") & ""))
                                cExecute.sqlParameter_Value("@p13", "DO", Val(.Item("Column8") & ""))
                                cExecute.sqlParameter_Value("@p14", "DO", Val(.Item("Column9") & ""))
                                cExecute.sqlParameter_Value("@p15", "DO", Val(.Item("Column10") & ""))
                                cExecute.sqlParameter_Value("@p16", "DO", Val(.Item("Column11") & ""))
                                cExecute.sqlParameter_Value("@p17", "DO", Val(.Item("Column12") & ""))
                                cExecute.sqlParameter_Value("@p18", "DO", Val(.Item("Column13") & ""))
                                cExecute.sqlParameter_Value("@p19", "DO", Val(.Item("Column14") & ""))
                                cExecute.sqlParameter_Value("@p20", "DO", Val(.Item("Column15") & ""))
                                cExecute.sqlParameter_Value("@p21", "DO", Val(.Item("Column16") & ""))
                                cExecute.sqlParameter_Value("@p22", "DO", Val(.Item("Column17") & ""))
                                cExecute.sqlParameter_Value("@p23", "DO", Val(.Item("Column18") & ""))
                                cExecute.sqlParameter_Value("@p24", "DO", Val(.Item("Column19") & ""))
                                cExecute.sqlParameter_Value("@p25", "DO", Val(.Item("Column20") & ""))
                                cExecute.sqlParameter_Value("@p26", "DO", Val(.Item("Column21") & ""))
                                cExecute.sqlParameter_Value("@p27", "DO", Val(.Item("Column22") & ""))
                                cExecute.sqlParameter_Value("@p28", "DO", Val(.Item("Column23") & ""))
                                cExecute.sqlParameter_Value("@p29", "DO", Val(.Item("Column24") & ""))
                                cExecute.sqlParameter_Value("@p30", "DO", Val(.Item("Column25") & ""))
                                cExecute.sqlParameter_Value("@p31", "DO", Val(.Item("Column26") & ""))
                                cExecute.sqlParameter_Value("@p32", "DO", Val(.Item("Column27") & ""))
                                cExecute.sqlParameter_Value("@p33", "DO", Val(.Item("Column28") & ""))
                                cExecute.sqlParameter_Value("@p34", "DO", Val(.Item("Column29") & ""))
                                cExecute.sqlParameter_Value("@p35", "DO", Val(.Item("Column30") & ""))
                                cExecute.sqlParameter_Value("@p36", "DO", Val(.Item("Column31") & ""))
                                cExecute.sqlParameter_Value("@p37", "DO", Val(.Item("Column32") & ""))
                                cExecute.sqlParameter_Value("@p38", "DO", Val(.Item("Column33") & ""))
                                cExecute.sqlParameter_Value("@p39", "DO", Val(.Item("Column34") & ""))
                                cExecute.sqlParameter_Value("@p40", "DO", Val(.Item("Column35") & ""))
                                cExecute.sqlParameter_Value("@p41", "DO", Val(.Item("Column36") & ""))
                                cExecute.sqlParameter_Value("@p42", "DO", Val(.Item("Column37") & ""))
                                cExecute.sqlParameter_Value("@p43", "DO", Val(.Item("Column38") & ""))
                                cExecute.sqlParameter_Value("@p44", "DO", Val(.Item("Column39") & ""))
                                cExecute.sqlParameter_Value("@p45", "DO", Val(.Item("Column40") & ""))
                                ' The YTD values follow the INSERT column order (NetIncome,
                                ' IncTax, Tax, TaxC, SSF, SSFC, PF, PFC), which differs from the
                                ' order of the SELECT aliases.
                                cExecute.sqlParameter_Value("@p46", "DO", Val(.Item("YTDNetIncome") & ""))
                                cExecute.sqlParameter_Value("@p47", "DO", Val(.Item("YTDIncTax") & ""))
                                cExecute.sqlParameter_Value("@p48", "DO", Val(.Item("YTDTax") & ""))
                                cExecute.sqlParameter_Value("@p49", "DO", Val(.Item("YTDTaxC") & ""))
                                cExecute.sqlParameter_Value("@p50", "DO", Val(.Item("YTDSSF") & ""))
                                cExecute.sqlParameter_Value("@p51", "DO", Val(.Item("YTDSSFC") & ""))
                                cExecute.sqlParameter_Value("@p52", "DO", Val(.Item("YTDPF") & ""))
                                cExecute.sqlParameter_Value("@p53", "DO", Val(.Item("YTDPFC") & ""))
                                ' The computer name ties each inserted row to the delete filter at
                                ' the top, so the next run on this machine clears it.
                                cExecute.sqlParameter_Value("@p54", "NV", ComName & "")
                                ' A failed insert is ignored, and the loop moves on with that
                                ' person left out of the table and no message shown.
                                Try
                                    cExecute.ExecuteNonQuery("")
                                Catch ex As Exception
                                End Try

                            End If
                        End With
                    End Using
                End If
                ' Processing pending window messages keeps the form repainting and the progress
                ' bar visible during a long loop on the UI thread.
                Application.DoEvents()
                MProgress(1) = MProgress(1) + 1
                ' Updates stop once the bar reaches its maximum; the value itself is never raised
                ' past the computed percentage.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The percentage is the processed count over the total, truncated; after 3 of
                    ' 8 persons, Int(3 / 8 * 100) = Int(37.5) = 37. The total cannot be zero here
                    ' because the loop body only runs when FindP has rows.
                    XtraProgressBar1.BarValue = Int(MProgress(1) / MProgress(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            ' The bar is hidden at the end of each company, and the next company shows it again
            ' starting from 0.
            XtraProgressBar1.Visible = False
        Next
    End Sub
#End Region
End Class
