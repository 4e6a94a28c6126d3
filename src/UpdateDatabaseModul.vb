' Option Compare Text makes string comparisons in this module case-insensitive. The module brings
' an existing database forward by running a fixed sequence of numbered upgrade steps.
' UpdateDatabase calls every step in order. Each step shown here compares the shared counter
' ckLase_UpdateinDataBase with its own number and does nothing unless they are equal, so at most
' one of these steps changes the database per call. Steps issue SQL through cmdExecute, cExecute
' or a Mydata adapter, and two of them reuse the module-level DataSet ds and adapter da. After the
' last step, the counter is set to ckLaseUpdate and a completion message is shown.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Partial Public Module UpdateDatabaseModul
    Dim dsDB As New DataSet
    ''' <summary>
    ''' Module fields are initialized when the module is first used, so adoConn is read at that
    ''' moment and not on each call to UpdateDatabase.
    ''' </summary>
    Dim daDB As New Mydata(adoConn)
    Dim drDB As DataRow
    ''' <summary>
    ''' ds and da are shared by Update1002 and Update1011, which each clear their named table before
    ''' refilling it so that rows from an earlier fill are not counted.
    ''' </summary>
    Dim ds As New DataSet
    Dim da As New Mydata(adoConn)
    Dim i As Integer

    ''' <summary>
    ''' Steps run strictly in the order of these calls, and none of the steps shown here changes the
    ''' counter. The result depends only on the counter value held when this method is entered.
    ''' </summary>
    Public Sub UpdateDatabase()
        UPdate1()
        UPdate2()
        UPdate3()
        UPdate4()
        UPdate5()
        UPdate6()
        UPdate7()
        UPdate8()
        UPdate9()
        UPdate10()

        UPdate11()
        UPdate12()
        UPdate13()
        UPdate14()
        UPdate15()
        UPdate16()
        UPdate17()
        UPdate18()
        UPdate19()
        UPdate20()

        UPdate21()
        UPdate22()
        UPdate23()
        UPdate24()
        UPdate25()
        UPdate26()
        UPdate27()
        UPdate28()
        UPdate29()
        UPdate30()

        UPdate31()
        UPdate32()
        UPdate33()
        UPdate34()
        UPdate35()
        UPdate36()
        UPdate37()
        UPdate38()
        UPdate39()
        UPdate40()

        UPdate41()
        UPdate42()
        UPdate43()
        UPdate44()
        UPdate45()
        UPdate46()
        UPdate47()
        UPdate48()
        UPdate49()
        UPdate50()

        UPdate51()
        UPdate52()
        UPdate53()
        UPdate54()
        UPdate55()
        UPdate56()
        UPdate57()
        UPdate58()
        UPdate59()
        UPdate60()

        UPdate61()
        UPdate62()
        UPdate63()
        UPdate64()
        UPdate65()
        UPdate66()
        UPdate67()
        UPdate68()
        UPdate69()
        UPdate70()

        UPdate71()
        UPdate72()
        UPdate73()
        UPdate74()
        UPdate75()
        UPdate76()
        UPdate77()
        UPdate78()
        UPdate79()
        UPdate80()

        UPdate81()
        UPdate82()
        UPdate83()
        UPdate84()
        UPdate85()
        UPdate86()
        UPdate87()
        UPdate88()
        UPdate89()
        UPdate90()

        UPdate91()
        UPdate92()
        UPdate93()
        UPdate94()
        UPdate95()
        UPdate96()
        UPDate97()
        UPdate98()
        Update98()
        Update99()


        Update100()
        Update101()

        Update102()
        Update103()
        Update104()
        Update105()
        Update106()
        Update107()
        Update108()
        Update109()
        Update110()


        Update111()
        Update112()
        Update113()
        Update114()
        Update115()
        Update116()
        Update117()
        Update118()
        Update119()
        Update120()


        Update121()
        Update122()
        Update123()
        Update124()
        Update125()
        Update126()
        Update127()
        Update128()
        Update129()
        Update130()

        Update131()
        Update132()
        Update133()
        Update134()
        Update135()
        Update136()
        Update137()
        Update138()
        Update139()
        Update140()


        Update141()
        Update142()
        Update143()
        Update144()
        Update145()
        Update146()
        Update147()
        Update148()
        Update149()
        Update150()

        Update151()
        Update152()
        Update153()
        Update154()
        Update155()
        UPdate156()
        Update157()
        Update158()
        Update159()
        Update160()

        Update161()
        Update162()
        Update163()
        Update164()
        Update165()
        Update166()
        Update167()
        Update168()
        Update169()
        Update170()

        Update171()
        Update172()
        Update173()
        Update174()
        Update175()
        Update176()
        Update177()
        Update178()
        Update179()
        Update180()

        Update181()
        Update182()
        Update183()
        Update184()
        Update185()
        Update186()
        Update187()
        Update188()
        Update189()
        Update190()

        Update191()
        Update192()
        Update193()
        Update194()
        Update195()
        Update196()
        Update197()
        Update198()
        Update199()
        Update200()

        Update201()
        Update202()
        Update203()
        Update204()
        Update205()
        Update206()
        Update207()
        Update208()
        Update209()
        Update210()


        Update211()
        Update212()
        Update213()
        Update214()
        Update215()
        Update216()
        Update217()
        Update218()
        Update219()
        Update220()


        Update221()
        Update222()
        Update223()
        Update224()
        Update225()
        Update226()
        Update227()
        Update228()
        Update229()
        Update230()


        Update231()
        Update232()
        Update233()
        Update234()
        Update235()
        Update236()
        Update237()
        Update238()
        Update239()
        Update240()


        Update241()
        Update242()
        Update243()
        Update244()
        Update245()
        Update246()
        Update247()
        Update248()
        Update249()
        Update250()


        Update251()
        Update252()
        Update253()
        Update254()
        Update255()
        Update256()
        Update257()
        Update258()
        Update259()
        Update260()


        Update261()
        Update262()
        Update263()
        Update264()
        Update265()
        Update266()
        Update267()
        Update268()
        Update269()
        Update270()


        Update271()
        Update272()
        Update273()
        Update274()
        Update275()
        Update276()
        Update277()
        Update278()
        Update279()
        Update280()


        Update281()
        Update282()
        Update283()
        Update284()
        Update285()
        Update286()
        Update287()
        Update288()
        Update289()
        Update290()


        Update291()
        Update292()
        Update293()
        Update294()
        Update295()
        Update296()
        Update297()
        Update298()
        Update299()
        Update300()

        Update301()
        Update302()
        Update303()
        Update304()
        Update305()
        Update306()
        Update307()
        Update308()
        Update309()
        Update310()

        Update311()
        Update312()
        Update313()
        Update314()
        Update315()
        Update316()
        Update317()
        Update318()
        Update319()
        Update320()

        Update321()
        Update322()
        Update323()
        Update324()
        Update325()
        Update326()
        Update327()
        Update328()
        Update329()
        Update330()

        Update331()
        Update332()
        Update333()
        Update334()
        Update335()
        Update336()
        Update337()
        Update338()
        Update339()
        Update340()

        Update341()
        Update342()
        Update343()
        Update344()
        Update345()
        Update346()
        Update347()
        Update348()
        Update349()
        ' Numbering jumps from 349 to 1000, but selection is unchanged: each step acts only when
        ' the counter equals its own number.
        Update1000()
        Update1001()
        Update1002()
        Update1003()
        Update1004()
        Update1005()
        Update1006()
        Update1007()
        Update1008()
        Update1009()
        Update1010()
        Update1011()
        Update1012()
        Update1013()
        Update1014()
        Update1015()
        Update1016()

        Update1998()

        ' Storing ckLaseUpdate here sets the value that the steps compare against on the next
        ' call.
        ckLase_UpdateinDataBase = ckLaseUpdate

        MsgBox("Update Database เรียบร้อย")

    End Sub

    Private Sub Update1000()
        ' This is an equality test, not a threshold. For example, with a counter of 1003 this
        ' block is skipped and only Update1003 acts.
        If ckLase_UpdateinDataBase = 1000 Then

            ' Only the current company's tax and reduction settings are removed. CompanyID is
            ' concatenated directly into the statement text.
            sqlStr = " delete from PR_ConfigTax where ID_Company = " & CompanyID
            cmdExecute(sqlStr)

            sqlStr = " delete from PR_ConfigReduce where ID_Company = " & CompanyID
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1001()
        If ckLase_UpdateinDataBase = 1001 Then

            ' The column is added as nullable so existing rows stay valid. Their Pwd2 starts as
            ' NULL, which the check below reads as empty.
            sqlStr = " alter table ADM_User add Pwd2 varchar(1000) null "
            cmdExecute(sqlStr)

            Dim cc As New MyCrypt
            ' These locals shadow the module-level da and ds, so this step leaves the shared
            ' DataSet untouched.
            Dim da As New Mydata(adoConn)
            Dim ds As New DataSet
            Dim sql As String = "SELECT * FROM ADM_User"
            da.GetDataset(ds, sql, "DataLoad")
            For Each r As DataRow In ds.Tables("DataLoad").Rows
                ' If encrypting or assigning a value fails, that row keeps its old values and the
                ' loop moves on to the next user.
                Try
                    ' Appending "" turns DBNull into an empty string. Only users who have a
                    ' password but no Pwd2 are converted, so an existing Pwd2 is never
                    ' overwritten.
                    If r("pwd") & "" <> "" AndAlso r("pwd2") & "" = "" Then
                        r("pwd2") = cc.Encrypt(r("pwd") & "")
                    End If
                Catch ex As Exception

                End Try
            Next
            ' Encrypted values exist only in memory until this single adapter update writes the
            ' loaded table back.
            da.Update(ds, "DataLoad")

        End If
    End Sub

    Private Sub Update1002()
        If ckLase_UpdateinDataBase = 1002 Then

            sqlStr = " select * from PRT_DataPay "
            Try
                ' Before the first fill, ds.Tables("FindP") is Nothing and Clear throws. The empty
                ' Catch lets the first run continue.
                ds.Tables("FindP").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "FindP")

            ' An empty PRT_DataPay skips the step entirely, so no update is issued.
            If ds.Tables("FindP").Rows.Count <> 0 Then

                Try

                    For Each dr As DataRow In ds.Tables("FindP").Rows

                        Try
                            ' The statement has no WHERE clause, so it sets Tour to 0 on every
                            ' row. The same statement is repeated for each row of the loop.
                            sqlStr = "Update PRT_Datapay  Set Tour = 0"
                            ' Within each pass, the SQL text is set first, then the connection,
                            ' the transaction, the execution and the commit, all on the shared
                            ' cExecute object. Any failure is swallowed by the surrounding Catch.
                            With cExecute
                                .sqlStr = sqlStr
                                .cmdConnection()
                                .Transaction()
                                .ExecuteNonQuery("")
                                .Commit()
                            End With
                        Catch ex As Exception

                        End Try
                    Next
                    ' A failure of this final Commit is caught and ignored, like the per-row
                    ' errors.
                    cExecute.Commit()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub Update1003()
        If ckLase_UpdateinDataBase = 1003 Then

            ' Only NULL values are replaced, so running these statements again changes nothing.
            ' The six columns are filled one statement at a time.
            sqlStr = " update PRT_AmountFix set Period1=0 where Period1 is null"
            cmdExecute(sqlStr)

            sqlStr = " update PRT_AmountFix set Period2=0 where Period2 is null"
            cmdExecute(sqlStr)

            sqlStr = " update PRT_AmountFix set Period3=0 where Period3 is null"
            cmdExecute(sqlStr)

            sqlStr = " update PRT_AmountFix set Period4=0 where Period4 is null"
            cmdExecute(sqlStr)

            sqlStr = " update PRT_AmountFix set Period5=0 where Period5 is null"
            cmdExecute(sqlStr)

            sqlStr = " update PRT_AmountFix set Period11=0 where Period11 is null"
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1004()
        If ckLase_UpdateinDataBase = 1004 Then

            ' Only rows holding the text '0' are rewritten. Other TaxMode values and NULLs are
            ' left as they are.
            sqlStr = " update  PRT_DataPay  set TaxMode = 'P'  where TaxMode = '0' "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1005()
        If ckLase_UpdateinDataBase = 1005 Then

            ' The descending keys on year, month and period order the index newest period first.
            ' CREATE INDEX fails if the index already exists, and the counter check keeps this
            ' from running again.
            sqlStr = " CREATE NONCLUSTERED INDEX [IX_PRT_Payment_YMP] ON [PRT_Payment] ([PayYear] DESC,[PayMonth] DESC,[PayPeriod] DESC)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1006()
        If ckLase_UpdateinDataBase = 1006 Then

            ' Dropping the column discards every value stored in PayTypeID.
            sqlStr = " ALTER TABLE PRT_Payment DROP COLUMN PayTypeID  "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1007()
        If ckLase_UpdateinDataBase = 1007 Then

            ' The two conditions on Ck_TypeProgram_Eco exclude each other. Type 3 matches rows by
            ' incomecode, while every other type matches rows by IncomeAuto, setting the same two
            ' English names.
            If Ck_TypeProgram_Eco = 3 Then

                sqlStr = " update PR_ConfigIncome set IncomenameE = 'NET Income'  where incomecode ='00' "
                cmdExecute(sqlStr)

                sqlStr = " update PR_ConfigIncome set IncomenameE = 'Fund company contributions'  where incomecode ='17' "
                cmdExecute(sqlStr)

                sqlStr = " update PR_ConfigIncome set IncomenameE = 'Social Security Insurance Contributions'  where incomecode ='16' "
                cmdExecute(sqlStr)

            End If


            If Ck_TypeProgram_Eco <> 3 Then

                sqlStr = "  update PR_ConfigIncome set IncomenameE = 'Social Security Insurance Contributions' where IncomeAuto ='A21' "
                cmdExecute(sqlStr)
                sqlStr = " update PR_ConfigIncome set IncomenameE = 'Fund company contributions' where IncomeAuto ='A22' "
                cmdExecute(sqlStr)

            End If

        End If

    End Sub

    Private Sub Update1008()
        If ckLase_UpdateinDataBase = 1008 Then
            ' Only program type 2 gets this report rename, and both language names are set to the
            ' same text.
            If Ck_TypeProgram_Eco = 2 Then

                sqlStr = " update ADM_Report_Eco set Report_NameE = 'Renvenex', Report_NameT = 'Renvenex'  where  Report_Code = 'PR3_14_3_1' "
                cmdExecute(sqlStr)

            End If
        End If
    End Sub

    Private Sub Update1009()
        If ckLase_UpdateinDataBase = 1009 Then

            ' Rows where LTF is NULL fail the <> test and stay NULL. Only non-zero values become
            ' 0.
            sqlStr = " update  PRT_DataPay  set LTF = 0  where LTF <> 0 "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update1010()
        If ckLase_UpdateinDataBase = 1010 Then
            If Ck_TypeProgram_Eco = 2 Then

                sqlStr = " update ADM_Report_Eco set  Report_NameT = 'แบบคำนวณค่าจ้างเพื่อประกอบรายงานค่าจ้างตามแบบ กท.20 ก'  where  Report_Code = 'PR3_16' "
                cmdExecute(sqlStr)

            End If
        End If
    End Sub

    Private Sub Update1011()
        ' Both conditions must hold, so this step acts only on program type 1 with counter 1011.
        ' And evaluates both sides, which is harmless here.
        If ckLase_UpdateinDataBase = 1011 And Ck_TypeProgram_Eco = 1 Then

            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '083' "
            Try
                ' Clearing first matters because the same table name is reused for all three
                ' lookups. Otherwise rows from an earlier query would make Rows.Count non-zero.
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            ' The menu is inserted only when no row with this program and code exists, so a rerun
            ' adds no duplicates. The last argument matches the code's number, for example "083"
            ' gives 83.
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                insertMenuCyber("PR", "083", "ตรวจสอบข้อมูลหลังการประมวลผล กยศ./กรอ.", "Check data after processing kor yor sor/kor ror or", "427", 83)
            End If

            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '084' "
            Try
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                insertMenuCyber("PR", "084", "ยืนยันการปรับปรุงข้อมูลค่าลดหย่อนจาก Web", "Confirm update personal allowance from web", "362", 84)
            End If

            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '085' "
            Try
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                insertMenuCyber("PR", "085", "เปลี่ยนบริษัทการทำงาน", "Change Company", "356", 85)
            End If


        End If
    End Sub


End Module
