' Recomputes one allocation row in tmpExcelNippo for a single person and pay period, split by
' department, cost and type percentages. The cExecute connection object first deletes any earlier
' row for the same person, period, department, cost and type inside a transaction. A second
' connection then runs an aggregate query over the person's payments for that period. When the
' query returns a row, each column total is scaled by both percentages and inserted with the
' identifying codes, and the delete and insert are committed together. The period values come from
' the form's year, month and period controls and are kept in fields outside the method, which the
' query and the insert both read.
Option Compare Text
Option Explicit On
Option Strict Off
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both percentages are on a 0 to 100 scale, because each is divided by 100 before use; passing
    ''' 100 for both stores the totals unchanged.
    ''' </summary>
    Public Sub calAllocate(ByVal PersonIDNip As Integer, ByVal DepID As Integer, ByVal DepCode As String, ByVal CostID As Integer, ByVal CostCode As String, ByVal PercentCost As Double, ByVal TypeID As Integer, ByVal TypeCode As String, ByVal PercentType As Double, ByVal DivID As Integer, ByVal DivCode As String)

        ' TYY, TMM and TPP are assigned here but not declared in this method, so they live outside
        ' it and are read later by the select and the insert parameters. They must be set before
        ' either of those runs.
        TYY = ccmYear.Value.Year
        ' Month and period are padded to two characters, so month 3 becomes "03" and the quoted
        ' comparisons in the SQL use that two-digit form.
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        ' A fresh connExecute replaces whatever cExecute held. This same object later runs the
        ' insert and the final Commit or Rollback, so the delete and insert share one transaction.
        cExecute = New connExecute()
        Try
            cExecute.BeginTransaction()
            ' The delete keys on person, period, DepID, CostID and TypeID only. DivID is not part
            ' of that key, so rerunning the same combination with another division still replaces
            ' the earlier row.
            sql = "delete from tmpExcelNippo where Personid = " & PersonIDNip & " and  Payyear='" & ccmYear.Value.Year & "' and Paymonth='" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' and Payperiod= '" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and DepID=" & DepID & " and CostID=" & CostID & " and TypeID=" & TypeID & ""
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery()
            ' The delete is committed together with the insert below. If no insert follows, no row
            ' remains for this combination.
        Catch ex As Exception
            ' Any failure in beginning the transaction or in the delete lands here. The message
            ' box is the only report, because the caller gets no return value and no exception.
            MessageBox.Show(ex.Message)
            ' After a failed delete the method stops before the select and insert.
            cExecute.Rollback()
            Exit Sub
        End Try

        ' The aggregate query runs on its own connExecute, separate from cExecute, which holds the
        ' delete's transaction.
        Dim DtL As New connExecute
        With DtL
            ' Grouping is by person, company and period, and the filters fix one person, one
            ' period and one company, so at most one group is expected. YTDNetIncome sums only
            ' IncomeAuto 'A0' amounts, each multiplied by its IncomeTypeNum. The reader below
            ' looks up Column1 to Column39 by name, so the 40 fragments must supply those aliases.
            ' Payments with NoTawi50 set to anything but 0 or null are excluded. Because the WHERE
            ' tests PR_ConfigIncome.ID_Company, payments with no matching configuration row drop
            ' out despite the left join.
            .sqlStr = " SELECT      PRT_Payment.personid,'" & Replace(ComName, "'", "''") & "' as ComName ,ID_company,PayYear,PayMonth ,PayPeriod, " & _
                      " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                      tmpincomeAuto_1 & _
                      tmpincomeAuto_2 & _
                      tmpincomeAuto_3 & _
                      tmpincomeAuto_4 & _
                      tmpincomeAuto_5 & _
                      tmpincomeAuto_6 & _
                      tmpincomeAuto_7 & _
                      tmpincomeAuto_8 & _
                      tmpincomeAuto_9 & _
                      tmpincomeAuto_10 & _
                     tmpincomeAuto_11 & _
                     tmpincomeAuto_12 & _
                     tmpincomeAuto_13 & _
                     tmpincomeAuto_14 & _
                     tmpincomeAuto_15 & _
                     tmpincomeAuto_16 & _
                     tmpincomeAuto_17 & _
                     tmpincomeAuto_18 & _
                     tmpincomeAuto_19 & _
                     tmpincomeAuto_20 & _
                     tmpincomeAuto_21 & _
                     tmpincomeAuto_22 & _
                     tmpincomeAuto_23 & _
                     tmpincomeAuto_24 & _
                     tmpincomeAuto_25 & _
                     tmpincomeAuto_26 & _
                     tmpincomeAuto_27 & _
                     tmpincomeAuto_28 & _
                     tmpincomeAuto_29 & _
                     tmpincomeAuto_30 & _
                     tmpincomeAuto_31 & _
                     tmpincomeAuto_32 & _
                     tmpincomeAuto_33 & _
                     tmpincomeAuto_34 & _
                     tmpincomeAuto_35 & _
                     tmpincomeAuto_36 & _
                     tmpincomeAuto_37 & _
                     tmpincomeAuto_38 & _
                     tmpincomeAuto_39 & _
                     tmpincomeAuto_40 & _
                      " FROM      PRT_Payment Left OUTER JOIN " & _
                      " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN " & _
                      "    vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND" & _
                      " PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                      " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & TYY & "'  and  Prt_payment.PayMonth = '" & Replace(TMM, "'", "''") & "' and  Prt_payment.PayPeriod = '" & Replace(TPP, "'", "''") & "'  ) " & _
                      "  AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & PersonIDNip & " ) " & _
                       "  group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod ;"

            ' Each fragment is concatenated directly before " FROM". If the last fragment ends
            ' with a comma, the text would read ", FROM", and this replace removes that comma so
            ' the statement parses. String.Replace is case-sensitive, so only this exact spelling
            ' is changed.
            .sqlStr = .sqlStr.Replace(", FROM", "  FROM")
            .cmdConnection()


            ' The column list names 58 targets and VALUES has 58 markers. The parameters below are
            ' added @p1 to @p58 in that same column order, so adding, removing or reordering a
            ' column needs the matching parameter moved as well.
            cmdsqlStr = " INSERT INTO tmpExcelNippo(Payyear,Paymonth,Payperiod,PersonID,CompanyID,DepID,DepCode,CostID,CostCode,PercentCost,TypeID,TypeCode,PercentType,Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,Column13,Column14,Column15,Column16,Column17,Column18,Column19,Column20,Column21,Column22,Column23,Column24,Column25,Column26,Column27,Column28,Column29,Column30,Column31,Column32,Column33,Column34,Column35,Column36,Column37,Column38,Column39,Column40,username,comname,DateSave,DivID,DivCode) " & _
                   "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            ' SingleRow asks the provider for only the first result row, so any further group
            ' would be ignored.
            Using dataReader = DtL.ExecuteReader(CommandBehavior.SingleRow)
                ' When the select finds no payments for the person and period, no row is read and
                ' no insert is made.
                If dataReader.Read Then

                    ' The year, month and period reuse the padded values computed at the start, so
                    ' the inserted row carries the same key values the delete matched on.
                    cExecute.sqlParameter_Value("@p1", "C", TYY)
                    cExecute.sqlParameter_Value("@p2", "C", TMM)
                    cExecute.sqlParameter_Value("@p3", "C", TPP)
                    cExecute.sqlParameter_Value("@p4", "NM", PersonIDNip)
                    cExecute.sqlParameter_Value("@p5", "NM", CompanyID)

                    cExecute.sqlParameter_Value("@p6", "NM", DepID)
                    cExecute.sqlParameter_Value("@p7", "C", DepCode)
                    cExecute.sqlParameter_Value("@p8", "NM", CostID)
                    cExecute.sqlParameter_Value("@p9", "C", CostCode)
                    cExecute.sqlParameter_Value("@p10", "DO", PercentCost)

                    cExecute.sqlParameter_Value("@p11", "NM", TypeID)
                    cExecute.sqlParameter_Value("@p12", "C", TypeCode)
                    cExecute.sqlParameter_Value("@p13", "DO", PercentType)


                    ' Each total is scaled by both percentages in turn. Appending "" turns a
                    ' database null into an empty string, which Val reads as 0, so a missing total
                    ' is stored as 0. Example: Column1 = 2,000,000 with PercentCost 60 and
                    ' PercentType 50 gives 2,000,000 × 60 / 100 × 50 / 100 = 600,000.
                    cExecute.sqlParameter_Value("@p14", "DO", Val(dataReader.Item("Column1") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p15", "DO", Val(dataReader.Item("Column2") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p16", "DO", Val(dataReader.Item("Column3") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p17", "DO", Val(dataReader.Item("Column4") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p18", "DO", Val(dataReader.Item("Column5") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p19", "DO", Val(dataReader.Item("Column6") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p20", "DO", Val(dataReader.Item("Column7") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p21", "DO", Val(dataReader.Item("Column8") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p22", "DO", Val(dataReader.Item("Column9") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p23", "DO", Val(dataReader.Item("Column10") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p24", "DO", Val(dataReader.Item("Column11") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p25", "DO", Val(dataReader.Item("Column12") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p26", "DO", Val(dataReader.Item("Column13") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p27", "DO", Val(dataReader.Item("Column14") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p28", "DO", Val(dataReader.Item("Column15") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p29", "DO", Val(dataReader.Item("Column16") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p30", "DO", Val(dataReader.Item("Column17") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p31", "DO", Val(dataReader.Item("Column18") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p32", "DO", Val(dataReader.Item("Column19") & "") * PercentCost / 100 * PercentType / 100)
                    ' Column20 is not read from the query. Zero times the percentages is always 0,
                    ' so the stored Column20 is 0 for every allocation.
                    cExecute.sqlParameter_Value("@p33", "DO", 0 * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p34", "DO", Val(dataReader.Item("Column21") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p35", "DO", Val(dataReader.Item("Column22") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p36", "DO", Val(dataReader.Item("Column23") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p37", "DO", Val(dataReader.Item("Column24") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p38", "DO", Val(dataReader.Item("Column25") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p39", "DO", Val(dataReader.Item("Column26") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p40", "DO", Val(dataReader.Item("Column27") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p41", "DO", Val(dataReader.Item("Column28") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p42", "DO", Val(dataReader.Item("Column29") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p43", "DO", Val(dataReader.Item("Column30") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p44", "DO", Val(dataReader.Item("Column31") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p45", "DO", Val(dataReader.Item("Column32") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p46", "DO", Val(dataReader.Item("Column33") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p47", "DO", Val(dataReader.Item("Column34") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p48", "DO", Val(dataReader.Item("Column35") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p49", "DO", Val(dataReader.Item("Column36") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p50", "DO", Val(dataReader.Item("Column37") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p51", "DO", Val(dataReader.Item("Column38") & "") * PercentCost / 100 * PercentType / 100)
                    cExecute.sqlParameter_Value("@p52", "DO", Val(dataReader.Item("Column39") & "") * PercentCost / 100 * PercentType / 100)
                    ' Column40 is likewise always stored as 0, whatever the query returns.
                    cExecute.sqlParameter_Value("@p53", "DO", 0 * PercentCost / 100 * PercentType / 100)
                    ' ComName is the same value embedded as a literal in the select above.
                    cExecute.sqlParameter_Value("@p54", "NV", UserName)
                    cExecute.sqlParameter_Value("@p55", "NV", ComName)
                    ' Now.Date drops the time of day, so DateSave holds only the date of the save.
                    cExecute.sqlParameter_Value("@p56", "D", Now.Date)
                    cExecute.sqlParameter_Value("@p57", "NM", DivID)
                    cExecute.sqlParameter_Value("@p58", "C", DivCode)
                    ' Commit here ends the transaction begun before the delete, so the delete and
                    ' this insert become permanent together.
                    Try
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery()
                        cExecute.Commit()
                    Catch ex As Exception
                        ' On an insert failure the rollback also undoes the delete, which leaves
                        ' any earlier row for this combination in place.
                        MessageBox.Show(ex.Message)
                        cExecute.Rollback()
                    End Try
                Else
                    ' On this path Commit still ends the transaction opened before the delete,
                    ' even though nothing was inserted.
                    cExecute.Commit()
                End If
            End Using

        End With



        ' DoEvents lets the form handle pending window messages before control returns to the
        ' caller.
        Application.DoEvents()
    End Sub


End Class
