' Schema upgrade steps 158 through 175 for the payroll database. Each step is a private Sub that
' runs its DDL only when the stored level ckLase_UpdateinDataBase is at or below its own number,
' so a database at level 170 gets steps 170 to 175 and skips 158 to 169. Most steps build a
' statement in the shared sqlStr and pass it to cmdExecute, while Update163 and Update172 work
' directly on the shared ds, da, cExecute and sqlcon state. Several steps depend on earlier ones:
' Update159 alters the table Update158 creates, Update166 and Update168 alter tables from
' Update165, and Update162 recreates the table Update161 drops, so the steps must run in ascending
' order. Option Compare Text makes the literal comparisons on ChkCust case-insensitive.
Option Compare Text
Partial Public Module UpdateDatabaseModul

    Private Sub Update175()
        ' The guard is <= rather than =, so a stored level equal to this step's number still runs
        ' it, and so does any lower level.
        If ckLase_UpdateinDataBase <= 175 Then
            ' Under Option Compare Text this match ignores letter case. Any other ChkCust value
            ' leaves PRT_ConfigPayrollReport unchanged, so those databases never get columns 58 to
            ' 78.
            If ChkCust = "prilato" Then
                sqlStr = " ALTER TABLE PRT_ConfigPayrollReport "
                sqlStr = sqlStr & "ADD  "
                ' Each appended line adds one four-column group for one column number: two
                ' 50-character name columns and two 500-character field columns. Groups 58 through
                ' 78 make 21 groups, or 84 columns added by a single ALTER.
                sqlStr = sqlStr & "Column58NameT varchar(50) NULL,Column58NameE varchar(50) NULL,Column58Field varchar(500) NULL,Column58FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column59NameT varchar(50) NULL,Column59NameE varchar(50) NULL,Column59Field varchar(500) NULL,Column59FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column60NameT varchar(50) NULL,Column60NameE varchar(50) NULL,Column60Field varchar(500) NULL, Column60FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column61NameT varchar(50) NULL,Column61NameE varchar(50) NULL,Column61Field varchar(500) NULL,Column61FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column62NameT varchar(50) NULL,Column62NameE varchar(50) NULL,Column62Field varchar(500) NULL,Column62FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column63NameT varchar(50) NULL,Column63NameE varchar(50) NULL,Column63Field varchar(500) NULL,Column63FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column64NameT varchar(50) NULL, Column64NameE varchar(50) NULL,Column64Field varchar(500) NULL,Column64FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column65NameT varchar(50) NULL,Column65NameE varchar(50) NULL,Column65Field varchar(500) NULL,Column65FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column66NameT varchar(50) NULL,Column66NameE varchar(50) NULL,Column66Field varchar(500) NULL,Column66FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column67NameT varchar(50) NULL,Column67NameE varchar(50) NULL, Column67Field varchar(500) NULL,Column67FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column68NameT varchar(50) NULL,Column68NameE varchar(50) NULL,Column68Field varchar(500) NULL,Column68FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column69NameT varchar(50) NULL,Column69NameE varchar(50) NULL,Column69Field varchar(500) NULL,Column69FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column70NameT varchar(50) NULL,Column70NameE varchar(50) NULL,Column70Field varchar(500) NULL, Column70FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column71NameT varchar(50) NULL,Column71NameE varchar(50) NULL,Column71Field varchar(500) NULL,Column71FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column72NameT varchar(50) NULL,Column72NameE varchar(50) NULL,Column72Field varchar(500) NULL,Column72FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column73NameT varchar(50) NULL,Column73NameE varchar(50) NULL,Column73Field varchar(500) NULL,Column73FieldE varchar(500) NULL,"
                sqlStr = sqlStr & " Column74NameT varchar(50) NULL,Column74NameE varchar(50) NULL,Column74Field varchar(500) NULL,Column74FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column75NameT varchar(50) NULL,Column75NameE varchar(50) NULL,Column75Field varchar(500) NULL,Column75FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column76NameT varchar(50) NULL,Column76NameE varchar(50) NULL,Column76Field varchar(500) NULL,Column76FieldE varchar(500) NULL, "
                sqlStr = sqlStr & " Column77NameT varchar(50) NULL,Column77NameE varchar(50) NULL,Column77Field varchar(500) NULL,Column77FieldE varchar(500) NULL,"
                ' Only this last group has no trailing comma, and every earlier line must end in
                ' one or the ADD list is malformed. Adding a group 79 means first adding a comma
                ' here.
                sqlStr = sqlStr & "Column78NameT varchar(50) NULL,Column78NameE varchar(50) NULL,Column78Field varchar(500) NULL,Column78FieldE varchar(500) NULL "
                cmdExecute(sqlStr)
            End If
        End If
    End Sub
    Private Sub Update174()
        If ckLase_UpdateinDataBase <= 174 Then
            sqlStr = " CREATE NONCLUSTERED INDEX [IX_PNT_Person_Cmb] ON [PNT_Person]"
            ' Composite index over the six combo IDs and the employee type, level, deletion,
            ' resignation and company columns of PNT_Person. Cmb1ID leads the key, so searches
            ' that filter on it can use the index.
            sqlStr = sqlStr & " ([Cmb1ID] ASC,[Cmb2ID] ASC,[Cmb3ID] ASC,[Cmb4ID] ASC,[Cmb5ID] ASC,[cmb6ID] ASC,[EmpTypeID] ASC,[LevelID] ASC,[ChkDeletePerson] ASC,[ResignStatus] ASC,[CompanyID] ASC) "
            cmdExecute(sqlStr)

            ' Single-column index so that rows of PRT_DataPay can be found by PersonID without a
            ' scan.
            sqlStr = " CREATE NONCLUSTERED INDEX [IX_PRT_DataPay_PersonID] ON [PRT_DataPay] ([PersonID] ASC) "
            cmdExecute(sqlStr)

            ' This is a filtered index, so only PRT_Payment rows whose PayYear equals the quoted
            ' literal are indexed. PayYear is compared as a string.
            sqlStr = "  Create NonClustered Index FIX_PRT_Payment_PayYear2015  On [PRT_Payment](PayYear)  Where PayYear='2015';"
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update173()
        If ckLase_UpdateinDataBase <= 173 Then
            '----PRT_SharePay
            sqlStr = "   CREATE TABLE [PRT_SharePay](" _
            & "[Personid] [numeric](18, 0) NOT NULL," _
            & "[AccumulateShareEmp] [float] NULL," _
            & "[AccumulateShareCom] [float] NULL," _
            & "[ShareAmount] [float] NULL," _
            & "[ShareAmountOld] [float] NULL," _
            & "[Payyear] [varchar](4) NULL," _
            & "[Paymonth] [varchar](2) NULL," _
            & "[Payperiod] [varchar](2) NULL," _
            & "[TmpCodePerson] [varchar](20) NULL," _
            & "[TmpNamePerson] [varchar](250) NULL," _
            & " CONSTRAINT [PK_PRT_SharePay] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([Personid] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY] "
            ' Personid alone is the primary key, so PRT_SharePay holds at most one row per person.
            ' Year, month and period are ordinary columns, not part of the key.
            cmdExecute(sqlStr)
            '----PRT_ShareAmount
            sqlStr = "  CREATE TABLE [PRT_ShareAmount](" _
            & "[ShareAmountID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[Personid] [numeric](18, 0) NULL," _
            & "[ShareAmount] [float] NULL," _
            & "[SaveDate] [date] NULL," _
            & "[Remark] [varchar](250) NULL," _
            & "[UserName] [varchar](20) NULL," _
            & "[Payyear] [varchar](4) NULL," _
            & "[Paymonth] [varchar](2) NULL," _
            & "[PayPeriod] [varchar](2) NULL," _
            & " CONSTRAINT [PK_PRT_ShareAmount] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([ShareAmountID] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY]"
            ' PRT_ShareAmount is keyed by an identity column instead, so any number of rows may
            ' exist for one Personid. No foreign key ties it to PRT_SharePay.
            cmdExecute(sqlStr)
            '----Add Field
            sqlStr = " ALTER TABLE PRT_DataPay " _
              & "    ADD " _
              & " ShareEBaht float(53) NULL," _
              & "ShareCBaht float(53) NULL," _
              & "ShareEPer float(53) NULL," _
              & "ShareCPer float(53) NULL," _
              & "ShareType varchar(1) NULL "
            ' Five share columns are added in one statement, and ShareType holds a single
            ' character.
            cmdExecute(sqlStr)
            '----Add Field
            sqlStr = " ALTER TABLE PRT_DataPay " _
              & "    ADD " _
              & " ShareDate smalldatetime NULL "
            ' ShareDate is added by a second ALTER on the same table, so the two column sets
            ' succeed or fail as separate statements.
            cmdExecute(sqlStr)
            ' tmpSumYTD gets a matching SumShare total column.
            sqlStr = " ALTER TABLE tmpSumYTD " _
            & "    ADD " _
            & " SumShare float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update172()
        Dim myds As New DataSet
        ' myda reads through adoConn, the existing connection, and does not use sqlcon.
        Dim myda As New Mydata(adoConn)
        If ckLase_UpdateinDataBase <= 172 Then

            ' The current sqlcon is saved so it can be written back on every way out of this step.
            ' That covers a failed CREATE DATABASE, a failed Encript_person table, and the normal
            ' end.
            Dim mysqlcon As String = sqlcon
            Try
                ' This probe query is the only test of whether the step is needed. If reading
                ' Encript_person succeeds, the Catch never runs and nothing is created, but any
                ' exception, not only a missing table, leads into the creation path.
                sqlStr = "SELECT * FROM  Encript_person  "
                myda.GetDataset(myds, sqlStr, "Encript_person")
            Catch ex As Exception
                Try
                    ' sqlcon is pointed at the master database on the same server, with the same
                    ' user and password, so that CREATE DATABASE is issued there.
                    sqlcon = "Application Name=TigerPayroll;server=" & TSVName & ";database=master;uid=" & TUID & ";pwd=" & TPW & ";connect timeout = 5000"
                    ' cExecute is rebuilt here and before each CREATE TABLE below, so each
                    ' statement goes through its own instance created after sqlcon was set.
                    cExecute = New connExecute("")
                    cmdsqlStr = "CREATE DATABASE EncriptSalary;"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.ExecuteNonQuery("")
                    ' sqlcon is switched to EncriptSalary only after the database has been
                    ' created, so the three CREATE TABLE statements below target the new database.
                    sqlcon = "Application Name=TigerPayroll;server=" & TSVName & ";database=EncriptSalary;uid=" & TUID & ";pwd=" & TPW & ";connect timeout = 5000"
                Catch exsql As Exception
                    ' If the database cannot be created, the saved connection string is restored
                    ' and no tables are attempted.
                    sqlcon = mysqlcon
                    Exit Sub
                End Try
                Try
                    ' Any error while creating Encript_ChangeSalary is swallowed, so the step goes
                    ' on to the next table either way.
                    cExecute = New connExecute("")
                    cmdsqlStr = "  CREATE TABLE [Encript_ChangeSalary](" _
                    & "[ChangeSalaryEncript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                    & "[DateEncript] [datetime] NOT NULL," _
                    & "[PersonID] [numeric](18, 0) NOT NULL," _
                    & "[SalaryID] [numeric](18, 0) NOT NULL," _
                    & "[OldSalaryEncript] [varbinary](200) NULL," _
                    & "[NewSalaryEncript] [varbinary](200) NULL," _
                    & "[UserName] [varchar](50) NOT NULL," _
                    & "[ComName] [varchar](50) NOT NULL," _
                    & "[NoEn] [numeric](18, 0) NOT NULL," _
                    & vbTab & " CONSTRAINT [PK_Encript_ChangeSalary] PRIMARY KEY CLUSTERED ([ChangeSalaryEncript_ID] " & vbTab & ")  ON [PRIMARY] " _
                    & ") ON [PRIMARY]  "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.ExecuteNonQuery("")
                Catch exsql As Exception
                End Try
                Try
                    ' Errors creating Encript_Payment are likewise ignored.
                    cExecute = New connExecute("")
                    cmdsqlStr = "  CREATE TABLE  [Encript_Payment](" _
                    & "[PaymentEncript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                    & "[DateEncript] [datetime] NOT NULL," _
                    & "[PersonID] [numeric](18, 0) NOT NULL," _
                    & "[PayPeriod] [varchar](2) NOT NULL," _
                    & "[PayMonth] [varchar](2) NOT NULL," _
                    & "[PayYear] [varchar](4) NOT NULL," _
                    & "[IncomeAuto] [varchar](5) NOT NULL," _
                    & "[AmountEncript] [varbinary](200) NULL," _
                    & "[SalaryEncript] [varbinary](200) NULL," _
                    & "[UserName] [varchar](50) NOT NULL," _
                    & "[ComName] [varchar](50) NOT NULL," _
                    & "[NoEn] [numeric](18, 0) NOT NULL," _
                    & "  CONSTRAINT [PK_Encript_Payment] PRIMARY KEY CLUSTERED ([PaymentEncript_ID] ASC )  ON [PRIMARY] " _
                    & ") ON [PRIMARY]  "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.ExecuteNonQuery("")
                Catch exsql As Exception
                End Try

                Try
                    ' Encript_person, the table the probe reads, is created last, and its failure
                    ' is the only table error that restores sqlcon and leaves early. All three
                    ' tables share the identity key, datetime stamp, user name, ComName and NoEn
                    ' columns, and store their amounts as varbinary(200).
                    cExecute = New connExecute("")
                    cmdsqlStr = "  CREATE TABLE  [Encript_person](" _
                    & "[PersonEncript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                    & "[DateEncript] [datetime] NOT NULL," _
                    & "[PersonID] [numeric](18, 0) NOT NULL," _
                    & "[SalaryEncript] [varbinary](200) NULL," _
                    & "[UserName] [varchar](50) NOT NULL," _
                    & "[ComName] [varchar](50) NOT NULL," _
                    & "[NoEn] [numeric](18, 0) NOT NULL," _
                    & "  CONSTRAINT [PK_Encript_person] PRIMARY KEY CLUSTERED ([PersonEncript_ID] ASC )  ON [PRIMARY] " _
                    & ") ON [PRIMARY]  "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.ExecuteNonQuery("")
                Catch exsql As Exception
                    sqlcon = mysqlcon
                    Exit Sub
                End Try
            End Try
            ' Reached when the probe succeeded or when all three creation attempts have finished;
            ' in both cases it puts back whatever sqlcon held on entry.
            sqlcon = mysqlcon

        End If
    End Sub
    Private Sub Update171()
        If ckLase_UpdateinDataBase <= 171 Then
            ' Adds one nullable float column to PRT_TmpReportSSF, and existing rows get NULL in
            ' it.
            sqlStr = " ALTER TABLE PRT_TmpReportSSF " _
            & "    ADD " _
            & " IncSSFCom float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update170()
        If ckLase_UpdateinDataBase <= 170 Then
            ' Adds six 20-character columns in two sets numbered 1 to 3, all nullable.
            sqlStr = " ALTER TABLE PRT_DataPay " _
            & "ADD " _
            & " IdenStu1 varchar(20) NULL,IdenStu2 varchar(20) NULL,IdenStu3 varchar(20) NULL," _
            & "IdenNStu1 varchar(20) NULL,IdenNStu2 varchar(20) NULL,IdenNStu3 varchar(20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update169()
        If ckLase_UpdateinDataBase <= 169 Then
            ' Adds a nullable float year-to-date column to tmpSumYTD.
            sqlStr = " ALTER TABLE tmpSumYTD " _
            & "    ADD " _
            & " SumYTDTaxCom float(53) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update168()
        If ckLase_UpdateinDataBase <= 168 Then
            ' PRT_tmpBonusGrade is created by Update165, so that step must already have run for
            ' this ALTER to succeed.
            sqlStr = " ALTER TABLE PRT_tmpBonusGrade " _
            & "    ADD " _
            & " PayTypeID varchar(1) NULL "
            cmdExecute(sqlStr)

            ' Widens Grade from the varchar(8) set in Update165 to varchar(20). Existing values
            ' fit unchanged, and the column stays nullable.
            sqlStr = " ALTER TABLE PRM_BonusRate_Renteren " _
            & "Alter Column " _
            & " Grade varchar(20)  " _
            & " NULL"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update167()
        If ckLase_UpdateinDataBase <= 167 Then
            sqlStr = "   CREATE TABLE " _
            & " [PRT_TmpTotalIncomeDeduct](" _
            & "[TmpTotalIncome_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[Report_ID] [numeric](18, 0) NULL," _
            & "[Report_Code] [varchar](20) NULL," _
            & "[TotalIncome] [varchar](500) NULL," _
            & "[TotalDeduct] [varchar](500) NULL," _
            & " CONSTRAINT [PK_PRT_TmpTotalIncomeNew] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([TmpTotalIncome_ID] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY] "
            ' The identity key allows several rows per Report_ID or Report_Code. TotalIncome and
            ' TotalDeduct are 500-character text columns, not numbers.
            cmdExecute(sqlStr)


        End If
    End Sub
    Private Sub Update166()
        If ckLase_UpdateinDataBase <= 166 Then
            ' Adds five columns to the table Update165 creates, all in one statement and all
            ' nullable.
            sqlStr = " ALTER TABLE  PRT_tmpBonusGrade" _
            & " ADD " _
            & " Workingmonth varchar(4) NULL,OtherDeduct float(53) NULL,TaxImport float(53) NULL,CompanyID numeric(18, 0) NULL,NetIncome float(53) NULL"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update165()
        If ckLase_UpdateinDataBase <= 165 Then
            '--PRT_tmpBonusGrade
            sqlStr = "   CREATE TABLE  " _
            & "[PRT_tmpBonusGrade](" _
            & "[PRT_tmpBonusID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[Personid] [numeric](18, 0) NULL," _
            & "[BonusYear] [varchar](4) NULL," _
            & "[BonusMonth] [varchar](2) NULL," _
            & "[BonusPeriod] [varchar](2) NULL," _
            & "[Amountmoney] [float] NULL," _
            & "[ID_BonusRate] [numeric](18, 0) NULL," _
            & "[LeaveOverDay] [varchar](4) NULL," _
            & "[LeaveOverAmount] [float] NULL," _
            & "[IncomeFix] [float] NULL ," _
            & " CONSTRAINT [PK_PRT_tmpBonusGrade] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([PRT_tmpBonusID] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY] "
            ' PRT_tmpBonusGrade refers to PRM_BonusRate_Renteren through ID_BonusRate, but no
            ' foreign key is declared, so the two tables may be created in either order.
            cmdExecute(sqlStr)

            '--PRM_BonusRate_Renteren
            sqlStr = "   CREATE TABLE  " _
            & "[PRM_BonusRate_Renteren](" _
            & "[ID_BonusRate] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[Grade] [varchar](8) NULL," _
            & "[RateBonus] [varchar](50) NULL ," _
            & " CONSTRAINT [PK_PRM_BonusRate_Renteren] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([ID_BonusRate] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY] "
            ' Grade starts here as varchar(8), and Update168 later widens it to varchar(20).
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update164()
        If ckLase_UpdateinDataBase <= 164 Then
            ' Runs only for one specific ChkCust value, compared case-insensitively under Option
            ' Compare Text. Other databases never get CntOrd.
            If ChkCust = "dorbenor" Then
                sqlStr = " ALTER TABLE  EN_TmpTawi50" _
                & " ADD " _
                & " CntOrd numeric(18, 0) NULL"
                cmdExecute(sqlStr)

            End If
        End If

    End Sub

    Private Sub Update163()
        If ckLase_UpdateinDataBase <= 163 Then
            ' newtotalPeriod adds period1 to period5 with NULL treated as 0 and each value cast to
            ' int. For example, period1=2, period2=NULL, period3=1, period4=0 and period5=NULL
            ' give 3.
            sqlStr = " select cast(isnull(period1,0) as int)+cast(isnull(period2,0) as int)+cast(isnull(period3,0) as int) +cast(isnull(period4,0) as int) " _
                     & "  +cast(isnull(period5,0) as int) as newtotalPeriod ,PersonID ,IncomeAuto  " _
                     & " from PRT_AmountFix "
            Try
                ' FindP lives in the shared ds and may still hold rows from earlier use. Clearing
                ' is wrapped in Try because Tables("FindP") returns Nothing when that table is not
                ' yet in ds.
                ds.Tables("FindP").Clear()
            Catch ex As Exception
            End Try
            ' The query result is loaded into ds under the name FindP, which the loop below reads.
            da.GetDataset(ds, sqlStr, "FindP")
            If ds.Tables("FindP").Rows.Count <> 0 Then

                Try
                    For Each row As DataRow In ds.Tables("FindP").Rows
                        Try
                            ' The WHERE clause matches on PersonID and IncomeAuto only. If several
                            ' PRT_AmountFix rows share that pair, they all end up with the total
                            ' from the last such row processed.
                            sqlStr = "Update PRT_AmountFix " _
                                    & " Set PeriodTotal = " & row("newtotalPeriod") _
                                    & " where PersonID='" & row("PersonID") & "' " _
                                    & " and IncomeAuto= '" & row("IncomeAuto") & "'  "
                            cExecute.sqlStr = sqlStr
                            cExecute.cmdConnection()
                            ' Each update runs in its own transaction, committed right after it.
                            ' An exception on one row is swallowed and the loop moves on, so rows
                            ' already updated stay updated.
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()
                        Catch ex As Exception
                        End Try
                    Next
                    cExecute.Commit()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub Update162()
        If ckLase_UpdateinDataBase <= 162 Then
            '--PRT_TmpPayrollReportAllCom create table
            sqlStr = "   CREATE TABLE  " _
            & "[PRT_TmpPayrollReportAllCom](" _
            & "[TmpPayrollReportAllCom] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[ID_company] [numeric](18, 0) NOT NULL," _
            & "[CompanyYear] [varchar](4) NOT NULL," _
            & "[CompanyMonth] [varchar](2) NOT NULL," _
            & "[CompanyPeriod] [varchar](2) NOT NULL," _
            & "[Personid] [numeric](18, 0) NOT NULL," _
            & "[Column1] [float] NULL," _
            & "[Column2] [float] NULL," _
            & "[Column3] [float] NULL," _
            & "[Column4] [float] NULL," _
            & "[Column5] [float] NULL," _
            & "[Column6] [float] NULL," _
            & "[Column7] [float] NULL," _
            & "[Column8] [float] NULL," _
            & "[Column9] [float] NULL," _
            & "[Column10] [float] NULL," _
            & "[Column11] [float] NULL," _
            & "[Column12] [float] NULL," _
            & "[Column13] [float] NULL," _
            & "[Column14] [float] NULL," _
            & "[Column15] [float] NULL," _
            & "[Column16] [float] NULL," _
            & "[Column17] [float] NULL," _
            & "[Column18] [float] NULL," _
            & "[Column19] [float] NULL," _
            & "[Column20] [float] NULL," _
            & "[Column21] [float] NULL," _
            & "[Column22] [float] NULL," _
            & "[Column23] [float] NULL," _
            & "[Column24] [float] NULL," _
            & "[Column25] [float] NULL," _
            & "[Column26] [float] NULL," _
            & "[Column27] [float] NULL," _
            & "[Column28] [float] NULL," _
            & "[Column29] [float] NULL," _
            & "[Column30] [float] NULL," _
            & "[Column31] [float] NULL," _
            & "[Column32] [float] NULL," _
            & "[Column33] [float] NULL," _
            & "[Column34] [float] NULL," _
            & "[Column35] [float] NULL," _
            & "[Column36] [float] NULL," _
            & "[Column37] [float] NULL," _
            & "[Column38] [float] NULL," _
            & "[Column39] [float] NULL," _
            & "[Column40] [float] NULL," _
            & "[YTDNetIncome] [float] NULL," _
            & "[YTDIncTax] [float] NULL," _
            & "[YTDTax] [float] NULL," _
            & "[YTDTaxC] [float] NULL," _
            & "[YTDSSF] [float] NULL," _
            & "[YTDSSFC] [float] NULL," _
            & "[YTDPF] [float] NULL," _
            & "[YTDPFC] [float] NULL," _
            & "[ComputerName] [varchar](15)  NOT NULL ," _
            & " CONSTRAINT [PK_PRT_TmpPayrollReportAllCom] " _
            & " PRIMARY KEY CLUSTERED " _
            & "([TmpPayrollReportAllCom] ASC) " _
            & "ON [PRIMARY] " _
            & ") ON [PRIMARY] "


            ' Recreates PRT_TmpPayrollReportAllCom, which Update161 drops. The identity column
            ' carries the table's own name and is the key, so many rows may exist per company,
            ' year, month, period and person. The table has 40 numbered float columns plus eight
            ' year-to-date totals.
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update161()
        If ckLase_UpdateinDataBase <= 161 Then

            ' Drops the table together with any rows it holds, and Update162 creates it again with
            ' its current layout.
            sqlStr = "    Drop  TABLE  [PRT_TmpPayrollReportAllCom] "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update160()
        If ckLase_UpdateinDataBase <= 160 Then
            'tmptimesheetGroup
            sqlStr = "   CREATE TABLE [tmptimesheetGroup](" _
                     & "[cmb2id] [numeric](18, 0) NOT NULL," _
                      & "[ComName] [varchar](200) NOT NULL," _
                      & "[TSYear] [varchar](5) NOT NULL," _
                      & "[TSMonth] [varchar](2) NOT NULL," _
                      & "[TSPeriod] [varchar](2) NOT NULL," _
                      & "[OT1H] [int] NULL," _
                      & "[OT1M] [int] NULL," _
                      & "[OT2H] [int] NULL," _
                      & "[OT2M] [int] NULL," _
                      & "[OT3H] [int] NULL," _
                      & "[OT3M] [int] NULL," _
                      & "[OT4H] [int] NULL," _
                      & "[OT4M] [int] NULL," _
                      & "[OT5H] [int] NULL," _
                      & "[OT5M] [int] NULL," _
                      & "[OT6H] [int] NULL," _
                      & "[OT6M] [int] NULL," _
                      & "[L1] [int] NULL," _
                      & "[L2] [int] NULL," _
                      & "[L3] [int] NULL," _
                      & "[L4] [int] NULL," _
                      & "[L5] [int] NULL," _
                      & "[L6] [int] NULL," _
                      & "[L7] [int] NULL," _
                      & "[L8] [int] NULL," _
                      & "[L9] [int] NULL," _
                      & "[L10] [int] NULL," _
                      & "[L11] [int] NULL," _
                      & "[L12] [int] NULL," _
                      & "[L13] [int] NULL," _
                      & "[AbsentD] [int] NULL," _
                      & "[AbsentH] [int] NULL," _
                      & "[AbsentM] [int] NULL," _
                      & "[LeaveDD] [int] NULL," _
                      & "[LeaveDH] [int] NULL," _
                      & "[LeaveDM] [int] NULL," _
                      & "[LateH] [int] NULL," _
                      & "[LateM] [int] NULL," _
                      & " CONSTRAINT [PK_tmptimesheetGroup] " _
                      & " PRIMARY KEY CLUSTERED " _
                      & "([cmb2id] ASC,[ComName] ASC) " _
                      & "ON [PRIMARY] " _
                      & ") ON [PRIMARY] "

            ' Uses the same six overtime hour and minute pairs and L1 to L13 columns as
            ' tmptimesheet, plus the absence, leave and late columns that Update159 adds there. It
            ' is keyed by cmb2id and ComName instead of Personid, so it holds one row per cmb2id
            ' per ComName.
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update159()
        If ckLase_UpdateinDataBase <= 159 Then
            'tmptimesheet
            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "AbsentD int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "AbsentH int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "AbsentM int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "LeaveDD int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "LeaveDH int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "LeaveDM int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "LateH int NULL"
            cmdExecute(sqlStr)

            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "LateM int NULL"
            cmdExecute(sqlStr)
            ' cmb2id is added as nullable numeric(18, 0), the same type as the key column of
            ' tmptimesheetGroup in Update160.
            sqlStr = "ALTER TABLE tmptimesheet ADD" & vbTab & "cmb2id numeric (18, 0) NULL"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update158()
        If ckLase_UpdateinDataBase <= 158 Then
            'tmptimesheet
            sqlStr = "   CREATE TABLE [tmptimesheet](" _
                        & "[Personid] [numeric](18, 0) NOT NULL," _
                        & "[ComName] [varchar](200) NOT NULL," _
                        & "[TSYear] [varchar](5) NOT NULL," _
                        & "[TSMonth] [varchar](2) NOT NULL," _
                        & "[TSPeriod] [varchar](2) NOT NULL," _
                        & "[OT1H] [int] NULL," _
                        & "[OT1M] [int] NULL," _
                        & "[OT2H] [int] NULL," _
                        & "[OT2M] [int] NULL," _
                        & "[OT3H] [int] NULL," _
                        & "[OT3M] [int] NULL," _
                        & "[OT4H] [int] NULL," _
                        & "[OT4M] [int] NULL," _
                        & "[OT5H] [int] NULL," _
                        & "[OT5M] [int] NULL," _
                        & "[OT6H] [int] NULL," _
                        & "[OT6M] [int] NULL," _
                        & "[L1] [int] NULL," _
                        & "[L2] [int] NULL," _
                        & "[L3] [int] NULL," _
                        & "[L4] [int] NULL," _
                        & "[L5] [int] NULL," _
                        & "[L6] [int] NULL," _
                        & "[L7] [int] NULL," _
                        & "[L8] [int] NULL," _
                        & "[L9] [int] NULL," _
                        & "[L10] [int] NULL," _
                        & "[L11] [int] NULL," _
                        & "[L12] [int] NULL," _
                        & "[L13] [int] NULL," _
                        & " CONSTRAINT [PK_tmptimesheet] " _
                        & " PRIMARY KEY CLUSTERED " _
                        & "([Personid] ASC,[ComName] ASC) " _
                        & "ON [PRIMARY] " _
                        & ") ON [PRIMARY] "
            ' The key is Personid plus ComName, and TSYear, TSMonth and TSPeriod are not part of
            ' it. The table therefore holds one period's figures per person per ComName at a time,
            ' and a second period row for the same pair would violate the key.
            cmdExecute(sqlStr)
        End If
    End Sub

End Module
