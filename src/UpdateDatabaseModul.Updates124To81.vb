' Brings a SQL Server payroll schema forward through numbered steps, one private method each from
' 81 to 124, by creating tables and a view, adding nullable columns and replacing NULLs with
' defaults. Each step compares the shared ckLase_UpdateinDataBase level with its own number and
' runs only when the level is at or below it, so a level of 110 runs steps 110 through 124 and
' skips 81 through 109. Statements are built in the shared sqlStr (sql in Update100) and passed
' one at a time to cmdExecute. Column-adding steps come before the steps that fill those columns,
' so the steps must run in ascending order against the same database. Option Compare Text makes VB
' string comparisons here, such as the ChkCust test, ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.DirectoryServices

Partial Public Module UpdateDatabaseModul

    ''' <summary>
    ''' Creates the same PRM_SetPeriodauto layout as Update113: an identity key, a two-character
    ''' process code, five period flags, a company id and a use flag, all nullable except the key.
    ''' </summary>
    Private Sub Update124()
        If ckLase_UpdateinDataBase <= 124 Then
            ' IDENTITY(1,1) makes SQL Server number SetPeriodauto from 1 upward by 1, so inserts
            ' must not supply it, and the clustered primary key stores rows in that order.
            sqlStr = " CREATE TABLE [PRM_SetPeriodauto](" & _
                        "[SetPeriodauto] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                        "[TypeProcessSalaryCode] [varchar](2) NULL," & _
                        "[Period1] [bit] NULL," & _
                        "[Period2] [bit] NULL," & _
                        "[Period3] [bit] NULL," & _
                        "[Period4] [bit] NULL," & _
                        "[Period5] [bit] NULL," & _
                        "[Company_id] [numeric](18, 0) NULL ," & _
                        "[Chkuse] [bit] NULL ," & _
                        " CONSTRAINT [PK_PRM_SetPeriodauto] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                        "[SetPeriodauto] ASC" & _
                        ") ON [PRIMARY]" & _
                        ") ON [PRIMARY]"
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update123()
        If ckLase_UpdateinDataBase <= 123 Then
            ' image is a nullable binary column, so existing PRT_Signature rows hold NULL in
            ' rubberstamp until a value is written.
            sqlStr = " ALTER TABLE PRT_Signature ADD  rubberstamp image NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update122()
        If ckLase_UpdateinDataBase <= 122 Then
            ' Replaces NULLs in the NewTax column that Update121 adds. Rows that already hold a
            ' value, including 0, are untouched, so running it again changes nothing.
            sqlStr = " update PRT_TmpTax91  set NewTax = 0 where NewTax is null "
            Call cmdExecute(sqlStr)

            ' The same backfill for PRT_TmpTax, which these steps keep in step with PRT_TmpTax91.
            sqlStr = " update PRT_TmpTax  set NewTax = 0 where NewTax is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update121()
        If ckLase_UpdateinDataBase <= 121 Then
            ' float(53) is an 8-byte double. The column is nullable, so the ALTER succeeds on a
            ' populated table without a default, and existing rows get NULL.
            sqlStr = " ALTER TABLE PRT_TmpTax ADD NewTax float(53) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD NewTax float(53) NULL "
            Call cmdExecute(sqlStr)


        End If
    End Sub

    Private Sub Update120()
        If ckLase_UpdateinDataBase <= 120 Then
            ' Saving is added as a nullable double, so existing PRT_DataPay rows keep NULL in it
            ' after this step.
            sqlStr = " ALTER TABLE  PRT_DataPay ADD  Saving float(53) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update119()
        If ckLase_UpdateinDataBase <= 119 Then

            ' Depends on Update118 having added Period11. Each cmdExecute call is its own
            ' statement, so the column already exists when this UPDATE is compiled.
            sqlStr = " update  PRT_AmountFix set Period11 = 0 where Period11 is null  "
            Call cmdExecute(sqlStr)

            ' The log table gets the same backfill so its Period11 values match the main table's.
            sqlStr = " update  PRT_AmountFix_Log set Period11 = 0 where Period11 is null  "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update118()
        If ckLase_UpdateinDataBase <= 118 Then
            ' Period11 goes into both PRT_AmountFix and PRT_AmountFix_Log so the two tables keep
            ' matching columns.
            sqlStr = " ALTER TABLE  PRT_AmountFix ADD  Period11 bit NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_AmountFix_Log ADD  Period11 bit NULL "
            Call cmdExecute(sqlStr)


        End If
    End Sub

    Private Sub Update117()
        If ckLase_UpdateinDataBase <= 117 Then
            ' Only rows whose TaxF8 is NULL are touched, and all fifteen bracket columns (five
            ' each for 8, 9 and 10) are zeroed together. A row with TaxF8 set but, say, TaxT9 NULL
            ' is left as it is.
            sqlStr = " update PR_ConfigTax  set TaxF8 = 0 , TaxT8 = 0  , TaxP8 = 0 , Tax8 = 0 , TaxStep8 = 0 , TaxF9 = 0 , TaxT9 = 0  , TaxP9 = 0 , Tax9 = 0 , TaxStep9 = 0 , TaxF10 = 0 , TaxT10 = 0  , TaxP10 = 0 , Tax10 = 0 , TaxStep10 = 0  where TaxF8 is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update116()
        If ckLase_UpdateinDataBase <= 116 Then
            ' One ALTER adds all fifteen columns. SQL Server treats the statement as a unit, so if
            ' one column fails, none are added.
            sqlStr = " ALTER TABLE  PR_ConfigTax ADD  TaxF8 float(53) NULL,TaxT8 float(53) NULL,TaxP8 float(53) NULL,Tax8 float(53) NULL,TaxStep8 float(53) NULL,TaxF9 float(53) NULL,TaxT9 float(53) NULL,TaxP9 float(53) NULL,Tax9 float(53) NULL,TaxStep9 float(53) NULL,TaxF10 float(53) NULL,TaxT10 float(53) NULL,TaxP10 float(53) NULL,Tax10 float(53) NULL,TaxStep10 float(53) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update115()
        If ckLase_UpdateinDataBase <= 115 Then
            ' Writes 25 and 8 into rows where BaseOTDay is NULL. BaseOTHour is overwritten in
            ' those rows whatever it held, so a row with BaseOTDay NULL and BaseOTHour 7 ends with
            ' 8.
            sqlStr = " update PR_ConfigPayroll  set BaseOTDay = 25 , BaseOTHour = 8  where BaseOTDay is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update114()
        If ckLase_UpdateinDataBase <= 114 Then
            ' Both columns are nullable doubles. Update115 gives existing rows their starting
            ' values.
            sqlStr = " ALTER TABLE PR_ConfigPayroll ADD  BaseOTDay float(53) NULL,BaseOTHour float(53) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Builds the same PRM_SetPeriodauto definition as Update124, with the column list packed onto
    ''' fewer lines.
    ''' </summary>
    Private Sub Update113()
        If ckLase_UpdateinDataBase <= 113 Then
            sqlStr = " CREATE TABLE  [PRM_SetPeriodauto](" & _
                        "[SetPeriodauto] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[TypeProcessSalaryCode] [varchar](2) NULL,[Period1] [bit] NULL," & _
                        "[Period2] [bit] NULL,[Period3] [bit] NULL,[Period4] [bit] NULL,[Period5] [bit] NULL,[Company_id] [numeric](18, 0) NULL," & _
                        "[Chkuse] [bit] NULL, CONSTRAINT [PK_PRM_SetPeriodauto] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                        "[SetPeriodauto] ASC" & _
                        ") ON [PRIMARY] " & _
                        ") ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update112()
        If ckLase_UpdateinDataBase <= 112 Then
            ' Zeroes the CarRepair column that Update103 adds to PRT_TmpTax91, touching only NULL
            ' rows.
            sqlStr = " update PRT_TmpTax91  set CarRepair = 0 where CarRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update111()
        If ckLase_UpdateinDataBase <= 111 Then
            ' Zeroes the NULLs in the HomeRepair column that Update103 adds to PRT_TmpTax91.
            sqlStr = " update PRT_TmpTax91  set HomeRepair = 0 where HomeRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update110()
        If ckLase_UpdateinDataBase <= 110 Then
            ' Zeroes the NULLs in PRT_TmpTax.CarRepair from Update103.
            sqlStr = " update PRT_TmpTax  set CarRepair = 0 where CarRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub


    Private Sub Update109()
        If ckLase_UpdateinDataBase <= 109 Then
            ' Zeroes the NULLs in PRT_TmpTax.HomeRepair from Update103.
            sqlStr = " update PRT_TmpTax  set HomeRepair = 0 where HomeRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update108()
        If ckLase_UpdateinDataBase <= 108 Then
            ' Zeroes the NULLs in PRT_DataPay.CarRepair, which Update103 adds.
            sqlStr = " update PRT_DataPay set CarRepair = 0 where CarRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update107()
        If ckLase_UpdateinDataBase <= 107 Then
            ' FirstHome comes from Update98, which adds it to PRT_DataPay as a double. Only NULL
            ' rows change.
            sqlStr = " update PRT_DataPay set FirstHome = 0 where FirstHome is null"
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update106()
        If ckLase_UpdateinDataBase <= 106 Then
            ' Zeroes the float Disabled column that Update98 adds to PRT_TmpTax91.
            sqlStr = " update PRT_TmpTax91  set Disabled = 0 where Disabled is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update105()
        If ckLase_UpdateinDataBase <= 105 Then
            ' Zeroes the float Disabled column that Update98 adds to PRT_TmpTax.
            sqlStr = " update PRT_TmpTax  set Disabled = 0 where Disabled is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update104()
        If ckLase_UpdateinDataBase <= 104 Then
            ' Zeroes the NULLs in PRT_DataPay.HomeRepair from Update103.
            sqlStr = " update PRT_DataPay set HomeRepair = 0 where HomeRepair is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update103()
        If ckLase_UpdateinDataBase <= 103 Then
            ' Adds HomeRepair and CarRepair to PRT_DataPay, PRT_TmpTax and PRT_TmpTax91 in three
            ' statements. Update104 and Update108 through Update112 later zero their NULLs, one
            ' table and column per step.
            sqlStr = " ALTER TABLE PRT_DataPay ADD  HomeRepair float(53) NULL, CarRepair float(53) NULL  "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax ADD HomeRepair float(53) NULL, CarRepair float(53) NULL  "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD HomeRepair float(53) NULL, CarRepair float(53) NULL  "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update102()
        If ckLase_UpdateinDataBase <= 102 Then
            ' Kortor20 is a nullable bit flag, so existing rows read NULL rather than false.
            sqlStr = " ALTER TABLE PRT_DataPay ADD  Kortor20 bit NULL  "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update101()
        If ckLase_UpdateinDataBase <= 101 Then
            ' A staging table with no primary key, so identical rows are all kept. Every column is
            ' nvarchar except xamt, so values such as eff_dt and ctrl_amt are stored as text.
            sqlStr = " CREATE TABLE [tmpExcelTransition](glt_ref nvarchar(50) NULL,eff_dt nvarchar(50) NULL," & _
                "ctrl_amt nvarchar(50) NULL,glt_line nvarchar(50) NULL,glt_acct nvarchar(50) NULL," & _
                "glt_sub nvarchar(50) NULL,glt_cc nvarchar(50) NULL,glt_pj nvarchar(50) NULL," & _
                "glt_entity nvarchar(50) NULL,descx nvarchar(100) NULL,glt_curr nvarchar(50) NULL," & _
                "xamt float(53) NULL,fend1 nvarchar(50) NULL,fend2 nvarchar(50) NULL,fend3 nvarchar(50) NULL) " & _
                " ON [PRIMARY] "
            Call cmdExecute(sqlStr)


        End If
    End Sub

    Private Sub Update100()
        If ckLase_UpdateinDataBase <= 100 Then
            ' Runs only when ChkCust equals "ll". Under Option Compare Text, "LL" or "Ll" also
            ' match.
            If ChkCust = "ll" Then
                sql = "select ProCode from ADM_Program where ProCode ='PROC' "
                Try
                    ' If ds has no PROC table yet, Tables("PROC") returns Nothing and Clear
                    ' throws. The empty Catch lets the first run continue, and clearing first
                    ' keeps rows from an earlier fill out of the count below.
                    ds.Tables("PROC").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sql, "PROC")

                ' Inserts PROC only when the lookup returned no rows, so running the step again
                ' adds no duplicate program code.
                If ds.Tables("PROC").Rows.Count = 0 Then
                    sql = " INSERT INTO ADM_Program (ProCode,ProName) VALUES ('PROC','ยกเลิกการปิดสิ้นเดือน')"
                    Call cmdExecute(sql)
                End If

            End If

        End If
    End Sub

    Private Sub Update99()
        If ckLase_UpdateinDataBase <= 99 Then
            ' '190000' is a string literal. SQL Server converts it implicitly to the float
            ' Disabled column, so rows where it was NULL get 190000.
            sqlStr = " Update PR_ConfigReduce set Disabled = '190000'  where Disabled is null"
            Call cmdExecute(sqlStr)

            ' PRT_DataPay.Disabled is a bit, so 0 here is a false flag rather than an amount.
            sqlStr = " update PRT_DataPay set Disabled = 0 where Disabled is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update98()
        If ckLase_UpdateinDataBase <= 98 Then
            ' Disabled is float in PRT_TmpTax, PR_ConfigReduce and PRT_TmpTax91 but bit in
            ' PRT_DataPay, so the same name holds an amount in three tables and a flag in one.
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Disabled float(53) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_DataPay ADD Disabled bit NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PR_ConfigReduce ADD Disabled float(53) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Disabled float(53) NULL "
            Call cmdExecute(sqlStr)

            ' FirstHome is added as a double to PRT_DataPay, PRT_TmpTax and PRT_TmpTax91.
            ' Update107 later zeroes the NULLs in the PRT_DataPay copy.
            sqlStr = " ALTER TABLE PRT_DataPay ADD FirstHome float(53) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax ADD FirstHome float(53) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD FirstHome float(53) NULL "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update97()
        If ckLase_UpdateinDataBase <= 97 Then
            ' AccountNO2 is a nullable varchar(20), so values longer than 20 characters do not
            ' fit.
            sqlStr = " ALTER TABLE PRT_DataPay ADD  AccountNO2 varchar(20) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update96()
        If ckLase_UpdateinDataBase <= 96 Then
            ' Both key columns are NOT NULL and form the clustered primary key, so each PersonID
            ' and IncomeAuto pair holds at most one AmountMoney.
            sqlStr = " CREATE TABLE [PRT_AmountCapmax](" & _
                        "[PersonID] [numeric](18, 0) NOT NULL,[IncomeAuto] [nvarchar](50) NOT NULL," & _
                        "[AmountMoney] [float] NULL," & _
                        "CONSTRAINT [PK_PRT_AmountCapmax] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                            "[PersonID] ASC," & _
                            "[IncomeAuto] ASC " & _
                        ") ON [PRIMARY] " & _
                        ") ON [PRIMARY] "
            Call cmdExecute(sqlStr)

            ' The log table keys on its own identity column instead, so it may hold many rows for
            ' one person and income. Its PersonID is nullable numeric(30,0), wider than in the
            ' main table.
            sqlStr = " CREATE TABLE [PRT_AmountCapmax_Log](" & _
                        "[AmountCapmax_log_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                        "[PersonID] [numeric](30, 0) NULL,[IncomeAuto] [nvarchar](50) NULL," & _
                        "[AmountMoney] [float] NULL,[DateSave] [datetime] NULL,[Status] [varchar](1) NULL," & _
                        "[incometype] [varchar](1) NULL,[PersonEdit] [varchar](50) NULL,[ComName] [varchar](200) NULL," & _
                        "CONSTRAINT [PK_PRT_AmountCapmax_Log] PRIMARY KEY CLUSTERED (" & _
                        "[AmountCapmax_log_id] ASC " & _
                        ") ON [PRIMARY] " & _
                        ") ON [PRIMARY] "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update95()
        If ckLase_UpdateinDataBase <= 95 Then
            ' PRT_Wagesheet is created by Update84, so that step must already have run on this
            ' database.
            sqlStr = " ALTER TABLE PRT_Wagesheet ADD Sendstatus bit NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update94()
        If ckLase_UpdateinDataBase <= 94 Then
            ' Sets English names for the income codes A0, A21 and A22 only. Other rows are
            ' unchanged, and a code with no row updates nothing.
            sqlStr = " Update PR_ConfigIncome set IncomeNameE = 'Net Income' where IncomeAuto = 'A0'"
            Call cmdExecute(sqlStr)

            ' The doubled quote is SQL's escape for a single apostrophe, so the stored name reads
            ' "Company's".
            sqlStr = " Update PR_ConfigIncome set IncomeNameE = 'Company''s contribution to social security' where IncomeAuto = 'A21'"
            Call cmdExecute(sqlStr)

            sqlStr = " Update PR_ConfigIncome set IncomeNameE = 'Company''s contribution to provident fund' where IncomeAuto = 'A22'"
            Call cmdExecute(sqlStr)

            ' MsgBox is modal, so the run waits here until the user closes it. The message appears
            ' only when step 94 itself ran.
            MsgBox("Update Database เรียบร้อย")
        End If
    End Sub

    Private Sub Update93()
        If ckLase_UpdateinDataBase <= 93 Then
            ' Adds seventeen report column slots, 41 through 57, each with two 50-character names
            ' and two 500-character field strings: 68 columns in one ALTER.
            sqlStr = " ALTER TABLE  PRT_ConfigPayrollReport ADD  " & _
                        "Column41NameT varchar(50) NULL," & _
                        "Column41NameE varchar(50) NULL," & _
                        "Column41Field varchar(500) NULL," & _
                        "Column41FieldE varchar(500) NULL," & _
                        "Column42NameT varchar(50) NULL," & _
                        "Column42NameE varchar(50) NULL," & _
                        "Column42Field varchar(500) NULL," & _
                        "Column42FieldE varchar(500) NULL," & _
                        "Column43NameT varchar(50) NULL," & _
                        "Column43NameE varchar(50) NULL," & _
                        "Column43Field varchar(500) NULL," & _
                        "Column43FieldE varchar(500) NULL," & _
                        "Column44NameT varchar(50) NULL," & _
                        "Column44NameE varchar(50) NULL," & _
                        "Column44Field varchar(500) NULL," & _
                        "Column44FieldE varchar(500) NULL," & _
                        "Column45NameT varchar(50) NULL," & _
                        "Column45NameE varchar(50) NULL," & _
                        "Column45Field varchar(500) NULL," & _
                        "Column45FieldE varchar(500) NULL," & _
                        "Column46NameT varchar(50) NULL," & _
                        "Column46NameE varchar(50) NULL," & _
                        "Column46Field varchar(500) NULL," & _
                        "Column46FieldE varchar(500) NULL," & _
                        "Column47NameT varchar(50) NULL," & _
                        "Column47NameE varchar(50) NULL," & _
                        "Column47Field varchar(500) NULL," & _
                        "Column47FieldE varchar(500) NULL," & _
                        "Column48NameT varchar(50) NULL," & _
                        "Column48NameE varchar(50) NULL," & _
                        "Column48Field varchar(500) NULL," & _
                        "Column48FieldE varchar(500) NULL," & _
                        "Column49NameT varchar(50) NULL," & _
                        "Column49NameE varchar(50) NULL," & _
                        "Column49Field varchar(500) NULL," & _
                        "Column49FieldE varchar(500) NULL," & _
                        "Column50NameT varchar(50) NULL," & _
                        "Column50NameE varchar(50) NULL," & _
                        "Column50Field varchar(500) NULL," & _
                        "Column50FieldE varchar(500) NULL," & _
                        "Column51NameT varchar(50) NULL," & _
                        "Column51NameE varchar(50) NULL," & _
                        "Column51Field varchar(500) NULL," & _
                        "Column51FieldE varchar(500) NULL," & _
                        "Column52NameT varchar(50) NULL," & _
                        "Column52NameE varchar(50) NULL," & _
                        "Column52Field varchar(500) NULL," & _
                        "Column52FieldE varchar(500) NULL," & _
                        "Column53NameT varchar(50) NULL," & _
                        "Column53NameE varchar(50) NULL," & _
                        "Column53Field varchar(500) NULL," & _
                        "Column53FieldE varchar(500) NULL," & _
                        "Column54NameT varchar(50) NULL," & _
                        "Column54NameE varchar(50) NULL," & _
                        "Column54Field varchar(500) NULL," & _
                        "Column54FieldE varchar(500) NULL," & _
                        "Column55NameT varchar(50) NULL," & _
                        "Column55NameE varchar(50) NULL," & _
                        "Column55Field varchar(500) NULL," & _
                        "Column55FieldE varchar(500) NULL," & _
                        "Column56NameT varchar(50) NULL," & _
                        "Column56NameE varchar(50) NULL," & _
                        "Column56Field varchar(500) NULL," & _
                        "Column56FieldE varchar(500) NULL," & _
                        "Column57NameT varchar(50) NULL," & _
                        "Column57NameE varchar(50) NULL," & _
                        "Column57Field varchar(500) NULL," & _
                        "Column57FieldE varchar(500) NULL "

            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update92()
        If ckLase_UpdateinDataBase <= 92 Then
            ' PercentCost is numeric(18,0), so it holds whole numbers only. No uniqueness is
            ' placed on PersonID and Cmb2ID, so one person may have several cost rows.
            sqlStr = " CREATE TABLE  [PRT_CostCenter]([CostCenterID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                    "[PersonID] [numeric](18, 0) NULL," & _
                    "[Cmb2ID] [numeric](18, 0) NULL," & _
                    "[PercentCost] [numeric](18, 0) NULL,[Remark] [varchar](200) NULL, " & _
                    "CONSTRAINT [PK_PRT_CostCenter] PRIMARY KEY CLUSTERED " & _
                    "(" & _
                    "[CostCenterID] ASC" & _
                    ") ON [PRIMARY]) ON [PRIMARY] "

            Call cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub Update91()
        If ckLase_UpdateinDataBase <= 91 Then
            ' PrepaidNo is a nullable varchar(20) on PRT_DataPay. Existing rows get NULL.
            sqlStr = " ALTER TABLE PRT_DataPay ADD PrepaidNo varchar(20) NULL"
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update90()
        If ckLase_UpdateinDataBase <= 90 Then
            ' The new Status bit is nullable, so existing PRM_DetailPaymentSeltalix rows read NULL
            ' rather than false.
            sqlStr = " ALTER TABLE PRM_DetailPaymentSeltalix ADD Status bit NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update89()
        If ckLase_UpdateinDataBase <= 89 Then
            ' The UPDATE two statements later fills this column. It works only because the ALTER
            ' has already been executed by its own cmdExecute call.
            sqlStr = " ALTER TABLE PRT_DataPay ADD ChkTaxpwcIAS bit NULL "
            Call cmdExecute(sqlStr)

            ' IncomeCode is a nullable varchar(10) on PRT_Payment, and this step gives it no
            ' default.
            sqlStr = " ALTER TABLE PRT_Payment ADD IncomeCode varchar(10) NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " update PRT_DataPay set ChkTaxpwcIAS = 0 where ChkTaxpwcIAS is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update88()
        If ckLase_UpdateinDataBase <= 88 Then
            ' Together with the next statement, this splits the NULL Income20 rows: A1 gets 1 and
            ' every other code gets 0. A row whose IncomeAuto is NULL matches neither test,
            ' because <> with NULL is unknown, so it stays NULL.
            sqlStr = " update PR_ConfigIncome set Income20 = 1 where IncomeAuto = 'A1' and Income20 is null "
            Call cmdExecute(sqlStr)

            sqlStr = " update PR_ConfigIncome set Income20 = 0 where IncomeAuto <> 'A1' and Income20 is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update87()
        If ckLase_UpdateinDataBase <= 87 Then
            ' Income20 goes on the income configuration and Chk20 on PRT_Payment. PRT_DataPay
            ' already gets its own Chk20 in Update85.
            sqlStr = " ALTER TABLE PR_ConfigIncome ADD Income20 bit NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE PRT_Payment ADD Chk20 bit NULL "
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update86()
        If ckLase_UpdateinDataBase <= 86 Then
            ' Sets Chk20 to 1 only where ChkSSF = 1 and Chk20 is still NULL. A row that Update85
            ' already set to 0 is no longer NULL and keeps 0.
            sqlStr = " update PRT_DataPay set Chk20 = 1 where ChkSSF = 1 and Chk20 is null  "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update85()
        If ckLase_UpdateinDataBase <= 85 Then
            ' Adds the column and then zeroes every NULL. The two calls are separate, so the
            ' UPDATE sees the new column.
            sqlStr = " ALTER TABLE PRT_DataPay ADD Chk20 bit NULL "
            Call cmdExecute(sqlStr)

            sqlStr = " update PRT_DataPay set Chk20 = 0  where Chk20 is null   "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update84()
        If ckLase_UpdateinDataBase <= 84 Then
            ' Rows are keyed only by the identity WagesheetID, so the schema allows two rows with
            ' the same PersonID, TSYear, TSMonth and TSPeriod. TSYear allows five characters.
            sqlStr = " CREATE TABLE [PRT_Wagesheet]([PersonID] [numeric](30, 0) NOT NULL," & _
                        "[WagesheetID] [numeric](30, 0) IDENTITY(1,1) NOT NULL,[TSYear] [varchar](5) NOT NULL," & _
                        "[TSMonth] [varchar](2) NOT NULL,[TSPeriod] [varchar](2) NOT NULL," & _
                        "[WorkD] [int] NULL,[WorkH] [int] NULL,[WorkM] [int] NULL,[Amount] [float] NULL,[WageBase] [float] NULL, " & _
                        "CONSTRAINT [PK_PRT_Wagesheet] PRIMARY KEY CLUSTERED " & _
                        "([WagesheetID] ASC) " & _
                        "ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update83()
        If ckLase_UpdateinDataBase <= 83 Then
            ' The key spans six columns, so two entries that differ only in PRno are separate
            ' rows. LineItem sits outside the key and may be NULL.
            sqlStr = " CREATE TABLE [PRT_AmountTmpPrilato]([PersonID] [numeric](30, 0) NOT NULL," & _
                        "[AmountPeriod] [varchar](2) NOT NULL,[AmountMonth] [varchar](2) NOT NULL," & _
                        "[AmountYear] [varchar](4) NOT NULL,[IncomeAuto] [varchar](5) NOT NULL," & _
                        "[AmountMoney] [float] NULL,[PRno] [nvarchar](50) NOT NULL,[LineItem] [nvarchar](50) NULL, " & _
                        "CONSTRAINT [PK_PRT_AmountTmpPrilato] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                            "[PersonID] ASC," & _
                            "[AmountPeriod] ASC," & _
                            "[AmountMonth] ASC," & _
                            "[AmountYear] ASC," & _
                            "[IncomeAuto] ASC," & _
                            "[PRno] ASC" & _
                            ") ON [PRIMARY]" & _
                            ") ON [PRIMARY] "
            Call cmdExecute(sqlStr)

            ' Dropping PRno and LineItem discards whatever they held, and nothing here copies
            ' those values into PRT_AmountTmpPrilato. SQL Server refuses the drop while an index
            ' or constraint still references either column.
            sqlStr = " Alter Table PRT_Amount drop column PRno,LineItem"
            Call cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update82()
        If ckLase_UpdateinDataBase <= 82 Then
            ' Each ID_Company and RoundType pair has one row, with a required RoundChk flag and
            ' ten F/T/P triples. Those thirty columns are real, a 4-byte float with about seven
            ' significant digits.
            sqlStr = " CREATE TABLE [PR_ConfigRoundPFISUZU]([ID_Company] [numeric](30, 0) NOT NULL," & _
                        "[RoundType] [varchar](10) NOT NULL,[RoundChk] [bit] NOT NULL,[F1] [real] NULL," & _
                        "[T1] [real] NULL,[P1] [real] NULL,[F2] [real] NULL,[T2] [real] NULL,[P2] [real] NULL," & _
                        "[F3] [real] NULL,[T3] [real] NULL,[P3] [real] NULL,[F4] [real] NULL,[T4] [real] NULL," & _
                        "[P4] [real] NULL,[F5] [real] NULL,[T5] [real] NULL,[P5] [real] NULL,[F6] [real] NULL," & _
                        "[T6] [real] NULL,[P6] [real] NULL,[F7] [real] NULL,[T7] [real] NULL,[P7] [real] NULL," & _
                        "[F8] [real] NULL,[T8] [real] NULL,[P8] [real] NULL,[F9] [real] NULL,[T9] [real] NULL," & _
                        "[P9] [real] NULL,[F10] [real] NULL,[T10] [real] NULL,[P10] [real] NULL," & _
                        "CONSTRAINT [PK_PR_ConfigRoundPFISUZU] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                                "[ID_Company] ASC," & _
                                "[RoundType] ASC" & _
                        ") ON [PRIMARY]) " & _
                        "ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Defines vPaymentCompare, which lists people who have payments, together with their company
    ''' and lookup names and codes.
    ''' </summary>
    Private Sub Update81()
        If ckLase_UpdateinDataBase <= 81 Then
            ' CREATE VIEW must be the first statement in its batch. The leading spaces are
            ' allowed, but no other statement may be joined in front of it.
            sqlStr = " " & _
                    " CREATE VIEW [vPaymentCompare] " & _
                    "AS SELECT DISTINCT PNT_Person.ResignStatus, PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT," & _
                    "PNT_Person.LnameT, PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT," & _
                    "PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameT," & _
                    "PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT," & _
                    "PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT," & _
                    "PNM_Position.PositionNameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID," & _
                    "PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Initial.InitialID, PNM_Position.PositionID, PNT_Person.PersonID AS PID," & _
                    "0.00 AS present, 0.00 AS Before, 0.00 AS Diff, PNM_Cmb1.Cmb1Code, " & _
                    "PNM_Position.PositionCode, PNM_Cmb2.Cmb2Code," & _
                    "PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code," & _
                    "COM_Company.Company_Code, COM_Company.Company_NameT, COM_Company.Company_NameE " & _
                    "FROM  PRT_Payment INNER JOIN " & _
                    "PR_ConfigIncome ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto INNER JOIN " & _
                    "PNT_Person ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                    "COM_Company ON PR_ConfigIncome.ID_Company = COM_Company.ID_Company AND PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                    "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                    "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                    "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                    "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                    "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                    "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                    "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                    "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID"

            ' present, Before and Diff are constant 0.00 columns, and DISTINCT reduces the rows to
            ' one per distinct person-and-lookup combination. The inner joins drop payments with
            ' no matching income, person or shared company, while the left joins keep the person
            ' and leave any missing lookup's columns NULL.
            Call cmdExecute(sqlStr)
        End If
    End Sub


End Module
