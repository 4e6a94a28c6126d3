' Each UpdateNN routine applies one numbered step of a database upgrade, running its DDL or data
' statements only when the stored level in ckLase_UpdateinDataBase is NN or lower. Most steps put
' their statement in the shared sqlStr and pass it to cmdExecute. Update74 and Update71 also read
' rows through da.GetDataset into the shared DataSet ds before deciding what to insert. Some steps
' depend on objects created by earlier-numbered steps, such as Update74 inserting into the table
' that Update72 creates. Option Compare Text makes string comparisons in this module
' case-insensitive, which affects the ChkCust test in Update78.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Module UpdateDatabaseModul


    Private Sub Update80()
        ' The guard uses <= rather than =, so a recorded level of 78 also satisfies the guards of
        ' Update79 and Update80.
        If ckLase_UpdateinDataBase <= 80 Then
            ' The column is added as nullable and then backfilled by the next UPDATE. The UPDATE
            ' has to follow the ALTER because it names the new column. Backfilling with 0 means
            ' existing pay rows hold a number rather than NULL.
            sqlStr = " ALTER TABLE PRT_DataPay ADD EmpPensionIns float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PRT_DataPay set  EmpPensionIns = 0 where EmpPensionIns is null "
            Call cmdExecute(sqlStr)
            ' The two settings are filled only where still NULL, so existing rows get 15 and
            ' 200000 while any value already set is kept.
            sqlStr = " ALTER TABLE PR_ConfigReduce ADD PensionInsRate float(53) NULL, PensionInsNotOver float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PR_ConfigReduce set  PensionInsRate = 15 where pensioninsrate is null "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PR_ConfigReduce set  PensionInsNotOver = 200000  where PensionInsNotOver is null "
            Call cmdExecute(sqlStr)
            ' The same add-then-backfill pattern is used here for PRT_TmpTax and below for
            ' PRT_TmpTax91, with each new column set to 0 on existing rows.
            sqlStr = " ALTER TABLE PRT_TmpTax ADD PayPensionIns float(53) NULL, PayPensionIns1 float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PRT_TmpTax set  PayPensionIns = 0 where PayPensionIns is null "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PRT_TmpTax set  PayPensionIns1 = 0 where PayPensionIns1 is null "
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD PayPensionIns float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update  PRT_TmpTax91 set  PayPensionIns = 0 where PayPensionIns is null "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update79()
        If ckLase_UpdateinDataBase <= 79 Then
            ' Unlike most column additions in this module, these two columns get no backfill, so
            ' existing rows keep NULL in them.
            sqlStr = " ALTER TABLE PRT_DataPay ADD PFMoney float(53) NULL, PFCMoney float(53) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update78()
        If ckLase_UpdateinDataBase <= 78 Then
            ' The composite primary key on ID_Company and IncomeAuto allows one row per company
            ' and income code.
            sqlStr = " CREATE TABLE  [PRM_DetailPaymentUttc]([ID_Company] [numeric](18, 0) NOT NULL,[IncomeAuto] [nvarchar](50) NOT NULL,[MatGroup] [nvarchar](50) NULL,[CodeFunds] [nvarchar](50) NULL,[NameFunds] [nvarchar](50) NULL,[Remark] [nvarchar](50) NULL, [Status] [bit] NULL ,  CONSTRAINT [PK_PRM_DetailPaymentUttc] PRIMARY KEY CLUSTERED ([ID_Company] ASC,[IncomeAuto] ASC) ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
            ' CostCenterID is an IDENTITY column, so inserts must leave it out and SQL Server
            ' numbers the rows from 1 upward.
            sqlStr = " CREATE TABLE [PRM_CostCenterCode]([CostCenterID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Cmb2ID] [numeric](18, 0) NOT NULL,[CostCenterCode] [nvarchar](50) NOT NULL,[Description] [nvarchar](250) NULL,[AccountCode] [nvarchar](250) NULL,[ID_Company] [numeric](18, 0) NULL,CONSTRAINT [PK_PRM_CostCenterCode] PRIMARY KEY CLUSTERED ([CostCenterID] ASC) ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
            ' Because of Option Compare Text, a value such as "Prilato" or "PRILATO" also matches
            ' here. Any other customer value skips both ALTERs, so those columns exist only for
            ' this customer.
            If ChkCust = "prilato" Then
                sqlStr = " ALTER TABLE PRT_Amount ADD PRno nvarchar(50) NULL, LineItem nvarchar(50) NULL "
                Call cmdExecute(sqlStr)
                sqlStr = " ALTER TABLE PRM_BankName ADD  VenderCode varchar(50) NULL,Fee float(53) NULL "
                Call cmdExecute(sqlStr)
            End If
        End If
    End Sub
    Private Sub Update77()
        If ckLase_UpdateinDataBase <= 77 Then
            ' DevisionID is generated by IDENTITY, and DevisionCode is required while the text
            ' fields may be NULL.
            sqlStr = " CREATE TABLE [PRM_DivisionCode]( [DevisionID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Cmb2ID] [numeric](18, 0) NOT NULL,[DevisionCode] [nvarchar](50) NOT NULL,[Description] [nvarchar](250) NULL,[AccountCode] [nvarchar](250) NULL,[ID_Company] [numeric](18, 0) NULL,  CONSTRAINT [pk_DevisionID] PRIMARY KEY CLUSTERED ([DevisionID] ASC) ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update76()
        If ckLase_UpdateinDataBase <= 76 Then
            ' One row records one history entry per person, keyed by an IDENTITY number, so a
            ' person may have several rows.
            sqlStr = "  CREATE TABLE [PRT_PFHistory]([PFHistoryID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](18, 0) NULL,[BranchPFID] [varchar](20) NULL,[StartDatePF] [datetime] NULL,[EndDatePF] [datetime] NULL,[CountDatePF] [datetime] NULL , CONSTRAINT [pk_PFHistoryID] PRIMARY KEY CLUSTERED ([PFHistoryID] ASC) ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update75()
        If ckLase_UpdateinDataBase <= 75 Then
            ' The explicit COLLATE Thai_CI_AS fixes the collation of these text columns whatever
            ' the database default is. Keys are one row per company and income code.
            sqlStr = "  CREATE TABLE [PRM_DetailPayment]( [ID_Company] [numeric](18, 0) NOT NULL,	[IncomeAuto] [nvarchar](50) COLLATE Thai_CI_AS NOT NULL,[AccountCost] [nvarchar](50) COLLATE Thai_CI_AS NULL,[AccountAdm] [nvarchar](50) COLLATE Thai_CI_AS NULL,[Remark] [nvarchar](50) COLLATE Thai_CI_AS NULL, CONSTRAINT [PK_PRM_DetailPayment] PRIMARY KEY CLUSTERED ([ID_Company] ASC,[IncomeAuto] ASC ) ON [PRIMARY] ) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update74()
        If ckLase_UpdateinDataBase <= 74 Then
            ' This step ensures that branch '0000' exists for the current CompanyID. It checks
            ' first, so the insert is skipped when the row is already there and the primary key
            ' from Update72 is not violated.
            sql = "select BranchTaxID from PRM_BranchTax where BranchTaxID ='0000' and CompanyID =" & CompanyID
            Try
                ' The cached table is cleared so rows from an earlier fill are not counted again.
                ' On first use the table is not in ds yet, and the exception that follows is
                ' deliberately ignored.
                ds.Tables("BranchTaxID").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sql, "BranchTaxID")
            ' A count of zero means no '0000' row exists yet for this company.
            If ds.Tables("BranchTaxID").Rows.Count = 0 Then
                sql = " INSERT INTO PRM_BranchTax (BranchTaxID,CompanyID) VALUES ('0000'," & CompanyID & ")"
                cmdExecute(sql)
            End If
        End If
    End Sub
    Private Sub Update73()
        If ckLase_UpdateinDataBase <= 73 Then
            ' The key on BranchTaxaddID plus CompanyID lets the same branch code be reused by
            ' different companies.
            sqlStr = "CREATE TABLE [PRM_BranchTaxadd]([BranchTaxaddID] [varchar](20) NOT NULL,[BranchTaxaddNameT] [varchar](100) NULL,[BranchTaxaddNameE] [varchar](100) NULL,[BranchTaxaddAdd] [varchar](200) NULL,[ZipCode] [varchar](10) NULL,[Tel] [varchar](50) NULL,[Fax] [varchar](50) NULL,[BranchTaxaddSoi] [varchar](200) NULL,[BranchTaxaddStreet] [varchar](200) NULL,[BranchTaxaddDistrict] [varchar](200) NULL,[BranchTaxaddAmphur] [varchar](200) NULL,[BranchTaxaddProv] [varchar](200) NULL,[CompanyID] [numeric](18, 0) NOT NULL, CONSTRAINT [pk_BranchTaxaddID] PRIMARY KEY CLUSTERED ([BranchTaxaddID] ASC,[CompanyID] ASC) ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update72()
        If ckLase_UpdateinDataBase <= 72 Then
            ' This adds the branch column on pay rows. The next statement creates the branch
            ' master table keyed by branch code and company.
            sqlStr = " ALTER TABLE  PRT_Datapay  ADD   BranchTaxID  nvarchar(50)  NULL"
            Call cmdExecute(sqlStr)
            sqlStr = "CREATE TABLE [PRM_BranchTax]  ( [BranchTaxID] [varchar](20) NOT NULL, [BranchTaxNameT] [varchar](100) NULL , [BranchTaxNameE] [varchar](100) NULL , [CompanyID] [numeric](18, 0) NOT NULL, CONSTRAINT [PK_PRM_BranchTax] PRIMARY KEY CLUSTERED ([BranchTaxID] ASC,[CompanyID] ASC)  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update71()
        If ckLase_UpdateinDataBase <= 71 Then
            Try
                ' This step copies closing data from month level to period level, writing one
                ' PRT_ClosePeriod row for each configured period of each closed month.
                ds.Tables("PRT_CloseMonth").Clear()
            Catch ex As Exception

            End Try
            ' The rows of this query are used only to test whether any month has been closed. With
            ' none, the whole copy is skipped.
            sql = " select Yr,MM,CompanyID from PRT_CloseMonth "
            da.GetDataset(ds, sql, "PRT_CloseMonth")
            If ds.Tables("PRT_CloseMonth").Rows.Count <> 0 Then
                Try
                    ds.Tables("Period").Clear()
                Catch ex As Exception

                End Try
                ' The join pairs each configured period with the closing record of the same month,
                ' year and company. For example, a month configured with two periods yields two
                ' rows that carry the same CloseM, UID, PWS and DT.
                sql = " SELECT     PR_ConfigSetPeriod.SetPeriodMonth, PR_ConfigSetPeriod.SetPeriodPeriod, PR_ConfigSetPeriod.SetPeriodYear,  PR_ConfigSetPeriod.ID_Company, PRT_CloseMonth.CloseM, PRT_CloseMonth.UID, PRT_CloseMonth.PWS,   PRT_CloseMonth.DT   FROM         PR_ConfigSetPeriod INNER JOIN   PRT_CloseMonth ON PR_ConfigSetPeriod.SetPeriodMonth = PRT_CloseMonth.MM AND   PR_ConfigSetPeriod.SetPeriodYear = PRT_CloseMonth.Yr AND PR_ConfigSetPeriod.ID_Company = PRT_CloseMonth.CompanyID"
                da.GetDataset(ds, sql, "Period")
                For Each row As DataRow In ds.Tables("Period").Rows
                    Dim YP As String
                    ' NULL period fields become empty strings for the existence query only. The
                    ' INSERT below reads the raw row values instead.
                    If Not IsDBNull(row("SetPeriodYear")) Then YP = row("SetPeriodYear") Else YP = ""
                    Dim MM As String
                    If Not IsDBNull(row("SetPeriodMonth")) Then MM = row("SetPeriodMonth") Else MM = ""
                    Dim PP As String
                    If Not IsDBNull(row("SetPeriodPeriod")) Then PP = row("SetPeriodPeriod") Else PP = ""
                    Dim CID As Integer = row("ID_Company")
                    ' Matching on year, month, period and company lets a rerun skip periods that
                    ' were already copied.
                    sql = "select Yr from PRT_ClosePeriod where Yr ='" & YP & "' and MM = '" & MM & "' and PP = '" & PP & "' and CompanyID ='" & CID & "'"
                    Try
                        ds.Tables("chk").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sql, "chk")
                    If ds.Tables("chk").Rows.Count = 0 Then
                        ' DT goes through ConvertDate before being embedded, while the other
                        ' values are concatenated as they come from the row.
                        sql = " INSERT INTO PRT_ClosePeriod (Yr, MM, PP, CloseM, CompanyID, UID, PWS, DT " & _
                             ") VALUES ('" & row("SetPeriodYear") & "','" & row("SetPeriodMonth") & "','" & row("SetPeriodPeriod") & "','" & _
                         row("CloseM") & "','" & row("ID_Company") & "','" & row("UID") & "','" & row("PWS") & "','" & _
                         ConvertDate(row("DT")) & "') "
                        cmdExecute(sql)
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub Update70()
        If ckLase_UpdateinDataBase <= 70 Then
            ' The column is added nullable, and the next statement sets 'D' on every existing row.
            sqlStr = " ALTER TABLE  PR_ConfigPayroll  ADD   CSalaryPeriod varchar(1) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PR_ConfigPayroll set CSalaryPeriod = 'D' where CSalaryPeriod is null  "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update69()
        If ckLase_UpdateinDataBase <= 69 Then
            ' The configuration table receives defaults of 60000 for handicap and 15000 for tour,
            ' but only where the value is still NULL.
            sqlStr = " ALTER TABLE  PR_ConfigReduce  ADD   handicap float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PR_ConfigReduce set handicap = 60000 where Handicap is  null  "
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PR_ConfigReduce  ADD   Tour float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PR_ConfigReduce set tour = 15000 where tour is  null  "
            Call cmdExecute(sqlStr)

            ' On per-pay tables the same two columns are backfilled with 0 instead of the
            ' configuration defaults. This applies to PRT_DataPay, PRT_TmpTax and PRT_TmpTax91.
            sqlStr = " ALTER TABLE  PRT_DataPay  ADD   handicap float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_DataPay set handicap = 0 where Handicap is  null  "
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_DataPay  ADD   tour float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_DataPay set tour = 0 where tour is  null  "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_TmpTax  ADD   handicap float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax set handicap = 0 where Handicap is  null  "
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_TmpTax  ADD   tour float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax set tour = 0 where tour is  null  "
            Call cmdExecute(sqlStr)

            sqlStr = " ALTER TABLE  PRT_TmpTax91  ADD   handicap float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax91 set handicap = 0 where Handicap is  null  "
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_TmpTax91  ADD   tour float(53) NULL "
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax91 set tour = 0 where tour is  null  "
            Call cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update68()
        If ckLase_UpdateinDataBase <= 68 Then
            ' One row per company holds the two bit flags, enforced by the primary key on
            ' ID_Company.
            sqlStr = " CREATE TABLE [PRM_ConfigCost] (	[ID_Company] [numeric](18, 0) NOT NULL ,	[Chkinperiod] [bit] NULL,	[Chkoutperiod] [bit] NULL,	 CONSTRAINT [PK_PRM_ConfigCostofLiving] PRIMARY KEY CLUSTERED ([ID_Company] ASC) " & _
            " ON [PRIMARY] ) ON [PRIMARY]"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update67()
        If ckLase_UpdateinDataBase <= 67 Then
            ' The key on person, year, month and period allows one row per person per pay period.
            ' Year, month and period are stored as fixed-width text.
            sqlStr = " CREATE TABLE [PRT_SncFC] (	[PersonID] [numeric](18, 0) NOT NULL ,	[PayYear] [varchar] (4) COLLATE Thai_CI_AS NOT NULL ,	[PayMonth] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ,	[PayPeriod] [varchar] (2) COLLATE Thai_CI_AS NOT NULL ,	[FCComRate] [float] NULL ,	[FCComPay] [float] NULL ,	[FCEmpRate] [float] NULL ,	[FCEmpPay] [float] NULL ,	CONSTRAINT [PK_PRT_SncFC] PRIMARY KEY  CLUSTERED " & _
        "	(		[PersonID],		[PayYear],		[PayMonth],            [PayPeriod] 	)  ON [PRIMARY] ) ON [PRIMARY]"
            Call cmdExecute(sqlStr)
            ' The new column is left NULL on existing pay rows.
            sqlStr = " ALTER TABLE  PRT_DataPay ADD AccountNOFC varchar(20) NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update66()
        If ckLase_UpdateinDataBase <= 66 Then
            ' Only the Thai caption of the mapping row whose Columns_Excel is PNM_Cmb1.Cmb1NameE
            ' changes. Other ADM_Excel rows are untouched.
            sqlStr = "Update  ADM_Excel set Columns_T  = 'ฝ่าย(Eng)' Where  Columns_Excel = 'PNM_Cmb1.Cmb1NameE' "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update65()
        If ckLase_UpdateinDataBase <= 65 Then
            ' Each row holds thirteen amounts, Amount0 through Amount12, and is identified by the
            ' IDENTITY CLID. EmpTypeID is not part of the key, so several rows may share one type.
            sqlStr = "CREATE TABLE [PRM_CostLivingConfig]([CLID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,	[EmpTypeID] [numeric](18, 0) NULL,[Amount0] [float] NULL,[Amount1] [float] NULL,[Amount2] [float] NULL,[Amount3] [float] NULL,[Amount4] [float] NULL,[Amount5] [float] NULL,[Amount6] [float] NULL,[Amount7] [float] NULL,[Amount8] [float] NULL,[Amount9] [float] NULL,[Amount10] [float] NULL,[Amount11] [float] NULL,[Amount12] [float] NULL, CONSTRAINT [PK_PRM_CostLivingConfig] PRIMARY KEY CLUSTERED ([CLID] ASC " & _
            ") ON [PRIMARY] ) ON [PRIMARY]"
            Call cmdExecute(sqlStr)
            ' The key on person, year, month and period gives one row per person per pay period.
            sqlStr = "CREATE TABLE [PRT_CostOfLiving]([PersonID] [numeric](18, 0) NOT NULL,[AmountYear] [nvarchar](4) COLLATE Thai_CI_AS NOT NULL,[AmountMonth] [nvarchar](2) COLLATE Thai_CI_AS NOT NULL,[AmountPeriod] [nvarchar](2) COLLATE Thai_CI_AS NOT NULL,[AmountMoney] [float] NULL,	[AmountCL] [int] NULL, CONSTRAINT [PK_PRT_CostOfLiving] PRIMARY KEY CLUSTERED ([PersonID] ASC,[AmountYear] ASC,[AmountMonth] ASC,[AmountPeriod] ASC " & _
            ") ON [PRIMARY] ) ON [PRIMARY]"
            Call cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_DataPay  ADD AmountCL [int] NULL"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update64()
        If ckLase_UpdateinDataBase <= 64 Then
            ' Both accumulation columns are added in one ALTER and left NULL on existing rows.
            sqlStr = " ALTER TABLE  PRT_DataPay  ADD   AccumulateFC float(53) NULL , AccumulateFCC float(53) NULL"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update63()
        If ckLase_UpdateinDataBase <= 63 Then
            ' Six columns are added in a single statement, so a failure of any one of them means
            ' none are added.
            sqlStr = " ALTER TABLE PRT_DataPay ADD  ChkFC bit NULL, FCPay float(53) NULL, FCCPay float(53) NULL, FCDateStart smalldatetime NULL, FCDateExit smalldatetime NULL, FCStarTage datetime NULL "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update62()
        If ckLase_UpdateinDataBase <= 62 Then
            ' Adding the primary key requires every existing BranchPFID to be unique and non-NULL.
            ' Otherwise SQL Server rejects the constraint.
            sqlStr = " ALTER TABLE PRM_BranchPF ADD CONSTRAINT  PK_PRM_BranchPF PRIMARY KEY CLUSTERED  (BranchPFID)"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update61()
        If ckLase_UpdateinDataBase <= 61 Then
            sqlStr = " ALTER TABLE  PRT_Logfile ADD   Companyid [numeric](18, 0) NULL"
            Call cmdExecute(sqlStr)
            ' Company IDs are filled by matching the stored company name text to Company_NameT.
            ' Log rows whose name matches no company keep a NULL Companyid.
            sqlStr = "UPDATE PRT_Logfile SET PRT_Logfile.Companyid = COM_Company.ID_Company   FROM PRT_Logfile INNER JOIN COM_Company  ON PRT_Logfile.CompanyName = COM_Company.Company_NameT"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update60()
        If ckLase_UpdateinDataBase <= 60 Then
            ' The primary key on companyid allows one signature image per company.
            sqlStr = " CREATE TABLE [PRT_Signature] " & _
                " ( [companyid] [numeric](18, 0) NOT NULL, [signature] [image] NULL, CONSTRAINT  [PK_PRT_Signature] " & _
                " PRIMARY KEY CLUSTERED 	([companyid]ASC )  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update59()
        If ckLase_UpdateinDataBase <= 59 Then
            ' TmpProvidentFundID is generated by IDENTITY, so the same person and period can
            ' appear in more than one row.
            sqlStr = " CREATE TABLE [PRT_TmpProvidentFund](  [TmpProvidentFundID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,	[PersonID] [numeric](18, 0) NULL,	[PayPeriod] [varchar](2) NULL, [PayMonth] [varchar](2) NULL, [PayYear] [varchar](4) NULL,  [RatePFEmp] [float] NULL,  [RatePFCom] [float] NULL, [AmountEmp] [float] NULL,[AmountCom] [float] NULL, CONSTRAINT  [PK_PRT_TmpProvidentFund]  PRIMARY KEY CLUSTERED 	([TmpProvidentFundID])  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update58()
        If ckLase_UpdateinDataBase <= 58 Then
            ' ConfigPF_ID is an IDENTITY key. Company and level are required, while rate and year
            ' fields may be NULL.
            sqlStr = " CREATE TABLE [PR_ConfigPF](  [ConfigPF_ID]  [numeric](18, 0) IDENTITY(1,1) NOT NULL ,	[ID_Company] [numeric](30, 0) NOT NULL,	[LevelID] [numeric](18, 0) NOT NULL, [Rang] [varchar](5) NULL, [Year] [varchar](50) NULL,  [PerCom] [real] NULL,  [PerEmp] [real] NULL, CONSTRAINT  [PK_PR_ConfigPF]  PRIMARY KEY CLUSTERED 	([ConfigPF_ID])  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update57()
        If ckLase_UpdateinDataBase <= 57 Then
            ' The key on Personid plus ComName gives one year-to-date total row per person per
            ' company name.
            sqlStr = " CREATE TABLE [tmpSumYTD](  [Personid] [numeric](18, 0) NOT NULL,	[ComName] [varchar](200) NOT NULL,	[SumYTDInc] [float] NULL, [SumYTDTax] [float] NULL, [SumYTDSSF] [float] NULL,  [SumYTDPF] [float] NULL , CONSTRAINT  [PK_tmpSumYTD] PRIMARY KEY CLUSTERED 	([Personid] ASC,[ComName] ASC)  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update56()
        If ckLase_UpdateinDataBase <= 56 Then
            ' The new period column is left NULL on existing period rows.
            sqlStr = " ALTER TABLE  PR_ConfigSetPeriod ADD   SetPeriodRang varchar(3) NULL"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update55()
        If ckLase_UpdateinDataBase <= 55 Then
            ' Both audit columns are added nullable with no backfill, so earlier log rows have no
            ' editor or company name.
            sqlStr = " ALTER TABLE  PRT_AmountFix_Log ADD   PersonEdit varchar(50) NULL,   ComName varchar(200) NULL"
            Call cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update54()
        If ckLase_UpdateinDataBase <= 54 Then
            ' The key covers person, period, month, year and income code, so each income item can
            ' have one pending row per person per period. Amountbefore sits beside Amount, and
            ' editor details are recorded with it.
            sqlStr = " CREATE TABLE [PRT_Payment_Temp](  [PersonID] [numeric](30, 0) NOT NULL ,	[PayPeriod] [varchar](2) NOT NULL,	[PayMonth] [varchar](2) NOT NULL, [PayYear] [varchar](4) NOT NULL, [IncomeAuto] [varchar](5) NOT NULL,  [Amount] [float] NULL , [Amountbefore] [float] NULL , [PersonEdit] [varchar](50) NULL,  [ComName] [varchar](200) NULL,	[EditDate] [datetime] NULL,  CONSTRAINT  [PK_PRT_Payment_Temp]  PRIMARY KEY CLUSTERED 	([PersonID] ASC,[PayPeriod] ASC,[PayMonth] ASC,[PayYear] ASC,[IncomeAuto] ASC)  ON [PRIMARY]) ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub
End Module
