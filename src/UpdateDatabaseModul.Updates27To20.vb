' These routines hold numbered schema and data migration steps for a SQL Server payroll database,
' and each one runs only while ckLase_UpdateinDataBase is at or below its own number. Because the
' guard is "<=", a database recorded at level 22 passes the checks of Update22 through Update27,
' so every later step that gets called also runs. Each statement is built in the shared
' module-level sqlStr, or passed inline, and sent to cmdExecute one at a time. Update27 also reads
' company rows through daDB into dsDB. None of these routines changes ckLase_UpdateinDataBase
' itself.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Public Module UpdateDatabaseModul


#Region "UpdateDatabase"

    ''' <summary>
    ''' Turns PRM_BranchSSF from one shared branch list into a separate copy per company, keyed by
    ''' branch and company.
    ''' </summary>
    Private Sub Update27()
        If ckLase_UpdateinDataBase <= 27 Then
            ' The old key has to go first because the copies made below repeat each BranchSSFID
            ' once per company, and that would break a key on BranchSSFID alone.
            sqlStr = " ALTER TABLE PRM_BranchSSF DROP CONSTRAINT pk_PRM_BranchSSF "
            cmdExecute(sqlStr)
            ' The column is added as nullable because existing rows have no value for it yet, and
            ' adding it as NOT NULL without a default would be rejected on a table that already
            ' has rows.
            sqlStr = " ALTER TABLE PRM_BranchSSF   ADD CompanyID  numeric   NULL"
            cmdExecute(sqlStr)
            ' Marks every existing row as company 0, the template set that the loop copies. This
            ' has to happen before the next statement, since the NOT NULL change fails while any
            ' null remains.
            sqlStr = "Update PRM_BranchSSF Set CompanyID = 0 where CompanyID is null  "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRM_BranchSSF   Alter Column  CompanyID  numeric  Not  NULL"
            cmdExecute(sqlStr)

            'For Copy Data To New Company 
            sqlStr = " Select * from Com_Company "
            ' Loads every company row into table "DB" of dsDB, which the loop uses to create one
            ' branch set per company.
            daDB.GetDataset(dsDB, sqlStr, "DB")

            ' For example, 3 template branches and companies with ID_Company 1 and 2 give 6
            ' inserted rows. If Com_Company is empty, nothing is inserted, and the delete below
            ' leaves PRM_BranchSSF empty.
            For Each drDB In dsDB.Tables("DB").Rows
                ' The company ID is concatenated into the SELECT as a literal. Only rows with
                ' CompanyID = 0 are read, so copies made in earlier passes, which carry their
                ' company's ID, are not copied again.
                sqlStr = " INSERT INTO PRM_BranchSSF                       (BranchSSFID, BranchSSFNameT, BranchSSFNameE, BranchSSFAdd, ZipCode, Tel, Fax, BranchSSFSoi, BranchSSFStreet, BranchSSFDistrict,                       BranchSSFAmphur, BranchSSFProv, CompanyID)" _
                 & "SELECT     BranchSSFID, BranchSSFNameT, BranchSSFNameE, BranchSSFAdd, ZipCode, Tel, Fax, BranchSSFSoi, BranchSSFStreet, BranchSSFDistrict," _
                 & "                       BranchSSFAmphur, BranchSSFProv, " & drDB("ID_Company") & "  AS CompanyID            FROM PRM_BranchSSF  WHERE(CompanyID  = 0)"
                cmdExecute(sqlStr)
            Next
            ' Removes the company-0 templates once every company has its own copy.
            sqlStr = "Delete From PRM_BranchSSF Where CompanyID =0  "
            cmdExecute(sqlStr)
            ' The new key is named pk_BranchSSFID, not the dropped pk_PRM_BranchSSF, so any later
            ' statement that drops or changes this key must use the new name.
            sqlStr = "ALTER TABLE PRM_BranchSSF ADD CONSTRAINT pk_BranchSSFID PRIMARY KEY (BranchSSFID, CompanyID)"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates a view that totals PRT_TimeSheet per PersonID, TSYear, TSMonth and TSPeriod.
    ''' </summary>
    Private Sub Update26()
        If ckLase_UpdateinDataBase <= 26 Then
            ' Each source column is summed under its own name. WORK is SUM(WorkD)*60 + SUM(WorkH)
            ' + SUM(WorkM)/60, and the division follows SQL Server's rules for the column types,
            ' so with integer columns 30/60 gives 0. OT1 to OT5 turn hours into minutes: OT1H = 2
            ' and OT1M = 30 give 2*60 + 30 = 150.
            sqlStr = " CREATE VIEW vWTimeSheetSunif AS SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday," _
                & "                       SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM)" _
                & "                       AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM)" _
                & "                       AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB)" _
                & "                       AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M," _
                & "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H," _
                & "                       SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B," _
                & "                       SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M," _
                & "                       SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H)" _
                & "                       AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M," _
                & "                       SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H)" _
                & "                       AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B)" _
                & "                       AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M)" _
                & "                       AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN," _
                & "                       SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT," _
                & "                       SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H," _
                & "                       SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B)" _
                & "                       AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM," _
                & "                       SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " _
                & "          AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B," _
                & "                       SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B," _
                & "                       SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " _
                & " (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) *60 )+ (SUM(OT1M) ) AS OT1, (SUM(OT2H)*60) + (SUM(OT2M)) AS OT2,  " _
                & " (SUM(OT3H) *60) + (SUM(OT3M) ) AS OT3, (SUM(OT4H) *60) + (SUM(OT4M) ) AS OT4, (SUM(OT5H) *60) + (SUM(OT5M) ) AS OT5, PersonID, TSYear, TSMonth, " _
                & "                    TSPeriod   FROM         dbo.PRT_TimeSheet GROUP BY PersonID, TSYear, TSMonth, TSPeriod  "
            ' CREATE VIEW has to be the only statement in its batch, so it is sent in a call of
            ' its own.
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds PRT_TmpSummaryPayment, so any rows it held are lost.
    ''' </summary>
    Private Sub Update25()
        If ckLase_UpdateinDataBase <= 25 Then

            ' The table must exist for this DROP to succeed. What happens when it does not depends
            ' on cmdExecute.
            sqlStr = " Drop Table PRT_TmpSummaryPayment"
            cmdExecute(sqlStr)

            ' The six-column key allows one row per person, company, year, month, period and
            ' ComName. PersonID here is nvarchar, while the other tables in these updates store
            ' PersonID as numeric.
            sqlStr = " CREATE TABLE [PRT_TmpSummaryPayment] (" _
                    & "	[PersonID] [nvarchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[CompanyID] [numeric](18, 0) NOT NULL ," _
                    & "	[IncTax] [float] NULL ," _
                    & "	[Tax] [float] NULL ," _
                    & "	[SSF] [float] NULL ," _
                    & "	[PF] [float] NULL ," _
                    & "	[TaxCom] [float] NULL ," _
                    & "	[CPS] [float] NULL ," _
                    & "	[CPSTax] [float] NULL ," _
                    & "	[SSFCom] [float] NULL ," _
                    & "	[PFCom] [float] NULL ," _
                    & "	[PCode] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[PName] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[PCompany] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[PYear] [varchar] (5) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[PMonth] [varchar] (5) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[PPeriod] [varchar] (5) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[ComName] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[NoTawi50] [bit] NULL ," _
                    & "	[Chk] [bit] NULL ," _
                    & "	CONSTRAINT [PK_PRT_TmpSummaryPayment] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "		[PersonID]," _
                    & "		[CompanyID]," _
                    & "		[PYear]," _
                    & "		[PMonth]," _
                    & "		[PPeriod]," _
                    & "            [ComName]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Adds a shop master table plus tables for a transfer scratch area, employee guarantees and
    ''' lost goods, each with a child table of scheduled payments.
    ''' </summary>
    Private Sub Update24()
        If ckLase_UpdateinDataBase <= 24 Then
            ' ShopID is an identity value. WFP_LossGoods.ShopID refers to it, but no foreign key
            ' is declared.
            sqlStr = " CREATE TABLE [WFM_Shop] (" _
                    & "	[ShopID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," _
                    & "	[ShopCode] [varchar] (50) COLLATE Thai_CI_AS NULL ," _
                    & "	[ShopName] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	CONSTRAINT [PK_WFM_Shop] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "            [ShopID]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' Keyed on PersonID alone, so this table can hold only one Amount row per person.
            sqlStr = " CREATE TABLE [PRT_TmpTransferInDe] (" _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[Amount] [float] NULL ," _
                    & "	[ComName] [varchar] (50) COLLATE Thai_CI_AS NULL ," _
                    & "	CONSTRAINT [PK_PRT_TmpTransferInDe] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "            [PersonID]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' GuaranteeID is generated but is not the key. The key is (PersonID, DeductDate), so a
            ' second guarantee for the same person on the same deduction date is rejected.
            sqlStr = " CREATE TABLE [WFP_GuaranteeEmp] (" _
                    & "	[GuaranteeID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[PersonDetail] [varchar] (500) COLLATE Thai_CI_AS NULL ," _
                    & "	[GAmount] [float] NULL ," _
                    & "	[PayType] [varchar] (1) COLLATE Thai_CI_AS NULL ," _
                    & "	[PayPeriod] [int] NULL ," _
                    & "	[PayAmount] [float] NULL ," _
                    & "	[DeductDate] [datetime] NOT NULL ," _
                    & "	[GMemo] [varchar] (1000) COLLATE Thai_CI_AS NULL ," _
                    & "	[PayPeriodM] [int] NULL ," _
                    & "	[ToBank] [bit] NULL ," _
                    & "	[Bankname] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[BranchBank] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[BankDate] [datetime] NULL ," _
                    & "	[Accno] [varchar] (20) COLLATE Thai_CI_AS NULL ," _
                    & "	[PayBack] [bit] NULL ," _
                    & "	[PayBackDate] [datetime] NULL ," _
                    & "	CONSTRAINT [PK_WFP_GuaranteeEmp] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "		[PersonID]," _
                    & "        [DeductDate]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)

            ' Rows link to their header through GuaranteeID, with no foreign key, so the database
            ' does not stop orphan detail rows. Ord and PayStatus are free columns for ordering
            ' and state.
            sqlStr = " CREATE TABLE [WFP_GuaranteeEmpDetail] (" _
                    & "	[GuaranteeDetailID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," _
                    & "	[GuaranteeID] [numeric](18, 0) NULL ," _
                    & "	[PayDate] [datetime] NULL ," _
                    & "	[PayAmountDetail] [float] NULL ," _
                    & "	[PayStatus] [varchar] (1) COLLATE Thai_CI_AS NULL ," _
                    & "	[Ord] [int] NULL ," _
                    & "	CONSTRAINT [PK_WFP_GuaranteeEmpDetail] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "            [GuaranteeDetailID]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)

            ' Keyed on (PersonID, INV): each person can have one lost-goods record per INV value,
            ' and INV is required.
            sqlStr = " CREATE TABLE [WFP_LossGoods] (" _
                    & "	[LossGoodsID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[PersonDetail] [varchar] (500) COLLATE Thai_CI_AS NULL ," _
                    & "	[ShopID] [numeric](18, 0) NULL ," _
                    & "	[INV] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[ProveDate] [datetime] NULL ," _
                    & "	[LossAmount] [float] NULL ," _
                    & "	[PayType] [varchar] (1) COLLATE Thai_CI_AS NULL ," _
                    & "	[PayPeriod] [int] NULL ," _
                    & "	[PayAmount] [float] NULL ," _
                    & "	[DeductDate] [datetime] NULL ," _
                    & "	[LossMemo] [varchar] (1000) COLLATE Thai_CI_AS NULL ," _
                    & "	[PayPeriodM] [int] NULL ," _
                    & "	CONSTRAINT [PK_WFP_LossGoods] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "		[PersonID]," _
                    & "            [INV]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)

            ' The link column is spelled LossGoodID, not LossGoodsID as in the header table, so
            ' joins must use this exact name.
            sqlStr = " CREATE TABLE [WFP_LossGoodsDetail] (" _
                    & "	[LossGoodsDetailID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL , " _
                    & "	[LossGoodID] [numeric](18, 0) NULL ," _
                    & "	[PayDate] [datetime] NULL ," _
                    & "	[PayAmountDetail] [float] NULL ," _
                    & "	[PayStatus] [varchar] (1) COLLATE Thai_CI_AS NULL ," _
                    & "	[Ord] [int] NULL ," _
                    & "	CONSTRAINT [PK_WFP_LossGoodsDetail] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "            [LossGoodsDetailID] " _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Sets up dormitory and transport data: a calculation table, configuration columns, a seeded
    ''' code list and one assignment row per person.
    ''' </summary>
    Private Sub Update23()
        If ckLase_UpdateinDataBase <= 23 Then
            ' One computed row per person and per PP/MM/YY combination. All three are stored as
            ' varchar.
            sqlStr = " CREATE TABLE [PRT_DormitoryCal] (" _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[PP] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[MM] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[YY] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[DAmount] [float] NULL ," _
                    & "	[DRate] [float] NULL ," _
                    & "	[DPay] [float] NULL ," _
                    & "	CONSTRAINT [PK_PRT_DormitoryCal] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "		[PersonID]," _
                    & "		[PP]," _
                    & "		[MM]," _
                    & "            [YY]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
            ' The three configuration columns are added as nullable and are not filled here, so
            ' existing PR_ConfigPayroll rows read null until something sets them.
            cmdExecute("ALTER TABLE PR_ConfigPayroll ADD DormitoryDec Varchar(5)  NULL")
            cmdExecute("ALTER TABLE PR_ConfigPayroll ADD DormitoryRate float  NULL")
            cmdExecute("ALTER TABLE PR_ConfigPayroll ADD Dormitory Varchar(5)  NULL")
            ' DCode is the only key, so the seed inserts below fail if their codes already exist.
            sqlStr = " CREATE TABLE [PRM_Dormitory] (" _
                    & "	[DCode] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[DName] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[DType] [varchar] (2) COLLATE Thai_CI_AS NULL ," _
                    & "	CONSTRAINT [PK_PRM_Dormitory] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "        [DCode]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY] "
            cmdExecute(sqlStr)
            ' Seeds four codes: DD and DC with DType 'D', and TD and TC with DType 'T'. This type
            ' value separates the two groups of codes.
            cmdExecute(" Insert into PRM_Dormitory (DCode, DName, DType) values ('DD' , 'หอพักนอกบริษัท' , 'D') ")
            cmdExecute(" Insert into PRM_Dormitory (DCode, DName, DType) values ('DC' , 'หอพักบริษัท' , 'D') ")
            cmdExecute(" Insert into PRM_Dormitory (DCode, DName, DType) values ('TD' , 'เดินทางมาเอง' , 'T') ")
            cmdExecute(" Insert into PRM_Dormitory (DCode, DName, DType) values ('TC' , 'มาสายรถ' , 'T') ")
            ' Keyed on PersonID alone, so each person has at most one dormitory and transport
            ' record. The stored codes are not tied to PRM_Dormitory by a foreign key.
            sqlStr = "CREATE TABLE [PRT_Dormitory] (" _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[DateIn] [datetime] NULL ," _
                    & "	[DateOut] [datetime] NULL ," _
                    & "	[TmpName] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[TypeDormitory] [bit] NULL ," _
                    & "	[DormitoryNo] [varchar] (10) COLLATE Thai_CI_AS NULL ," _
                    & "	[Dormitory] [varchar] (10) COLLATE Thai_CI_AS NULL ," _
                    & "	[DormitoryName] [varchar] (100) COLLATE Thai_CI_AS NULL ," _
                    & "	[Transport] [varchar] (10) COLLATE Thai_CI_AS NULL ," _
                    & "	[TransportNo] [varchar] (50) COLLATE Thai_CI_AS NULL ," _
                    & "	[MMemo] [varchar] (500) COLLATE Thai_CI_AS NULL ," _
                    & "	[TmpPersonCode] [varchar] (50) COLLATE Thai_CI_AS NULL ," _
                    & "	CONSTRAINT [PK_PRT_Dormitory] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "            [PersonID]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' The guarded block is empty, so level 22 makes no schema change.
    ''' </summary>
    Private Sub Update22()
        If ckLase_UpdateinDataBase <= 22 Then

        End If
    End Sub

    ''' <summary>
    ''' Adds the MonthAmountFix setting and gives it a value on existing rows.
    ''' </summary>
    Private Sub Update21()
        If ckLase_UpdateinDataBase <= 21 Then

            cmdExecute("ALTER TABLE PR_ConfigPayroll ADD MonthAmountFix Varchar(2)  NULL")
            ' This is sent in its own call after the ALTER. SQL Server rejects a reference to a
            ' column added earlier in the same batch, so the two statements cannot share one
            ' batch. Only null rows are set to 'N', and the column stays nullable.
            cmdExecute("Update PR_ConfigPayroll set MonthAmountFix = 'N' where MonthAmountFix is null ")
        End If
    End Sub

    ''' <summary>
    ''' Creates the guarantee payback table, keyed on (PersonID, Loan_Code), so each person has one
    ''' row per loan code.
    ''' </summary>
    Private Sub Update20()
        If ckLase_UpdateinDataBase <= 20 Then
            ' NOT FOR REPLICATION on the identity lets replication agents insert rows with their
            ' own PaybackID values instead of new ones. PaybackID itself is not part of the key.
            sqlStr = " CREATE TABLE [WFP_PaybackGuarantee] (" _
                    & "	[PaybackID] [numeric](18, 0) IDENTITY (1, 1) NOT FOR REPLICATION  NOT NULL ," _
                    & "	[PersonID] [numeric](18, 0) NOT NULL ," _
                    & "	[PaybackDate] [datetime] NULL ," _
                    & "	[PaybackAmount] [float] NULL ," _
                    & "	[Loan_Code] [varchar] (10) COLLATE Thai_CI_AS NOT NULL ," _
                    & "	[TmpPaybackAmount] [float] NULL ," _
                    & "	CONSTRAINT [PK_WFP_PaybackGuarantee] PRIMARY KEY  CLUSTERED " _
                    & "	(" _
                    & "		[PersonID]," _
                    & "        [Loan_Code]" _
                    & "	)  ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub


#End Region


End Module
