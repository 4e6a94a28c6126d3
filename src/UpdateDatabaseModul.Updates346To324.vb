' Applies database steps 324 through 346 to a SQL Server payroll database, with one private Sub
' per step. Each step builds its statement in the shared sqlStr and runs it through cmdExecute,
' except step 333, which also uses da, ds and cExecute for its lookups and inserts. Every step
' compares its own number with ckLase_UpdateinDataBase and returns when the recorded value is
' higher, so a database recorded at 336 runs steps 336 to 346 and skips 324 to 335. Some steps run
' only when ChkCust names one installation, and Option Compare Text makes those tests ignore case.
' Callers must run the steps in ascending order, because step 338 fills the column that step 337
' adds and step 341 alters the table that step 340 creates.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO


Partial Public Module UpdateDatabaseModul


    ''' <summary>
    ''' Step 346 executes statements only for the "venus" installation; on any other installation it
    ''' passes the number check and then does nothing.
    ''' </summary>
    Private Sub Update346()
        ' The test is strictly greater-than, so a database already recorded at 346 still runs this
        ' step; only a value of 347 or more skips it.
        If ckLase_UpdateinDataBase > 346 Then Exit Sub

        If ChkCust = "venus" Then
            ' Per-person table keyed by personid plus year, month and period, stored as
            ' varchar(4), varchar(2) and varchar(2) text, so it allows one row per person per
            ' period. The three loan groups, suffixed _1, _2 and _3, share one column layout.
            ' Every insert must supply Import_date, Import_user and CompanyID, since they are NOT
            ' NULL.
            sqlStr = " CREATE TABLE [PRT_CheckSaha_Union]" &
"([personid] [numeric](18, 0) NOT NULL," &
"[Union_year] [varchar](4) NOT NULL," &
"[Union_month] [varchar](2) NOT NULL," &
"[Union_period] [varchar](2) NOT NULL," &
"[personCode] [varchar](50) NOT NULL," &
"[MemberNo] [varchar](50) NULL," &
"[MemberAgeY] [numeric](18, 0) NULL," &
"[MemberAgeM] [numeric](18, 0) NULL," &
"[Urgentloantype] [varchar](20) NULL," &
"[Loannumber_1] [varchar](20) NULL," &
"[PeriodNo_1] [numeric](18, 0) NULL," &
"[Principle_1] [float] NULL," &
"[Interest_1] [float] NULL," &
"[Annuity_1] [float] NULL," &
"[Ordinaryloantype] [varchar](20) NULL," &
"[Loannumber_2] [varchar](20) NULL," &
"[PeriodNo_2] [numeric](18, 0) NULL," &
"[Principle_2] [float] NULL," &
"[Interest_2] [float] NULL," &
"[Annuity_2] [float] NULL," &
"[Specialloantype] [varchar](20) NULL," &
"[Loannumber_3] [varchar](20) NULL," &
"[PeriodNo_3] [numeric](18, 0) NULL," &
"[Principle_3] [float] NULL," &
"[Interest_3] [float] NULL," &
"[Annuity_3] [float] NULL," &
"[Sharemoney] [float] NULL," &
"[Entrancefee] [float] NULL," &
"[Accumulated_stock] [float] NULL," &
"[Outstanding_debt] [float] NULL," &
"[Payee] [varchar](50) NULL," &
"[Manager] [varchar](50) NULL," &
"[Accumulate_1] [float] NULL," &
"[Accumulate_2] [float] NULL," &
"[Accumulate_3] [float] NULL," &
"[Import_date] [datetime] NOT NULL," &
"[Import_user] [varchar](50) NOT NULL," &
"[CompanyID] [numeric](18, 0) NOT NULL," &
"CONSTRAINT [PK_PRT_CheckSaha_Union] PRIMARY KEY CLUSTERED " &
"([personid] ASC,[Union_year] ASC,[Union_month] ASC,[Union_period] ASC) ON [PRIMARY])" &
" ON [PRIMARY]  "

            ' Each statement in this step goes to its own cmdExecute call, so the tables and the
            ' column additions are applied one after another rather than as one batch.
            cmdExecute(sqlStr)
            '///////////////////////////////////////////////////////////
            sqlStr = "ALTER TABLE tmpSumYTD " & _
               "ADD " & _
               " L1_S varchar(15) NULL, " & _
               "L2_S varchar(15) NULL, " & _
               "L3_S varchar(15) NULL, " & _
               "L4_S varchar(15) NULL, " & _
               "L5_S varchar(15) NULL, " & _
               "L6_S varchar(15) NULL, " & _
               "L7_S varchar(15) NULL, " & _
               "L8_S varchar(15) NULL, " & _
               "L9_S varchar(15) NULL, " & _
               "L10_S varchar(15) NULL, " & _
               "L11_S varchar(15) NULL, " & _
               "L12_S varchar(15) NULL, " & _
               "L13_S varchar(15) NULL, " & _
               "L14_S varchar(15) NULL, " & _
               "L15_S varchar(15) NULL, " & _
               "L16_S varchar(15) NULL, " & _
               "L17_S varchar(15) NULL, " & _
               "L18_S varchar(15) NULL, " & _
               "L19_S varchar(15) NULL, " & _
               "L20_S varchar(15) NULL, " & _
               "L4_20_S varchar(15) NULL"


            ' The preceding ALTER adds 21 varchar(15) columns to tmpSumYTD in one statement: L1_S
            ' through L20_S, plus L4_20_S. All of them are nullable, so rows already in the table
            ' need no values.
            cmdExecute(sqlStr)
            '///////////////////////////////////////////////////////////
            sqlStr = " CREATE TABLE [PRT_TmpVenusImport]" & _
                         "([tmpVenusImport_Id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                         "[personid] [numeric](18, 0) NOT NULL," & _
                         "[Amountyear] [varchar](4) NOT NULL," & _
                         "[Amountmonth] [varchar](2) NOT NULL," & _
                         "[Amountperiod] [varchar](2) NOT NULL," & _
                         "[personCode] [varchar](50) NOT NULL," & _
                         "[AmountMoney] [float] NOT NULL," & _
                         "[transferred_date] [datetime] NOT NULL," & _
                         "[Companyid] [numeric](18, 0) NOT NULL," & _
                         "[IncomeAuto] [varchar](5) NULL," & _
                         "[Status_TranferA] [numeric](18, 0) NULL," & _
                         "CONSTRAINT [PK_PRT_TmpVenusImport] PRIMARY KEY CLUSTERED " & _
                         "(" & _
                         "[tmpVenusImport_Id] ASC" & _
                         ") ON [PRIMARY]" & _
                         ") ON [PRIMARY]"

            ' PRT_TmpVenusImport is keyed only by its identity column, so the same personid and
            ' period can appear in several rows. Status_TranferA and IncomeAuto are the only
            ' columns that may be left NULL.
            cmdExecute(sqlStr)
            '///////////////////////////////////////////////////////////
            sqlStr = " CREATE TABLE [PRT_TmpVenusExport]" & _
                  "([personid] [numeric](18, 0) NOT NULL," & _
                  "[Amountyear_Ex] [varchar](4) NOT NULL," & _
                  "[Amountmonth_Ex] [varchar](2) NOT NULL," & _
                  "[Amountperiod_Ex] [varchar](2) NOT NULL," & _
                  "[personCode] [varchar](50) NOT NULL," & _
                  "[AmountMoney_Im] [float] NULL," & _
                  "[AmountMoney_Ex] [float] NULL," & _
                  "[Savedate_Check] [datetime] NOT NULL," & _
                  "[Companyid] [numeric](18, 0) NOT NULL," & _
                  "[IncomeAuto] [varchar](5) NOT NULL," & _
                  "[Status_TranferA] [numeric](18, 0) NULL," & _
                  "CONSTRAINT [PK_PRT_TmpVenusExport] PRIMARY KEY CLUSTERED" & _
                  "(" & _
                  "[personid] ASC," & _
                  "[Amountyear_Ex] ASC," & _
                  "[Amountmonth_Ex] ASC," & _
                  "[Amountperiod_Ex] ASC," & _
                  "[personCode] ASC" & _
                  ") ON [PRIMARY]" & _
                  ") ON [PRIMARY]"

            ' PRT_TmpVenusExport is keyed by personid, the three _Ex period columns and personCode
            ' together. A second row for the same person and period is therefore rejected, unlike
            ' in the import table above.
            cmdExecute(sqlStr)
            '///////////////////////////////////////////////////////////
            sqlStr = " CREATE TABLE [PRM_VenusURL]" & _
                        "([Companyid] [numeric](18, 0) NOT NULL," & _
                        "[URL_Venus] [varchar](500) NULL," & _
                        "[UserName] [varchar](50) NULL," & _
                        "[ComName] [varchar](50) NULL," & _
                        "[Date_Change] [datetime] NULL, " & _
                        "CONSTRAINT [PK_PRM_VenusURL] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                        "[Companyid] ASC" & _
                        ") ON [PRIMARY]" & _
                        ") ON [PRIMARY] "

            ' PRM_VenusURL holds at most one row per Companyid, with URL_Venus allowing up to 500
            ' characters.
            cmdExecute(sqlStr)
            '///////////////////////////////////////////////////////////
        End If

    End Sub

    ''' <summary>
    ''' Step 345 applies to every installation and adds one nullable varchar(100) column to
    ''' PRT_ConfigMail, the same table that step 334 extends with Paydate_M.
    ''' </summary>
    Private Sub Update345()
        If ckLase_UpdateinDataBase > 345 Then Exit Sub
        sqlStr = "ALTER TABLE PRT_ConfigMail " & _
                "ADD " & _
                " SubJ_50tawi [varchar](100) NULL "

        cmdExecute(sqlStr)

    End Sub

    ''' <summary>
    ''' Step 344 adds a nullable numeric column, so loan rows already in WFP_PersonLoan get NULL for
    ''' Charge_Period.
    ''' </summary>
    Private Sub Update344()
        If ckLase_UpdateinDataBase > 344 Then Exit Sub
        sqlStr = "ALTER TABLE WFP_PersonLoan " & _
                 "ADD " & _
                 " Charge_Period [numeric](18, 0) NULL "

        cmdExecute(sqlStr)

    End Sub

    Private Sub Update343()
        If ckLase_UpdateinDataBase > 343 Then Exit Sub
        ' Rows are keyed by the TmpSendPF_ID identity alone, so several rows may share one
        ' PersonIDPF and pay period. Only the ID, person and period columns are NOT NULL; the
        ' amounts, send text and audit columns may be empty.
        sqlStr = " CREATE TABLE  [PRT_TmpSendPF]" & _
                        "([TmpSendPF_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                        "[PersonIDPF] [numeric](18, 0) NOT NULL," & _
                        "[PersonCodePF] [varchar](50) NOT NULL," & _
                        "[PayYearPF] [varchar](4) NOT NULL," & _
                         "[PayMonthPF] [varchar](2) NOT NULL," & _
                        "[PayPeriodPF] [varchar](2) NOT NULL," & _
                        "[EmpPF_S] [float] NULL," & _
                        "[ComPF_S] [float] NULL," & _
                        "[PF_Send] [varchar](100) NULL," & _
                        "[Savedate] [datetime] NULL," & _
                        "[usersave] [varchar](100) NULL," & _
                        "[comname] [varchar](100) NULL," & _
                        "[CompanyID] [numeric](18, 0) NULL, " & _
                        "CONSTRAINT [PK_PRT_TmpSendPF] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                        "[TmpSendPF_ID] ASC" & _
                        ") ON [PRIMARY]" & _
                        ") ON [PRIMARY] "
        cmdExecute(sqlStr)
    End Sub

    Private Sub Update342()
        If ckLase_UpdateinDataBase > 342 Then Exit Sub
        ' Adds nine nullable float columns, PFF_M1 through PFF_M9, in a single ALTER, so the
        ' columns are added together.
        sqlStr = "ALTER TABLE PR_ConfigProvidentFund " & _
        "ADD " & _
        " PFF_M1 float  NULL," & _
        " PFF_M2 float  NULL," & _
        " PFF_M3 float  NULL," & _
        " PFF_M4 float  NULL," & _
        " PFF_M5 float  NULL," & _
        " PFF_M6 float  NULL," & _
        " PFF_M7 float  NULL," & _
        " PFF_M8 float  NULL," & _
        " PFF_M9 float  NULL "

        cmdExecute(sqlStr)

    End Sub


    ''' <summary>
    ''' Step 341 touches two tables. The second, PRT_ConfigMail_STD, exists only after step 340 has
    ''' created it.
    ''' </summary>
    Private Sub Update341()
        If ckLase_UpdateinDataBase > 341 Then Exit Sub
        sqlStr = "ALTER TABLE PR_ConfigIncome " & _
            "ADD " & _
            " Base_compensate bit NULL "

        cmdExecute(sqlStr)

        ' Gives the standard mail table the same Paydate_M bit column that step 334 gave
        ' PRT_ConfigMail.
        sqlStr = " ALTER TABLE PRT_ConfigMail_STD " & _
            "ADD " & _
            " Paydate_M bit NULL   "

        cmdExecute(sqlStr)


    End Sub

    Private Sub Update340()
        If ckLase_UpdateinDataBase > 340 Then Exit Sub

        ' Per-company mail settings with at most one row per companyid. TxtDetail is varchar(max),
        ' so the message body has no fixed length limit.
        sqlStr = " CREATE TABLE  [PRT_ConfigMail_STD]" & _
                        "([companyid] [numeric](18, 0) NOT NULL," & _
                        "[HostMail] [varchar](50) NULL," & _
                        "[LoginMail] [varchar](50) NULL," & _
                        "[PasswordsMail] [varchar](50) NULL," & _
                        "[SubJ] [varchar](100) NULL," & _
                        "[PortMail] [int] NULL," & _
                        "[SSL] [bit] NULL," & _
                        "[TxtDetail] [varchar](max) NULL," & _
                        "[Path] [varchar](250) NULL," & _
                        "[pws_config_mailSlip] [varchar](1) NULL, " & _
                        "CONSTRAINT [PK_PRT_ConfigMail_STD] PRIMARY KEY CLUSTERED " & _
                        "(" & _
                        "[companyid] ASC" & _
                        ") ON [PRIMARY]" & _
                        ") ON [PRIMARY] "
        cmdExecute(sqlStr)


    End Sub

    Private Sub Update339()
        If ckLase_UpdateinDataBase > 339 Then Exit Sub

        ' Each of the three _Tmp_BK tables has a numeric(30,0) identity key and an extra nullable
        ' editdate column, written on the same string as the column before it.
        sqlStr = " CREATE TABLE  [PRM_FormatBank_Tmp_BK]" & _
                            "([FormatBankID] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                            "[BanknameID] [numeric](30, 0) NULL," & _
                            "[FFileName] [varchar](20) NULL," & _
                            "[FTypeName] [varchar](5) NULL," & _
                            "[FDrive] [varchar](5) NULL," & _
                            "[FType] [varchar](20) NULL," & _
                            "[ComCode] [int] NULL," & _
                            "[BankOnly] [varchar](1) NULL," & _
                            "[BranchCode] [int] NULL,editdate datetime NULL, " & _
                            "CONSTRAINT [PK_PRM_FormatBank_Tmp_BK] PRIMARY KEY CLUSTERED " & _
                            "(" & _
                            "[FormatBankID] ASC" & _
                            ") ON [PRIMARY]" & _
                            ") ON [PRIMARY] "
        cmdExecute(sqlStr)

        ' Detail rows refer to PRM_FormatBank_Tmp_BK through FormatBankID by value only. No
        ' constraint is declared between the two tables, and the column may be NULL.
        sqlStr = " CREATE TABLE  [PRM_FormatBankDetail_Tmp_BK]" & _
                            "([FormatBankDetailID] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                            "[FormatBankID] [numeric](30, 0) NULL," & _
                            "[PosRecord] [varchar](1) NULL," & _
                            "[Ord] [int] NULL," & _
                            "[OrdDetail] [int] NULL," & _
                            "[DataName] [varchar](100) NULL," & _
                            "[DataField] [varchar](100) NULL," & _
                            "[DataVar] [varchar](100) NULL," & _
                            "[DataFix] [varchar](100) NULL," & _
                            "[DataType] [varchar](50) NULL," & _
                            "[FStart] [int] NULL," & _
                            "[FLenght] [int] NULL," & _
                            "[FDecimal] [varchar](1) NULL," & _
                            "[FDot] [varchar](1) NULL," & _
                            "[FFormat] [varchar](100) NULL," & _
                            "[FDelimitd] [varchar](5) NULL," & _
                            "[TypeYear] [varchar](1) NULL," & _
                            "[Near] [varchar](1) NULL,editdate datetime NULL, " & _
                            "CONSTRAINT [PK_PRM_FormatBankDetail_Tmp_BK] PRIMARY KEY CLUSTERED " & _
                            "(" & _
                            "[FormatBankDetailID] ASC" & _
                            ") ON [PRIMARY]" & _
                            ") ON [PRIMARY] "

        cmdExecute(sqlStr)

        ' Bank-name table keyed by its BankNameID identity. Every other column, including
        ' BankNameCode, is nullable and has no uniqueness rule.
        sqlStr = " CREATE TABLE  [PRM_BankName_Tmp_BK]" & _
                            "([BankNameID] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                            "[BankNameT] [varchar](100) NULL," & _
                            "[BankNameE] [varchar](100) NULL," & _
                            "[BankName] [varchar](10) NULL," & _
                            "[Detail] [varchar](100) NULL," & _
                            "[Detail2] [varchar](100) NULL," & _
                            "[BankNameCode] [varchar](10) NULL," & _
                            "[BankNameType] [varchar](1) NULL,editdate datetime NULL, " & _
                            "CONSTRAINT [PK_PRM_BankName_Tmp_BK] PRIMARY KEY CLUSTERED " & _
                            "(" & _
                            "[BankNameID] ASC" & _
                            ") ON [PRIMARY]" & _
                            ") ON [PRIMARY] "

        cmdExecute(sqlStr)


    End Sub

    Private Sub Update338()
        If ckLase_UpdateinDataBase > 338 Then Exit Sub

        ' Only NULL ChkPRAB_L values become 'N', and rows that already have a value keep it. The
        ' column comes from step 337, which must run first.
        sqlStr = "update  PR_ConfigPayroll set ChkPRAB_L = 'N' where ChkPRAB_L is null "

        cmdExecute(sqlStr)
    End Sub

    Private Sub Update337()
        If ckLase_UpdateinDataBase > 337 Then Exit Sub
        ' vbTab is the separator between ADD and the column name. Without some whitespace the text
        ' would read ADDChkPRAB_L and the statement would not parse.
        sqlStr = "ALTER TABLE PR_ConfigPayroll " & _
            "ADD" & _
            vbTab & "ChkPRAB_L varchar(2) NULL "

        cmdExecute(sqlStr)


    End Sub

    ''' <summary>
    ''' Only installations matching "zalnorex", with case ignored. Only NULL Per5 values are
    ''' replaced, and they get the text 'False', not a bit value.
    ''' </summary>
    Private Sub Update336()
        If ckLase_UpdateinDataBase > 336 Then Exit Sub
        If ChkCust = "zalnorex" Then
            sqlStr = " update PR_ConfigIncome set Per5 = 'False'  where Per5 is null"
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update335()
        If ckLase_UpdateinDataBase > 335 Then Exit Sub

        ' Adds a nullable float DayPerMonth to PRT_Compensate. The leading space on the column
        ' text keeps it apart from ADD.
        sqlStr = " ALTER TABLE  PRT_Compensate " & _
            "ADD" & _
            " DayPerMonth  float  NULL    "

        cmdExecute(sqlStr)


    End Sub

    Private Sub Update334()
        If ckLase_UpdateinDataBase > 334 Then Exit Sub

        ' PRT_ConfigMail receives Paydate_M here. Step 341 later adds the same column to
        ' PRT_ConfigMail_STD.
        sqlStr = " ALTER TABLE PRT_ConfigMail " & _
            "ADD " & _
            " Paydate_M bit NULL   "

        cmdExecute(sqlStr)

    End Sub

    ''' <summary>
    ''' Step 333, for "venus" only, registers three program codes in ADM_Program when they are
    ''' absent and then adds vn_time to EVP_MainEvolution.
    ''' </summary>
    Private Sub Update333()
        If ckLase_UpdateinDataBase > 333 Then Exit Sub

        If ChkCust = "venus" Then

            Try
                ' On the first lookup the ckMenu table may not be in ds yet, and the Try swallows
                ' the resulting error. Clearing first ties the row count below to this lookup
                ' instead of to rows left by an earlier one.
                ds.Tables("ckMenu").Rows.Clear()
            Catch ex As Exception
            End Try

            sqlStr = "SELECT * From  ADM_Program  Where ProCode= 'TRAFERBONUS' "
            da.GetDataset(ds, sqlStr, "ckMenu")
            ' A row with this ProCode means the entry already exists, so the insert is skipped.
            ' Running the step again therefore adds no duplicate.
            If ds.Tables("ckMenu").Rows.Count = 0 Then
                Try
                    sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) values('TRAFERBONUS','(Payroll Module) การเข้าถึงการโอนโบนัสเข้ารายการเงินได้','(Payroll Module) Access to transfer the bonus to the payroll income')   "

                    ' The insert runs in its own transaction: set the text, open the connection,
                    ' begin, execute, commit. Any exception is swallowed, so a failed insert
                    ' leaves the step to carry on with the next code.
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                End Try
            End If

            Try
                ds.Tables("ckMenu").Rows.Clear()
            Catch ex As Exception
            End Try

            ' Same clear, lookup and insert pattern for MSALARYAGC. ckMenu is cleared again just
            ' above so that the previous code's row does not count here.
            sqlStr = "SELECT * From  ADM_Program  Where ProCode= 'MSALARYAGC' "
            da.GetDataset(ds, sqlStr, "ckMenu")
            If ds.Tables("ckMenu").Rows.Count = 0 Then
                Try
                    sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) values('MSALARYAGC','(Payroll Module) คำนวณการปรับเงินเดือน','(Payroll Module) Calculate Salary Adjustments_SELVILIN')   "

                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                End Try
            End If

            Try
                ds.Tables("ckMenu").Rows.Clear()
            Catch ex As Exception
            End Try

            ' Same pattern for MBONUSAGC, the third and last program code in this step.
            sqlStr = "SELECT * From  ADM_Program  Where ProCode= 'MBONUSAGC' "
            da.GetDataset(ds, sqlStr, "ckMenu")
            If ds.Tables("ckMenu").Rows.Count = 0 Then
                Try
                    sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) values('MBONUSAGC','(Payroll Module) คำนวณโบนัสประจำปี','(Payroll Module) Calculate Annual Bonus_SELVILIN')   "
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                End Try
            End If

            ' The vn_time column is added only inside the "venus" branch, so EVP_MainEvolution on
            ' other installations does not get it.
            sqlStr = " ALTER TABLE  EVP_MainEvolution " & _
                     "ADD" & _
                     " vn_time  numeric (18, 0) NULL "
            cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub Update332()
        If ckLase_UpdateinDataBase > 332 Then Exit Sub
        ' Step 332 runs for every installation even though the table names end in venus. In each
        ' key the identity column comes first, so every row is already unique by it alone, and
        ' several rows may share ScoreYear_Bonus and Score_Lang.
        sqlStr = " CREATE TABLE [PRM_ScoreYear_Bonus_venus]" & _
                                "([ScoreYear_Bonus_venus_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                                "[ScoreYear_Bonus] [varchar](4) NOT NULL," & _
                                "[Score_Lang] [varchar](20) NOT NULL," & _
                                "[Bonus_3] [float] NULL," & _
                                "[Chang_Date] [datetime] NULL," & _
                                "[Username] [varchar](50) NULL," & _
                                "[Comname] [varchar](50) NULL," & _
                                "[CompanyID] [numeric](18, 0) NULL, " & _
                                "CONSTRAINT [PK_PRM_ScoreYear_Bonus_venus] PRIMARY KEY CLUSTERED " & _
                                "(" & _
                                "[ScoreYear_Bonus_venus_id] ASC," & _
                                "[ScoreYear_Bonus] ASC," & _
                                "[Score_Lang] ASC" & _
                                ") ON [PRIMARY]" & _
                                ") ON [PRIMARY]"
        cmdExecute(sqlStr)

        ' Grade table with two bonus values per grade. The key again begins with the identity, so
        ' the year and Grade pair is not enforced as unique.
        sqlStr = "CREATE TABLE [PRM_GradeYear_Bonus_venus]" & _
                             "([GradeYear_Bonus_venus_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                             "[GradeYear_Bonus] [varchar](4) NOT NULL," & _
                             "[Grade] [varchar](4) NOT NULL," & _
                             "[Bonus_1] [float] NULL," & _
                             "[Bonus_2] [float] NULL," & _
                             "[Chang_Date] [datetime] NULL," & _
                             "[Username] [varchar](50) NULL," & _
                             "[Comname] [varchar](50) NULL," & _
                             "[CompanyID] [numeric](18, 0) NULL, " & _
                             "CONSTRAINT [PK_PRM_GradeYear_Bonus_venus] PRIMARY KEY CLUSTERED " & _
                             "(" & _
                             "[GradeYear_Bonus_venus_id] ASC," & _
                             "[GradeYear_Bonus] ASC," & _
                             "[Grade] ASC" & _
                             ") ON [PRIMARY]" & _
                             ") ON [PRIMARY]"
        cmdExecute(sqlStr)

        ' Ceiling table indexed by year, limit id and level id. The limit and level ids are NOT
        ' NULL, while their codes and the five Lang values may be NULL.
        sqlStr = "CREATE TABLE [PRM_CeilingYear_Venus]" & _
                             "([CeilingYear_venus_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                             "[CeilingYear] [varchar](4) NOT NULL," & _
                             "[Cmb_Limit_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Limit_code] [varchar](50) NULL," & _
                             "[Cmb_Level_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Level_code] [varchar](50) NULL," & _
                             "[Lang1] [float] NULL," & _
                             "[Lang2] [float] NULL," & _
                             "[Lang3] [float] NULL," & _
                             "[Lang4] [float] NULL," & _
                             "[Lang5] [float] NULL," & _
                             "[Ceiling] [float] NULL," & _
                             "[Chang_Date] [datetime] NULL," & _
                             "[Username] [varchar](50) NULL," & _
                             "[Comname] [varchar](50) NULL," & _
                             "[CompanyID] [numeric](18, 0) NULL, " & _
                             "CONSTRAINT [PK_PRM_CeilingYear_Venus] PRIMARY KEY CLUSTERED " & _
                             "(" & _
                             "[CeilingYear_venus_id] ASC," & _
                             "[CeilingYear] ASC," & _
                             "[Cmb_Limit_id] ASC," & _
                            "[Cmb_Level_id] ASC" & _
                             ") ON [PRIMARY]" & _
                             ") ON [PRIMARY]"
        cmdExecute(sqlStr)

        ' Same key shape as the ceiling table, with six float grade columns in place of the Lang
        ' and Ceiling values.
        sqlStr = "CREATE TABLE [PRM_GradeYear_Venus]" & _
                             "([GradeYear_venus_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                             "[GradeYear] [varchar](4) NOT NULL," & _
                             "[Cmb_Limit_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Limit_code] [varchar](50) NULL," & _
                             "[Cmb_Level_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Level_code] [varchar](50) NULL," & _
                             "[GradeA] [float] NULL," & _
                             "[GradeB_A] [float] NULL," & _
                             "[GradeB] [float] NULL," & _
                             "[GradeB_D] [float] NULL," & _
                             "[GradeC] [float] NULL," & _
                             "[GradeD] [float] NULL," & _
                             "[Chang_Date] [datetime] NULL," & _
                             "[Username] [varchar](50) NULL," & _
                             "[Comname] [varchar](50) NULL," & _
                             "[CompanyID] [numeric](18, 0) NULL, " & _
                             "CONSTRAINT [PK_PRM_GradeYear_Venus] PRIMARY KEY CLUSTERED " & _
                             "(" & _
                             "[GradeYear_venus_id] ASC," & _
                             "[GradeYear] ASC," & _
                             "[Cmb_Limit_id] ASC," & _
                             "[Cmb_Level_id] ASC" & _
                             ") ON [PRIMARY]" & _
                             ") ON [PRIMARY]"
        cmdExecute(sqlStr)

        'table-PRT_tmpCalChangeSalary_Venus
        sqlStr = "CREATE TABLE [PRT_tmpCalChangeSalary_Venus]" & _
                             "([TmpCalChangeSalary_Venus_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                             "[Personid] [numeric](18, 0) NOT NULL," & _
                             "[Year_Cal] [varchar](4) NOT NULL," & _
                             "[Month_Cal] [varchar](2) NOT NULL," & _
                             "[No_Cal] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Limit_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Limit_code] [varchar](50) NULL," & _
                             "[Cmb_Level_id] [numeric](18, 0) NOT NULL," & _
                             "[Cmb_Level_code] [varchar](50) NULL," & _
                             "[Basic_Salary] [float] NULL," & _
                             "[Eva_Grade] [varchar](4) NULL," & _
                             "[ChangeSalary_Grade] [float] NULL," & _
                             "[Eva_Time] [varchar](20) NULL," & _
                             "[ChangeSalary_Time] [float] NULL," & _
                             "[New_Salary] [float] NULL," & _
                             "[Diff_Salary] [float] NULL," & _
                             "[Ceiling] [float] NULL," & _
                             "[Over_Ceiling] [float] NULL," & _
                             "[Chang_Date] [datetime] NULL," & _
                             "[Username] [varchar](50) NULL," & _
                             "[Comname] [varchar](50) NULL," & _
                             "[CompanyID] [numeric](18, 0) NULL, " & _
                             "CONSTRAINT [PK_PRT_tmpCalChangeSalary_Venus] PRIMARY KEY CLUSTERED " & _
                             "(" & _
                             "[TmpCalChangeSalary_Venus_ID] ASC," & _
                             "[Personid] ASC," & _
                             "[Year_Cal] ASC," & _
                             "[Month_Cal] ASC," & _
                             "[No_Cal] ASC" & _
                             ") ON [PRIMARY]" & _
                             ") ON [PRIMARY]"
        ' The salary working table keys on identity, Personid, Year_Cal, Month_Cal and No_Cal.
        ' New_Salary, Diff_Salary and Over_Ceiling are all nullable float.
        cmdExecute(sqlStr)
        'table-PRT_tmpCalChangeBonus_Venus
        sqlStr = "CREATE TABLE [PRT_tmpCalChangeBonus_Venus]" & _
                             "([TmpCalChangeBonus_Venus_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                             "[Personid] [numeric](18, 0) NOT NULL," & _
                             "[YearBonus_Cal] [varchar](4) NOT NULL," & _
                             "[MonthBonus_Cal] [varchar](2) NOT NULL," & _
                             "[NoBonus_Cal] [numeric](18, 0) NOT NULL," & _
                             "[Position_id] [numeric](18, 0) NOT NULL," & _
                             "[Position_code] [varchar](50) NULL," & _
                             "[Position_NameT] [varchar](200) NULL," & _
                             "[Startdate] [date] NULL," & _
                             "[Workyear] [varchar](50) NULL," & _
                             "[Basic_Salary] [float] NULL," & _
                             "[Bonus_Rate] [float] NULL," & _
                             "[Baht_Per] [varchar](10) NULL," & _
                             "[Bonus_Amount] [float] NULL," & _
                             "[Bonus_Grade] [varchar](4) NULL," & _
                             "[Bonus1_Per] [float] NULL," & _
                             "[Bonus1_Baht] [float] NULL," & _
                             "[Bonus2_Per] [float] NULL," & _
                             "[Bonus2_Baht] [float] NULL," & _
                             "[Score_Time] [float] NULL," & _
                             "[Bonus3_Per] [float] NULL," & _
                             "[Bonus3_Baht] [float] NULL," & _
                             "[Chang_Date] [datetime] NULL," & _
                             "[Username] [varchar](50) NULL," & _
                             "[Comname] [varchar](50) NULL," & _
                             "[CompanyID] [numeric](18, 0) NULL, " & _
                             "CONSTRAINT [PK_PRT_tmpCalChangeBonus_Venus] PRIMARY KEY CLUSTERED " & _
                             "(" & _
                             "[TmpCalChangeBonus_Venus_ID] ASC," & _
                             "[Personid] ASC," & _
                             "[YearBonus_Cal] ASC," & _
                             "[MonthBonus_Cal] ASC," & _
                             "[NoBonus_Cal] ASC" & _
                             ") ON [PRIMARY]" & _
                             ") ON [PRIMARY]"
        ' The bonus working table mirrors the salary one, with bonus columns in groups 1 to 3.
        ' Startdate uses the date type rather than datetime.
        cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' SumAmountFix is added only for "talraro", so tmpSumYTD on other installations lacks it.
    ''' </summary>
    Private Sub Update331()
        If ckLase_UpdateinDataBase > 331 Then Exit Sub

        If ChkCust = "talraro" Then
            sqlStr = " ALTER TABLE  tmpSumYTD " & _
                            "ADD" & _
                            " SumAmountFix  float  NULL "

            cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub Update330()
        If ckLase_UpdateinDataBase > 330 Then Exit Sub

        ' Rewrites the Thai name, English name and short name of every row whose BankNameCode is
        ' '011'. When no row matches, nothing changes.
        sqlStr = " update PRM_BankName set BankNameT ='ทหารไทยธนชาต จำกัด (มหาชน)' , BankNameE ='TMBThanachart Bank Public Company Limited', BankName ='TTB' where BankNameCode = '011' "
        cmdExecute(sqlStr)

    End Sub

    Private Sub Update329()
        If ckLase_UpdateinDataBase > 329 Then Exit Sub

        ' Adds two nullable varchar(100) columns to PNT_ChangeSalary in one ALTER, with a comma
        ' between the definitions.
        sqlStr = " ALTER TABLE  PNT_ChangeSalary " & _
            "ADD" & _
            " Bonus_Ralsanex varchar(100) NULL, " & _
            "CP_Ralsanex varchar(100) NULL "

        cmdExecute(sqlStr)

    End Sub

    Private Sub Update328()
        If ckLase_UpdateinDataBase > 328 Then Exit Sub

        ' Changes only the type of PrepaidNo on PRT_DataPay to varchar(250); no other column is
        ' altered.
        sqlStr = " ALTER TABLE PRT_DataPay " & _
            "Alter Column " & _
            " PrepaidNo varchar(250) "

        cmdExecute(sqlStr)
    End Sub

    Private Sub Update327()
        If ckLase_UpdateinDataBase > 327 Then Exit Sub

        ' The key spans Payyear, Paymonth, Payperiod, CostCenterID and NameHeadColumnT, so each
        ' cost center holds one row per column heading per period. Rc_ID is an identity but is not
        ' part of the key.
        sqlStr = " CREATE TABLE [tmpExcelfoodproject]" & _
                "([Rc_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                "[Payyear] [varchar](4) NOT NULL," & _
                "[Paymonth] [varchar](2) NOT NULL," & _
                "[Payperiod] [varchar](2) NOT NULL," & _
                "[CostCenterID] [numeric](18, 0) NOT NULL," & _
                "[Amount] [float] NULL," & _
                "[NameHeadColumnT] [varchar](50) NOT NULL," & _
                "[NameHeadColumnE] [varchar](50) NOT NULL," & _
                "[IncomeAutoField] [varchar](500) NOT NULL," & _
                "[IncomeType] [varchar](1) NOT NULL," & _
                "[ReportID] [numeric](30, 0) NOT NULL," & _
                "[CompanyID] [numeric](18, 0) NOT NULL," & _
                "[username] [varchar](200) NULL," & _
                "[comname] [varchar](200) NULL," & _
                "[DateSave] [datetime] NULL," & _
                "[CostCenterDescription] [nvarchar](250) NULL," & _
                "[NoID] [numeric](18, 0) NULL," & _
                "CONSTRAINT [PK_tmpExcelfoodproject] PRIMARY KEY CLUSTERED " & _
                "(" & _
                "[Payyear] ASC," & _
                "[Paymonth] ASC," & _
                "[Payperiod] ASC," & _
                "[CostCenterID] ASC," & _
                "[NameHeadColumnT] ASC" & _
                ") ON [PRIMARY]" & _
                ") ON [PRIMARY] "

        cmdExecute(sqlStr)
    End Sub

    Private Sub Update326()
        If ckLase_UpdateinDataBase > 326 Then Exit Sub

        ' CompanyID is added as nullable, which lets the ALTER succeed on a PRT_TmpReduceWeb table
        ' that already holds rows.
        sqlStr = " ALTER TABLE PRT_TmpReduceWeb " & _
            "ADD " & _
            " CompanyID [numeric](18, 0) NULL "

        cmdExecute(sqlStr)

    End Sub

    ''' <summary>
    ''' Only the "elvivik" installation gets the nullable pattern column.
    ''' </summary>
    Private Sub Update325()
        If ckLase_UpdateinDataBase > 325 Then Exit Sub

        If ChkCust = "elvivik" Then
            sqlStr = " ALTER TABLE PRM_DetailPaymentSeltalix " & _
                  "  ADD " & _
                  " pattern  bit NULL  "
            cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub Update324()
        If ckLase_UpdateinDataBase > 324 Then Exit Sub

        ' Step 324, the lowest in this group, adds the nullable ChkTaxRD_New column to
        ' PR_ConfigPayroll for every installation.
        sqlStr = " ALTER TABLE PR_ConfigPayroll " & _
              "   ADD " & _
              " ChkTaxRD_New varchar(2) Null "

        cmdExecute(sqlStr)

    End Sub

End Module
