' Upgrades the payroll SQL Server schema one numbered step at a time, from step 28 through step
' 53. Each UpdateN method runs its body only when Module1.ckLase_UpdateinDataBase is N or lower.
' For example, a stored value of 45 runs the bodies of Update45 through Update53 and skips
' Update28 through Update44. Every statement is built as text, usually in the shared sqlStr, and
' sent through cmdExecute. Follow-up statements that fill new columns are gated by the CkCmdError
' or ErrDes flags read right after the ALTER. Option Compare Text makes string "=" comparisons
' here case-insensitive, which matters for the ProAmountFix check in Update38.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports PayrollNet.ModulClass
Imports System.io
Partial Public Module UpdateDatabaseModul


#Region "Update DataBase Version 53"

    ''' <summary>
    ''' Adds the PRT_AmountFix_Log table for any database at step 53 or below. It is a single CREATE
    ''' with no drop, so the table must not already exist for the statement to succeed.
    ''' </summary>
    Private Sub Update53()

        '0. /// Create Table [PRT_AmountFix_Log] /// 
        '1. /// 06/01/2010                        /// OK


        If Module1.ckLase_UpdateinDataBase <= 53 Then

            '0. 
            sqlStr = " CREATE TABLE [PRT_AmountFix_Log](  [AmountFig_log_id]  [numeric](18, 0) IDENTITY(1,1) NOT NULL ," & _
                                                "	[PersonID] [numeric](30, 0) NULL," & _
                                                "	[IncomeAuto] [nvarchar](50) NULL, " & _
                                                "[AmountMoney] [float] NULL, " & _
                                                "[Period1] [bit] NULL,  " & _
                                                "[Period2] [bit] NULL,  " & _
                                                "[Period3] [bit] NULL,  " & _
                                                "[Period4] [bit] NULL," & _
                                                "	[Period5] [bit] NULL, " & _
                                                "[DateStart] [smalldatetime] NULL, " & _
                                                "[DateEnd] [smalldatetime] NULL, " & _
                                                "[PeriodTotal] [int] NULL, " & _
                                                "[PeriodMax] [int] NULL, " & _
                                                "[DateSave] [datetime] NULL, " & _
                                                "[Status] [varchar](1) NULL, " & _
                                                "[incometype] [varchar](1) NULL, " & _
                                                "[PersonEdit] [varchar](50) NULL, " & _
                                                "[ComName] [varchar](200) NULL," & _
                                                " CONSTRAINT  [PK_PRT_AmountFix_Log]  PRIMARY KEY CLUSTERED " & _
                                                "	([AmountFig_log_id])  ON [PRIMARY]" & _
                                                ") ON [PRIMARY] "

            ' One statement builds the whole table: an identity key AmountFig_log_id, five bit
            ' columns Period1 to Period5, and a start and end smalldatetime range. Every column
            ' except the key is nullable.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 52"

    ''' <summary>
    ''' Adds PR_ConfigIncomeRound for databases at step 52 or below, with an identity key and
    ''' per-company income identifiers. ID_Company, incomeauto and IncomeType are NOT NULL, so any
    ''' later insert must supply all three.
    ''' </summary>
    Private Sub Update52()

        '0. /// Create Table [PR_ConfigIncomeRound] /// 
        '1. /// 01/12/2009                        /// OK


        If Module1.ckLase_UpdateinDataBase <= 52 Then
            '0. 
            sqlStr = "  CREATE TABLE [PR_ConfigIncomeRound]( " & _
                                                "   [ConfigIncomeRound_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL ," & _
                                                "	[ID_Company] [numeric](30, 0) NOT NULL ," & _
                                                "	[incomeauto] [varchar](5) NOT NULL," & _
                                                "	[IncomeType] [varchar](1) NOT NULL ," & _
                                                " [IncomeCode] [varchar](50) NULL," & _
                                                "[Rang] [varchar](5) NULL," & _
                                                " [F] [real] NULL," & _
                                                " [T] [real] NULL," & _
                                                "	[P] [real] NULL," & _
                                                "	 CONSTRAINT [PK_PR_ConfigIncomeRound] PRIMARY KEY CLUSTERED " & _
                                                "	( [ConfigIncomeRound_ID])  ON [PRIMARY] " & _
                                                ") ON [PRIMARY] "

            ' Creates the table in one statement with no drop first. Running it against a database
            ' that already has PR_ConfigIncomeRound makes the CREATE fail.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 51"

    ''' <summary>
    ''' Changes PNT_Person.Salary to a nullable float for databases at step 51 or below. The ALTER
    ''' COLUMN keeps the column name, so code that reads Salary by name is unaffected.
    ''' </summary>
    Private Sub Update51()

        '0. /// Update FiledType Salary to float /// 
        '1. /// 01/12/2009                        /// OK


        If Module1.ckLase_UpdateinDataBase <= 51 Then
            '0. 
            sqlStr = " ALTER TABLE " & _
                     " PNT_Person " & _
                     " ALTER COLUMN " & _
                     " Salary " & _
                     " float  " & _
                     " NULL"
            ' ALTER COLUMN converts the stored values in place. Existing salaries are carried into
            ' the float type rather than being reset.
            Call cmdExecute(sqlStr)

        End If

    End Sub

#End Region

#Region "Update DataBase Version 50"

    ''' <summary>
    ''' Step 50 runs five statements in a fixed order. First it inserts two ADM_Program rows keyed
    ''' by ProCode. Then it adds and fills PNT_Person.MaxSalary, creates PRT_ClosePeriod, and adds
    ''' PRT_DataPay.StarTagePF.
    ''' </summary>
    Private Sub Update50()

        '0. /// Add Field MaxSalary in PNT_Person /// 
        '   /// Add Field StarTagePF in PRT_DataPay 
        '   /// Add Table PRT_ClosePeriod 
        '   /// Insert Row Program ADM_Program 
        '1. /// 29/10/2009 
        '   /// 06/11/2009 

        '0. 
        If Module1.ckLase_UpdateinDataBase <= 50 Then

            '3.
            Call cmdExecute(" Insert into ADM_Program (ProCode,ProName) values ('ADJSA','ปรับค่าแรง(เงินเดือนใหม่)') ")

            '2.
            Call cmdExecute(" Insert into ADM_Program (ProCode,ProName) values ('AFP','แก้ไขหลังประมวลผลรายงานส่งธนาคาร')")

            '0.
            Call cmdExecute(" ALTER TABLE PNT_Person" & _
                            " ADD" & _
                            " MaxSalary float  NULL ")

            ' CkCmdError is read right after the MaxSalary ALTER, so the fill below depends on how
            ' that ALTER ended. The Update has no WHERE clause, so every PNT_Person row gets
            ' MaxSalary 0, including rows that already hold a value.
            If CkCmdError = False Then
                ' Setting 0 gives every existing person a numeric MaxSalary instead of NULL. New
                ' rows inserted later still default to NULL, because the column has no default
                ' value.
                Call cmdExecute(" Update PNT_Person" & _
                                " Set MaxSalary = 0 ")
            End If


            '4.
            Call cmdExecute(" CREATE TABLE [PRT_ClosePeriod] (" & _
                            "[ClosePeriodID] [numeric](18, 0) IDENTITY(1,1) NOT NULL ," & _
                            "	[Yr] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[MM] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[PP] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[CloseM] [bit] NULL ," & _
                            "	[CompanyID] [numeric](18, 0) NULL ," & _
                            "	[UID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[PWS] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[DT] [datetime] NULL ," & _
                            "	CONSTRAINT [PK_PRT_ClosePeriod] PRIMARY KEY  CLUSTERED " & _
                            "	([ClosePeriodID])  ON [PRIMARY]" & _
                            ") ON [PRIMARY] ")

            '1.
            Call cmdExecute(" ALTER TABLE PRT_DataPay" & _
                             " ADD" & _
                             " StarTagePF  datetime  NULL ")

        End If

    End Sub

#End Region

#Region "Update DataBase Version 49"

    ''' <summary>
    ''' Creates PRT_ClosePeriod for databases at step 49 or below. Update50 carries the same CREATE,
    ''' so a database at step 49 or lower receives the statement twice, once from each method.
    ''' </summary>
    Private Sub Update49()

        '0. /// Add Table PRT_ClosePeriod /// 
        '1. /// 27/10/2009                  /// OK


        If Module1.ckLase_UpdateinDataBase <= 49 Then
            '0. 
            Call cmdExecute(" CREATE TABLE [PRT_ClosePeriod] (" & _
                            "[ClosePeriodID] [numeric](18, 0) IDENTITY(1,1) NOT NULL ," & _
                            "	[Yr] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[MM] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[PP] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[CloseM] [bit] NULL ," & _
                            "	[CompanyID] [numeric](18, 0) NULL ," & _
                            "	[UID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[PWS] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            "	[DT] [datetime] NULL ," & _
                            "	CONSTRAINT [PK_PRT_ClosePeriod] PRIMARY KEY  CLUSTERED " & _
                            "	([ClosePeriodID])  ON [PRIMARY]" & _
                            ") ON [PRIMARY] ")
        End If

    End Sub

#End Region

#Region "Update DataBase Version 48"

    ''' <summary>
    ''' Rebuilds PRT_ConfigMail from scratch for databases at step 48 or below, then seeds one
    ''' configuration row.
    ''' </summary>
    Private Sub Update48()

        '0. /// Modiffy PRT_ConfigMail/// 
        '1. /// 26/10/2009               /// OK

        If Module1.ckLase_UpdateinDataBase <= 48 Then
            '0, 
            sqlStr = " Drop Table PRT_ConfigMail "
            ' Dropping first discards every existing mail setting. The CREATE that follows then
            ' starts from an empty table.
            Call cmdExecute(sqlStr)

            ' The new layout uses a varchar ID as the clustered primary key, so each configuration
            ' row needs a distinct ID. PortMail is an int and SSL is a bit.
            sqlStr = " CREATE TABLE [PRT_ConfigMail] (" & _
                                "[ID] [varchar](50)  NOT NULL," & _
                                "	[HostMail] [varchar](50) COLLATE Thai_CI_AS NULL," & _
                                "	[LoginMail] [varchar](50) COLLATE Thai_CI_AS NULL," & _
                                "	[PasswordsMail] [varchar](50) COLLATE Thai_CI_AS NULL," & _
                                "	[SubJ] [varchar](100) COLLATE Thai_CI_AS NULL," & _
                                "	[PortMail] [int] NULL," & _
                                "	[SSL] [bit] NULL," & _
                                 " CONSTRAINT [PK_PRT_ConfigMail] PRIMARY KEY CLUSTERED " & _
                                 "([ID]) ON [PRIMARY]" & _
                    ") ON [PRIMARY] "

            ' The seed insert below depends on this CREATE. CkCmdError is checked right after it,
            ' before any row is written.
            Call cmdExecute(sqlStr)

            ' The insert is skipped when CkCmdError is true after the CREATE, so a failed rebuild
            ' leaves no seed row behind.
            If CkCmdError = False Then
                ' Inserts the single default row with ID '1', port 587 and SSL set to 1. The
                ' values map to the column list in order: ID, HostMail, LoginMail, PasswordsMail,
                ' SubJ, PortMail, SSL.
                sqlStr = " INSERT INTO PRT_ConfigMail " & _
                         "(ID ,HostMail ,LoginMail ,PasswordsMail ,SubJ ,PortMail ,SSL) " & _
                         "VALUES " & _
                         "('1','smtp.gmail.com','slip.notify@mail.example','<MAIL_PASSWORD>','สลิปเงินเดือน',587,1) "
                ' A second run on a table that already holds ID '1' would break the primary key.
                ' This step relies on the drop and re-create just above.
                Call cmdExecute(sqlStr)
            End If
        End If
    End Sub

#End Region

#Region "Update DataBase Version 47"

    ''' <summary>
    ''' Adds three nullable varchar(100) columns to EMP_COMMISSION for databases at step 47 or
    ''' below. Each column gets its own ALTER statement.
    ''' </summary>
    Private Sub Update47()

        '0. /// ADD Field Line <-[Varchar 100] EMP_COMMISSION /// 
        '1. /// ADD Field Division <-[Varchar 100] EMP_COMMISSION /// 
        '2. /// ADD Field Depart <-[Varchar 100] EMP_COMMISSION /// 

        '1. /// 24/10/2009       /// OK

        If Module1.ckLase_UpdateinDataBase <= 47 Then
            '0* 
            sqlStr = " ALTER TABLE " & _
                     " EMP_COMMISSION " & _
                     " Add " & _
                     " Line [varchar] (100) " & _
                     " NULL"
            ' Separate statements let Division and Depart still be attempted if adding Line fails.
            ' sqlStr is overwritten before each call.
            Call cmdExecute(sqlStr)

            '1*
            sqlStr = " ALTER TABLE " & _
                     " EMP_COMMISSION " & _
                     " Add " & _
                     " Division [varchar] (100) " & _
                     " NULL"
            ' Same pattern as Line. Existing rows read NULL for Division because no value is
            ' filled in.
            Call cmdExecute(sqlStr)

            '2*
            sqlStr = " ALTER TABLE " & _
                     " EMP_COMMISSION " & _
                     " Add " & _
                     " Depart [varchar] (100) " & _
                     " NULL"
            ' Depart is the last of the three columns. None of them is filled in, so code that
            ' reads these columns must handle NULL.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 46"

    ''' <summary>
    ''' Step 46 rebuilds the loss-goods reporting objects: the views vWLoss3, vWLoss2 and vWLoss1,
    ''' and the scratch table PRT_TmpLossReport. Each view adds a constant Col value (3, 2 or 1)
    ''' that marks which view a row came from, and PRT_TmpLossReport has a matching Col column.
    ''' </summary>
    Private Sub Update46()

        '0. /// Mofify View vWLoss3 /// 
        '1. /// Mofify View vWLoss2 /// 
        '0. /// Mofify View vWLoss  /// 
        '2. /// Create Table PRT_TmpLossReport  /// 
        '3. /// 24/10/2009 

        If Module1.ckLase_UpdateinDataBase <= 46 Then
            '0*
            sqlStr = " CREATE VIEW vWLoss3 AS " & _
                     "SELECT     WFP_LossGoodsDetail.LossGoodID, WFP_LossGoodsDetail.PayDate, WFP_LossGoodsDetail.PayAmountDetail, WFP_LossGoodsDetail.PayStatus," & _
                     " WFP_LossGoodsDetail.Ord, WFP_LossGoodsDetail.PayRemain, WFP_LossGoods.PersonID, WFP_LossGoods.PersonDetail, WFP_LossGoods.ShopID," & _
                     " WFP_LossGoods.INV, WFP_LossGoods.ProveDate, WFP_LossGoods.LossAmount, WFP_LossGoods.PayType, WFP_LossGoods.PayPeriod, WFP_LossGoods.PayAmount,   " & _
                     "WFP_LossGoods.DeductDate, WFP_LossGoods.LossMemo, WFP_LossGoods.PayPeriodM, WFP_LossGoods.Cash,  " & _
                     "WFP_LossGoods.CashDate, WFP_LossGoods.RecDate, 3 AS Col  " & _
                     "FROM         WFP_LossGoodsDetail INNER JOIN   " & _
                     "WFP_LossGoods ON WFP_LossGoodsDetail.LossGoodID = WFP_LossGoods.LossGoodsID"

            ' vWLoss3 joins every detail row to its header, so a header with four detail rows
            ' shows up four times, each tagged Col 3. It is created without a drop, so the view
            ' must not already exist.
            Call cmdExecute(sqlStr)

            '1* 
            sqlStr = " CREATE VIEW dbo.vWLoss2" & _
                     " AS " & _
                     "SELECT     PersonID, PersonDetail, ShopID, INV, ProveDate, LossAmount, PayType, PayPeriod, PayAmount, DeductDate, LossMemo, PayPeriodM, Cash," & _
                     "                       CashDate, RecDate, 2 AS Col " & _
                     "           FROM dbo.WFP_LossGoods "
            ' vWLoss2 reads headers only, one row per WFP_LossGoods record tagged Col 2, with no
            ' detail columns.
            Call cmdExecute(sqlStr)

            '0*
            sqlStr = " drop View vWLoss1 "
            ' vWLoss1 is dropped before it is re-created, so its definition is replaced even when
            ' it already exists. This differs from vWLoss3 and vWLoss2, which are created without
            ' a drop.
            Call cmdExecute(sqlStr)

            ' This is the same join as vWLoss3 with schema-qualified names, tagged Col 1. Apart
            ' from the Col constant, the two views return the same rows.
            sqlStr = " CREATE VIEW dbo.vWLoss1" & _
                     " AS " & _
                      "SELECT     dbo.WFP_LossGoodsDetail.LossGoodID, dbo.WFP_LossGoodsDetail.PayDate, dbo.WFP_LossGoodsDetail.PayAmountDetail," & _
                      "                       dbo.WFP_LossGoodsDetail.PayStatus, dbo.WFP_LossGoodsDetail.Ord, dbo.WFP_LossGoodsDetail.PayRemain, dbo.WFP_LossGoods.PersonID," & _
                      "                       dbo.WFP_LossGoods.PersonDetail, dbo.WFP_LossGoods.ShopID, dbo.WFP_LossGoods.INV, dbo.WFP_LossGoods.ProveDate," & _
                      "                       dbo.WFP_LossGoods.LossAmount, dbo.WFP_LossGoods.PayType, dbo.WFP_LossGoods.PayPeriod, dbo.WFP_LossGoods.PayAmount," & _
                      "                       dbo.WFP_LossGoods.DeductDate, dbo.WFP_LossGoods.LossMemo, dbo.WFP_LossGoods.PayPeriodM, dbo.WFP_LossGoods.Cash," & _
                      "                       dbo.WFP_LossGoods.CashDate, dbo.WFP_LossGoods.RecDate, 1 AS Col  " & _
                      "FROM         dbo.WFP_LossGoodsDetail INNER JOIN" & _
                      "                      dbo.WFP_LossGoods ON dbo.WFP_LossGoodsDetail.LossGoodID = dbo.WFP_LossGoods.LossGoodsID"
            Call cmdExecute(sqlStr)

            '2.
            sqlStr = " drop table PRT_TmpLossReport "
            ' Dropping the scratch table throws away any report rows left from an earlier run
            ' before the new layout is created.
            Call cmdExecute(sqlStr)

            ' IDID is an identity marked NOT FOR REPLICATION and serves as the clustered key.
            ' Callers insert rows without an IDID, and every insert gets a fresh number.
            sqlStr = "CREATE TABLE [PRT_TmpLossReport] ( " & _
                    "	[PersonID] [numeric](18, 0) NULL ," & _
                    "	[Col] [int] NULL ," & _
                    "	[Amount] [float] NULL ," & _
                    "	[Inv] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	[LDate] [datetime] NULL ," & _
                    "	[IDID] [numeric](18, 0) IDENTITY (1, 1) NOT FOR REPLICATION  NOT NULL ," & _
                    "	[ComName] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	CONSTRAINT [PK_TmpLossReport] PRIMARY KEY  CLUSTERED " & _
                    "	(" & _
                    "            [IDID]" & _
                    "	)  ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 45"

    ''' <summary>
    ''' Repairs PR_ConfigReduce for databases at step 45 or below by filling CPSOver and Home with
    ''' 300000. Only rows where these are still NULL are changed.
    ''' </summary>
    Private Sub Update45()

        '0. /// Update Value CPSOver = 300000 in table PR_ConfigReduce 
        '1. /// Update Value Home = 300000 in table PR_ConfigReduce 
        '1. /// 02/09/2009       /// OK

        If Module1.ckLase_UpdateinDataBase <= 45 Then
            '0.
            sqlStr = " Update PR_ConfigReduce set CPSOver = 300000 where CPSOver is null"
            ' The "is null" filter leaves any CPSOver a user has already set untouched. For
            ' example, a row holding 250000 stays at 250000, and only NULL rows become 300000.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " Update PR_ConfigReduce  " & _
                     " set   Home = 300000  where Home is null "
            ' Same guard for Home. It repeats the fill from Update34 for rows that are still NULL.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 44"

    ''' <summary>
    ''' Creates EVM_ConfigPlan for databases at step 44 or below. The composite key of PlanName (1
    ''' character) and GradeName (2 characters) allows one row per plan and grade pair.
    ''' </summary>
    Private Sub Update44()

        '0. /// Create Table EVM_ConfigPlan /// 
        '1. /// 13/07/2009                   /// OK

        If Module1.ckLase_UpdateinDataBase <= 44 Then
            '0. 
            sqlStr = "CREATE TABLE [EVM_ConfigPlan] (" & _
                    "	[PlanName] [nvarchar] (1) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[GradeName] [nvarchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
                    "[Amount] [float] NULL ," & _
                    "	[Unit] [nvarchar] (10) COLLATE Thai_CI_AS NULL ," & _
                    "[S_Score] [float] NULL ," & _
                    "[E_Score] [float] NULL ," & _
                    "CONSTRAINT [PK_EVM_ConfigPlan] PRIMARY KEY  CLUSTERED " & _
                    "	(" & _
                    "[PlanName],[GradeName]" & _
                    ")  ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' Each plan and grade row carries an Amount, a Unit, and a score range from S_Score to
            ' E_Score.
            Call cmdExecute(sqlStr)

        End If

    End Sub

#End Region

#Region "Update DataBase Version 43"

    ''' <summary>
    ''' Turns on the PR flag in ADM_Excel for the single entry whose Columns_Excel is
    ''' 'PRT_DataPay.BranchSSFID'. This applies to databases at step 43 or below.
    ''' </summary>
    Private Sub Update43()

        '0. /// set Excel Field PRT_DataPay.BranchSSFID Active /// 
        '1. /// 02/07/2009                           /// OK

        If Module1.ckLase_UpdateinDataBase <= 43 Then

            '0..
            sqlStr = "Update  ADM_Excel " & _
                    "Set PR = 1 " & _
                    "Where  Columns_Excel = 'PRT_DataPay.BranchSSFID' "
            ' Only rows matching that exact Columns_Excel text change. If no such row exists, the
            ' update changes nothing and raises no error.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 42"

    ''' <summary>
    ''' Step 42 adds the PRT_CompensateRecord table and a CPS2Person column to both tax scratch
    ''' tables, plus a CPS2Person1 column on PRT_TmpTax.
    ''' </summary>
    Private Sub Update42()

        '0. /// Create Table PRT_CompensateRecord, Add Field CPS2Person /// 
        '1. /// Ver 20090609          /// 
        '   /// 09/06/2009            /// OK


        If Module1.ckLase_UpdateinDataBase <= 42 Then


            '0.
            sqlStr = " CREATE TABLE [PRT_CompensateRecord] ( " & _
                     "	[CPSYear] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[CPSMonth] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[CPSPeriod] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                     "	[CPSAmount] [float] NULL ," & _
                     "	CONSTRAINT [PK_PRT_CompensateRecord] PRIMARY KEY  CLUSTERED " & _
                     "	(" & _
                     "		[CPSYear]," & _
                     "		[CPSMonth]," & _
                     "		[CPSPeriod]," & _
                     "            [PersonID]" & _
                     "	)  ON [PRIMARY] " & _
                     ") ON [PRIMARY]"
            ' The key of year, month, period and PersonID allows at most one CPSAmount per person
            ' per pay period. A second insert for the same four values is rejected.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " ALTER TABLE " & _
                     " PRT_TmpTax91 " & _
                     " Add " & _
                     " CPS2Person float  " & _
                     " NULL"
            ' Adding CPS2Person as nullable lets the ALTER succeed on a table that already has
            ' rows. The Update that follows then fills those rows.
            Call cmdExecute(sqlStr)
            ' Fills existing rows with 0 so sums over CPS2Person do not see NULL. Rows inserted
            ' later without a value are still NULL, because there is no default.
            sqlStr = "Update PRT_TmpTax91 set  CPS2Person = 0 Where  CPS2Person is null "
            Call cmdExecute(sqlStr)

            '2.
            sqlStr = " ALTER TABLE " & _
                     " PRT_TmpTax " & _
                     " Add " & _
                     " CPS2Person float  " & _
                     " NULL"
            ' PRT_TmpTax gets the same column as PRT_TmpTax91.
            Call cmdExecute(sqlStr)
            ' Same zero fill, applied only to rows where CPS2Person is still NULL.
            sqlStr = "Update PRT_TmpTax set  CPS2Person = 0 Where  CPS2Person is null "
            Call cmdExecute(sqlStr)

            '3.
            sqlStr = " ALTER TABLE " & _
                             " PRT_TmpTax " & _
                             " Add " & _
                             " CPS2Person1 float  " & _
                             " NULL"
            ' CPS2Person1 exists only on PRT_TmpTax, not on PRT_TmpTax91.
            Call cmdExecute(sqlStr)
            ' Fills the new CPS2Person1 column with 0 on existing rows.
            sqlStr = "Update PRT_TmpTax set  CPS2Person1 = 0 Where  CPS2Person1 is null "
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 41"

    ''' <summary>
    ''' Adds a nullable bit column named Out to PRT_CompensateRecord and to PRT_DataPay for
    ''' databases at step 41 or below.
    ''' </summary>
    Private Sub Update41()

        '0. /// Add field Out In PRT_CompensateRecord /// 
        '1. /// Add field Out In PRT_DataPay           /// 
        '   /// Ver 20090609                            /// 
        '   /// 02/06/2009                              /// OK


        If Module1.ckLase_UpdateinDataBase <= 41 Then
            '0.
            sqlStr = " ALTER TABLE " & _
                     " PRT_CompensateRecord " & _
                     " Add " & _
                     " Out  bit  " & _
                     " NULL"
            ' This step needs PRT_CompensateRecord to exist. It is created by Update42, which also
            ' runs for any database at step 41 or below.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " ALTER TABLE " & _
                     " PRT_DataPay " & _
                     " Add " & _
                     " Out  bit  " & _
                     " NULL"
            ' Out is not filled, so existing PRT_DataPay rows read NULL rather than 0.
            Call cmdExecute(sqlStr)


        End If
    End Sub

#End Region

#Region "Update DataBase Version 40"

    ''' <summary>
    ''' Step 40 has an empty body. Passing its version check changes nothing in the database.
    ''' </summary>
    Private Sub Update40()

        '   /// Ver 20090320                         /// 
        '   /// 20/03/2009                           /// OK


        If Module1.ckLase_UpdateinDataBase <= 40 Then

        End If

    End Sub

#End Region

#Region "Update DataBase Version 39"

    ''' <summary>
    ''' Adds CPSOver to PR_ConfigReduce for databases at step 39 or below and fills it with 300000.
    ''' The fill only touches rows where CPSOver is NULL.
    ''' </summary>
    Private Sub Update39()

        '0. /// ADD Field CPSOver <-[float] PR_ConfigReduce /// 
        '1. /// Update PR_ConfigReduce Set CPSOver = 300000  /// 
        '   /// Ver 20090122                                  /// 
        '   /// 22/01/2009                                    /// OK


        If Module1.ckLase_UpdateinDataBase <= 39 Then
            '0.** 
            sqlStr = " ALTER TABLE " & _
                     " PR_ConfigReduce " & _
                     " Add " & _
                     " CPSOver float  " & _
                     " NULL"
            ' Nullable, so the ALTER succeeds on a table that already holds rows.
            Call cmdExecute(sqlStr)
            '1.**
            sqlStr = " Update PR_ConfigReduce set CPSOver = 300000 where CPSOver is null "
            ' Every existing row starts at 300000. The "is null" guard means a second run leaves
            ' values that users have since edited alone.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 38"

    ''' <summary>
    ''' Adds PR_ConfigIncome.Prorate for databases at step 38 or below, then sets it per company
    ''' from that company's PR_ConfigPayroll.ProAmountFix setting.
    ''' </summary>
    Private Sub Update38()

        '0. /// ADD Field Prorate <-[bit] PR_ConfigIncome   /// 
        '   /// Ver 20090116                                 /// 
        '   /// 16/01/2009                                   /// OK


        If Module1.ckLase_UpdateinDataBase <= 38 Then
            '0.
            sqlStr = " ALTER TABLE PR_ConfigIncome  " & _
                     " Add " & _
                     " Prorate bit  " & _
                     " NULL"
            ' The per-company fill below only runs when this ALTER leaves ErrDes empty.
            Call cmdExecute(sqlStr)
            ' Checking ErrDes keeps the loop from writing to a Prorate column that the ALTER did
            ' not manage to create.
            If ErrDes = "" Then
                '1.
                sqlStr = "select * from PR_ConfigPayroll  Order by Id_Company "
                ' Loads every PR_ConfigPayroll row into the "Com" table of ds, ordered by
                ' Id_Company. Each row supplies one company's ID and its ProAmountFix setting.
                da.GetDataset(ds, sqlStr, "Com")
                ' Runs once per company. An empty PR_ConfigPayroll gives Count 0, so the loop runs
                ' zero times and Prorate stays NULL everywhere.
                For i = 0 To ds.Tables("Com").Rows.Count - 1
                    ' Under Option Compare Text, "y" matches as well as "Y". Any other value takes
                    ' the Else branch.
                    If ds.Tables("Com").Rows(i)("ProAmountFix") = "Y" Then
                        ' For a ProAmountFix company, fixed incomes (IncomeFix = 1) are prorated.
                        ' For example, company 7 gets "... Where ID_Company = 7 and IncomeFix =
                        ' 1". The ID is concatenated straight into the SQL text.
                        sqlStr = "Update PR_ConfigIncome set Prorate =1  Where ID_Company = " & ds.Tables("Com").Rows(i)("ID_Company") & " and IncomeFix = 1  "
                        Call cmdExecute(sqlStr)
                        ' Non-fixed incomes of the same company get Prorate 0. Rows whose
                        ' IncomeFix is NULL match neither statement and keep a NULL Prorate.
                        sqlStr = "Update PR_ConfigIncome set Prorate =0  Where ID_Company = " & ds.Tables("Com").Rows(i)("ID_Company") & " and IncomeFix = 0  "
                        Call cmdExecute(sqlStr)
                    Else
                        ' Companies without ProAmountFix "Y" get Prorate 0 on all their income
                        ' rows, whatever their IncomeFix value.
                        sqlStr = "Update PR_ConfigIncome set Prorate = 0  Where ID_Company = " & ds.Tables("Com").Rows(i)("ID_Company") & "  "
                        Call cmdExecute(sqlStr)
                    End If

                Next
            End If

        End If
    End Sub

#End Region

#Region "Update DataBase Version 37"

    ''' <summary>
    ''' Rebuilds COMMISSION_BYMONTH for databases at step 37 or below by dropping it and creating it
    ''' again.
    ''' </summary>
    Private Sub Update37()

        '1. /// Create Table COMMISSION_BYMONTH /// 
        '   /// Ver 20081128                       /// 
        '   /// 28/11/2008                         /// OK


        If Module1.ckLase_UpdateinDataBase <= 37 Then
            '1.
            sqlStr = " Drop Table COMMISSION_BYMONTH "
            ' The drop discards every stored monthly commission row, so the table starts empty
            ' under the new key.
            Call cmdExecute(sqlStr)

            ' The clustered key here is month, year, EMP_ID and PAY_CODE, unlike the SEQ key used
            ' in Update29. Each employee can have one amount per pay code per month. SEQ is still
            ' an identity column, but it is not part of the key.
            sqlStr = " CREATE TABLE [COMMISSION_BYMONTH] ( " & _
                     "	[SEQ] [int] IDENTITY (1, 1) NOT NULL ," & _
                     "	[COMM_MONTH] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[COMM_YEAR] [varchar] (50) COLLATE Thai_CI_AS NOT NULL , " & _
                     "	[EMP_ID] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[PAY_CODE] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	[PAY_AMT] [numeric](10, 2) NOT NULL ," & _
                     "	[PersonID] [numeric](18, 0) NULL ," & _
                     "	CONSTRAINT [PK_COMMISSION_BYMONTH] PRIMARY KEY  CLUSTERED " & _
                     "	(" & _
                     "		[COMM_MONTH]," & _
                     "		[COMM_YEAR]," & _
                     "		[EMP_ID]," & _
                     "        [PAY_CODE] " & _
                     "	)  ON [PRIMARY] " & _
                     ") ON [PRIMARY] "
            Call cmdExecute(sqlStr)
        End If
    End Sub

#End Region

#Region "Update DataBase Version 36"

    ''' <summary>
    ''' Rebuilds the scratch table PRT_TmpTransferInDe for databases at step 36 or below.
    ''' </summary>
    Private Sub Update36()

        '1. /// Create Table PRT_TmpTransferInDe /// 
        '   /// Ver 20081111                       /// 
        '   /// 11/11/2008                         /// OK

        If Module1.ckLase_UpdateinDataBase <= 36 Then
            '1.
            sqlStr = " Drop Table PRT_TmpTransferInDe "
            ' Dropping first removes any leftover rows along with the old layout.
            Call cmdExecute(sqlStr)

            ' The composite key of PersonID and ComName allows one Amount per person per company
            ' name. Both key columns are NOT NULL.
            sqlStr = "CREATE TABLE [PRT_TmpTransferInDe] (" & _
                     "	[PersonID] [numeric](18, 0) NOT NULL ," & _
                     "	[Amount] [float] NULL ," & _
                     "	[ComName] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                     "	CONSTRAINT [PK_PRT_TmpTransferInDe] PRIMARY KEY  CLUSTERED " & _
                     "	(" & _
                     "		[PersonID]," & _
                     "            [ComName]" & _
                     "	)  ON [PRIMARY]  " & _
                     ") ON [PRIMARY]"
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 35"

    ''' <summary>
    ''' Adds a nullable RecDate datetime column to WFP_LossGoods and to WFP_GuaranteeEmp for
    ''' databases at step 35 or below.
    ''' </summary>
    Private Sub Update35()

        '0. /// Add Field RecDate <-[datetime] WFP_LossGoods /// 
        '1. /// Add Field RecDate <-[datetime] WFP_GuaranteeEmp /// 
        '   /// Ver 20081016 
        '   /// 16/10/2008 

        If Module1.ckLase_UpdateinDataBase <= 35 Then
            '0.
            sqlStr = " ALTER TABLE WFP_LossGoods  " & _
                     " Add " & _
                     " RecDate datetime  " & _
                     " NULL"
            ' No fill follows, so existing loss records read NULL for RecDate. The vWLoss views
            ' created in Update46 select this column.
            Call cmdExecute(sqlStr)
            '1.
            sqlStr = " ALTER TABLE WFP_GuaranteeEmp  " & _
                     " Add " & _
                     " RecDate datetime  " & _
                     " NULL"
            ' Same column on the guarantee table, also left NULL on existing rows.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 34"

    ''' <summary>
    ''' Step 34 adds Home to the two tax scratch tables and to PRT_DataPay, HomeSP and ChkMarried to
    ''' PRT_DataPay, and Home and ChkMarried to PR_ConfigReduce. After each ALTER, an Update fills
    ''' the new column on existing rows.
    ''' </summary>
    Private Sub Update34()

        '0. /// ADD Fields Home <-[float] PRT_TmpTax   /// 
        '   /// Home <- 0                              /// 
        '1. /// ADD Fields Home <-[float] PRT_TmpTax91 /// 
        '   /// Home <- 0                              /// 
        '2. /// ADD Fields Home <-[float] PRT_DataPay  /// 
        '   /// Home <- 0                              /// 
        '3. /// ADD Fields HomeSP <-[float] PRT_DataPay /// 
        '   /// Home <- 0                              /// 
        '4. /// ADD Fileds ChkMarried <-[bit] PRT_DataPay /// 
        '   /// ChkMarried  <- 0                           /// 
        '4. /// ADD Fileds Home <-[float] PR_ConfigReduce /// 
        '   /// ADD Fileds ChkMarried <-[bit] PR_ConfigReduce /// 
        '   /// Ver 20081014 
        '   /// 14/10/2008 

        If Module1.ckLase_UpdateinDataBase <= 34 Then
            '0.
            sqlStr = " ALTER TABLE PRT_TmpTax  " & _
                     " Add " & _
                     " Home float " & _
                     " NULL"
            ' Each added column is nullable. The Update right after it replaces NULLs with a
            ' starting value.
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax  " & _
                     " set   Home = 0 where Home is null "
            ' Home starts at 0 in PRT_TmpTax. The "is null" guard keeps a second run from touching
            ' values already set.
            Call cmdExecute(sqlStr)
            '1.
            sqlStr = " ALTER TABLE PRT_TmpTax91  " & _
                     " Add " & _
                     " Home float " & _
                     " NULL"
            ' Same column and fill for PRT_TmpTax91.
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpTax91  " & _
                     " set   Home = 0 where Home is null "
            ' Fills existing PRT_TmpTax91 rows with 0.
            Call cmdExecute(sqlStr)
            '2.
            sqlStr = " ALTER TABLE PRT_DataPay  " & _
                     " Add " & _
                     " HomeSP float " & _
                     " NULL"
            ' This statement adds HomeSP, and the next pair adds Home, both as floats on
            ' PRT_DataPay.
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_DataPay  " & _
                     " set   HomeSP = 0 where HomeSP is null "
            ' HomeSP starts at 0 on existing pay rows.
            Call cmdExecute(sqlStr)
            '3.
            sqlStr = " ALTER TABLE PRT_DataPay  " & _
                     " Add " & _
                     " Home float " & _
                     " NULL"
            ' Home on PRT_DataPay, filled with 0 just below.
            Call cmdExecute(sqlStr)
            sqlStr = " Update PRT_DataPay  " & _
                     " set   Home = 0 where Home is null "
            ' Fills existing PRT_DataPay rows with Home 0.
            Call cmdExecute(sqlStr)
            '4.
            sqlStr = " ALTER TABLE PRT_DataPay  " & _
                     " Add " & _
                     " ChkMarried  bit " & _
                     " NULL"
            ' ChkMarried is a nullable bit. It is filled with 0 so existing rows read as false
            ' instead of NULL.
            Call cmdExecute(sqlStr)
            sqlStr = " Update   PRT_DataPay  " & _
                     " Set   ChkMarried = 0 where ChkMarried is null "
            ' Sets ChkMarried to 0 where it is still NULL.
            Call cmdExecute(sqlStr)

            '4.
            sqlStr = " ALTER TABLE PR_ConfigReduce  " & _
                     " Add " & _
                     " Home float " & _
                     " NULL"
            ' On PR_ConfigReduce, Home starts at 300000 instead of 0. Update45 applies the same
            ' 300000 fill again to any row still NULL.
            Call cmdExecute(sqlStr)
            sqlStr = " Update PR_ConfigReduce  " & _
                     " set   Home = 300000  where Home is null "
            ' Fills existing PR_ConfigReduce rows with Home 300000.
            Call cmdExecute(sqlStr)

            '5.
            sqlStr = " ALTER TABLE PR_ConfigReduce  " & _
                     " Add " & _
                     " ChkMarried  bit " & _
                     " NULL"
            ' ChkMarried on PR_ConfigReduce mirrors the column on PRT_DataPay.
            Call cmdExecute(sqlStr)
            sqlStr = " Update   PR_ConfigReduce  " & _
                     " Set   ChkMarried = 0 where ChkMarried is null "
            ' Fills ChkMarried with 0 on existing PR_ConfigReduce rows.
            Call cmdExecute(sqlStr)
        End If
    End Sub

#End Region

#Region "Update DataBase Version 33"

    ''' <summary>
    ''' Creates two summary views for databases at step 33 or below: net salary totals from
    ''' PRT_Payment, and guarantee balances from the guarantee tables.
    ''' </summary>
    Private Sub Update33()

        '0. /// Create View vWSumNetSalary       /// 
        '   /// Create View vWSumGuarantee        /// 
        '1. /// Ver 20081008 
        '   /// 08/10/2008 

        If Module1.ckLase_UpdateinDataBase <= 33 Then
            '0.
            '0-1
            sqlStr = " CREATE VIEW vWSumNetSalary" & _
                     " AS " & _
                     "SELECT     SUM(Amount) AS SumNetSalary, PersonID, PayPeriod, PayMonth, PayYear, IncomeAuto        " & _
                     "FROM PRT_Payment  WHERE     IncomeAuto = 'A0' " & _
                     " GROUP BY PersonID, PayPeriod, PayMonth, PayYear, IncomeAuto"
            ' Sums Amount only for IncomeAuto 'A0', one row per person per pay period. For
            ' example, two A0 payments of 100 and 50 in one period give SumNetSalary 150. Grouping
            ' by IncomeAuto adds nothing here, because the filter leaves a single value.
            Call cmdExecute(sqlStr)

            '0-2
            sqlStr = "CREATE VIEW vWSumGuarantee" & _
                    " AS " & _
                    "SELECT     dbo.WFP_GuaranteeEmp.PersonID, WFP_GuaranteeEmpDetail.PayDate, SUM(WFP_GuaranteeEmpDetail.PayRemain) AS SumRemain," & _
                    "                       SUM(WFP_GuaranteeEmp.GAmount) AS SumGAmount  " & _
                    "FROM         WFP_GuaranteeEmpDetail INNER JOIN" & _
                    "                      WFP_GuaranteeEmp ON WFP_GuaranteeEmpDetail.GuaranteeID = WFP_GuaranteeEmp.GuaranteeID " & _
                    "GROUP BY WFP_GuaranteeEmp.PersonID, WFP_GuaranteeEmpDetail.PayDate"
            ' The view sums per person per PayDate. GAmount comes from the header and is summed
            ' once per joined detail row. A header GAmount of 1000 with three detail rows on the
            ' same PayDate gives SumGAmount 3000, while SumRemain adds the three PayRemain values.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 32"

    ''' <summary>
    ''' Adds two nullable text columns to PRT_LogFile for databases at step 32 or below: ComName as
    ''' varchar(50) and CompanyName as varchar(100).
    ''' </summary>
    Private Sub Update32()

        '0. /// ADD Fileds ComName <-[varchar] PRT_LogFile  /// 
        '1. /// ADD Fileds CompanyName <-[varchar] PRT_LogFile/// 
        '   /// Ver 20080926 
        '   /// 26/09/2008 

        If Module1.ckLase_UpdateinDataBase <= 32 Then
            '0.
            sqlStr = " ALTER TABLE PRT_LogFile  " & _
                     " Add   " & _
                     " ComName Varchar(50) " & _
                     " NULL"
            ' No fill follows, so earlier log rows keep NULL in both columns.
            Call cmdExecute(sqlStr)
            '1.
            sqlStr = " ALTER TABLE PRT_LogFile  " & _
                     " Add   " & _
                     " CompanyName  Varchar(100)" & _
                     " NULL"
            ' CompanyName allows 100 characters, twice the length of ComName.
            Call cmdExecute(sqlStr)
        End If
    End Sub

#End Region

#Region "Update DataBase Version 31"

    ''' <summary>
    ''' Adds a nullable CashDate datetime column to WFP_GuaranteeEmp and to WFP_LossGoods for
    ''' databases at step 31 or below.
    ''' </summary>
    Private Sub Update31()

        '0. /// Add Field  CashDate<-datetime    /// 
        '1. /// Add field CashDate <-datetime    /// 
        '   /// Ver 20080914 
        '   /// 14/09/2008 

        If Module1.ckLase_UpdateinDataBase <= 31 Then
            '0.
            sqlStr = " ALTER TABLE WFP_GuaranteeEmp  " & _
                     " Add   " & _
                     " CashDate  [datetime]" & _
                     " NULL"
            ' Step 30 adds the Cash amount on this table, and this step adds the date that goes
            ' with it.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " ALTER TABLE WFP_LossGoods  " & _
                     " Add   " & _
                     " CashDate  [datetime] " & _
                     " NULL "
            ' Same column on the loss table. Existing rows are left NULL.
            Call cmdExecute(sqlStr)
        End If

    End Sub

#End Region

#Region "Update DataBase Version 30"

    ''' <summary>
    ''' Adds a nullable float column named Cash to WFP_GuaranteeEmp and to WFP_LossGoods for
    ''' databases at step 30 or below.
    ''' </summary>
    Private Sub Update30()

        '0. /// Add Field Cash <-float        /// 
        '1. /// Add Field Cash <-float        /// 
        '   /// Ver 20080914 
        '   /// 14/09/2008 

        If Module1.ckLase_UpdateinDataBase <= 30 Then
            '0.
            sqlStr = " ALTER TABLE WFP_GuaranteeEmp  " & _
                     " Add   " & _
                     " Cash float " & _
                     " NULL"
            ' No fill follows, so code that adds up Cash must handle NULL on older rows.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " ALTER TABLE WFP_LossGoods  " & _
                     " Add   " & _
                     " Cash float " & _
                     " NULL"
            ' Same column on WFP_LossGoods. The vWLoss views created in Update46 select it.
            Call cmdExecute(sqlStr)
        End If

    End Sub

#End Region

#Region "Update DataBase Version 29"

    ''' <summary>
    ''' Creates COMMISSION_BYMONTH and EMP_COMMISSION for databases at step 29 or below. Both are
    ''' plain CREATE statements, so the tables must not already exist.
    ''' </summary>
    Private Sub Update29()

        '0. /// Create Table COMMISSION_BYMONTH  /// 
        '1. /// Create Table EMP_COMMISSION       /// 
        '   /// Ver 20080912 
        '   /// 12/09/2008 

        If Module1.ckLase_UpdateinDataBase <= 29 Then
            '0.
            sqlStr = "     CREATE TABLE [COMMISSION_BYMONTH] (" & _
                    "[SEQ] [int] IDENTITY (1, 1) NOT NULL ," & _
                    "	[COMM_MONTH] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[COMM_YEAR] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[EMP_ID] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[PAY_CODE] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[PAY_AMT] [numeric](10, 2) NOT NULL ," & _
                    "	[PersonID] [numeric](18, 0) NULL ," & _
                    "	CONSTRAINT [PK_COMMISSION_BYMONTH] PRIMARY KEY  CLUSTERED " & _
                    "	(" & _
                    "            [SEQ]" & _
                    "	)  ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' Here the clustered key is the SEQ identity alone, so repeated month, employee and
            ' pay-code rows are allowed. Update37 drops this table and re-creates it with a
            ' four-column key.
            Call cmdExecute(sqlStr)

            '1.           
            sqlStr = " CREATE TABLE [EMP_COMMISSION] (" & _
                    "	[SEQ] [int] IDENTITY (1, 1) NOT NULL ," & _
                    "	[EMP_ID] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[PERSON_ID] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	[TNAME_ID] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[FNAME] [nvarchar] (80) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[LNAME] [nvarchar] (80) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[ADDRESS1] [varchar] (80) COLLATE Thai_CI_AS NULL ," & _
                    "	[ADDRESS2] [varchar] (80) COLLATE Thai_CI_AS NULL ," & _
                    "	[ADDRESS3] [varchar] (80) COLLATE Thai_CI_AS NULL ," & _
                    "	[ZIP] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	[POSIT_ID] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[BEGIN_DATE] [smalldatetime] NOT NULL ," & _
                    "	[CHG_DATE] [smalldatetime] NULL ," & _
                    "	[END_DATE] [smalldatetime] NULL ," & _
                    "	[SM_CODE] [varchar] (50) COLLATE Thai_CI_AS NOT NULL ," & _
                    "	[WORK_OFF] [bit] NOT NULL ," & _
                    "	[SALARY] [numeric](10, 2) NOT NULL ," & _
                    "	[PersonID] [numeric](18, 0) NULL ," & _
                    "	[Posit_Level] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	[Posit_Level_Desc] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                    "	CONSTRAINT [PK_EMP_COMMISSION] PRIMARY KEY  CLUSTERED " & _
                    "	(" & _
                    "            [SEQ]" & _
                    "	)  ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' EMP_COMMISSION is keyed by the SEQ identity. Fields such as FNAME, LNAME, POSIT_ID,
            ' BEGIN_DATE, SM_CODE, WORK_OFF and SALARY are NOT NULL and must be supplied on every
            ' insert. Update47 later adds the Line, Division and Depart columns to this table.
            Call cmdExecute(sqlStr)

        End If
    End Sub

#End Region

#Region "Update DataBase Version 28"

    ''' <summary>
    ''' Adds a nullable PayRemain float column to both detail tables for databases at step 28 or
    ''' below. This is the lowest step handled by these methods.
    ''' </summary>
    Private Sub Update28()

        '0. /// Add Field PayRemain <-float /// 
        '1. /// Add Field PayRemain <-float /// 
        '   /// Ver 20080909 
        '   /// 09/09/2008 

        If Module1.ckLase_UpdateinDataBase <= 28 Then
            '0.
            sqlStr = " ALTER TABLE WFP_GuaranteeEmpDetail  " & _
                     " Add   " & _
                     " PayRemain float " & _
                     " NULL"
            ' The vWSumGuarantee view created in Update33 sums this column.
            Call cmdExecute(sqlStr)

            '1.
            sqlStr = " ALTER TABLE WFP_LossGoodsDetail  " & _
                     " Add   " & _
                     " PayRemain float " & _
                     " NULL"
            ' Same column on WFP_LossGoodsDetail. The vWLoss1 and vWLoss3 views created in
            ' Update46 select it.
            Call cmdExecute(sqlStr)
        End If
    End Sub

#End Region

End Module
