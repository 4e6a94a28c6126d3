' Upgrades a database schema in one step by creating tables, adding and retyping columns, filling
' new columns with starting values, building indexes, inserting fixed rows and rebuilding the
' vwTimeSheet view. Update1 runs only when ckLase_UpdateinDataBase is at most 1. adoConn = 1
' selects SQL Server statements, with bracketed names, IDENTITY keys, COLLATE Thai_CI_AS and ON
' [PRIMARY]. Any other value selects a second dialect that uses DEFAULT autoincrement, MODIFY and
' double. Statements go one at a time through cmdExecute, and the shared sqlStr field serves as a
' scratch buffer; three ALTERs on the second dialect go through the connExecute object held in
' cExecute instead. The view text is saved in vwTimeSheetSql early and run only after every
' timesheet column it reads has been added.
Partial Public Module UpdateDatabaseModul

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads ckLase_UpdateinDataBase and adoConn and
    ''' writes sqlStr, cmdsqlStr and cExecute, none of which are declared here. Every statement is a
    ''' fixed string with no parameters and nothing computed at run time. The statements run
    ''' strictly in the order written, and several later blocks depend on objects that earlier
    ''' blocks create or extend.
    ''' </summary>
    Private Sub Update1()
        ' Starts empty and receives the view definition in whichever adoConn branch runs first. It
        ' is not executed where it is assigned. It runs only near the end of the guarded block,
        ' after the drop of the old view, once the OTTDK columns it reads exist.
        Dim vwTimeSheetSql As String = ""

        ' When the value is 2 or more, the whole method does nothing. Nothing in this method
        ' changes ckLase_UpdateinDataBase. Calling it again with the same value therefore replays
        ' every statement below, and each CREATE TABLE, ADD column and INSERT then targets an
        ' object or row that the previous run already produced.
        If ckLase_UpdateinDataBase <= 1 Then
            ' SQL Server form of PRT_ISOReport. ISOID is an IDENTITY column starting at 1 and
            ' stepping by 1, but the clustered primary key is ReportNo. Two reports with the same
            ' ReportNo are therefore rejected, and rows are stored in ReportNo order.
            If adoConn = 1 Then
                cmdExecute(" CREATE TABLE [PRT_ISOReport] ([ISOID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[ReportT] [varchar] (200) COLLATE Thai_CI_AS NULL ," & _
                "	[ReportE] [varchar] (200) COLLATE Thai_CI_AS NULL ," & _
                "	[ReportNo] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[ISONo] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	CONSTRAINT [PK_PRT_ISOReport] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "        [ReportNo] " & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")
            Else
                ' The second dialect keys PRT_ISOReport on ISOID instead and enforces ReportNo
                ' through a UNIQUE constraint. Both dialects reject a duplicate ReportNo, but
                ' through different constraints, and only this dialect makes ISOID the key. ISOID
                ' is numeric(30,6), the autoincrement type this dialect uses throughout the
                ' method.
                sqlStr = "CREATE TABLE PRT_ISOReport (ISOID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                         "	ReportT varchar(200) NULL," & _
                         "	ReportE varchar(200) NULL," & _
                         "ReportNo varchar(50) NOT NULL UNIQUE," & _
                         "	ISONo varchar(50) NULL,     " & _
                         "PRIMARY KEY(ISOID) )"
                ' sqlStr is shared scratch space. Each block overwrites it right before the
                ' cmdExecute that sends it, so the text passed is always the one built on the
                ' lines just above.
                cmdExecute(sqlStr)
            End If

            ' SQL Server half of the first large block. Beyond what the other half does, it also
            ' adds DrCr, AccountName, IncomeCodeGL and IncomeCode2 to PR_ConfigIncome. Neither
            ' half depends on objects created by the other.
            If adoConn = 1 Then


                ' These three PR_ConfigIncome columns are added only when adoConn = 1. The second
                ' dialect never receives DrCr, AccountName or IncomeCodeGL anywhere in this
                ' method. All three are nullable, and no starting values are written, so existing
                ' rows hold null.
                cmdExecute(" ALTER TABLE PR_ConfigIncome   ADD  DrCr   varchar(50)  NULL")
                cmdExecute(" ALTER TABLE PR_ConfigIncome   ADD  AccountName   varchar(50)  NULL")
                cmdExecute(" ALTER TABLE PR_ConfigIncome   ADD  IncomeCodeGL   varchar(20)  NULL")


                ' CREATE VIEW fails when the name is already taken, so the old view is dropped
                ' first. Both run later in this step, once the columns the view reads exist.
                ' One row per PersonID, TSYear, TSMonth and TSPeriod, summing every timesheet
                ' measure. The L1–L20 columns are text, so MAX keeps the value that sorts last in
                ' the collation, not a total. The view needs PRT_TimeSheet to have L1–L20 and the
                ' OTTDK_03/05 columns at the moment it is created.
                vwTimeSheetSql = " CREATE VIEW vWTimeSheet AS SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " & _
                                      "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " & _
                                      "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " & _
                                      "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " & _
                                      "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " & _
                                      "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " & _
                                      "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " & _
                                      "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " & _
                                      "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " & _
                                      "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " & _
                                      "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " & _
                                      "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " & _
                                      "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " & _
                                      "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " & _
                                      "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " & _
                                      "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " & _
                                      "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " & _
                                      "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " & _
                                      "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " & _
                                      "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " & _
                                      "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " & _
                                      "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, MAX(L1)  AS L1   , " & _
                                      "MAX(L2)  AS L2 , MAX(L3)  AS L3, MAX(L4)  AS L4, MAX(L5)  AS L5 , MAX(L6)  AS L6 , MAX(L7)  AS L7 , MAX(L8)  AS L8, MAX(L9)  AS L9 , MAX(L10)  AS L10 , MAX(L11)  AS L11, MAX(L12)  AS L12 , MAX(L13)  AS L13 , MAX(L14)  AS L14 , MAX(L15)  AS L15 , MAX(L16)  AS L16 , MAX(L17)  AS L17 , MAX(L18)  AS L18  , MAX(L19)  AS L19 , MAX(L20)  AS L20   , " & _
                                      "    (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, SUM(OT1H) + (SUM(OT1M) / 60) AS OT1, SUM(OT2H) + (SUM(OT2M) / 60) AS OT2,  " & _
                                      " SUM(OT3H) + (SUM(OT3M) / 60) AS OT3, SUM(OT4H) + (SUM(OT4M) / 60) AS OT4, SUM(OT5H) + (SUM(OT5M) / 60) AS OT5,                                                PersonID, TSYear, TSMonth, TSPeriod FROM        PRT_TimeSheet GROUP BY PersonID, TSYear, TSMonth, TSPeriod  "

                ' Assigning vwTimeSheetSql just above does not touch the database. This ALTER and
                ' every statement after it run against the schema as it was before the view is
                ' rebuilt.
                cmdExecute(" ALTER TABLE PR_ConfigIncome   ADD  IncomeCode2   varchar(20)  NULL")

                ' Adds a nullable datetime to PRT_TmpTax. The second dialect adds the same column
                ' at the start of its branch, so both dialects end up with it.
                cmdExecute(" ALTER TABLE PRT_TmpTax   ADD DTCheck   datetime  NULL")

                cmdExecute(" ALTER TABLE PRT_ConfigPayrollReport   ADD CompanyID numeric(30,6)  NULL")
                ' ChkRealWD is added as nullable varchar(2). The UPDATE that follows fills every
                ' existing null with 'N' and must come after the ADD because it names the new
                ' column. Rows inserted later get no value from this method, because the column
                ' has no DEFAULT; a null seen afterwards comes from an insert that left the column
                ' out.
                cmdExecute(" ALTER TABLE PR_ConfigPayroll  ADD ChkRealWD  varchar(2)  NULL")
                cmdExecute("Update  PR_ConfigPayroll set  ChkRealWD  = 'N' where  ChkRealWD  is null ")
                ' RatePFEmp and RatePFCom are added with no starting value, so rows already in
                ' PRT_Payment hold null in both columns until other code writes them.
                cmdExecute(" ALTER TABLE PRT_Payment  ADD RatePFEmp  float NULL")
                cmdExecute(" ALTER TABLE PRT_Payment  ADD RatePFCom  float NULL")
                ' PRT_Logfile takes an IDENTITY key, LogID, so every row gets a new number and the
                ' same PersonCode can appear any number of times. Mem is the only column written
                ' with neither NULL nor NOT NULL, so its nullability follows the server's default
                ' for new columns.
                sqlStr = " CREATE TABLE [PRT_Logfile] (" & _
                "	[LogID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[PersonCode] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[EditType] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[OldValue] [varchar] (200) COLLATE Thai_CI_AS NULL ," & _
                "	[NewValue] [varchar] (200) COLLATE Thai_CI_AS NULL ," & _
                "	[UserName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[LUP] [datetime] NULL , Mem [varchar] (250) ," & _
                "	CONSTRAINT [PK_PRT_Logfile] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [LogID] )" & _
                "	  ON [PRIMARY] " & _
                ") ON [PRIMARY] "
                cmdExecute(sqlStr)

                ' ChkOvrPF is a bit column, and the UPDATE after it turns any null into 0. Readers
                ' then see false rather than null on rows that existed before the column did. The
                ' second dialect writes "Bit Null" explicitly and runs the same fill.
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD  ChkOvrPF  Bit ")
                cmdExecute("Update PRT_DataPay set ChkOvrPF = 0 where ChkOvrPF is null")

                ' PRT_TmpPFCom has one row per PersonID, enforced by its clustered key. PersonID
                ' is numeric(18,0) here, while PRT_TmpPF just below uses numeric(30,0), so the two
                ' tables do not share a key type on SQL Server.
                sqlStr = " CREATE TABLE [PRT_TmpPFCom] (" & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[CPFAll] [float] NULL ," & _
                "	[CPF] [float] NULL ," & _
                "	[PFName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[RatePFAll] [float] NULL ," & _
                "	[RatePF] [float] NULL , " & _
                "	CONSTRAINT [PK_PRT_TmpPFCom] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [PersonID]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] "

                cmdExecute(sqlStr)


                ' PRT_TmpPF mirrors PRT_TmpPFCom with EPFAll and EPF in place of CPFAll and CPF.
                ' It is keyed on PersonID alone, so it holds at most one row per person.
                sqlStr = "CREATE TABLE [PRT_TmpPF] (" & _
               "	[PersonID] [numeric](30, 0) NOT NULL ," & _
               "	[EPFAll] [float] NULL ," & _
               "	[EPF] [float] NULL ," & _
               "	[PFName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
               "	[RatePFAll] [float] NULL ," & _
               "	[RatePF] [float] NULL ," & _
               "	CONSTRAINT [PK_PRT_TmpPF] PRIMARY KEY  CLUSTERED " & _
               "	(" & _
               "            [PersonID] " & _
               "	)  ON [PRIMARY] " & _
               ") ON [PRIMARY] "

                cmdExecute(sqlStr)

                ' PRT_PFOvr uses an IDENTITY key, PFOverID, and leaves PersonID nullable and
                ' unconstrained. One person can therefore have several rows, and rows with no
                ' PersonID are accepted.
                sqlStr = "CREATE TABLE [PRT_PFOvr] (" & _
                "	[PFOverID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[PersonID] [numeric](18, 0) NULL ," & _
                "	[BranchPFID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[EPay] [float] NULL ," & _
                "	[CPay] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_PFOvr] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [PFOverID] " & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] "

                cmdExecute(sqlStr)

            Else

                ' Second-dialect half of the block. It runs the same ALTERs, fills and table
                ' creations as the SQL Server half, but skips the PR_ConfigIncome columns. It also
                ' creates the tables in a different order, which has no effect because none of
                ' them references another.
                cmdExecute(" ALTER TABLE PRT_TmpTax   ADD DTCheck   datetime  NULL")
                cmdExecute(" ALTER TABLE PRT_ConfigPayrollReport   ADD CompanyID numeric(30,6)  NULL")
                cmdExecute(" ALTER TABLE PR_ConfigPayroll  ADD ChkRealWD  varchar(2)  NULL")

                cmdExecute("Update  PR_ConfigPayroll set  ChkRealWD  = 'N' where  ChkRealWD  is null ")
                cmdExecute(" ALTER TABLE PRT_Payment  ADD RatePFEmp float NULL")
                cmdExecute(" ALTER TABLE PRT_Payment  ADD RatePFCom  float NULL")
                ' PRT_LogFile here uses a capital F and MEM in upper case. Its LogID is
                ' numeric(30,6) with DEFAULT autoincrement, which plays the role IDENTITY plays on
                ' SQL Server: the database supplies the key when an insert omits it.
                sqlStr = " CREATE TABLE PRT_LogFile (" & _
            "	LogID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
            "	PersonCode varchar(50) NULL," & _
            "	EditType varchar(100) NULL," & _
            "	OldValue varchar(200) NULL," & _
            "	NewValue varchar(200) NULL," & _
            "	UserName varchar(50) NULL," & _
            "	LUP datetime NULL," & _
            "	MEM varchar(250) NULL,        " & _
     "    PRIMARY KEY(LogID) ) "
                cmdExecute(sqlStr)

                ' The fill after this ALTER gives every existing row ChkOvrPF = 0, matching the
                ' SQL Server half. It is one of the few second-dialect blocks in this method that
                ' fills a new column.
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD  ChkOvrPF  Bit Null ")
                cmdExecute("Update PRT_DataPay set ChkOvrPF = 0 where ChkOvrPF is null")

                ' PRT_PFOvr uses numeric(30,6) for PFOverID and PersonID here, against
                ' numeric(18,0) on SQL Server. Its autoincrement key again allows several rows per
                ' person.
                sqlStr = "CREATE TABLE PRT_PFOvr (" & _
               "	PFOverID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
               "	PersonID numeric(30,6) NULL," & _
               "	BranchPFID varchar(50) NULL," & _
               "	EPay float NULL," & _
               "	CPay float NULL,        " & _
          "    PRIMARY KEY(PFOverID) )"


                cmdExecute(sqlStr)


                ' Here PersonID in PRT_TmpPF is numeric(30,6) and remains the only key column, so
                ' each person still has at most one row.
                sqlStr = " CREATE TABLE PRT_TmpPF (" & _
               "	PersonID numeric(30,6) NOT NULL," & _
               "	EPFAll float NULL," & _
               "	EPF float NULL," & _
               "	PFName varchar(50) NULL," & _
               "	RatePFAll float NULL," & _
               "	RatePF float NULL,        " & _
                "    PRIMARY KEY(PersonID) )"

                cmdExecute(sqlStr)


                ' PRT_TmpPFCom gets the same numeric(30,6) PersonID key as PRT_TmpPF, unlike SQL
                ' Server, where the two differ in precision.
                sqlStr = " CREATE TABLE PRT_TmpPFCom (" & _
              "	PersonID numeric(30,6) NOT NULL," & _
              "	CPFAll float NULL," & _
              "	CPF float NULL," & _
              "	PFName varchar(50) NULL," & _
              "	RatePFAll float NULL," & _
              "	RatePF float NULL,        " & _
               "    PRIMARY KEY(PersonID) )"

                cmdExecute(sqlStr)

                ' The same view definition as in the SQL Server half. Both branches of the If
                ' assign vwTimeSheetSql, so the value is set on either path by the time the
                ' drop-and-create step runs. The WORK column works out as SUM(WorkD)*60 +
                ' SUM(WorkH) + SUM(WorkM)/60, so 1 day, 3 hours and 60 minutes give 60 + 3 + 1 =
                ' 64. OT1 to OT5 add the hours sum to the minutes sum divided by 60, so 2 hours
                ' and 120 minutes give 4.
                vwTimeSheetSql = " CREATE VIEW vWTimeSheet AS SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " & _
                                      "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " & _
                                      "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " & _
                                      "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " & _
                                      "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " & _
                                      "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " & _
                                      "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " & _
                                      "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " & _
                                      "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " & _
                                      "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " & _
                                      "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " & _
                                      "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " & _
                                      "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " & _
                                      "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " & _
                                      "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " & _
                                      "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " & _
                                      "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " & _
                                      "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " & _
                                      "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " & _
                                      "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " & _
                                      "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " & _
                                      "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, MAX(L1)  AS L1   , " & _
                                      "MAX(L2)  AS L2 , MAX(L3)  AS L3, MAX(L4)  AS L4, MAX(L5)  AS L5 , MAX(L6)  AS L6 , MAX(L7)  AS L7 , MAX(L8)  AS L8, MAX(L9)  AS L9 , MAX(L10)  AS L10 , MAX(L11)  AS L11, MAX(L12)  AS L12 , MAX(L13)  AS L13 , MAX(L14)  AS L14 , MAX(L15)  AS L15 , MAX(L16)  AS L16 , MAX(L17)  AS L17 , MAX(L18)  AS L18  , MAX(L19)  AS L19 , MAX(L20)  AS L20   , " & _
                                      "    (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, SUM(OT1H) + (SUM(OT1M) / 60) AS OT1, SUM(OT2H) + (SUM(OT2M) / 60) AS OT2,  " & _
                                      " SUM(OT3H) + (SUM(OT3M) / 60) AS OT3, SUM(OT4H) + (SUM(OT4M) / 60) AS OT4, SUM(OT5H) + (SUM(OT5M) / 60) AS OT5,                                                PersonID, TSYear, TSMonth, TSPeriod FROM        PRT_TimeSheet GROUP BY PersonID, TSYear, TSMonth, TSPeriod  "

            End If
            ' Runs for both dialects and inserts one fixed row with IDAllwSect '6000'. Because the
            ' text is constant, each run of this method sends the same key again.
            cmdExecute("Insert into PRM_AllowanceSection (IDAllwSect	 , ASName ) values ('6000' , 'อื่น ๆ' )")

            ' PRT_CloseMonth is keyed on an IDENTITY column, not on Yr, MM and CompanyID. Nothing
            ' at the table level stops two rows for the same year, month and company, so any
            ' one-per-month rule has to be kept by the code that writes here.
            If adoConn = 1 Then
                sqlStr = "CREATE TABLE [PRT_CloseMonth] (" & _
                        "	[CloseMonthID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                        "	[Yr] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                        "	[MM] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                        "	[CloseM] [bit] NULL ," & _
                        "	[CompanyID] [numeric](18, 0) NULL ," & _
                        "	[UID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                        "	[PWS] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                        "	[DT] [datetime] NULL ," & _
                        "	CONSTRAINT [PK_PRT_CloseMonth] PRIMARY KEY  CLUSTERED " & _
                        "	(" & _
                        "            [CloseMonthID]" & _
                        "	)  ON [PRIMARY] " & _
                        ") ON [PRIMARY]  "
                cmdExecute(sqlStr)
            Else

                ' Same columns as the SQL Server form, in a different order. Code that names its
                ' columns is unaffected. SELECT * or an INSERT without a column list would see a
                ' different column order on each dialect.
                sqlStr = " CREATE TABLE PRT_CloseMonth (" & _
                         "CloseMonthID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                         "	CloseM  bit NULL," & _
                         "	 DT datetime NULL," & _
                         "	CompanyID numeric(30,6) NULL," & _
                         "	UID varchar(50) NULL,PWS varchar(50) NULL," & _
                         "Yr  varchar(50) NULL,    " & _
                         "MM  varchar(50) NULL,          " & _
                "PRIMARY KEY (CloseMonthID) ) "
                cmdExecute(sqlStr)
            End If

            ' SQL Server half of the loan, timesheet, benefit and commission changes. The
            ' second-dialect half below repeats nearly all of it and also adds SetupPR to
            ' Com_Company.
            If adoConn = 1 Then


                ' PRT_TmpLoan is created later in this method. On a database that lacks it, this
                ' ALTER meets a missing table. The same ALTER is sent again right after that
                ' CREATE, so IncomeAutoInt reaches the new table there.
                cmdExecute(" ALTER TABLE PRT_TmpLoan  ADD  IncomeAutoInt   varchar(50) NULL")
                ' PR_ConfigLoan is created further down as well. These two ADDs are repeated for
                ' both dialects after that CREATE, which is where a freshly created table receives
                ' TypePay and IncomeAutoInt.
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  TypePay   varchar(2) NULL")
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  IncomeAutoInt   varchar(50) NULL")
                cmdExecute("Update PR_Config_Loan set TypePay ='n' where TypePay is null ")
                cmdExecute("Update PR_Config_Loan set  IncomeAutoInt ='' where  IncomeAutoInt is null ")


                ' PRT_TmpPayment holds only PersonID as its clustered key. It can hold at most one
                ' row per person, and no other data.
                cmdExecute(" CREATE TABLE [PRT_TmpPayment] (" & _
               "	[PersonID] [numeric](18, 0) NOT NULL ," & _
               "	CONSTRAINT [PK_PRT_TmpPayment]  PRIMARY KEY  CLUSTERED " & _
               "	(" & _
               "            [PersonID]" & _
               "	)  ON [PRIMARY] " & _
               ") ON [PRIMARY] ")

                ' Twenty text columns, L1 to L20, each varchar(50). They are among the columns
                ' vwTimeSheet reads through MAX, so they have to exist before the view is created
                ' at the end of the block.
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L1   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L2   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L3   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L4   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L5   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L6   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L7   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L8   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L9   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L10   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L11   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L12   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L13   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L14   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L15   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L16   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L17   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L18   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L19   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L20   varchar(50) NULL")

                ' SDateOT and TDateOT are plain nullable datetimes. No rule here ties one to the
                ' other, so an SDateOT later than TDateOT is accepted.
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SDateOT datetime NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD TDateOT datetime NULL")

                ' TAP_TimeSheet and PRT_TimeSheet receive the same SumABS, Start_EndDate and
                ' SummerLeave columns with matching types, so the two timesheet tables stay
                ' column-compatible for these fields.
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SummerLeave varchar(50) NULL ")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SummerLeave varchar(50) NULL ")

                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SumABS  varchar(50) NULL")

                ' Dental, Family and Medical are floats. MedicalDate is varchar(50), not a date
                ' type, so it sorts and compares as text: '10/01' orders before '9/01'.
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Dental  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Family  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Medical  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD MedicalDate varchar(50) NULL ")

                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SummerLeave varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SummerLeave varchar(50) NULL ")


                ' The CREATE for PRT_TYTCommission further down already lists GCenter, RCenter,
                ' TaxCommission, AdvP, AdvM, PYTDCenter, RYTDCenter and CenterAcc. These ALTERs
                ' therefore only add columns on a PRT_TYTCommission that existed before this
                ' method ran.
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD GCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD RCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD TaxCommission  float NULL")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SDateOT datetime NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD TDateOT datetime NULL")

                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD AdvP  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD AdvM  float NULL")

                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD PYTDCenter float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD RYTDCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD CenterAcc  float NULL")


                ' Three nullable float columns on PRT_TYTYTDMoney, sent before the CREATE TABLE
                ' for that table further down. That CREATE does not list YAdvM, YAdvP or YCenterP.
                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YAdvM  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YAdvP  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YCenterP  float NULL")
            Else
                ' Second-dialect half of the same changes. It repeats the SQL Server ALTERs with
                ' the same types, since varchar, datetime and float are accepted by both dialects.
                cmdExecute(" ALTER TABLE PRT_TmpLoan  ADD  IncomeAutoInt   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  TypePay   varchar(2) NULL")
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  IncomeAutoInt   varchar(50) NULL")
                cmdExecute("Update PR_Config_Loan set TypePay ='n' where TypePay is null ")
                cmdExecute("Update PR_Config_Loan set  IncomeAutoInt ='' where  IncomeAutoInt is null ")

                ' PRT_TmpPayment again has PersonID as its only column and key, typed
                ' numeric(30,6) to match this dialect's other key columns.
                cmdExecute("  CREATE TABLE  PRT_TmpPayment  (" & _
              "	PersonID numeric(30,6) NOT NULL,  PRIMARY KEY(PersonID))  ")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L1   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L2   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L3   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L4   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L5   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L6   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L7   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L8   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L9   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L10   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L11   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L12   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L13   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L14   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L15   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L16   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L17   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L18   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L19   varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD  L20   varchar(50) NULL")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SDateOT datetime NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD TDateOT datetime NULL")

                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SummerLeave varchar(50) NULL ")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SummerLeave varchar(50) NULL ")


                ' SetupPR on Com_Company is added only on the second dialect; the SQL Server half
                ' never adds it in this method.
                cmdExecute(" ALTER TABLE Com_Company  ADD SetupPR varchar(50) NULL")

                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SumABS  varchar(50) NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SumABS  varchar(50) NULL")

                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Dental  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Family  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD Medical  float NULL")
                cmdExecute(" ALTER TABLE PRT_DataPay  ADD MedicalDate varchar(50) NULL ")


                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD Start_EndDate varchar(50) NULL ")
                cmdExecute(" ALTER TABLE TAP_TimeSheet  ADD SummerLeave varchar(50) NULL ")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SummerLeave varchar(50) NULL ")

                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD GCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD RCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD TaxCommission  float NULL")

                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD SDateOT datetime NULL")
                cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD TDateOT datetime NULL")

                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD AdvP  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD AdvM  float NULL")

                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD PYTDCenter float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD RYTDCenter  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTCommission ADD CenterAcc  float NULL")


                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YAdvM  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YAdvP  float NULL")
                cmdExecute(" ALTER TABLE PRT_TYTYTDMoney ADD YCenterP  float NULL")

            End If


            ' The three TYT tables are created only when adoConn = 1. The second-dialect branch
            ' adds just RateSalary and ChkIncCommission, so this method never creates
            ' PRT_TYTYTDMoney, PRT_TYTMoney or PRT_TYTCommission on that dialect.
            If adoConn = 1 Then

                ' PRT_TYTYTDMoney is keyed on PersonID alone, so each person has one running row.
                ' YTDComm, YTDCenter, RComm1 and RComm2 are all nullable floats.
                cmdExecute(" CREATE TABLE [PRT_TYTYTDMoney] (" & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[YTDComm] [float] NULL ," & _
                "	[YTDCenter] [float] NULL ," & _
                "	[RComm1] [float] NULL ," & _
                "	[RComm2] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_TYTYTDMoney] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [PersonID] " & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")

                ' PRT_TYTMoney is keyed on PersonID, PM, PP and PY together, so each person has
                ' one row per combination of the three text fields. Key columns must be non-null,
                ' which is why PM, PP and PY are declared NOT NULL. The constraint name is
                ' PK_PRT_.
                cmdExecute("CREATE TABLE [PRT_TYTMoney] (" & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[PM] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PP] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PY] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[Comm] [float] NULL ," & _
                "	[Center] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "		[PersonID]," & _
                "		[PM]," & _
                "		[PP]," & _
                "            [PY]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")


                ' PRT_TYTCommission uses an IDENTITY key, CommID, while PersonID, PM, PP and PY
                ' are nullable and not unique. Several rows may exist for the same person and
                ' period.
                cmdExecute(" CREATE TABLE [PRT_TYTCommission] (" & _
                "	[CommID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[PersonID] [numeric](18, 0) NULL ," & _
                "	[PM] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[PP] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[PY] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[Comm] [float] NULL ," & _
                "	[AdvCommInc] [float] NULL ," & _
                "	[YTDAdvComm] [float] NULL ," & _
                "	[Center] [float] NULL ," & _
                "	[YTDCenter] [float] NULL ," & _
                "	[AdvCommDec] [float] NULL ," & _
                "	[RYTDAdvComm] [float] NULL ," & _
                "	[RComm] [float] NULL ," & _
                "	[RComm1] [float] NULL ," & _
                "	[RComm2] [float] NULL ," & _
                "	[PYTDCenter] [float] NULL ," & _
                "	[GCenter] [float] NULL ," & _
                "	[RCenter] [float] NULL ," & _
                "	[TaxCommission] [float] NULL ," & _
                "	[AdvP] [float] NULL ," & _
                "	[AdvM] [float] NULL ," & _
                "	[RYTDCenter] [float] NULL ," & _
                "	[CenterAcc] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_TYTCommission] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [CommID]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")

                ' RateSalary and ChkIncCommission are added the same way on both dialects. Neither
                ' gets a starting value, so existing rows hold null.
                cmdExecute("ALTER TABLE PR_ConfigPayroll  ADD RateSalary  float  NULL ")

                cmdExecute("ALTER TABLE PR_ConfigIncome  ADD ChkIncCommission  bit  NULL ")

            Else
                cmdExecute("ALTER TABLE PR_ConfigPayroll  ADD RateSalary  float  NULL ")

                cmdExecute("ALTER TABLE PR_ConfigIncome  ADD ChkIncCommission  bit  NULL ")


            End If

            If adoConn = 1 Then


                ' PRT_NoTax91 is keyed on an IDENTITY column. The same personid and tax91_year
                ' pair can therefore be stored more than once, and both columns accept null.
                cmdExecute(" CREATE TABLE [PRT_NoTax91] (" & _
                "	[NoTax91_id] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[personid] [numeric](18, 0) NULL ," & _
                "	[tax91_year] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	CONSTRAINT [PK_PRT_NoTax91] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "		[NoTax91_id]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")

            Else

                ' On this dialect the column names are written NoTax91_ID, PersonID and
                ' Tax91_Year. The key is again an autoincrement number, so person and year pairs
                ' are not unique.
                cmdExecute(" CREATE TABLE PRT_NoTax91 (" & _
                "	NoTax91_ID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                "	PersonID numeric(30,6) NULL," & _
                "	Tax91_Year varchar(50) NULL," & _
                "            PRIMARY KEY(NoTax91_ID))  ")

            End If

            ' SQL Server half of the tax-allowance and site-payment changes. Each new
            ' PR_ConfigReduce and PRT_DataPay column is followed by an UPDATE that replaces null
            ' with 0, so rows that predate the column read 0.
            If adoConn = 1 Then


                ' PRT_TmpTax91 is created later in this method. These three ADDs are repeated for
                ' both dialects after that CREATE, so the columns reach a newly created table
                ' there.
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAge  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAgeSW  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD InsParent  float  NULL ")

                cmdExecute("ALTER TABLE PRT_TmpTax ADD OvrAge  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD OvrAgeSW  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD InsParent  float  NULL ")

                ' Each ADD comes before the UPDATE that names its column, and the UPDATE only
                ' touches rows where the column is still null. A second run leaves values that
                ' were already set unchanged.
                cmdExecute("ALTER TABLE PR_ConfigReduce ADD InsParent float NULL ")
                cmdExecute("Update  PR_ConfigReduce  set  InsParent = 0 where  InsParent is null  ")
                cmdExecute("ALTER TABLE PR_ConfigReduce ADD OvrAge  float  NULL ")
                cmdExecute("Update  PR_ConfigReduce  set Ovrage = 0 where OvrAge is null  ")

                ' OvrAge and OvrAgeSW are bit columns on PRT_DataPay but float columns on
                ' PRT_TmpTax and PRT_TmpTax91 above. The same names carry different types in
                ' different tables.
                cmdExecute("ALTER TABLE PRT_DataPay ADD OvrAge  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set Ovrage = 0 where OvrAge is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD OvrAgeSW  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set OvrageSw = 0 where OvrAgeSW is null  ")

                ' The insurance flags InsF, InsM, InsFSW and InsMSW become bits filled with 0. The
                ' amount columns InsAmtF to InsAmtMSW become floats filled with 0. Each ADD is
                ' paired with its own fill just after it.
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsF  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set InsF = 0 where InsF is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsM  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set InsM = 0 where InsM is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsFSW  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set InsFSW = 0 where InsFSW is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsMSW  bit  NULL ")
                cmdExecute("Update  PRT_DataPay set InsMSW = 0 where InsMSW is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtF  float  Null  ")
                cmdExecute("Update  PRT_DataPay set InsAmtF = 0 where InsAmtF is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtM  float  Null ")
                cmdExecute("Update  PRT_DataPay set InsAmtm = 0 where InsAmtm is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtFSW  float  NULL ")
                cmdExecute("Update  PRT_DataPay set InsAmtFSW = 0 where InsAmtFSW is null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtMSW  float  NULL ")
                cmdExecute("Update  PRT_DataPay set InsAmtMSW = 0 where InsAmtMSW is null  ")

                ' PRT_PaymentSite is keyed on PersonID, PayPeriod, PayMonth, PayYear, IncomeAuto
                ' and CompanyID. Period, month and year are short varchars, so '1' and '01' count
                ' as different key values and could both be stored for the same person. Amount and
                ' Salary are floats, with separate varchar(50) _Encrypt columns beside them.
                sqlStr = "CREATE TABLE [PRT_PaymentSite] (" & _
                "	[PersonID] [numeric](30, 0) NOT NULL ," & _
                "	[PayPeriod] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PayMonth] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PayYear] [varchar] (4) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[IncomeAuto] [varchar] (5) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[Amount] [float] NULL ," & _
                "	[CompanyID] [numeric](18, 0) NOT NULL ," & _
                "	[PercentSite] [float] NULL ," & _
                "	[Salary] [float] NULL ," & _
                "	[ChkTax] [bit] NULL ," & _
                "	[ChkSSF] [bit] NULL ," & _
                "	[ChkPF] [bit] NULL ,[Cmb1ID] [numeric](30, 0) NULL ," & _
                "	[Cmb2ID] [numeric](30, 0) NULL ," & _
                "	[Cmb3ID] [numeric](30, 0) NULL ," & _
                "	[PositionID] [numeric](30, 0) NULL ," & _
                "	[NoTawi50] [bit] NULL ," & _
                "	[Cmb1NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb2NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb3NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb4NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb5NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb6NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[PositionNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb1Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb2Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb3Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb4Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb5Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Cmb6Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[PositionCode] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[Amount_Encrypt] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[Salary_Encrypt] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	CONSTRAINT [PK_PRT_PaymentSite] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "		[PersonID]," & _
                "		[PayPeriod]," & _
                "		[PayMonth]," & _
                "		[PayYear]," & _
                "		[IncomeAuto]," & _
                "            [CompanyID]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] "
                cmdExecute(sqlStr)

                ' Non-unique composite indexes that lead with PersonID and then period, month,
                ' year and, where present, IncomeAuto. Lookups that filter by person, or by person
                ' and period, can use them; a query that filters only by year cannot seek on them
                ' because the year is not the leading column.
                sqlStr = "Create Index IX_PRT_Payment On PRT_Payment ( PersonID , PayPeriod , Paymonth  , PayYear , IncomeAuto ) "
                cmdExecute(sqlStr)
                sqlStr = "Create Index IX_PRT_TimeSheet On PRT_TimeSheet ( PersonID , TSPeriod , TSmonth  , TSYear ) "
                cmdExecute(sqlStr)
                sqlStr = "Create Index IX_PRT_Amount On PRT_Amount  ( PersonID , AmountPeriod , Amountmonth  , AmountYear , IncomeAuto ) "
                cmdExecute(sqlStr)

            Else
                ' The second dialect builds the same three indexes first and then adds the tax,
                ' reduce and DataPay columns. It runs none of the UPDATEs that fill them with 0,
                ' and it does not create PRT_PaymentSite.
                sqlStr = "Create Index IX_PRT_Payment On PRT_Payment ( PersonID , PayPeriod , Paymonth  , PayYear , IncomeAuto ) "
                cmdExecute(sqlStr)
                sqlStr = "Create Index IX_PRT_TimeSheet On PRT_TimeSheet ( PersonID , TSPeriod , TSmonth  , TSYear ) "
                cmdExecute(sqlStr)
                sqlStr = "Create Index IX_PRT_Amount On PRT_Amount  ( PersonID , AmountPeriod , Amountmonth  , AmountYear , IncomeAuto ) "
                cmdExecute(sqlStr)

                ' These ADDs leave every new column null on existing rows. Code that reads OvrAge,
                ' InsParent or the Ins columns on this dialect sees null where the SQL Server path
                ' has 0.
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAge  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAgeSW  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax91 ADD InsParent  float  NULL ")

                cmdExecute("ALTER TABLE PRT_TmpTax ADD OvrAge  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD OvrAgeSW  float  NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD InsParent  float  NULL ")

                cmdExecute("ALTER TABLE PR_ConfigReduce ADD InsParent float NULL ")
                cmdExecute("ALTER TABLE PR_ConfigReduce ADD OvrAge  float  NULL ")

                cmdExecute("ALTER TABLE PRT_DataPay ADD OvrAge  bit  NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD OvrAgeSW  bit  NULL ")

                cmdExecute("ALTER TABLE PRT_DataPay ADD InsF  bit  NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsM  bit  NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsFSW  bit  NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsMSW  bit  NULL ")

                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtF  float  Null  ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtM  float  Null ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtFSW  float  NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD InsAmtMSW  float  NULL ")

            End If
            If adoConn = 1 Then


                ' PRT_CloseYear follows PRT_CloseMonth: an IDENTITY key with nullable Yr, CloseYr,
                ' UID, PWS, DT and CompanyID. Nothing at the table level limits a year to one row
                ' per company.
                sqlStr = " CREATE TABLE [PRT_CloseYear] (" & _
                "	[CloseYID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[Yr] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[CloseYr] [bit] NULL ," & _
                "	[UID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[PWS] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[DT] [datetime] NULL ," & _
                "	[CompanyID] [numeric](18, 0) NULL ," & _
                "	CONSTRAINT [PK_PRT_CloseYear] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [CloseYID] " & _
                "	)  ON [PRIMARY] " & _
                " ) ON [PRIMARY] "
                cmdExecute(sqlStr)

            Else
                ' Same columns as the SQL Server form in a different order, with an autoincrement
                ' key; the ordering notes given for PRT_CloseMonth apply here too.
                sqlStr = " CREATE TABLE PRT_CloseYear (" & _
                        "CloseYID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                        "	CloseYr bit NULL," & _
                        "	DT datetime NULL," & _
                        "	CompanyID numeric(30,6) NULL," & _
                        "	UID varchar(50) NULL,PWS varchar(50) NULL," & _
                        "Yr  varchar(50) NULL,            " & _
                "PRIMARY KEY (CloseYID) ) "
                cmdExecute(sqlStr)


            End If
            If adoConn = 1 Then


                ' PRT_ChkPayment has an IDENTITY column, ChkPaymentID, yet its primary key is
                ' PersonID, PYear, PMonth and PPeriod. That key allows one row per person per
                ' period, and a second insert for the same period is rejected. ChkPaymentID only
                ' numbers the rows.
                sqlStr = "CREATE TABLE [PRT_ChkPayment] (" & _
                "	[ChkPaymentID] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[ChkTax] [bit] NULL ," & _
                "	[ChkSSF] [bit] NULL ," & _
                "	[ChkPF] [bit] NULL ," & _
                "	[PYear] [nvarchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PMonth] [nvarchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[PPeriod] [nvarchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	CONSTRAINT [PK_PRT_ChkPayment] PRIMARY KEY  CLUSTERED (" & _
                "		[PersonID]," & _
                "		[PYear]," & _
                "		[PMonth]," & _
                "        [PPeriod]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY]   "
                cmdExecute(sqlStr)
            Else

                ' The second dialect uses the same four-column key but types PYear, PMonth and
                ' PPeriod as varchar(10) instead of nvarchar(50). A value longer than 10
                ' characters that SQL Server would store is rejected here.
                sqlStr = " CREATE TABLE PRT_ChkPayment  (" & _
                        "	ChkPaymentID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                        "	PersonID numeric(30,6) NOT NULL," & _
                        "	ChkTax bit NULL,  ChkSSF bit NULL , 	ChkPF bit NULL, PYear varchar(10) NOT NULL," & _
                        "	PMonth varchar(10) NOT NULL," & _
                        "	PPeriod varchar(10) NOT NULL,            " & _
                        "PRIMARY KEY(PersonID, PYear, PMonth, PPeriod ) ) "
                cmdExecute(sqlStr)

            End If

            ' Runs for both dialects. It inserts the fixed ADM_Program row 'ENCP' and adds
            ' varchar(50) _Encrypt columns beside the salary and amount columns of
            ' PNT_ChangeSalary, PNT_Person and PRT_Payment. No existing values are copied into the
            ' new columns here, so they start out null.
            cmdExecute("Insert into ADM_Program (Procode , ProName) Values ('ENCP','Encrypt Salary') ")
            cmdExecute("ALTER TABLE PNT_ChangeSalary ADD OldSalary_Encrypt  varchar(50) NULL ")
            cmdExecute("ALTER TABLE PNT_ChangeSalary ADD NewSalary_Encrypt varchar(50)  NULL")
            cmdExecute("ALTER TABLE PNT_Person  ADD Salary_Encrypt varchar(50) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD Amount_Encrypt varchar(50) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD  Salary_Encrypt varchar(50) NULL")

            ' IncomeAB, IncomeLE, IncomeLA and IncomeER are bit columns on PR_ConfigIncome. The
            ' SQL Server half fills each with 0 after adding all four; the second dialect only
            ' adds them, in a different order, and leaves existing rows null.
            If adoConn = 1 Then


                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeAB bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeLE bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeLA bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeER bit NULL")
                cmdExecute("Update PR_ConfigIncome set IncomeAB = 0 where IncomeAB is null ")
                cmdExecute("Update PR_ConfigIncome set IncomeLE = 0 where IncomeLE is null ")
                cmdExecute("Update PR_ConfigIncome set IncomeLA = 0 where IncomeLA is null ")
                cmdExecute("Update PR_ConfigIncome set IncomeER = 0 where IncomeER is null ")
            Else
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeAB bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeLA bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeLE bit NULL")
                cmdExecute("ALTER TABLE PR_ConfigIncome ADD IncomeER bit NULL")
            End If
            If adoConn = 1 Then


                ' PRM_ConfigTaxCom is keyed on PersonID and IncomeAuto together, so a person can
                ' be linked to many IncomeAuto values but to each one only once. IncomeAutoE is
                ' optional here.
                sqlStr = " CREATE TABLE [PRM_ConfigTaxCom] (" & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[IncomeAuto] [nvarchar] (250) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[IncomeAutoE] [nvarchar] (250) COLLATE Thai_CI_AS NULL ," & _
                "	CONSTRAINT [PK_PRM_ConfigTaxCom] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "	[PersonID]," & _
                "		[IncomeAuto]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY]  "

                cmdExecute(sqlStr)

            Else
                ' On the second dialect IncomeAuto and IncomeAutoE are varchar(10), not
                ' nvarchar(250), and IncomeAutoE is NOT NULL. An insert that leaves IncomeAutoE
                ' out succeeds on SQL Server but fails here.
                sqlStr = "CREATE TABLE PRM_ConfigTaxCom ( PersonID numeric(30,6) NOT NULL," & _
                        "	IncomeAuto varchar(10) NOT NULL, IncomeAutoE varchar(10) NOT NULL," & _
                        "       PRIMARY KEY (PersonID, IncomeAuto)) "

                cmdExecute(sqlStr)
            End If

            If adoConn = 1 Then
                ' The DROP comes before the CREATE, so every run that reaches this point on SQL
                ' Server discards all rows in PRT_OutPF and rebuilds the table empty with an
                ' IDENTITY key, OutPFID.
                cmdExecute("drop Table PRT_OutPF")
                cmdExecute(" CREATE TABLE [PRT_OutPF] (" & _
                 "	[OutPFID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                 "	[PersonID] [numeric](30, 0) NULL ," & _
                 "	[PStatus] [varchar] (2) COLLATE Thai_CI_AS NULL ," & _
                 "	[PType] [nvarchar] (250) COLLATE Thai_CI_AS NULL ," & _
                 "	CONSTRAINT [PK_PRT_OutPF] PRIMARY KEY  CLUSTERED " & _
                 "	(" & _
                 " [OutPFID] )" & _
                 "  ON [PRIMARY] " & _
                 ") ON [PRIMARY] ")
                cmdExecute("ALTER TABLE PRT_OutPF ADD PTYpe Varchar(10)  NULL")

            Else
                ' This dialect only sends the CREATE, with no drop, so an existing PRT_OutPF and
                ' its rows stay as they are while the CREATE names a table that already exists.
                cmdExecute(" CREATE TABLE PRT_OutPF (" & _
                "	OutPFID numeric(30,6) NOT NULL DEFAULT autoincrement," & _
                "	PersonID numeric(30,6) NULL," & _
                "	PStatus  varchar(2) NULL," & _
                "	PType varchar(250) NULL,            " & _
                "PRIMARY KEY( OutPFID) ) ")
            End If

            ' Both branches send the identical ALTER, so TaxCPS becomes a nullable float on
            ' PRT_TmpReportTax whatever the value of adoConn.
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PRT_TmpReportTax  ADD TaxCPS float NULL")

            Else
                cmdExecute("ALTER TABLE PRT_TmpReportTax  ADD TaxCPS float NULL")
            End If


            If adoConn = 1 Then

                ' PR_ConfigLoan is keyed on IncomeAuto and CompanyID, so each company lists an
                ' IncomeAuto value at most once. Loan_Code is nullable on SQL Server.
                cmdExecute("   CREATE TABLE [PR_ConfigLoan] (" & _
                "	[Loan_Code] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                "	[IncomeAuto] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[CompanyID] [numeric](18, 0) NOT NULL ," & _
                "	CONSTRAINT [PK_PR_ConfigLoan] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "		[IncomeAuto]," & _
                "             [CompanyID] " & _
                "	 )  ON [PRIMARY] " & _
                ") ON [PRIMARY]  ")

            Else
                ' Here Loan_Code is NOT NULL and IncomeAuto is varchar(10) instead of varchar(50).
                ' An insert without Loan_Code, or with an IncomeAuto longer than 10 characters,
                ' fails on this dialect only.
                cmdExecute("        CREATE TABLE PR_ConfigLoan (" & _
                "	Loan_Code varchar(100) NOT NULL," & _
                "	IncomeAuto varchar(10) NOT NULL," & _
                "	CompanyID numeric(30,6) NOT NULL,            PRIMARY KEY(IncomeAuto, CompanyID)) ")

            End If
            ' These run after PR_ConfigLoan has been created in the block above and are outside
            ' the dialect branches. On a database where the table is new, this is the point where
            ' it receives TypePay and IncomeAutoInt.
            cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  TypePay   varchar(2) NULL")
            cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD  IncomeAutoInt   varchar(50) NULL")

            ' Adds twenty-four nullable columns to PR_ConfigProvidentFund in three numbered
            ' groups. Each group holds M, M…2, BType and Cond and a matching C-prefixed set (MC,
            ' MC…2, BTypeC, CondC). Both branches send identical text, including float on the
            ' second dialect, which elsewhere in this method uses double.
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M1 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M12  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType1 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond1  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC1 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC12  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC1 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC1  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M2 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M22  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType2 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond2  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC2 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC22  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC2 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC2  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M3 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M32  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType3 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond3  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC3 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC32  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC3 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC3  float NULL")

            Else
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M1 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M12  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType1 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond1  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC1 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC12  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC1 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC1  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M2 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M22  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType2 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond2  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC2 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC22  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC2 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC2  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M3 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD M32  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BType3 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD Cond3  float NULL")

                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC3 float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD MC32  float NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD BTypeC3 Varchar(1)  NULL")
                cmdExecute("ALTER TABLE PR_ConfigProvidentFund ADD CondC3  float NULL")
            End If
            ' A new connExecute replaces whatever cExecute held, and BeginTransaction is called on
            ' it before the dialect check. On SQL Server the ALTER goes through cmdExecute
            ' instead, so that path makes no further call on this object.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            If adoConn = 1 Then

                cmdExecute(" ALTER TABLE PRT_Payment ADD NoTawi50 bit NULL ")
            Else
                ' The statement is first placed in cmdsqlStr and then copied into cExecute.sqlStr.
                ' The calls must follow this order: cmdConnection, Transaction, ExecuteNonQuery
                ' with an empty string argument, then Commit.
                cmdsqlStr = "ALTER TABLE PRT_Payment ADD NoTawi50 bit NULL"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            End If
            ' Each ALTER gets its own fresh connExecute, so the second and third statements do not
            ' share the connection or transaction of the first. This block adds CWork to
            ' PR_ConfigPayroll.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PR_ConfigPayroll ADD CWork Varchar(2)  NULL")
            Else
                cmdsqlStr = " ALTER TABLE PR_ConfigPayroll ADD CWork VarChar(2) NULL "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            End If

            ' The third connExecute round adds OTTDK_03H to PRT_TimeSheet with the same call
            ' order. The view created below sums this column, so it has to exist before that step.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PRT_TimeSheet ADD OTTDK_03H integer NULL")
            Else
                cmdsqlStr = "ALTER TABLE PRT_TimeSheet ADD OTTDK_03H integer NULL"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            End If


            ' These four integer columns on PRT_TimeSheet are read by the view, and they are all
            ' sent before the drop-and-create of vwTimeSheet. Moving these lines below that step
            ' would make the CREATE VIEW name columns that do not yet exist.
            cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD OTTDK_03H integer NULL")
            cmdExecute(" ALTER TABLE PRT_TimeSheet ADD OTTDK_03M integer NULL")
            cmdExecute(" ALTER TABLE PRT_TimeSheet ADD OTTDK_05H integer NULL")
            cmdExecute(" ALTER TABLE PRT_TimeSheet  ADD OTTDK_05M  integer NULL")

            ' The timesheet view is recreated here, after every column it reads has been added.
            cmdExecute("drop view vwtimesheet")
            ' vwTimeSheetSql holds the view definition on both paths because each branch of the
            ' earlier If assigns it, so this never sends the initial empty string.
            cmdExecute(vwTimeSheetSql)

            ' ADM_Excel rows carry a numeric ID plus Code_L, column-mapping text fields, a
            ' Join_Table string, and three bit flags named TA, PN and PR.
            If adoConn = 1 Then

                cmdExecute(" CREATE TABLE [ADM_Excel] (" & _
                "	[ID_Excel] [numeric](18, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[Code_L] [int] NULL ," & _
                "	[Type_Columns] [nvarchar] (5) COLLATE Thai_CI_AS NULL ," & _
                "	[Columns_Excel] [nvarchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[Columns_T] [nvarchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[Columns_E] [nvarchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[Join_Table] [nvarchar] (200) COLLATE Thai_CI_AS NULL ," & _
                "	[TA] [bit] NULL ," & _
                "	[PN] [bit] NULL ," & _
                "	[PR] [bit] NULL ," & _
                "	CONSTRAINT [PK_ADM_Excel] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [ID_Excel]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")
            Else
                ' The second dialect keys ADM_Excel on numeric(18,0) with autoincrement, not the
                ' numeric(30,x) used for its other keys in this method, and stores the text fields
                ' as varchar rather than nvarchar.
                cmdExecute(" CREATE TABLE ADM_Excel (" & _
                "	ID_Excel numeric(18,0) NOT NULL DEFAULT autoincrement, " & _
                "	Code_L  integer NULL," & _
                "	Type_Columns  varchar(5) NULL," & _
                "	Columns_Excel varchar(50) NULL," & _
                "	Columns_T varchar(50) NULL," & _
                "	Columns_E varchar(50) NULL," & _
                "	Join_Table varchar(200) NULL,TA bit NULL," & _
                "	PN bit NULL," & _
                "	PR bit NULL,        " & _
                "PRIMARY KEY(ID_Excel)) ")

            End If

            If adoConn = 1 Then

                ' PRT_ConfigBonus holds BonusCode, BonusName, BonusUnit, CkProrate and WorkDaily,
                ' followed by ten numbered triples F, T and R, from F1/T1/R1 to F10/T10/R10, all
                ' nullable. A configuration can therefore store at most ten triples in one row.
                cmdExecute(" CREATE TABLE [PRT_ConfigBonus] (" & _
                "	[ConfigBonusID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                "	[BonusCode] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                "	[BonusName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                "	[BonusUnit] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                "	[CkProrate] [bit] NULL ," & _
                "	[WorkDaily] [int] NULL ," & _
                "	[F1] [float] NULL ," & _
                "	[T1] [float] NULL ," & _
                "	[R1] [float] NULL ," & _
                "	[F2] [float] NULL ," & _
                "	[T2] [float] NULL ," & _
                "	[R2] [float] NULL ," & _
                "	[F3] [float] NULL ," & _
                "	[T3] [float] NULL ," & _
                "	[R3] [float] NULL ," & _
                "	[F4] [float] NULL ," & _
                "	[T4] [float] NULL ," & _
                "	[R4] [float] NULL ," & _
                "	[F5] [float] NULL ," & _
                "	[T5] [float] NULL ," & _
                "	[R5] [float] NULL ," & _
                "	[F6] [float] NULL ," & _
                "	[T6] [float] NULL ," & _
                "	[R6] [float] NULL ," & _
                "	[F7] [float] NULL ," & _
                "	[T7] [float] NULL ," & _
                "	[R7] [float] NULL ," & _
                "	[F8] [float] NULL ," & _
                "	[T8] [float] NULL ," & _
                "	[R8] [float] NULL ," & _
                "	[F9] [float] NULL ," & _
                "	[T9] [float] NULL ," & _
                "	[R9] [float] NULL ," & _
                "	[F10] [float] NULL ," & _
                "	[T10] [float] NULL ," & _
                "	[R10] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_ConfigBonus] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "    [ConfigBonusID] " & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")

                ' The SQL Server PRT_TmpBonus has no primary key, so identical rows can be
                ' inserted. Ord and RecDate are NOT NULL nonetheless.
                cmdExecute("CREATE TABLE [PRT_TmpBonus] (" & _
                "	[PersonID] [numeric](30, 0) NOT NULL ," & _
                "	[AmountBonus] [float] NULL ," & _
                "	[Ord] [int] NOT NULL ," & _
                "	[RecDate] [datetime] NOT NULL ," & _
                "	[Bmemo] [varchar] (250) COLLATE Thai_CI_AS NULL ," & _
                "	[Yr] [varchar] (10) COLLATE Thai_CI_AS NULL " & _
                ") ON [PRIMARY] ")


            Else
                ' The same bonus configuration with double instead of float. ConfigBonusID is
                ' numeric(30,0) with autoincrement, so this key has no decimal places, unlike the
                ' numeric(30,6) keys used earlier on this dialect.
                cmdExecute("CREATE TABLE PRT_ConfigBonus (" & _
                "	ConfigBonusID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                "	BonusCode varchar(10) NULL," & _
                "	BonusName varchar(50) NULL," & _
                "	BonusUnit varchar(10) NULL," & _
                "	CkProrate bit NULL," & _
                "	WorkDaily integer NULL," & _
                "	F1 double NULL," & _
                "	T1 double NULL," & _
                "	R1 double NULL," & _
                "	F2 double NULL," & _
                "	T2 double NULL," & _
                "	R2 double NULL," & _
                "	F3 double NULL," & _
                "	T3 double NULL," & _
                "	R3 double NULL," & _
                "	F4 double NULL," & _
                "	T4 double NULL," & _
                "	R4 double NULL," & _
                "	F5 double NULL," & _
                "	T5 double NULL," & _
                "	R5 double NULL," & _
                "	F6 double NULL," & _
                "	T6 double NULL," & _
                "	R6 double NULL," & _
                "	F7 double NULL," & _
                "	T7 double NULL," & _
                "	R7 double NULL," & _
                "	F8 double NULL," & _
                "	T8 double NULL," & _
                "	R8 double NULL," & _
                "	F9 double NULL," & _
                "	T9 double NULL," & _
                "	R9 double NULL," & _
                "	F10 double NULL," & _
                "	T10 double NULL," & _
                "	R10 double NULL,            " & _
                "PRIMARY KEY(ConfigBonusID)) ")

                ' On the second dialect PRT_TmpBonus has a primary key of PersonID, Ord and
                ' RecDate, so a duplicate row that SQL Server accepts is rejected here.
                cmdExecute(" CREATE TABLE PRT_TmpBonus (" & _
             "	PersonID numeric(30,0) NOT NULL," & _
             "	AmountBonus double NULL," & _
             "	Ord integer NOT NULL," & _
             "	RecDate datetime NOT NULL," & _
             "	Bmemo varchar(250) NULL," & _
             "	Yr varchar(10) NULL,            " & _
                "PRIMARY KEY(PersonID, Ord, RecDate) ) ")


            End If

            If adoConn = 1 Then
                ' Changes the *_B, Shift, Food, Special and OT*B columns of PRT_TimeSheet to
                ' float, and OT6N_B on TAP_TimeSheet, so they can hold fractions. Existing
                ' whole-number values carry over, with 3 becoming 3.0. vwTimeSheet sums these
                ' columns, so its totals follow the new type.
                cmdExecute("ALTER TABLE tap_timesheet ALTER COLUMN OT6N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN WorkB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN AbsentB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN LeaveDB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN LeaveIB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN EarlyB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT1N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT2N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT3N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT4N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT5N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT6N_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT1WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT2WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT3WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT4WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT5WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT6WH_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT1H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT2H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT3H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT4H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT5H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT6H_B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN ShiftN float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN FoodN float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN ShiftOT float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN FoodOT float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN ShiftOVOT float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN FoodOVOT float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN Special1 float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN Special2 float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN Special3 float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN Special4 float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN LateB float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT1B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT2B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT3B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT4B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT5B float ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  ALTER COLUMN OT6B float ")

            Else
                ' Same retyping with MODIFY to double on the second dialect. The column list
                ' matches the SQL Server half one for one.
                cmdExecute("ALTER TABLE TAP_TimeSheet  MODIFY OT6N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY WorkB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY AbsentB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY LeaveDB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY LeaveIB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY EarlyB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT1N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT2N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT3N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT4N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT5N_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT6N_B double ")

                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT1WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT2WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT3WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT4WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT5WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT6WH_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT1H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT2H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT3H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT4H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT5H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT6H_B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY ShiftN double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY FoodN double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY ShiftOT double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY FoodOT double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY ShiftOVOT double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY FoodOVOT double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY Special1 double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY Special2 double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY Special3 double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY Special4 double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY LateB double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT1B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT2B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT3B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT4B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT5B double ")
                cmdExecute("ALTER TABLE PRT_TimeSheet  MODIFY OT6B double ")
            End If

            If adoConn = 1 Then
                ' PRT_ConfigBonusYr stores one F, T and R triple per row, tagged with BonusCode
                ' and Ord and keyed on an IDENTITY column. Nothing enforces unique BonusCode and
                ' Ord pairs.
                cmdExecute(" CREATE TABLE [PRT_ConfigBonusYr] (" & _
                    "	[ConfigBonusYrID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                    "	[F] [float] NULL ," & _
                    "	[T] [float] NULL ," & _
                    "	[R] [float] NULL ," & _
                    "	[BonusCode] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                    "	[Ord] [int] NULL ," & _
                    "	CONSTRAINT [PK_PRT_ConfigBonusYr] PRIMARY KEY  CLUSTERED " & _
                    "	(" & _
                    "  [ConfigBonusYrID] " & _
                    "	)  ON [PRIMARY] " & _
                    ") ON [PRIMARY] ")
                ' The PRT_TmpBonus CREATE above already includes Yr, so this ADD only changes a
                ' PRT_TmpBonus that existed earlier. The PNT_Bonus additions are B-prefixed copies
                ' of salary, organisation-name, position, type and start-date fields, plus
                ' RecDate, AmountBonus, UserID and PersonCode.
                cmdExecute("ALTER TABLE PRT_TmpBonus  ADD Yr  Varchar(10)  NULL ")
                cmdExecute("ALTER TABLE PNT_Bonus ADD RecDate datetime NULL ")
                cmdExecute("ALTER TABLE PNT_Bonus ADD AmountBonus float NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD UserID varchar(20) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BSalary float  NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb1NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb2NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb3NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb4NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb5NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb6NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BPositionNameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BEmpType varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BTypeProcessSalary varchar(50) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD PersonCode varchar(50) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BStartDate datetime NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BYrService varchar(10) NULL")

            Else
                ' The second dialect creates PRT_ConfigBonusYr with double columns and an
                ' autoincrement numeric(30,0) key, then adds the same PNT_Bonus columns, using
                ' double for the amounts.
                cmdExecute("CREATE TABLE PRT_ConfigBonusYr (" & _
                    "ConfigBonusYrID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                    "F double NULL," & _
                    "	T double NULL," & _
                    "	R double NULL," & _
                    "	BonusCode varchar(10)  NULL," & _
                    "	Ord integer NULL,           " & _
                   "PRIMARY KEY(ConfigBonusYrID)) ")


                cmdExecute("ALTER TABLE PRT_TmpBonus  ADD Yr  Varchar(10)  NULL ")
                cmdExecute("ALTER TABLE PNT_Bonus ADD RecDate datetime NULL ")
                cmdExecute("ALTER TABLE PNT_Bonus ADD AmountBonus double NULL")

                cmdExecute(" ALTER TABLE PNT_Bonus ADD UserID varchar(20) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BSalary double NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb1NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb2NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb3NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb4NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb5NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BCmb6NameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BPositionNameT varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BEmpType varchar(100) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BTypeProcessSalary varchar(50) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD PersonCode varchar(50) NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BStartDate datetime NULL")
                cmdExecute(" ALTER TABLE PNT_Bonus ADD BYrService varchar(10) NULL")


            End If
            If adoConn = 1 Then
                ' Widens Column219Field to varchar(250). On SQL Server this is ALTER COLUMN; on
                ' the second dialect it is MODIFY, built in sqlStr first.
                cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column219Field varchar(250) ")
            Else

                sqlStr = " ALTER TABLE PRT_ConfigPayrollReport  MODIFY Column219Field varchar(250) "
                cmdExecute(sqlStr)

            End If
            If adoConn = 1 Then
                ' Both branches send the identical INSERT of pay type 'X' with an empty
                ' PayTypeNameE, so adoConn makes no difference here.
                cmdExecute("Insert into PRM_PayType (PayTypeID , PayTypeNameT , PayTypeNameE) values ('X' , 'ระงับจ่าย' , '')")
            Else
                cmdExecute("Insert into PRM_PayType (PayTypeID , PayTypeNameT , PayTypeNameE) values ('X' , 'ระงับจ่าย' , '')")
            End If
            ' Changes FTypeName on the single PRM_FormatBank row whose FormatBankId is 20. It
            ' affects nothing if that row is absent and runs for both dialects.
            cmdExecute("Update PRM_FormatBank Set FTypeName = 'ATP'  Where FormatBankId = 20 ")
            ' With adoConn = 1 nothing runs here. Only the second dialect creates PRT_TmpAllwance,
            ' keyed on PersonID and IncomeAuto, so each person holds one row per IncomeAuto.
            If adoConn = 1 Then

            Else

                sqlStr = " CREATE TABLE PRT_TmpAllwance (" & _
                        "	PersonID numeric(30,0) NOT NULL," & _
                "	AmountAllw double NULL," & _
                "	Ord integer NOT NULL," & _
                "	RecDate datetime NOT NULL," & _
                "	Bmemo varchar(250) NULL," & _
                "	Yr varchar(10) NULL," & _
                        "	IncomeAuto varchar(10) NOT NULL,            " & _
                        "PRIMARY KEY(PersonID, IncomeAuto)  ) "
                cmdExecute(sqlStr)
            End If
            If adoConn = 1 Then

                ' Seven varchar(100) name columns added to PRT_Payment with identical text on both
                ' dialects. The matching Code columns are added after the dialect blocks further
                ' down.
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb1NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb2NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb3NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb4NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb5NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb6NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD PositionNameT  varchar(100) NULL")
            Else

                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb1NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb2NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb3NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb4NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb5NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD Cmb6NameT  varchar(100) NULL")
                cmdExecute(" ALTER TABLE PRT_Payment ADD PositionNameT  varchar(100) NULL")

            End If

            If adoConn = 1 Then

                ' CWorkPeriod, ProAmountFix and the PRT_TmpBonus Amount column are each added in a
                ' branch of their own. The only difference between the two sides is float versus
                ' double for Amount.
                cmdExecute("ALTER TABLE PR_ConfigPayroll ADD CWorkPeriod Varchar(2)  NULL")

            Else

                cmdExecute(" ALTER TABLE PR_ConfigPayroll ADD CWorkPeriod VarChar(2) NULL ")

            End If
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PR_ConfigPayroll ADD ProAmountFix Varchar(2)  NULL")

            Else

                cmdExecute(" ALTER TABLE PR_ConfigPayroll ADD ProAmountFix VarChar(2) NULL ")

            End If
            If adoConn = 1 Then

                cmdExecute("ALTER TABLE PRT_TmpBonus  ADD Amount   float  NULL ")

            Else

                cmdExecute(" ALTER TABLE PRT_TmpBonus ADD Amount double NULL  ")

            End If
            If adoConn = 1 Then

                ' PRT_TmpTax91 is keyed on PersonID and PayYear, so each person has one row per
                ' year, and PayYear is NOT NULL as a key column. PayPeriod and PayMonth are
                ' nullable and not part of the key, so a second period in the same year replaces
                ' nothing and conflicts on insert.
                cmdExecute("CREATE TABLE [PRT_TmpTax91] (" & _
                "	[PersonID] [numeric](30, 0) NOT NULL ," & _
                "	[TaxSum] [float] NULL ," & _
                "	[SumTaxK] [float] NULL ," & _
                "	[SumTaxTotal1] [float] NULL ," & _
                "	[Person] [float] NULL ," & _
                "	[SumTaxTotal2] [float] NULL ," & _
                "	[SumTaxKH] [float] NULL ," & _
                "	[SumTaxTotal3] [float] NULL ," & _
                "	[SumTaxStudy] [float] NULL ," & _
                "	[SumTaxTotal4] [float] NULL ," & _
                "	[SumTaxDonate] [float] NULL ," & _
                "	[SumTaxTotal5] [float] NULL ," & _
                "	[TaxPay] [float] NULL ," & _
                "	[PersonMoney] [float] NULL ," & _
                "	[PaySpouse] [float] NULL ," & _
                "	[PayChildNStudy] [float] NULL ," & _
                "	[PayChildYStudy] [float] NULL ," & _
                "	[PayFatherPE] [float] NULL ," & _
                "	[PayMatherPE] [float] NULL ," & _
                "	[PayInsurePE] [float] NULL ," & _
                "	[PayPFKHPE] [float] NULL ," & _
                "	[PayRMFPE] [float] NULL ," & _
                "	[PayLTFPE] [float] NULL ," & _
                "	[PayInterestPE] [float] NULL ," & _
                "	[PaySocialPE] [float] NULL ," & _
                "	[PayPFKPE] [float] NULL ," & _
                "	[TaxSumPayPast] [float] NULL ," & _
                "	[PayPeriod] [varchar] (2) COLLATE Thai_CI_AS NULL ," & _
                "	[PayMonth] [varchar] (2) COLLATE Thai_CI_AS NULL ," & _
                "	[PayYear] [varchar] (4) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[DifTax] [float] NULL ," & _
                "	[PeriodTotal] [float] NULL ," & _
                "	[TaxPeriod] [float] NULL ," & _
                "	[TaxPayEmp] [float] NULL ," & _
                "	[TaxAll] [float] NULL ," & _
                "	[PayInsureSW] [float] NULL ," & _
                "	[PayFatherSW] [float] NULL ," & _
                "	[PayMatherSW] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_TmpTax91] PRIMARY KEY  CLUSTERED " & _
                "	        ( PersonID, PayYear )" & _
                "  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")

            Else
                ' The second dialect sends the table comment in the same command string as the
                ' CREATE, right after the closing parenthesis, so both succeed or fail as one
                ' command.
                cmdExecute(" CREATE TABLE PRT_TmpTax91 (" & _
                "	PersonID numeric(30,0) NOT NULL," & _
                "	TaxSum double NULL," & _
                "	SumTaxK double NULL," & _
                "	SumTaxTotal1 double NULL," & _
                "	Person double NULL," & _
                "	SumTaxTotal2 double NULL," & _
                "	SumTaxKH double NULL," & _
                "	SumTaxTotal3 double NULL," & _
                "	SumTaxStudy double NULL," & _
                "	SumTaxTotal4 double NULL," & _
                "	SumTaxDonate double NULL," & _
                "	SumTaxTotal5 double NULL," & _
                "	TaxPay double NULL," & _
                "	PersonMoney double NULL," & _
                "	PaySpouse double NULL," & _
                "	PayChildNStudy double NULL," & _
                "	PayChildYStudy double NULL," & _
                "	PayFatherPE double NULL," & _
                "	PayMatherPE double NULL," & _
                "	PayInsurePE double NULL," & _
                "	PayPFKHPE double NULL," & _
                "	PayRMFPE double NULL," & _
                "	PayLTFPE double NULL," & _
                "	PayInterestPE double NULL," & _
                "	PaySocialPE double NULL," & _
                "	PayPFKPE double NULL," & _
                "	TaxSumPayPast double NULL," & _
                "	PayPeriod varchar(2) NULL," & _
                "	PayMonth varchar(2) NULL," & _
                "	PayYear varchar(4) NOT NULL," & _
                "	DifTax double NULL," & _
                "	PeriodTotal double NULL," & _
                "	TaxPeriod double NULL," & _
                "	TaxPayEmp double NULL," & _
                "	TaxAll double NULL," & _
                "	PayInsureSW double NULL," & _
                "	PayFatherSW double NULL," & _
                "	PayMatherSW double NULL,            " & _
                "PRIMARY KEY(PersonID, PayYear)) COMMENT ON TABLE PRT_TmpTax91 IS 'บันทึกข้อมูล เพื่อออกรายงานวิธีคิดภาษี'")

            End If
            ' Sent after PRT_TmpTax91 has been created just above, for both dialects. On a
            ' database where the table is new, this is the point where it gets OvrAge, OvrAgeSW
            ' and InsParent, because the earlier ALTERs ran before the table existed.
            cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAge  float  NULL ")
            cmdExecute("ALTER TABLE PRT_TmpTax91 ADD OvrAgeSW  float  NULL ")
            cmdExecute("ALTER TABLE PRT_TmpTax91 ADD InsParent  float  NULL ")
            ' CmbT, CmbE and UserName on PNT_ChangeSalary, and the seven Code columns on
            ' PRT_Payment, are added with identical text on both dialects and with no starting
            ' values.
            cmdExecute("ALTER TABLE  PNT_ChangeSalary  Add CmbT  varchar (200)  NULL ")
            cmdExecute("ALTER TABLE  PNT_ChangeSalary  Add CmbE  varchar (200)  NULL ")
            cmdExecute("ALTER TABLE  PNT_ChangeSalary  Add UserName  varchar (20)  NULL ")
            cmdExecute("   ALTER TABLE PRT_Payment ADD Cmb1Code varchar(100) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD Cmb2Code varchar(100) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD Cmb3Code varchar(100) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD Cmb4Code varchar(100) NULL")
            cmdExecute("ALTER TABLE PRT_Payment ADD Cmb5Code varchar(100) NULL ")
            cmdExecute("ALTER TABLE PRT_Payment ADD Cmb6Code varchar(100) NULL")
            cmdExecute("ALTER TABLE  PRT_Payment ADD PositionCode varchar(100) NULL")

            If adoConn = 1 Then

                ' The new PRT_TmpTax91 already includes PayInsureSW, PayFatherSW and PayMatherSW.
                ' These ADDs give PRT_TmpTax the same three columns, float on SQL Server and
                ' double on the second dialect.
                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayInsureSW float NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayFatherSW float NULL")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayMatherSW float NULL ")

            Else

                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayInsureSW double NULL ")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayFatherSW double NULL")
                cmdExecute("ALTER TABLE PRT_TmpTax ADD PayMatherSW double NULL ")

            End If
            If adoConn = 1 Then

                ' PRT_Compensate keeps one row per PersonID. Every amount column, and Age, is
                ' numeric(30,0), so a value with decimals is rounded to a whole number when
                ' stored: 1234.56 is kept as 1235.
                cmdExecute("CREATE TABLE [PRT_Compensate] (" & _
                "	[PersonID] [numeric](30, 0) NOT NULL ," & _
                "	[G1] [numeric](30, 0) NULL ," & _
                "	[G2] [numeric](30, 0) NULL ," & _
                "	[G31] [numeric](30, 0) NULL ," & _
                "	[G32] [numeric](30, 0) NULL ," & _
                "	[G33] [numeric](30, 0) NULL ," & _
                "	[G34] [numeric](30, 0) NULL ," & _
                "	[G35] [numeric](30, 0) NULL ," & _
                "	[G4] [numeric](30, 0) NULL ," & _
                "	[G5] [numeric](30, 0) NULL ," & _
                "	[G6] [numeric](30, 0) NULL ," & _
                "	[G7] [numeric](30, 0) NULL ," & _
                "	[G8] [numeric](30, 0) NULL ," & _
                "	[G9] [numeric](30, 0) NULL ," & _
                "	[KH1] [numeric](30, 0) NULL ," & _
                "	[KH2] [numeric](30, 0) NULL ," & _
                "	[KH31] [numeric](30, 0) NULL ," & _
                "	[KH32] [numeric](30, 0) NULL ," & _
                "	[KH33] [numeric](30, 0) NULL ," & _
                "	[KH4] [numeric](30, 0) NULL ," & _
                "	[KH5] [numeric](30, 0) NULL ," & _
                "	[KH6] [numeric](30, 0) NULL ," & _
                "	[K1] [numeric](30, 0) NULL ," & _
                "	[K2] [numeric](30, 0) NULL ," & _
                "	[K3] [numeric](30, 0) NULL ," & _
                "	[K4] [numeric](30, 0) NULL ," & _
                "	[K5] [numeric](30, 0) NULL ," & _
                "	[K6] [numeric](30, 0) NULL ," & _
                "	[K7] [numeric](30, 0) NULL ," & _
                "	[EDate] [datetime] NULL ," & _
                "	[YrService] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                "	[Age] [numeric](30, 0) NULL ,[TypeCompensate] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                "	[Salary] [numeric](30, 0) NULL ," & _
                "	CONSTRAINT [PK_PRT_Compensate] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "            [PersonID]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY]   " & _
                " ")
            Else
                ' Same PRT_Compensate layout on the second dialect, with PersonID as the only key
                ' column, so each person has at most one row.
                cmdExecute(" CREATE TABLE PRT_Compensate (" & _
                  "	PersonID numeric(30,0) NOT NULL," & _
                  "	G1 numeric(30,0) NULL," & _
                  "	G2 numeric(30,0) NULL," & _
                  "	G31 numeric(30,0) NULL," & _
                  "	G32 numeric(30,0) NULL," & _
                  "	G33 numeric(30,0) NULL," & _
                  "	G34 numeric(30,0) NULL," & _
                  "	G35 numeric(30,0) NULL," & _
                  "	G4 numeric(30,0) NULL," & _
                  "	G5 numeric(30,0) NULL," & _
                  "	G6 numeric(30,0) NULL," & _
                  "	G7 numeric(30,0) NULL," & _
                  "	G8 numeric(30,0) NULL," & _
                  "	G9 numeric(30,0) NULL," & _
                  "	KH1 numeric(30,0) NULL," & _
                  "	KH2 numeric(30,0) NULL," & _
                  "	KH31 numeric(30,0) NULL," & _
                  "	KH32 numeric(30,0) NULL," & _
                  "	KH33 numeric(30,0) NULL," & _
                  "	KH4 numeric(30,0) NULL," & _
                  "	KH5 numeric(30,0) NULL," & _
                  "	KH6 numeric(30,0) NULL," & _
                  "	K1 numeric(30,0) NULL," & _
                  "	K2 numeric(30,0) NULL," & _
                  "	K3 numeric(30,0) NULL," & _
                  "	K4 numeric(30,0) NULL," & _
                  "	K5 numeric(30,0) NULL," & _
                  "	K6 numeric(30,0) NULL," & _
                  "	K7 numeric(30,0) NULL," & _
                  "	EDate datetime NULL," & _
                  "	YrService varchar(10) NULL," & _
                  "	Age numeric(30,0) NULL,	TypeCompensate varchar(10) NULL," & _
                  "	Salary numeric(30,0) NULL,            " & _
                            "PRIMARY KEY(PersonID)) ")

            End If


            If adoConn = 1 Then

                ' PRT_HistoryAllwance takes an IDENTITY key, so every change adds a new row rather
                ' than replacing one. Several fields come in pairs, one current column and one
                ' *Old column (AmountAllw, SDDate, EDDate, P1 to P5), so both the old and the new
                ' value sit in the same row.
                cmdExecute("CREATE TABLE [PRT_HistoryAllwance] (" & _
                 "	[HistoryAllwID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                 "	[PersonID] [numeric](30, 0) NULL ," & _
                 "	[RecDate] [datetime] NULL ," & _
                 "	[AmountAllw] [float] NULL ," & _
                 "	[UserID] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
                 "	[BSalary] [float] NULL ," & _
                 "	[BCmb1NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BCmb2NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BCmb3NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BCmb4NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BCmb5NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BCmb6NameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BPositionNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BEmpType] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                 "	[BTypeProcessSalary] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                 "	[PersonCode] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                 "	[BStartDate] [datetime] NULL ," & _
                 "	[BYrService] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                 "	[IncomeAuto] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                 "	[IncomeName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                 "	[AmountAllwOld] [float] NULL ," & _
                 "	[SDDate] [datetime] NULL ," & _
                 "	[EDDate] [datetime] NULL ," & _
                 "	[SDDateOld] [datetime] NULL ,[EDDateOld] [datetime] NULL ," & _
                 "	[CommentAllw] [varchar] (250) COLLATE Thai_CI_AS NULL ," & _
                 "	[P1] [bit] NULL ," & _
                 "	[P2] [bit] NULL ," & _
                 "	[P3] [bit] NULL ," & _
                 "	[P4] [bit] NULL ," & _
                 "	[P5] [bit] NULL ," & _
                 "	[PDate] [datetime] NULL ," & _
                 "	[P1Old] [bit] NULL ," & _
                 "	[P2Old] [bit] NULL ," & _
                 "	[P3Old] [bit] NULL ," & _
                 "	[P4Old] [bit] NULL ," & _
                 "	[P5Old] [bit] NULL ," & _
                 "	CONSTRAINT [PK_PRT_HistoryAllwance] PRIMARY KEY  CLUSTERED " & _
                 "	(" & _
                 "            [HistoryAllwID]" & _
                 "	)  ON [PRIMARY] " & _
                 ") ON [PRIMARY] ")

            Else
                ' Same history layout with double amounts and an autoincrement numeric(30,0) key,
                ' so the second dialect also stores one row per recorded change.
                cmdExecute("CREATE TABLE PRT_HistoryAllwance (" & _
                    "	HistoryAllwID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                    "	PersonID numeric(30,0) NULL," & _
                    "	RecDate datetime NULL," & _
                    "	AmountAllw double NULL," & _
                    "	UserID varchar(20) NULL," & _
                    "	BSalary double NULL," & _
                    "	BCmb1NameT varchar(100) NULL," & _
                    "	BCmb2NameT varchar(100) NULL," & _
                    "	BCmb3NameT varchar(100) NULL," & _
                    "	BCmb4NameT varchar(100) NULL," & _
                    "	BCmb5NameT varchar(100) NULL," & _
                    "	BCmb6NameT varchar(100) NULL," & _
                    "	BPositionNameT varchar(100) NULL," & _
                    "	BEmpType varchar(100) NULL," & _
                    "	BTypeProcessSalary varchar(50) NULL," & _
                    "	PersonCode varchar(50) NULL," & _
                    "	BStartDate datetime NULL," & _
                    "	BYrService varchar(10) NULL," & _
                    "	IncomeAuto varchar(10) NULL," & _
                    "	IncomeName varchar(50) NULL," & _
                    "	AmountAllwOld double NULL," & _
                    "	SDDate datetime NULL," & _
                    "	EDDate datetime NULL," & _
                    "	SDDateOld datetime NULL," & _
                    "	EDDateOld datetime NULL," & _
                    "	CommentAllw varchar(250) NULL," & _
                    "	P1 bit NULL," & _
                    "	P2 bit NULL," & _
                    "	P3 bit NULL," & _
                    "	P4 bit NULL," & _
                    "	P5 bit NULL," & _
                    "	PDate datetime NULL," & _
                    "	P1Old bit NULL," & _
                    "	P2Old bit NULL," & _
                    "	P3Old bit NULL," & _
                    "	P4Old bit NULL," & _
                    "	P5Old bit NULL,            " & _
                    "PRIMARY KEY(HistoryAllwID)) ")

            End If


            If adoConn = 1 Then


                ' MonthProcessOT and HourMProcessOT are added to PRT_DataPay as nullable numbers,
                ' float on SQL Server and double on the second dialect, with no starting values.
                cmdExecute("ALTER TABLE PRT_DataPay ADD MonthProcessOT float NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD HourMProcessOT float NULL ")


            Else

                cmdExecute("ALTER TABLE PRT_DataPay ADD MonthProcessOT double NULL ")
                cmdExecute("ALTER TABLE PRT_DataPay ADD HourMProcessOT double NULL")

            End If


            If adoConn = 1 Then
                ' PRT_TmpLoan is keyed on PersonID, LYear, LMonth and LPeriod, and IncomeAuto is
                ' not part of the key. A person can have only one row per period: two loans with
                ' different IncomeAuto values in the same period collide on the key.
                cmdExecute("CREATE TABLE [PRT_TmpLoan] (" & _
                "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                "	[RecDate] [datetime] NULL ," & _
                "	[LYear] [varchar] (6) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[LMonth] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[LPeriod] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
                "	[IncomeAuto] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                "	[PayLoan] [float] NULL ," & _
                "	[PayCharge] [float] NULL ," & _
                "	[PayAmount] [float] NULL ," & _
                "	[PayRecieve] [float] NULL ," & _
                "	CONSTRAINT [PK_PRT_TmpLoan] PRIMARY KEY  CLUSTERED " & _
                "	(" & _
                "	[PersonID]," & _
                "		[LYear],[LMonth], [LPeriod]" & _
                "	)  ON [PRIMARY] " & _
                ") ON [PRIMARY] ")
            Else
                ' The second dialect uses the same four-column key with numeric(30,0) PersonID and
                ' double amounts. The one-row-per-person-per-period rule holds here too.
                cmdExecute("CREATE TABLE PRT_TmpLoan (" & _
                        "	PersonID numeric(30,0) NOT NULL," & _
                        "	RecDate datetime NULL," & _
                        "	LYear varchar(6) NOT NULL," & _
                        "	LMonth varchar(2) NOT NULL," & _
                     "	LPeriod varchar(2) NOT NULL," & _
               "	IncomeAuto varchar(10) NULL," & _
               "	PayLoan double NULL," & _
               "	PayCharge double NULL," & _
               "	PayAmount double NULL," & _
               "	PayRecieve double NULL,   PRIMARY KEY(PersonID, LYear, LMonth, LPeriod))")
            End If
            ' Sent after PRT_TmpLoan has been created just above, for both dialects. This is the
            ' ALTER that gives a newly created table its IncomeAutoInt column, because the earlier
            ' one ran before the table existed.
            cmdExecute(" ALTER TABLE PRT_TmpLoan  ADD  IncomeAutoInt   varchar(50) NULL")

        End If

    End Sub


End Module
