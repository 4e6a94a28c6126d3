' Brings an existing payroll database forward step by step: each UpdateN procedure acts only when
' ckLase_UpdateinDataBase is at or below N, and then creates tables, adds nullable columns, fills
' nulls in those columns, or seeds lookup rows. Every step puts its SQL into the shared sqlStr (or
' sql for lookups) and runs it through cmdExecute. Seeding steps first load a sentinel query into
' the shared dataset ds through da, and insert only when that query returns no rows. Several steps
' depend on lower-numbered ones: a column added at one number is backfilled at a higher one (152
' then 153, 144 then 145, 132 then 134), and 146 and 155 create the tables that 147 and 156 fill.
' They must therefore be applied in ascending order. For a database at level 150, Update150
' through Update157 act and Update149 and below do nothing.
Option Compare Text
Partial Public Module UpdateDatabaseModul
    ''' <summary>
    ''' Creates three report work tables that all carry ComputerName. In the first two, ComputerName
    ''' is part of the primary key, so rows for the same company period can coexist as long as
    ''' ComputerName differs.
    ''' </summary>
    Private Sub Update157()
        If ckLase_UpdateinDataBase <= 157 Then
            ' Forty float columns named Column1 to Column40 match the forty codes that Update156
            ' seeds. The key includes Personid, giving one row per person per company, year,
            ' month, period and ComputerName. Year is varchar(4) and month and period are
            ' varchar(2), so callers must pass them as strings of at most that length.
            sqlStr = "   CREATE TABLE  [PRT_TmpPayrollReportAllCom]([ID_company] [numeric](18, 0) NOT NULL,[CompanyYear] [varchar](4) NOT NULL,[CompanyMonth] [varchar](2) NOT NULL,[CompanyPeriod] [varchar](2) NOT NULL,[Personid] [numeric](18, 0) NOT NULL,[Column1] [float] NULL,[Column2] [float] NULL,[Column3] [float] NULL,[Column4] [float] NULL,[Column5] [float] NULL,[Column6] [float] NULL,[Column7] [float] NULL,[Column8] [float] NULL,[Column9] [float] NULL,[Column10] [float] NULL,[Column11] [float] NULL,[Column12] [float] NULL,[Column13] [float] NULL,[Column14] [float] NULL,[Column15] [float] NULL,[Column16] [float] NULL,[Column17] [float] NULL,[Column18] [float] NULL,[Column19] [float] NULL,[Column20] [float] NULL,[Column21] [float] NULL,[Column22] [float] NULL,[Column23] [float] NULL,[Column24] [float] NULL,[Column25] [float] NULL,[Column26] [float] NULL,[Column27] [float] NULL,[Column28] [float] NULL,[Column29] [float] NULL,[Column30] [float] NULL,[Column31] [float] NULL,[Column32] [float] NULL,[Column33] [float] NULL,[Column34] [float] NULL,[Column35] [float] NULL,[Column36] [float] NULL,[Column37] [float] NULL,[Column38] [float] NULL,[Column39] [float] NULL,[Column40] [float] NULL,[YTDNetIncome] [float] NULL,[YTDIncTax] [float] NULL,[YTDTax] [float] NULL,[YTDTaxC] [float] NULL,[YTDSSF] [float] NULL,[YTDSSFC] [float] NULL,[YTDPF] [float] NULL,[YTDPFC] [float] NULL,[ComputerName] [varchar](15)  NOT NULL , CONSTRAINT [PK_PRT_TmpPayrollReportAllCom]  PRIMARY KEY CLUSTERED ([ID_company] ASC,[CompanyYear] ASC,[CompanyMonth] ASC,[CompanyPeriod] ASC,[Personid] ASC,[ComputerName] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = "   CREATE TABLE  [PRT_TmpPayrollReportCompare]([ID_company] [numeric](18, 0) NOT NULL,[CompanyYear] [varchar](4) NOT NULL,[CompanyMonth] [varchar](2) NOT NULL,[CompanyPeriod] [varchar](2) NOT NULL,	[Compare1] [float] NULL,[Compare2] [float] NULL,[Compare3] [float] NULL,[Compare4] [float] NULL,[Compare5] [float] NULL,[Compare6] [float] NULL,[Compare7] [float] NULL,[Compare8] [float] NULL,[Compare9] [float] NULL,[Compare10] [float] NULL,[Compare11] [float] NULL,[Compare12] [float] NULL,[Compare13] [float] NULL,[Compare14] [float] NULL,[Compare15] [float] NULL,[Compare16] [float] NULL,[Compare17] [float] NULL,[Compare18] [float] NULL,[Compare19] [float] NULL,[Compare20] [float] NULL,[AddReduce] [float] NULL,[AddReducePercent] [float] NULL,[ComputerName] [varchar](15) NOT NULL,  CONSTRAINT [PK_PRT_TmpPayrollReportCompare]  PRIMARY KEY CLUSTERED ([ID_company] ASC,[CompanyYear] ASC,[CompanyMonth] ASC,[CompanyPeriod] ASC,[ComputerName] ASC ) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)

            '=============================================2=============================================
            sqlStr = "   CREATE TABLE  [PRT_TmpPayrollReportKV]([TmpPayrollReportKV] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[ID_company] [numeric](18, 0) NOT NULL,[CompanyYear] [varchar](4) NOT NULL,[CompanyMonth] [varchar](2) NOT NULL,[CompanyPeriod] [varchar](2) NULL,[Salary_BE] [float] NULL,[Salary_AF] [float] NULL,[Add_RE_BE] [float] NULL,[Add_RE_AF] [float] NULL,[Percent_BE] [float] NULL,[Percent_AF] [float] NULL,[ComputerName] [varchar](15) NULL, CONSTRAINT [PK_PRT_TmpReportKV]  PRIMARY KEY CLUSTERED ([TmpPayrollReportKV] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Uses the code 'Column1' as a sentinel. If that row exists, all forty inserts are skipped. If
    ''' it is absent, all forty codes from Column1 to Column40 are inserted, so an empty table ends
    ''' up with 40 rows.
    ''' </summary>
    Private Sub UPdate156()
        If ckLase_UpdateinDataBase <= 156 Then
            sql = "select * from  PRM_PayrollReportCodeCom" _
                & "  where ReportCodeCom = 'Column1'"
            ' ds.Tables returns Nothing for a name not yet loaded, so Clear throws on the first
            ' run. The exception is swallowed, and the call only drops stale rows left by an
            ' earlier fill under the same name.
            Try
                ds.Tables("PRM_PayrollReportCodeCom").Clear()
            Catch ex As Exception
            End Try

            ' Refills the named table, so the Rows.Count test below sees only the result of this
            ' query.
            da.GetDataset(ds, sql, "PRM_PayrollReportCodeCom")
            If ds.Tables("PRM_PayrollReportCodeCom").Rows.Count = 0 Then

                ' Needs PRM_PayrollReportCodeCom from Update155, where ReportCodeCom is the
                ' primary key, so the database rejects a second row with the same code.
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
    End Sub
    ''' <summary>
    ''' Creates the code table that Update156 seeds, and gives PR_ConfigIncome a column of the same
    ''' varchar(20) type so an income setting can hold one of those codes.
    ''' </summary>
    Private Sub Update155()
        If ckLase_UpdateinDataBase <= 155 Then
            ' ReportCodeCom is the clustered primary key, and ReportNameCom is an optional
            ' varchar(50) label.
            sqlStr = "   CREATE TABLE [PRM_PayrollReportCodeCom]([ReportCodeCom] [varchar](20) NOT NULL,[ReportNameCom] [varchar](50) NULL, CONSTRAINT [PK_PRM_PayrollReportCodeCom] PRIMARY KEY CLUSTERED ([ReportCodeCom] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = " ALTER TABLE  PR_ConfigIncome ADD  ReportCodeCom varchar(20)"
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds two nullable float(53) columns to tmpSumYTD. In SQL Server, float(53) is the same
    ''' double-precision type as plain float.
    ''' </summary>
    Private Sub Update154()
        If ckLase_UpdateinDataBase <= 154 Then
            sqlStr = "ALTER TABLE tmpSumYTD ADD	SumYTDSSFCom float(53) NULL "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = "ALTER TABLE tmpSumYTD ADD	SumYTDA1 float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Fills 'N' only where the value is null, so the column added by Update152 gets a value and
    ''' rows already set are left alone when the step runs again.
    ''' </summary>
    Private Sub Update153()
        If ckLase_UpdateinDataBase <= 153 Then
            sqlStr = "update  PR_ConfigPayroll set ChkOTFixProrate = 'N' where ChkOTFixProrate is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update152()
        If ckLase_UpdateinDataBase <= 152 Then
            ' The column is nullable and has no default, so the ALTER succeeds on a table that
            ' already has rows. Those rows get NULL until Update153 fills them.
            sqlStr = "ALTER TABLE PR_ConfigPayroll ADD	ChkOTFixProrate varchar(2) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets nulls to 0 in the two columns added by Update150. Without this, SQL arithmetic that
    ''' includes those columns would give NULL for older rows.
    ''' </summary>
    Private Sub Update151()
        If ckLase_UpdateinDataBase <= 151 Then
            sqlStr = "update  PRT_DataPay set AccumulatesavingCom = 0 where AccumulatesavingCom is null "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = "update  PRT_DataPay set SavingCom = 0 where SavingCom is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update150()
        If ckLase_UpdateinDataBase <= 150 Then
            ' float(53) here and plain float on the next statement give the same column type.
            sqlStr = "ALTER TABLE PRT_DataPay ADD  AccumulatesavingCom float(53) NULL "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = " ALTER TABLE PRT_DataPay ADD  SavingCom float NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds an optional varchar(10) code column to PRM_BranchBank.
    ''' </summary>
    Private Sub Update149()
        If ckLase_UpdateinDataBase <= 149 Then
            sqlStr = "ALTER TABLE PRM_BranchBank ADD	BranchBankcode varchar(10) NULL"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update148()
        If ckLase_UpdateinDataBase <= 148 Then
            ''=============================================1=============================================
            sqlStr = " DROP INDEX IX_PRT_Payment ON PRT_Payment"
            cmdExecute(sqlStr)

        End If
    End Sub
    ''' <summary>
    ''' Uses the field 'ChildStudy' as a sentinel and, only when it is missing, seeds
    ''' PRT_TmpConfigReduce, the table created by Update146. There are 28 rows of type "p" followed
    ''' by 26 of type "s", for 54 rows in all.
    ''' </summary>
    Private Sub Update147()
        If ckLase_UpdateinDataBase <= 147 Then

            ' The sentinel is matched on Tmp_ConfigReduceFiled, so the third argument of each
            ' insertReduce call is the value that must reach that column for this check to find
            ' the seeded data next time.
            sql = "select * from  PRT_TmpConfigReduce" _
                  & " where Tmp_ConfigReduceFiled = 'ChildStudy'"
            Try
                ds.Tables("PRT_TmpConfigReduce").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sql, "PRT_TmpConfigReduce")
            If ds.Tables("PRT_TmpConfigReduce").Rows.Count = 0 Then
                ' Each label must fit the varchar(100) name column, and each type letter must fit
                ' Tmp_ConfigReduceType varchar(2). Labels need not be unique, because only the
                ' field value is checked.
                insertReduce("จำนวนบุตรที่ศึกษา", "PRT_Datapay", "ChildStudy", "p")
                insertReduce("จำนวนบุตรที่ไม่ศึกษา", "PRT_Datapay", "ChildNOStudy", "p")
                insertReduce("เงินสะสม กบข.ไม่เกิน", "PRT_Datapay", "Collect", "p")
                insertReduce("เบี้ยประกันทั้งปี", "PRT_Datapay", "InsurePerson", "p")
                insertReduce("เบี้ยประกันชีวิตแบบบำนาญ", "PRT_Datapay", "EmpPensionIns", "p")
                insertReduce("ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี", "PRT_Datapay", "Interest", "p")
                insertReduce("ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย", "PRT_Datapay", "Home", "p")
                insertReduce("หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)", "PRT_Datapay", "RMF", "p")
                insertReduce("กองทุนรวมหุ้นระยะยาว (LTF)", "PRT_Datapay", "LTF", "p")
                insertReduce("เงินสนับสนุนเพื่อการศึกษา(จ่ายจริง)", "PRT_Datapay", "Study", "p")
                insertReduce("เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)", "PRT_Datapay", "Sport", "p")
                insertReduce("อุปการะพิการ หรือ ทุพพลภาพ", "PRT_Datapay", "handicap", "p")
                insertReduce("ลดหย่อนบ้านหลังแรก  สิทธิยกเว้นภาษีต่อปี  ใช้เฉพาะปี 2555-2559", "PRT_Datapay", "FirstHome", "p")
                insertReduce("สถานะการทำงานคู่สมรส", "PRT_Datapay", "WorkSpouseID", "p")
                insertReduce("การคำนวณภาษีคู่สมรส", "PRT_Datapay", "SpouseTaxTypeID", "p")
                insertReduce("เงินกองทุนสงเคราะห์เอกชน", "PRT_Datapay", "Comfort", "p")
                insertReduce("ยอดเงินบริจาคทั้งปี", "PRT_Datapay", "Donate", "p")
                insertReduce("ความเป็นสามีภริยา มิได้  มีอยู่ตลอดปีภาษี", "PRT_Datapay", "ChkMarried", "p")
                insertReduce("ผู้มีเงินได้เป็นผู้พิการ", "PRT_Datapay", "Disabled", "p")
                insertReduce("ผู้มีเงินได้อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้", "PRT_Datapay", "OvrAge", "p")
                insertReduce("ลดหย่อนบิดาอายุ 60 ปี", "PRT_Datapay", "ChkFather", "p")
                ' Five rows point at PNT_Person rather than PRT_Datapay: FatherIden and MotherIden
                ' here, and MateFname, MateLname and MateIdentity in the "s" group.
                insertReduce("ระบุเลขที่บัตรประชาชนบิดา", "PNT_Person", "FatherIden", "p")
                insertReduce("ลดหย่อนมารดาอายุ 60 ปี", "PRT_Datapay", "ChkMather", "p")
                insertReduce("ระบุเลขที่บัตรประชาชนมารดา", "PNT_Person", "MotherIden", "p")
                insertReduce("ลดหย่อนเบี้ยประกันบิดา", "PRT_Datapay", "InsF", "p")
                insertReduce("จำนวนเงิน", "PRT_Datapay", "InsAmtF", "p")
                insertReduce("ลดหย่อนเบี้ยประกันมารดา", "PRT_Datapay", "InsM", "p")
                ' The same label is used again with another field (InsAmtF above, InsAmtM here),
                ' which is allowed because the name column has no unique constraint.
                insertReduce("จำนวนเงิน", "PRT_Datapay", "InsAmtM", "p")
                ' The "s" group starts here, and several labels from the "p" group repeat with
                ' different fields.
                insertReduce("เงินสะสม กบข.ไม่เกิน", "PRT_Datapay", "SPCollect", "s")
                insertReduce("เงินกองทุนสงเคราะห์เอกชน", "PRT_Datapay", "SPComfort", "s")
                insertReduce("ยอดเงินบริจาคทั้งปี", "PRT_Datapay", "SPDonate", "s")
                insertReduce("เบี้ยประกันทั้งปี", "PRT_Datapay", "SPInsure", "s")
                insertReduce("ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี", "PRT_Datapay", "SPInterest", "s")
                insertReduce("ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย", "PRT_Datapay", "HomeSP", "s")
                insertReduce("หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)", "PRT_Datapay", "SPRMF", "s")
                insertReduce("กองทุนรวมหุ้นระยะยาว (LTF)", "PRT_Datapay", "SPLTF", "s")
                insertReduce("เงินสนับสนุนเพื่อการศึกษา(จ่ายจริง)", "PRT_Datapay", "SPStudy", "s")
                insertReduce("เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)", "PRT_Datapay", "SPSport", "s")
                insertReduce("ลดหย่อนบิดาอายุ 60 ปี", "PRT_Datapay", "SPChkFather", "s")
                insertReduce("ระบุเลขที่บัตรประชาชน", "PRT_Datapay", "SPFatherID", "s")
                insertReduce("ลดหย่อนมารดาอายุ 60 ปี", "PRT_Datapay", "SPChkMather", "s")
                insertReduce("ระบุเลขที่บัตรประชาชน", "PRT_Datapay", "SPMatherID", "s")
                insertReduce("ลดหย่อนเบี้ยประกันบิดา", "PRT_Datapay", "InsFSW", "s")
                insertReduce("ค่าเบี้ยประกันบิดา", "PRT_Datapay", "InsAmtFSW", "s")
                insertReduce("ลดหย่อนเบี้ยประกันมารดา", "PRT_Datapay", "InsMSW", "s")
                insertReduce("ค่าเบี้ยประกัน มารดา", "PRT_Datapay", "InsAmtMSW", "s")
                insertReduce("คู่สมรส อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้", "PRT_Datapay", "OvrAgeSW", "s")
                insertReduce("ชื่อคู่สมรส", "PNT_Person", "MateFname", "s")
                insertReduce("นามสกุลคู่สมรส", "PNT_Person", "MateLname", "s")
                insertReduce("เลขที่บัตรประชาชน", "PNT_Person", "MateIdentity", "s")
                insertReduce("รายได้รวมคิดภาษี", "PRT_Datapay", "SPTotalIncome", "s")
                insertReduce("ประกันสังคมทั้งปี", "PRT_Datapay", "SPSSF", "s")
                insertReduce("ภาษีทั้งปี", "PRT_Datapay", "SPTax", "s")
                insertReduce("กองทุนสำรองฯ ทั้งปี", "PRT_Datapay", "SPPF", "s")

            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates both reduce tables. PRT_TmpReduceWeb keeps Tmp_ConfigReduceID as a plain numeric
    ''' column with no foreign key, so the database does not check that it matches a
    ''' PRT_TmpConfigReduce row.
    ''' </summary>
    Private Sub Update146()
        If ckLase_UpdateinDataBase <= 146 Then
            ' ReduceOld and ReduceNew are varchar(100), so values of any type are stored as text.
            ' ApproveHR holds at most one character.
            sqlStr = "   CREATE TABLE [PRT_TmpReduceWeb]([Tmp_ReduceWebID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[PersonID] [numeric](18, 0) NULL,[Tmp_ConfigReduceID] [numeric](18, 0) NULL,[ReduceOld] [varchar](100) NULL,[ReduceNew] [varchar](100) NULL,[DateSave] [datetime] NULL,[ApproveHR] [varchar](1) NULL,[DateApprove] [datetime] NULL , CompanyID numeric(18, 0) NULL, CONSTRAINT [PK_PRT_TmpReduceWeb] PRIMARY KEY CLUSTERED ([Tmp_ReduceWebID] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = "   CREATE TABLE [PRT_TmpConfigReduce]([Tmp_ConfigReduceID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,[Tmp_ConfigReduceName] [varchar](100) NULL,[Tmp_ConfigReduceTable] [varchar](100) NULL,[Tmp_ConfigReduceFiled] [varchar](100) NULL,[Tmp_ConfigReduceType] [varchar](2) NULL, CONSTRAINT [PK_Tmp_ConfigReduce] PRIMARY KEY CLUSTERED ([Tmp_ConfigReduceID] ASC) ON [PRIMARY] ) ON [PRIMARY] "
            cmdExecute(sqlStr)

        End If
    End Sub
    ''' <summary>
    ''' Sets Approve to 0 where it is null, for the bit column added by Update144.
    ''' </summary>
    Private Sub Update145()
        If ckLase_UpdateinDataBase <= 145 Then
            sqlStr = " update  PR_ConfigSetPeriod set Approve = 0  where Approve is null  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update144()
        If ckLase_UpdateinDataBase <= 144 Then
            sqlStr = "   ALTER TABLE PR_ConfigSetPeriod ADD  Approve bit NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets ChkTax95 to 0 where it is null, for the column added by Update142.
    ''' </summary>
    Private Sub Update143()
        If ckLase_UpdateinDataBase <= 143 Then
            sqlStr = "   update  PRT_DataPay set ChkTax95 = 0  where ChkTax95 is null"
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update142()
        If ckLase_UpdateinDataBase <= 142 Then
            sqlStr = "   ALTER TABLE PRT_DataPay ADD  ChkTax95 float(53) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds one more nullable float(53) column to tmpSumYTD, alongside the two added by Update154.
    ''' </summary>
    Private Sub Update141()
        If ckLase_UpdateinDataBase <= 141 Then
            sqlStr = "   ALTER TABLE tmpSumYTD ADD  SumYTDPFCom float(53) NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets ABProrate to 0 where it is null, for the bit column added by Update139.
    ''' </summary>
    Private Sub Update140()
        If ckLase_UpdateinDataBase <= 140 Then
            sqlStr = "   update  PR_ConfigIncome set ABProrate = 0  where ABProrate is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update139()
        If ckLase_UpdateinDataBase <= 139 Then
            sqlStr = "   ALTER TABLE PR_ConfigIncome ADD  ABProrate bit NULL  "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update138()
        If ckLase_UpdateinDataBase <= 138 Then
            ' These two columns use nvarchar(20), while the other text columns in this module use
            ' varchar.
            sqlStr = "   ALTER TABLE PRT_Timesheet ADD  Brilanix_MLI nvarchar(20) NULL  "
            cmdExecute(sqlStr)
            '=============================================1=============================================
            sqlStr = " ALTER TABLE PRT_Timesheet ADD  Brilanix_MLD nvarchar(20) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' The numeric literal 0 is converted to the string '0' when stored in the varchar(2) column
    ''' added by Update136. Update153 writes a quoted 'N' instead.
    ''' </summary>
    Private Sub Update137()
        If ckLase_UpdateinDataBase <= 137 Then
            sqlStr = "  update  PR_ConfigPayroll set ChkIncomeReg = 0 where ChkIncomeReg is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update136()
        If ckLase_UpdateinDataBase <= 136 Then
            sqlStr = " ALTER TABLE PR_ConfigPayroll ADD  ChkIncomeReg varchar(2) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Looks up only the current CompanyID, but when that company has no rows, the INSERT copies
    ''' rows from PRM_BranchTax for every company. NOT EXISTS skips any ID and company pair that is
    ''' already present.
    ''' </summary>
    Private Sub Update135()
        If ckLase_UpdateinDataBase <= 135 Then
            ' CompanyID is numeric, so it is concatenated without quotes.
            sql = "select * from  PRM_BranchTaxadd" _
                                     & " where CompanyID = " & CompanyID
            Try
                ' "BranchTaxadd" is only the key of the table inside ds and differs from the SQL
                ' table name.
                ds.Tables("BranchTaxadd").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sql, "BranchTaxadd")
            If ds.Tables("BranchTaxadd").Rows.Count = 0 Then
                ' Three-part names make the statement use the named database no matter which
                ' database the connection has open.
                sqlStr = "  INSERT INTO SyriLio.dbo.PRM_BranchTaxadd " _
                                   & " ([BranchTaxaddID] ,[BranchTaxaddNameT] ,[BranchTaxaddNameE] ,[CompanyID])" _
                                   & " Select [BranchTaxID] " _
                                       & " ,[BranchTaxNameT] " _
                                       & " ,[BranchTaxNameE] " _
                                       & " ,[CompanyID] FROM SyriLio.dbo.PRM_BranchTax WHERE NOT EXISTS (SELECT * FROM SyriLio.dbo.PRM_BranchTaxadd WHERE PRM_BranchTaxadd.BranchTaxaddID = PRM_BranchTax.BranchTaxID AND PRM_BranchTaxadd.CompanyID = PRM_BranchTax.CompanyID) "
                cmdExecute(sqlStr)
            End If
        End If
    End Sub
    Private Sub Update134()
        If ckLase_UpdateinDataBase <= 134 Then
            sqlStr = "  update  PR_ConfigPayroll set ChkOTSpacial = 0 where ChkOTSpacial is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Also requires Ck_TypeProgram_Eco = 2. Report_Code becomes a nullable varchar(20) before the
    ''' eight PR3_23 codes are inserted, and each code is passed a consecutive number from 380 to
    ''' 387.
    ''' </summary>
    Private Sub Update133()
        If ckLase_UpdateinDataBase <= 133 And Ck_TypeProgram_Eco = 2 Then
            sqlStr = "ALTER TABLE ADM_Report_Eco ALTER COLUMN Report_Code varchar(20) null"
            cmdExecute(sqlStr)
            ''Payroll
            insertReport("PR", "PR3_23", "รายงานสวัสดิการเงินกู้", "Loans Report", 380)
            insertReport("PR", "PR3_23_1", "รายงานประวัติการกู้", "History loan Report", 381)
            insertReport("PR", "PR3_23_2", "รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า", "Employees to transfer funds to make a loan Report", 382)
            insertReport("PR", "PR3_23_3", "รายงานรายละเอียดการกู้เงิน", "Details of the loan Report", 383)
            insertReport("PR", "PR3_23_4", "รายงานสรุปยอดเงินกู้", "Summary of the loan Report", 384)
            insertReport("PR", "PR3_23_5", "รายงานสรุปสถานะเงินกู้", "Status report on loans Report", 385)
            insertReport("PR", "PR3_23_6", "รายงานประวัติการค้ำประกันเงินกู้", "History secured loans Report", 386)
            insertReport("PR", "PR3_23_7", "รายงานสรุปการหักเงินกู้", "Loan deductions Report", 387)
        End If
    End Sub
    ''' <summary>
    ''' Adds ChkOTSpacial as a nullable varchar(2); Update134 later fills its nulls with 0.
    ''' </summary>
    Private Sub Update132()
        If ckLase_UpdateinDataBase <= 132 Then
            sqlStr = " ALTER TABLE PR_ConfigPayroll ADD  ChkOTSpacial varchar(2) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Inserts a Limit of 0 for the current CompanyID without a lookup first. Limitid comes from
    ''' the identity column, so each run of this step adds another row.
    ''' </summary>
    Private Sub Update131()
        If ckLase_UpdateinDataBase <= 131 Then
            sqlStr = "  INSERT INTO WFP_LoanLimit (Limit,Companyid) VALUES (0," & CompanyID & ") "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update130()
        ' Creates WFP_LoanLimit for Update131 to fill. It has an identity column but no primary
        ' key constraint, and both Companyid and Limit are nullable.
        If ckLase_UpdateinDataBase <= 130 Then
            ''=============================================1=============================================
            sqlStr = " CREATE TABLE [WFP_LoanLimit](" _
                        & "[Limitid] [numeric](18, 0) IDENTITY(1,1) NOT NULL," _
                        & "[Companyid] [numeric](18, 0) NULL," _
                        & "[Limit] [float] NULL" _
                        & ") ON [PRIMARY]"
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets AccumulatesavingEmp to 0 where it is null, for the column added by Update127.
    ''' </summary>
    Private Sub Update129()
        If ckLase_UpdateinDataBase <= 129 Then
            sqlStr = "  update  PRT_DataPay set AccumulatesavingEmp = 0 where AccumulatesavingEmp is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets the bit column added by Update127 to 0 where it is null.
    ''' </summary>
    Private Sub Update128()
        If ckLase_UpdateinDataBase <= 128 Then
            sqlStr = "  update  PRT_DataPay set chkSaving = 0 where chkSaving is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    Private Sub Update127()
        If ckLase_UpdateinDataBase <= 127 Then
            ' The two columns are added in separate statements, each through its own cmdExecute
            ' call.
            sqlStr = " ALTER TABLE PRT_DataPay ADD  chksaving bit NULL "
            cmdExecute(sqlStr)
            sqlStr = " ALTER TABLE PRT_DataPay ADD  AccumulatesavingEmp float(53) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Sets Saving to 0 where it is null, for the column added by Update125.
    ''' </summary>
    Private Sub Update126()
        If ckLase_UpdateinDataBase <= 126 Then
            sqlStr = "  update  PRT_DataPay set Saving = 0 where Saving is null "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Adds Saving as a nullable float, so existing PRT_DataPay rows start as NULL until Update126
    ''' sets them to 0.
    ''' </summary>
    Private Sub Update125()
        If ckLase_UpdateinDataBase <= 125 Then
            sqlStr = " ALTER TABLE PRT_DataPay ADD  Saving float NULL "
            cmdExecute(sqlStr)
        End If
    End Sub
End Module
