' Replaces the stored slip header row for one company and payroll period in EN_TmpHeadPayrollSlip.
' InsertHeadColumn first deletes every row matching the company, year, month and period held in
' class fields, and commits that delete in its own transaction. It then opens a second connExecute
' and inserts a single row with the four key values plus eighty header values read from
' tmp_HeadSlip. The two steps never share a transaction, so the delete stays committed even when
' the insert that follows fails.
Option Compare Text

Partial Public Class ClassC_Slip


#Region "InsertHeadTableColumn"
    ''' <summary>
    ''' Before calling, the caller must set CompanyID, TYY, TMM, TPP and tmp_HeadSlip, because the
    ''' method reads only those fields. The sqlweb argument goes straight to each connExecute
    ''' constructor. A delete failure is handled here and the caller gets no exception, while an
    ''' insert failure is re-thrown.
    ''' </summary>
    Public Sub InsertHeadColumn(ByVal sqlweb As String)
        cExecute = New connExecute(sqlweb)
        Try
            cExecute.BeginTransaction()
            ' Deleting by the full key first means that running the method again for the same
            ' period replaces the earlier header row rather than adding a duplicate.
            sql = "delete from EN_TmpHeadPayrollSlip where  ID_company= ? and  EN_TmpHeadPayrollSlip.CompanyYear = ? " & _
                                          " and  EN_TmpHeadPayrollSlip.CompanyMonth = ? " & _
                                          " and  EN_TmpHeadPayrollSlip.CompanyPeriod = ? "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            ' The values are added in placeholder order: company, year, month, period. This
            ' matches the WHERE clause, where CompanyYear comes before CompanyMonth and
            ' CompanyPeriod.
            cExecute.sqlParameter_Value("@p1", "NM", CompanyID)
            cExecute.sqlParameter_Value("@p2", "NV", TYY)
            cExecute.sqlParameter_Value("@p3", "NV", TMM)
            cExecute.sqlParameter_Value("@p4", "NV", TPP)
            ' If this fails, the error is shown and rolled back, and the insert below is skipped.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' After the message is shown, the transaction is rolled back and the sub returns, so
            ' the insert never runs.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Sub
        End Try
        ' A new connExecute is created for the insert, which runs in a separate second
        ' transaction. By this point the delete has been committed, so an insert that fails leaves
        ' no header row at all for that key.
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
            ' The statement holds 84 placeholders: 4 key columns plus ColumnT1 to ColumnT40 plus
            ' ColumnE1 to ColumnE40, that is 4 + 40 + 40 = 84. To add a column, the column name,
            ' one more placeholder and one more parameter call must all be added at matching
            ' positions.
            cmdsqlStr = "Insert Into EN_TmpHeadPayrollSlip (ID_company,CompanyPeriod,CompanyMonth,CompanyYear,ColumnT1,ColumnT2,ColumnT3,ColumnT4,ColumnT5,ColumnT6,ColumnT7" & _
                                                             ", ColumnT8,ColumnT9,ColumnT10,ColumnT11,ColumnT12,ColumnT13,ColumnT14,ColumnT15,ColumnT16,ColumnT17,ColumnT18,ColumnT19,ColumnT20,ColumnT21,ColumnT22,ColumnT23,ColumnT24" & _
                                                             ", ColumnT25,ColumnT26,ColumnT27,ColumnT28,ColumnT29,ColumnT30,ColumnT31,ColumnT32,ColumnT33,ColumnT34,ColumnT35,ColumnT36,ColumnT37,ColumnT38,ColumnT39,ColumnT40,ColumnE1" & _
                                                             ", ColumnE2,ColumnE3,ColumnE4,ColumnE5,ColumnE6,ColumnE7,ColumnE8,ColumnE9,ColumnE10,ColumnE11,ColumnE12,ColumnE13,ColumnE14,ColumnE15,ColumnE16,ColumnE17,ColumnE18,ColumnE19,ColumnE20" & _
                                                             ", ColumnE21,ColumnE22,ColumnE23,ColumnE24,ColumnE25,ColumnE26,ColumnE27,ColumnE28,ColumnE29,ColumnE30,ColumnE31,ColumnE32,ColumnE33,ColumnE34,ColumnE35,ColumnE36,ColumnE37,ColumnE38,ColumnE39,ColumnE40" & _
                                                                                                "  ) Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' Here the key order is company, period, month, year, following the insert column
            ' list. This differs from the order used for the delete above, so TPP and TYY must not
            ' be swapped when editing either block.
            cExecute.sqlParameter_Value("@p1", "NM", CompanyID)
            cExecute.sqlParameter_Value("@p2", "NV", TPP)
            cExecute.sqlParameter_Value("@p3", "NV", TMM)
            cExecute.sqlParameter_Value("@p4", "NV", TYY)
            ' Parameters @p5 to @p44 carry HCol1 to HCol40 into ColumnT1 to ColumnT40, in the same
            ' order. For example, @p5 holds HCol1 and lands in ColumnT1.
            cExecute.sqlParameter_Value("@p5", "NV", tmp_HeadSlip.HCol1)
            cExecute.sqlParameter_Value("@p6", "NV", tmp_HeadSlip.HCol2)
            cExecute.sqlParameter_Value("@p7", "NV", tmp_HeadSlip.HCol3)
            cExecute.sqlParameter_Value("@p8", "NV", tmp_HeadSlip.HCol4)
            cExecute.sqlParameter_Value("@p9", "NV", tmp_HeadSlip.HCol5)
            cExecute.sqlParameter_Value("@p10", "NV", tmp_HeadSlip.HCol6)
            cExecute.sqlParameter_Value("@p11", "NV", tmp_HeadSlip.HCol7)
            cExecute.sqlParameter_Value("@p12", "NV", tmp_HeadSlip.HCol8)
            cExecute.sqlParameter_Value("@p13", "NV", tmp_HeadSlip.HCol9)
            cExecute.sqlParameter_Value("@p14", "NV", tmp_HeadSlip.HCol10)
            cExecute.sqlParameter_Value("@p15", "NV", tmp_HeadSlip.HCol11)
            cExecute.sqlParameter_Value("@p16", "NV", tmp_HeadSlip.HCol12)
            cExecute.sqlParameter_Value("@p17", "NV", tmp_HeadSlip.HCol13)
            cExecute.sqlParameter_Value("@p18", "NV", tmp_HeadSlip.HCol14)
            cExecute.sqlParameter_Value("@p19", "NV", tmp_HeadSlip.HCol15)
            cExecute.sqlParameter_Value("@p20", "NV", tmp_HeadSlip.HCol16)
            cExecute.sqlParameter_Value("@p21", "NV", tmp_HeadSlip.HCol17)
            cExecute.sqlParameter_Value("@p22", "NV", tmp_HeadSlip.HCol18)
            cExecute.sqlParameter_Value("@p23", "NV", tmp_HeadSlip.HCol19)
            cExecute.sqlParameter_Value("@p24", "NV", tmp_HeadSlip.HCol20)
            cExecute.sqlParameter_Value("@p25", "NV", tmp_HeadSlip.HCol21)
            cExecute.sqlParameter_Value("@p26", "NV", tmp_HeadSlip.HCol22)
            cExecute.sqlParameter_Value("@p27", "NV", tmp_HeadSlip.HCol23)
            cExecute.sqlParameter_Value("@p28", "NV", tmp_HeadSlip.HCol24)
            cExecute.sqlParameter_Value("@p29", "NV", tmp_HeadSlip.HCol25)
            cExecute.sqlParameter_Value("@p30", "NV", tmp_HeadSlip.HCol26)
            cExecute.sqlParameter_Value("@p31", "NV", tmp_HeadSlip.HCol27)
            cExecute.sqlParameter_Value("@p32", "NV", tmp_HeadSlip.HCol28)
            cExecute.sqlParameter_Value("@p33", "NV", tmp_HeadSlip.HCol29)
            cExecute.sqlParameter_Value("@p34", "NV", tmp_HeadSlip.HCol30)
            cExecute.sqlParameter_Value("@p35", "NV", tmp_HeadSlip.HCol31)
            cExecute.sqlParameter_Value("@p36", "NV", tmp_HeadSlip.HCol32)
            cExecute.sqlParameter_Value("@p37", "NV", tmp_HeadSlip.HCol33)
            cExecute.sqlParameter_Value("@p38", "NV", tmp_HeadSlip.HCol34)
            cExecute.sqlParameter_Value("@p39", "NV", tmp_HeadSlip.HCol35)
            cExecute.sqlParameter_Value("@p40", "NV", tmp_HeadSlip.HCol36)
            cExecute.sqlParameter_Value("@p41", "NV", tmp_HeadSlip.HCol37)
            cExecute.sqlParameter_Value("@p42", "NV", tmp_HeadSlip.HCol38)
            cExecute.sqlParameter_Value("@p43", "NV", tmp_HeadSlip.HCol39)
            cExecute.sqlParameter_Value("@p44", "NV", tmp_HeadSlip.HCol40)
            ' Parameters @p45 to @p84 carry HColE1 to HColE40 into ColumnE1 to ColumnE40. For
            ' example, @p84 holds HColE40 and fills the last placeholder.
            cExecute.sqlParameter_Value("@p45", "NV", tmp_HeadSlip.HColE1)
            cExecute.sqlParameter_Value("@p46", "NV", tmp_HeadSlip.HColE2)
            cExecute.sqlParameter_Value("@p47", "NV", tmp_HeadSlip.HColE3)
            cExecute.sqlParameter_Value("@p48", "NV", tmp_HeadSlip.HColE4)
            cExecute.sqlParameter_Value("@p49", "NV", tmp_HeadSlip.HColE5)
            cExecute.sqlParameter_Value("@p50", "NV", tmp_HeadSlip.HColE6)
            cExecute.sqlParameter_Value("@p51", "NV", tmp_HeadSlip.HColE7)
            cExecute.sqlParameter_Value("@p52", "NV", tmp_HeadSlip.HColE8)
            cExecute.sqlParameter_Value("@p53", "NV", tmp_HeadSlip.HColE9)
            cExecute.sqlParameter_Value("@p54", "NV", tmp_HeadSlip.HColE10)
            cExecute.sqlParameter_Value("@p55", "NV", tmp_HeadSlip.HColE11)
            cExecute.sqlParameter_Value("@p56", "NV", tmp_HeadSlip.HColE12)
            cExecute.sqlParameter_Value("@p57", "NV", tmp_HeadSlip.HColE13)
            cExecute.sqlParameter_Value("@p58", "NV", tmp_HeadSlip.HColE14)
            cExecute.sqlParameter_Value("@p59", "NV", tmp_HeadSlip.HColE15)
            cExecute.sqlParameter_Value("@p60", "NV", tmp_HeadSlip.HColE16)
            cExecute.sqlParameter_Value("@p61", "NV", tmp_HeadSlip.HColE17)
            cExecute.sqlParameter_Value("@p62", "NV", tmp_HeadSlip.HColE18)
            cExecute.sqlParameter_Value("@p63", "NV", tmp_HeadSlip.HColE19)
            cExecute.sqlParameter_Value("@p64", "NV", tmp_HeadSlip.HColE20)
            cExecute.sqlParameter_Value("@p65", "NV", tmp_HeadSlip.HColE21)
            cExecute.sqlParameter_Value("@p66", "NV", tmp_HeadSlip.HColE22)
            cExecute.sqlParameter_Value("@p67", "NV", tmp_HeadSlip.HColE23)
            cExecute.sqlParameter_Value("@p68", "NV", tmp_HeadSlip.HColE24)
            cExecute.sqlParameter_Value("@p69", "NV", tmp_HeadSlip.HColE25)
            cExecute.sqlParameter_Value("@p70", "NV", tmp_HeadSlip.HColE26)
            cExecute.sqlParameter_Value("@p71", "NV", tmp_HeadSlip.HColE27)
            cExecute.sqlParameter_Value("@p72", "NV", tmp_HeadSlip.HColE28)
            cExecute.sqlParameter_Value("@p73", "NV", tmp_HeadSlip.HColE29)
            cExecute.sqlParameter_Value("@p74", "NV", tmp_HeadSlip.HColE30)
            cExecute.sqlParameter_Value("@p75", "NV", tmp_HeadSlip.HColE31)
            cExecute.sqlParameter_Value("@p76", "NV", tmp_HeadSlip.HColE32)
            cExecute.sqlParameter_Value("@p77", "NV", tmp_HeadSlip.HColE33)
            cExecute.sqlParameter_Value("@p78", "NV", tmp_HeadSlip.HColE34)
            cExecute.sqlParameter_Value("@p79", "NV", tmp_HeadSlip.HColE35)
            cExecute.sqlParameter_Value("@p80", "NV", tmp_HeadSlip.HColE36)
            cExecute.sqlParameter_Value("@p81", "NV", tmp_HeadSlip.HColE37)
            cExecute.sqlParameter_Value("@p82", "NV", tmp_HeadSlip.HColE38)
            cExecute.sqlParameter_Value("@p83", "NV", tmp_HeadSlip.HColE39)
            cExecute.sqlParameter_Value("@p84", "NV", tmp_HeadSlip.HColE40)

            ' This repeats the delete phase sequence: Transaction, then ExecuteNonQuery, then
            ' Commit, so the insert is committed only after the execute succeeds.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' Insert errors are rolled back and then passed on to the caller.
            cExecute.Rollback()
            ' A bare Throw re-raises the original exception with its stack trace, so the caller
            ' must be ready to handle insert errors.
            Throw
        End Try


    End Sub
#End Region


End Class
