' Rebuilds one person's EN_TmpTawi50 row for one year from payroll payments. Earlier rows for that
' person and year are deleted. An aggregate query then sums payment amounts by allowance-section
' and income codes, and one row is inserted, with most values encrypted by SQL Server's
' EncryptByPassPhrase. Three more aggregate queries overwrite parts of that row: the withheld-tax
' totals together with the SSF and PF sums, the 4012 income, and the total income under a narrower
' filter. Reads use exeTawiPerper and exeSumTawi, writes go through exeWeb while each reader is
' still open, and the counter CntOrd_N numbers the inserted rows across calls.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ClosedXML.Excel

Partial Public Class ClassC_Slip

    ''' <summary>
    ''' TYY filters both PRT_Payment.PayYear and EN_TmpTawi50.ForYear. taxpayer, PDay, PMonth and
    ''' PYear are stored unchanged in the inserted row, and sqlweb is read only when exeWeb is first
    ''' created.
    ''' </summary>
    Public Function TawiPerper(TYY As String, TMM As String, TPP As String, personid As Integer,
                                taxpayer As String, PDay As String,
                                PMonth As String, PYear As String, sqlweb As String, CntOrd As Integer)

        Dim NameText As String

        ' When the caller passes 1 for the first person of a run, the shared sequence restarts, so
        ' that person is inserted with CntOrd 1.
        If CntOrd = 1 Then
            CntOrd_N = 0
        End If
        ' exeWeb is created once and then reused, so sqlweb on later calls has no effect while
        ' exeWeb exists.
        If exeWeb Is Nothing Then
            exeWeb = New connExecute(sqlweb)
        End If

        Try

            ' The delete matches only Personid and ForYear, not CompanyID, so rerunning for the
            ' same person and year replaces the row instead of adding a second one. The single ?
            ' takes TYY.
            sql = "delete from EN_TmpTawi50  where  Personid = '" & personid & "' and ( EN_TmpTawi50.ForYear = ?) "
            exeWeb.sqlStr = sql
            exeWeb.cmdConnection()
            exeWeb.sqlParameter_Value("@p1", "C", TYY)
            exeWeb.ExecuteNonQuery("")

        Catch ex As Exception
            ' A failed delete is shown to the user, and the run still goes on to the insert.
            MessageBox.Show(ex.Message)
        End Try

        '*** รายรับ ภงด1 และเงินได้ 50ทวิ

        With exeTawiPerper
            ' 4010 and 4011 amounts are merged into SumInc4010, and 4020 and 4021 into SumInc4020,
            ' each multiplied by IncomeTypeNum. With Amount 2000, IncomeTypeNum 1 adds 2000 and -1
            ' subtracts 2000. The other sections add raw amounts. E5 and E6 payments give the tax
            ' sums. Rows are kept if ChkTax = 1, or if the code is E6 or A20 whatever their
            ' ChkTax. Each CASE has no ELSE, so a sum over no matching rows comes back NULL.
            .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear, PRT_DataPay.TaxMode, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when '4010' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4011'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " End  ) )as SumInc4010, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when '4020' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4021'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " End  ) )as SumInc4020, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when  '4030'  then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc4030, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when   '4041' then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc4041,  " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when   '4042'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc4042,     " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when    '5000'    then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc5000,  " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when    '6000'    then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc6000,    " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when    '4012'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc4012, " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E5'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTax4010,  " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E6'  then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTax4012, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when '4010'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4011'     then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4020'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4021'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when  '4030'    then  PRT_Payment.Amount when   '4041'   then  PRT_Payment.Amount when   '4042'    then  PRT_Payment.Amount when    '5000'    then  PRT_Payment.Amount  when    '6000'    then  PRT_Payment.Amount  when    '4012'    then  PRT_Payment.Amount End) )as SumTotalInc,    " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E5'   then  PRT_Payment.Amount  " _
                    & " when    'E6'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTotalTax " _
                    & " FROM         PNT_Person AS Pnt_Person" _
                    & " INNER JOIN  PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID" _
                    & " INNER JOIN    PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID" _
                    & " INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  WHERE " _
                    & " (PRT_Payment.ChkTax = 1  or   PRT_Payment.IncomeAuto ='E6' or   PRT_Payment.IncomeAuto ='A20') and (PRT_Payment.NoTawi50 = 0 or PRT_Payment.NoTawi50 is null )" _
                    & " and PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null )" _
                    & " AND (PRT_Payment.PayYear = ? )  " _
                    & " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " )" _
                    & " AND (PRT_Payment.PersonID = " & personid & " ) AND (PRT_Payment.Amount <> 0) " _
                    & " group by PRT_Payment.personid ,ID_company,PayYear, PRT_DataPay.TaxMode;"

            ' The order is sqlStr, then cmdConnection, then parameter binding. The reader for this
            ' command is opened only after exeWeb is prepared.
            .cmdConnection()
            .sqlParameter_Value("@p1", "C", TYY)
        End With

        ' The 22 placeholders follow the column list. PersonID, CompanyID and ForYear are plain,
        ' the next fifteen (SumInc4010 through Taxer, @p4 to @p18) are encrypted, and Pday,
        ' PMonth, Pyear and CntOrd are plain. The values must be bound in this same order.
        cmdsqlStr = " INSERT INTO EN_TmpTawi50(PersonID,CompanyID,ForYear,SumInc4010,SumInc4020,SumInc4030,SumInc4041,SumInc4042,SumInc5000,SumInc6000,SumInc4012,SumTotalInc,SumTax4010,SumTax4012,SumTotalTax,Namestr,Typetax,Taxer,Pday,PMonth,Pyear,CntOrd) VALUES(?,?,?,EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),EncryptByPassPhrase('YOUR_PASSPHRASE',?),?,?,?,? )"
        exeWeb.sqlStr = cmdsqlStr
        exeWeb.cmdConnection()

        ' SingleRow reads at most the first group, meaning the first TaxMode if the person has
        ' several. When no payment qualifies, nothing is inserted and the counter is not advanced.
        Using rdExe = exeTawiPerper.ExecuteReader(CommandBehavior.SingleRow)
            If rdExe.Read() Then
                ' The counter is raised before it is bound as @p22, so the first person inserted
                ' after a reset gets 1.
                CntOrd_N = CntOrd_N + 1

                exeWeb.sqlParameter_Value("@p1", "NM", personid)
                exeWeb.sqlParameter_Value("@p2", "NM", CompanyID)
                exeWeb.sqlParameter_Value("@p3", "C", TYY)
                ' Appending "" turns a DBNull sum into an empty string, and Val of that is 0. A
                ' person with no 4020 or 4021 payments therefore stores 0, not NULL.
                exeWeb.sqlParameter_Value("@p4", "C", Val(rdExe("SumInc4010") & ""))
                exeWeb.sqlParameter_Value("@p5", "C", Val(rdExe("SumInc4020") & ""))
                exeWeb.sqlParameter_Value("@p6", "C", Val(rdExe("SumInc4030") & ""))
                exeWeb.sqlParameter_Value("@p7", "C", Val(rdExe("SumInc4041") & ""))
                exeWeb.sqlParameter_Value("@p8", "C", Val(rdExe("SumInc4042") & ""))
                exeWeb.sqlParameter_Value("@p9", "C", Val(rdExe("SumInc5000") & ""))
                exeWeb.sqlParameter_Value("@p10", "C", Val(rdExe("SumInc6000") & ""))
                exeWeb.sqlParameter_Value("@p11", "C", Val(rdExe("SumInc4012") & ""))
                exeWeb.sqlParameter_Value("@p12", "C", Val(rdExe("SumTotalInc") & ""))
                exeWeb.sqlParameter_Value("@p13", "C", Val(rdExe("SumTax4010") & ""))
                exeWeb.sqlParameter_Value("@p14", "C", Val(rdExe("SumTax4012") & ""))
                exeWeb.sqlParameter_Value("@p15", "C", Val(rdExe("SumTotalTax") & ""))
                ' Namestr is given the summed tax and NameText, and NameText is then bound as the
                ' encrypted Namestr column.
                Namestr(Val(rdExe("SumTotalTax") & ""), NameText)
                exeWeb.sqlParameter_Value("@p16", "C", NameText)
                ' TaxMode is bound as read, without Val, because it is a grouping value rather
                ' than a sum.
                exeWeb.sqlParameter_Value("@p17", "C", rdExe("TaxMode"))
                exeWeb.sqlParameter_Value("@p18", "C", taxpayer)
                exeWeb.sqlParameter_Value("@p19", "C", PDay)
                exeWeb.sqlParameter_Value("@p20", "C", PMonth)
                exeWeb.sqlParameter_Value("@p21", "C", PYear)
                exeWeb.sqlParameter_Value("@p22", "NM", CntOrd_N)

                ' A failed insert is reported, and the updates that follow then find no row.
                Try
                    exeWeb.ExecuteNonQuery("")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

        End Using


        '***จำนวนเงินภาษีที่หัก

        With exeSumTawi
            ' This query keeps only E5, E6, E7 and E8 payments, whatever their payment-level
            ' ChkTax. E7 and E8 add the SumSSF and SumPF totals, which the insert does not set.
            .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear," _
                   & " PRT_DataPay.TaxMode,  " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E5'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTax4010,  " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E6'  then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTax4012, " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when '4010'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4011'     then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4020'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4021'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when  '4030'    then  PRT_Payment.Amount when   '4041'   then  PRT_Payment.Amount when   '4042'    then  PRT_Payment.Amount when    '5000'    then  PRT_Payment.Amount  when    '6000'    then  PRT_Payment.Amount  when    '4012'    then  PRT_Payment.Amount End) )as SumTotalInc,    " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E5'   then  PRT_Payment.Amount  " _
                    & " when    'E6'   then  PRT_Payment.Amount  " _
                    & " End  ) )as SumTotalTax,   " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E7'  then  PRT_Payment.Amount  " _
                    & " End  ) )as SumSSF,  " _
                    & " sum((case PRT_Payment.IncomeAuto when    'E8'    then  PRT_Payment.Amount  " _
                    & " End  ) )as SumPF " _
                    & " FROM         PNT_Person AS Pnt_Person" _
                    & " INNER JOIN  PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID" _
                    & " INNER JOIN    PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID" _
                    & " INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  WHERE " _
                    & " ( PRT_Payment.IncomeAuto ='E5' or PRT_Payment.IncomeAuto ='E6' or PRT_Payment.IncomeAuto ='E7' or PRT_Payment.IncomeAuto ='E8' ) and (PRT_Payment.NoTawi50 = 0 or PRT_Payment.NoTawi50 is null )" _
                    & " and PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null )" _
                    & " AND (PRT_Payment.PayYear = ? )  " _
                    & " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " )" _
                    & " AND (PRT_Payment.PersonID = " & personid & " ) AND (PRT_Payment.Amount <> 0) " _
                    & " group by PRT_Payment.personid ,ID_company,PayYear, PRT_DataPay.TaxMode;"


            .cmdConnection()
            .sqlParameter_Value("@p1", "C", TYY)
        End With

        ' Unlike the delete, the update is keyed by Personid, ForYear and CompanyID. Its seven
        ' placeholders take SumTax4010, SumTax4012, SumTotalTax, Namestr, SumSSF, SumPF and then
        ' ForYear, as @p1 to @p7.
        cmdsqlStr = " Update  EN_TmpTawi50  set SumTax4010=EncryptByPassPhrase('YOUR_PASSPHRASE',?) ,SumTax4012=EncryptByPassPhrase('YOUR_PASSPHRASE',?),SumTotalTax=EncryptByPassPhrase('YOUR_PASSPHRASE',?),Namestr=EncryptByPassPhrase('YOUR_PASSPHRASE',?) ,SumSSF=EncryptByPassPhrase('YOUR_PASSPHRASE',?) ,SumPF=EncryptByPassPhrase('YOUR_PASSPHRASE',?) where Personid = " & personid & " and ForYear = ? " _
            & " and CompanyID = " & CompanyID
        exeWeb.sqlStr = cmdsqlStr

        ' exeWeb is prepared again after its sqlStr is replaced, before this update's parameters
        ' are bound.
        exeWeb.cmdConnection()

        Using rdExe = exeSumTawi.ExecuteReader(CommandBehavior.SingleRow)
            ' If the person has no E5 to E8 payments, no row is read. The tax values from the
            ' insert then stay as they are, and SumSSF and SumPF stay unset.
            If rdExe.Read() Then
                exeWeb.sqlParameter_Value("@p1", "C", Val(rdExe("SumTax4010") & ""))
                exeWeb.sqlParameter_Value("@p2", "C", Val(rdExe("SumTax4012") & ""))
                exeWeb.sqlParameter_Value("@p3", "C", Val(rdExe("SumTotalTax") & ""))
                ' The name text is worked out again from this query's tax total and replaces the
                ' value set by the insert.
                Namestr(Val(rdExe("SumTotalTax") & ""), NameText)
                exeWeb.sqlParameter_Value("@p4", "C", NameText)
                exeWeb.sqlParameter_Value("@p5", "C", Val(rdExe("SumSSF") & ""))
                exeWeb.sqlParameter_Value("@p6", "C", Val(rdExe("SumPF") & ""))
                exeWeb.sqlParameter_Value("@p7", "C", TYY)

                Try
                    exeWeb.ExecuteNonQuery("")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

        End Using
        '***จำนวนจ่าย 4012

        With exeSumTawi
            ' SumInc4012 is recomputed from A18 payments only and overwrites the section-4012 sum
            ' that was inserted. For example, an inserted 5000 becomes 3000 if A18 payments total
            ' 3000. With no A18 payments, no row is read and the 5000 stays.
            .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear," _
                 & " PRT_DataPay.TaxMode,   " _
                    & " sum((case PRT_Payment.IncomeAuto when    'A18'  then  PRT_Payment.Amount  " _
                    & " End  ) )as SumInc4012" _
                    & " FROM         PNT_Person AS Pnt_Person" _
                    & " INNER JOIN  PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID" _
                    & " INNER JOIN    PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID" _
                    & " INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  WHERE " _
                    & " (PRT_Payment.IncomeAuto ='A18') and (PRT_Payment.NoTawi50 = 0 or PRT_Payment.NoTawi50 is null )" _
                    & " and PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null )" _
                    & " AND (PRT_Payment.PayYear = ? )  " _
                    & " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " )" _
                    & " AND (PRT_Payment.PersonID = " & personid & " ) AND (PRT_Payment.Amount <> 0) " _
                    & " group by PRT_Payment.personid ,ID_company,PayYear, PRT_DataPay.TaxMode;"


            .cmdConnection()
            .sqlParameter_Value("@p1", "C", TYY)
        End With
        ' There are two placeholders: the new SumInc4012 as @p1 and ForYear as @p2.
        cmdsqlStr = " Update  EN_TmpTawi50  set SumInc4012=EncryptByPassPhrase('YOUR_PASSPHRASE',?)  where Personid = " & personid & " and ForYear = ? " _
                  & " and CompanyID = " & CompanyID
        exeWeb.sqlStr = cmdsqlStr
        exeWeb.cmdConnection()
        Using rdExe = exeSumTawi.ExecuteReader(CommandBehavior.SingleRow)
            If rdExe.Read() Then
                exeWeb.sqlParameter_Value("@p1", "C", Val(rdExe("SumInc4012") & ""))
                exeWeb.sqlParameter_Value("@p2", "C", TYY)

                Try
                    ' A failure of this update shows no message, unlike the other writes here.
                    exeWeb.ExecuteNonQuery("")
                Catch ex As Exception
                End Try
            End If

        End Using

        '*** ยอดเงินได้พึ่งประเมิน ภงด.1

        With exeSumTawi
            ' The total income is worked out again with the E6 exception left out of the filter.
            ' E6 payments whose payment-level ChkTax is not 1 no longer count, while A20 payments
            ' still do whatever their flag.
            .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear," _
                    & " PRT_DataPay.TaxMode,  " _
                    & " sum((case PR_ConfigIncome.IDAllwSect when '4010'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4011'     then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4020'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when '4021'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
                    & " when  '4030'    then  PRT_Payment.Amount when   '4041'   then  PRT_Payment.Amount when   '4042'    then  PRT_Payment.Amount when    '5000'    then  PRT_Payment.Amount  when    '6000'    then  PRT_Payment.Amount  when    '4012'    then  PRT_Payment.Amount End) )as SumTotalInc" _
                    & " FROM         PNT_Person AS Pnt_Person" _
                    & " INNER JOIN  PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID" _
                    & " INNER JOIN    PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID" _
                    & " INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  WHERE " _
                    & " (PRT_Payment.ChkTax = 1   or   PRT_Payment.IncomeAuto ='A20') and (PRT_Payment.NoTawi50 = 0 or PRT_Payment.NoTawi50 is null )" _
                    & " and PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null )" _
                    & " AND (PRT_Payment.PayYear = ? )  " _
                    & " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " )" _
                    & " AND (PRT_Payment.PersonID = " & personid & " ) AND (PRT_Payment.Amount <> 0) " _
                    & " group by PRT_Payment.personid ,ID_company,PayYear, PRT_DataPay.TaxMode;"

            .cmdConnection()
            .sqlParameter_Value("@p1", "C", TYY)
        End With
        ' When this query returns no row, the SumTotalInc written by the insert is left as it was.
        cmdsqlStr = " Update  EN_TmpTawi50  set SumTotalInc=EncryptByPassPhrase('YOUR_PASSPHRASE',?) where Personid = " & personid & " and ForYear = ? " _
                                              & " and CompanyID = " & CompanyID
        exeWeb.sqlStr = cmdsqlStr
        exeWeb.cmdConnection()

        Using rdExe = exeSumTawi.ExecuteReader(CommandBehavior.SingleRow)
            If rdExe.Read() Then
                exeWeb.sqlParameter_Value("@p1", "C", Val(rdExe("SumTotalInc") & ""))
                exeWeb.sqlParameter_Value("@p2", "C", TYY)

                Try
                    exeWeb.ExecuteNonQuery("")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

        End Using

        ' Lets the window handle pending messages after each person, so the UI keeps responding
        ' when the caller loops over many people.
        Application.DoEvents()

    End Function

End Class
