' Brings a payroll SQL Server database schema forward in numbered steps from 211 to 236. Each
' Update procedure compares Module1.ckLase_UpdateinDataBase with its own number. When the stored
' value is less than or equal to that number, it writes one or more T-SQL statements into the
' shared sqlStr and passes each one to cmdExecute. Most steps add columns or create tables, steps
' 213 and 228 fill NULL bit flags with 0, and step 219 also depends on Module1.ChkCust. Steps 213
' and 228 read columns that steps 212 and 227 add, so those lower steps must run first. Option
' Compare Text makes every = between strings in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Partial Public Module UpdateDatabaseModul

    ''' <summary>
    ''' Adds 41 nullable nvarchar(400) columns to PRT_ConfigPayrollReport: ReportNameO,
    ''' Column11NameO through Column120NameO (20), and Column21NameO through Column220NameO (20).
    ''' </summary>
    Private Sub Update236()
        ' The test is <=, not =. A database recorded at 230 passes this test and the matching
        ' tests in Update230 through Update235, and a database recorded at 237 fails all of them.
        If Module1.ckLase_UpdateinDataBase <= 236 Then
            sqlStr = " ALTER TABLE PRT_ConfigPayrollReport " & _
                     " ADD  [ReportNameO] [nvarchar](400) NULL,[Column11NameO] [nvarchar](400) NULL,[Column12NameO] [nvarchar](400) NULL," & _
                                    "[Column13NameO] [nvarchar](400) NULL,[Column14NameO] [nvarchar](400) NULL,[Column15NameO] [nvarchar](400) NULL," & _
                                    "[Column16NameO] [nvarchar](400) NULL,[Column17NameO] [nvarchar](400) NULL,[Column18NameO] [nvarchar](400) NULL," & _
                                    "[Column19NameO] [nvarchar](400) NULL,[Column110NameO] [nvarchar](400) NULL,[Column111NameO] [nvarchar](400) NULL," & _
                                    "[Column112NameO] [nvarchar](400) NULL,[Column113NameO] [nvarchar](400) NULL,[Column114NameO] [nvarchar](400) NULL," & _
                                    "[Column115NameO] [nvarchar](400) NULL,[Column116NameO] [nvarchar](400) NULL,[Column117NameO] [nvarchar](400) NULL," & _
                                    "[Column118NameO] [nvarchar](400) NULL,[Column119NameO] [nvarchar](400) NULL,[Column120NameO] [nvarchar](400) NULL," & _
                                    "[Column21NameO] [nvarchar](400) NULL,[Column22NameO] [nvarchar](400) NULL,[Column23NameO] [nvarchar](400) NULL," & _
                                    "[Column24NameO] [nvarchar](400) NULL,[Column25NameO] [nvarchar](400) NULL,[Column26NameO] [nvarchar](400) NULL," & _
                                    "[Column27NameO] [nvarchar](400) NULL,[Column28NameO] [nvarchar](400) NULL,[Column29NameO] [nvarchar](400) NULL," & _
                                    "[Column210NameO] [nvarchar](400) NULL,[Column211NameO] [nvarchar](400) NULL,[Column212NameO] [nvarchar](400) NULL," & _
                                    "[Column213NameO] [nvarchar](400) NULL,[Column214NameO] [nvarchar](400) NULL,[Column215NameO] [nvarchar](400) NULL," & _
                                    "[Column216NameO] [nvarchar](400) NULL,[Column217NameO] [nvarchar](400) NULL,[Column218NameO] [nvarchar](400) NULL," & _
                                    "[Column219NameO] [nvarchar](400) NULL,[Column220NameO] [nvarchar](400) NULL"

            ' All 41 columns are in one ALTER TABLE statement, so SQL Server adds all of them or
            ' none. If any name already exists, the whole statement is rejected, so a second run
            ' on the same database fails.
            cmdExecute(sqlStr)
        End If

    End Sub

    ''' <summary>
    ''' Creates the work table PRT_TmpPayrollReportNoEn, which holds one flattened payroll report
    ''' row per person and pay period.
    ''' </summary>
    Private Sub Update235()
        If Module1.ckLase_UpdateinDataBase <= 235 Then
            ' The six-column clustered key allows only one row for each combination of company
            ' name, person, report ID, year, month and period. Year, month and period are short
            ' varchar columns, so the key compares them as text and "1" differs from "01".
            sqlStr = " CREATE TABLE [PRT_TmpPayrollReportNoEn](" & _
                    "[Com_Name] [nvarchar](200) NOT NULL," & _
                    "[PersonID] [numeric](18, 0) NOT NULL," & _
                    "[PersonCode] [nvarchar](50) NULL," & _
                    "[PersonName] [nvarchar](200) NULL," & _
                    "[ID_PayrollReport] [numeric](18, 0) NOT NULL," & _
                    "[CompanyYear] [varchar](4) NOT NULL," & _
                    "[CompanyMonth] [varchar](2) NOT NULL," & _
                    "[CompanyPeriod] [varchar](2) NOT NULL," & _
                    "[Col101] [float] NULL," & _
                    "[Col102] [float] NULL," & _
                    "[Col103] [float] NULL," & _
                    "[Col104] [float] NULL," & _
                    "[Col105] [float] NULL," & _
                    "[Col106] [float] NULL," & _
                    "[Col107] [float] NULL," & _
                    "[Col108] [float] NULL," & _
                    "[Col109] [float] NULL," & _
                    "[Col110] [float] NULL," & _
                    "[Col111] [float] NULL," & _
                    "[Col112] [float] NULL," & _
                    "[Col113] [float] NULL," & _
                    "[Col114] [float] NULL," & _
                    "[Col115] [float] NULL," & _
                    "[Col116] [float] NULL," & _
                    "[Col117] [float] NULL," & _
                    "[Col118] [float] NULL," & _
                    "[Col119] [float] NULL," & _
                    "[Col120] [float] NULL," & _
                    "[Col201] [float] NULL," & _
                    "[Col202] [float] NULL," & _
                    "[Col203] [float] NULL," & _
                    "[Col204] [float] NULL," & _
                    "[Col205] [float] NULL," & _
                    "[Col206] [float] NULL," & _
                    "[Col207] [float] NULL," & _
                    "[Col208] [float] NULL," & _
                    "[Col209] [float] NULL," & _
                    "[Col210] [float] NULL," & _
                    "[Col211] [float] NULL," & _
                    "[Col212] [float] NULL," & _
                    "[Col213] [float] NULL," & _
                    "[Col214] [float] NULL," & _
                    "[Col215] [float] NULL," & _
                    "[Col216] [float] NULL," & _
                    "[Col217] [float] NULL," & _
                    "[Col218] [float] NULL," & _
                    "[Col219] [float] NULL," & _
                    "[Col220] [float] NULL," & _
                    "[OT1] [nvarchar](10) NULL," & _
                    "[OT2] [nvarchar](10) NULL," & _
                    "[OT3] [nvarchar](10) NULL," & _
                    "[OT4] [nvarchar](10) NULL," & _
                    "[OT5] [nvarchar](10) NULL," & _
                    "[OT6] [nvarchar](10) NULL," & _
                    "[SumWork] [nvarchar](20) NULL," & _
                    "[AB] [nvarchar](20) NULL," & _
                    "[LA] [nvarchar](20) NULL," & _
                    "[LE] [nvarchar](20) NULL," & _
                    "[ER] [nvarchar](20) NULL," & _
                    "[G1] [nvarchar](200) NULL," & _
                    "[G2] [nvarchar](200) NULL," & _
                    "[G3] [nvarchar](200) NULL," & _
                    "[CM1] [nvarchar](200) NULL," & _
                    "[CM2] [nvarchar](200) NULL," & _
                    "[CM3] [nvarchar](200) NULL," & _
                    "[CM4] [nvarchar](200) NULL," & _
                    "[CM5] [nvarchar](200) NULL," & _
                    "[CM6] [nvarchar](200) NULL," & _
                    "[typeEmp] [nvarchar](200) NULL," & _
                    "[Position] [nvarchar](200) NULL," & _
                    " CONSTRAINT [PK_PRT_TmpPayrollReportNoEn] PRIMARY KEY CLUSTERED " & _
                    "([Com_Name] ASC,[PersonID] ASC,[ID_PayrollReport] ASC,[CompanyYear] ASC,[CompanyMonth] ASC,[CompanyPeriod] ASC)" & _
                    ") ON [PRIMARY]"
            ' CREATE TABLE fails if PRT_TmpPayrollReportNoEn already exists, so the version guard
            ' is the only thing that keeps this step from running a second time.
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds the two currency text columns to PRT_Payment. Rows that already exist get NULL in both.
    ''' </summary>
    Private Sub Update234()
        If Module1.ckLase_UpdateinDataBase <= 234 Then
            ' CurrencyName has no NULL or NOT NULL clause, so its nullability comes from the
            ' session's ANSI null default setting when the statement runs. CurrencyCode is
            ' explicitly NULL.
            sqlStr = " ALTER TABLE PRT_Payment ADD " & _
                     " CurrencyCode nvarchar(200) NULL , CurrencyName nvarchar(200) "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update233()
        If Module1.ckLase_UpdateinDataBase <= 233 Then
            ' Adds the nvarchar(400) column IncomeNameO to PR_ConfigIncome. The column is
            ' nullable, so existing income rows need no default value.
            sqlStr = " ALTER TABLE PR_ConfigIncome ADD " & _
                     " IncomeNameO nvarchar(400) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates four tables in a fixed order, each in its own statement. None of them declares a
    ''' foreign key, so the database does not enforce any link between them.
    ''' </summary>
    Private Sub Update232()
        If Module1.ckLase_UpdateinDataBase <= 232 Then
            ' PRT_Accident_detail_SG gets a new IDENTITY value for each insert. Personid,
            ' AccidentID and NO are the only required columns. AccidentID here has no constraint
            ' tying it to PRT_Accident_SG.
            sqlStr = " CREATE TABLE [PRT_Accident_detail_SG]([AccidentDetail_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[Personid] [numeric](18, 0) NOT NULL,[AccidentID] [numeric](18, 0) NOT NULL,[NO] [numeric](18, 0) NOT NULL," & _
                     "[AccidentDate] [date] NULL,[SaveDate] [date] NULL,[OrborCode] [varchar](50) NULL,[CarCode] [varchar](50) NULL," & _
                     "[Remark] [varchar](200) NULL,[Datepayment] [date] NULL,[Debtemployee] [float] NULL,[DebtRemain] [float] NULL," & _
                     "[TotalDebt] [float] NULL,[Debtbalances] [float] NULL,[debtpayment] [float] NULL,[debtpaycash] [float] NULL," & _
                     "[DebtOverdue] [float] NULL,[DebtNet] [float] NULL,[StatusPay] [bit] NULL,[Datepaycomplete] [date] NULL," & _
                     "[RemarkPay] [varchar](200) NULL, " & _
                     "CONSTRAINT [PK_PRT_Accident_detail_SG] PRIMARY KEY CLUSTERED ([AccidentDetail_ID] ASC) ON [PRIMARY] ) "
            cmdExecute(sqlStr)

            ' PRT_Accident_SG is the per-accident table. Apart from the IDENTITY key AccidentID,
            ' every column is nullable, so a row can be inserted with only a subset of the cost
            ' and debt values.
            sqlStr = " CREATE TABLE [PRT_Accident_SG]([AccidentID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[Personid] [numeric](18, 0) NULL,[NO] [numeric](18, 0) NULL,[AccidentDate] [date] NULL,[SaveDate] [date] NULL," & _
                     "[OrborCode] [varchar](50) NULL,[CarCode] [varchar](50) NULL,[Remark] [varchar](200) NULL," & _
                     "[Repair] [float] NULL,[glass] [float] NULL,[spares] [float] NULL,[Other] [float] NULL,[TotalCostAccident] [float] NULL," & _
                     "[Employer] [float] NULL,[Debtemployee] [float] NULL,[DebtRemain] [float] NULL,[TotalDebt] [float] NULL," & _
                     "[Debtbalances] [float] NULL,[debtpayment] [float] NULL,[debtpaycash] [float] NULL,[DebtOverdue] [float] NULL," & _
                     "[DebtNet] [float] NULL,[Statuscomplete] [bit] NULL,[Datepaycomplete] [date] NULL,[RemarkPay] [varchar](200) NULL,[SetAuto] [bit] NULL, " & _
                     "CONSTRAINT [PK_PRT_Accident_SG] PRIMARY KEY CLUSTERED ([AccidentID] ASC) ON [PRIMARY] " & _
                     ")"
            cmdExecute(sqlStr)

            ' The key of PRT_TmpAccident is person, period, month and year, and it does not
            ' include AccidentID. This allows at most one pending accident amount per person per
            ' pay period: a second row for another accident in the same period would violate the
            ' key. PersonID and AccidentID are numeric(30,0), wider than the numeric(18,0) IDs in
            ' the other two accident tables.
            sqlStr = " CREATE TABLE [PRT_TmpAccident]([PersonID] [numeric](30, 0) NOT NULL,[AmountAccident] [float] NULL," & _
                     "[RecDate] [datetime] NOT NULL,[AmountPeriod] [varchar](2) NOT NULL,[AmountMonth] [varchar](2) NOT NULL," & _
                     "[AmountYear] [varchar](4) NOT NULL,[IncomeAuto] [varchar](5) NULL," & _
                     "[TmpAccidentstatus] [bit] NULL,[Datepayment] [date] NULL, [AccidentID] [numeric](30, 0) NOT NULL " & _
                     ",CONSTRAINT [PK_PRT_TmpAccident] PRIMARY KEY CLUSTERED " & _
                     "([PersonID] ASC,[AmountPeriod] ASC,[AmountMonth] ASC,[AmountYear] ASC)  ON [PRIMARY] " & _
                     ")"
            cmdExecute(sqlStr)

            ' PRM_CutMoneySG pairs a CutMoney_Rang number with a CutMoney_Money amount. Only the
            ' IDENTITY column is unique, so two rows may share the same CutMoney_Rang value.
            sqlStr = " CREATE TABLE [PRM_CutMoneySG]([CutMoney_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[CutMoney_Rang] [numeric](18, 0) NULL,[CutMoney_Money] [float] NULL, " & _
                     "CONSTRAINT [PK_PRM_CutMoneySG] PRIMARY KEY CLUSTERED ([CutMoney_ID] ASC) " & _
                     "ON [PRIMARY] )"
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Adds BaseSalary and SalaryAverage to PRT_Compensate.
    ''' </summary>
    Private Sub Update231()
        If Module1.ckLase_UpdateinDataBase <= 231 Then
            ' numeric(30, 0) has scale 0, so SQL Server rounds any fractional amount stored here
            ' to a whole number. For example, 1500.6 is stored as 1501.
            sqlStr = " ALTER TABLE PRT_Compensate ADD " & _
                     " BaseSalary numeric(30, 0) NULL,SalaryAverage numeric(30, 0) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates a settings table and a per-person amount table in two separate statements.
    ''' </summary>
    Private Sub Update230()
        If Module1.ckLase_UpdateinDataBase <= 230 Then
            ' Each PRM_SetSPSun row links an age value to a day count (float, so fractional days
            ' are allowed) and to an ID_Company. ID_Company is nullable, so a row may belong to no
            ' company.
            sqlStr = " CREATE TABLE  [PRM_SetSPSun]([SetSPSun_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[SetSPSun_Age] [numeric](18, 0) NULL,[SetSPSun_Day] [float] NULL," & _
                     "[ID_Company] [numeric](18, 0) NULL,CONSTRAINT [PK_PRM_SetSPSun] PRIMARY KEY CLUSTERED " & _
                     "([SetSPSun_ID] ASC)) ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' The key of PRT_SPSunPK is period, month, year and PersonID, so each person can have
            ' one AmountSPSunPK per pay period. Importing a second amount for the same person and
            ' period breaks the key.
            sqlStr = " CREATE TABLE [PRT_SPSunPK]([AmountPeriod] [varchar](2) NOT NULL,[AmountMonth] [varchar](2) NOT NULL,[AmountYear] [varchar](4) NOT NULL,[AmountSPSunPK] [float] NULL," & _
                     "[Import_ComName] [varchar](100) NULL,[Import_UserName] [varchar](200) NULL,[PersonID] [numeric](18, 0) NOT NULL,[SPSunPKStatus] [bit] NULL,CONSTRAINT [PK_PRT_SPSunPK] PRIMARY KEY CLUSTERED ([AmountPeriod] ASC,[AmountMonth] ASC,[AmountYear] ASC,[PersonID] ASC) " & _
                     "ON [PRIMARY] )"
            cmdExecute(sqlStr)
        End If
    End Sub


    Private Sub Update229()
        If Module1.ckLase_UpdateinDataBase <= 229 Then
            ' Adds two varchar(500) columns to PRT_TmpTotalIncomeDeduct. Both are nullable, so
            ' existing rows stay valid.
            sqlStr = " ALTER TABLE PRT_TmpTotalIncomeDeduct " & _
                     " ADD  KeyWordIncome varchar(500) NULL,KeyWordDeduct varchar(500) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update228()
        If Module1.ckLase_UpdateinDataBase <= 228 Then
            ' Sets the flag added by Update227 to 0 wherever it is still NULL. Rows that already
            ' hold 0 or 1 are untouched, so running this again changes nothing. The column must
            ' already exist, otherwise the UPDATE fails.
            sqlStr = " update PR_ConfigCompany set AlertApproveReduceWeb = 0 where AlertApproveReduceWeb is null"
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update227()
        If Module1.ckLase_UpdateinDataBase <= 227 Then
            ' Adds AlertApproveReduceWeb as a nullable bit. Every existing company row starts with
            ' NULL until Update228 sets those rows to 0.
            sqlStr = " ALTER TABLE PR_ConfigCompany" & _
                    " ADD  AlertApproveReduceWeb bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates the slip language table, the person-to-language link table and the multi-language
    ''' slip work table, in that order.
    ''' </summary>
    Private Sub Update226()
        If Module1.ckLase_UpdateinDataBase <= 226 Then
            ' Each PRM_SlipLangtype3 row holds one set of slip header texts plus font name and
            ' size. HCol101–HCol120 and HCol201–HCol220 use the same numbering as the Col columns
            ' in PRT_TmpSlip3_AllLang, and HOT1–HOT6 use the same numbering as OT1–OT6.
            sqlStr = " CREATE TABLE [PRM_SlipLangtype3]([ID_SlipLang] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[ID_Company] [numeric](18, 0) NULL,[LangType] [nvarchar](200) NULL,[FontType] [nvarchar](200) NULL, " & _
                     " [Fontsize] [int] NULL,[HCol101] [nvarchar](200) NULL,[HCol102] [nvarchar](200) NULL,[HCol103] [nvarchar](200) NULL,[HCol104] [nvarchar](200) NULL,[HCol105] [nvarchar](200) NULL,[HCol106] [nvarchar](200) NULL, " & _
                     " [HCol107] [nvarchar](200) NULL,[HCol108] [nvarchar](200) NULL,[HCol109] [nvarchar](200) NULL,[HCol110] [nvarchar](200) NULL,[HCol111] [nvarchar](200) NULL,[HCol112] [nvarchar](200) NULL,[HCol113] [nvarchar](200) NULL, " & _
                     " [HCol114] [nvarchar](200) NULL,[HCol115] [nvarchar](200) NULL,[HCol116] [nvarchar](200) NULL,[HCol117] [nvarchar](200) NULL,[HCol118] [nvarchar](200) NULL,[HCol119] [nvarchar](200) NULL, " & _
                     " [HCol120] [nvarchar](200) NULL,[HCol201] [nvarchar](200) NULL,[HCol202] [nvarchar](200) NULL,[HCol203] [nvarchar](200) NULL,[HCol204] [nvarchar](200) NULL,[HCol205] [nvarchar](200) NULL,[HCol206] [nvarchar](200) NULL, " & _
                     " [HCol207] [nvarchar](200) NULL,[HCol208] [nvarchar](200) NULL,[HCol209] [nvarchar](200) NULL,[HCol210] [nvarchar](200) NULL,[HCol211] [nvarchar](200) NULL,[HCol212] [nvarchar](200) NULL, " & _
                     " [HCol213] [nvarchar](200) NULL,[HCol214] [nvarchar](200) NULL,[HCol215] [nvarchar](200) NULL,[HCol216] [nvarchar](200) NULL,[HCol217] [nvarchar](200) NULL,[HCol218] [nvarchar](200) NULL, " & _
                     " [HCol219] [nvarchar](200) NULL,[HCol220] [nvarchar](200) NULL,[HOT1] [nvarchar](200) NULL,[HOT2] [nvarchar](200) NULL,[HOT3] [nvarchar](200) NULL,[HOT4] [nvarchar](200) NULL,[HOT5] [nvarchar](200) NULL,[HOT6] [nvarchar](200) NULL, " & _
                     " [HtxtSlip] [nvarchar](200) NULL,[HMounth] [nvarchar](200) NULL,[Hperiod] [nvarchar](200) NULL,[Hincom] [nvarchar](200) NULL,[HDec] [nvarchar](200) NULL,[HTotalIncom] [nvarchar](200) NULL,[HTotalDec] [nvarchar](200) NULL, " & _
                     " [HYTDInCom] [nvarchar](200) NULL,[HYTDTAX] [nvarchar](200) NULL,[HYTDSSF] [nvarchar](200) NULL,[HYTDPF] [nvarchar](200) NULL,[HNETSalary] [nvarchar](200) NULL,[HAccNo] [nvarchar](200) NULL, " & _
                     " [HHour] [nvarchar](200) NULL,[HworkingDay] [nvarchar](200) NULL,[HAbsent] [nvarchar](200) NULL,[HLeave] [nvarchar](200) NULL,[HLate] [nvarchar](200) NULL,[HEarly] [nvarchar](200) NULL,[HpayDate] [nvarchar](200) NULL, " & _
                     " [HPersonCode] [nvarchar](200) NULL,[HNameP] [nvarchar](200) NULL,[HCM] [nvarchar](200) NULL,CONSTRAINT [PK_PRM_SlipLangtype3] PRIMARY KEY CLUSTERED ([ID_SlipLang] ASC)) ON [PRIMARY] "
            cmdExecute(sqlStr)


            ' The two-column key allows a person to be linked to several slip language rows, but
            ' each pair of person and language only once.
            sqlStr = " CREATE TABLE [PRM_SlipPersonType]([PersonID] [numeric](18, 0) NOT NULL,[ID_SlipLang] [numeric](18, 0) NOT NULL,CONSTRAINT [PK_PRM_SlipPersonType] PRIMARY KEY CLUSTERED ([PersonID] ASC,[ID_SlipLang] ASC)) ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' The key of PRT_TmpSlip3_AllLang is Com_Name plus PersonID and has no period columns,
            ' so the table holds one slip row per person per company name at a time. ID_SlipLang
            ' is nullable, so a row can exist without a chosen language.
            sqlStr = " CREATE TABLE [PRT_TmpSlip3_AllLang]([Com_Name] [nvarchar](200) NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[PersonCode] [nvarchar](50) NULL,[PersonName] [nvarchar](200) NULL,[ID_SlipLang] [numeric](18, 0) NULL," & _
                     "[Col101] [float] NULL,[Col102] [float] NULL,[Col103] [float] NULL, [Col104] [float] NULL,[Col105] [float] NULL,[Col106] [float] NULL,[Col107] [float] NULL,[Col108] [float] NULL,[Col109] [float] NULL,[Col110] [float] NULL,[Col111] [float] NULL,[Col112] [float] NULL,[Col113] [float] NULL,[Col114] [float] NULL,[Col115] [float] NULL, " & _
                     "[Col116] [float] NULL,[Col117] [float] NULL,[Col118] [float] NULL,[Col119] [float] NULL,[Col120] [float] NULL,[Col201] [float] NULL,[Col202] [float] NULL,[Col203] [float] NULL,[Col204] [float] NULL,[Col205] [float] NULL,[Col206] [float] NULL,[Col207] [float] NULL, " & _
                     "[Col208] [float] NULL,[Col209] [float] NULL,[Col210] [float] NULL,[Col211] [float] NULL,[Col212] [float] NULL,[Col213] [float] NULL,[Col214] [float] NULL,[Col215] [float] NULL,[Col216] [float] NULL,[Col217] [float] NULL,[Col218] [float] NULL,[Col219] [float] NULL, " & _
                     "[Col220] [float] NULL,[OT1] [nvarchar](50) NULL,[OT2] [nvarchar](50) NULL,[OT3] [nvarchar](50) NULL,[OT4] [nvarchar](50) NULL,[OT5] [nvarchar](50) NULL,[OT6] [nvarchar](50) NULL,[SumIn] [float] NULL,[SumDe] [float] NULL,[SumNet] [float] NULL,[YTDPF] [float] NULL, " & _
                     "[YTDPFC] [float] NULL,[YTDSSF] [float] NULL,[YTDSSFC] [float] NULL,[YTDTax] [float] NULL,[YTDTaxC] [float] NULL,[YTDInc] [float] NULL,[SumWork] [nvarchar](50) NULL,[AB] [nvarchar](50) NULL,[LA] [nvarchar](50) NULL,[LE] [nvarchar](50) NULL,[ER] [nvarchar](50) NULL, " & _
                     "[G1] [nvarchar](200) NULL,[G2] [nvarchar](200) NULL,[G3] [nvarchar](200) NULL,[CM1] [nvarchar](200) NULL,[CM2] [nvarchar](200) NULL,[CM3] [nvarchar](200) NULL,[CM4] [nvarchar](200) NULL,[CM5] [nvarchar](200) NULL,[CM6] [nvarchar](200) NULL,[typeEmp] [nvarchar](200) NULL, " & _
                     "[Position] [nvarchar](200) NULL, CONSTRAINT [PK_PRT_TmpSlip3_AllLang] PRIMARY KEY CLUSTERED ([Com_Name] ASC,[PersonID] ASC)) ON [PRIMARY]"
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Creates PRM_SetAuto. The file path and file name columns are each varchar(1000).
    ''' </summary>
    Private Sub Update225()
        If Module1.ckLase_UpdateinDataBase <= 225 Then
            ' Input_date, Input_Time and Lastdate_load are stored as varchar, not as date or time
            ' types, so SQL Server does not check their format and compares them as text.
            sqlStr = " " & _
                     " CREATE TABLE [PRM_SetAuto]([SetID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Datalog_path] [varchar](1000) NULL,[Filename] [varchar](1000) NULL," & _
                     "[FomatType_] [varchar](50) NULL,[Input_date] [varchar](20) NULL,[Input_Time] [varchar](20) NULL,[ComName] [varchar](100) NULL,[UserName] [varchar](50) NULL," & _
                     "[Lastdate_load] [varchar](50) NULL,  CONSTRAINT [PK_PRM_SetAuto] PRIMARY KEY CLUSTERED ([SetID] ASC) ON [PRIMARY]" & _
                     " ) ON [PRIMARY]"

            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates PRT_TmpAllLeave, which holds per-person leave, absence and overtime counts for a pay
    ''' period.
    ''' </summary>
    Private Sub Update224()
        If Module1.ckLase_UpdateinDataBase <= 224 Then
            ' The only key is the IDENTITY column, so nothing stops two rows for the same person
            ' and period. CompanyID is the one required data column. Overtime is kept as separate
            ' hour and minute integers for each of OT1 to OT6.
            sqlStr = " " & _
                     " CREATE TABLE [PRT_TmpAllLeave]([Tmp_AllLeave_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Personid] [numeric](18, 0) NULL,[Tmp_Year] [varchar](4) NULL,[Tmp_Month] [varchar](2) NULL,[Tmp_Period] [varchar](2) NULL,[Tmp_Time] [varchar](100) NULL," & _
                     "[C_DayAbs_D] [int] NULL,[C_DayInc_D] [int] NULL,[LeaveD1] [int] NULL,[LeaveD2] [int] NULL,[LeaveD3] [int] NULL,[LeaveD4] [int] NULL,[LeaveD5] [int] NULL,[LeaveD6] [int] NULL,[LeaveD7] [int] NULL,[LeaveD8] [int] NULL,[LeaveD9] [int] NULL,[LeaveD10] [int] NULL,[LeaveD11] [int] NULL,[LeaveD12] [int] NULL,[LeaveD13] [int] NULL,[LeaveD14] [int] NULL,[LeaveD15] [int] NULL,[LeaveD16] [int] NULL,[LeaveD17] [int] NULL,[LeaveD18] [int] NULL,[LeaveD19] [int] NULL,[LeaveD20] [int] NULL,[C_DayAbs_D_1] [int] NULL,[Beforce_TimeOut] [int] NULL," & _
                     "[Late_TimeIn] [int] NULL,[LeaveI1] [int] NULL,[LeaveI2] [int] NULL,[LeaveI3] [int] NULL,[LeaveI4] [int] NULL,[LeaveI5] [int] NULL,[LeaveI6] [int] NULL,[LeaveI7] [int] NULL,[LeaveI8] [int] NULL,[LeaveI9] [int] NULL,[LeaveI10] [int] NULL,[UserName] [varchar](50) NULL,[ComName] [varchar](100) NULL,[CompanyID] [numeric](18, 0) NOT NULL," & _
                     "[OT1H] [int] NULL,[OT1M] [int] NULL,[OT2H] [int] NULL,[OT2M] [int] NULL,[OT3H] [int] NULL,[OT3M] [int] NULL,[OT4H] [int] NULL,[OT4M] [int] NULL,[OT5H] [int] NULL,[OT5M] [int] NULL,[OT6H] [int] NULL,[OT6M] [int] NULL," & _
                     " CONSTRAINT [PK_PRT_TmpAllLeave]    PRIMARY KEY CLUSTERED ([Tmp_AllLeave_id] ASC) ON [PRIMARY]" & _
                     " ) ON [PRIMARY]"

            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates PRT_CommissionKP, which holds imported commission amounts between Sdate and Edate.
    ''' </summary>
    Private Sub Update223()
        If Module1.ckLase_UpdateinDataBase <= 223 Then
            ' Rows are keyed only by the IDENTITY column, so the same person and date range can be
            ' imported more than once. PersonID is required, while PersonCode and IDNO are
            ' optional.
            sqlStr = " " & _
                     " CREATE TABLE [PRT_CommissionKP]([CommissionKP_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[IDNO] [varchar](50) NULL,[Sdate] [date] NULL,[Edate] [date] NULL,[AmountKP] [float] NULL,[Import_ComName] [varchar](100) NULL,[Import_UserName] [varchar](50) NULL,[PersonID] [numeric](18, 0) NOT NULL ," & _
                     "[PersonCode] [varchar](50) NULL,[CommissionKPStatus] [bit] NULL, CONSTRAINT [PK_PRT_CommissionKP] PRIMARY KEY CLUSTERED ([CommissionKP_ID] ASC) ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds the nullable varchar(20) column AccountCom3quaranex to PR_ConfigCompany.
    ''' </summary>
    Private Sub Update222()
        If Module1.ckLase_UpdateinDataBase <= 222 Then
            sqlStr = " ALTER TABLE PR_ConfigCompany" & _
                     " ADD  AccountCom3quaranex varchar(20) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Adds UserCal to PRT_TmpReturns.
    ''' </summary>
    Private Sub Update221()
        If Module1.ckLase_UpdateinDataBase <= 221 Then
            sqlStr = "  ALTER TABLE PRT_TmpReturns" & _
                     " ADD  UserCal varchar(100) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Adds TypeCur to PRT_AmountFix_Log with the same numeric(18, 0) type that Update218 gives
    ''' TypeCur on PRT_AmountFix.
    ''' </summary>
    Private Sub Update220()
        If Module1.ckLase_UpdateinDataBase <= 220 Then
            sqlStr = "  ALTER TABLE PRT_AmountFix_Log" & _
                     " ADD TypeCur numeric(18, 0) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update219()
        ' Only a database whose ChkCust matches this value gets the two BRASAFEN columns. Under
        ' Option Compare Text the match ignores case, so "BRASAFEN" passes too. Every other
        ' database skips this step whatever its version.
        If Module1.ChkCust = "brasafen" Then
            If Module1.ckLase_UpdateinDataBase <= 219 Then
                sqlStr = "  ALTER TABLE PRT_Payment" & _
                         " ADD  RateBRASAFEN float(53) NULL "
                cmdExecute(sqlStr)

                ' The two columns are added by two separate ALTER TABLE statements, so each one
                ' goes to cmdExecute on its own.
                sqlStr = "  ALTER TABLE PRT_Payment" & _
                         " ADD  AmountBRASAFEN float(53) NULL "
                cmdExecute(sqlStr)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds currency identifier columns to two tables: TypeCur on PRT_AmountFix and CurrencyID on
    ''' PRT_Amount. Both are nullable numeric(18, 0).
    ''' </summary>
    Private Sub Update218()
        If Module1.ckLase_UpdateinDataBase <= 218 Then
            sqlStr = "  ALTER TABLE PRT_AmountFix" & _
                     " ADD TypeCur numeric(18, 0) NULL "
            cmdExecute(sqlStr)

            sqlStr = "  ALTER TABLE PRT_Amount" & _
                     " ADD CurrencyID numeric(18, 0) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub

    ''' <summary>
    ''' Adds CompanyID to PRT_TmpReturns. Update221 later adds UserCal to the same table.
    ''' </summary>
    Private Sub Update217()
        If Module1.ckLase_UpdateinDataBase <= 217 Then
            sqlStr = "  ALTER TABLE PRT_TmpReturns" & _
                     " ADD  CompanyID numeric(18, 0) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates PRT_TmpAllagrow.
    ''' </summary>
    Private Sub Update216()
        If Module1.ckLase_UpdateinDataBase <= 216 Then
            ' Only the IDENTITY column is a key, so several rows may share a company and pay
            ' period. PayPeriod, PayMonth and PayYear are varchar(2), varchar(2) and varchar(4),
            ' the same sizes as the period columns in the other work tables.
            sqlStr = "  CREATE TABLE [PRT_TmpAllagrow]([TmpAllagrow_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[TIncome] [nvarchar](200) NULL,[CPA] [nvarchar](200) NULL,[incometypesumstatus] [nvarchar](200) NULL," & _
                     "[CPB] [nvarchar](200) NULL,[Category] [nvarchar](200) NULL,[Source] [nvarchar](200) NULL,[Remarksumstatus] [nvarchar](200) NULL,[AmountSumStatusPCost] [float] NULL,[JNTP] [nvarchar](200) NULL,[Ledger] [nvarchar](200) NULL,[Curr] [nvarchar](10) NULL,[CompanyCode] [nvarchar](20) NULL," & _
                     "[Accountsumstatus] [nvarchar](10) NULL,[CC_SeparationCode] [nvarchar](200) NULL,[companyid] [numeric](18, 0) NULL,[PayPeriod] [varchar](2) NULL,[PayMonth] [varchar](2) NULL,[PayYear] [varchar](4) NULL, CONSTRAINT [PK_PRT_TmpAllagrow]  PRIMARY KEY CLUSTERED ([TmpAllagrow_ID] ASC)ON [PRIMARY]) ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds the nullable bit column UseTime to PR_ConfigSetPeriod. Existing period rows get NULL,
    ''' not 0.
    ''' </summary>
    Private Sub Update215()
        If Module1.ckLase_UpdateinDataBase <= 215 Then
            sqlStr = " ALTER TABLE PR_ConfigSetPeriod" & _
                     " ADD  UseTime bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Redefines seven PRT_Payment columns as varchar(200) NULL, each in its own statement.
    ''' </summary>
    Private Sub Update214()
        If Module1.ckLase_UpdateinDataBase <= 214 Then
            ' ALTER COLUMN sets both the type and the nullability, so every column here becomes
            ' nullable whatever it was before. A column holding a value longer than 200 characters
            ' makes that statement fail.
            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb1NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb2NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb3NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb4NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb5NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  Cmb6NameT  varchar(200)   NULL"
            cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_Payment  ALTER COLUMN  PositionNameT  varchar(200)   NULL"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Replaces NULL with 0 in the two flags that Update212 adds to WFP_PersonLoan. Each flag is
    ''' updated in its own statement. Only NULL rows change, so a repeat run does nothing.
    ''' </summary>
    Private Sub Update213()
        If Module1.ckLase_UpdateinDataBase <= 213 Then
            sqlStr = " update WFP_PersonLoan set CalOld = 0 where CalOld is null "
            cmdExecute(sqlStr)

            sqlStr = "  update WFP_PersonLoan set CalFix = 0 where CalFix is null"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds CalOld and CalFix as nullable bits in one statement. Existing loan rows hold NULL in
    ''' both until Update213 sets them to 0.
    ''' </summary>
    Private Sub Update212()
        If Module1.ckLase_UpdateinDataBase <= 212 Then
            sqlStr = " ALTER TABLE WFP_PersonLoan" & _
                     " ADD  CalOld bit NULL , CalFix bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds BankNameSouceID and AccountNOSouce to PRT_DataPay in one ALTER TABLE, so both are added
    ''' or neither is.
    ''' </summary>
    Private Sub Update211()
        If Module1.ckLase_UpdateinDataBase <= 211 Then
            sqlStr = " ALTER TABLE PRT_DataPay" & _
                     " ADD  BankNameSouceID numeric(18, 0) NULL,AccountNOSouce varchar(20) NULL"
            cmdExecute(sqlStr)
        End If
    End Sub


End Module
