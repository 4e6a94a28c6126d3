' Brings an existing payroll database schema forward through numbered steps from 176 to 210. Each
' step is a private routine that runs only when ckLase_UpdateinDataBase is at or below its own
' number. A step builds its SQL text in the shared module field sqlStr, or in sql for lookups, and
' passes it to cmdExecute or da.GetDataset, so each step overwrites the text left by the one
' before. Some steps rely on earlier ones: a column added in step N has its NULLs filled in step
' N+1, so the two must run in ascending order. For example, with the stored value at 206, steps
' 176 to 205 are skipped and 206 through 210 run.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Module UpdateDatabaseModul


    ''' <summary>
    ''' Gives every PR_ConfigPayroll row that has no ChkOTR value the flag 'N'. It relies on the
    ''' column that Update209 adds, so it must run after that step, or the statement names a column
    ''' that does not exist.
    ''' </summary>
    Private Sub Update210()
        'Update 210
        If ckLase_UpdateinDataBase <= 210 Then

            ' The IS NULL filter leaves rows that already hold a value untouched, so running the
            ' statement twice changes nothing more.
            sqlStr = "update  PR_ConfigPayroll set ChkOTR = 'N' where ChkOTR is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds the nullable two-character ChkOTR column. Existing rows get NULL here and receive 'N'
    ''' only in Update210. Against a table that already has the column the ALTER fails, so the
    ''' version gate is what keeps the step from running again.
    ''' </summary>
    Private Sub Update209()
        'Update 209
        If ckLase_UpdateinDataBase <= 209 Then

            sqlStr = " ALTER TABLE PR_ConfigPayroll ADD  ChkOTR varchar(2) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update208()
        'Update 208
        If ckLase_UpdateinDataBase <= 208 Then
            ' A lookup table keyed by a server-generated identity, holding a code and two name
            ' columns.
            sqlStr = "  CREATE TABLE [PRM_PFRenvenex](" _
                & "[PFRenvenex_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                & "	[PFRenvenex_Code] [varchar](50) NULL," _
                & "	[PFRenvenex_NameT] [varchar](100) NULL," _
                & "[PFRenvenex_NameE] [varchar](100) NULL, CONSTRAINT [PK_PRM_PFRenvenex]  PRIMARY KEY CLUSTERED " _
                & "([PFRenvenex_ID] ASC)" _
                & "ON [PRIMARY]" _
                & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' Each PRT_PFRenvenexM row holds one required PersonID and up to ten nullable slots.
            ' Each slot is a numeric ID with a float in the matching _P column. The slots are
            ' fixed columns, not child rows, so an eleventh entry would need another ALTER. No
            ' foreign key is declared, so the database does not tie slot IDs to PRM_PFRenvenex
            ' rows.
            sqlStr = "  CREATE TABLE [PRT_PFRenvenexM](" _
               & "[PFRenvenexM_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
               & "[PersonID] [numeric](18, 0) NOT NULL," _
               & "[PFRenvenex1_ID] [numeric](18, 0) NULL,[PFRenvenex1_P] [float] NULL," _
                & "[PFRenvenex2_ID] [numeric](18, 0) NULL,[PFRenvenex2_P] [float] NULL," _
                & "[PFRenvenex3_ID] [numeric](18, 0) NULL,[PFRenvenex3_P] [float] NULL," _
                & "[PFRenvenex4_ID] [numeric](18, 0) NULL,[PFRenvenex4_P] [float] NULL," _
                & "[PFRenvenex5_ID] [numeric](18, 0) NULL,[PFRenvenex5_P] [float] NULL," _
                & "[PFRenvenex6_ID] [numeric](18, 0) NULL,[PFRenvenex6_P] [float] NULL," _
                & "[PFRenvenex7_ID] [numeric](18, 0) NULL,[PFRenvenex7_P] [float] NULL," _
                & "[PFRenvenex8_ID] [numeric](18, 0) NULL,[PFRenvenex8_P] [float] NULL," _
                & "[PFRenvenex9_ID] [numeric](18, 0) NULL,[PFRenvenex9_P] [float] NULL," _
                & "[PFRenvenex10_ID] [numeric](18, 0) NULL,[PFRenvenex10_P] [float] NULL," _
                & " CONSTRAINT [PK_PRT_PFRenvenexM]  PRIMARY KEY CLUSTERED " _
                & "([PFRenvenexM_ID] ASC)" _
                & "ON [PRIMARY]" _
                & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' Same ten pairs as PRT_PFRenvenexM, plus year, month and period kept as strings of at
            ' most 4, 2 and 2 characters.
            sqlStr = "  CREATE TABLE [PRT_PFRenvenexP](" _
              & "[PFRenvenexP_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
              & "[PersonID] [numeric](18, 0) NOT NULL," _
              & "[PFRenvenex_Year] [varchar](4) NOT NULL,[PFRenvenex_Month] [varchar](2) NOT NULL,[PFRenvenex_Period] [varchar](2) NOT NULL," _
                & "[PFRenvenex1_ID] [numeric](18, 0) NULL,[PFRenvenex1_P] [float] NULL," _
                & "[PFRenvenex2_ID] [numeric](18, 0) NULL,[PFRenvenex2_P] [float] NULL," _
                & "[PFRenvenex3_ID] [numeric](18, 0) NULL,[PFRenvenex3_P] [float] NULL," _
                & "[PFRenvenex4_ID] [numeric](18, 0) NULL,[PFRenvenex4_P] [float] NULL," _
                & "[PFRenvenex5_ID] [numeric](18, 0) NULL,[PFRenvenex5_P] [float] NULL," _
                & "[PFRenvenex6_ID] [numeric](18, 0) NULL,[PFRenvenex6_P] [float] NULL," _
                & "[PFRenvenex7_ID] [numeric](18, 0) NULL,[PFRenvenex7_P] [float] NULL," _
                & "[PFRenvenex8_ID] [numeric](18, 0) NULL,[PFRenvenex8_P] [float] NULL," _
                & "[PFRenvenex9_ID] [numeric](18, 0) NULL,[PFRenvenex9_P] [float] NULL," _
                & "[PFRenvenex10_ID] [numeric](18, 0) NULL,[PFRenvenex10_P] [float] NULL," _
                & " CONSTRAINT [PK_PRT_PFRenvenexP]  PRIMARY KEY CLUSTERED " _
                & "([PFRenvenexP_ID] ASC)" _
                & "ON [PRIMARY]" _
                & ") ON [PRIMARY] "
            ' The only key on PRT_PFRenvenexP is the identity, so the database itself allows two
            ' rows with the same person, year, month and period.
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds a nullable exchange-rate column to PNM_Currency. Existing currencies get NULL until a
    ''' rate is stored.
    ''' </summary>
    Private Sub Update207()

        'Update 207
        If ckLase_UpdateinDataBase <= 207 Then
            ' In SQL Server, float(53) is the double-precision form, the same as a plain float.
            sqlStr = " ALTER TABLE PNM_Currency ADD CurrencyRate float(53) NULL "

            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update206()
        'Update 206
        If ckLase_UpdateinDataBase <= 206 Then
            ' nvarchar holds Unicode text, unlike the varchar columns most other steps use.
            sqlStr = " ALTER TABLE PRM_DetailPaymentSeltalix ADD CC_SeparationCode nvarchar(50) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update205()
        'Update 205
        If ckLase_UpdateinDataBase <= 205 Then
            ' Back-fills 0 for the three columns that Update204 added, so this step must follow
            ' that one. Only PRT_DataPay is filled; in PRT_TmpTax and PRT_TmpTax91 the same
            ' columns keep NULL on existing rows.
            sqlStr = " update PRT_DataPay set Festival_1 = 0 where Festival_1 is null"
            cmdExecute(sqlStr)
            sqlStr = " update PRT_DataPay set Festival_2 = 0 where Festival_2 is null"
            cmdExecute(sqlStr)
            sqlStr = " update PRT_DataPay set Shopping = 0 where Shopping is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update204()
        'Update 204
        If ckLase_UpdateinDataBase <= 204 Then
            ' Each statement adds one column to one table. Three column names over three tables
            ' give nine ALTERs.
            sqlStr = " ALTER TABLE PRT_DataPay ADD Festival_1 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Festival_1 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Festival_1 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_DataPay ADD Festival_2 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Festival_2 float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Festival_2 float(53) NULL "
            cmdExecute(sqlStr)

            ' Shopping follows the same pattern and has no default, so existing rows hold NULL
            ' until Update205 runs.
            sqlStr = " ALTER TABLE PRT_DataPay ADD Shopping float(53) NULL"
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Shopping float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Shopping float(53) NULL "
            cmdExecute(sqlStr)


        End If
    End Sub

    Private Sub Update203()
        'Update 203
        If ckLase_UpdateinDataBase <= 203 Then
            ' Sets both ChkTaxpwcIAS and MonthTax to 0 where they are NULL. MonthTax comes from
            ' Update202, so this step depends on that one having run first.
            sqlStr = "   update  PRT_DataPay set ChkTaxpwcIAS = 0  where ChkTaxpwcIAS is null"
            cmdExecute(sqlStr)
            sqlStr = "   update  PRT_DataPay set MonthTax = 0  where MonthTax is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update202()
        'Update 202
        If ckLase_UpdateinDataBase <= 202 Then

            ' Unlike the Festival columns, MonthTax is added to PRT_DataPay only.
            sqlStr = " ALTER TABLE PRT_DataPay ADD MonthTax float(53) NULL  "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update201()
        'Update 201
        If ckLase_UpdateinDataBase <= 201 Then
            ' Fills the Festival column from Update200 with 0, on PRT_DataPay rows only.
            sqlStr = " update PRT_DataPay set Festival = 0 where Festival is null"
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update200()
        'Update 200
        If ckLase_UpdateinDataBase <= 200 Then

            ' Festival goes into all three payroll tables. Only the PRT_DataPay copy is
            ' back-filled later, in Update201.
            sqlStr = " ALTER TABLE PRT_DataPay ADD Festival float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD Festival float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD Festival float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

    Private Sub Update199()
        'Update 199
        If ckLase_UpdateinDataBase <= 199 Then

            ' The key is Account_code alone, so each account code can appear once and maps to at
            ' most one EmpType_ID. That ID may be NULL.
            sqlStr = "  CREATE TABLE [PRM_AccEmpT_Pelbero](" _
                    & "[Account_code] [varchar](50) NOT NULL," _
                    & "[EmpType_ID] [numeric](18, 0) NULL," _
                     & " CONSTRAINT [PK_PRM_AccEmpT_Pelbero] PRIMARY KEY CLUSTERED " _
                    & "([Account_code] ASC)ON [PRIMARY]" _
                    & ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update198()
        'Update 198
        If ckLase_UpdateinDataBase <= 198 Then
            ' Account_3 joins the Account_1 and Account_2 columns that Update196 put on the same
            ' table.
            sqlStr = " ALTER TABLE PRM_DetailPaymentSeltalix ADD  Account_3 nvarchar(50) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update197()
        'Update 197
        If ckLase_UpdateinDataBase <= 197 Then
            ' ID_company is the key and is not an identity, so each company has at most one row,
            ' and the inserting code must supply the company ID itself.
            sqlStr = "  CREATE TABLE [PRM_AccountComFenroro](" _
            & "[ID_company] [numeric](18, 0) NOT NULL," _
            & "[AccountCode] [nvarchar](50) NULL," _
            & "[AccountCodeSpare] [nvarchar](50) NULL, " _
             & " CONSTRAINT [PK_PRM_AccountComFenroro] PRIMARY KEY CLUSTERED  " _
            & "([ID_company] ASC) ON [PRIMARY] " _
            & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update196()
        'Update 196
        If ckLase_UpdateinDataBase <= 196 Then
            ' Both columns are added in one ALTER statement, so either both are created or neither
            ' is.
            sqlStr = " ALTER TABLE PRM_DetailPaymentSeltalix ADD  Account_1 nvarchar(50) NULL, Account_2 nvarchar(50) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update195()
        'Update 195

        If ckLase_UpdateinDataBase <= 195 Then

            ' The identity column has the same name as the table. Company_ID and the three period
            ' fields are required. Period, month and year are strings of at most 2, 2 and 4
            ' characters.
            sqlStr = "  CREATE TABLE [PRT_TmpReport_Lin](" _
            & "[TmpReport_Lin] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
            & "[cmb4ID] [numeric](18, 0) NULL,[cmb4Code] [varchar](20) NULL,[Cmb4NameT] [varchar](100) NULL," _
            & "[cmb2ID] [numeric](18, 0) NULL,[cmb2Code] [varchar](20) NULL,[Cmb2NameT] [varchar](100) NULL," _
            & "[cmb3Code] [varchar](20) NULL,[Cmb3NameT] [varchar](100) NULL," _
            & "[CostCenterCode] [varchar](20) NULL,[TypeProcess] [varchar](1) NULL,[NPerson] [int] NULL,[IncomeAuto] [varchar](500) NULL," _
            & "[Amount] [float] NULL,[Company_ID] [numeric](18, 0) NOT NULL, " _
             & "[PayPeriod] [varchar](2) NOT NULL,[PayMonth] [varchar](2) NOT NULL,[PayYear] [varchar](4) NOT NULL," _
            & " CONSTRAINT [PK_PRT_TmpReport_Lin]  PRIMARY KEY CLUSTERED " _
            & "([TmpReport_Lin] ASC)" _
            & " ON [PRIMARY] " _
            & ") ON [PRIMARY]"
            cmdExecute(sqlStr)

            ' Cmb3Show is added by a separate ALTER right after the table is created, so it comes
            ' last in column order, after PayYear. This matters for SELECT * or an INSERT without
            ' a column list.
            sqlStr = " ALTER TABLE PRT_TmpReport_Lin ADD  Cmb3Show varchar(500) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update194()
        'Update 194
        If ckLase_UpdateinDataBase <= 194 Then

            ' PayComfort is added to the two temporary tax tables only, not to PRT_DataPay.
            sqlStr = " ALTER TABLE PRT_TmpTax ADD  PayComfort float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD  PayComfort float(53) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update193()
        'Update 193
        If ckLase_UpdateinDataBase <= 193 Then
            sqlStr = " ALTER TABLE PR_ConfigCompany ADD  AccountCom2quaranex varchar(20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update192()
        'Update 192
        If ckLase_UpdateinDataBase <= 192 And ChkCust = "fenroro" Then

            sqlStr = "  CREATE TABLE [PRM_MerchantFenroRo](" _
                         & "[MerchantID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                         & "[MerchantCode] [varchar](50) NULL,[MerchantNameT] [varchar](200) NULL," _
                         & "[MerchantNameE] [varchar](200) NULL,[Remark] [varchar](500) NULL," _
                         & "[ID_company] [numeric](18, 0) NULL,"
            ' The first part ends with a comma after ID_company, so the CONSTRAINT clause appended
            ' here continues the same column list.
            sqlStr = sqlStr & " CONSTRAINT [PK_PRM_MerchantFenroRo] PRIMARY KEY CLUSTERED " _
                         & "([MerchantID] ASC)ON [PRIMARY]" _
                         & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' PersonID is the only required data column. The usage date is a date type, while the
            ' usage time is kept as text of up to 50 characters.
            sqlStr = "  CREATE TABLE [PRT_ImportPosnetFenroRo](" _
                       & "[ImportPosnet_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                       & "[ImportPosnet_CardNo] [varchar](50) NULL," _
                       & "[ImportPosnet_UsageAmt] [float] NULL,[ImportPosnet_MerchatID] [numeric](18, 0) NULL," _
                       & "[ImportPosnet_UsageDate] [date] NULL,[ImportPosnet_UsageTime] [varchar](50) NULL," _
                       & "[ImportPosnet_ComName] [varchar](100) NULL,[ImportPosnet_UserName] [varchar](50) NULL," _
                       & "[PersonID] [numeric](18, 0) NOT NULL , "
            sqlStr = sqlStr & "CONSTRAINT [PK_PRT_ImportPosnetFenroRo] PRIMARY KEY CLUSTERED " _
                       & "([ImportPosnet_ID] ASC) ON [PRIMARY]" _
                       & ") ON [PRIMARY] "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update191()
        'Update 191
        If ckLase_UpdateinDataBase <= 191 Then
            ' Fills the FirstHomeNew column from Update190 with 0, on PRT_DataPay only.
            sqlStr = " update PRT_DataPay set FirstHomeNew = 0 where FirstHomeNew is null"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update190()
        'Update 190
        If ckLase_UpdateinDataBase <= 190 Then
            ' The new column is nullable with no default, so every existing row starts at NULL.
            sqlStr = " ALTER TABLE PRT_DataPay ADD FirstHomeNew float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax ADD FirstHomeNew float(53) NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_TmpTax91 ADD FirstHomeNew float(53) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update189()
        'Update 189
        If ckLase_UpdateinDataBase <= 189 Then

            ' Rewrites the same two ADM_Excel rows that Update188 set, matched by their Thai
            ' caption in Columns_T. When both steps run in order, the final mapping is FatherIden
            ' and MotherIden. If no caption matches, the UPDATE affects no rows.
            sqlStr = " update ADM_Excel set  Columns_Excel = 'PNT_Person.FatherIden' where Columns_T = 'เลขที่บัตรประชาชน(บิดา)'"
            cmdExecute(sqlStr)
            sqlStr = " update ADM_Excel set  Columns_Excel = 'PNT_Person.MotherIden' where Columns_T = 'เลขที่บัตรประชาชน(มารดา)'"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update188()
        'Update 188
        If ckLase_UpdateinDataBase <= 188 Then

            ' The values set here are replaced by Update189 whenever that step also runs.
            sqlStr = " update ADM_Excel set  Columns_Excel = 'PNT_Person.FatherID' where Columns_T = 'เลขที่บัตรประชาชน(บิดา)'"
            cmdExecute(sqlStr)
            sqlStr = " update ADM_Excel set  Columns_Excel = 'PNT_Person.MotherID' where Columns_T = 'เลขที่บัตรประชาชน(มารดา)'"
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update187()
        'Update 187
        If ckLase_UpdateinDataBase <= 187 Then

            ' Adds two bank code columns to PR_ConfigCompany in a single ALTER.
            sqlStr = " ALTER TABLE PR_ConfigCompany ADD  ComcodeBank varchar(20) NULL, ProductcodeBank varchar(20) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update186()
        'Update 186
        If ckLase_UpdateinDataBase <= 186 Then

            ' PersonID is an identity in this table, so the server assigns it. A row cannot carry
            ' an existing person's ID unless IDENTITY_INSERT is turned on.
            sqlStr = "  CREATE TABLE [PNT_PersonFujiBank](" _
                    & "[PersonID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                    & "[PersonCode] [varchar](50) NULL," _
                    & "[InitialID] [numeric](18, 0) NULL," _
                    & "[FnameT] [varchar](50) NULL," _
                    & "[LnameT] [varchar](50) NULL,"
            ' The concatenation continues the column list. The text before it ends with a comma
            ' after LnameT.
            sqlStr = sqlStr & "[FnameE] [varchar](50) NULL," _
                    & "[LnameE] [varchar](50) NULL," _
                    & "[Account] [varchar](50) NULL," _
                    & "[Branch] [varchar](50) NULL," _
                    & " CONSTRAINT [PK_PNT_PersonFujiBank]  PRIMARY KEY CLUSTERED " _
                    & "([PersonID] ASC)" _
                    & " ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)



        End If
    End Sub

    Private Sub Update185()
        'Update 185
        If ckLase_UpdateinDataBase <= 185 And ChkCust = "dorvovel" Then
            ' Looks up one menu entry by program and code. Any matching row means the entry
            ' already exists.
            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '083' "
            Try
                ' Clears the cached rows so that the count below reflects only this query. If ds
                ' holds no ADM_Menu table yet, Tables returns Nothing and Clear throws. The empty
                ' Catch lets GetDataset create the table instead.
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            ' Inserting only when the lookup returned no rows means a rerun adds no duplicate menu
            ' entry. The last argument, 83, matches the numeric form of the code "083".
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                Call insertMenuCyber("PR", "083", "ตรวจสอบพนักงานสำหรับบัญชี", "Check Employee For Audit", "378", 83)
            End If
        End If
    End Sub
    Private Sub Update184()
        'Update 184
        If ckLase_UpdateinDataBase <= 184 And Ck_TypeProgram_Eco = 1 Then
            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '082' "
            Try
                ' As in Update185, the clear may throw when the table is not cached yet, and that
                ' case is ignored.
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            ' The insert happens only when no PR menu with code 082 exists, so an earlier manual
            ' entry is kept.
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                Call insertMenuCyber("PR", "082", "โอนข้อมูล WebSlip", "Tranfer Data to WebSlip", "368", 82)
            End If
        End If
    End Sub
    Private Sub Update183()
        'Update 183
        If ckLase_UpdateinDataBase <= 183 Then
            ' The key is PersonID together with YYear, so each person has one row per year. A
            ' second row for the same pair is rejected.
            sqlStr = "  CREATE TABLE [PRT_TmpReturns](" _
                    & "[PersonID] [numeric](18, 0) NOT NULL," _
                    & "[YYear] [varchar](4) NOT NULL," _
                    & "[CurrentAge] [numeric](18, 0) NULL," _
                    & "[RetireAge] [numeric](18, 0) NULL,"
            sqlStr = sqlStr & "[WorkAge] [numeric](18, 0) NULL," _
                    & "[StoRAge] [numeric](18, 0) NULL,[SalaryYear] [float] NULL,[MonthNo] [numeric](18, 0) NULL," _
                    & "[RetireMoney] [float] NULL,[OverRate] [float] NULL,[PopRate] [float] NULL,[OverRate1] [float] NULL,"
            ' The last column piece ends with a comma so that the CONSTRAINT clause can follow.
            sqlStr = sqlStr & "	[DeductOverrate] [float] NULL," _
                    & "[CurrentService] [float] NULL," _
                    & " CONSTRAINT [PK_PRT_TmpReturns]  PRIMARY KEY CLUSTERED " _
                    & "([PersonID] ASC,[YYear] ASC)" _
                    & " ON [PRIMARY] " _
                    & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update182()
        'Update 182
        If ckLase_UpdateinDataBase <= 182 Then

            ' Gives every row a value first, so that rows not reached by the join below end as 0
            ' rather than NULL.
            sqlStr = "  UPDATE PNT_PersonOther set chkEditSalary_tanafood = 0 WHERE chkEditSalary_tanafood IS NULL "
            cmdExecute(sqlStr)

            ' Sets the flag to 1 for rows whose PNT_Person has a Salary above 0, overwriting the
            ' earlier value. Example: rows with salaries 5000, 0 and NULL end as 1, 0 and 0 if
            ' they started NULL. Rows without a matching person keep their value.
            sqlStr = " UPDATE PNT_PersonOther set PNT_PersonOther.chkEditSalary_tanafood = 1 FROM  PNT_PersonOther inner join PNT_Person on PNT_Person.PersonID = PNT_PersonOther.PersonID Where PNT_Person.Salary > 0 "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update181()
        'Update 181
        If ckLase_UpdateinDataBase <= 181 Then

            ' A nullable bit column. Update182 fills it in right after this step.
            sqlStr = " ALTER TABLE PNT_PersonOther ADD  chkEditSalary_tanafood bit NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update180()
        'Update 180
        If ckLase_UpdateinDataBase <= 180 Then
            ' Only the "prilato" customer gets these columns. For others the step does nothing
            ' even when the version gate passes.
            If ChkCust = "prilato" Then

                ' One ALTER adds four columns for each report column from 79 to 97: 19 times 4
                ' gives 76 columns. Every piece but the last ends with a comma, so the
                ' concatenation forms one list. A new piece must keep that pattern. As a single
                ' statement, it fails as a whole if any name already exists.
                sqlStr = " ALTER TABLE PRT_ConfigPayrollReport ADD Column79NameT varchar(50) NULL,Column79NameE varchar(50) NULL,Column79Field varchar(500) NULL,Column79FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column80NameT varchar(50) NULL,Column80NameE varchar(50) NULL,Column80Field varchar(500) NULL,Column80FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column81NameT varchar(50) NULL,Column81NameE varchar(50) NULL,Column81Field varchar(500) NULL, Column81FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column82NameT varchar(50) NULL,Column82NameE varchar(50) NULL,Column82Field varchar(500) NULL,Column82FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column83NameT varchar(50) NULL,Column83NameE varchar(50) NULL,Column83Field varchar(500) NULL,Column83FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column84NameT varchar(50) NULL,Column84NameE varchar(50) NULL,Column84Field varchar(500) NULL,Column84FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column85NameT varchar(50) NULL, Column85NameE varchar(50) NULL,Column85Field varchar(500) NULL,Column85FieldE varchar(500) NULL,Column86NameT varchar(50) NULL,"
                sqlStr = sqlStr & "Column86NameE varchar(50) NULL,Column86Field varchar(500) NULL,Column86FieldE varchar(500) NULL,Column87NameT varchar(50) NULL,Column87NameE varchar(50) NULL,"
                sqlStr = sqlStr & "Column87Field varchar(500) NULL,Column87FieldE varchar(500) NULL,Column88NameT varchar(50) NULL,Column88NameE varchar(50) NULL, "
                sqlStr = sqlStr & "Column88Field varchar(500) NULL,Column88FieldE varchar(500) NULL,Column89NameT varchar(50) NULL,Column89NameE varchar(50) NULL,"
                sqlStr = sqlStr & "Column89Field varchar(500) NULL,Column89FieldE varchar(500) NULL,Column90NameT varchar(50) NULL,Column90NameE varchar(50) NULL,"
                sqlStr = sqlStr & "Column90Field varchar(500) NULL,Column90FieldE varchar(500) NULL,Column91NameT varchar(50) NULL,Column91NameE varchar(50) NULL,Column91Field varchar(500) NULL, "
                sqlStr = sqlStr & "Column91FieldE varchar(500) NULL,Column92NameT varchar(50) NULL,Column92NameE varchar(50) NULL,Column92Field varchar(500) NULL,Column92FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column93NameT varchar(50) NULL,Column93NameE varchar(50) NULL,Column93Field varchar(500) NULL,Column93FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column94NameT varchar(50) NULL,Column94NameE varchar(50) NULL,Column94Field varchar(500) NULL,Column94FieldE varchar(500) NULL, "
                sqlStr = sqlStr & "Column95NameT varchar(50) NULL,Column95NameE varchar(50) NULL,Column95Field varchar(500) NULL,Column95FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column96NameT varchar(50) NULL,Column96NameE varchar(50) NULL,Column96Field varchar(500) NULL,Column96FieldE varchar(500) NULL,"
                sqlStr = sqlStr & "Column97NameT varchar(50) NULL,Column97NameE varchar(50) NULL,Column97Field varchar(500) NULL,Column97FieldE varchar(500) NULL "
                ' The whole column list goes to the server in this one call.
                cmdExecute(sqlStr)
            End If
        End If
    End Sub
    Private Sub Update179()
        'Update 179
        If ckLase_UpdateinDataBase <= 179 Then

            ' Decript_ChangeSalary keys each row by an identity. The date, PersonID, SalaryID,
            ' UserName, ComName and NoEn are required, while the old and new float values may be
            ' NULL.
            sqlStr = "  CREATE TABLE [Decript_ChangeSalary](" _
                  & "[ChangeSalaryDecript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                  & "[DateDecript] [datetime] NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[SalaryID] [numeric](18, 0) NOT NULL,"

            sqlStr = sqlStr & "[OldSalaryDecript] [float] NULL,[NewSalaryDecript] [float] NULL,[UserName] [varchar](50) NOT NULL,[ComName] [varchar](50) NOT NULL,[NoEn] [numeric](18, 0) NOT NULL,"


            ' No sort order is given for the key column, so SQL Server uses ascending, the same as
            ' the other tables.
            sqlStr = sqlStr & "	 CONSTRAINT [PK_Decript_ChangeSalary] PRIMARY KEY CLUSTERED " _
                  & "([ChangeSalaryDecript_ID] " _
                  & "	)  ON [PRIMARY] " _
                  & ") ON [PRIMARY]  "
            cmdExecute(sqlStr)

            ' Decript_Payment requires the pay period, month and year as strings of 2, 2 and 4
            ' characters, plus an IncomeAuto code of up to 5 characters.
            sqlStr = "  CREATE TABLE  [Decript_Payment](" _
                 & "[PaymentDecript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                 & "[DateDecript] [datetime] NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[PayPeriod] [varchar](2) NOT NULL,[PayMonth] [varchar](2) NOT NULL,"
            sqlStr = sqlStr & "[PayYear] [varchar](4) NOT NULL,[IncomeAuto] [varchar](5) NOT NULL,[AmountDecript] [float] NULL,[SalaryDecript] [float] NULL,[UserName] [varchar](50) NOT NULL,"
            sqlStr = sqlStr & "[ComName] [varchar](50) NOT NULL,[NoEn] [numeric](18, 0) NOT NULL,"
            sqlStr = sqlStr & "  CONSTRAINT [PK_Decript_Payment] PRIMARY KEY CLUSTERED " _
                 & "([PaymentDecript_ID] ASC " _
                 & ")  ON [PRIMARY] " _
                 & ") ON [PRIMARY]  "
            cmdExecute(sqlStr)

            ' Decript_person has the same shape as the other two tables, with a single optional
            ' float value per row.
            sqlStr = "  CREATE TABLE  [Decript_person](" _
                & "[PersonDecript_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                & "[DateDecript] [datetime] NOT NULL,[PersonID] [numeric](18, 0) NOT NULL,[SalaryDecript] [float] NULL,[UserName] [varchar](50) NOT NULL,"
            sqlStr = sqlStr & "[ComName] [varchar](50) NOT NULL,[NoEn] [numeric](18, 0) NOT NULL,"
            sqlStr = sqlStr & "  CONSTRAINT [PK_Decript_person] PRIMARY KEY CLUSTERED " _
                & "([PersonDecript_ID] ASC " _
                & ")  ON [PRIMARY] " _
                & ") ON [PRIMARY]  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update178()
        'Update 178
        If ckLase_UpdateinDataBase <= 178 Then
            ' Adds two varchar(500) text columns in one statement.
            sqlStr = " ALTER TABLE PRT_TmpTotalIncomeDeduct     ADD  TotalIncomeCom varchar(500) NULL , TotalDeductCom varchar(500) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update177()
        'Update 177
        If ckLase_UpdateinDataBase <= 177 Then

            ' A two-character nullable column. Existing companies get NULL.
            sqlStr = " ALTER TABLE PR_ConfigCompany     ADD  Encrypt varchar(2) NULL "
            cmdExecute(sqlStr)

        End If
    End Sub
    Private Sub Update176()
        'Update 176
        If ckLase_UpdateinDataBase <= 176 And Ck_TypeProgram_Eco = 1 Then
            sql = "select * from  ADM_Menu where Menu_Prog = 'PR' and  Menu_Code= '081' "
            Try
                ' The exception from Clear is swallowed for the same reason as in the other menu
                ' steps: the table may not be cached yet.
                ds.Tables("ADM_Menu").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ADM_Menu")
            If ds.Tables("ADM_Menu").Rows.Count = 0 Then
                ' Adds PR menu code 081 only when the lookup found no existing row.
                Call insertMenuCyber("PR", "081", "Import ค่าลดหย่อนพนักงาน", "Import staff reductions", "326", 81)
            End If
        End If

    End Sub


End Module
