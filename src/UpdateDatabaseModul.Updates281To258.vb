' Moves a SQL Server database forward in numbered steps from 258 to 281. Each UpdateNNN method
' does its work only when ckLase_UpdateinDataBase is at or below NNN, so a value of 275 runs the
' bodies of Update275 through Update281 and skips Update274 and lower. Most steps put one T-SQL
' statement in the shared sqlStr and pass it to cmdExecute. Update281 instead reads through da
' into the shared ds and writes through cExecute. Several steps use objects that earlier steps
' create, so lower numbers must run before higher ones.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Module UpdateDatabaseModul
    ''' <summary>
    ''' Adds code '01' to PRM_GuaranteeType only if it is not already there. The table comes from
    ''' Update278, so this step must run after it.
    ''' </summary>
    Private Sub Update281()

        If ckLase_UpdateinDataBase <= 281 Then

            ' This query uses the shared sql variable, not sqlStr, because sqlStr is used below
            ' for the insert.
            sql = "select * from  PRM_GuaranteeType where GuaranteeType_Code = '01' "
            Try
                ' Clearing the cached table first stops rows from an earlier fill from counting
                ' toward the Rows.Count test below. The empty Catch lets the method continue when
                ' the clear throws, such as when the named table is not in ds yet.
                ds.Tables("GuaranteeType_Code").Clear()
            Catch ex As Exception

            End Try
            ' The dataset table is named "GuaranteeType_Code" after the column. The same name must
            ' be used here, in the Clear call above and in the Rows.Count check below.
            da.GetDataset(ds, sql, "GuaranteeType_Code")
            ' An empty result means the code row is missing. If the row already exists, nothing is
            ' written, so running this step again at or below 281 does not add a duplicate.
            If ds.Tables("GuaranteeType_Code").Rows.Count = 0 Then
                ' Any exception during the insert is swallowed here. If the insert fails, the code
                ' row is still absent, and a later run at or below 281 tries again.
                Try
                    ' The name is a literal Thai string stored in GuaranteeType_Name
                    ' (varchar(100)).
                    sqlStr = "Insert into PRM_GuaranteeType (GuaranteeType_Code, GuaranteeType_Name) values ('01','เงินค้ำประกัน') "
                    ' The calls run in a fixed order: set the statement, open the connection,
                    ' begin the transaction, execute, then commit. The commit is reached only if
                    ' every earlier call returns without an exception.
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub Update280()
        If ckLase_UpdateinDataBase <= 280 Then
            ' The primary key is the pair (AccLoanCode_Lang, PersonID), so each person has at most
            ' one row per AccLoanCode_Lang value. The identity column AccLoanCodeID is not part of
            ' the key. IncomeAuto is NOT NULL with no default, so every insert must supply it.
            sqlStr = "         CREATE TABLE  [PRT_AccLoan]([AccLoanCodeID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[AccLoanCode_Lang] [numeric](18, 0) NOT NULL,[AccLoanCode] [varchar](20) NULL,[PersonID] [numeric](18, 0) NOT NULL,[User_Ch] [varchar](50) NULL,[Last_Update] [datetime] NULL,[IncomeAuto] [varchar](5) NOT NULL, CONSTRAINT [PK_PRT_AccLoan] PRIMARY KEY CLUSTERED ([AccLoanCode_Lang] ASC,[PersonID] ASC)  ON [PRIMARY]) ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update279()
        If ckLase_UpdateinDataBase <= 279 Then
            ' Rows that already exist get NULL in the new chkStatus column. No backfill step sets
            ' a value for them here.
            sqlStr = " ALTER TABLE PRM_CostCenterCode ADD  chkStatus bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update278()
        If ckLase_UpdateinDataBase <= 278 Then
            ' Guarantee_TypeID has the same numeric(18,0) type as
            ' PRM_GuaranteeType.GuaranteeType_ID, created just below. No foreign key is declared,
            ' so the database does not enforce the link. The key is the identity Guarantee_ID
            ' alone.
            sqlStr = "  CREATE TABLE  [PRT_Guarantee_lannorio]([Guarantee_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[Guarantee_bring] [float] NULL,[Guarantee_Amount] [float] NULL,[Guarantee_Period] [int] NULL,[Guarantee_PerPeriod] [float] NULL,[Guarantee_StartDate] [date] NULL,[Guarantee_EndDate] [date] NULL,[Guarantee_SaveDate] [datetime] NULL,[Guarantee_TypeID] [numeric](18, 0) NULL,[IncomeAuto] [varchar](5) NULL,[Period1] [bit] NULL,[Period2] [bit] NULL,[Period3] [bit] NULL,[Period4] [bit] NULL,[Period5] [bit] NULL,[Last_Update] [datetime] NULL,[User_] [varchar](50) NULL,[Comment1] [varchar](500) NULL, CONSTRAINT [PK_PRT_Guarantee_lannorio] PRIMARY KEY CLUSTERED ([Guarantee_ID] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
            ' This table must exist before Update281 inserts its '01' row.
            sqlStr = "  CREATE TABLE [PRM_GuaranteeType]([GuaranteeType_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[GuaranteeType_Code] [varchar](50) NULL,[GuaranteeType_Name] [varchar](100) NULL,CONSTRAINT [PK_PRM_GuaranteeType] PRIMARY KEY CLUSTERED ([GuaranteeType_ID] ASC) ON [PRIMARY]) ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update277()
        If ckLase_UpdateinDataBase <= 277 Then
            ' Only one customer value gets columns 58 to 97 on PRT_ConfigPayrollReport. Because of
            ' Option Compare Text, the match ignores case. Other databases skip this step
            ' entirely.
            If ChkCust = "valdaro" Then
                ' Each column number gets four columns: NameT and NameE as varchar(50), and Field
                ' and FieldE as varchar(500). This first statement covers numbers 58 to 78, which
                ' is 21 numbers × 4 = 84 columns. Each continued string fragment ends with ", " so
                ' the concatenated column list stays comma-separated.
                sqlStr = " ALTER TABLE PRT_ConfigPayrollReport ADD  Column58NameT varchar(50) NULL,Column58NameE varchar(50) NULL,Column58Field varchar(500) NULL,Column58FieldE varchar(500) NULL,Column59NameT varchar(50) NULL,Column59NameE varchar(50) NULL,Column59Field varchar(500) NULL,Column59FieldE varchar(500) NULL,Column60NameT varchar(50) NULL,Column60NameE varchar(50) NULL,Column60Field varchar(500) NULL, Column60FieldE varchar(500) NULL,Column61NameT varchar(50) NULL,Column61NameE varchar(50) NULL,Column61Field varchar(500) NULL,Column61FieldE varchar(500) NULL,Column62NameT varchar(50) NULL,Column62NameE varchar(50) NULL,Column62Field varchar(500) NULL,Column62FieldE varchar(500) NULL,Column63NameT varchar(50) NULL,Column63NameE varchar(50) NULL,Column63Field varchar(500) NULL,Column63FieldE varchar(500) NULL,Column64NameT varchar(50) NULL, Column64NameE varchar(50) NULL,Column64Field varchar(500) NULL,Column64FieldE varchar(500) NULL,Column65NameT varchar(50) NULL,Column65NameE varchar(50) NULL,Column65Field varchar(500) NULL,Column65FieldE varchar(500) NULL,Column66NameT varchar(50) NULL,Column66NameE varchar(50) NULL,Column66Field varchar(500) NULL,Column66FieldE varchar(500) NULL,Column67NameT varchar(50) NULL,Column67NameE varchar(50) NULL, Column67Field varchar(500) NULL,Column67FieldE varchar(500) NULL,Column68NameT varchar(50) NULL,Column68NameE varchar(50) NULL,Column68Field varchar(500) NULL,Column68FieldE varchar(500) NULL,Column69NameT varchar(50) NULL,Column69NameE varchar(50) NULL,Column69Field varchar(500) NULL,Column69FieldE varchar(500) NULL,Column70NameT varchar(50) NULL,Column70NameE varchar(50) NULL,Column70Field varchar(500) NULL, Column70FieldE varchar(500) NULL,Column71NameT varchar(50) NULL,Column71NameE varchar(50) NULL,Column71Field varchar(500) NULL,Column71FieldE varchar(500) NULL,Column72NameT varchar(50) NULL,Column72NameE varchar(50) NULL,Column72Field varchar(500) NULL,Column72FieldE varchar(500) NULL,Column73NameT varchar(50) NULL,Column73NameE varchar(50) NULL,Column73Field varchar(500) NULL,Column73FieldE varchar(500) NULL, Column74NameT varchar(50) NULL,Column74NameE varchar(50) NULL,Column74Field varchar(500) NULL,Column74FieldE varchar(500) NULL,Column75NameT varchar(50) NULL,Column75NameE varchar(50) NULL,Column75Field varchar(500) NULL,Column75FieldE varchar(500) NULL,Column76NameT varchar(50) NULL,Column76NameE varchar(50) NULL,Column76Field varchar(500) NULL,Column76FieldE varchar(500) NULL, " & _
" Column77NameT varchar(50) NULL,Column77NameE varchar(50) NULL,Column77Field varchar(500) NULL,Column77FieldE varchar(500) NULL,Column78NameT varchar(50) NULL,Column78NameE varchar(50) NULL,Column78Field varchar(500) NULL,Column78FieldE varchar(500) NULL "
                cmdExecute(sqlStr)
                ' The second ALTER adds numbers 79 to 97, which is 19 × 4 = 76 columns. That gives
                ' 160 new columns across the two statements.
                sqlStr = " ALTER TABLE PRT_ConfigPayrollReport ADD Column79NameT varchar(50) NULL,Column79NameE varchar(50) NULL,Column79Field varchar(500) NULL,Column79FieldE varchar(500) NULL,Column80NameT varchar(50) NULL,Column80NameE varchar(50) NULL,Column80Field varchar(500) NULL,Column80FieldE varchar(500) NULL,Column81NameT varchar(50) NULL,Column81NameE varchar(50) NULL,Column81Field varchar(500) NULL, Column81FieldE varchar(500) NULL,Column82NameT varchar(50) NULL,Column82NameE varchar(50) NULL,Column82Field varchar(500) NULL,Column82FieldE varchar(500) NULL,Column83NameT varchar(50) NULL,Column83NameE varchar(50) NULL,Column83Field varchar(500) NULL,Column83FieldE varchar(500) NULL,Column84NameT varchar(50) NULL,Column84NameE varchar(50) NULL,Column84Field varchar(500) NULL,Column84FieldE varchar(500) NULL,Column85NameT varchar(50) NULL, " & _
"Column85NameE varchar(50) NULL,Column85Field varchar(500) NULL,Column85FieldE varchar(500) NULL,Column86NameT varchar(50) NULL,Column86NameE varchar(50) NULL,Column86Field varchar(500) NULL,Column86FieldE varchar(500) NULL,Column87NameT varchar(50) NULL,Column87NameE varchar(50) NULL,Column87Field varchar(500) NULL,Column87FieldE varchar(500) NULL,Column88NameT varchar(50) NULL,Column88NameE varchar(50) NULL, Column88Field varchar(500) NULL,Column88FieldE varchar(500) NULL,Column89NameT varchar(50) NULL,Column89NameE varchar(50) NULL,Column89Field varchar(500) NULL,Column89FieldE varchar(500) NULL,Column90NameT varchar(50) NULL,Column90NameE varchar(50) NULL,Column90Field varchar(500) NULL,Column90FieldE varchar(500) NULL,Column91NameT varchar(50) NULL,Column91NameE varchar(50) NULL,Column91Field varchar(500) NULL, " & _
"Column91FieldE varchar(500) NULL,Column92NameT varchar(50) NULL,Column92NameE varchar(50) NULL,Column92Field varchar(500) NULL,Column92FieldE varchar(500) NULL,Column93NameT varchar(50) NULL,Column93NameE varchar(50) NULL,Column93Field varchar(500) NULL,Column93FieldE varchar(500) NULL,Column94NameT varchar(50) NULL,Column94NameE varchar(50) NULL,Column94Field varchar(500) NULL,Column94FieldE varchar(500) NULL, " & _
"Column95NameT varchar(50) NULL,Column95NameE varchar(50) NULL,Column95Field varchar(500) NULL,Column95FieldE varchar(500) NULL,Column96NameT varchar(50) NULL,Column96NameE varchar(50) NULL,Column96Field varchar(500) NULL,Column96FieldE varchar(500) NULL,Column97NameT varchar(50) NULL,Column97NameE varchar(50) NULL,Column97Field varchar(500) NULL,Column97FieldE varchar(500) NULL "
                cmdExecute(sqlStr)
            End If
        End If
    End Sub
    Private Sub Update276()
        If ckLase_UpdateinDataBase <= 276 Then
            ' The key combines the identity Excel_Dornelio_id with the Payyear, Paymonth and
            ' Payperiod strings. Payyear holds four characters; Paymonth and Payperiod hold two
            ' each.
            sqlStr = " CREATE TABLE [tmpExcelthaisamcon]([Excel_Dornelio_id] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Payyear] [varchar](4) NOT NULL,[Paymonth] [varchar](2) NOT NULL,[Payperiod] [varchar](2) NOT NULL,[DocId] [numeric](18, 0) NULL,[LineNumber] [numeric](18, 0) NULL,[AcctCode] [varchar](50) NULL,[AcctName] [varchar](100) NULL,[Description] [varchar](100) NULL,[Dr] [float] NULL,[Cr] [float] NULL,[OrgCode] [varchar](50) NULL,[BankAcctCode] [varchar](100) NULL,[Date_Pay] [varchar](50) NULL,[PayType] [varchar](100) NULL,[username] [varchar](200) NULL,[comname] [varchar](200) NULL,[DateSave] [datetime] NULL, CONSTRAINT [PK_tmpExcelthaisamcon] PRIMARY KEY CLUSTERED ([Excel_Dornelio_id] ASC,[Payyear] ASC,[Paymonth] ASC,[Payperiod] ASC) ON [PRIMARY]) ON [PRIMARY]  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update275()
        If ckLase_UpdateinDataBase <= 275 Then
            ' In SQL Server, float(53) is the same 8-byte type as plain float. The same holds for
            ' the other float(53) columns in this module.
            sqlStr = " ALTER TABLE PR_ConfigIncome ADD   chargeB float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update274()
        If ckLase_UpdateinDataBase <= 274 Then
            ' The key is PersonID plus the year, month and period strings, so each person has one
            ' row per pay period. CompanyID and the identity TmpPF_MFC_ID are not in the key, so a
            ' person cannot have rows for two companies in the same period.
            sqlStr = " CREATE TABLE  [PRT_TmpPF_MFC] (	[TmpPF_MFC_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[CompanyID] [numeric](18, 0) NOT NULL,[TmpPF_PayYear] [varchar](4) NOT NULL,[TmpPF_PayMonth] [varchar](2) NOT NULL,[TmpPF_PayPeriod] [varchar](2) NOT NULL,[TmpPF_Status] [varchar](1) NOT NULL,[Amount_PF] [float] NULL,[Amount_PF_Com] [float] NULL, [BranchPFID] [varchar](20) NULL, CONSTRAINT [PK_PRT_TmpPF_MFC] PRIMARY KEY CLUSTERED ([PersonID] ASC,[TmpPF_PayYear] ASC,[TmpPF_PayMonth] ASC,[TmpPF_PayPeriod] ASC)  ON [PRIMARY]) ON [PRIMARY]  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update273()
        If ckLase_UpdateinDataBase <= 273 Then
            sqlStr = " ALTER TABLE  PRT_EvaApprove   ADD  Remark varchar(500) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update272()
        If ckLase_UpdateinDataBase <= 272 Then
            ' SalaryCodeID is added here with numeric(30,0), the same type as the identity key of
            ' PRM_SalaryCode created next. No foreign key ties the two together.
            sqlStr = " ALTER TABLE  PRT_DataPay ADD  SalaryCodeID numeric(30, 0) NULL  "
            cmdExecute(sqlStr)
            sqlStr = "  CREATE TABLE  [PRM_SalaryCode]([SalaryCodeID] [numeric](30, 0) IDENTITY(1,1) NOT NULL,[SalaryCode] [varchar](20) NULL,[SalaryRemark] [varchar](200) NULL,CONSTRAINT [PK_PRM_SalaryCode] PRIMARY KEY CLUSTERED ([SalaryCodeID] ASC)ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update271()
        If ckLase_UpdateinDataBase <= 271 Then
            sqlStr = " ALTER TABLE  PRT_ConfigMail ADD  Path varchar(250) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update270()
        If ckLase_UpdateinDataBase <= 270 Then
            ' Three separate tables each get a nullable datetime column. Each statement is passed
            ' to cmdExecute on its own.
            sqlStr = " ALTER TABLE PNT_Resign ADD StatusDate datetime NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PNT_TranferPerson ADD StatusDate datetime NULL  "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PNT_Person ADD AgePosition datetime NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update269()
        If ckLase_UpdateinDataBase <= 269 Then
            ' varchar(MAX) lets TxtDetail hold text longer than the 8000-byte limit of a sized
            ' varchar.
            sqlStr = "  ALTER TABLE PRT_ConfigMail ADD TxtDetail varchar(MAX) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets Festival_3 and Festival_4 to zero for rows that held NULL after Update267 added the
    ''' columns. Only rows that exist when this step runs are changed.
    ''' </summary>
    Private Sub Update268()
        If ckLase_UpdateinDataBase <= 268 Then
            sqlStr = " update PRT_DataPay set Festival_3 = 0 where Festival_3 is null"
            cmdExecute(sqlStr)
            sqlStr = " update PRT_DataPay set Festival_4 = 0 where Festival_4 is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update267()
        If ckLase_UpdateinDataBase <= 267 Then
            ' The configuration table gets a label and an amount for Festival_3 and Festival_4.
            ' PR_ConfigReduceFestival comes from Update266, so this step must run after it.
            sqlStr = " ALTER TABLE PR_ConfigReduceFestival ADD  [Festival_3_Label] [varchar](200) NULL,[Festival_4_Label] [varchar](200) NULL,[Festival_3] [float] NULL,[Festival_4] [float] NULL"
            cmdExecute(sqlStr)
            ' Each amount column is added to PRT_DataPay, PRT_TmpTax and PRT_TmpTax91, six ALTERs
            ' in total. Update268 then sets only the PRT_DataPay copies to zero.
            sqlStr = " ALTER TABLE PRT_DataPay ADD Festival_3 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Festival_3 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Festival_3 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_DataPay ADD Festival_4 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Festival_4 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Festival_4 float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update266()
        If ckLase_UpdateinDataBase <= 266 Then
            ' ID_Company alone is the primary key, so this table holds at most one reduction
            ' configuration row per company.
            sqlStr = " CREATE TABLE [PR_ConfigReduceFestival]([ID_Company] [numeric](18, 0) NOT NULL,[Festival_Label] [varchar](200) NULL,[Festival_1_Label] [varchar](200) NULL,[Festival_2_Label] [varchar](200) NULL,[Shopping_Label] [varchar](200) NULL,[Festival] [float] NULL,[Festival_1] [float] NULL,[Festival_2] [float] NULL,[Shopping] [float] NULL,[ComName] [varchar](100) NULL,[UserName] [varchar](50) NULL,[DateEdit] [datetime] NULL, CONSTRAINT [PK_PR_ConfigReduceFestival] PRIMARY KEY CLUSTERED ([ID_Company] ASC)  ON [PRIMARY] )"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update265()
        If ckLase_UpdateinDataBase <= 265 Then
            ' Only PRT_Datapay rows are set to zero here. The tour_Secondary columns that
            ' Update264 added to PRT_TmpTax and PRT_TmpTax91 keep their NULLs.
            sqlStr = " update PRT_Datapay set tour_Secondary = 0 where tour_Secondary is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update264()
        If ckLase_UpdateinDataBase <= 264 Then
            ' The same nullable float column goes into three tables. Update265 fills it with zero
            ' in PRT_Datapay.
            sqlStr = " ALTER TABLE PRT_Datapay ADD  tour_Secondary float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD tour_Secondary float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD tour_Secondary float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update263()
        If ckLase_UpdateinDataBase <= 263 Then
            sqlStr = "  ALTER TABLE PR_ConfigIncome ADD charge float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update262()
        If ckLase_UpdateinDataBase <= 262 Then
            ' Column sets are numbered 11 to 19 and 110 to 120, then 21 to 29 and 210 to 220,
            ' giving 40 sets. Each set has NameT, NameE and Field, and the 40 FieldE columns are
            ' listed together at the end. With the identity ReportID and six header columns, the
            ' table has 7 + 40 × 4 = 167 columns. ReportType, PeperType and nLine each hold one
            ' character.
            sqlStr = " CREATE TABLE [PRT_ConfigPayrollReport_AllCom]([ReportID] [numeric](30, 0) IDENTITY(1,1) NOT NULL,[ReportCode] [varchar](20) NULL,[ReportNameT] [varchar](50) NULL,[ReportNameE] [varchar](50) NULL,[ReportType] [varchar](1) NULL,[PeperType] [varchar](1) NULL,[nLine] [varchar](1) NULL,[Column11NameT] [varchar](50) NULL,[Column11NameE] [varchar](50) NULL,[Column11Field] [varchar](500) NULL,[Column12NameT] [varchar](50) NULL,[Column12NameE] [varchar](50) NULL,[Column12Field] [varchar](500) NULL,[Column13NameT] [varchar](50) NULL,[Column13NameE] [varchar](50) NULL,[Column13Field] [varchar](500) NULL,[Column14NameT] [varchar](50) NULL,[Column14NameE] [varchar](50) NULL,[Column14Field] [varchar](500) NULL,[Column15NameT] [varchar](50) NULL,[Column15NameE] [varchar](50) NULL,[Column15Field] [varchar](500) NULL,[Column16NameT] [varchar](50) NULL,[Column16NameE] [varchar](50) NULL,[Column16Field] [varchar](500) NULL,[Column17NameT] [varchar](50) NULL,[Column17NameE] [varchar](50) NULL,[Column17Field] [varchar](500) NULL,[Column18NameT] [varchar](50) NULL,[Column18NameE] [varchar](50) NULL,[Column18Field] [varchar](500) NULL,[Column19NameT] [varchar](50) NULL,[Column19NameE] [varchar](50) NULL,[Column19Field] [varchar](500) NULL,[Column110NameT] [varchar](50) NULL,[Column110NameE] [varchar](50) NULL,[Column110Field] [varchar](500) NULL,[Column111NameT] [varchar](50) NULL,[Column111NameE] [varchar](50) NULL,[Column111Field] [varchar](500) NULL,[Column112NameT] [varchar](50) NULL,[Column112NameE] [varchar](50) NULL,[Column112Field] [varchar](500) NULL,[Column113NameT] [varchar](50) NULL,[Column113NameE] [varchar](50) NULL,[Column113Field] [varchar](500) NULL,[Column114NameT] [varchar](50) NULL,[Column114NameE] [varchar](50) NULL,[Column114Field] [varchar](500) NULL,[Column115NameT] [varchar](50) NULL,[Column115NameE] [varchar](50) NULL,[Column115Field] [varchar](500) NULL,[Column116NameT] [varchar](50) NULL,[Column116NameE] [varchar](50) NULL,[Column116Field] [varchar](500) NULL,[Column117NameT] [varchar](50) NULL,[Column117NameE] [varchar](50) NULL,[Column117Field] [varchar](500) NULL,[Column118NameT] [varchar](50) NULL,[Column118NameE] [varchar](50) NULL,[Column118Field] [varchar](500) NULL,[Column119NameT] [varchar](50) NULL,[Column119NameE] [varchar](50) NULL,[Column119Field] [varchar](500) NULL,[Column120NameT] [varchar](50) NULL,[Column120NameE] [varchar](50) NULL,[Column120Field] [varchar](500) NULL,[Column21NameT] [varchar](50) NULL,[Column21NameE] [varchar](50) NULL,[Column21Field] [varchar](500) NULL,[Column22NameT] [varchar](50) NULL,[Column22NameE] [varchar](50) NULL,[Column22Field] [varchar](500) NULL,[Column23NameT] [varchar](50) NULL,[Column23NameE] [varchar](50) NULL,[Column23Field] [varchar](500) NULL,[Column24NameT] [varchar](50) NULL,[Column24NameE] [varchar](50) NULL,[Column24Field] [varchar](500) NULL,[Column25NameT] [varchar](50) NULL,[Column25NameE] [varchar](50) NULL,[Column25Field] [varchar](500) NULL,[Column26NameT] [varchar](50) NULL,[Column26NameE] [varchar](50) NULL,[Column26Field] [varchar](500) NULL,[Column27NameT] [varchar](50) NULL,[Column27NameE] [varchar](50) NULL,[Column27Field] [varchar](500) NULL,[Column28NameT] [varchar](50) NULL,[Column28NameE] [varchar](50) NULL,[Column28Field] [varchar](500) NULL,[Column29NameT] [varchar](50) NULL,[Column29NameE] [varchar](50) NULL,[Column29Field] [varchar](500) NULL,[Column210NameT] [varchar](50) NULL,[Column210NameE] [varchar](50) NULL,[Column210Field] [varchar](500) NULL,[Column211NameT] [varchar](50) NULL,[Column211NameE] [varchar](50) NULL,[Column211Field] [varchar](500) NULL,[Column212NameT] [varchar](50) NULL,[Column212NameE] [varchar](50) NULL,[Column212Field] [varchar](500) NULL,[Column213NameT] [varchar](50) NULL,[Column213NameE] [varchar](50) NULL,[Column213Field] [varchar](500) NULL,[Column214NameT] [varchar](50) NULL,[Column214NameE] [varchar](50) NULL,[Column214Field] [varchar](500) NULL,[Column215NameT] [varchar](50) NULL,[Column215NameE] [varchar](50) NULL,[Column215Field] [varchar](500) NULL,[Column216NameT] [varchar](50) NULL,[Column216NameE] [varchar](50) NULL,[Column216Field] [varchar](500) NULL,[Column217NameT] [varchar](50) NULL,[Column217NameE] [varchar](50) NULL,[Column217Field] [varchar](500) NULL,[Column218NameT] [varchar](50) NULL,[Column218NameE] [varchar](50) NULL,[Column218Field] [varchar](500) NULL,[Column219NameT] [varchar](50) NULL,[Column219NameE] [varchar](50) NULL,[Column219Field] [varchar](500) NULL,[Column220NameT] [varchar](50) NULL,[Column220NameE] [varchar](50) NULL,[Column220Field] [varchar](500) NULL,[Column11FieldE] [varchar](500) NULL,[Column12FieldE] [varchar](500) NULL,[Column13FieldE] [varchar](500) NULL,[Column14FieldE] [varchar](500) NULL,[Column15FieldE] [varchar](500) NULL,[Column16FieldE] [varchar](500) NULL,[Column17FieldE] [varchar](500) NULL,[Column18FieldE] [varchar](500) NULL,[Column19FieldE] [varchar](500) NULL,[Column110FieldE] [varchar](500) NULL,[Column111FieldE] [varchar](500) NULL,[Column112FieldE] [varchar](500) NULL,[Column113FieldE] [varchar](500) NULL,[Column114FieldE] [varchar](500) NULL,[Column115FieldE] [varchar](500) NULL,[Column116FieldE] [varchar](500) NULL,[Column117FieldE] [varchar](500) NULL,[Column118FieldE] [varchar](500) NULL,[Column119FieldE] [varchar](500) NULL,[Column120FieldE] [varchar](500) NULL,[Column21FieldE] [varchar](500) NULL,[Column22FieldE] [varchar](500) NULL,[Column23FieldE] [varchar](500) NULL,[Column24FieldE] [varchar](500) NULL,[Column25FieldE] [varchar](500) NULL,[Column26FieldE] [varchar](500) NULL,[Column27FieldE] [varchar](500) NULL,[Column28FieldE] [varchar](500) NULL,[Column29FieldE] [varchar](500) NULL,[Column210FieldE] [varchar](500) NULL,[Column211FieldE] [varchar](500) NULL,[Column212FieldE] [varchar](500) NULL,[Column213FieldE] [varchar](500) NULL,[Column214FieldE] [varchar](500) NULL,[Column215FieldE] [varchar](500) NULL,[Column216FieldE] [varchar](500) NULL,[Column217FieldE] [varchar](500) NULL,[Column218FieldE] [varchar](500) NULL,[Column219FieldE] [varchar](500) NULL,[Column220FieldE] [varchar](500) NULL, CONSTRAINT [PK_PRT_ConfigPayrollReport_AllCom] PRIMARY KEY CLUSTERED ([ReportID] ASC) ON [PRIMARY])"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update261()
        If ckLase_UpdateinDataBase <= 261 Then
            ' Existing PR_ConfigPayroll rows get 'N' where ChkPeramountfix is NULL. The column
            ' comes from Update260.
            sqlStr = "update  PR_ConfigPayroll set ChkPeramountfix = 'N' where ChkPeramountfix is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update260()
        If ckLase_UpdateinDataBase <= 260 Then
            ' ChkPeramountfix is varchar(2), which fits the 'N' that Update261 writes.
            ' PercentSalary goes into both PRT_AmountFix and PRT_AmountFix_Log, so the two tables
            ' keep the same columns.
            sqlStr = "  ALTER TABLE PR_ConfigPayroll ADD ChkPeramountfix  varchar(2) Null "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_AmountFix ADD  PercentSalary float(53) NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE  PRT_AmountFix_Log ADD  PercentSalary float(53) NULL"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update259()
        If ckLase_UpdateinDataBase <= 259 Then
            ' Rows that got NULL when Update258 added CalPMT are set to 0. New rows are not
            ' covered because the column has no default.
            sqlStr = "  update WFP_PersonLoan set CalPMT = 0 where CalPMT is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update258()
        If ckLase_UpdateinDataBase <= 258 Then
            ' CalPMT is a nullable bit with no default. Update259 fills the existing rows with 0.
            sqlStr = " ALTER TABLE WFP_PersonLoan ADD  CalPMT bit NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
End Module
