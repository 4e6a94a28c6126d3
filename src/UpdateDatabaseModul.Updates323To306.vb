' Brings the payroll database from step 306 up to step 323, with one private procedure per step.
' Each step is gated on ckLase_UpdateinDataBase, so its body runs only when the recorded level is
' at or below its own number. The steps share module-level members declared elsewhere in
' UpdateDatabaseModul: sqlStr holds the statement text, cmdExecute runs plain statements,
' da.GetDataset loads lookup rows into the shared DataSet ds, and cExecute runs seeded inserts
' inside a transaction. Some steps depend on earlier ones, so they must run in ascending order:
' 320 fills the column that 319 adds, and 315 widens a column that 306 creates. Option Compare
' Text makes every ChkCust test below case-insensitive.
Option Compare Text

Partial Public Module UpdateDatabaseModul

    ''' <summary>
    ''' Creates two tables. The first is a per-company settings table keyed by ID_Company and
    ''' IncomeAuto, holding an Absent flag and twenty bit flags L1 to L20. The second is a
    ''' calculation table keyed by person, pay period and IncomeAuto, storing a base amount, two
    ''' time values, an amount and timestamps.
    ''' </summary>
    Private Sub Update323()
        ' The test is <= rather than <, so a database whose recorded level is exactly 323 still
        ' runs this step. For example, with a recorded level of 315, every step from Update315 to
        ' Update323 in this module runs its body, and Update306 to Update314 skip theirs.
        If ckLase_UpdateinDataBase <= 323 Then
            ' The composite key allows one settings row per IncomeAuto code per company. The flag
            ' columns are nullable bits, so a row may leave any of them unset, which is a state
            ' distinct from 0.
            sqlStr = " CREATE TABLE [PRM_SettingIncomFix_Deduct](" & _
                     "[ID_Company] [numeric](18, 0) NOT NULL," & _
                     "[IncomeAuto] [varchar](5) NOT NULL," & _
                     "[IncomeCode] [varchar](10) NULL," & _
                     "[IncomeNameT] [varchar](50) NULL," & _
                     "[IncomeNameE] [varchar](100) NULL," & _
                     "[Absent] [bit] NULL," & _
                     "[L1] [bit] NULL," & _
                     "[L2] [bit] NULL," & _
                     "[L3] [bit] NULL," & _
                     "[L4] [bit] NULL," & _
                     "[L5] [bit] NULL," & _
                     "[L6] [bit] NULL," & _
                     "[L7] [bit] NULL," & _
                     "[L8] [bit] NULL," & _
                     "[L9] [bit] NULL," & _
                     "[L10] [bit] NULL," & _
                     "[L11] [bit] NULL," & _
                     "[L12] [bit] NULL," & _
                     "[L13] [bit] NULL," & _
                     "[L14] [bit] NULL," & _
                     "[L15] [bit] NULL," & _
                     "[L16] [bit] NULL," & _
                     "[L17] [bit] NULL," & _
                     "[L18] [bit] NULL," & _
                     "[L19] [bit] NULL," & _
                     "[L20] [bit] NULL," & _
                     " CONSTRAINT [PK_PRT_SettingIncomFix_Deduct] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[ID_Company] ASC," & _
                     "[IncomeAuto] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' PayYear, PayMonth and PayPeriod are text key parts of 4, 2 and 2 characters. The
            ' same period must always be written in one consistent textual form, or the composite
            ' key will treat two spellings of it as separate rows.
            sqlStr = " CREATE TABLE [PRT_Cal_incomeFix](" & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[PayYear] [varchar](4) NOT NULL," & _
                     "[PayMonth] [varchar](2) NOT NULL," & _
                     "[PayPeriod] [varchar](2) NOT NULL," & _
                     "[IncomeAuto] [varchar](5) NOT NULL," & _
                     "[AmountFix_Base] [float] NULL," & _
                     "[Time_Deduct_Ab] [float] NULL," & _
                     "[Time_Deduct_L] [float] NULL," & _
                     "[Amount_Deduct] [float] NULL," & _
                     "[Date_Cal] [datetime] NULL," & _
                     "[Date_Save] [datetime] NULL," & _
                     "[usersave] [varchar](100) NULL," & _
                     " CONSTRAINT [PK_PRT_Cal_incomeFix] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[PersonID] ASC," & _
                     "[PayYear] ASC," & _
                     "[PayMonth] ASC," & _
                     "[PayPeriod] ASC," & _
                     "[IncomeAuto] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update322()
        If ckLase_UpdateinDataBase <= 322 Then

            ' Adds a two-character flag column to PR_ConfigPayroll. It is nullable with no
            ' default, so every existing configuration row holds NULL in it afterwards.
            sqlStr = " ALTER TABLE PR_ConfigPayroll  " & _
                         "  ADD  ChkChayoloan varchar(2) Null "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update321()
        If ckLase_UpdateinDataBase <= 321 Then

            ' Companyid alone is the primary key, so each company has at most one URL row. The
            ' other four columns are nullable.
            sqlStr = " CREATE TABLE [PRM_ChayoURL](" & _
                     "[Companyid] [numeric](18, 0) NOT NULL," & _
                     "[URL] [varchar](500) NULL," & _
                     "[UserName] [varchar](50) NULL," & _
                     "[ComName] [varchar](50) NULL," & _
                     "[Date_Change] [datetime] NULL," & _
                     " CONSTRAINT [PK_PRM_ChayoURL] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[Companyid] ASC" & _
                     ")ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)


            ' The key is person_id, year, month, period and person_Code. Companyid and IncomeAuto
            ' are required but sit outside the key, so two rows that differ only in those two
            ' columns collide on insert.
            sqlStr = " CREATE TABLE [PRT_TmpChayoLoan](" & _
                     "[person_id] [numeric](18, 0) NOT NULL," & _
                     "[year] [varchar](4) NOT NULL," & _
                     "[month] [varchar](2) NOT NULL," & _
                     "[period] [varchar](2) NOT NULL," & _
                     "[person_Code] [varchar](50) NOT NULL," & _
                     "[advance_payroll_amount] [float] NOT NULL," & _
                     "[transferred_date] [datetime] NOT NULL," & _
                     "[Companyid] [numeric](18, 0) NOT NULL," & _
                     "[IncomeAuto] [varchar](5) NOT NULL," & _
                     " CONSTRAINT [PK_PRT_TmpChayoLoan] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[person_id] ASC," & _
                     "[year] ASC," & _
                     "[month] ASC," & _
                     "[period] ASC," & _
                     "[person_Code] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update320()
        If ckLase_UpdateinDataBase <= 320 Then
            ' Sets ChkTaxResign to 'N' wherever it is still NULL. This only works after Update319
            ' has added the column. Rows that already hold a value are left alone, so repeating
            ' the step changes nothing.
            sqlStr = "update  PR_ConfigPayroll set ChkTaxResign = 'N' where ChkTaxResign is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update319()
        If ckLase_UpdateinDataBase <= 319 Then

            ' ChkTaxResign is added as nullable with no default, so existing rows start as NULL
            ' until Update320 replaces the NULLs with 'N'.
            sqlStr = " ALTER TABLE PR_ConfigPayroll  " & _
                         "  ADD  ChkTaxResign varchar(2) Null "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update318()
        If ckLase_UpdateinDataBase <= 318 Then
            ' Seeds report-column entries for only two customer codes. Because of Option Compare
            ' Text, the match ignores letter case.
            If ChkCust = "mittraphap" Or ChkCust = "foodproject" Then
                sql = "select * from  PRM_PayrollReportCodeCom  where ReportCodeCom = 'Column1'"
                ' Clearing the cached table first keeps rows from an earlier load out of the
                ' count. On a first run the table is not yet in ds, so the indexer returns Nothing
                ' and Clear throws, which the empty Catch absorbs.
                Try
                    ds.Tables("PRM_PayrollReportCodeCom").Clear()
                Catch ex As Exception

                End Try
                ' Only the Column1 entry is probed. If it exists, the whole seed is treated as
                ' present and nothing is inserted, so entries for the other columns are neither
                ' checked nor added.
                da.GetDataset(ds, sql, "PRM_PayrollReportCodeCom")
                If ChkCust = "foodproject" Then
                    If ds.Tables("PRM_PayrollReportCodeCom").Rows.Count = 0 Then
                        ' This branch passes an empty string before Column1 to Column40, making 41
                        ' calls against the 40 in the other branch.
                        insertPayrollReportCodeCom("")
                        insertPayrollReportCodeCom("Column1")
                        insertPayrollReportCodeCom("Column2")
                        insertPayrollReportCodeCom("Column3")
                        insertPayrollReportCodeCom("Column4")
                        insertPayrollReportCodeCom("Column5")
                        insertPayrollReportCodeCom("Column6")
                        insertPayrollReportCodeCom("Column7")
                        insertPayrollReportCodeCom("Column8")
                        insertPayrollReportCodeCom("Column9")
                        insertPayrollReportCodeCom("Column10")
                        insertPayrollReportCodeCom("Column11")
                        insertPayrollReportCodeCom("Column12")
                        insertPayrollReportCodeCom("Column13")
                        insertPayrollReportCodeCom("Column14")
                        insertPayrollReportCodeCom("Column15")
                        insertPayrollReportCodeCom("Column16")
                        insertPayrollReportCodeCom("Column17")
                        insertPayrollReportCodeCom("Column18")
                        insertPayrollReportCodeCom("Column19")
                        insertPayrollReportCodeCom("Column20")
                        insertPayrollReportCodeCom("Column21")
                        insertPayrollReportCodeCom("Column22")
                        insertPayrollReportCodeCom("Column23")
                        insertPayrollReportCodeCom("Column24")
                        insertPayrollReportCodeCom("Column25")
                        insertPayrollReportCodeCom("Column26")
                        insertPayrollReportCodeCom("Column27")
                        insertPayrollReportCodeCom("Column28")
                        insertPayrollReportCodeCom("Column29")
                        insertPayrollReportCodeCom("Column30")
                        insertPayrollReportCodeCom("Column31")
                        insertPayrollReportCodeCom("Column32")
                        insertPayrollReportCodeCom("Column33")
                        insertPayrollReportCodeCom("Column34")
                        insertPayrollReportCodeCom("Column35")
                        insertPayrollReportCodeCom("Column36")
                        insertPayrollReportCodeCom("Column37")
                        insertPayrollReportCodeCom("Column38")
                        insertPayrollReportCodeCom("Column39")
                        insertPayrollReportCodeCom("Column40")

                    End If
                Else
                    ' The other customer code gets exactly forty calls, Column1 to Column40 in
                    ' order, with no empty entry.
                    If ds.Tables("PRM_PayrollReportCodeCom").Rows.Count = 0 Then
                        insertPayrollReportCodeCom("Column1")
                        insertPayrollReportCodeCom("Column2")
                        insertPayrollReportCodeCom("Column3")
                        insertPayrollReportCodeCom("Column4")
                        insertPayrollReportCodeCom("Column5")
                        insertPayrollReportCodeCom("Column6")
                        insertPayrollReportCodeCom("Column7")
                        insertPayrollReportCodeCom("Column8")
                        insertPayrollReportCodeCom("Column9")
                        insertPayrollReportCodeCom("Column10")
                        insertPayrollReportCodeCom("Column11")
                        insertPayrollReportCodeCom("Column12")
                        insertPayrollReportCodeCom("Column13")
                        insertPayrollReportCodeCom("Column14")
                        insertPayrollReportCodeCom("Column15")
                        insertPayrollReportCodeCom("Column16")
                        insertPayrollReportCodeCom("Column17")
                        insertPayrollReportCodeCom("Column18")
                        insertPayrollReportCodeCom("Column19")
                        insertPayrollReportCodeCom("Column20")
                        insertPayrollReportCodeCom("Column21")
                        insertPayrollReportCodeCom("Column22")
                        insertPayrollReportCodeCom("Column23")
                        insertPayrollReportCodeCom("Column24")
                        insertPayrollReportCodeCom("Column25")
                        insertPayrollReportCodeCom("Column26")
                        insertPayrollReportCodeCom("Column27")
                        insertPayrollReportCodeCom("Column28")
                        insertPayrollReportCodeCom("Column29")
                        insertPayrollReportCodeCom("Column30")
                        insertPayrollReportCodeCom("Column31")
                        insertPayrollReportCodeCom("Column32")
                        insertPayrollReportCodeCom("Column33")
                        insertPayrollReportCodeCom("Column34")
                        insertPayrollReportCodeCom("Column35")
                        insertPayrollReportCodeCom("Column36")
                        insertPayrollReportCodeCom("Column37")
                        insertPayrollReportCodeCom("Column38")
                        insertPayrollReportCodeCom("Column39")
                        insertPayrollReportCodeCom("Column40")

                    End If
                End If


            End If
        End If
    End Sub


    Private Sub Update317()
        If ckLase_UpdateinDataBase <= 317 Then
            ' Runs only for the three listed customer codes, compared case-insensitively.
            ' Databases for any other code never receive these columns.
            If ChkCust = "POS" Or ChkCust = "Workplaze" Or ChkCust = "outsource" Then
                ' Adds nine nullable columns, each ending in _P, in a single ALTER. Because it is
                ' one statement, either all nine columns are added or none.
                sqlStr = " ALTER TABLE PRT_Payment  " & _
                          "  ADD  [BankNameCode_P] [varchar](10) NULL,[BankName_P] [varchar](10) NULL, [AccountNO_P] [varchar](20) NULL,[RateSSFEmp_P] [float] NULL,[RateSSFCom_P] [float] NULL,[BaseAmountFix_P] [float] NULL,[RatePFEmp_P] [float] NULL,[RatePFCom_P] [float] NULL,[PayTypeID_P] [varchar](1) NULL"
                cmdExecute(sqlStr)

                ' The day, hour and minute counts are int, while each OTnB column is float(53),
                ' which is double precision. There are six overtime groups, OT1 to OT6, each with
                ' H, M and B parts.
                sqlStr = " ALTER TABLE tmpSumYTD" & _
                              " ADD  WorkD int NULL,WorkH int NULL,WorkM int NULL,WorkHoliday int NULL,HolidayPay int NULL,HolidayNoPay int NULL,AbsentD int NULL,AbsentH int NULL,AbsentM int NULL,WorkDec int NULL,LeaveDD int NULL,LeaveDH int NULL,LeaveDM int NULL,LeaveID int NULL,LeaveIH int NULL,LeaveIM int NULL,EarlyH int NULL,EarlyM int NULL,LateH int NULL,LateM int NULL,OT1H int NULL,OT1M int NULL,OT1B float(53) NULL,OT2H int NULL,OT2M int NULL,OT2B float(53) NULL,OT3H int NULL,OT3M int NULL,OT3B float(53) NULL,OT4H int NULL,OT4M int NULL,OT4B float(53) NULL,OT5H int NULL,OT5M int NULL,OT5B float(53) NULL,OT6H int NULL,OT6M int NULL,OT6B float(53) NULL "
                cmdExecute(sqlStr)

            End If
        End If
    End Sub

    Private Sub Update316()
        If ckLase_UpdateinDataBase <= 316 Then
            ' PercentAcc_ID is an identity key, so Personid may repeat and one person can have
            ' several account rows, each with its own PercentAcc value. Nothing here constrains
            ' how those values add up for one person.
            sqlStr = " CREATE TABLE [PRM_Percent_Acc](" & _
                    "[PercentAcc_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," & _
                    "[Personid] [numeric](18, 0) NOT NULL," & _
                    "[AccountNo] [varchar](20) NOT NULL," & _
                    "[BankNameID] [numeric](5, 0) NOT NULL," & _
                    "[PercentAcc] [float] NOT NULL," & _
                    "[CompanyID] [numeric](18, 0) NOT NULL," & _
                    "[BankNameCode] [varchar](10) NULL," & _
                    " CONSTRAINT [PK_PRM_Percent_Acc1] PRIMARY KEY CLUSTERED " & _
                    "(" & _
                    "[PercentAcc_ID] ASC" & _
                    ") ON [PRIMARY]" & _
                    ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update315()
        If ckLase_UpdateinDataBase <= 315 Then
            ' Redefines CalAmout as a nullable float. Values already stored in the column are
            ' converted in place.
            sqlStr = " ALTER TABLE PRT_CalPercentAllowance" & _
                      " Alter Column  CalAmout float  NULL"
            cmdExecute(sqlStr)

            ' Widens CostCode to 200 characters. Existing values fit unchanged because the column
            ' only grows.
            sqlStr = " ALTER TABLE tmpExcelNippo" & _
                      " Alter Column  CostCode varchar(200)"
            cmdExecute(sqlStr)

            ' DivCode is created at varchar(20) by Update306 and widened here to 200. Update306
            ' must therefore have run first, or the ALTER COLUMN finds no such column.
            sqlStr = " ALTER TABLE tmpExcelNippo" & _
                     " Alter Column  DivCode varchar(200) "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update314()
        If ckLase_UpdateinDataBase <= 314 Then
            ' Adds BankNameID2 as nullable numeric(18, 0), so existing PRT_DataPay rows hold NULL
            ' in it.
            sqlStr = " ALTER TABLE PRT_DataPay  " & _
                         "  ADD  BankNameID2 numeric (18, 0) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update313()
        If ckLase_UpdateinDataBase <= 313 Then
            ' Both customer codes seed the same ProCode 'RPTALLCOM' and the same ProName_E. Only
            ' the Thai ProName text differs between the two branches.
            If ChkCust = "mittraphap" Or ChkCust = "foodproject" Then

                ' ckMenu may hold rows from another lookup, or may not exist yet. Clearing it
                ' inside an empty Try covers both cases before GetDataset reloads it with the
                ' RPTALLCOM lookup.
                Try
                    ds.Tables("ckMenu").Rows.Clear()
                Catch ex As Exception

                End Try
                sqlStr = "SELECT * From  ADM_Program  Where ProCode= 'RPTALLCOM' "
                da.GetDataset(ds, sqlStr, "ckMenu")
                If ds.Tables("ckMenu").Rows.Count = 0 And ChkCust = "foodproject" Then
                    ' VB's And evaluates both sides, and it is not short-circuited. The ElseIf below
                    ' therefore inserts only for mittraphap, and only when RPTALLCOM is not yet
                    ' present.
                    Try
                        sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) " & _
                        "values('RPTALLCOM','(Payroll Module) รายงานการนำส่งเงินหน่วยงานภายนอกของทุกบริษัทในเครือ','Payroll Report for Affiliated Company')   "
                        ' cExecute is driven in a fixed order: set its sqlStr, open the
                        ' connection, start a transaction, execute, then commit. Any exception
                        ' jumps to the empty Catch, so a failed insert is not reported and the
                        ' update run carries on.
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception

                    End Try

                ElseIf ds.Tables("ckMenu").Rows.Count = 0 Then
                    Try
                        ' Identical to the branch above apart from the Thai ProName text. It
                        ' follows the same connect, transaction, execute and commit sequence.
                        sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) " & _
                       "values('RPTALLCOM','(Payroll Module) รายงานสรุปการจ่ายเงินเดือนจากข้อมูลของทุกบริษัทในเครือ','Payroll Report for Affiliated Company')   "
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
    Private Sub Update312()
        If ckLase_UpdateinDataBase <= 312 Then
            ' Runs only for one customer code and seeds a single EditBank program row.
            If ChkCust = "henglising" Then
                Try
                    ' ckMenu may still hold the RPTALLCOM row that Update313 loaded. Clearing it
                    ' first stops that row from counting as an EditBank match.
                    ds.Tables("ckMenu").Rows.Clear()
                Catch ex As Exception

                End Try
                sqlStr = "SELECT * From  ADM_Program  Where ProCode= 'EditBank' "
                da.GetDataset(ds, sqlStr, "ckMenu")
                ' Inserts only when no ADM_Program row has ProCode 'EditBank', so repeating the
                ' step does not add a second row.
                If ds.Tables("ckMenu").Rows.Count = 0 Then
                    Try
                        sqlStr = " insert into  ADM_Program(ProCode,ProName,ProName_E) " & _
                      "values('EditBank','(Payroll & Personnel Module) ไม่สามารถแก้ไขข้อมูลธนาคารและเลขที่บัญชีในระบบ','Unable to edit bank information and account numbers in the system')   "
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

    Private Sub Update311()
        If ckLase_UpdateinDataBase <= 311 Then
            If ChkCust = "POS" Or ChkCust = "Workplaze" Or ChkCust = "outsource" Then
                ' Adds mccBankNameID to PR_configcompany for the same three customer codes as
                ' Update317. Other databases never get this column.
                sqlStr = " ALTER TABLE PR_configcompany " & _
                         "   ADD  mccBankNameID numeric (18, 0) NULL "
                cmdExecute(sqlStr)
            End If
        End If
    End Sub

    Private Sub Update310()
        If ckLase_UpdateinDataBase <= 310 Then
            ' Adds MaritalStatus as numeric, plus FatherIden and MatherIden as 20-character text,
            ' in one ALTER. All three are nullable, so existing PRT_TmpTax rows get NULL.
            sqlStr = " ALTER TABLE PRT_TmpTax  " & _
                        "  ADD  MaritalStatus numeric (18, 0) NULL, FatherIden varchar(20) NULL, MatherIden varchar(20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update309()
        If ckLase_UpdateinDataBase <= 309 Then
            ' ShareDateE is smalldatetime, which keeps minutes but not seconds and has a narrower
            ' date range than datetime.
            sqlStr = " ALTER TABLE PRT_DataPay   " & _
                         "  ADD  ShareDateE smalldatetime NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update308()
        If ckLase_UpdateinDataBase <= 308 Then
            ' Creates three tables in one step. This first one holds one row per person per
            ' PayYear, with base salary, SavingRate, SavingMax, a resulting amount, and
            ' calculation and save timestamps.
            sqlStr = " CREATE TABLE [PRT_SavingYearCom_Inter](" & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[PayYear] [varchar](4) NOT NULL," & _
                     "[Salary_Base] [float] NULL," & _
                     "[SavingRate] [float] NULL," & _
                     "[SavingMax] [float] NULL," & _
                     "[Salary_Amount] [float] NULL," & _
                     "[Date_Cal] [datetime] NULL," & _
                     "[Date_Save] [datetime] NULL," & _
                     "[usersave] [varchar](100) NULL," & _
                     " CONSTRAINT [PK_PRT_SavingYearCom_Inter] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[PersonID] ASC," & _
                     "[PayYear] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)


            ' The key is PersonID alone, so this table holds at most one row per person even
            ' though it carries PayYear, PayMonth and PayPeriod. A later period for the same
            ' person has to update that row, because inserting a second one violates the key.
            sqlStr = " CREATE TABLE [PRT_SavingPay_Inter](" & _
                     "[PersonID] [numeric](30, 0) NOT NULL," & _
                     "[StratdateRe] [date] NULL," & _
                     "[EnddateRe] [date] NULL," & _
                     "[PayYear] [varchar](4) NULL," & _
                     "[PayMonth] [varchar](2) NULL," & _
                     "[PayPeriod] [varchar](2) NULL," & _
                     "[Amount_Pay] [float] NULL," & _
                     "[Amount_Year] [numeric](18, 0) NULL," & _
                     "[Amount_Percent] [float] NULL," & _
                     "[IncomeAuto] [varchar](5) NULL," & _
                     "[CompanyID] [numeric](18, 0) NULL," & _
                     "[Date_Save] [datetime] NULL," & _
                     "[usersave] [varchar](100) NULL," & _
                     "[Amount_ALL] [float] NULL," & _
                     " CONSTRAINT [PK_PRT_SavingPay_Inter] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[PersonID] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' One row per company, since ID_Company is the key. Each row holds SavingRate,
            ' SavingMax, two one-character options FType and FDate, and ten numbered PAgeSaving
            ' and PFFSaving pairs.
            sqlStr = " CREATE TABLE [PRM_ConfigSaving_Inter](" & _
                     "[ID_Company] [numeric](30, 0) NOT NULL," & _
                     "[SavingRate] [float] NULL," & _
                     "[SavingMax] [float] NULL," & _
                     "[FType] [varchar](1) NULL," & _
                     "[FDate] [varchar](1) NULL," & _
                     "[PAgeSaving1] [float] NULL," & _
                     "[PFFSaving1] [float] NULL," & _
                     "[PAgeSaving2] [float] NULL," & _
                     "[PFFSaving2] [float] NULL," & _
                     "[PAgeSaving3] [float] NULL," & _
                     "[PFFSaving3] [float] NULL," & _
                     "[PAgeSaving4] [float] NULL," & _
                     "[PFFSaving4] [float] NULL," & _
                     "[PAgeSaving5] [float] NULL," & _
                     "[PFFSaving5] [float] NULL," & _
                     "[PAgeSaving6] [float] NULL," & _
                     "[PFFSaving6] [float] NULL," & _
                     "[PAgeSaving7] [float] NULL," & _
                     "[PFFSaving7] [float] NULL," & _
                     "[PAgeSaving8] [float] NULL," & _
                     "[PFFSaving8] [float] NULL," & _
                     "[PAgeSaving9] [float] NULL," & _
                     "[PFFSaving9] [float] NULL," & _
                     "[PAgeSaving10] [float] NULL," & _
                     "[PFFSaving10] [float] NULL," & _
                     "  CONSTRAINT [PK_PRM_ConfigSaving_Inter] PRIMARY KEY CLUSTERED " & _
                     "(" & _
                     "[ID_Company] ASC" & _
                     ") ON [PRIMARY]" & _
                     ") ON [PRIMARY] "
            cmdExecute(sqlStr)

        End If
    End Sub

    Private Sub Update307()
        If ckLase_UpdateinDataBase <= 307 Then
            ' Runs only for one customer code. It adds BankSWIFTCode and then fills it per
            ' BankNameCode.
            If ChkCust = "zapper" Then
                ' The column is added in its own statement before the updates run, so it already
                ' exists when each following UPDATE refers to it.
                sqlStr = " ALTER TABLE PRM_BankName ADD  BankSWIFTCode varchar(20) NULL "
                cmdExecute(sqlStr)

                ' Each UPDATE matches rows on the text BankNameCode. Codes with no UPDATE below
                ' keep a NULL BankSWIFTCode, and a code with no matching row updates nothing.
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'BKKBTHBK' where BankNameCode ='002' "
                cmdExecute(sqlStr)

                sqlStr = " update PRM_BankName set BankSWIFTCode = 'HSBCLKLX' where BankNameCode ='031' "
                cmdExecute(sqlStr)


                sqlStr = " update PRM_BankName set BankSWIFTCode = 'KASITHBK' where BankNameCode ='004' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'KRTHTHBK' where BankNameCode ='006' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'SCBLTHBX' where BankNameCode ='007' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'TMBKTHBK' where BankNameCode ='011' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'SICOTHBK' where BankNameCode ='014' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'CITITHBX' where BankNameCode ='017' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'UOVBTHBK' where BankNameCode ='019' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'SCBLTHBX' where BankNameCode ='020' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'UBOBTHBK' where BankNameCode ='022' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'UOVBTHBK' where BankNameCode ='024' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'AYUDTHBK' where BankNameCode ='025' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'GSBATHBK' where BankNameCode ='030' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'HSBCLKLX' where BankNameCode ='031' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'THBKTHBK' where BankNameCode ='065' "
                cmdExecute(sqlStr)
                sqlStr = " update PRM_BankName set BankSWIFTCode = 'KIFITHB1' where BankNameCode ='069' "
                cmdExecute(sqlStr)

            End If

        End If
    End Sub

    Private Sub Update306()
        If ckLase_UpdateinDataBase <= 306 Then
            ' Adds DivID as NOT NULL with no default, together with a nullable DivCode of 20
            ' characters. Update315 later widens DivCode to 200.
            sqlStr = " ALTER TABLE tmpExcelNippo ADD  DivID numeric(18, 0) NOT NULL, DivCode varchar(20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

End Module
