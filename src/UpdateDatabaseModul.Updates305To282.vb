' Brings the payroll database schema forward one numbered step at a time, from 282 to 305, by
' creating tables, adding columns and filling nulls with default values. Each UpdateNNN method
' compares the module-level ckLase_UpdateinDataBase with its own number and, when that number is
' equal or higher, builds SQL text in the shared sqlStr field and passes it to cmdExecute. Several
' steps only backfill columns that a lower-numbered step adds, such as Update299 after Update298,
' Update301 after Update298 and Update300, Update294 after Update293 and Update283 after
' Update282. Those lower steps must therefore have run first. Update305 also reads through the
' shared da and ds objects and writes seed rows through cExecute, choosing whether to seed from
' ChkCust.
Option Compare Text

Imports Tiger.Control
Imports Tiger.Calendar
Imports System
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb

Imports Janus.Windows.GridEX


Imports Janus.Windows.GridEX.EditControls
Partial Public Module UpdateDatabaseModul
    ''' <summary>
    ''' Creates the two Pelbezo lookup tables. For the pelbezo customer only, it seeds each table
    ''' with two rows when the table is empty. Each step's guard is "&lt;=", so a database already
    ''' recorded at a step's number runs that step again.
    ''' </summary>
    Private Sub Update305()
        If ckLase_UpdateinDataBase <= 305 Then
            ' The identity column is the whole clustered key, and code and names are all nullable,
            ' so the schema itself allows two rows with the same Pelbezo_CostCode.
            sqlStr = " CREATE TABLE [PRM_Pelbezo_Cost](" & _
                     "[Pelbezo_CostID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[Pelbezo_CostCode] [varchar](20) NULL," & _
                     "[Pelbezo_CostNameT] [varchar](100) NULL," & _
                     "[Pelbezo_CostNameE] [varchar](100) NULL," & _
                     " CONSTRAINT [PK_PRM_Pelbezo_Cost] PRIMARY KEY CLUSTERED " & _
                     "( [Pelbezo_CostID]" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)
            ' This has the same layout as PRM_Pelbezo_Cost with Type in place of Cost, so the two
            ' lookups can be read and seeded the same way.
            sqlStr = " CREATE TABLE [PRM_Pelbezo_Type](" & _
                     "[Pelbezo_TypeID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[Pelbezo_TypeCode] [varchar](20) NULL," & _
                     "[Pelbezo_TypeNameT] [varchar](100) NULL," & _
                     "[Pelbezo_TypeNameE] [varchar](100) NULL," & _
                     " CONSTRAINT [PK_PRM_Pelbezo_Type] PRIMARY KEY CLUSTERED " & _
                     "( [Pelbezo_TypeID]" & _
                     " ) ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)
            ' Option Compare Text at the top of the file makes this comparison case-insensitive,
            ' so "Pelbezo" also matches. Seeding reads the two tables created above, so they must
            ' be created first.
            If ChkCust = "pelbezo" Then
                ' Reads go through the sql field and da, while the inserts below go through sqlStr
                ' and cExecute, so each path keeps its own text.
                sql = "select * from  PRM_Pelbezo_Cost "
                Try
                    ' DataTableCollection returns Nothing for a name it does not hold, so on the
                    ' first load Clear throws and the empty Catch moves on. On later loads,
                    ' clearing keeps the fill below from adding rows to ones already held.
                    ds.Tables("PRM_Pelbezo_Cost").Clear()
                Catch ex As Exception

                End Try
                ' GetDataset fills the table in ds named PRM_Pelbezo_Cost, and the row count
                ' checked next is taken from that table.
                da.GetDataset(ds, sql, "PRM_Pelbezo_Cost")
                ' Seeding happens only when the table is completely empty, so a table that already
                ' holds one row, or rows with other codes, is left as it is.
                If ds.Tables("PRM_Pelbezo_Cost").Rows.Count = 0 Then
                    ' Each insert has its own Try and its own transaction and commit, so if the BF
                    ' insert fails the IPO insert is still tried.
                    Try
                        sqlStr = "Insert into PRM_Pelbezo_Cost (Pelbezo_CostCode, Pelbezo_CostNameT,Pelbezo_CostNameE) values ('BF','BF','BF') "
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception

                    End Try
                    ' This is the second seed row. Code, Thai name and English name all carry the
                    ' same text.
                    Try
                        sqlStr = "Insert into PRM_Pelbezo_Cost (Pelbezo_CostCode, Pelbezo_CostNameT,Pelbezo_CostNameE) values ('IPO','IPO','IPO') "
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception

                    End Try
                End If


                ' The type table is checked separately from the cost table, so an empty type table
                ' is seeded even when the cost table already had rows.
                sql = "select * from  PRM_Pelbezo_Type "
                Try
                    ds.Tables("PRM_Pelbezo_Type").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sql, "PRM_Pelbezo_Type")
                ' This follows the same empty-only rule as the cost table, with SGA and COGS as
                ' the two seed rows.
                If ds.Tables("PRM_Pelbezo_Type").Rows.Count = 0 Then
                    Try
                        sqlStr = "Insert into PRM_Pelbezo_Type (Pelbezo_TypeCode, Pelbezo_TypeNameT,Pelbezo_TypeNameE) values ('SGA','SGA','SGA') "
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception

                    End Try
                    ' As with the cost rows, a failure on SGA does not stop COGS from being tried.
                    Try
                        sqlStr = "Insert into PRM_Pelbezo_Type (Pelbezo_TypeCode, Pelbezo_TypeNameT,Pelbezo_TypeNameE) values ('COGS','COGS','COGS') "
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception

                    End Try

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a second status flag to cost centers and turns nulls in both flags into 0, so code that
    ''' reads the flags sees either 0 or 1.
    ''' </summary>
    Private Sub Update304()
        ' Guards in this file compare with "<=", so the recorded number picks which steps run.
        ' With a recorded value of 301, Update301 through Update305 run and Update300 and below
        ' are skipped.
        If ckLase_UpdateinDataBase <= 304 Then
            sqlStr = " ALTER TABLE PRM_CostCenterCode ADD  chkStatus_N bit NULL "
            cmdExecute(sqlStr)
            ' This must follow the ALTER above, because chkStatus_N does not exist until that
            ' statement runs. Only null rows are touched, so values already set are kept.
            sqlStr = " update PRM_CostCenterCode set chkStatus_N = 0 where chkStatus_N is null "
            cmdExecute(sqlStr)
            ' The existing chkStatus column gets the same null-to-0 fill, so both flags hold the
            ' same range of values.
            sqlStr = " update PRM_CostCenterCode set chkStatus = 0 where chkStatus is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a staging table that holds, for each person and pay period, the bank and account
    ''' details plus the amount to send.
    ''' </summary>
    Private Sub Update303()
        If ckLase_UpdateinDataBase <= 303 Then
            ' The pay period, month and year are stored as text of fixed width. A month written as
            ' "1" and one written as "01" would therefore be different values in the key.
            sqlStr = " CREATE TABLE [PRT_TmpSendBank](" & _
                    "[TmpSendBank_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                    "[PersonID] [numeric](30, 0) NOT NULL," & _
                    "[PayPeriod] [varchar](2) NOT NULL," & _
                    "[PayMonth] [varchar](2) NOT NULL," & _
                    "[PayYear] [varchar](4) NOT NULL," & _
                    "[PersonCode] [varchar](50) NULL," & _
                    "[InitialT] [varchar](50) NULL," & _
                    "[InitialE] [varchar](50) NULL," & _
                    "[FnameT] [varchar](50) NULL," & _
                    "[LnameT] [varchar](50) NULL," & _
                    "[FnameE] [varchar](100) NULL," & _
                    "[LnameE] [varchar](100) NULL, " & _
                    "[PayTypeID] [varchar](1) NULL," & _
                    "[BankNameID] [numeric](30, 0) NULL," & _
                    "[BankNameCode] [varchar](10) NULL," & _
                    "[BankName] [varchar](10) NULL," & _
                    "[BankNameT] [varchar](100) NULL," & _
                    "[BankNameE] [varchar](100) NULL," & _
                    "[BranchBankID] [numeric](5, 0) NULL," & _
                    "[BranchBankcode] [varchar](10) NULL," & _
                    "[BranchBankNameT] [varchar](100) NULL," & _
                    "[BranchBankNameE] [varchar](100) NULL," & _
                    "[Amount] [float] NULL," & _
                    "[AccountNO] [varchar](20) NULL," & _
                    "[AccountCom] [varchar](20) NULL,  " & _
                    "[BankNameCode_S] [varchar](10) NULL," & _
                    "[BankName_S] [varchar](10) NULL," & _
                    "[BankNameT_S] [varchar](100) NULL," & _
                    "[BankNameE_S] [varchar](100) NULL," & _
                    "[FType] [varchar](20) NULL," & _
                    "[FFileName] [varchar](20) NULL," & _
                    "[FTypeName] [varchar](5) NULL," & _
                    "[FDrive] [varchar](5) NULL," & _
                    "[ComCode_txt] [varchar](10) NULL," & _
                    "[BranchCode_txt] [varchar](10) NULL," & _
                    "[Paydate] [date] NULL," & _
                    "[Senddate] [date] NULL," & _
                    "[Savedate] [datetime] NULL," & _
                    "[CompanyID] [numeric](18, 0) NULL," & _
             " CONSTRAINT [PK_PRT_TmpSendBank]  PRIMARY KEY CLUSTERED " & _
            "([TmpSendBank_ID] ASC,[PersonID] ASC,[PayPeriod] ASC,[PayMonth] ASC,[PayYear] ASC)  ON [PRIMARY]" & _
            ") ON [PRIMARY] "

            ' TmpSendBank_ID is an identity column and leads the key, so two rows for the same
            ' person and pay period still get distinct keys.
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates the cost-center and project lookups and the two allocation tables, and adds the
    ''' Cost_sal flag to income settings.
    ''' </summary>
    Private Sub Update302()
        If ckLase_UpdateinDataBase <= 302 Then
            sqlStr = " CREATE TABLE [PRM_CostCenter_Percent](" & _
                    "[CostCenterID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                    "[CostCenterCode] [nvarchar](50) NULL," & _
                    "[CostCenterNameT] [varchar](100) NULL," & _
                    "[CostCenterNameE] [varchar](100) NULL," & _
                    " CONSTRAINT [PK_PRM_CostCenter_Percent] PRIMARY KEY CLUSTERED " & _
                        "([CostCenterID]) ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            ' Here the identity column is named CostCenterID, while CostCenterCode is nvarchar and
            ' the name columns are varchar.
            cmdExecute(sqlStr)

            sqlStr = " CREATE TABLE [PRM_ProJect](" & _
                     "[ProJectID] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                     "[ProJectCode] [varchar](50) NULL," & _
                     "[ProJectNameT] [varchar](100) NULL," & _
                     "[ProJectNameE] [varchar](100) NULL," & _
                     " CONSTRAINT [PK_PRM_ProJect] PRIMARY KEY CLUSTERED " & _
                         "([ProJectID]) ON [PRIMARY]" & _
                      ") ON [PRIMARY] "
            cmdExecute(sqlStr)


            ' Cost_sal is added as nullable and is not backfilled by any step in this file, so
            ' existing income rows read null until they are set.
            sqlStr = "ALTER TABLE PR_ConfigIncome ADD  Cost_sal bit NULL "
            cmdExecute(sqlStr)

            ' The key is person, pay period and ProJectID, without the identity column. This
            ' allows one allocation row per person per project in each period, and a second insert
            ' for the same combination is rejected.
            sqlStr = "CREATE TABLE [PRT_Allocate_Cost](" & _
                     "[Allocate_Cost_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[PayPeriod] [varchar](2) NOT NULL," & _
                     "[PayMonth] [varchar](2) NOT NULL," & _
                     "[PayYear] [varchar](4) NOT NULL," & _
                     "[PersonCode] [varchar](50) NULL," & _
                     "[Salary] [float] NULL," & _
                     "[OT] [float] NULL," & _
                     "[CPS] [float] NULL," & _
                     "[SSF] [float] NULL," & _
                     "[PF] [float] NULL," & _
                     "[ProJectID] [numeric](30, 0) NOT NULL," & _
                     "[ProJectCode] [varchar](20) NULL," & _
                     "[SalaryPercent] [float] NOT NULL," & _
                     "[OTPercent] [float] NOT NULL," & _
                     "[CPSPercent] [float] NOT NULL," & _
                     "[CostSalaryID] [numeric](18, 0) NOT NULL," & _
                     "[CostSalaryCode] [nvarchar](50) NULL," & _
                     "[CostSalaryNameT] [varchar](100) NULL," & _
                     "[AlocateSalary] [float] NULL," & _
                     "[CostOTID] [numeric](18, 0) NOT NULL," & _
                     "[CostOTCode] [nvarchar](50) NULL," & _
                     "[CostOTNameT] [varchar](100) NULL," & _
                     "[AlocateOT] [float] NULL," & _
                     "[CostSSFID] [numeric](18, 0) NOT NULL," & _
                     "[CostSSFCode] [nvarchar](50) NULL," & _
                     "[CostSSFNameT] [varchar](100) NULL," & _
                     "[AlocateSSF] [float] NULL," & _
                     "[CostPFID] [numeric](18, 0) NULL," & _
                     "[CostPFCode] [nvarchar](50) NULL," & _
                     "[CostPFNameT] [varchar](100) NULL," & _
                     "[AlocatePF] [float] NULL," & _
                     "[CostCPSID] [numeric](18, 0) NULL," & _
                     "[CostCPSCode] [nvarchar](50) NULL," & _
                     "[CostCPSNameT] [varchar](100) NULL," & _
                     "[AlocateCPS] [float] NULL," & _
                     "[usersave] [varchar](50) NULL," & _
                     "[datesave] [datetime] NULL," & _
                    " CONSTRAINT [PK_PRT_Allocate_Cost] PRIMARY KEY CLUSTERED " & _
                        "([PersonID] ASC,[PayPeriod] ASC,[PayMonth] ASC,[PayYear] ASC,[ProJectID] ASC) ON [PRIMARY]" & _
                    ") ON [PRIMARY]"
            cmdExecute(sqlStr)

            ' This is a narrow form of the allocation: one money row per cost, told apart by
            ' RType. The key has seven parts, so a person, period and project may hold many rows,
            ' one for each CostID and RType pair.
            sqlStr = "CREATE TABLE [PRT_Allocate_Report](" & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[PayPeriod] [varchar](2) NOT NULL," & _
                     "[PayMonth] [varchar](2) NOT NULL," & _
                     "[PayYear] [varchar](4) NOT NULL," & _
                     "[PersonCode] [varchar](50) NULL," & _
                     "[ProJectID] [numeric](30, 0) NOT NULL," & _
                     "[ProJectCode] [varchar](20) NULL," & _
                     "[CostID] [numeric](18, 0) NOT NULL," & _
                     "[CostCode] [nvarchar](50) NULL," & _
                     "[CostNameT] [varchar](100) NULL," & _
                     "[RMoney] [float] NULL," & _
                     "[RType] [numeric](18, 0) NOT NULL," & _
                     "[usersave] [varchar](50) NULL," & _
                     "[datesave] [datetime] NULL," & _
                    " CONSTRAINT [PK_PRT_Allocate_Report] PRIMARY KEY CLUSTERED " & _
                        "([PersonID] ASC,[PayPeriod] ASC,[PayMonth] ASC,[PayYear] ASC,[ProJectID] ASC,[CostID] ASC,[RType] ASC) ON [PRIMARY]" & _
                    ") ON [PRIMARY]"
            cmdExecute(sqlStr)

        End If
    End Sub
    ''' <summary>
    ''' Fills nulls left by the ALTERs in Update298 and Update300 with fixed default values. Each
    ''' UPDATE touches only null rows, so running it again does not overwrite values that were
    ''' already set.
    ''' </summary>
    Private Sub Update301()
        If ckLase_UpdateinDataBase <= 301 Then
            ' PRT_Datapay.PFSavingnation is set to 0, while the same column in PR_ConfigReduce is
            ' set to 13200 below. Payroll rows and settings therefore start from different values.
            sqlStr = " update PRT_Datapay set PFSavingnation = 0 where PFSavingnation is null "
            cmdExecute(sqlStr)
            sqlStr = " update PR_ConfigReduce set PFSavingnation = 13200 where PFSavingnation is null "
            cmdExecute(sqlStr)
            sqlStr = " update PR_ConfigReduce set HealthMax = 25000 where HealthMax is null "
            cmdExecute(sqlStr)

            ' SSFPay and SSFMax in PR_ConfigReduce come from Update298. SSFPay in PRT_Datapay was
            ' already filled with 0 by Update299.
            sqlStr = " update PR_ConfigReduce set SSFPay = 30 where SSFPay is null "
            cmdExecute(sqlStr)
            sqlStr = " update PR_ConfigReduce set SSFMax = 200000 where SSFMax is null "
            cmdExecute(sqlStr)
          
        End If
    End Sub
    ''' <summary>
    ''' Adds the PF savings and health columns to the reduction settings and to payroll data.
    ''' SSF_SP_Pay is added here, but no step in this file fills it, so it stays null.
    ''' </summary>
    Private Sub Update300()
        If ckLase_UpdateinDataBase <= 300 Then
            sqlStr = " ALTER TABLE PR_ConfigReduce ADD PFSavingnation float(53) NULL , HealthMax float(53) NULL "
            cmdExecute(sqlStr)
            ' One ALTER adds two columns. The same pair is added to PRT_TmpTax and PRT_TmpTax91
            ' below, so the three tables keep matching column names.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  PFSavingnation float(53) NULL  , SSF_SP_Pay float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD PFSavingnation float(53) NULL , SSF_SP_Pay float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD PFSavingnation float(53) NULL , SSF_SP_Pay float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Depends on Update298 having added PRT_Datapay.SSFPay. Null rows become 0 so that sums over
    ''' the column do not skip them.
    ''' </summary>
    Private Sub Update299()
        If ckLase_UpdateinDataBase <= 299 Then
            sqlStr = " update PRT_Datapay set SSFPay = 0 where SSFPay is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds the SSF rate and limit to the reduction settings and the SSF pay columns to payroll
    ''' data and to both temporary tax tables. Their nulls are filled later by Update299 and
    ''' Update301.
    ''' </summary>
    Private Sub Update298()
        If ckLase_UpdateinDataBase <= 298 Then
            sqlStr = " ALTER TABLE PR_ConfigReduce ADD SSFPay float(53) NULL , SSFMax float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_Datapay ADD  SSFPay float(53) NULL "
            cmdExecute(sqlStr)
            ' PaySSFPE and PaySSFPE1 are added to PRT_TmpTax and PRT_TmpTax91 in the same way, so
            ' both tables end up with the same column names.
            sqlStr = " ALTER TABLE PRT_TmpTax ADD PaySSFPE float(53) NULL , PaySSFPE1 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD PaySSFPE float(53) NULL , PaySSFPE1 float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a staging table for imported Pelbezo figures, with 40 general float columns (Column1
    ''' to Column40) in each row.
    ''' </summary>
    Private Sub Update297()
        If ckLase_UpdateinDataBase <= 297 Then
            ' The identity column is not part of the key. The key is period, person, department,
            ' cost and type, so a spreadsheet line repeating that combination for the same period
            ' is rejected.
            sqlStr = "CREATE TABLE [tmpExcelPelbezo](" & _
                     "[Excel_Pelbezo_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[Payyear] [varchar](4) NOT NULL," & _
                     "[Paymonth] [varchar](2) NOT NULL," & _
                     "[Payperiod] [varchar](2) NOT NULL," & _
                     "[PersonID] [numeric](18, 0) NOT NULL," & _
                     "[CompanyID] [numeric](18, 0) NOT NULL," & _
                     "[DepID] [numeric](18, 0) NOT NULL," & _
                     "[DepCode] [varchar](20) NULL," & _
                     "[CostID] [numeric](18, 0) NOT NULL," & _
                     "[CostCode] [varchar](20) NULL," & _
                     "[PercentCost] [float] NULL," & _
                     "[TypeID] [numeric](18, 0) NOT NULL," & _
                     "[TypeCode] [varchar](20) NULL," & _
                     "[PercentType] [float] NULL," & _
                     "[Column1] [float] NULL," & _
                     "[Column2] [float] NULL," & _
                     "[Column3] [float] NULL," & _
                     "[Column4] [float] NULL," & _
                     "[Column5] [float] NULL," & _
                     "[Column6] [float] NULL," & _
                     "[Column7] [float] NULL," & _
                     "[Column8] [float] NULL," & _
                     "[Column9] [float] NULL," & _
                     "[Column10] [float] NULL," & _
                     "[Column11] [float] NULL," & _
                     "[Column12] [float] NULL," & _
                     "[Column13] [float] NULL," & _
                     "[Column14] [float] NULL," & _
                     "[Column15] [float] NULL," & _
                     "[Column16] [float] NULL," & _
                     "[Column17] [float] NULL," & _
                     "[Column18] [float] NULL," & _
                     "[Column19] [float] NULL," & _
                     "[Column20] [float] NULL," & _
                     "[Column21] [float] NULL," & _
                     "[Column22] [float] NULL," & _
                     "[Column23] [float] NULL," & _
                     "[Column24] [float] NULL," & _
                     "[Column25] [float] NULL," & _
                     "[Column26] [float] NULL," & _
                     "[Column27] [float] NULL," & _
                     "[Column28] [float] NULL," & _
                     "[Column29] [float] NULL," & _
                     "[Column30] [float] NULL," & _
                     "[Column31] [float] NULL," & _
                     "[Column32] [float] NULL," & _
                     "[Column33] [float] NULL," & _
                     "[Column34] [float] NULL," & _
                     "[Column35] [float] NULL," & _
                     "[Column36] [float] NULL," & _
                     "[Column37] [float] NULL," & _
                     "[Column38] [float] NULL," & _
                     "[Column39] [float] NULL," & _
                     "[Column40] [float] NULL," & _
                     "[username] [varchar](200) NULL," & _
                     "[comname] [varchar](200) NULL," & _
                     "[DateSave] [datetime] NULL," & _
              " CONSTRAINT [PK_tmpExcelPelbezo] PRIMARY KEY CLUSTERED " & _
                         "([Payyear] ASC," & _
                         "[Paymonth] ASC," & _
                         "[Payperiod] ASC," & _
                         "[PersonID] ASC," & _
                         "[DepID] ASC," & _
                         "[CostID] ASC," & _
                         "[TypeID] ASC) ON [PRIMARY]" & _
                         ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Creates allocation settings that tie a department to a cost item and a type, each with its
    ''' own percentage.
    ''' </summary>
    Private Sub Update296()
        If ckLase_UpdateinDataBase <= 296 Then
            ' The key is only the identity AllocateID, so the same department, cost and type may
            ' be stored more than once. CostID and TypeID are nullable.
            sqlStr = "CREATE TABLE [PRM_SettingAllocate](" & _
                     "[AllocateID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                     "[CompanyID] [numeric](18, 0) NOT NULL," & _
                     "[DepID] [numeric](18, 0) NOT NULL," & _
                     "[DepCode] [varchar](20) NULL," & _
                     "[DepNameT] [varchar](100) NULL," & _
                     "[DepNameE] [varchar](100) NULL," & _
                     "[CostID] [numeric](18, 0) NULL," & _
                     "[CostCode] [varchar](20) NULL," & _
                     "[CostNameT] [varchar](100) NULL," & _
                     "[CostNameE] [varchar](100) NULL," & _
                     "[PercentCost] [float] NULL," & _
                     "[TypeID] [numeric](18, 0) NULL," & _
                     "[TypeCode] [varchar](20) NULL," & _
                     "[TypeNameT] [varchar](100) NULL," & _
                     "[TypeNameE] [varchar](100) NULL," & _
                     "[PercentType] [float] NULL," & _
                     "[usersave] [varchar](50) NULL," & _
                     "[datesave] [datetime] NULL," & _
              " CONSTRAINT [PK_PRM_SettingAllocate] PRIMARY KEY CLUSTERED " & _
                         "([AllocateID] ASC" & _
                         ") ON [PRIMARY]" & _
                         ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a table with one row per person per pay period. It holds two income slots (K1, K2),
    ''' each with an income code, a before amount and a paid amount, plus totals and personal
    ''' details.
    ''' </summary>
    Private Sub Update295()
        If ckLase_UpdateinDataBase <= 295 Then
            ' The period columns have their own PayKTB prefix instead of PayPeriod, PayMonth and
            ' PayYear, so joins to other payroll tables must match them by name.
            sqlStr = "CREATE TABLE [PRT_PayKTB](" & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[PayKTBPeriod] [varchar](2) NOT NULL," & _
                     "[PayKTBMonth] [varchar](2) NOT NULL," & _
                     "[PayKTBYear] [varchar](4) NOT NULL," & _
                     "[IncomeAuto_K1] [varchar](5) NULL," & _
                     "[AmountBKTB_K1] [float] NULL," & _
                     "[AmountPayKTB_K1] [float] NULL," & _
                     "[IncomeAuto_K2] [varchar](5) NULL," & _
                     "[AmountBKTB_K2] [float] NULL," & _
                     "[AmountPayKTB_K2] [float] NULL," & _
                     "[AmountPayKTB_All] [float] NULL," & _
                     "[AmountNetB] [float] NULL," & _
                     "[AmountNetPay] [float] NULL," & _
                     "[Number] [int] NULL," & _
                     "[PersonCode] [varchar](50) NULL," & _
                     "[InitialID] [numeric](18, 0) NULL," & _
                     "[InitialT] [varchar](50) NULL," & _
                     "[FnameT] [varchar](50) NULL," & _
                     "[LnameT] [varchar](50) NULL," & _
                     "[FnameE] [varchar](50) NULL," & _
                     "[LnameE] [varchar](50) NULL," & _
                     "[IdentityID] [varchar](50) NULL," & _
                     "[EntityID] [varchar](20) NULL," & _
                     "[PayDate] [smalldatetime] NULL," & _
                     "[Remark_Detail] [varchar](50) NULL," & _
                     "[Remark_Code] [varchar](10) NULL," & _
                     "[usersave] [varchar](50) NULL," & _
                     "[datesave] [datetime] NULL," & _
                     "[BranchTaxID] [nvarchar](50) NULL," & _
                     "[CompanyID] [numeric](18, 0) NULL," & _
                     " CONSTRAINT [PK_PRT_PayKTB] PRIMARY KEY CLUSTERED " & _
                         "([PersonID] ASC,[PayKTBPeriod] ASC,[PayKTBMonth] ASC,[PayKTBYear] ASC" & _
                         ") ON [PRIMARY]" & _
                         ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Fills the two SSF limits added by Update293 with fixed defaults, and only where they are
    ''' null. Both columns are real, so they hold these whole numbers as floating-point values.
    ''' </summary>
    Private Sub Update294()
        If ckLase_UpdateinDataBase <= 294 Then
            sqlStr = " update PR_ConfigPayroll set SSF_SocialMax_C = 750 where SSF_SocialMax_C is null"
            cmdExecute(sqlStr)
            sqlStr = " update PR_ConfigPayroll set  SSF_SocialMin_C = 83 where SSF_SocialMin_C is null"
            cmdExecute(sqlStr)

        End If
    End Sub
    ''' <summary>
    ''' Adds the two SSF limits as nullable columns. Update294 gives them values, so rows created
    ''' between the two steps read null.
    ''' </summary>
    Private Sub Update293()
        If ckLase_UpdateinDataBase <= 293 Then
            sqlStr = " ALTER TABLE PR_ConfigPayroll ADD SSF_SocialMax_C real NULL , SSF_SocialMin_C real NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds NoPF as a whole-number column (scale 0) to the PF history, with no default.
    ''' </summary>
    Private Sub Update292()
        If ckLase_UpdateinDataBase <= 292 Then
            sqlStr = " ALTER TABLE PRT_PFHistory ADD NoPF numeric(30, 0) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a fee table keyed by company, month and year. There is no pay period in the key, so
    ''' only one fee can be stored per company per month.
    ''' </summary>
    Private Sub Update291()
        If ckLase_UpdateinDataBase <= 291 Then
            ' The vbTab characters are whitespace inside the SQL text, so the server ignores them.
            sqlStr = "CREATE TABLE [PRM_SetFee](" & _
                    vbTab & "[ID_Company] [numeric](30, 0) NOT NULL," & _
                    vbTab & "[PayMonth] [varchar](2) NOT NULL," & _
                    "[PayYear] [varchar](4) NOT NULL," & _
                    "[DateSave] [datetime] NOT NULL," & _
                    "[UserSave] [varchar](20) NOT NULL," & _
                    "[fee] [float] NULL," & _
             " CONSTRAINT [PK_PRM_SetFee] PRIMARY KEY CLUSTERED " & _
            "([ID_Company] ASC,[PayMonth] ASC,[PayYear] ASC" & _
            ") ON [PRIMARY]" & _
            ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a staging table for back pay. It holds old and new salary rates, deducted working
    ''' time and four OT bands, each split into separate hour and minute integers.
    ''' </summary>
    Private Sub Update290()
        If ckLase_UpdateinDataBase <= 290 Then
            ' The key is year, month, period and person, so each person has at most one back-pay
            ' row per period. UserSave, DateSave and companyID are NOT NULL and must be supplied
            ' on every insert.
            sqlStr = "CREATE TABLE [PRT_TmpPayback](" & _
                    "[Paybackyear] [varchar](4) NOT NULL," & _
                    "[PaybackMonth] [varchar](2) NOT NULL," & _
                    "[PaybackPeriod] [varchar](2) NOT NULL," & _
                    "[Personid] [numeric](30, 0) NOT NULL," & _
                    "[RateSalaryO] [float] NULL," & _
                    "[RateSalaryN] [float] NULL," & _
                    "[Payback_Period] [numeric](18, 0) NULL," & _
                    "[WorkingDeduct_D] [int] NULL," & _
                    "[WorkingDeduct_H] [int] NULL," & _
                    "[WorkingDeduct_M] [int] NULL," & _
                    "[Basic_Income] [float] NULL," & _
                    "[Basic_Income_N] [float] NULL," & _
                    "[OT1H] [int] NULL," & _
                    "[OT1M] [int] NULL," & _
                    "[OT2H] [int] NULL," & _
                    "[OT2M] [int] NULL," & _
                    "[OT3H] [int] NULL," & _
                    "[OT3M] [int] NULL," & _
                    "[OT4H] [int] NULL," & _
                    "[OT4M] [int] NULL," & _
                    "[TOTAL_OT_O] [float] NULL," & _
                    "[TOTAL_OT_N] [float] NULL," & _
                    "[Payback_Basic_Income] [float] NULL," & _
                    "[Payback_OT] [float] NULL," & _
                    "[Payback_Total] [float] NULL," & _
                    "[PF] [float] NULL," & _
                    "[PF_Rate] [float] NULL," & _
                    "[UserSave] [varchar](20) NOT NULL," & _
                    "[DateSave] [datetime] NOT NULL," & _
                    "[companyID] [numeric](18, 0) NOT NULL," & _
              " CONSTRAINT [PK_PRT_TmpPayback] PRIMARY KEY CLUSTERED " & _
                        "([Paybackyear] ASC," & _
                         "[PaybackMonth] ASC," & _
                         "[PaybackPeriod] ASC," & _
                         "[Personid] ASC" & _
                         ") ON [PRIMARY]" & _
                         ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a log of calculated percentage allowances, one row per calculation, keyed by an
    ''' identity.
    ''' </summary>
    Private Sub Update289()
        If ckLase_UpdateinDataBase <= 289 Then
            ' CalAmout is numeric(30,0), which stores no decimal places. CalAmout and Companyid
            ' have no NULL or NOT NULL given, so their nullability follows the server's default
            ' setting.
            sqlStr = " CREATE TABLE [PRT_CalPercentAllowance](" & _
                    "[ID_Cal] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                    "[PersonID] [numeric](30, 0) NULL," & _
                    "[IncomeAuto] [varchar](5) NULL," & _
                    "[CalYear] [varchar](4) NULL," & _
                    "[CalMonth] [varchar](2) NULL," & _
                    "[CalPeriod] [varchar](2) NULL," & _
                    "[CalAmout] [numeric](30, 0)," & _
                    "[ID_ConfigPer] [numeric](30, 0) NULL," & _
                    "[UserName] [varchar](50) NULL," & _
                    "[LUP] [datetime] NULL," & _
                    "[CompanyName] [varchar](50) NULL," & _
                    "[Companyid]  [numeric](30, 0)," & _
              " CONSTRAINT [PK_PRT_CalPercentAllowance] PRIMARY KEY CLUSTERED " & _
                        "([ID_Cal] ASC" & _
                         ") ON [PRIMARY]" & _
                        ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates per-company percentage settings for an income code, with lower and upper base
    ''' amounts.
    ''' </summary>
    Private Sub Update288()
        If ckLase_UpdateinDataBase <= 288 Then
            ' PercentBase, MinBase and MaxBase are numeric(30,0), so each holds whole numbers only
            ' and a fractional percentage cannot be stored.
            sqlStr = " CREATE TABLE [PRM_ConfigPercent](" & _
                     "[ID_ConfigPer] [numeric](30, 0) IDENTITY(1,1) NOT NULL," & _
                     "[IncomeAuto] [varchar](5) NULL," & _
                     "[PercentBase] [numeric](30, 0) NULL," & _
                     "[ID_Company] [numeric](30, 0) NULL," & _
                     "[MinBase] [numeric](30, 0) NULL," & _
                     "[MaxBase] [numeric](30, 0) NULL," & _
              " CONSTRAINT [PK_PRM_ConfigPercent] PRIMARY KEY CLUSTERED " & _
                      "([ID_ConfigPer] " & _
                         ")ON [PRIMARY]" & _
                        ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' One ALTER adds six nullable columns to the PF history: calculation flags, employee and
    ''' company PF amounts, and save information. Existing rows get null in all six.
    ''' </summary>
    Private Sub Update287()
        If ckLase_UpdateinDataBase <= 287 Then
            sqlStr = " ALTER TABLE PRT_PFHistory ADD EmpTypeCal varchar(1) NULL,PFPay float(53) NULL,PFComCal varchar(1) NULL,PFCPay float(53) NULL,usersave varchar(50) NULL,datesave datetime NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds a flag and a date to the provident fund settings, both nullable and not backfilled in
    ''' this file.
    ''' </summary>
    Private Sub Update286()
        If ckLase_UpdateinDataBase <= 286 Then
            sqlStr = " ALTER TABLE PR_ConfigProvidentFund ADD ChkcutPeriod bit NULL,DatecutPeriod datetime NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Creates a table holding the SSF salary per person per pay period. It has three pairs of ID
    ''' and code, and the key is year, month, period and person.
    ''' </summary>
    Private Sub Update285()
        If ckLase_UpdateinDataBase <= 285 Then
            ' Each key column carries the tmpSalary_SSF_ prefix, unlike the plain PayYear and
            ' PayMonth names in other tables.
            sqlStr = " CREATE TABLE [tmpSalary_SSF](" & _
                        "[tmpSalary_SSF_Year] [varchar](4) NOT NULL," & _
                        "[tmpSalary_SSF_Month] [varchar](2) NOT NULL," & _
                        "[tmpSalary_SSF_Period] [varchar](2) NOT NULL," & _
                        "[tmpSalary_SSF_Personid] [numeric](30, 0) NOT NULL," & _
                        "[tmpSalary_SSF_cmb1_ID] [numeric](30, 0) NULL," & _
                        "[tmpSalary_SSF_cmb1_Code] [varchar](100) NULL," & _
                        "[tmpSalary_SSF_cmb3_ID] [numeric](30, 0) NULL," & _
                        "[tmpSalary_SSF_cmb3_Code] [varchar](100) NULL," & _
                        "[tmpSalary_SSF_cmb2_ID] [numeric](30, 0) NULL," & _
                        "[tmpSalary_SSF_cmb2_Code] [varchar](100) NULL," & _
                        "[tmpSalary_SSF_SalarySSF] [float] NULL," & _
                        "[Savedate] [datetime] NULL," & _
                        "[usersave] [varchar](100) NULL," & _
                  " CONSTRAINT [PK_tmpSalary_SSF] PRIMARY KEY CLUSTERED " & _
                        "([tmpSalary_SSF_Year] ASC," & _
                         "[tmpSalary_SSF_Month] ASC," & _
                         "[tmpSalary_SSF_Period] ASC," & _
                         "[tmpSalary_SSF_Personid] ASC" & _
                        ")  ON [PRIMARY]" & _
                      ") ON [PRIMARY] "

            cmdExecute(sqlStr)
          
        End If
    End Sub
    ''' <summary>
    ''' Adds a four-character Start column to PRT_TmpReturns, nullable and with no fill.
    ''' </summary>
    Private Sub Update284()
        If ckLase_UpdateinDataBase <= 284 Then
            sqlStr = " ALTER TABLE PRT_TmpReturns ADD Start varchar(4) NULL "
            cmdExecute(sqlStr)
           
        End If
    End Sub
    ''' <summary>
    ''' Depends on Update282 having added Guarantee_ALL. Null rows become 0, and rows already set
    ''' are kept.
    ''' </summary>
    Private Sub Update283()
        If ckLase_UpdateinDataBase <= 283 Then
            sqlStr = " update PRT_Guarantee_lannorio set Guarantee_ALL = 0 where Guarantee_ALL is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds Guarantee_ALL as a nullable float. Update283 turns its nulls into 0.
    ''' </summary>
    Private Sub Update282()
        If ckLase_UpdateinDataBase <= 282 Then
            sqlStr = " ALTER TABLE PRT_Guarantee_lannorio ADD  Guarantee_ALL float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
   
End Module
