-- Base schema of the payroll database (Microsoft SQL Server, T-SQL).
-- The tables the program reads and writes but never creates itself; its own UpdateDatabase step
-- (src/UpdateDatabaseModul*.vb) adds the columns and tables it creates. The columns and their
-- types follow the program's SQL and code: names as the code spells them, IDs numeric(18, 0),
-- amounts float, flags bit, periods varchar, names nvarchar, and varbinary(max) for what the
-- program writes through EncryptByPassPhrase. Every table has a key so that
-- SqlCommandBuilder can write it back.
-- The SQL Server stand-in (stubs/SqlServer) creates every new database from this script.
--
-- Seeded rows (what logging in needs, and what company 001's payroll reads that no screen of this
-- source makes; the columns of these rows that an update step would add are in the CREATE TABLEs):
--   ADM_User       ID_User 1, UserName 'admin', Pwd 'admin' (the login compares Pwd; Pwd2 stays empty)
--   COM_Company    ID_Company 1, Company_Code '001', SetupPR '' (no customer variant)
--   ADM_ckCompany  user 1 linked to company 1
--   ADM_tblLabel   the labels of the six organisation levels PNM_Cmb1 to PNM_Cmb6, which the start
--                  reads (App.GetLabelName needs all six)
--   PR_ConfigPayroll, PR_configcompany, PR_ConfigReduce, PR_ConfigTax, PR_ConfigProvidentFund,
--   PR_ConfigRound, PR_ConfigIncome (items A0-A22, E1-E8, 301, 302), PR_ConfigSetPeriod (2026, 2027)
--                  company 001's payroll settings (see the comments at the rows)
--   PRM_PayType, PNM_EmpType, PNM_Cmb1-6, PNM_Initial, PNM_Marital, PNM_Sex, PRM_TaxType, PNM_Position,
--   PRM_BankName, PRM_BranchSSF  one entry of each list (three of the pay types the screens offer; the
--                  title with Status 1, single and married, the five tax types A, C, P, V and X)
--   PRM_WorkSpouse, PRM_SpouseTaxType  the spouse's work Y, N, - and the spouse's tax type S, C, -
--   ADM_CkProgram  the admin's salary right ZVSA
--   TAM_SETUPCompany  company 001's time-attendance setup (the payment export joins it)
-- The flag and code columns of an employee that the employee screens bind (PNT_Person, PNT_PersonDetail,
-- PRT_DataPay) default to the values the program's own update gives empty ones (UpdateDatabaseModul.Updates1012To1998And349To347.vb,
-- Update1015 and Update1016): flags 0, pay by bank 'B', withholding tax 'X', spouse '-', tax branch
-- '0000' (the head office that the update step records in PRM_BranchTax), bank 1, single (MaritalID 1);
-- tax mode 'P' and company fund 'N' (not by work age: what the screens take any other value for), OT
-- rate 6 '0'; a person is male (SexID 1), Thai (ChkNation 0), not deleted (ChkDeletePerson 1).
--
-- dbo.date1 and dbo.date2 below are the program's database functions. The stand-in skips the
-- CREATE FUNCTION batches and has both as built-in SQLite functions of the same behaviour
-- (stubs/SqlServer/Functions.vb).
GO

CREATE TABLE [dbo].[ADM_ckCompany] (
    [ID_Company] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckCompany] PRIMARY KEY ([ID_User], [ID_Company])
)
GO

CREATE TABLE [dbo].[ADM_ckMenu] (
    [CkView] bit NULL,
    [ID_Menu] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckMenu] PRIMARY KEY ([ID_User], [ID_Menu])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb1] (
    [ckPNM_Cmb1ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb1ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb1] PRIMARY KEY ([ckPNM_Cmb1ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb2] (
    [ckPNM_Cmb2ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb2ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb2] PRIMARY KEY ([ckPNM_Cmb2ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb3] (
    [ckPNM_Cmb3ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb3ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb3] PRIMARY KEY ([ckPNM_Cmb3ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb4] (
    [ckPNM_Cmb4ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb4ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb4] PRIMARY KEY ([ckPNM_Cmb4ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb5] (
    [ckPNM_Cmb5ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb5ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb5] PRIMARY KEY ([ckPNM_Cmb5ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Cmb6] (
    [ckPNM_Cmb6ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [cmb6ID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Cmb6] PRIMARY KEY ([ckPNM_Cmb6ID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_EmpType] (
    [ckPNM_EmpTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [EmpTypeID] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_EmpType] PRIMARY KEY ([ckPNM_EmpTypeID])
)
GO

CREATE TABLE [dbo].[ADM_ckPNM_Level] (
    [ckPNM_LevelID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_User] numeric(18,0) NULL,
    [LevelID] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_ckPNM_Level] PRIMARY KEY ([ckPNM_LevelID])
)
GO

CREATE TABLE [dbo].[ADM_CkProgram] (
    [ProCode] nvarchar(255) NULL,
    [UserID] numeric(18,0) NULL,
    CONSTRAINT [PK_ADM_CkProgram] PRIMARY KEY ([UserID], [ProCode])
)
GO

CREATE TABLE [dbo].[ADM_ckReport] (
    [ckReportID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Export_Report] nvarchar(255) NULL,
    [ID_Report] numeric(18,0) NULL,
    [ID_User] numeric(18,0) NULL,
    [Print_Report] nvarchar(255) NULL,
    [View_Report] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_ckReport] PRIMARY KEY ([ckReportID])
)
GO

CREATE TABLE [dbo].[ADM_GroupUser] (
    [ID_GroupUser] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [groupname] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_GroupUser] PRIMARY KEY ([ID_GroupUser])
)
GO

CREATE TABLE [dbo].[ADM_Menu] (
    [ID_Menu] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [FormName] varchar(50) NULL,
    [Menu_Code] varchar(10) NULL,
    [Menu_NameE] varchar(200) NULL,
    [Menu_NameT] varchar(200) NULL,
    [Menu_Prog] varchar(3) NULL,
    [Ord] int NULL,
    CONSTRAINT [PK_ADM_Menu] PRIMARY KEY ([ID_Menu])
)
GO

CREATE TABLE [dbo].[ADM_Program] (
    [ProCode] nvarchar(255) NULL,
    [ProName] nvarchar(255) NULL,
    [ProName_E] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_Program] PRIMARY KEY ([ProCode])
)
GO

CREATE TABLE [dbo].[ADM_Report] (
    [ID_Report] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [FormName] varchar(50) NULL,
    [Ord] int NULL,
    [Report_Code] varchar(20) NULL,
    [Report_NameE] nvarchar(255) NULL,
    [Report_NameT] nvarchar(255) NULL,
    [Report_Prog] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_Report] PRIMARY KEY ([ID_Report])
)
GO

CREATE TABLE [dbo].[ADM_Report_Eco] (
    [Report_EcoID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [FormName] varchar(50) NULL,
    [Ord] int NULL,
    [Report_Code] varchar(20) NULL,
    [Report_NameE] nvarchar(255) NULL,
    [Report_NameT] nvarchar(255) NULL,
    [Report_Prog] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_Report_Eco] PRIMARY KEY ([Report_EcoID])
)
GO

CREATE TABLE [dbo].[ADM_tblLabel] (
    [ID] int NULL,
    [tblLabelE] nvarchar(255) NULL,
    [tblLabelT] nvarchar(255) NULL,
    [tblName] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_tblLabel] PRIMARY KEY ([tblName])
)
GO

CREATE TABLE [dbo].[ADM_User] (
    [ID_User] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_GroupUser] numeric(18,0) NULL,
    [Pwd] varchar(50) NULL,
    [Pwd2] varchar(1000) NULL,
    [UserName] varchar(50) NULL,
    [WH_Person] nvarchar(max) NULL,
    CONSTRAINT [PK_ADM_User] PRIMARY KEY ([ID_User])
)
GO

CREATE TABLE [dbo].[ADM_UserPws] (
    [UserPwsID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_User] numeric(18,0) NULL,
    [PersonID] numeric(18,0) NULL,
    [Pws] varchar(50) NULL,
    [User2PWD] nvarchar(255) NULL,
    CONSTRAINT [PK_ADM_UserPws] PRIMARY KEY ([UserPwsID])
)
GO

CREATE TABLE [dbo].[BRITETO_Allocate_Cost] (
    [Allocate_CostID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayYear] varchar(4) NULL,
    [PersonID] numeric(18,0) NULL,
    [ProJectID] numeric(30,0) NULL,
    CONSTRAINT [PK_BRITETO_Allocate_Cost] PRIMARY KEY ([Allocate_CostID])
)
GO

CREATE TABLE [dbo].[BRITETO_Allocate_Report] (
    [Allocate_ReportID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayYear] varchar(4) NULL,
    [PersonID] numeric(18,0) NULL,
    [ProJectID] numeric(30,0) NULL,
    CONSTRAINT [PK_BRITETO_Allocate_Report] PRIMARY KEY ([Allocate_ReportID])
)
GO

CREATE TABLE [dbo].[COM_Company] (
    [ID_Company] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BankEdit] nvarchar(255) NULL,
    [BankPath] nvarchar(255) NULL,
    [BankShow] nvarchar(255) NULL,
    [Company_Add] nvarchar(255) NULL,
    [Company_Amphur] nvarchar(255) NULL,
    [Company_Code] nvarchar(255) NULL,
    [Company_District] nvarchar(255) NULL,
    [Company_NameE] nvarchar(255) NULL,
    [Company_NameT] nvarchar(255) NULL,
    [Company_PostalCode] nvarchar(255) NULL,
    [Company_Province] nvarchar(255) NULL,
    [Company_Soi] nvarchar(255) NULL,
    [Company_Stree] nvarchar(255) NULL,
    [SetupPR] varchar(50) NULL,
    CONSTRAINT [PK_COM_Company] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[ConFigMicroTime] (
    [CKKey] nvarchar(255) NULL,
    [CKUSB] nvarchar(255) NULL,
    [DateTime_] datetime NULL,
    [DB_Status] nvarchar(255) NULL,
    [NowTime] datetime NULL,
    [Server_Status] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[EN_SlipUser] (
    [AccountNO] varchar(20) NULL,
    [ActiveDirectoryPath] nvarchar(255) NULL,
    [BankName] varchar(10) NULL,
    [BankNameE] varchar(100) NULL,
    [BankNameT] varchar(100) NULL,
    [BirthDate] datetime NULL,
    [ChildNOStudy] float NULL,
    [ChildStudy] float NULL,
    [ChkDeletePerson] bit NULL,
    [ChkNation] bit NULL,
    [CMD1_E] nvarchar(255) NULL,
    [CMD1_T] nvarchar(255) NULL,
    [CMD2_E] nvarchar(255) NULL,
    [CMD2_T] nvarchar(255) NULL,
    [CMD3_E] nvarchar(255) NULL,
    [CMD3_T] nvarchar(255) NULL,
    [CMD4_E] nvarchar(255) NULL,
    [CMD4_T] nvarchar(255) NULL,
    [CMD5_E] nvarchar(255) NULL,
    [CMD5_T] nvarchar(255) NULL,
    [CMD6_E] nvarchar(255) NULL,
    [CMD6_T] nvarchar(255) NULL,
    [Company_Code] nvarchar(255) NULL,
    [CompanyAddressT] nvarchar(255) NULL,
    [CompanyID] numeric(18,0) NULL,
    [CompanyNameE] nvarchar(255) NULL,
    [CompanyNameT] nvarchar(255) NULL,
    [CurrentAddress] nvarchar(255) NULL,
    [CurrentAmphurT] nvarchar(255) NULL,
    [CurrentBuilding] nvarchar(255) NULL,
    [CurrentDistrictT] nvarchar(255) NULL,
    [CurrentPostID] numeric(18,0) NULL,
    [CurrentProvinceT] nvarchar(255) NULL,
    [CurrentRoad] nvarchar(255) NULL,
    [CurrentSoi] nvarchar(255) NULL,
    [CurrentTel] nvarchar(255) NULL,
    [Email] nvarchar(255) NULL,
    [EmpTypeNameE] nvarchar(255) NULL,
    [EmpTypeNameT] nvarchar(255) NULL,
    [EntityID] varchar(20) NULL,
    [FatherIden] varchar(20) NULL,
    [ID_GroupUser] numeric(18,0) NULL,
    [IdenNStu1] varchar(20) NULL,
    [IdenNStu2] varchar(20) NULL,
    [IdenNStu3] varchar(20) NULL,
    [IdenStu1] varchar(20) NULL,
    [IdenStu2] varchar(20) NULL,
    [IdenStu3] varchar(20) NULL,
    [IdentityID] varchar(50) NULL,
    [MaritalID] numeric(18,0) NULL,
    [MateBirth] datetime NULL,
    [MateFname] nvarchar(255) NULL,
    [MateIdentity] varchar(20) NULL,
    [MateInitial] nvarchar(50) NULL,
    [MateLname] nvarchar(255) NULL,
    [MotherIden] varchar(20) NULL,
    [NameE] nvarchar(255) NULL,
    [NameT] nvarchar(255) NULL,
    [PersonCode] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    [PersonPic] image NULL,
    [PositionE] nvarchar(255) NULL,
    [PositionT] nvarchar(255) NULL,
    [Pwd] varchar(50) NULL,
    [Pwd2] varchar(1000) NULL,
    [Pws] varbinary(max) NULL,
    [PwsNew] varbinary(max) NULL,
    [PwsTmp] varbinary(max) NULL,
    [PwsTmpNew] varbinary(max) NULL,
    [ResignStatus] int NULL,
    [Salary] varbinary(max) NULL,
    [SPFatherID] numeric(18,0) NULL,
    [SPMatherID] numeric(18,0) NULL,
    [SpouseTaxTypeID] numeric(18,0) NULL,
    [StartDate] date NULL,
    [StatusEncript] int NULL,
    [TaxCom] float NULL,
    [TaxID] varchar(20) NULL,
    [TypeProcessSalary] nvarchar(10) NULL,
    [WorkSpouseID] numeric(18,0) NULL
)
GO

CREATE TABLE [dbo].[EN_tblLabel] (
    [ID] numeric(18,0) NULL,
    [tblLabelE] nvarchar(255) NULL,
    [tblLabelT] nvarchar(255) NULL,
    [tblName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[EN_TmpHeadPayrollSlip] (
    [ColumnE1] nvarchar(255) NULL,
    [ColumnE10] nvarchar(255) NULL,
    [ColumnE11] nvarchar(255) NULL,
    [ColumnE12] nvarchar(255) NULL,
    [ColumnE13] nvarchar(255) NULL,
    [ColumnE14] nvarchar(255) NULL,
    [ColumnE15] nvarchar(255) NULL,
    [ColumnE16] nvarchar(255) NULL,
    [ColumnE17] nvarchar(255) NULL,
    [ColumnE18] nvarchar(255) NULL,
    [ColumnE19] nvarchar(255) NULL,
    [ColumnE2] nvarchar(255) NULL,
    [ColumnE20] nvarchar(255) NULL,
    [ColumnE21] nvarchar(255) NULL,
    [ColumnE22] nvarchar(255) NULL,
    [ColumnE23] nvarchar(255) NULL,
    [ColumnE24] nvarchar(255) NULL,
    [ColumnE25] nvarchar(255) NULL,
    [ColumnE26] nvarchar(255) NULL,
    [ColumnE27] nvarchar(255) NULL,
    [ColumnE28] nvarchar(255) NULL,
    [ColumnE29] nvarchar(255) NULL,
    [ColumnE3] nvarchar(255) NULL,
    [ColumnE30] nvarchar(255) NULL,
    [ColumnE31] nvarchar(255) NULL,
    [ColumnE32] nvarchar(255) NULL,
    [ColumnE33] nvarchar(255) NULL,
    [ColumnE34] nvarchar(255) NULL,
    [ColumnE35] nvarchar(255) NULL,
    [ColumnE36] nvarchar(255) NULL,
    [ColumnE37] nvarchar(255) NULL,
    [ColumnE38] nvarchar(255) NULL,
    [ColumnE39] nvarchar(255) NULL,
    [ColumnE4] nvarchar(255) NULL,
    [ColumnE40] nvarchar(255) NULL,
    [ColumnE5] nvarchar(255) NULL,
    [ColumnE6] nvarchar(255) NULL,
    [ColumnE7] nvarchar(255) NULL,
    [ColumnE8] nvarchar(255) NULL,
    [ColumnE9] nvarchar(255) NULL,
    [ColumnT1] nvarchar(255) NULL,
    [ColumnT10] nvarchar(255) NULL,
    [ColumnT11] nvarchar(255) NULL,
    [ColumnT12] nvarchar(255) NULL,
    [ColumnT13] nvarchar(255) NULL,
    [ColumnT14] nvarchar(255) NULL,
    [ColumnT15] nvarchar(255) NULL,
    [ColumnT16] nvarchar(255) NULL,
    [ColumnT17] nvarchar(255) NULL,
    [ColumnT18] nvarchar(255) NULL,
    [ColumnT19] nvarchar(255) NULL,
    [ColumnT2] nvarchar(255) NULL,
    [ColumnT20] nvarchar(255) NULL,
    [ColumnT21] nvarchar(255) NULL,
    [ColumnT22] nvarchar(255) NULL,
    [ColumnT23] nvarchar(255) NULL,
    [ColumnT24] nvarchar(255) NULL,
    [ColumnT25] nvarchar(255) NULL,
    [ColumnT26] nvarchar(255) NULL,
    [ColumnT27] nvarchar(255) NULL,
    [ColumnT28] nvarchar(255) NULL,
    [ColumnT29] nvarchar(255) NULL,
    [ColumnT3] nvarchar(255) NULL,
    [ColumnT30] nvarchar(255) NULL,
    [ColumnT31] nvarchar(255) NULL,
    [ColumnT32] nvarchar(255) NULL,
    [ColumnT33] nvarchar(255) NULL,
    [ColumnT34] nvarchar(255) NULL,
    [ColumnT35] nvarchar(255) NULL,
    [ColumnT36] nvarchar(255) NULL,
    [ColumnT37] nvarchar(255) NULL,
    [ColumnT38] nvarchar(255) NULL,
    [ColumnT39] nvarchar(255) NULL,
    [ColumnT4] nvarchar(255) NULL,
    [ColumnT40] nvarchar(255) NULL,
    [ColumnT5] nvarchar(255) NULL,
    [ColumnT6] nvarchar(255) NULL,
    [ColumnT7] nvarchar(255) NULL,
    [ColumnT8] nvarchar(255) NULL,
    [ColumnT9] nvarchar(255) NULL,
    [CompanyMonth] varchar(2) NULL,
    [CompanyPeriod] varchar(2) NULL,
    [CompanyYear] varchar(4) NULL,
    [ID_Company] numeric(18,0) NULL
)
GO

CREATE TABLE [dbo].[EN_TmpPayrollSlip] (
    [AbsentD] varbinary(max) NULL,
    [AbsentH] varbinary(max) NULL,
    [AbsentM] varbinary(max) NULL,
    [Column1] varbinary(max) NULL,
    [Column10] varbinary(max) NULL,
    [Column11] varbinary(max) NULL,
    [Column12] varbinary(max) NULL,
    [Column13] varbinary(max) NULL,
    [Column14] varbinary(max) NULL,
    [Column15] varbinary(max) NULL,
    [Column16] varbinary(max) NULL,
    [Column17] varbinary(max) NULL,
    [Column18] varbinary(max) NULL,
    [Column19] varbinary(max) NULL,
    [Column2] varbinary(max) NULL,
    [Column20] varbinary(max) NULL,
    [Column21] varbinary(max) NULL,
    [Column22] varbinary(max) NULL,
    [Column23] varbinary(max) NULL,
    [Column24] varbinary(max) NULL,
    [Column25] varbinary(max) NULL,
    [Column26] varbinary(max) NULL,
    [Column27] varbinary(max) NULL,
    [Column28] varbinary(max) NULL,
    [Column29] varbinary(max) NULL,
    [Column3] varbinary(max) NULL,
    [Column30] varbinary(max) NULL,
    [Column31] varbinary(max) NULL,
    [Column32] varbinary(max) NULL,
    [Column33] varbinary(max) NULL,
    [Column34] varbinary(max) NULL,
    [Column35] varbinary(max) NULL,
    [Column36] varbinary(max) NULL,
    [Column37] varbinary(max) NULL,
    [Column38] varbinary(max) NULL,
    [Column39] varbinary(max) NULL,
    [Column4] varbinary(max) NULL,
    [Column40] varbinary(max) NULL,
    [Column5] varbinary(max) NULL,
    [Column6] varbinary(max) NULL,
    [Column7] varbinary(max) NULL,
    [Column8] varbinary(max) NULL,
    [Column9] varbinary(max) NULL,
    [CompanyMonth] varchar(2) NULL,
    [CompanyPeriod] varchar(2) NULL,
    [CompanyYear] varchar(4) NULL,
    [ComputerName] varchar(15) NULL,
    [Data_] varbinary(max) NULL,
    [EarlyH] varbinary(max) NULL,
    [EarlyM] varbinary(max) NULL,
    [HolidayNoPay] varbinary(max) NULL,
    [HolidayPay] varbinary(max) NULL,
    [ID_Company] numeric(18,0) NULL,
    [LateH] varbinary(max) NULL,
    [LateM] varbinary(max) NULL,
    [LeaveDD] varbinary(max) NULL,
    [LeaveDH] varbinary(max) NULL,
    [LeaveDM] varbinary(max) NULL,
    [LeaveID] varbinary(max) NULL,
    [LeaveIH] varbinary(max) NULL,
    [LeaveIM] varbinary(max) NULL,
    [OT1B] varbinary(max) NULL,
    [OT1H] varbinary(max) NULL,
    [OT1M] varbinary(max) NULL,
    [OT2B] varbinary(max) NULL,
    [OT2H] varbinary(max) NULL,
    [OT2M] varbinary(max) NULL,
    [OT3B] varbinary(max) NULL,
    [OT3H] varbinary(max) NULL,
    [OT3M] varbinary(max) NULL,
    [OT4B] varbinary(max) NULL,
    [OT4H] varbinary(max) NULL,
    [OT4M] varbinary(max) NULL,
    [OT5B] varbinary(max) NULL,
    [OT5H] varbinary(max) NULL,
    [OT5M] varbinary(max) NULL,
    [OT6B] varbinary(max) NULL,
    [OT6H] varbinary(max) NULL,
    [OT6M] varbinary(max) NULL,
    [PayDate] datetime NULL,
    [PersonID] numeric(18,0) NULL,
    [Remark1] varbinary(max) NULL,
    [WorkD] varbinary(max) NULL,
    [WorkDec] varbinary(max) NULL,
    [WorkH] varbinary(max) NULL,
    [WorkHoliday] varbinary(max) NULL,
    [WorkM] varbinary(max) NULL,
    [YTDIncTax] varbinary(max) NULL,
    [YTDNetIncome] varbinary(max) NULL,
    [YTDPF] varbinary(max) NULL,
    [YTDPFALL] varbinary(max) NULL,
    [YTDPFC] varbinary(max) NULL,
    [YTDPFCALL] varbinary(max) NULL,
    [YTDSSF] varbinary(max) NULL,
    [YTDSSFC] varbinary(max) NULL,
    [YTDTax] varbinary(max) NULL,
    [YTDTaxC] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[EN_TmpTawi50] (
    [CompanyID] numeric(18,0) NULL,
    [ForYear] varchar(4) NULL,
    [Namestr] varbinary(max) NULL,
    [Pday] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [PMonth] varchar(5) NULL,
    [PYear] varchar(5) NULL,
    [SumInc4010] varbinary(max) NULL,
    [SumInc4012] varbinary(max) NULL,
    [SumInc4020] varbinary(max) NULL,
    [SumInc4030] varbinary(max) NULL,
    [SumInc4041] varbinary(max) NULL,
    [SumInc4042] varbinary(max) NULL,
    [SumInc5000] varbinary(max) NULL,
    [SumInc6000] varbinary(max) NULL,
    [SumPF] varbinary(max) NULL,
    [SumSSF] varbinary(max) NULL,
    [SumTax4010] varbinary(max) NULL,
    [SumTax4012] varbinary(max) NULL,
    [SumTotalInc] varbinary(max) NULL,
    [SumTotalTax] varbinary(max) NULL,
    [Taxer] varbinary(max) NULL,
    [Typetax] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[EN_TmpTax91] (
    [ANC] varbinary(max) NULL,
    [CarRepair] varbinary(max) NULL,
    [Confined] varbinary(max) NULL,
    [CPS2Person] varbinary(max) NULL,
    [Disabled] varbinary(max) NULL,
    [Festival] varbinary(max) NULL,
    [Festival_1] varbinary(max) NULL,
    [Festival_2] varbinary(max) NULL,
    [Festival_3] varbinary(max) NULL,
    [Festival_4] varbinary(max) NULL,
    [FirstHome] varbinary(max) NULL,
    [FirstHomeNew] varbinary(max) NULL,
    [Handicap] varbinary(max) NULL,
    [Health] varbinary(max) NULL,
    [Home] varbinary(max) NULL,
    [HomeRepair] varbinary(max) NULL,
    [ID_Company] numeric(18,0) NULL,
    [InsParent] varbinary(max) NULL,
    [OvrAge] varbinary(max) NULL,
    [OvrAgeSW] varbinary(max) NULL,
    [PayChildNStudy] varbinary(max) NULL,
    [PayChildYStudy] varbinary(max) NULL,
    [PayComfort] varbinary(max) NULL,
    [PayFatherPE] varbinary(max) NULL,
    [PayFatherSW] varbinary(max) NULL,
    [PayInsurePE] varbinary(max) NULL,
    [PayInsureSW] varbinary(max) NULL,
    [PayInterestPE] varbinary(max) NULL,
    [PayLTFPE] varbinary(max) NULL,
    [PayMatherPE] varbinary(max) NULL,
    [PayMatherSW] varbinary(max) NULL,
    [PayPensionIns] varbinary(max) NULL,
    [PayPFKHPE] varbinary(max) NULL,
    [PayPFKPE] varbinary(max) NULL,
    [PayRMFPE] varbinary(max) NULL,
    [PaySocialPE] varbinary(max) NULL,
    [PaySpouse] varbinary(max) NULL,
    [PaySSFPE] varbinary(max) NULL,
    [PayYear] varchar(4) NULL,
    [Person] varbinary(max) NULL,
    [PersonID] numeric(18,0) NULL,
    [PersonMoney] varbinary(max) NULL,
    [PFSavingnation] varbinary(max) NULL,
    [Shopping] varbinary(max) NULL,
    [SumTaxDonate] varbinary(max) NULL,
    [SumTaxK] varbinary(max) NULL,
    [SumTaxKH] varbinary(max) NULL,
    [SumTaxSport] varbinary(max) NULL,
    [SumTaxStudy] varbinary(max) NULL,
    [SumTaxTotal1] varbinary(max) NULL,
    [SumTaxTotal2] varbinary(max) NULL,
    [SumTaxTotal3] varbinary(max) NULL,
    [SumTaxTotal4] varbinary(max) NULL,
    [SumTaxTotal5] varbinary(max) NULL,
    [TaxAll] varbinary(max) NULL,
    [TaxPay] varbinary(max) NULL,
    [TaxSum] varbinary(max) NULL,
    [TaxSumPayPast] varbinary(max) NULL,
    [Tour] varbinary(max) NULL,
    [tour_Secondary] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[Evm_Month] (
    [MonthID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [mon_id] numeric(18,0) NULL,
    CONSTRAINT [PK_Evm_Month] PRIMARY KEY ([MonthID])
)
GO

CREATE TABLE [dbo].[Evm_setevolution] (
    [setevolutionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [DateE] datetime NULL,
    [DateF] datetime NULL,
    [set_id] numeric(18,0) NULL,
    [set_name] nvarchar(255) NULL,
    CONSTRAINT [PK_Evm_setevolution] PRIMARY KEY ([setevolutionID])
)
GO

CREATE TABLE [dbo].[Evm_Year] (
    [YearID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [yea_id] numeric(18,0) NULL,
    CONSTRAINT [PK_Evm_Year] PRIMARY KEY ([YearID])
)
GO

CREATE TABLE [dbo].[EVP_mainevolution] (
    [mainevolutionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ckSave] bit NULL,
    [Finalpoint] float NULL,
    [FinalPointEVP] float NULL,
    [Grade_Name] nvarchar(255) NULL,
    [leave2] float NULL,
    [Memo_] nvarchar(255) NULL,
    [mev_id] numeric(18,0) NULL,
    [mev_no] nvarchar(50) NULL,
    [mon_id] numeric(18,0) NULL,
    [PersonID] numeric(18,0) NULL,
    [set_id] numeric(18,0) NULL,
    [yea_id] numeric(18,0) NULL,
    CONSTRAINT [PK_EVP_mainevolution] PRIMARY KEY ([mainevolutionID])
)
GO

CREATE TABLE [dbo].[EVP_MainEvolutionDorrebex] (
    [MainEvolutionDorrebexID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ckSave] bit NULL,
    [ckstatus] bit NULL,
    [Finalpoint] float NULL,
    [Grade_Name] nvarchar(255) NULL,
    [ID_Company] numeric(18,0) NULL,
    [Memo_Grade] nvarchar(255) NULL,
    [mev_no] nvarchar(50) NULL,
    [mon_id] numeric(18,0) NULL,
    [PersonID] numeric(18,0) NULL,
    [set_id] numeric(18,0) NULL,
    [UseGrade] nvarchar(255) NULL,
    [yea_id] numeric(18,0) NULL,
    CONSTRAINT [PK_EVP_MainEvolutionDorrebex] PRIMARY KEY ([MainEvolutionDorrebexID])
)
GO

CREATE TABLE [dbo].[EVP_MainEvolutionNutrix] (
    [MainEvolutionNutrixID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ckSave] bit NULL,
    [ckstatus] bit NULL,
    [Grade_Name] nvarchar(255) NULL,
    [Memo_Grade] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [UseGrade] nvarchar(255) NULL,
    CONSTRAINT [PK_EVP_MainEvolutionNutrix] PRIMARY KEY ([MainEvolutionNutrixID])
)
GO

CREATE TABLE [dbo].[GRP_JobWork] (
    [JobWorkID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [cmb6ID] numeric(18,0) NULL,
    [Month] varchar(2) NULL,
    [Period] varchar(2) NULL,
    [PersonID] numeric(18,0) NULL,
    [Total_percen] float NULL,
    [Year] varchar(50) NULL,
    CONSTRAINT [PK_GRP_JobWork] PRIMARY KEY ([JobWorkID])
)
GO

CREATE TABLE [dbo].[PNM_AccType] (
    [AccTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AccTypeCode] nvarchar(255) NULL,
    [AccTypeNameE] nvarchar(255) NULL,
    [AccTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_AccType] PRIMARY KEY ([AccTypeID])
)
GO

CREATE TABLE [dbo].[PNM_Amphur] (
    [AmphurID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AmphurE] nvarchar(255) NULL,
    [AmphurT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Amphur] PRIMARY KEY ([AmphurID])
)
GO

CREATE TABLE [dbo].[PNM_BehaveDetail] (
    [BehaveDetailID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BehaveDetailCode] nvarchar(255) NULL,
    [BehaveDetailNameE] nvarchar(255) NULL,
    [BehaveDetailNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_BehaveDetail] PRIMARY KEY ([BehaveDetailID])
)
GO

CREATE TABLE [dbo].[PNM_BehaveType] (
    [BehaveTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [behaveNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_BehaveType] PRIMARY KEY ([BehaveTypeID])
)
GO

CREATE TABLE [dbo].[PNM_Blood] (
    [BloodID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BloodCode] nvarchar(255) NULL,
    [BloodNameE] nvarchar(255) NULL,
    [BloodNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Blood] PRIMARY KEY ([BloodID])
)
GO

CREATE TABLE [dbo].[PNM_BodyPart] (
    [PartID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PartCode] nvarchar(255) NULL,
    [PartNameE] nvarchar(255) NULL,
    [PartNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_BodyPart] PRIMARY KEY ([PartID])
)
GO

CREATE TABLE [dbo].[PNM_Bureaucrat] (
    [BureaucratID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BureCode] nvarchar(255) NULL,
    [BureID] numeric(18,0) NULL,
    [BureNameE] nvarchar(255) NULL,
    [BureNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Bureaucrat] PRIMARY KEY ([BureaucratID])
)
GO

CREATE TABLE [dbo].[PNM_Citizen] (
    [CitizenID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CitizenCode] nvarchar(255) NULL,
    [CitizenNameE] nvarchar(255) NULL,
    [CitizenNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Citizen] PRIMARY KEY ([CitizenID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb1] (
    [Cmb1ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb1Code] varchar(100) NULL,
    [Cmb1NameE] nvarchar(255) NULL,
    [Cmb1NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb1] PRIMARY KEY ([Cmb1ID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb2] (
    [Cmb2ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb2Code] varchar(100) NULL,
    [Cmb2NameE] nvarchar(255) NULL,
    [Cmb2NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb2] PRIMARY KEY ([Cmb2ID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb3] (
    [Cmb3ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb3Code] varchar(100) NULL,
    [Cmb3NameE] nvarchar(255) NULL,
    [Cmb3NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb3] PRIMARY KEY ([Cmb3ID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb4] (
    [Cmb4ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb4Code] varchar(100) NULL,
    [Cmb4NameE] nvarchar(255) NULL,
    [Cmb4NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb4] PRIMARY KEY ([Cmb4ID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb5] (
    [Cmb5ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb5Code] varchar(100) NULL,
    [Cmb5NameE] nvarchar(255) NULL,
    [Cmb5NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb5] PRIMARY KEY ([Cmb5ID])
)
GO

CREATE TABLE [dbo].[PNM_Cmb6] (
    [cmb6ID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Cmb6Code] varchar(100) NULL,
    [Cmb6NameE] nvarchar(255) NULL,
    [Cmb6NameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Cmb6] PRIMARY KEY ([cmb6ID])
)
GO

CREATE TABLE [dbo].[PNM_Contract] (
    [ContractID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ContractE] nvarchar(255) NULL,
    [ContractT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Contract] PRIMARY KEY ([ContractID])
)
GO

CREATE TABLE [dbo].[PNM_Currency] (
    [CurrencyID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [currencynamee] nvarchar(255) NULL,
    [currencynamet] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Currency] PRIMARY KEY ([CurrencyID])
)
GO

CREATE TABLE [dbo].[PNM_Degree] (
    [DegreeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [DegreeCode] nvarchar(255) NULL,
    [DegreeNameE] nvarchar(255) NULL,
    [DegreeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Degree] PRIMARY KEY ([DegreeID])
)
GO

CREATE TABLE [dbo].[PNM_District] (
    [DistrictID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [DistrictE] nvarchar(255) NULL,
    [DistrictT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_District] PRIMARY KEY ([DistrictID])
)
GO

CREATE TABLE [dbo].[PNM_EmpType] (
    [EmpTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [EmpTypeCode] nvarchar(255) NULL,
    [EmpTypeNameE] nvarchar(255) NULL,
    [EmpTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_EmpType] PRIMARY KEY ([EmpTypeID])
)
GO

CREATE TABLE [dbo].[PNM_HealthResult] (
    [HealthResultID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [HealthResultCode] nvarchar(255) NULL,
    [HealthResultNameE] nvarchar(255) NULL,
    [HealthResultNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_HealthResult] PRIMARY KEY ([HealthResultID])
)
GO

CREATE TABLE [dbo].[PNM_HealthType] (
    [HealthTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [HealthTypeCode] nvarchar(255) NULL,
    [HealthTypeNameE] nvarchar(255) NULL,
    [HealthTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_HealthType] PRIMARY KEY ([HealthTypeID])
)
GO

CREATE TABLE [dbo].[PNM_Hospital] (
    [HospitalID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [HospitalCode] varchar(10) NULL,
    CONSTRAINT [PK_PNM_Hospital] PRIMARY KEY ([HospitalID])
)
GO

CREATE TABLE [dbo].[PNM_Initial] (
    [InitialID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [InitialCode] nvarchar(255) NULL,
    [InitialE] varchar(50) NULL,
    [InitialNameOther] nvarchar(255) NULL,
    [InitialT] varchar(50) NULL,
    [Status] varchar(1) NULL,
    CONSTRAINT [PK_PNM_Initial] PRIMARY KEY ([InitialID])
)
GO

CREATE TABLE [dbo].[PNM_Institute] (
    [InstituteID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [InstituteCode] nvarchar(255) NULL,
    [InstituteNameE] nvarchar(255) NULL,
    [InstituteNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Institute] PRIMARY KEY ([InstituteID])
)
GO

CREATE TABLE [dbo].[PNM_JG] (
    [JGID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [JG] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_JG] PRIMARY KEY ([JGID])
)
GO

CREATE TABLE [dbo].[PNM_Label] (
    [LabelID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Form] nvarchar(255) NULL,
    [LabelCode] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Label] PRIMARY KEY ([LabelID])
)
GO

CREATE TABLE [dbo].[PNM_Language] (
    [LanguageID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [LanguageCode] nvarchar(255) NULL,
    [LanguageNameE] nvarchar(255) NULL,
    [LanguageNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Language] PRIMARY KEY ([LanguageID])
)
GO

CREATE TABLE [dbo].[PNM_Level] (
    [LevelID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [LevelCode] nvarchar(255) NULL,
    [LevelE] varchar(50) NULL,
    [LevelT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Level] PRIMARY KEY ([LevelID])
)
GO

CREATE TABLE [dbo].[PNM_Major] (
    [MajorID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MajorCode] nvarchar(255) NULL,
    [MajorNameE] nvarchar(255) NULL,
    [MajorNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Major] PRIMARY KEY ([MajorID])
)
GO

CREATE TABLE [dbo].[PNM_Marital] (
    [MaritalID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MaritalT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Marital] PRIMARY KEY ([MaritalID])
)
GO

CREATE TABLE [dbo].[PNM_Medal] (
    [MedalID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MedalCode] nvarchar(255) NULL,
    [MedalNameE] nvarchar(255) NULL,
    [MedalNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Medal] PRIMARY KEY ([MedalID])
)
GO

CREATE TABLE [dbo].[PNM_MemoType] (
    [MemoTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MemoTypeCode] nvarchar(255) NULL,
    [MemoTypeNameE] nvarchar(255) NULL,
    [MemoTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_MemoType] PRIMARY KEY ([MemoTypeID])
)
GO

CREATE TABLE [dbo].[PNM_Military] (
    [MilitaryID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MilitaryCode] nvarchar(255) NULL,
    [MilitaryNameE] nvarchar(255) NULL,
    [MilitaryNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Military] PRIMARY KEY ([MilitaryID])
)
GO

CREATE TABLE [dbo].[PNM_MResign] (
    [MResignID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MResignCode] nvarchar(255) NULL,
    [MResignNameE] nvarchar(255) NULL,
    [MResignNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_MResign] PRIMARY KEY ([MResignID])
)
GO

CREATE TABLE [dbo].[PNM_Nationality] (
    [NationalityID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [NationalityCode] nvarchar(255) NULL,
    [NationalityNameE] nvarchar(255) NULL,
    [NationalityNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Nationality] PRIMARY KEY ([NationalityID])
)
GO

CREATE TABLE [dbo].[PNM_Occupation] (
    [OccupationID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [OccupationCode] nvarchar(255) NULL,
    [OccupationNameE] nvarchar(255) NULL,
    [OccupationNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Occupation] PRIMARY KEY ([OccupationID])
)
GO

CREATE TABLE [dbo].[PNM_Position] (
    [PositionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PositionCode] varchar(100) NULL,
    [PositionNameE] nvarchar(255) NULL,
    [PositionNameT] varchar(100) NULL,
    CONSTRAINT [PK_PNM_Position] PRIMARY KEY ([PositionID])
)
GO

CREATE TABLE [dbo].[PNM_Property] (
    [PropertyID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PropertyCode] nvarchar(255) NULL,
    [PropertyNameE] nvarchar(255) NULL,
    [PropertyNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Property] PRIMARY KEY ([PropertyID])
)
GO

CREATE TABLE [dbo].[PNM_Province] (
    [ProvID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ProveNameE] nvarchar(255) NULL,
    [ProveNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Province] PRIMARY KEY ([ProvID])
)
GO

CREATE TABLE [dbo].[PNM_Religion] (
    [ReligionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ReligionCode] nvarchar(255) NULL,
    [ReligionNameE] nvarchar(255) NULL,
    [ReligionNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Religion] PRIMARY KEY ([ReligionID])
)
GO

CREATE TABLE [dbo].[PNM_ResignType] (
    [ResignTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ResignTypeCode] nvarchar(255) NULL,
    [ResignTypeNameE] nvarchar(255) NULL,
    [ResignTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_ResignType] PRIMARY KEY ([ResignTypeID])
)
GO

CREATE TABLE [dbo].[PNM_RunningDoc] (
    [RunningDocID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CompanyCode] nvarchar(20) NULL,
    [CompanyID] numeric(18,0) NULL,
    [CompanyNameE] nvarchar(255) NULL,
    [CompanyNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_RunningDoc] PRIMARY KEY ([RunningDocID])
)
GO

CREATE TABLE [dbo].[PNM_Sex] (
    [SexID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [SexT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_Sex] PRIMARY KEY ([SexID])
)
GO

CREATE TABLE [dbo].[PNM_SkillLevel] (
    [SkillLevelID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [SkillLevelCode] nvarchar(255) NULL,
    [SkillLevelNameE] nvarchar(255) NULL,
    [SkillLevelNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_SkillLevel] PRIMARY KEY ([SkillLevelID])
)
GO

CREATE TABLE [dbo].[PNM_TrainingType] (
    [trainingtypeid] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [trainingtypenamee] nvarchar(255) NULL,
    [trainingtypenamet] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_TrainingType] PRIMARY KEY ([trainingtypeid])
)
GO

CREATE TABLE [dbo].[PNM_TypeProcessSalary] (
    [TypeProcessSalaryID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [TypeProcessSalaryCode] varchar(2) NULL,
    [TypeProcessSalaryName] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_TypeProcessSalary] PRIMARY KEY ([TypeProcessSalaryID])
)
GO

CREATE TABLE [dbo].[PNM_WelfareType] (
    [WelfareTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [WelfareTypeCode] nvarchar(255) NULL,
    [WelfareTypeNameE] nvarchar(255) NULL,
    [WelfareTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_WelfareType] PRIMARY KEY ([WelfareTypeID])
)
GO

CREATE TABLE [dbo].[PNM_WelfareYear] (
    [WelfareYearID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [WelfareYearCode] nvarchar(255) NULL,
    [WelfareYearNameE] nvarchar(255) NULL,
    [WelfareYearNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PNM_WelfareYear] PRIMARY KEY ([WelfareYearID])
)
GO

CREATE TABLE [dbo].[PNT_Behave] (
    [BehaveID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BehaveDate] datetime NULL,
    [BehaveTypeID] numeric(18,0) NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PNT_Behave] PRIMARY KEY ([BehaveID])
)
GO

CREATE TABLE [dbo].[PNT_Bonus] (
    [BonusID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [NewBonus] float NULL,
    [PersonID] numeric(18,0) NULL,
    [ReceiveDate] datetime NULL,
    CONSTRAINT [PK_PNT_Bonus] PRIMARY KEY ([BonusID])
)
GO

CREATE TABLE [dbo].[PNT_ChangeSalary] (
    [ChangeSalaryID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ChangeDate] datetime NULL,
    [ClassChange] nvarchar(255) NULL,
    [Comment1] nvarchar(255) NULL,
    [GradeChange] nvarchar(255) NULL,
    [JGNew] nvarchar(255) NULL,
    [JGOld] nvarchar(255) NULL,
    [NewSalary] float NULL,
    [OldSalary] float NULL,
    [PersonID] numeric(18,0) NULL,
    [Salaryid] numeric(18,0) NULL,
    [SalaryStatus] int NULL,
    [Savedate] date NULL,
    [TypeProcessNew] nvarchar(10) NULL,
    [TypeProcessOld] nvarchar(255) NULL,
    CONSTRAINT [PK_PNT_ChangeSalary] PRIMARY KEY ([ChangeSalaryID])
)
GO

CREATE TABLE [dbo].[PNT_Logfile] (
    [LogfileID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [EditType] varchar(100) NULL,
    [IDCompany] numeric(18,0) NULL,
    [LUP] datetime NULL,
    [PersonCode] varchar(50) NULL,
    CONSTRAINT [PK_PNT_Logfile] PRIMARY KEY ([LogfileID])
)
GO

CREATE TABLE [dbo].[PNT_Person] (
    [PersonID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Age] tinyint NULL,
    [BirthDate] datetime NULL,
    [CardAddress] nvarchar(255) NULL,
    [CardAmphur] nvarchar(255) NULL,
    [CardBuilding] nvarchar(255) NULL,
    [CardDistric] nvarchar(255) NULL,
    [CardProvince] nvarchar(255) NULL,
    [CardRoad] nvarchar(255) NULL,
    [CardSoi] nvarchar(255) NULL,
    [ChkDeletePerson] bit NULL DEFAULT (1),
    [ChkNation] bit NULL DEFAULT (0),
    [Cmb1ID] numeric(18,0) NULL,
    [Cmb2ID] numeric(18,0) NULL,
    [Cmb3ID] numeric(18,0) NULL,
    [Cmb4ID] numeric(18,0) NULL,
    [Cmb5ID] numeric(18,0) NULL,
    [cmb6ID] numeric(18,0) NULL,
    [CompanyID] numeric(18,0) NULL,
    [ContactNo] nvarchar(50) NULL,
    [ContractID] numeric(18,0) NULL,
    [ContractBegin] datetime NULL,
    [ContractExpire] datetime NULL,
    [CurrentAddress] nvarchar(255) NULL,
    [CurrentAmphur] nvarchar(255) NULL,
    [CurrentBuilding] nvarchar(255) NULL,
    [CurrentDistric] nvarchar(255) NULL,
    [CurrentPostID] numeric(18,0) NULL,
    [CurrentProvince] nvarchar(255) NULL,
    [CurrentRoad] nvarchar(255) NULL,
    [CurrentSoi] nvarchar(255) NULL,
    [CurrentTel] nvarchar(255) NULL,
    [EmpTypeID] numeric(18,0) NULL,
    [EndDate] datetime NULL,
    [FatherID] numeric(18,0) NULL,
    [FatherIden] varchar(20) NULL,
    [FnameE] varchar(100) NULL,
    [FnameT] varchar(50) NULL,
    [HospitalID] numeric(18,0) NULL,
    [IdentityID] varchar(50) NULL,
    [InitialID] numeric(18,0) NULL,
    [JGID] numeric(18,0) NULL,
    [LevelID] numeric(18,0) NULL,
    [LnameE] varchar(100) NULL,
    [LnameT] varchar(50) NULL,
    [MateBirth] datetime NULL,
    [MateFname] nvarchar(255) NULL,
    [MateIdentity] varchar(20) NULL,
    [MateInitial] nvarchar(50) NULL,
    [MateLname] nvarchar(255) NULL,
    [MateTax] float NULL,
    [MotherID] numeric(18,0) NULL,
    [MotherIden] varchar(20) NULL,
    [PassDate] datetime NULL,
    [PersonCardID] varchar(20) NULL,
    [PersonCode] varchar(50) NULL,
    [PersonPic] image NULL,
    [PFID] varchar(20) NULL,
    [PositionID] numeric(18,0) NULL,
    [Remarktmp_Month] varchar(2) NULL,
    [Remarktmp_Period] varchar(2) NULL,
    [Remarktmp_Year] varchar(4) NULL,
    [ResignStatus] bit NULL,
    [Salary] float NULL,
    [SexID] numeric(18,0) NULL DEFAULT (1),
    [SSFID] numeric(18,0) NULL,
    [StartDate] date NULL,
    [TaxID] varchar(20) NULL,
    [TmpRemark] varchar(max) NULL,
    [TypeProcessSalary] nvarchar(10) NULL,
    [WorkMPass] float NULL,
    [WorkMStart] float NULL,
    CONSTRAINT [PK_PNT_Person] PRIMARY KEY ([PersonID])
)
GO

CREATE TABLE [dbo].[PNT_PersonBrilanixBank] (
    [PersonBrilanixBankID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Account] nvarchar(255) NULL,
    [Branch] nvarchar(255) NULL,
    [FnameT] varchar(50) NULL,
    [LnameT] varchar(50) NULL,
    [PersonCode] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PNT_PersonBrilanixBank] PRIMARY KEY ([PersonBrilanixBankID])
)
GO

CREATE TABLE [dbo].[PNT_PersonDetail] (
    [PersonDetailID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Email] nvarchar(255) NULL,
    [MaritalID] numeric(18,0) NULL DEFAULT (1),
    [NickName] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [Tel] varchar(50) NULL,
    CONSTRAINT [PK_PNT_PersonDetail] PRIMARY KEY ([PersonDetailID])
)
GO

CREATE TABLE [dbo].[PNT_Personother] (
    [CurrencyID] numeric(18,0) NULL,
    [FName] nvarchar(80) NULL,
    [LName] nvarchar(80) NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PNT_Personother] PRIMARY KEY ([PersonID])
)
GO

CREATE TABLE [dbo].[PNT_Resign] (
    [ResignID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MResignID] numeric(18,0) NULL,
    [PersonID] numeric(18,0) NULL,
    [ResignDate] datetime NULL,
    [ResignStatus] int NULL,
    [ResignTypeID] numeric(18,0) NULL,
    CONSTRAINT [PK_PNT_Resign] PRIMARY KEY ([ResignID])
)
GO

CREATE TABLE [dbo].[PNT_TranferPerson] (
    [TranferPersonID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CkTransferDate] datetime NULL,
    [CompetencyID_New] float NULL,
    [CompetencyID_Old] float NULL,
    [DateIn] datetime NULL,
    [DateOut] datetime NULL,
    [LUP] datetime NULL,
    [PersonID] numeric(18,0) NULL,
    [Savedate] date NULL,
    [TranferDate] datetime NULL,
    [TranferDetail] nvarchar(255) NULL,
    [TranferFrom] nvarchar(255) NULL,
    [TranferHead] nvarchar(255) NULL,
    [TranferStatus] int NULL,
    [TranferTo] nvarchar(255) NULL,
    [UserName] varchar(50) NULL,
    CONSTRAINT [PK_PNT_TranferPerson] PRIMARY KEY ([TranferPersonID])
)
GO

CREATE TABLE [dbo].[PR_Config_Loan] (
    [Config_LoanID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [IncomeAutoInt] varchar(50) NULL,
    [TypePay] varchar(2) NULL,
    CONSTRAINT [PK_PR_Config_Loan] PRIMARY KEY ([Config_LoanID])
)
GO

CREATE TABLE [dbo].[PR_configcompany] (
    [mccBankNameID] numeric(18,0) NULL,
    [AbsentD] int NULL,
    [AbsentM] int NULL,
    [AccountCom] varchar(20) NULL,
    [BranchSSFID] varchar(20) NULL,
    [ChkPrint] bit NULL,
    [docpf] float NULL,
    [EntityID] varchar(20) NULL,
    [ID_Company] numeric(18,0) NULL,
    [LeaveD] float NULL,
    [LeaveM] float NULL,
    [OT1] nvarchar(10) NULL,
    [OT2] nvarchar(10) NULL,
    [OT3] nvarchar(10) NULL,
    [OT4] nvarchar(10) NULL,
    [OT5] nvarchar(10) NULL,
    [PFCom] float NULL,
    [SSFCom] varchar(20) NULL,
    [TaxCom] varchar(20) NULL,
    [AccountCom2quaranex] varchar(20) NULL,
    [AccountCom3quaranex] varchar(20) NULL,
    [AlertApproveReduceWeb] bit NULL,
    [ComcodeBank] varchar(20) NULL,
    [Encrypt] varchar(2) NULL,
    [ProductcodeBank] varchar(20) NULL,
    CONSTRAINT [PK_PR_configcompany] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[PR_ConfigContribution] (
    [ConfigContributionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_Company] numeric(18,0) NULL,
    [D1] float NULL,
    [Y1] float NULL,
    [M1] float NULL,
    [D2] float NULL,
    [Y2] float NULL,
    [M2] float NULL,
    [D3] float NULL,
    [Y3] float NULL,
    [M3] float NULL,
    [D4] float NULL,
    [Y4] float NULL,
    [M4] float NULL,
    [D5] float NULL,
    [Y5] float NULL,
    [M5] float NULL,
    [D6] float NULL,
    [Y6] float NULL,
    [M6] float NULL,
    [ConF1] float NULL,
    [ConT1] float NULL,
    [ConC1] float NULL,
    [ConF2] float NULL,
    [ConT2] float NULL,
    [ConC2] float NULL,
    [ConF3] float NULL,
    [ConT3] float NULL,
    [ConC3] float NULL,
    [ConF4] float NULL,
    [ConT4] float NULL,
    [ConC4] float NULL,
    [ConF5] float NULL,
    [ConT5] float NULL,
    [ConC5] float NULL,
    [ConF6] float NULL,
    [ConT6] float NULL,
    [ConC6] float NULL,
    [ConF7] float NULL,
    [ConT7] float NULL,
    [ConC7] float NULL,
    [ConPayContribution] float NULL,
    [ConPayFrist] float NULL,
    [ConPaySec] float NULL,
    CONSTRAINT [PK_PR_ConfigContribution] PRIMARY KEY ([ConfigContributionID])
)
GO

CREATE TABLE [dbo].[PR_ConfigIncome] (
    [ConfigIncomeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_Company] numeric(18,0) NULL,
    [IDAllwSect] float NULL,
    [IncomeAuto] varchar(5) NULL,
    [IncomeCode] varchar(10) NULL,
    [IncomeCodeFix] nvarchar(255) NULL,
    [IncomeFix] bit NULL,
    [IncomeID] numeric(18,0) NULL,
    [IncomeNameE] varchar(100) NULL,
    [IncomeNameT] varchar(50) NULL,
    [IncomeOT] bit NULL,
    [IncomePF] bit NULL,
    [IncomeShow] float NULL,
    [IncomeSSF] bit NULL,
    [IncomeTax] bit NULL,
    [IncomeType] varchar(1) NULL,
    [IncomeTypeNum] float NULL,
    [ReportCode1] nvarchar(255) NULL,
    [ReportCode3] nvarchar(255) NULL,
    [StatusFix] float NULL,
    [IncomeAB] bit NULL,
    [IncomeER] bit NULL,
    [IncomeLA] bit NULL,
    [IncomeLE] bit NULL,
    [ABProrate] bit NULL,
    [AccountName] varchar(50) NULL,
    [Base_compensate] bit NULL,
    [charge] float(53) NULL,
    [chargeB] float(53) NULL,
    [ChkIncCommission] bit NULL,
    [Cost_sal] bit NULL,
    [DrCr] varchar(50) NULL,
    [Income20] bit NULL,
    [IncomeCode2] varchar(20) NULL,
    [IncomeCodeGL] varchar(20) NULL,
    [IncomeNameO] nvarchar(400) NULL,
    [Per5] bit NULL,
    [Prorate] bit NULL,
    [ReportCodeCom] varchar(20) NULL,
    CONSTRAINT [PK_PR_ConfigIncome] PRIMARY KEY ([ConfigIncomeID])
)
GO

CREATE TABLE [dbo].[PR_ConfigPayroll] (
    [ID_Company] numeric(18,0) NULL,
    [PFCal] varchar(1) NULL,
    [SalaryCal] varchar(1) NULL,
    [SSF_SalaryMax] float NULL,
    [SSF_SalaryMin] float NULL,
    [SSF_SocialMax] float NULL,
    [SSF_SocialMin] float NULL,
    [SSFCal] varchar(1) NULL,
    [SSFComPay] float NULL,
    [SSFEmpPay] float NULL,
    [SSFYKK] float NULL,
    [TaxCal] varchar(1) NULL,
    [BaseOTDay] float NULL,
    [BaseOTHour] float NULL,
    [Chk30] bit NULL,
    [CSalaryPeriod] varchar(1) NULL,
    [ProAmountFix] varchar(2) NULL,
    [SSF_SocialMax_C] real NULL,
    [SSF_SocialMin_C] real NULL,
    [ChkChayoloan] varchar(2) NULL,
    [ChkIncomeReg] varchar(2) NULL,
    [ChkOTFixProrate] varchar(2) NULL,
    [ChkOTR] varchar(2) NULL,
    [ChkOTSpacial] varchar(2) NULL,
    [ChkPeramountfix] varchar(2) NULL,
    [ChkPRAB_L] varchar(2) NULL,
    [ChkRealWD] varchar(2) NULL,
    [ChkTaxRD_New] varchar(2) NULL,
    [ChkTaxResign] varchar(2) NULL,
    [CWork] varchar(2) NULL,
    [CWorkPeriod] varchar(2) NULL,
    [Dormitory] varchar(5) NULL,
    [DormitoryDec] varchar(5) NULL,
    [DormitoryRate] float NULL,
    [MonthAmountFix] varchar(2) NULL,
    [RateSalary] float NULL,
    CONSTRAINT [PK_PR_ConfigPayroll] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[PR_ConfigProvidentFund] (
    [ID_Company] numeric(18,0) NULL,
    [PAge1] float NULL,
    [PAge2] float NULL,
    [PAge3] float NULL,
    [PAge4] float NULL,
    [PAge5] float NULL,
    [PAge6] float NULL,
    [PAge7] float NULL,
    [PAge8] float NULL,
    [PAge9] float NULL,
    [PFF1] float NULL,
    [PFF2] float NULL,
    [PFF3] float NULL,
    [PFF4] float NULL,
    [PFF5] float NULL,
    [PFF6] float NULL,
    [PFF7] float NULL,
    [PFF8] float NULL,
    [PFF9] float NULL,
    [PFT1] float NULL,
    [PFT2] float NULL,
    [PFT3] float NULL,
    [PFT4] float NULL,
    [PFT5] float NULL,
    [PFT6] float NULL,
    [PFT7] float NULL,
    [PFT8] float NULL,
    [PFT9] float NULL,
    [ProvidentFDate] varchar(1) NULL,
    [ProvidentFType] nvarchar(255) NULL,
    [BType1] varchar(1) NULL,
    [BType2] varchar(1) NULL,
    [BType3] varchar(1) NULL,
    [BTypeC1] varchar(1) NULL,
    [BTypeC2] varchar(1) NULL,
    [BTypeC3] varchar(1) NULL,
    [ChkcutPeriod] bit NULL,
    [Cond1] float NULL,
    [Cond2] float NULL,
    [Cond3] float NULL,
    [CondC1] float NULL,
    [CondC2] float NULL,
    [CondC3] float NULL,
    [DatecutPeriod] datetime NULL,
    [M1] float NULL,
    [M12] float NULL,
    [M2] float NULL,
    [M22] float NULL,
    [M3] float NULL,
    [M32] float NULL,
    [MC1] float NULL,
    [MC12] float NULL,
    [MC2] float NULL,
    [MC22] float NULL,
    [MC3] float NULL,
    [MC32] float NULL,
    [PFF_M1] float NULL,
    [PFF_M2] float NULL,
    [PFF_M3] float NULL,
    [PFF_M4] float NULL,
    [PFF_M5] float NULL,
    [PFF_M6] float NULL,
    [PFF_M7] float NULL,
    [PFF_M8] float NULL,
    [PFF_M9] float NULL,
    CONSTRAINT [PK_PR_ConfigProvidentFund] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[PR_ConfigReduce] (
    [Child] nvarchar(255) NULL,
    [ChildNStudy] float NULL,
    [ChildYStudy] float NULL,
    [Collect] float NULL,
    [Comfort] float NULL,
    [Donate] float NULL,
    [Family] float NULL,
    [ID_Company] numeric(18,0) NULL,
    [InsurePerson] float NULL,
    [InsureSpouse] float NULL,
    [Interest] float NULL,
    [LTFMax] float NULL,
    [LTFPay] float NULL,
    [Person] float NULL,
    [PersonMoney] float NULL,
    [PersonPercent] float NULL,
    [PF] float NULL,
    [ProvidentMax] float NULL,
    [ProvidentMaxPay] float NULL,
    [ProvidentPay] float NULL,
    [RMFMax] float NULL,
    [RMFPay] float NULL,
    [SocialMax] float NULL,
    [SocialPay] float NULL,
    [SPFamily] float NULL,
    [Spouse] nvarchar(255) NULL,
    [StudyMax] float NULL,
    [StudyPay] float NULL,
    [SSFMax] float NULL,
    [SSFPay] float NULL,
    [ChkMarried] bit NULL,
    [CPSOver] float NULL,
    [Disabled] float(53) NULL,
    [handicap] float(53) NULL,
    [HealthMax] float(53) NULL,
    [Home] float NULL,
    [InsParent] float NULL,
    [OvrAge] float NULL,
    [PensionInsNotOver] float(53) NULL,
    [PensionInsRate] float(53) NULL,
    [PFSavingnation] float(53) NULL,
    [SportMax] float NULL,
    [SportPay] float NULL,
    [Tour] float(53) NULL,
    CONSTRAINT [PK_PR_ConfigReduce] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[PR_ConfigRound] (
    [ConfigRoundID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [F1] real NULL,
    [F2] real NULL,
    [F3] real NULL,
    [F4] real NULL,
    [F5] real NULL,
    [ID_Company] numeric(18,0) NULL,
    [P1] bit NULL,
    [P2] bit NULL,
    [P3] bit NULL,
    [P4] bit NULL,
    [P5] bit NULL,
    [RoundChk] bit NULL,
    [RoundType] varchar(10) NULL,
    [T1] real NULL,
    [T2] real NULL,
    [T3] real NULL,
    [T4] real NULL,
    [T5] real NULL,
    CONSTRAINT [PK_PR_ConfigRound] PRIMARY KEY ([ConfigRoundID])
)
GO

CREATE TABLE [dbo].[PR_ConfigSetPeriod] (
    [ConfigSetPeriodID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_Company] numeric(18,0) NULL,
    [SetPeriodDateEnd] datetime NULL,
    [setperioddatepay] datetime NULL,
    [SetPeriodDateStart] datetime NULL,
    [SetPeriodMonth] varchar(4) NULL,
    [SetPeriodPeriod] varchar(4) NULL,
    [SetPeriodSpecial] float NULL,
    [SetPeriodYear] varchar(4) NULL,
    CONSTRAINT [PK_PR_ConfigSetPeriod] PRIMARY KEY ([ConfigSetPeriodID])
)
GO

CREATE TABLE [dbo].[PR_ConfigTax] (
    [ID_Company] numeric(18,0) NULL,
    [Tax1] float NULL,
    [Tax2] float NULL,
    [Tax3] float NULL,
    [Tax4] float NULL,
    [Tax5] float NULL,
    [Tax6] float NULL,
    [Tax7] float NULL,
    [TaxF1] float NULL,
    [TaxF2] float NULL,
    [TaxF3] float NULL,
    [TaxF4] float NULL,
    [TaxF5] float NULL,
    [TaxF6] float NULL,
    [TaxF7] float NULL,
    [TaxP1] float NULL,
    [TaxP2] float NULL,
    [TaxP3] float NULL,
    [TaxP4] float NULL,
    [TaxP5] float NULL,
    [TaxP6] float NULL,
    [TaxP7] float NULL,
    [TaxStep1] float NULL,
    [TaxStep2] float NULL,
    [TaxStep3] float NULL,
    [TaxStep4] float NULL,
    [TaxStep5] float NULL,
    [TaxStep6] float NULL,
    [TaxStep7] float NULL,
    [TaxT1] float NULL,
    [TaxT2] float NULL,
    [TaxT3] float NULL,
    [TaxT4] float NULL,
    [TaxT5] float NULL,
    [TaxT6] float NULL,
    [TaxT7] float NULL,
    [Tax8] float NULL,
    [TaxF8] float NULL,
    [TaxP8] float NULL,
    [TaxStep8] float NULL,
    [TaxT8] float NULL,
    [Tax9] float NULL,
    [TaxF9] float NULL,
    [TaxP9] float NULL,
    [TaxStep9] float NULL,
    [TaxT9] float NULL,
    [Tax10] float NULL,
    [TaxF10] float NULL,
    [TaxP10] float NULL,
    [TaxStep10] float NULL,
    [TaxT10] float NULL,
    CONSTRAINT [PK_PR_ConfigTax] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[PR_TanaInvoice] (
    [TanaInvoiceID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CompanyID] numeric(18,0) NULL,
    [InvoiceDate] datetime NULL,
    [Monney] float NULL,
    [PayTypeID] varchar(1) NULL,
    [PersonID] numeric(18,0) NULL,
    [StatusDel] bit NULL,
    CONSTRAINT [PK_PR_TanaInvoice] PRIMARY KEY ([TanaInvoiceID])
)
GO

CREATE TABLE [dbo].[PRM_AllowanceSection] (
    [AllowanceSectionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ASName] nvarchar(255) NULL,
    [IDAllwSect] float NULL,
    CONSTRAINT [PK_PRM_AllowanceSection] PRIMARY KEY ([AllowanceSectionID])
)
GO

CREATE TABLE [dbo].[PRM_BranchBank] (
    [BranchBankID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BranchBankNameE] nvarchar(255) NULL,
    [BranchBankNameT] varchar(100) NULL,
    CONSTRAINT [PK_PRM_BranchBank] PRIMARY KEY ([BranchBankID])
)
GO

CREATE TABLE [dbo].[PRM_BranchPF] (
    [BranchPFID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [BranchPFNameE] nvarchar(255) NULL,
    [BranchPFNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PRM_BranchPF] PRIMARY KEY ([BranchPFID])
)
GO

CREATE TABLE [dbo].[PRM_BranchSSF] (
    [BranchSSFID] varchar(20) NOT NULL,
    [BranchSSFAdd] nvarchar(255) NULL,
    [BranchSSFAmphur] nvarchar(255) NULL,
    [BranchSSFDistrict] nvarchar(255) NULL,
    [BranchSSFNameE] nvarchar(255) NULL,
    [BranchSSFNameT] nvarchar(255) NULL,
    [BranchSSFProv] nvarchar(255) NULL,
    [BranchSSFSoi] nvarchar(255) NULL,
    [BranchSSFStreet] nvarchar(255) NULL,
    [Fax] varchar(50) NULL,
    [Tel] varchar(50) NULL,
    [ZipCode] varchar(10) NULL,
    [CompanyID] numeric(18, 0) NOT NULL,
    CONSTRAINT [PK_PRM_BranchSSF] PRIMARY KEY ([BranchSSFID], [CompanyID])
)
GO

CREATE TABLE [dbo].[PRM_CostCenter] (
    [CostCenterID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CostCenterCode] nvarchar(50) NULL,
    [CostCenterNameE] varchar(100) NULL,
    [CostCenterNameT] varchar(100) NULL,
    CONSTRAINT [PK_PRM_CostCenter] PRIMARY KEY ([CostCenterID])
)
GO

CREATE TABLE [dbo].[PRM_DetailPaymentSeltalix] (
    [DetailPaymentSeltalixID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CodeFunds] nvarchar(50) NULL,
    [ID_Company] numeric(18,0) NULL,
    [IncomeAuto] varchar(5) NULL,
    [MatGroup] nvarchar(50) NULL,
    [NameFunds] nvarchar(50) NULL,
    [Remark] varchar(250) NULL,
    CONSTRAINT [PK_PRM_DetailPaymentSeltalix] PRIMARY KEY ([DetailPaymentSeltalixID])
)
GO

CREATE TABLE [dbo].[PRM_GroupReport] (
    [ID_GroupReport] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Group1] nvarchar(255) NULL,
    [Group2] nvarchar(255) NULL,
    [Group3] nvarchar(255) NULL,
    [ID_Company] numeric(18,0) NULL,
    CONSTRAINT [PK_PRM_GroupReport] PRIMARY KEY ([ID_GroupReport])
)
GO

CREATE TABLE [dbo].[PRM_PayType] (
    [PayTypeID] varchar(1) NOT NULL,
    [PayTypeNameE] nvarchar(255) NULL,
    [PayTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PRM_PayType] PRIMARY KEY ([PayTypeID])
)
GO

CREATE TABLE [dbo].[PRM_SpouseTaxType] (
    [SpouseTaxTypeID] varchar(1) NOT NULL,
    CONSTRAINT [PK_PRM_SpouseTaxType] PRIMARY KEY ([SpouseTaxTypeID])
)
GO

CREATE TABLE [dbo].[PRM_TanaPayType] (
    [TanaPayTypeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PayTypeID] varchar(1) NULL,
    [PayTypeNameE] nvarchar(255) NULL,
    [PayTypeNameT] nvarchar(255) NULL,
    CONSTRAINT [PK_PRM_TanaPayType] PRIMARY KEY ([TanaPayTypeID])
)
GO

CREATE TABLE [dbo].[PRM_TaxType] (
    [TaxTypeID] varchar(1) NOT NULL,
    [taxtypeNameE] nvarchar(255) NULL,
    CONSTRAINT [PK_PRM_TaxType] PRIMARY KEY ([TaxTypeID])
)
GO

CREATE TABLE [dbo].[PRM_WorkSpouse] (
    [WorkSpouseID] varchar(1) NOT NULL,
    CONSTRAINT [PK_PRM_WorkSpouse] PRIMARY KEY ([WorkSpouseID])
)
GO

CREATE TABLE [dbo].[PRT_Amount] (
    [AmountID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AmountMoney] float NULL,
    [AmountMonth] varchar(2) NULL,
    [AmountPeriod] varchar(2) NULL,
    [AmountYear] varchar(4) NULL,
    [IncomeAuto] varchar(5) NULL,
    [IncomeAutoInt] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_Amount] PRIMARY KEY ([AmountID])
)
GO

CREATE UNIQUE INDEX [UX_PRT_Amount] ON [dbo].[PRT_Amount] ([PersonID], [AmountPeriod], [AmountMonth], [AmountYear], [IncomeAuto])
GO

CREATE TABLE [dbo].[PRT_AmountFix] (
    [AmountFixID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AmountMoney] float NULL,
    [DateEnd] smalldatetime NULL,
    [DateStart] smalldatetime NULL,
    [IncomeAuto] varchar(5) NULL,
    [newtotalPeriod] varchar(4) NULL,
    [Period1] bit NULL,
    [Period2] bit NULL,
    [Period3] bit NULL,
    [Period4] bit NULL,
    [Period5] bit NULL,
    [PeriodMax] int NULL,
    [PeriodTotal] int NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_AmountFix] PRIMARY KEY ([AmountFixID])
)
GO

CREATE TABLE [dbo].[PRT_ConfigPayrollReport] (
    [ReportID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [chkDefault] bit NULL,
    [Column110Field] varchar(500) NULL,
    [Column110FieldE] varchar(500) NULL,
    [Column110NameE] varchar(50) NULL,
    [Column110NameT] varchar(50) NULL,
    [Column111Field] varchar(500) NULL,
    [Column111FieldE] varchar(500) NULL,
    [Column111NameE] varchar(50) NULL,
    [Column111NameT] varchar(50) NULL,
    [Column112Field] varchar(500) NULL,
    [Column112FieldE] varchar(500) NULL,
    [Column112NameE] varchar(50) NULL,
    [Column112NameT] varchar(50) NULL,
    [Column113Field] varchar(500) NULL,
    [Column113FieldE] varchar(500) NULL,
    [Column113NameE] varchar(50) NULL,
    [Column113NameT] varchar(50) NULL,
    [Column114Field] varchar(500) NULL,
    [Column114FieldE] varchar(500) NULL,
    [Column114NameE] varchar(50) NULL,
    [Column114NameT] varchar(50) NULL,
    [Column115Field] varchar(500) NULL,
    [Column115FieldE] varchar(500) NULL,
    [Column115NameE] varchar(50) NULL,
    [Column115NameT] varchar(50) NULL,
    [Column116Field] varchar(500) NULL,
    [Column116FieldE] varchar(500) NULL,
    [Column116NameE] varchar(50) NULL,
    [Column116NameT] varchar(50) NULL,
    [Column117Field] varchar(500) NULL,
    [Column117FieldE] varchar(500) NULL,
    [Column117NameE] varchar(50) NULL,
    [Column117NameT] varchar(50) NULL,
    [Column118Field] varchar(500) NULL,
    [Column118FieldE] varchar(500) NULL,
    [Column118NameE] varchar(50) NULL,
    [Column118NameT] varchar(50) NULL,
    [Column119Field] varchar(500) NULL,
    [Column119FieldE] varchar(500) NULL,
    [Column119NameE] varchar(50) NULL,
    [Column119NameT] varchar(50) NULL,
    [Column11Field] varchar(500) NULL,
    [Column11FieldE] varchar(500) NULL,
    [Column11NameE] varchar(50) NULL,
    [Column11NameT] varchar(50) NULL,
    [Column120Field] varchar(500) NULL,
    [Column120FieldE] varchar(500) NULL,
    [Column120NameE] varchar(50) NULL,
    [Column120NameT] varchar(50) NULL,
    [Column12Field] varchar(500) NULL,
    [Column12FieldE] varchar(500) NULL,
    [Column12NameE] varchar(50) NULL,
    [Column12NameT] varchar(50) NULL,
    [Column13Field] varchar(500) NULL,
    [Column13FieldE] varchar(500) NULL,
    [Column13NameE] varchar(50) NULL,
    [Column13NameT] varchar(50) NULL,
    [Column14Field] varchar(500) NULL,
    [Column14FieldE] varchar(500) NULL,
    [Column14NameE] varchar(50) NULL,
    [Column14NameT] varchar(50) NULL,
    [Column15Field] varchar(500) NULL,
    [Column15FieldE] varchar(500) NULL,
    [Column15NameE] varchar(50) NULL,
    [Column15NameT] varchar(50) NULL,
    [Column16Field] varchar(500) NULL,
    [Column16FieldE] varchar(500) NULL,
    [Column16NameE] varchar(50) NULL,
    [Column16NameT] varchar(50) NULL,
    [Column17Field] varchar(500) NULL,
    [Column17FieldE] varchar(500) NULL,
    [Column17NameE] varchar(50) NULL,
    [Column17NameT] varchar(50) NULL,
    [Column18Field] varchar(500) NULL,
    [Column18FieldE] varchar(500) NULL,
    [Column18NameE] varchar(50) NULL,
    [Column18NameT] varchar(50) NULL,
    [Column19Field] varchar(500) NULL,
    [Column19FieldE] varchar(500) NULL,
    [Column19NameE] varchar(50) NULL,
    [Column19NameT] varchar(50) NULL,
    [Column210Field] varchar(500) NULL,
    [Column210FieldE] varchar(500) NULL,
    [Column210NameE] varchar(50) NULL,
    [Column210NameT] varchar(50) NULL,
    [Column211Field] varchar(500) NULL,
    [Column211FieldE] varchar(500) NULL,
    [Column211NameE] varchar(50) NULL,
    [Column211NameT] varchar(50) NULL,
    [Column212Field] varchar(500) NULL,
    [Column212FieldE] varchar(500) NULL,
    [Column212NameE] varchar(50) NULL,
    [Column212NameT] varchar(50) NULL,
    [Column213Field] varchar(500) NULL,
    [Column213FieldE] varchar(500) NULL,
    [Column213NameE] varchar(50) NULL,
    [Column213NameT] varchar(50) NULL,
    [Column214Field] varchar(500) NULL,
    [Column214FieldE] varchar(500) NULL,
    [Column214NameE] varchar(50) NULL,
    [Column214NameT] varchar(50) NULL,
    [Column215Field] varchar(500) NULL,
    [Column215FieldE] varchar(500) NULL,
    [Column215NameE] varchar(50) NULL,
    [Column215NameT] varchar(50) NULL,
    [Column216Field] varchar(500) NULL,
    [Column216FieldE] varchar(500) NULL,
    [Column216NameE] varchar(50) NULL,
    [Column216NameT] varchar(50) NULL,
    [Column217Field] varchar(500) NULL,
    [Column217FieldE] varchar(500) NULL,
    [Column217NameE] varchar(50) NULL,
    [Column217NameT] varchar(50) NULL,
    [Column218Field] varchar(500) NULL,
    [Column218FieldE] varchar(500) NULL,
    [Column218NameE] varchar(50) NULL,
    [Column218NameT] varchar(50) NULL,
    [Column219Field] varchar(500) NULL,
    [Column219FieldE] varchar(500) NULL,
    [Column219NameE] varchar(50) NULL,
    [Column219NameT] varchar(50) NULL,
    [Column21Field] varchar(500) NULL,
    [Column21FieldE] varchar(500) NULL,
    [Column21NameE] varchar(50) NULL,
    [Column21NameT] varchar(50) NULL,
    [Column220Field] varchar(500) NULL,
    [Column220FieldE] varchar(500) NULL,
    [Column220NameE] varchar(50) NULL,
    [Column220NameT] varchar(50) NULL,
    [Column22Field] varchar(500) NULL,
    [Column22FieldE] varchar(500) NULL,
    [Column22NameE] varchar(50) NULL,
    [Column22NameT] varchar(50) NULL,
    [Column23Field] varchar(500) NULL,
    [Column23FieldE] varchar(500) NULL,
    [Column23NameE] varchar(50) NULL,
    [Column23NameT] varchar(50) NULL,
    [Column24Field] varchar(500) NULL,
    [Column24FieldE] varchar(500) NULL,
    [Column24NameE] varchar(50) NULL,
    [Column24NameT] varchar(50) NULL,
    [Column25Field] varchar(500) NULL,
    [Column25FieldE] varchar(500) NULL,
    [Column25NameE] varchar(50) NULL,
    [Column25NameT] varchar(50) NULL,
    [Column26Field] varchar(500) NULL,
    [Column26FieldE] varchar(500) NULL,
    [Column26NameE] varchar(50) NULL,
    [Column26NameT] varchar(50) NULL,
    [Column27Field] varchar(500) NULL,
    [Column27FieldE] varchar(500) NULL,
    [Column27NameE] varchar(50) NULL,
    [Column27NameT] varchar(50) NULL,
    [Column28Field] varchar(500) NULL,
    [Column28FieldE] varchar(500) NULL,
    [Column28NameE] varchar(50) NULL,
    [Column28NameT] varchar(50) NULL,
    [Column29Field] varchar(500) NULL,
    [Column29FieldE] varchar(500) NULL,
    [Column29NameE] varchar(50) NULL,
    [Column29NameT] varchar(50) NULL,
    [nLine] varchar(1) NULL,
    [PeperType] varchar(1) NULL,
    [ReportCode] varchar(20) NULL,
    [ReportNameE] varchar(50) NULL,
    [ReportNameT] varchar(50) NULL,
    [ReportType] varchar(1) NULL,
    CONSTRAINT [PK_PRT_ConfigPayrollReport] PRIMARY KEY ([ReportID])
)
GO

CREATE TABLE [dbo].[PRT_DataPay] (
    [AccountCode] nvarchar(250) NULL,
    [AccountNO] varchar(20) NULL,
    [AccumulatePF] float NULL,
    [AccumulatePFC] float NULL,
    [BankNameID] numeric(30,0) NULL DEFAULT (1),
    [BranchBankID] numeric(5,0) NULL,
    [BranchPFID] varchar(20) NULL,
    [BranchSSFID] varchar(20) NULL,
    [ChildNOStudy] float NULL,
    [ChildStudy] float NULL,
    [ChkFather] bit NULL DEFAULT (0),
    [ChkMather] bit NULL DEFAULT (0),
    [chkPF] bit NULL DEFAULT (0),
    [ChkSSF] bit NULL DEFAULT (0),
    [ChkTax] bit NULL DEFAULT (0),
    [Collect] float NULL,
    [Comfort] float NULL,
    [CostCenterID] numeric(18,0) NULL,
    [Donate] float NULL,
    [FatherID] numeric(18,0) NULL,
    [HourMProcess] float NULL,
    [InsurePerson] float NULL,
    [Interest] float NULL,
    [LTF] float NULL,
    [MatherID] numeric(18,0) NULL,
    [MaxPeriod] varchar(4) NULL,
    [MonthProcess] float NULL,
    [OT6] nvarchar(10) NULL DEFAULT ('0'),
    [PayTypeID] varchar(1) NULL DEFAULT ('B'),
    [Period1] bit NULL DEFAULT (0),
    [Period2] bit NULL DEFAULT (0),
    [Period3] bit NULL DEFAULT (0),
    [Period4] bit NULL DEFAULT (0),
    [Period5] bit NULL DEFAULT (0),
    [PeriodSP] float NULL DEFAULT (0),
    [PersonID] numeric(18,0) NULL,
    [PFComCal] varchar(1) NULL DEFAULT ('N'),
    [PFCPay] float NULL,
    [PFDateExit] datetime NULL,
    [PFDateStart] datetime NULL,
    [PFEmpCal] float NULL,
    [PFPay] float NULL,
    [RMF] float NULL,
    [SPChkFather] bit NULL DEFAULT (0),
    [SPChkMather] bit NULL DEFAULT (0),
    [SPCollect] float NULL,
    [SPComfort] float NULL,
    [SPDonate] float NULL,
    [SPFatherID] numeric(18,0) NULL,
    [SPInsure] float NULL,
    [SPInterest] float NULL,
    [SPLTF] float NULL,
    [SPMatherID] numeric(18,0) NULL,
    [SpouseTaxTypeID] varchar(1) NULL DEFAULT ('-'),
    [SPPF] float NULL,
    [SPRMF] float NULL,
    [SPSSF] float NULL,
    [SPStudy] float NULL,
    [SPTax] float NULL,
    [SPTotalIncome] float NULL,
    [Study] float NULL,
    [TaxFix] float NULL,
    [TaxMode] nvarchar(255) NULL DEFAULT ('P'),
    [TaxPer] float NULL,
    [TaxTypeID] varchar(1) NULL DEFAULT ('X'),
    [TotalPeriod] varchar(4) NULL,
    [WorkSpouseID] varchar(1) NULL DEFAULT ('-'),
    [BranchTaxID] nvarchar(50) NULL DEFAULT ('0000'),
    [Chk20] bit NULL DEFAULT (0),
    [ChkTax95] float(53) NULL DEFAULT (0),
    [Disabled] bit NULL DEFAULT (0),
    CONSTRAINT [PK_PRT_DataPay] PRIMARY KEY ([PersonID])
)
GO

CREATE TABLE [dbo].[PRT_Guarantee_meena] (
    [Guarantee_meenaID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Guarantee_bring] float NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_Guarantee_meena] PRIMARY KEY ([Guarantee_meenaID])
)
GO

CREATE TABLE [dbo].[PRT_IncomePosition] (
    [IncomePositionID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Amount] float NULL,
    [AmountMoney] float NULL,
    [ID_Company] numeric(18,0) NULL,
    [IncomeAuto] varchar(5) NULL,
    [Period1] bit NULL,
    [Period2] bit NULL,
    [Period3] bit NULL,
    [Period4] bit NULL,
    [Period5] bit NULL,
    [PeriodTotal] int NULL,
    [PositionID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_IncomePosition] PRIMARY KEY ([IncomePositionID])
)
GO

CREATE TABLE [dbo].[PRT_NewPF] (
    [NewPFID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PersonID] numeric(18,0) NULL,
    [PStatus] varchar(2) NULL,
    CONSTRAINT [PK_PRT_NewPF] PRIMARY KEY ([NewPFID])
)
GO

CREATE TABLE [dbo].[PRT_Payment] (
    [PaymentID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AccountNO_P] varchar(20) NULL,
    [Amount] float NULL,
    [BankName_P] varchar(10) NULL,
    [BankNameCode_P] varchar(10) NULL,
    [BaseAmountFix_P] float NULL,
    [chkPF] bit NULL,
    [ChkSSF] bit NULL,
    [ChkTax] bit NULL,
    [Cmb1ID] numeric(18,0) NULL,
    [Cmb2ID] numeric(18,0) NULL,
    [Cmb3ID] numeric(18,0) NULL,
    [IncomeAuto] varchar(5) NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayTypeID_P] varchar(1) NULL,
    [PayYear] varchar(4) NULL,
    [PersonID] numeric(18,0) NULL,
    [PositionID] numeric(18,0) NULL,
    [RatePFCom_P] float NULL,
    [RatePFEmp_P] float NULL,
    [RateSSFCom_P] float NULL,
    [RateSSFEmp_P] float NULL,
    [Salary] float NULL,
    [SumPeriod] varchar(4) NULL,
    CONSTRAINT [PK_PRT_Payment] PRIMARY KEY ([PaymentID])
)
GO

CREATE TABLE [dbo].[PRT_PaymentCostcenter] (
    [PaymentCostcenterID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Amount] float NULL,
    [Cmb1Code] varchar(100) NULL,
    [Cmb1ID] numeric(18,0) NULL,
    [Cmb1NameT] varchar(100) NULL,
    [Cmb2Code] varchar(100) NULL,
    [Cmb2ID] numeric(18,0) NULL,
    [Cmb2NameT] varchar(100) NULL,
    [Cmb3Code] varchar(100) NULL,
    [Cmb3ID] numeric(18,0) NULL,
    [Cmb3NameT] varchar(100) NULL,
    [IncomeAuto] varchar(5) NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayYear] varchar(4) NULL,
    [Per] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_PaymentCostcenter] PRIMARY KEY ([PaymentCostcenterID])
)
GO

CREATE TABLE [dbo].[PRT_Pbonus] (
    [PbonusID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Bonusrate] float NULL,
    [ckstatus] bit NULL,
    [Grade] varchar(5) NULL,
    [Mbonus] varchar(4) NULL,
    [PersonID] numeric(18,0) NULL,
    [SetPeriodPeriod] varchar(4) NULL,
    [Unit] nvarchar(10) NULL,
    [yBonus] varchar(4) NULL,
    CONSTRAINT [PK_PRT_Pbonus] PRIMARY KEY ([PbonusID])
)
GO

CREATE TABLE [dbo].[PRT_TimeSheet] (
    [TimeSheetID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AbsentB] float NULL,
    [AbsentD] int NULL,
    [AbsentH] int NULL,
    [AbsentM] int NULL,
    [EarlyB] float NULL,
    [EarlyH] int NULL,
    [EarlyM] int NULL,
    [FoodN] float NULL,
    [FoodOT] float NULL,
    [FoodOVOT] float NULL,
    [HolidayNoPay] int NULL,
    [HolidayPay] int NULL,
    [LateB] float NULL,
    [LateH] int NULL,
    [LateM] int NULL,
    [LeaveDB] float NULL,
    [LeaveDD] int NULL,
    [LeaveDH] int NULL,
    [LeaveDM] int NULL,
    [LeaveIB] float NULL,
    [LeaveID] int NULL,
    [LeaveIH] int NULL,
    [LeaveIM] int NULL,
    [OH1] float NULL,
    [OH2] float NULL,
    [OH3] float NULL,
    [OH4] float NULL,
    [OH5] float NULL,
    [OM1] float NULL,
    [OM2] float NULL,
    [OM3] float NULL,
    [OM4] float NULL,
    [OM5] float NULL,
    [OT1B] float NULL,
    [OT1H] int NULL,
    [OT1H_B] float NULL,
    [OT1H_H] float NULL,
    [OT1H_M] float NULL,
    [OT1M] int NULL,
    [OT1N_B] float NULL,
    [OT1N_H] float NULL,
    [OT1N_M] float NULL,
    [OT1WH_B] float NULL,
    [OT1WH_H] float NULL,
    [OT1WH_M] float NULL,
    [OT2B] float NULL,
    [OT2H] int NULL,
    [OT2H_B] float NULL,
    [OT2H_H] float NULL,
    [OT2H_M] float NULL,
    [OT2M] int NULL,
    [OT2N_B] float NULL,
    [OT2N_H] float NULL,
    [OT2N_M] float NULL,
    [OT2WH_B] float NULL,
    [OT2WH_H] float NULL,
    [OT2WH_M] float NULL,
    [OT3B] float NULL,
    [OT3H] int NULL,
    [OT3H_B] float NULL,
    [OT3H_H] float NULL,
    [OT3H_M] float NULL,
    [OT3M] int NULL,
    [OT3N_B] float NULL,
    [OT3N_H] float NULL,
    [OT3N_M] float NULL,
    [OT3WH_B] float NULL,
    [OT3WH_H] float NULL,
    [OT3WH_M] float NULL,
    [OT4B] float NULL,
    [OT4H] int NULL,
    [OT4H_B] float NULL,
    [OT4H_H] float NULL,
    [OT4H_M] float NULL,
    [OT4M] int NULL,
    [OT4N_B] float NULL,
    [OT4N_H] float NULL,
    [OT4N_M] float NULL,
    [OT4WH_B] float NULL,
    [OT4WH_H] float NULL,
    [OT4WH_M] float NULL,
    [OT5B] float NULL,
    [OT5H] int NULL,
    [OT5H_B] float NULL,
    [OT5H_H] float NULL,
    [OT5H_M] float NULL,
    [OT5M] int NULL,
    [OT5N_B] float NULL,
    [OT5N_H] float NULL,
    [OT5N_M] float NULL,
    [OT5WH_B] float NULL,
    [OT5WH_H] float NULL,
    [OT5WH_M] float NULL,
    [OT6B] float NULL,
    [OT6H] int NULL,
    [OT6H_B] float NULL,
    [OT6H_H] float NULL,
    [OT6H_M] float NULL,
    [OT6M] int NULL,
    [OT6N_B] float NULL,
    [OT6N_H] float NULL,
    [OT6N_M] float NULL,
    [OT6WH_B] float NULL,
    [OT6WH_H] float NULL,
    [OT6WH_M] float NULL,
    [PersonCode] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    [SDate] date NULL,
    [ShiftN] float NULL,
    [ShiftOT] float NULL,
    [ShiftOVOT] float NULL,
    [Special1] float NULL,
    [Special2] float NULL,
    [Special3] float NULL,
    [Special4] float NULL,
    [StatusType] nvarchar(255) NULL,
    [TDate] datetime NULL,
    [TSMonth] varchar(2) NULL,
    [TSPeriod] varchar(2) NULL,
    [TSYear] varchar(5) NULL,
    [WorkB] float NULL,
    [WorkD] int NULL,
    [WorkDec] int NULL,
    [WorkH] int NULL,
    [WorkHoliday] int NULL,
    [WorkM] int NULL,
    CONSTRAINT [PK_PRT_TimeSheet] PRIMARY KEY ([TimeSheetID])
)
GO

CREATE TABLE [dbo].[PRT_TmpPayrollReport] (
    [AB] nvarchar(20) NULL,
    [CM1] nvarchar(200) NULL,
    [CM2] nvarchar(200) NULL,
    [CM3] nvarchar(200) NULL,
    [CM4] nvarchar(200) NULL,
    [CM5] nvarchar(200) NULL,
    [CM6] nvarchar(200) NULL,
    [Col101] varbinary(max) NULL,
    [Col102] varbinary(max) NULL,
    [Col103] varbinary(max) NULL,
    [Col104] varbinary(max) NULL,
    [Col105] varbinary(max) NULL,
    [Col106] varbinary(max) NULL,
    [Col107] varbinary(max) NULL,
    [Col108] varbinary(max) NULL,
    [Col109] varbinary(max) NULL,
    [Col110] varbinary(max) NULL,
    [Col111] varbinary(max) NULL,
    [Col112] varbinary(max) NULL,
    [Col113] varbinary(max) NULL,
    [Col114] varbinary(max) NULL,
    [Col115] varbinary(max) NULL,
    [Col116] varbinary(max) NULL,
    [Col117] varbinary(max) NULL,
    [Col118] varbinary(max) NULL,
    [Col119] varbinary(max) NULL,
    [Col120] varbinary(max) NULL,
    [Col201] varbinary(max) NULL,
    [Col202] varbinary(max) NULL,
    [Col203] varbinary(max) NULL,
    [Col204] varbinary(max) NULL,
    [Col205] varbinary(max) NULL,
    [Col206] varbinary(max) NULL,
    [Col207] varbinary(max) NULL,
    [Col208] varbinary(max) NULL,
    [Col209] varbinary(max) NULL,
    [Col210] varbinary(max) NULL,
    [Col211] varbinary(max) NULL,
    [Col212] varbinary(max) NULL,
    [Col213] varbinary(max) NULL,
    [Col214] varbinary(max) NULL,
    [Col215] varbinary(max) NULL,
    [Col216] varbinary(max) NULL,
    [Col217] varbinary(max) NULL,
    [Col218] varbinary(max) NULL,
    [Col219] varbinary(max) NULL,
    [Col220] varbinary(max) NULL,
    [Com_Name] nvarchar(200) NULL,
    [CompanyMonth] varchar(2) NULL,
    [CompanyPeriod] varchar(2) NULL,
    [CompanyYear] varchar(4) NULL,
    [ER] nvarchar(20) NULL,
    [G1] numeric(30,0) NULL,
    [G2] numeric(30,0) NULL,
    [G3] nvarchar(200) NULL,
    [ID_PayrollReport] numeric(18,0) NULL,
    [LA] nvarchar(20) NULL,
    [LE] nvarchar(20) NULL,
    [OT1] nvarchar(10) NULL,
    [OT2] nvarchar(10) NULL,
    [OT3] nvarchar(10) NULL,
    [OT4] nvarchar(10) NULL,
    [OT5] nvarchar(10) NULL,
    [OT6] nvarchar(10) NULL,
    [PersonCode] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    [PersonName] nvarchar(200) NULL,
    [Position] nvarchar(200) NULL,
    [SumWork] nvarchar(20) NULL,
    [typeEmp] nvarchar(200) NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpPayrollSlip] (
    [AB] nvarchar(20) NULL,
    [CM1] nvarchar(200) NULL,
    [CM2] nvarchar(200) NULL,
    [CM3] nvarchar(200) NULL,
    [CM4] nvarchar(200) NULL,
    [CM5] nvarchar(200) NULL,
    [CM6] nvarchar(200) NULL,
    [Col101] varbinary(max) NULL,
    [Col102] varbinary(max) NULL,
    [Col103] varbinary(max) NULL,
    [Col104] varbinary(max) NULL,
    [Col105] varbinary(max) NULL,
    [Col106] varbinary(max) NULL,
    [Col107] varbinary(max) NULL,
    [Col108] varbinary(max) NULL,
    [Col109] varbinary(max) NULL,
    [Col110] varbinary(max) NULL,
    [Col111] varbinary(max) NULL,
    [Col112] varbinary(max) NULL,
    [Col113] varbinary(max) NULL,
    [Col114] varbinary(max) NULL,
    [Col115] varbinary(max) NULL,
    [Col116] varbinary(max) NULL,
    [Col117] varbinary(max) NULL,
    [Col118] varbinary(max) NULL,
    [Col119] varbinary(max) NULL,
    [Col120] varbinary(max) NULL,
    [Col201] varbinary(max) NULL,
    [Col202] varbinary(max) NULL,
    [Col203] varbinary(max) NULL,
    [Col204] varbinary(max) NULL,
    [Col205] varbinary(max) NULL,
    [Col206] varbinary(max) NULL,
    [Col207] varbinary(max) NULL,
    [Col208] varbinary(max) NULL,
    [Col209] varbinary(max) NULL,
    [Col210] varbinary(max) NULL,
    [Col211] varbinary(max) NULL,
    [Col212] varbinary(max) NULL,
    [Col213] varbinary(max) NULL,
    [Col214] varbinary(max) NULL,
    [Col215] varbinary(max) NULL,
    [Col216] varbinary(max) NULL,
    [Col217] varbinary(max) NULL,
    [Col218] varbinary(max) NULL,
    [Col219] varbinary(max) NULL,
    [Col220] varbinary(max) NULL,
    [Com_Name] nvarchar(200) NULL,
    [CompanyMonth] varchar(2) NULL,
    [CompanyPeriod] varchar(2) NULL,
    [CompanyYear] varchar(4) NULL,
    [ER] nvarchar(20) NULL,
    [G1] numeric(30,0) NULL,
    [G2] numeric(30,0) NULL,
    [G3] nvarchar(200) NULL,
    [ID_Slip] numeric(18,0) NULL,
    [LA] nvarchar(20) NULL,
    [LE] nvarchar(20) NULL,
    [OT1] nvarchar(10) NULL,
    [OT2] nvarchar(10) NULL,
    [OT3] nvarchar(10) NULL,
    [OT4] nvarchar(10) NULL,
    [OT5] nvarchar(10) NULL,
    [OT6] nvarchar(10) NULL,
    [PersonCode] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    [PersonName] nvarchar(200) NULL,
    [Position] nvarchar(200) NULL,
    [SumDe] varbinary(max) NULL,
    [SumIn] varbinary(max) NULL,
    [SumNet] varbinary(max) NULL,
    [SumWork] nvarchar(20) NULL,
    [typeEmp] nvarchar(200) NULL,
    [YTDInc] varbinary(max) NULL,
    [YTDPF] varbinary(max) NULL,
    [YTDPFC] varbinary(max) NULL,
    [YTDSSF] varbinary(max) NULL,
    [YTDSSFC] varbinary(max) NULL,
    [YTDTax] varbinary(max) NULL,
    [YTDTaxC] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpReport_Caretex] (
    [Amount] float NULL,
    [Cmb1Code] varchar(100) NULL,
    [Cmb1ID] numeric(18,0) NULL,
    [Cmb1NameT] varchar(100) NULL,
    [Cmb2Code] varchar(100) NULL,
    [Cmb2ID] numeric(18,0) NULL,
    [Cmb2NameT] varchar(100) NULL,
    [Cmb3Code] varchar(100) NULL,
    [Cmb3ID] numeric(18,0) NULL,
    [Cmb3NameT] varchar(100) NULL,
    [Company_ID] numeric(18,0) NULL,
    [IncomeAuto] varchar(5) NULL,
    [NPerson] int NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayYear] varchar(4) NULL,
    [TypeProcess] varchar(1) NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpReportPayroll] (
    [PersonID] numeric(18,0) NULL,
    [PRMonth] varchar(4) NULL,
    [PRPeriod] varchar(4) NULL,
    [PRYear] varchar(4) NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpReportSSF] (
    [TmpReportSSFID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [IncomeSSF] float NULL,
    [IncSSF] float NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_TmpReportSSF] PRIMARY KEY ([TmpReportSSFID])
)
GO

CREATE TABLE [dbo].[PRT_TmpReportTax] (
    [TmpReportTaxID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [AllwType1A] float NULL,
    [AllwType2A] float NULL,
    [AllwType3A] float NULL,
    [AllwType4A] float NULL,
    [IDAllwSect] float NULL,
    [IdentityID] varchar(50) NULL,
    [IncTax] float NULL,
    [PersonID] numeric(18,0) NULL,
    CONSTRAINT [PK_PRT_TmpReportTax] PRIMARY KEY ([TmpReportTaxID])
)
GO

CREATE TABLE [dbo].[PRT_TmpTax] (
    [DifTax] float NULL,
    [PayChildNStudy] float NULL,
    [PayChildYStudy] float NULL,
    [PayDonatePE1] float NULL,
    [PayFatherPE] float NULL,
    [PayInsurePE] float NULL,
    [PayInterestPE] float NULL,
    [PayLTFPE] float NULL,
    [PayLTFPE1] float NULL,
    [PayMatherPE] float NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayPFKHPE] float NULL,
    [PayPFKHPE1] float NULL,
    [PayPFKPE] float NULL,
    [PayPFKPE1] float NULL,
    [PayRMFPE] float NULL,
    [PayRMFPE1] float NULL,
    [PaySocialPE] float NULL,
    [PaySpouse] float NULL,
    [PayYear] varchar(4) NULL,
    [PeriodTotal] int NULL,
    [Person] float NULL,
    [Person1] float NULL,
    [PersonID] numeric(18,0) NULL,
    [PersonMoney] float NULL,
    [SumTaxDonate] float NULL,
    [SumTaxK] float NULL,
    [SumTaxK1] float NULL,
    [SumTaxKH] float NULL,
    [SumTaxKH1] float NULL,
    [SumTaxStudy] float NULL,
    [SumTaxStudy1] float NULL,
    [SumTaxTotal1] float NULL,
    [SumTaxTotal11] float NULL,
    [SumTaxTotal2] float NULL,
    [SumTaxTotal21] float NULL,
    [SumTaxTotal3] float NULL,
    [SumTaxTotal31] float NULL,
    [SumTaxTotal4] float NULL,
    [SumTaxTotal41] float NULL,
    [SumTaxTotal5] float NULL,
    [SumTaxTotal51] float NULL,
    [TaxAll] float NULL,
    [TaxPay] float NULL,
    [TaxPay1] float NULL,
    [TaxPayEmp] float NULL,
    [TaxPeriod] float NULL,
    [TaxSum] float NULL,
    [TaxSum1] float NULL,
    [TaxSumPayPast] float NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpTranferInDeWeb] (
    [CompanyID] numeric(18,0) NULL,
    [InDeAmount] float NULL,
    [IndeDate] datetime NULL,
    [InDePayID] numeric(18,0) NULL,
    [InDePayName] nvarchar(255) NULL,
    [MM] varchar(50) NULL,
    [PersonID] numeric(18,0) NULL,
    [PP] varchar(50) NULL,
    [YY] varchar(50) NULL
)
GO

CREATE TABLE [dbo].[PRT_TmpZaltatroLoan] (
    [PersonID] numeric(18,0) NULL
)
GO

CREATE TABLE [dbo].[RE_SkillComputer] (
    [skillcomputerid] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [skillcomputernamee] nvarchar(255) NULL,
    [skillcomputernamet] nvarchar(255) NULL,
    CONSTRAINT [PK_RE_SkillComputer] PRIMARY KEY ([skillcomputerid])
)
GO

CREATE TABLE [dbo].[RE_SkillSpecifition] (
    [skillspecifitionid] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [skillspecifitionnamee] nvarchar(255) NULL,
    [skillspecifitionnamet] nvarchar(255) NULL,
    CONSTRAINT [PK_RE_SkillSpecifition] PRIMARY KEY ([skillspecifitionid])
)
GO

CREATE TABLE [dbo].[SKIP_JobLogin] (
    [JobLoginID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [hostname] nvarchar(128) NULL,
    CONSTRAINT [PK_SKIP_JobLogin] PRIMARY KEY ([JobLoginID])
)
GO

CREATE TABLE [dbo].[TAM_ConfigProgramTime] (
    [ConfigProgramTimeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [keycode] nvarchar(255) NULL,
    [keycodeuser] nvarchar(255) NULL,
    [Type_Process] nvarchar(255) NULL,
    [Type_Process_E_Tiger] nvarchar(255) NULL,
    CONSTRAINT [PK_TAM_ConfigProgramTime] PRIMARY KEY ([ConfigProgramTimeID])
)
GO

CREATE TABLE [dbo].[TAM_SetPayment] (
    [setpaymentid] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ID_Company] numeric(18,0) NULL,
    CONSTRAINT [PK_TAM_SetPayment] PRIMARY KEY ([setpaymentid])
)
GO

CREATE TABLE [dbo].[TAM_SETUPCompany] (
    [ActiveDirectoryPath] nvarchar(255) NULL,
    [Company_Machine] nvarchar(50) NULL,
    [ID_Company] numeric(18,0) NULL,
    [Name_Special1] nvarchar(255) NULL,
    [Name_Special2] nvarchar(255) NULL,
    [Name_Special3] nvarchar(255) NULL,
    CONSTRAINT [PK_TAM_SETUPCompany] PRIMARY KEY ([ID_Company])
)
GO

CREATE TABLE [dbo].[TAM_TimeDay] (
    [TimeDayID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [leave4] float NULL,
    [leave5] float NULL,
    [leave7] float NULL,
    [LeaveD2] int NULL,
    [leaveD4] int NULL,
    [leaveD5] int NULL,
    [leaveD7] int NULL,
    [LeaveI2] int NULL,
    [LeaveI4] int NULL,
    [LeaveI5] int NULL,
    [LeaveI7] int NULL,
    [PersonID] numeric(18,0) NULL,
    [WorkDay] int NULL,
    CONSTRAINT [PK_TAM_TimeDay] PRIMARY KEY ([TimeDayID])
)
GO

CREATE TABLE [dbo].[TAM_TimeDay_tmp] (
    [TimeDay_tmpID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [Doc_Sick] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [WorkDay] int NULL,
    CONSTRAINT [PK_TAM_TimeDay_tmp] PRIMARY KEY ([TimeDay_tmpID])
)
GO

CREATE TABLE [dbo].[TAP_DataTime] (
    [DataTimeID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [ck_security] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [Special1] float NULL,
    [Special2] float NULL,
    [Special3] float NULL,
    CONSTRAINT [PK_TAP_DataTime] PRIMARY KEY ([DataTimeID])
)
GO

CREATE TABLE [dbo].[TAP_TimeSheet] (
    [TimeSheetID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [PersonID] numeric(18,0) NULL,
    [TSMonth] varchar(2) NULL,
    [TSPeriod] varchar(2) NULL,
    [TSYear] varchar(5) NULL,
    [AbsentB] float NULL,
    [AbsentD] int NULL,
    [AbsentH] int NULL,
    [AbsentM] int NULL,
    [Brilanix_MLD] nvarchar(20) NULL,
    [Brilanix_MLI] nvarchar(20) NULL,
    [EarlyB] float NULL,
    [EarlyH] int NULL,
    [EarlyM] int NULL,
    [EDate] datetime NULL,
    [EDateEOT] datetime NULL,
    [FoodN] float NULL,
    [FoodOT] float NULL,
    [FoodOVOT] float NULL,
    [HoliDayNoPay] int NULL,
    [HoliDayPay] int NULL,
    [L1] varchar(50) NULL,
    [L10] varchar(50) NULL,
    [L11] varchar(50) NULL,
    [L12] varchar(50) NULL,
    [L13] varchar(50) NULL,
    [L14] varchar(50) NULL,
    [L15] varchar(50) NULL,
    [L16] varchar(50) NULL,
    [L17] varchar(50) NULL,
    [L18] varchar(50) NULL,
    [L19] varchar(50) NULL,
    [L2] varchar(50) NULL,
    [L20] varchar(50) NULL,
    [L3] varchar(50) NULL,
    [L4] varchar(50) NULL,
    [L5] varchar(50) NULL,
    [L6] varchar(50) NULL,
    [L7] varchar(50) NULL,
    [L8] varchar(50) NULL,
    [L9] varchar(50) NULL,
    [LateB] float NULL,
    [LateH] int NULL,
    [LateM] int NULL,
    [LeaveDB] float NULL,
    [LeaveDD] int NULL,
    [LeaveDH] int NULL,
    [LeaveDM] int NULL,
    [LeaveIB] float NULL,
    [LeaveID] int NULL,
    [LeaveIH] int NULL,
    [LeaveIM] int NULL,
    [OT1H_B] float NULL,
    [OT1H_H] float NULL,
    [OT1H_M] float NULL,
    [OT1N_B] float NULL,
    [OT1N_H] float NULL,
    [OT1N_M] float NULL,
    [OT1WH_B] float NULL,
    [OT1WH_H] float NULL,
    [OT1WH_M] float NULL,
    [OT2H_B] float NULL,
    [OT2H_H] float NULL,
    [OT2H_M] float NULL,
    [OT2N_B] float NULL,
    [OT2N_H] float NULL,
    [OT2N_M] float NULL,
    [OT2WH_B] float NULL,
    [OT2WH_H] float NULL,
    [OT2WH_M] float NULL,
    [OT3H_B] float NULL,
    [OT3H_H] float NULL,
    [OT3H_M] float NULL,
    [OT3N_B] float NULL,
    [OT3N_H] float NULL,
    [OT3N_M] float NULL,
    [OT3WH_B] float NULL,
    [OT3WH_H] float NULL,
    [OT3WH_M] float NULL,
    [OT4H_B] float NULL,
    [OT4H_H] float NULL,
    [OT4H_M] float NULL,
    [OT4N_B] float NULL,
    [OT4N_H] float NULL,
    [OT4N_M] float NULL,
    [OT4WH_B] float NULL,
    [OT4WH_H] float NULL,
    [OT4WH_M] float NULL,
    [OT5H_B] float NULL,
    [OT5H_H] float NULL,
    [OT5H_M] float NULL,
    [OT5N_B] float NULL,
    [OT5N_H] float NULL,
    [OT5N_M] float NULL,
    [OT5WH_B] float NULL,
    [OT5WH_H] float NULL,
    [OT5WH_M] float NULL,
    [OT6H_B] float NULL,
    [OT6H_H] float NULL,
    [OT6H_M] float NULL,
    [OT6N_B] float NULL,
    [OT6N_H] float NULL,
    [OT6N_M] float NULL,
    [OT6WH_B] float NULL,
    [OT6WH_H] float NULL,
    [OT6WH_M] float NULL,
    [OTTDK_03H] int NULL,
    [OTTDK_03M] int NULL,
    [OTTDK_05H] int NULL,
    [OTTDK_05M] int NULL,
    [SDate] datetime NULL,
    [SDateEOT] datetime NULL,
    [ShiftN] float NULL,
    [ShiftOT] float NULL,
    [ShiftOVOT] float NULL,
    [Special1] float NULL,
    [Special2] float NULL,
    [Special3] float NULL,
    [Special4] float NULL,
    [StatusType] nvarchar(255) NULL,
    [TDate] datetime NULL,
    [WorkB] float NULL,
    [WorkD] int NULL,
    [WorkDec] int NULL,
    [WorkH] int NULL,
    [WorkHoliday] int NULL,
    [WorkM] int NULL,
    CONSTRAINT [PK_TAP_TimeSheet] PRIMARY KEY ([TimeSheetID])
)
GO

CREATE TABLE [dbo].[TAP_TotalCost] (
    [TotalCostID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [CMDID] numeric(18,0) NULL,
    [M_] varchar(4) NULL,
    [OT1] nvarchar(10) NULL,
    [OT2] nvarchar(10) NULL,
    [OT3] nvarchar(10) NULL,
    [OT4] nvarchar(10) NULL,
    [OT5] nvarchar(10) NULL,
    [OT6] nvarchar(10) NULL,
    [P_] nvarchar(255) NULL,
    [PersonID] numeric(18,0) NULL,
    [POT1] float NULL,
    [POT2] float NULL,
    [POT3] float NULL,
    [POT4] float NULL,
    [POT5] float NULL,
    [POT6] float NULL,
    [TimeTotal] float NULL,
    [TotalOT1] float NULL,
    [TotalOT2] float NULL,
    [TotalOT3] float NULL,
    [TotalOT4] float NULL,
    [TotalOT5] float NULL,
    [TotalOT6] float NULL,
    [WorkH] int NULL,
    [WorkR] float NULL,
    [Y_] int NULL,
    CONSTRAINT [PK_TAP_TotalCost] PRIMARY KEY ([TotalCostID])
)
GO

CREATE TABLE [dbo].[TAP_TotalTimeMachine] (
    [TotalTimeMachineID] numeric(18, 0) IDENTITY (1, 1) NOT NULL,
    [MachineNo] nvarchar(255) NULL,
    CONSTRAINT [PK_TAP_TotalTimeMachine] PRIMARY KEY ([TotalTimeMachineID])
)
GO

CREATE TABLE [dbo].[TMP_PayrollPelteno] (
    [Num] float NULL,
    [OpenErorStatus] bit NULL,
    [RPT_BankPathAttach] varchar(500) NULL,
    [RPT_ID] numeric(18,0) NULL,
    [RPT_PathAttach] varchar(500) NULL,
    [Send_Date] datetime NULL,
    [WP_Company] numeric(18,0) NULL,
    [WP_Month] varchar(2) NULL,
    [WP_NumSend] numeric(18,0) NULL,
    [WP_Period] varchar(2) NULL,
    [WP_Status] varchar(20) NULL,
    [WP_UserSend] numeric(18,0) NULL,
    [WP_Year] varchar(4) NULL
)
GO

CREATE TABLE [dbo].[TMP_RptPelteno] (
    [RPT_Code] varchar(500) NULL,
    [RPT_ID] numeric(18,0) NULL,
    [RPT_PathAttach] varchar(500) NULL,
    [RPT_Spath] varchar(500) NULL,
    [RPT_StatusSend] bit NULL
)
GO

CREATE TABLE [dbo].[tmpExcelNippo] (
    [Column1] float NULL,
    [Column10] float NULL,
    [Column11] float NULL,
    [Column12] float NULL,
    [Column13] float NULL,
    [Column14] float NULL,
    [Column15] float NULL,
    [Column16] float NULL,
    [Column17] float NULL,
    [Column18] float NULL,
    [Column19] float NULL,
    [Column2] float NULL,
    [Column20] float NULL,
    [Column21] float NULL,
    [Column22] float NULL,
    [Column23] float NULL,
    [Column24] float NULL,
    [Column25] float NULL,
    [Column26] float NULL,
    [Column27] float NULL,
    [Column28] float NULL,
    [Column29] float NULL,
    [Column3] float NULL,
    [Column30] float NULL,
    [Column31] float NULL,
    [Column32] float NULL,
    [Column33] float NULL,
    [Column34] float NULL,
    [Column35] float NULL,
    [Column36] float NULL,
    [Column37] float NULL,
    [Column38] float NULL,
    [Column39] float NULL,
    [Column4] float NULL,
    [Column40] float NULL,
    [Column5] float NULL,
    [Column6] float NULL,
    [Column7] float NULL,
    [Column8] float NULL,
    [Column9] float NULL,
    [ComName] varchar(50) NULL,
    [CompanyID] numeric(18,0) NULL,
    [CostCode] varchar(20) NULL,
    [CostID] numeric(18,0) NULL,
    [DateSave] datetime NULL,
    [DepCode] varchar(20) NULL,
    [DepID] numeric(18,0) NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayYear] varchar(4) NULL,
    [PercentCost] float NULL,
    [PercentType] float NULL,
    [PersonID] numeric(18,0) NULL,
    [TypeCode] varchar(20) NULL,
    [TypeID] numeric(18,0) NULL,
    [UserName] varchar(50) NULL
)
GO

CREATE TABLE [dbo].[tmpExcelralvinex] (
    [AcctCode] varchar(50) NULL,
    [AcctName] varchar(100) NULL,
    [BankAcctCode] varchar(100) NULL,
    [ComName] varchar(50) NULL,
    [Cr] float NULL,
    [Date_Pay] varchar(50) NULL,
    [DateSave] datetime NULL,
    [Description] nvarchar(250) NULL,
    [DocId] numeric(18,0) NULL,
    [Dr] float NULL,
    [LineNumber] numeric(18,0) NULL,
    [OrgCode] varchar(50) NULL,
    [PayMonth] varchar(2) NULL,
    [PayPeriod] varchar(2) NULL,
    [PayType] varchar(1) NULL,
    [PayYear] varchar(4) NULL,
    [UserName] varchar(50) NULL
)
GO

-- The bank tables: the bank screens drop and re-create them (their own DDL, as they send it),
-- so they must exist before the first import.
CREATE TABLE [PRM_BankName] (
    [BankNameID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [BankNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankNameE] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankName] [varchar] (10) COLLATE Thai_CI_AS NULL ,
    [Detail] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [Detail2] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankNameCode] [varchar] (10) COLLATE Thai_CI_AS NULL ,
    [BankNameType] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    CONSTRAINT [PK_PRM_BankName] PRIMARY KEY CLUSTERED ( [BankNameID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

CREATE TABLE [PRM_FormatBank] (
    [FormatBankID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [BanknameID] [numeric](30, 0) NULL ,
    [FFileName] [varchar] (20) COLLATE Thai_CI_AS NULL ,
    [FTypeName] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [FDrive] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [FType] [varchar] (20) COLLATE Thai_CI_AS NULL ,
    [ComCode] [int] NULL ,
    [BankOnly] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [BranchCode] [int] NULL ,
    CONSTRAINT [PK_PRM_FormatBank] PRIMARY KEY CLUSTERED ( [FormatBankID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

CREATE TABLE [PRM_FormatBankDetail] (
    [FormatBankDetailID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [FormatBankID] [numeric](30, 0) NULL ,
    [PosRecord] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [Ord] [int] NULL ,
    [OrdDetail] [int] NULL ,
    [DataName] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataField] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataVar] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataFix] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataType] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [FStart] [int] NULL ,
    [FLenght] [int] NULL ,
    [FDecimal] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [FDot] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [FFormat] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [FDelimitd] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [TypeYear] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [Near] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    CONSTRAINT [PK_PRM_FormatBankDetail] PRIMARY KEY CLUSTERED ( [FormatBankDetailID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

CREATE TABLE [PRM_BankName_Tmp] (
    [BankNameID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [BankNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankNameE] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankName] [varchar] (10) COLLATE Thai_CI_AS NULL ,
    [Detail] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [Detail2] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [BankNameCode] [varchar] (10) COLLATE Thai_CI_AS NULL ,
    [BankNameType] [varchar] (1) COLLATE Thai_CI_AS NULL ,editdate datetime NULL ,
    CONSTRAINT [PK_PRM_BankName_Tmp] PRIMARY KEY CLUSTERED ( [BankNameID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

CREATE TABLE [PRM_FormatBank_Tmp] (
    [FormatBankID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [BanknameID] [numeric](30, 0) NULL ,
    [FFileName] [varchar] (20) COLLATE Thai_CI_AS NULL ,
    [FTypeName] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [FDrive] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [FType] [varchar] (20) COLLATE Thai_CI_AS NULL ,
    [ComCode] [int] NULL ,
    [BankOnly] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [BranchCode] [int] NULL ,editdate datetime NULL,
    CONSTRAINT [PK_PRM_FormatBank_Tmp] PRIMARY KEY CLUSTERED ( [FormatBankID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

CREATE TABLE [PRM_FormatBankDetail_Tmp] (
    [FormatBankDetailID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,
    [FormatBankID] [numeric](30, 0) NULL ,
    [PosRecord] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [Ord] [int] NULL ,
    [OrdDetail] [int] NULL ,
    [DataName] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataField] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataVar] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataFix] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [DataType] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [FStart] [int] NULL ,
    [FLenght] [int] NULL ,
    [FDecimal] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [FDot] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [FFormat] [varchar] (100) COLLATE Thai_CI_AS NULL ,
    [FDelimitd] [varchar] (5) COLLATE Thai_CI_AS NULL ,
    [TypeYear] [varchar] (1) COLLATE Thai_CI_AS NULL ,
    [Near] [varchar] (1) COLLATE Thai_CI_AS NULL ,editdate datetime NULL,
    CONSTRAINT [PK_PRM_FormatBankDetail_Tmp] PRIMARY KEY CLUSTERED ( [FormatBankDetailID] ) ON [PRIMARY] ) ON [PRIMARY]
GO

-- The loans: the program's own DDL (UpdateDatabaseModul.Updates16To2.vb, with Charge_Period of Update344), made
-- here so that its flags CalOld, CalFix (Update212) and CalPMT (Update258) default to 0, as Update213
-- and Update259 set them: the loan screens bind them to check boxes, and a new loan leaves them empty.
CREATE TABLE [WFP_PersonLoan] (
    [PersonLoan_ID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ,
    [Person_ID] [numeric](18, 0) NULL ,
    [Loan_Code] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [CustomerNo] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [DocumentNo] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [LoanApprove_Date] [smalldatetime] NULL ,
    [LoanReceive_Date] [smalldatetime] NULL ,
    [LoanPay_Period] [smallint] NOT NULL ,
    [LoanPay_Money] [float] NOT NULL ,
    [StatusLoan_Pay] [bit] NULL ,
    [Charge] [float] NULL ,
    [Remark] [varchar] (250) COLLATE Thai_CI_AS NULL ,
    [StatusDelete] [bit] NULL ,
    [CompanyID] [numeric](18, 0) NULL ,
    [FixValue] [float] NULL ,
    [FixLoan] [float] NULL ,
    [Loan_Request] [float] NOT NULL ,
    [DownValue] [float] NULL ,
    [Loan_Tax] [float] NULL CONSTRAINT [DF_WFP_PersonLoan_LoanTax] DEFAULT (0),
    [CarInsureCode] [nvarchar] (10) COLLATE Thai_CI_AS NULL ,
    [CarTypeCode] [nvarchar] (10) COLLATE Thai_CI_AS NULL ,
    [CarColorCode] [nvarchar] (10) COLLATE Thai_CI_AS NULL ,
    [MidTerm] [datetime] NULL ,
    [EndTerm] [datetime] NULL ,
    [LUP] [datetime] NULL ,
    [UserName] [varchar] (50) COLLATE Thai_CI_AS NULL ,
    [CalOld] [bit] NOT NULL DEFAULT (0),
    [CalFix] [bit] NOT NULL DEFAULT (0),
    [CalPMT] [bit] NOT NULL DEFAULT (0),
    [Charge_Period] [numeric](18, 0) NULL ,
    CONSTRAINT [PK_WFP_PersonLoan] PRIMARY KEY CLUSTERED ( [PersonLoan_ID] ) ON [PRIMARY] ) ON [PRIMARY]
GO


-- dbo.date1(from, to): the time from one date to another as 'years/months/days'
-- (C_ProcessSalary splits it at the slashes).
CREATE FUNCTION [dbo].[date1] (@d1 datetime, @d2 datetime)
RETURNS varchar(20)
AS
BEGIN
    DECLARE @m int, @d int
    SET @m = DATEDIFF(month, @d1, @d2)
    IF DATEADD(month, @m, @d1) > @d2 SET @m = @m - 1
    SET @d = DATEDIFF(day, DATEADD(month, @m, @d1), @d2)
    RETURN CAST(@m / 12 AS varchar(5)) + '/' + CAST(@m % 12 AS varchar(5)) + '/' + CAST(@d AS varchar(5))
END
GO

-- dbo.date2(from, to): whole years from one date to another (the work age the bonus screens
-- compare with the numbers the user types).
CREATE FUNCTION [dbo].[date2] (@d1 datetime, @d2 datetime)
RETURNS int
AS
BEGIN
    DECLARE @m int
    SET @m = DATEDIFF(month, @d1, @d2)
    IF DATEADD(month, @m, @d1) > @d2 SET @m = @m - 1
    RETURN @m / 12
END
GO


-- Rows that logging in and the start need.
INSERT INTO [dbo].[ADM_User] ([UserName], [Pwd]) VALUES ('admin', 'admin')
INSERT INTO [dbo].[COM_Company] ([Company_Code], [Company_NameT], [Company_NameE], [SetupPR]) VALUES ('001', N'บริษัท', N'Company', '')
INSERT INTO [dbo].[ADM_ckCompany] ([ID_User], [ID_Company]) VALUES (1, 1)
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (1, 'PNM_Cmb1', N'ระดับ 1', N'Level 1')
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (2, 'PNM_Cmb2', N'ระดับ 2', N'Level 2')
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (3, 'PNM_Cmb3', N'ระดับ 3', N'Level 3')
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (4, 'PNM_Cmb4', N'ระดับ 4', N'Level 4')
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (5, 'PNM_Cmb5', N'ระดับ 5', N'Level 5')
INSERT INTO [dbo].[ADM_tblLabel] ([ID], [tblName], [tblLabelT], [tblLabelE]) VALUES (6, 'PNM_Cmb6', N'ระดับ 6', N'Level 6')
-- The settings company 001 pays its staff by, which no screen of this source makes (the company-settings
-- hub, the item-code and period screens are not in it): a plain Thai monthly payroll. Salary by the
-- period's days; social security 5 % of pay counted from 1,650 to 15,000 (83 to 750 a month); the 2017
-- tax brackets; allowances: personal 60,000, expenses 50 % up to 100,000, social security up to 9,000;
-- no provident fund; amounts not rounded. frmConfigCal, frmConfigTax, frmConfigProvidentF change them.
INSERT INTO [dbo].[PR_ConfigPayroll] ([ID_Company], [SalaryCal], [CSalaryPeriod], [TaxCal], [SSFCal], [SSFEmpPay], [SSFComPay], [SSFYKK], [SSF_SalaryMax], [SSF_SalaryMin], [SSF_SocialMax], [SSF_SocialMin], [SSF_SocialMax_C], [SSF_SocialMin_C], [BaseOTDay], [BaseOTHour], [PFCal], [Chk30], [ProAmountFix], [DormitoryRate], [RateSalary]) VALUES (1, 'P', 'M', 'P', 'M', 5, 5, 0, 15000, 1650, 750, 83, 750, 83, 30, 8, 'P', 0, 'N', 0, 0)
INSERT INTO [dbo].[PR_configcompany] ([ID_Company], [SSFCom], [TaxCom], [PFCom], [docpf], [AbsentD], [AbsentM], [LeaveD], [LeaveM], [ChkPrint], [OT1], [OT2], [OT3], [OT4], [OT5], [AlertApproveReduceWeb], [mccBankNameID]) VALUES (1, '1000000001', NULL, 0, 0, 0, 0, 0, 0, 0, '1.5', '1', '2', '3', '0', 0, 0)
INSERT INTO [dbo].[PR_ConfigReduce] ([ID_Company], [Person], [PersonPercent], [PersonMoney], [Spouse], [Child], [ChildNStudy], [ChildYStudy], [Collect], [Comfort], [Donate], [Family], [SPFamily], [InsurePerson], [InsureSpouse], [Interest], [LTFMax], [LTFPay], [PF], [ProvidentMax], [ProvidentMaxPay], [ProvidentPay], [RMFMax], [RMFPay], [SocialMax], [SocialPay], [SSFMax], [SSFPay], [StudyMax], [StudyPay], [ChkMarried], [CPSOver], [Disabled], [handicap], [HealthMax], [Home], [InsParent], [OvrAge], [PensionInsNotOver], [PensionInsRate], [PFSavingnation], [SportMax], [SportPay], [Tour]) VALUES (1, 60000, 50, 100000, N'60000', N'30000', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 9000, 0, 9000, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
-- Brackets as the tax screen's own defaults hold them (frmConfigTax.BootData): from TaxF to TaxT the rate
-- Tax (%), TaxP the band (TaxT - TaxF + 1), TaxStep the tax of the whole band; the 2017 brackets.
INSERT INTO [dbo].[PR_ConfigTax] ([ID_Company], [TaxF1], [TaxT1], [Tax1], [TaxP1], [TaxStep1], [TaxF2], [TaxT2], [Tax2], [TaxP2], [TaxStep2], [TaxF3], [TaxT3], [Tax3], [TaxP3], [TaxStep3], [TaxF4], [TaxT4], [Tax4], [TaxP4], [TaxStep4], [TaxF5], [TaxT5], [Tax5], [TaxP5], [TaxStep5], [TaxF6], [TaxT6], [Tax6], [TaxP6], [TaxStep6], [TaxF7], [TaxT7], [Tax7], [TaxP7], [TaxStep7], [TaxF8], [TaxT8], [Tax8], [TaxP8], [TaxStep8], [TaxF9], [TaxT9], [Tax9], [TaxP9], [TaxStep9], [TaxF10], [TaxT10], [Tax10], [TaxP10], [TaxStep10]) VALUES (1, 0, 150000, 0, 150000, 0, 150001, 300000, 5, 150000, 7500, 300001, 500000, 10, 200000, 20000, 500001, 750000, 15, 250000, 37500, 750001, 1000000, 20, 250000, 50000, 1000001, 2000000, 25, 1000000, 250000, 2000001, 5000000, 30, 3000000, 900000, 5000001, 100000000, 35, 95000000, 33250000, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigProvidentFund] ([ID_Company], [ProvidentFType], [ProvidentFDate], [BType1], [BType2], [BType3], [BTypeC1], [BTypeC2], [BTypeC3], [ChkcutPeriod], [Cond1], [Cond2], [Cond3], [CondC1], [CondC2], [CondC3], [M1], [M12], [M2], [M22], [M3], [M32], [MC1], [MC12], [MC2], [MC22], [MC3], [MC32], [PAge1], [PAge2], [PAge3], [PAge4], [PAge5], [PAge6], [PAge7], [PAge8], [PAge9], [PFF1], [PFF2], [PFF3], [PFF4], [PFF5], [PFF6], [PFF7], [PFF8], [PFF9], [PFF_M1], [PFF_M2], [PFF_M3], [PFF_M4], [PFF_M5], [PFF_M6], [PFF_M7], [PFF_M8], [PFF_M9], [PFT1], [PFT2], [PFT3], [PFT4], [PFT5], [PFT6], [PFT7], [PFT8], [PFT9]) VALUES (1, N'E', 'S', 'P', 'P', 'P', 'P', 'P', 'P', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
-- Rounding: one row for each amount the run rounds, none ticked.
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'Sal', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'OT', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'PF', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'SSF', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'Tax', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'Net', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'N', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'AB', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'LE', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'LA', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
INSERT INTO [dbo].[PR_ConfigRound] ([ID_Company], [RoundType], [RoundChk], [F1], [F2], [F3], [F4], [F5], [P1], [P2], [P3], [P4], [P5], [T1], [T2], [T3], [T4], [T5]) VALUES (1, 'EA', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
-- The program's own items, which its code names by code: A0 net pay, A1 salary, A2-A7 overtime 1-6,
-- A8 shift, A18/A19 compensation, A20 tax and A21 social security the company pays, E1 absence,
-- E2 leaving early, E3 late, E4 leave over, E5 tax, E6 tax on compensation, E7 social security,
-- E8 provident fund; A9-A17 the run writes from the time data (Save_TimeOther). Only the salary counts for
-- tax, social security and fund, recurs every month and is the base of overtime (IncomeOT) and of
-- absence, late and leaving early (IncomeAB, LA, LE, ER). Net pay is type 'Z' (in neither total);
-- so are A21 and A22, the company's social security and fund share (the run writes them by code);
-- IncomeID gives the order the screens and reports list the items in (IncomeType, IncomeID); income
-- goes to the first income line of PND.3 (ReportCode1 1). 301 other income and 302 other deduction
-- are the items entered per period, monthly or from the loan screens: the entry screens list items with
-- IncomeCodeFix '1', and the run keeps their codes as numbers.
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A0', 'A0', 'A0', 'Z', N'เงินได้สุทธิ', N'Net pay', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A1', 'A1', 'A1', 'A', N'เงินเดือน', N'Salary', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A2', 'A2', 'A2', 'A', N'ค่าล่วงเวลา 1', N'Overtime 1', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 2, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A3', 'A3', 'A3', 'A', N'ค่าล่วงเวลา 2', N'Overtime 2', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 3, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A4', 'A4', 'A4', 'A', N'ค่าล่วงเวลา 3', N'Overtime 3', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 4, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A5', 'A5', 'A5', 'A', N'ค่าล่วงเวลา 4', N'Overtime 4', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 5, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A6', 'A6', 'A6', 'A', N'ค่าล่วงเวลา 5', N'Overtime 5', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 6, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A7', 'A7', 'A7', 'A', N'ค่าล่วงเวลา 6', N'Overtime 6', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 7, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A8', 'A8', 'A8', 'A', N'ค่ากะ', N'Shift', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 8, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A9', 'A9', 'A9', 'A', N'A9', N'A9', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 9, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A10', 'A10', 'A10', 'A', N'A10', N'A10', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 10, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A11', 'A11', 'A11', 'A', N'A11', N'A11', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 11, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A12', 'A12', 'A12', 'A', N'A12', N'A12', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 12, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A13', 'A13', 'A13', 'A', N'A13', N'A13', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 13, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A14', 'A14', 'A14', 'A', N'A14', N'A14', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 14, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A15', 'A15', 'A15', 'A', N'A15', N'A15', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 15, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A16', 'A16', 'A16', 'A', N'A16', N'A16', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 16, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A17', 'A17', 'A17', 'A', N'A17', N'A17', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 17, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A18', 'A18', 'A18', 'A', N'เงินชดเชย', N'Compensation', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 18, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A19', 'A19', 'A19', 'A', N'เงินชดเชยที่ต้องเสียภาษี', N'Taxable severance', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 19, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A20', 'A20', 'A20', 'A', N'ภาษีบริษัทออกให้', N'Tax paid by company', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 20, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A21', 'A21', 'A21', 'Z', N'ประกันสังคมบริษัทออกให้', N'Social security paid by company', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 21, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'A22', 'A22', 'A22', 'Z', N'A22', N'A22', 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 22, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, '301', '1', '301', 'A', N'รายได้อื่น', N'Other income', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 23, N'1')
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E1', 'E1', 'E1', 'E', N'ขาดงาน', N'Absence', 1, -1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E2', 'E2', 'E2', 'E', N'กลับก่อน', N'Leaving early', 1, -1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 2, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E3', 'E3', 'E3', 'E', N'มาสาย', N'Late', 1, -1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 3, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E4', 'E4', 'E4', 'E', N'ลาเกิน', N'Leave over', 1, -1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 4, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E5', 'E5', 'E5', 'E', N'ภาษี', N'Tax', 1, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 5, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E6', 'E6', 'E6', 'E', N'ภาษีเงินชดเชย', N'Tax on compensation', 1, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 6, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E7', 'E7', 'E7', 'E', N'ประกันสังคม', N'Social security', 1, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 7, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, 'E8', 'E8', 'E8', 'E', N'กองทุนสำรองเลี้ยงชีพ', N'Provident fund', 1, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 8, NULL)
INSERT INTO [dbo].[PR_ConfigIncome] ([ID_Company], [IncomeAuto], [IncomeCodeFix], [IncomeCode], [IncomeType], [IncomeNameT], [IncomeNameE], [IncomeShow], [IncomeTypeNum], [IncomeTax], [IncomeSSF], [IncomePF], [IncomeFix], [IncomeOT], [IncomeAB], [IncomeLA], [IncomeLE], [IncomeER], [StatusFix], [ABProrate], [Base_compensate], [charge], [chargeB], [ChkIncCommission], [Cost_sal], [IDAllwSect], [Income20], [Per5], [Prorate], [IncomeID], [ReportCode1]) VALUES (1, '302', '1', '302', 'E', N'รายการหักอื่น', N'Other deduction', 1, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 9, NULL)
-- The monthly periods of 2026 and 2027 (period 01), paid on the month's last day.
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '01', '01', '2026-01-01', '2026-01-31', '2026-01-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '02', '01', '2026-02-01', '2026-02-28', '2026-02-28', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '03', '01', '2026-03-01', '2026-03-31', '2026-03-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '04', '01', '2026-04-01', '2026-04-30', '2026-04-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '05', '01', '2026-05-01', '2026-05-31', '2026-05-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '06', '01', '2026-06-01', '2026-06-30', '2026-06-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '07', '01', '2026-07-01', '2026-07-31', '2026-07-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '08', '01', '2026-08-01', '2026-08-31', '2026-08-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '09', '01', '2026-09-01', '2026-09-30', '2026-09-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '10', '01', '2026-10-01', '2026-10-31', '2026-10-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '11', '01', '2026-11-01', '2026-11-30', '2026-11-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2026', '12', '01', '2026-12-01', '2026-12-31', '2026-12-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '01', '01', '2027-01-01', '2027-01-31', '2027-01-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '02', '01', '2027-02-01', '2027-02-28', '2027-02-28', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '03', '01', '2027-03-01', '2027-03-31', '2027-03-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '04', '01', '2027-04-01', '2027-04-30', '2027-04-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '05', '01', '2027-05-01', '2027-05-31', '2027-05-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '06', '01', '2027-06-01', '2027-06-30', '2027-06-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '07', '01', '2027-07-01', '2027-07-31', '2027-07-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '08', '01', '2027-08-01', '2027-08-31', '2027-08-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '09', '01', '2027-09-01', '2027-09-30', '2027-09-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '10', '01', '2027-10-01', '2027-10-31', '2027-10-31', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '11', '01', '2027-11-01', '2027-11-30', '2027-11-30', 0)
INSERT INTO [dbo].[PR_ConfigSetPeriod] ([ID_Company], [SetPeriodYear], [SetPeriodMonth], [SetPeriodPeriod], [SetPeriodDateStart], [SetPeriodDateEnd], [setperioddatepay], [SetPeriodSpecial]) VALUES (1, '2027', '12', '01', '2027-12-01', '2027-12-31', '2027-12-31', 0)
-- Master lists the screens pick from. Pay types as the screens store them: M cash, B bank, C cheque
-- (X suspended the update step adds); the bank named as the employee screens compare it; the social-security head office
-- as the tax screen's own row ('000000'); the codes the employee screens and the run read: the title the screens
-- list (Status 1), married as MaritalID 2, the tax types named as Update239 names them, the spouse's work and tax type.
INSERT INTO [dbo].[PRM_PayType] ([PayTypeID], [PayTypeNameT], [PayTypeNameE]) VALUES ('M', N'เงินสด', N'Cash')
INSERT INTO [dbo].[PRM_PayType] ([PayTypeID], [PayTypeNameT], [PayTypeNameE]) VALUES ('B', N'โอนเข้าธนาคาร', N'Bank')
INSERT INTO [dbo].[PRM_PayType] ([PayTypeID], [PayTypeNameT], [PayTypeNameE]) VALUES ('C', N'เช็ค', N'Cheque')
INSERT INTO [dbo].[PNM_EmpType] ([EmpTypeCode], [EmpTypeNameT], [EmpTypeNameE]) VALUES (N'M', N'รายเดือน', N'Monthly')
INSERT INTO [dbo].[PNM_Cmb1] ([Cmb1Code], [Cmb1NameT], [Cmb1NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Cmb2] ([Cmb2Code], [Cmb2NameT], [Cmb2NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Cmb3] ([Cmb3Code], [Cmb3NameT], [Cmb3NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Cmb4] ([Cmb4Code], [Cmb4NameT], [Cmb4NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Cmb5] ([Cmb5Code], [Cmb5NameT], [Cmb5NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Cmb6] ([Cmb6Code], [Cmb6NameT], [Cmb6NameE]) VALUES ('01', N'ส่วนกลาง', N'Head office')
INSERT INTO [dbo].[PNM_Initial] ([InitialCode], [InitialT], [InitialE], [Status]) VALUES (N'003', N'นาย', N'Mr.', '1')
INSERT INTO [dbo].[PNM_Marital] ([MaritalT]) VALUES (N'โสด')
INSERT INTO [dbo].[PNM_Marital] ([MaritalT]) VALUES (N'สมรส')
INSERT INTO [dbo].[PNM_Sex] ([SexT]) VALUES (N'ชาย')
INSERT INTO [dbo].[PRM_TaxType] ([TaxTypeID], [taxtypeNameE]) VALUES ('A', N'Average tax rate')
INSERT INTO [dbo].[PRM_TaxType] ([TaxTypeID], [taxtypeNameE]) VALUES ('C', N'Cumulative tax')
INSERT INTO [dbo].[PRM_TaxType] ([TaxTypeID], [taxtypeNameE]) VALUES ('P', N'Percent tax rate')
INSERT INTO [dbo].[PRM_TaxType] ([TaxTypeID], [taxtypeNameE]) VALUES ('V', N'Fixed tax rate')
INSERT INTO [dbo].[PRM_TaxType] ([TaxTypeID], [taxtypeNameE]) VALUES ('X', N'Withholding')
INSERT INTO [dbo].[PRM_WorkSpouse] ([WorkSpouseID]) VALUES ('Y')
INSERT INTO [dbo].[PRM_WorkSpouse] ([WorkSpouseID]) VALUES ('N')
INSERT INTO [dbo].[PRM_WorkSpouse] ([WorkSpouseID]) VALUES ('-')
INSERT INTO [dbo].[PRM_SpouseTaxType] ([SpouseTaxTypeID]) VALUES ('S')
INSERT INTO [dbo].[PRM_SpouseTaxType] ([SpouseTaxTypeID]) VALUES ('C')
INSERT INTO [dbo].[PRM_SpouseTaxType] ([SpouseTaxTypeID]) VALUES ('-')
INSERT INTO [dbo].[PNM_Position] ([PositionCode], [PositionNameT], [PositionNameE]) VALUES ('01', N'พนักงาน', N'Staff')
INSERT INTO [dbo].[PNM_Level] ([LevelCode], [LevelE], [LevelT]) VALUES ('01', 'Level 1', N'ระดับ 1')
INSERT INTO [dbo].[PRM_BankName] ([BankNameT], [BankNameE], [BankName], [BankNameCode]) VALUES (N'กรุงไทย จำกัด (มหาชน)', N'Krung Thai', 'KTB', '006')
INSERT INTO [dbo].[PRM_BranchSSF] ([BranchSSFID], [BranchSSFNameT], [CompanyID]) VALUES ('000000', N'สำนักงานใหญ่', 1)
-- The company's time-attendance setup, which the payment export joins (names of its special items).
INSERT INTO [dbo].[TAM_SETUPCompany] ([ID_Company], [Name_Special1], [Name_Special2], [Name_Special3]) VALUES (1, N'Special 1', N'Special 2', N'Special 3')
-- The admin's program rights: ZVSA, the salary right (without it the screens hide salaries).
INSERT INTO [dbo].[ADM_CkProgram] ([UserID], [ProCode]) VALUES (1, N'ZVSA')
GO
