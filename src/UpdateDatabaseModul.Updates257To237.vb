' Applies numbered database upgrade steps 237 to 257 for the payroll schema: adding tables and
' columns, changing column types, filling nulls in new columns, and seeding mapping, report and
' label rows. Each UpdateNNN runs only when the module-level ckLase_UpdateinDataBase is at most
' NNN. A database at level 250 therefore runs steps 250 through 257 and skips the lower ones.
' Lookups put their query in the shared sql field and load results through da.GetDataset into the
' shared ds DataSet. Schema and data changes put their text in the shared sqlStr field and run it
' through cmdExecute or cExecute. Option Compare Text makes string comparisons case-insensitive,
' so ChkCust = "stdcan" in Update250 also matches "STDCAN".
Option Compare Text
Imports System.Data.SqlClient
Partial Public Module UpdateDatabaseModul

    Private Sub Update257()
        ' Using <= rather than = means this step also runs for any database whose recorded level
        ' is below 257, such as 240.
        If ckLase_UpdateinDataBase <= 257 Then
            ' This row count acts only as a gate: if no ADM_Excel row has PR = 1, the step ends
            ' without adding the mapping.
            sql = "select *  FROM ADM_Excel  where PR =1 "
            Try
                ' The shared DataSet may not hold an "Excel" table yet. In that case the Tables
                ' lookup returns Nothing and Clear throws, so the error is swallowed. Clearing
                ' matters because the row count below would otherwise include rows left from an
                ' earlier load.
                ds.Tables("Excel").Clear()
            Catch ex As Exception
            End Try
            ' GetDataset fills the "Excel" table in ds with the gate query's result, and the row
            ' count below reads that table.
            da.GetDataset(ds, sql, "Excel")
            ' An empty result leaves the whole sub. No insert is attempted, and no message is
            ' shown.
            If ds.Tables("Excel").Rows.Count = 0 Then
                Exit Sub
            End If

            ' This looks for an existing mapping of PRT_DataPay.Branchtaxid, so the insert below
            ' happens only once even if the step runs again.
            sql = "select * from  ADM_Excel where ADM_Excel.Columns_Excel = 'PRT_DataPay.Branchtaxid' "
            Try
                ' The same guarded clear as above, for the "ADM_Excel" table of the shared
                ' DataSet.
                ds.Tables("ADM_Excel").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ADM_Excel")
            ' Only a zero count leads to the insert. One or more matching rows leave the table
            ' unchanged.
            If ds.Tables("ADM_Excel").Rows.Count = 0 Then
                ' Any failure while connecting, executing or committing is reported, and the
                ' upgrade carries on without this row.
                Try
                    ' The new row has Code_L 0, type 'NV' and PR 1, plus a Thai caption and an
                    ' English caption. PR 1 keeps it in the same set that the gate query above
                    ' checks.
                    sqlStr = "Insert into ADM_Excel (Code_L, Type_Columns, Columns_Excel, Columns_T, Columns_E, PR) values ( 0 , 'NV','PRT_DataPay.Branchtaxid','ลำดับสาขาภาษี' , 'Tax sequence no.' , 1 ) "
                    ' This goes through cExecute rather than cmdExecute. The statement text is
                    ' handed over first, and then connection, transaction, execution and commit
                    ' follow in that order.
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    ' The message names the step, so a failed insert can be traced to Update257.
                    MsgBox("Update257: " & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
        End If

    End Sub

    Private Sub Update256()
        If ckLase_UpdateinDataBase <= 256 Then
            ' All nine CREATE TABLE statements in this step run one after another with no
            ' existence check.
            sqlStr = " CREATE TABLE  [PRT_EvaApprove]([EvaluationApprove_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[EvaluationCheck_ID] [numeric](18, 0) NOT NULL,[EvaYear] [varchar](4) NOT NULL,[NumberEva] [numeric](18, 0) NOT NULL,[Rank_no] [numeric](18, 0) NULL,[PersonID] [numeric](18, 0) NULL,[LevelID] [numeric](18, 0) NULL,[LevelName] [varchar](100) NULL,[LevelNewID] [numeric](18, 0) NULL,[LevelNewName] [varchar](100) NULL,[Cmb1ID] [numeric](18, 0) NULL,[Cmb1Name] [varchar](100) NULL,[Cmb2ID] [numeric](18, 0) NULL,[Cmb2Name] [varchar](100) NULL,[Cmb3ID] [numeric](18, 0) NULL,[Cmb3Name] [varchar](100) NULL,[PositionID] [numeric](18, 0) NULL,[PositionName] [varchar](100) NULL,[ServiceYear] [varchar](50) NULL,[YearAge] [varchar](50) NULL,[y1] [varchar](4) NULL,[y2] [varchar](4) NULL,[y3] [varchar](4) NULL,[y4] [varchar](4) NULL,[y5] [varchar](4) NULL,[y6] [varchar](4) NULL,[ForPromotion] [varchar](500) NULL,[CompanyID] [numeric](18, 0) NULL,[Group_] [varchar](2) NULL,[LevelcurrentYear] [numeric](18, 0) NULL,[SalaryBase] [float] NULL,[NewSalary] [float] NULL,[NewSalaryRound] [float] NULL, CONSTRAINT [PK_PRT_EvaApprove] PRIMARY KEY CLUSTERED ([EvaluationApprove_ID] ASC) ON [PRIMARY]) "
            cmdExecute(sqlStr)

            ' This table has the same leading columns as PRT_EvaApprove. PRT_EvaApprove stores an
            ' EvaluationCheck_ID value, but no foreign key is declared between them.
            sqlStr = " CREATE TABLE  [PRT_EvaCheck]([EvaluationCheck_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[EvaYear] [varchar](4) NOT NULL,[NumberEva] [numeric](18, 0) NOT NULL,[Rank_no] [numeric](18, 0) NULL,[PersonID] [numeric](18, 0) NULL,[LevelID] [numeric](18, 0) NULL,[LevelName] [varchar](100) NULL,[Cmb1ID] [numeric](18, 0) NULL,[Cmb1Name] [varchar](100) NULL,[Cmb2ID] [numeric](18, 0) NULL,[Cmb2Name] [varchar](100) NULL,[Cmb3ID] [numeric](18, 0) NULL,[Cmb3Name] [varchar](100) NULL,[PositionID] [numeric](18, 0) NULL,[PositionName] [varchar](100) NULL,[ServiceYear] [varchar](50) NULL,[YearAge] [varchar](50) NULL,[EvaSheetPoint] [varchar](100) NULL,[EvaGrade] [varchar](100) NULL,[y1] [varchar](4) NULL,[y2] [varchar](4) NULL,[y3] [varchar](4) NULL,[y4] [varchar](4) NULL,[y5] [varchar](4) NULL,[ForPromotion] [varchar](500) NULL,[CompanyID] [numeric](18, 0) NULL,[Group_] [varchar](2) NULL,[LevelcurrentYear] [numeric](18, 0) NULL, CONSTRAINT [PK_PRT_EvaCheck] PRIMARY KEY CLUSTERED ([EvaluationCheck_ID] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)

            sqlStr = " CREATE TABLE [PRT_Expothcompany]([ExpHis_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[CompanyHisName] [nvarchar](200) NULL,[PositionID] [numeric](18, 0) NULL,[YearS] [varchar](4) NULL,[MonthS] [date] NULL,[YearE] [varchar](4) NULL,[MonthE] [date] NULL,[MonthCount] [numeric](18, 0) NULL,[Personid] [numeric](18, 0) NULL,[txtComment] [varchar](250) NULL,[Company_ID] [numeric](18, 0) NULL, CONSTRAINT [PK_PRT_Expothcompany1] PRIMARY KEY CLUSTERED ([ExpHis_ID] ASC) ON [PRIMARY]) "
            cmdExecute(sqlStr)

            ' The primary key is the pair Experience_ID and Ord, and Ord is NOT NULL, so every row
            ' must carry an Ord value.
            sqlStr = " CREATE TABLE  [PRM_Experience]([Experience_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[CompanyID] [numeric](18, 0) NULL,[SLevelName] [varchar](10) NULL,[ELevelName] [varchar](10) NULL,[LevelFast] [numeric](18, 0) NULL,[LevelNormal] [numeric](18, 0) NULL,[Ord] [numeric](18, 0) NOT NULL, CONSTRAINT [PK_PRM_Experience] PRIMARY KEY CLUSTERED ([Experience_ID] ASC,[Ord] ASC)ON [PRIMARY]) "
            cmdExecute(sqlStr)

            sqlStr = " CREATE TABLE  [PRT_ExpKET]([ExpHisKet_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Personid] [numeric](18, 0) NULL,[Company_ID] [numeric](18, 0) NULL,[SumMonth] [numeric](18, 0) NULL,[PercentCal] [float] NULL,[MonthPercentCal] [numeric](18, 0) NULL,[YearPercentCal] [numeric](18, 0) NULL,[YearSKET] [varchar](4) NULL,[Startdate] [date] NULL,[LevelKET] [varchar](4) NULL,[Atyear] [numeric](18, 0) NULL,[Datesave] [date] NULL,[TypeLevel] [bit] NULL,[SumMonthCal] [numeric](18, 0) NULL, CONSTRAINT [PK_PRT_ExpKET] PRIMARY KEY CLUSTERED ([ExpHisKet_ID] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)

            ' Keyed by CompanyID alone, so each company has at most one row. It holds two periods,
            ' each given as a day number and a two-character month.
            sqlStr = " CREATE TABLE [PRM_SetPeriodEva]([CompanyID] [numeric](18, 0) NOT NULL,[StartDateP1] [numeric](18, 0) NULL,[StartMonthP1] [varchar](2) NULL,[EndDateP1] [numeric](18, 0) NULL,[EndMonthP1] [varchar](2) NULL,[StartDateP2] [numeric](18, 0) NULL,[StartMonthP2] [varchar](2) NULL,[EndDateP2] [numeric](18, 0) NULL,[EndMonthP2] [varchar](2) NULL, CONSTRAINT [PK_PRM_SetPeriodEva] PRIMARY KEY CLUSTERED ([CompanyID] ASC)ON [PRIMARY]) "
            cmdExecute(sqlStr)

            ' The key is PersonID plus GradeYear, not the identity column, so a person can hold
            ' only one grade row per year.
            sqlStr = " CREATE TABLE  [PRT_Gradekubota]([Gradetmp_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[Grade] [varchar](5) NULL,[GradeYear] [varchar](4) NOT NULL,[CompanyID] [numeric](18, 0) NOT NULL,[Remark] [varchar](100) NULL, CONSTRAINT [PK_PRT_Gradekubota] PRIMARY KEY CLUSTERED ([PersonID] ASC,[GradeYear] ASC) ON [PRIMARY]) "
            cmdExecute(sqlStr)

            ' Keyed by PersonID alone, so each person has at most one starting-level record.
            sqlStr = " CREATE TABLE  [PRT_LevelStart]([PersonID] [numeric](18, 0) NOT NULL,[StartYear] [varchar](4) NULL,[LevelID] [numeric](18, 0) NULL,[LevelE] [varchar](50) NULL,[Datesave] [date] NULL,[UserName] [varchar](50) NULL, CONSTRAINT [PK_PRT_LevelStart] PRIMARY KEY CLUSTERED ([PersonID] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)

            sqlStr = " CREATE TABLE [PRM_gradepromotion]([grade_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[grade] [varchar](5) NOT NULL,[Score] [float] NULL,[CompanyID] [numeric](18, 0) NULL, CONSTRAINT [PK_PRM_gradepromotion] PRIMARY KEY CLUSTERED ([grade_ID] ASC) ON [PRIMARY]) "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update255()
        If ckLase_UpdateinDataBase <= 255 Then
            sqlStr = " ALTER TABLE PRT_TimeSheet ADD ChangTypeEmp  nvarchar(1) Null  "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update254()
        If ckLase_UpdateinDataBase <= 254 Then
            ' This fills the chkdupacc column that Update253 adds. Rows already holding 0 or 1 are
            ' left as they are.
            sqlStr = " update PRT_Datapay set chkdupacc = 0 where chkdupacc is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update253()
        If ckLase_UpdateinDataBase <= 253 Then
            ' The key is Personid plus ReceiveAccount, so one person can have several receiving
            ' accounts but each account appears only once per person.
            sqlStr = " CREATE TABLE [PRM_AccountOther]([Personid] [numeric](18, 0) NOT NULL,[InitialID] [numeric](18, 0) NULL,[ReceiveNameT] [varchar](50) NULL,[ReceiveFNameT] [varchar](50) NULL,[ReceiveAccount] [varchar](20) NOT NULL, CONSTRAINT [PK_PRM_AccountOther] PRIMARY KEY CLUSTERED ([Personid] ASC,[ReceiveAccount] ASC) ON [PRIMARY] )"
            cmdExecute(sqlStr)

            ' The five-part key allows one row per person and receiving account in each pay year,
            ' month and period.
            sqlStr = " CREATE TABLE [PRT_PayAccountBank]([Acc_Payyear] [varchar](4) NOT NULL,[Acc_PayMonth] [varchar](2) NOT NULL,[Acc_PayPeriod] [varchar](2) NOT NULL,[PersonID] [nchar](10) NOT NULL,[ReceiveAccount] [varchar](20) NOT NULL,[ReceiveNameT] [varchar](50) NULL,[ReceiveFNameT] [varchar](50) NULL,[Amount] [float] NULL,[UserSave] [varchar](200) NULL,[ComSave] [varchar](200) NULL,[DateSave] [date] NULL,[InitialID] [numeric](18, 0) NULL, CONSTRAINT [PK_PRT_PayAccountBank] PRIMARY KEY CLUSTERED ([Acc_Payyear] ASC,[Acc_PayMonth] ASC,[Acc_PayPeriod] ASC,[PersonID] ASC,[ReceiveAccount] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)

            ' The eight-column key includes the payee name and account, so the same person can
            ' appear more than once in one period if those differ.
            sqlStr = " CREATE TABLE [PRT_TmpBankYMPLMT]([TmpBankYMPLMT_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PayYear] [varchar](4) NOT NULL,[PayPeriod] [varchar](2) NOT NULL,[PayMonth] [varchar](2) NOT NULL,[CompanyID] [numeric](18, 0) NOT NULL,[Personid] [numeric](18, 0) NOT NULL,[PersonCode] [varchar](50) NOT NULL,[NameAccountPay] [varchar](200) NOT NULL,[AccountPay] [varchar](20) NOT NULL,[Amount] [float] NULL,[chkOther] [varchar](1) NULL, CONSTRAINT [PK_PRT_TmpBankYMPLMT1] PRIMARY KEY CLUSTERED ([PayYear] ASC,[PayPeriod] ASC,[PayMonth] ASC,[CompanyID] ASC,[Personid] ASC,[PersonCode] ASC,[NameAccountPay] ASC,[AccountPay] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)

            ' Rows that exist when this column is added get NULL, and Update254 then turns those
            ' NULLs into 0.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  chkdupacc bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update252()
        If ckLase_UpdateinDataBase <= 252 Then
            ' Keyed by company, CMB3ID and IncomeAuto. Each row pairs a percentage with minimum
            ' and maximum amounts.
            sqlStr = " CREATE TABLE [PRT_FixRentHouse]([ID_Company] [numeric](18, 0) NOT NULL,[CMB3ID] [numeric](18, 0) NOT NULL,[IncomeAuto] [nvarchar](5) NOT NULL,[PercentCal] [float] NULL,[MinimumAmount] [float] NULL,[MaximumAmount] [float] NULL, CONSTRAINT [PK_PRT_FixRentHouse] PRIMARY KEY CLUSTERED ([ID_Company] ASC,[CMB3ID] ASC,[IncomeAuto] ASC)  ON [PRIMARY] )"
            cmdExecute(sqlStr)

            ' The identity RentHouseID is not the key. PersonID plus IncomeAuto is, so each person
            ' has one row per income item.
            sqlStr = " CREATE TABLE [PRT_TmpRentHouse]([RentHouseID] [numeric](30, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](30, 0) NOT NULL,[IncomeAuto] [nvarchar](50) NOT NULL,[DateSave] [smalldatetime] NOT NULL,[AmountMoney] [float] NULL,[Period1] [bit] NULL,[Period2] [bit] NULL,[Period3] [bit] NULL,[Period4] [bit] NULL,[Period5] [bit] NULL,[DateStart] [smalldatetime] NULL,[DateEnd] [smalldatetime] NULL,[PeriodMax] [int] NULL,[PeriodTotal] [int] NULL,[StatusS] [bit] NULL,CONSTRAINT [PK_PRT_TmpRentHouse] PRIMARY KEY CLUSTERED ([PersonID] ASC,[IncomeAuto] ASC)  ON [PRIMARY] )"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update251()
        If ckLase_UpdateinDataBase <= 251 Then
            ' The key covers the person plus both the start and end year, month and period, so the
            ' same person can hold several ranges.
            sqlStr = " CREATE TABLE [PRT_Receive5Per]([PersonID] [numeric](18, 0) NOT NULL,[PayYearS] [nvarchar](4) NOT NULL,[PayMonthS] [nvarchar](2) NOT NULL,[PayPeriodS] [nvarchar](2) NOT NULL,[PayYearE] [nvarchar](4) NOT NULL,[PayMonthE] [nvarchar](2) NOT NULL,[PayPeriodE] [nvarchar](2) NOT NULL,[Amount5Per] [float] NULL,[StatusT] [bit] NULL,[Remark] [varchar](250) NULL,[Usersave] [varchar](250) NULL,[AmountYear] [nvarchar](4) NULL,[AmountMonth] [nvarchar](2) NULL,[AmountPeriod] [nvarchar](2) NULL, CONSTRAINT [PK_PRT_Receive5Per] PRIMARY KEY CLUSTERED ([PersonID] ASC,[PayYearS] ASC,[PayMonthS] ASC,[PayPeriodS] ASC,[PayYearE] ASC,[PayMonthE] ASC,[PayPeriodE] ASC)  ON [PRIMARY] )"
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update250()
        ' Both conditions must hold, so databases for other ChkCust values never get this report
        ' row, whatever their level.
        If ckLase_UpdateinDataBase <= 250 And ChkCust = "stdcan" Then
            sql = "select * from  ADM_Report where Report_Prog = 'PR' and  Report_Code= '065' "
            Try
                ' The same guarded clear as in Update257, for the "ADM_Report" table of the shared
                ' DataSet.
                ds.Tables("ADM_Report").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ADM_Report")
            ' The report row PR/065 is added through insertReportCyber only when the lookup found
            ' none, so running the step again does not duplicate it.
            If ds.Tables("ADM_Report").Rows.Count = 0 Then
                insertReportCyber("PR", "065", "รายงานสลิปภาษาอื่นๆ", "Slip other language", "391", 65)
            End If
        End If
    End Sub
    Private Sub Update249()
        If ckLase_UpdateinDataBase <= 249 Then
            ' Adds the nullable bit column Per5 to PR_configincome. Existing rows get NULL.
            sqlStr = " ALTER TABLE PR_configincome ADD  Per5 bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update248()
        If ckLase_UpdateinDataBase <= 248 Then
            sqlStr = " CREATE TABLE [PRM_CostAccountCode]([CostAccID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[CmbColID] [numeric](18, 0) NOT NULL,[CmbID] [numeric](18, 0) NOT NULL,[CmbColCode] [varchar](300) NULL,[CmbCode] [varchar](300) NULL,[CostAccCode] [varchar](50) NULL,[Description] [varchar](300) NULL,[ID_Company] [numeric](18, 0) NULL, CONSTRAINT [PK_PRM_CostAccountCode] PRIMARY KEY CLUSTERED ([CostAccID] ASC)  ON [PRIMARY] )"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update247()
        If ckLase_UpdateinDataBase <= 247 Then
            ' This fills the Health column that Update246 adds. Existing non-null amounts are
            ' kept.
            sqlStr = " update PRT_Datapay set Health = 0 where Health is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update246()
        If ckLase_UpdateinDataBase <= 246 Then
            ' Health is added to PRT_Datapay and both temporary tax tables, so the same value can
            ' be carried through them.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  Health float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Health float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Health float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update245()
        If ckLase_UpdateinDataBase <= 245 Then
            ' This sets NULL to 0 in the ANC and Confined columns that Update244 creates. The step
            ' depends on those columns already existing.
            sqlStr = " update PRT_Datapay set ANC = 0 where ANC is null  "
            cmdExecute(sqlStr)
            sqlStr = " update PRT_Datapay set Confined = 0 where Confined is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update244()
        If ckLase_UpdateinDataBase <= 244 Then
            ' ANC and Confined are each added to the same three tables, PRT_Datapay, PRT_TmpTax
            ' and PRT_TmpTax91, as float(53) NULL.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  ANC float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD ANC float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD ANC float(53) NULL "
            cmdExecute(sqlStr)


            sqlStr = " ALTER TABLE PRT_Datapay ADD  Confined float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Confined float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Confined float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update243()
        If ckLase_UpdateinDataBase <= 243 Then

            ' Each statement sets one PRT_Compensate column to float and allows NULL. SQL Server
            ' converts the values already stored in that column.
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G1  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G2  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G31  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G32  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G33  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G34  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G35  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G4  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G5  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G6  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G7  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G8  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  G9  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH1  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH2  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH31  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH32  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH33  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH4  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH5  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH6  float   NULL"
            cmdExecute(sqlStr)

            ' This block sets KH1 through KH7 to float NULL, including KH3 and KH7, which the
            ' block above does not list.
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH1  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH2  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH3  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH4  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH5  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH6  float   NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_Compensate  ALTER COLUMN  KH7  float   NULL"
            cmdExecute(sqlStr)


        End If
    End Sub
    Private Sub Update242()
    End Sub

    Private Sub Update241()
        If ckLase_UpdateinDataBase <= 241 Then
            ' This fills the PromppayTel bit column that Update240 creates, so rows that were NULL
            ' read as 0.
            sqlStr = " update PRT_Datapay set PromppayTel = 0 where PromppayTel is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update240()
        If ckLase_UpdateinDataBase <= 240 Then
            ' The column starts as nullable, and existing rows hold NULL until Update241 sets them
            ' to 0.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  PromppayTel bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update239()
        If ckLase_UpdateinDataBase <= 239 Then
            '  รายการที่ 239 : PRM_taxtype ปรับฟิลด์ taxtypeNameE
            sqlStr = " update PRM_taxtype set taxtypeNameE = 'Average tax rate' where taxtypeID ='A'"
            cmdExecute(sqlStr)

            sqlStr = " update PRM_taxtype set taxtypeNameE = 'Cumulative tax' where taxtypeID ='C'"
            cmdExecute(sqlStr)

            sqlStr = " update PRM_taxtype set taxtypeNameE = 'Percent tax rate' where taxtypeID ='P'"
            cmdExecute(sqlStr)

            sqlStr = " update PRM_taxtype set taxtypeNameE = 'Fixed tax rate' where taxtypeID ='V'"
            cmdExecute(sqlStr)


            sqlStr = " update PRM_taxtype set taxtypeNameE = 'Withholding Tax' where taxtypeID ='X'"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update238()
        If ckLase_UpdateinDataBase <= 238 Then
            '  รายการที่ 238 : PRT_TmpSlip3_AllLang เพิ่มเลขที่บัญชี
            sqlStr = " ALTER TABLE PRT_TmpSlip3_AllLang ADD  AccountNO [varchar](20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update237()
        If ckLase_UpdateinDataBase <= 237 Then
            ' Adds the nullable bit column SPR to PR_ConfigIncomeRound. Rows already present get
            ' NULL, and no backfill follows in this step.
            sqlStr = " ALTER TABLE PR_ConfigIncomeRound ADD  SPR bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

End Module
