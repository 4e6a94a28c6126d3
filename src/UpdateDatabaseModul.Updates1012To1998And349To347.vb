' Brings a payroll database forward one version at a time, with each Private Sub running its SQL
' only when the shared ckLase_UpdateinDataBase value matches its own version, or for the 347–349
' steps when the database is at or below it. The steps seed automatic income settings, fill NULL
' columns with defaults, drop or create tables, and create reporting views. Most steps send one
' statement per cmdExecute call. Update1012 instead reads through da into the shared ds DataSet
' and writes through cExecute with an explicit transaction. All steps reuse the same sqlStr and
' sql variables, so each statement is assigned immediately before it is executed, and the Subs do
' not call one another.
Option Compare Text

Partial Public Module UpdateDatabaseModul

    ''' <summary>
    ''' Seeds five automatic income rows (A10, A13, A14, A16, A17) into PR_ConfigIncome for the
    ''' current company. Each row is inserted only if no row with that IncomeAuto code exists yet,
    ''' so running it again adds no duplicates. Every code goes through the same read, check and
    ''' insert block, with its own cached DataTable name and error prefix, so one failing insert
    ''' does not stop the next.
    ''' </summary>
    Private Sub Update1012()

        ' Runs only when the stored version is exactly 1012; any other value, higher or lower,
        ' skips all of the seeding.
        If ckLase_UpdateinDataBase = 1012 Then
            ' The existence test is per company, so the same IncomeAuto code already present for
            ' another ID_company does not block this insert.
            sql = "Select * from PR_ConfigIncome  where IncomeAuto = 'A10' and ID_company = " & CompanyID
            Try
                ' Empties the cached table so the row count below reflects only this query. On the
                ' first run the table does not exist yet, so the access fails and the empty Catch
                ' lets the flow continue to the fill that creates it.
                ds.Tables("ConfigIncome_SMA10").Clear()
            Catch ex As Exception
            End Try
            ' Fills or creates ConfigIncome_SMA10 in ds; the Rows.Count check that follows reads
            ' the same table, so both names must stay identical.
            da.GetDataset(ds, sql, "ConfigIncome_SMA10")
            ' Zero rows means the company has no A10 setting yet; an existing row is left
            ' untouched even if its values differ from the ones below.
            If ds.Tables("ConfigIncome_SMA10").Rows.Count = 0 Then
                Try
                    ' Values are matched to the 37-column list by position. For A10, IncomeID
                    ' (2nd) is 10, IncomeCode (4th) is '10', IncomeAuto (16th) is 'A10' and
                    ' IncomeTypeNum (19th) is 10. Adding or removing a column means editing both
                    ' lists at the same position. IncomeAuto must keep matching the filter above,
                    ' or the row would be inserted again on every run.
                    sqlStr = " INSERT INTO [PR_ConfigIncome]  " &
                                    "([ID_Company] ,[IncomeID] ,[IncomeType] ,[IncomeCode]  " &
                                    ",[IncomeNameT],[IncomeNameE],[IncomeShow] ,[IncomeFix]" &
                                    ",[IncomeTax]  ,[IncomeSSF],[IncomePF] ,[IncomeOT]  " &
                                    ",[IDAllwSect] ,[ReportCode1] ,[ReportCode3] ,[IncomeAuto] " &
    ",[IncomeCodeFix]  ,[StatusFix],[IncomeTypeNum]  ,[ChkIncCommission]   ,[IncomeAB] " &
    ",[IncomeLE] ,[IncomeLA]  ,[IncomeER] ,[DrCr] ,[AccountName] ,[IncomeCodeGL]  " &
    ",[IncomeCode2] ,[Prorate] ,[Income20]  ,[ABProrate]  ,[ReportCodeCom] ,[IncomeNameO] " &
    " ,[Per5] ,[charge]  ,[chargeB] ,[Cost_sal]) VALUES  " &
    "(" & CompanyID & ",	10	,'A'	,'10',	'ค่ากะเกินโอที'	, 'Shift Overtime',	1,	0	,  " &
    "1,	0	,0	,0	,'4010',	NULL,	NULL,	'A10',	'ShiftOTMax',	  " &
    "0	,10,	1,	NULL	,0	,0	,0	,0	,NULL,	NULL,	NULL,	NULL,	 " &
    "0	,0	,0,	NULL,	NULL,	NULL,	NULL,	NULL) "
                    ' cExecute is driven in a fixed order: statement text first, then the
                    ' connection, then the transaction, then execution and commit.
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    ' Commit is reached only when ExecuteNonQuery succeeds; on an exception,
                    ' control jumps to the Catch without committing.
                    cExecute.Commit()
                Catch ex As Exception
                    ' The prefix shows which code failed. The message box waits until it is
                    ' dismissed, and the next code is still processed afterwards.
                    MsgBox("A10: " & ex.Message)
                End Try
            End If

            ' A13 follows the same steps in its own ConfigIncome_SMA13 table, with IncomeID,
            ' IncomeCode and IncomeTypeNum all set to 13.
            sql = "Select * from PR_ConfigIncome  where IncomeAuto = 'A13' and ID_company = " & CompanyID
            Try
                ds.Tables("ConfigIncome_SMA13").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ConfigIncome_SMA13")
            If ds.Tables("ConfigIncome_SMA13").Rows.Count = 0 Then
                Try
                    sqlStr = " INSERT INTO [PR_ConfigIncome]  " &
                                    "([ID_Company] ,[IncomeID] ,[IncomeType] ,[IncomeCode]  " &
                                    ",[IncomeNameT],[IncomeNameE],[IncomeShow] ,[IncomeFix]" &
                                    ",[IncomeTax]  ,[IncomeSSF],[IncomePF] ,[IncomeOT]  " &
                                    ",[IDAllwSect] ,[ReportCode1] ,[ReportCode3] ,[IncomeAuto] " &
    ",[IncomeCodeFix]  ,[StatusFix],[IncomeTypeNum]  ,[ChkIncCommission]   ,[IncomeAB] " &
    ",[IncomeLE] ,[IncomeLA]  ,[IncomeER] ,[DrCr] ,[AccountName] ,[IncomeCodeGL]  " &
    ",[IncomeCode2] ,[Prorate] ,[Income20]  ,[ABProrate]  ,[ReportCodeCom] ,[IncomeNameO] " &
    " ,[Per5] ,[charge]  ,[chargeB] ,[Cost_sal]) VALUES  " &
    "(" & CompanyID & ",	13	,'A'	,'13',	'ค่าอาหารเกินโอที'	, 'FoodOTMax',	1,	0	,  " &
    "1,	0	,0	,0	,'4010',	NULL,	NULL,	'A13',	'FoodOTMax',	  " &
    "0	,13,	1,	NULL	,0	,0	,0	,0	,NULL,	NULL,	NULL,	NULL,	 " &
    "0	,0	,0,	NULL,	NULL,	NULL,	NULL,	NULL) "
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    MsgBox("A13: " & ex.Message)
                End Try
            End If


            ' A14 follows the same steps; here the VALUES keyword sits in a separate fragment,
            ' which changes only spacing in the final text.
            sql = "Select * from PR_ConfigIncome  where IncomeAuto = 'A14' and ID_company = " & CompanyID
            Try
                ds.Tables("ConfigIncome_SMA14").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ConfigIncome_SMA14")
            If ds.Tables("ConfigIncome_SMA14").Rows.Count = 0 Then
                Try
                    sqlStr = " INSERT INTO [PR_ConfigIncome]  " &
                                    "([ID_Company] ,[IncomeID] ,[IncomeType] ,[IncomeCode]  " &
                                    ",[IncomeNameT],[IncomeNameE],[IncomeShow] ,[IncomeFix]" &
                                    ",[IncomeTax]  ,[IncomeSSF],[IncomePF] ,[IncomeOT]  " &
                                    ",[IDAllwSect] ,[ReportCode1] ,[ReportCode3] ,[IncomeAuto] " &
    ",[IncomeCodeFix]  ,[StatusFix],[IncomeTypeNum]  ,[ChkIncCommission]   ,[IncomeAB] " &
    ",[IncomeLE] ,[IncomeLA]  ,[IncomeER] ,[DrCr] ,[AccountName] ,[IncomeCodeGL]  " &
    ",[IncomeCode2] ,[Prorate] ,[Income20]  ,[ABProrate]  ,[ReportCodeCom] ,[IncomeNameO] " &
    " ,[Per5] ,[charge]  ,[chargeB] ,[Cost_sal]) " &
    " VALUES  " &
    "(" & CompanyID & ",	14	,'A'	,'14',	'รายได้พิเศษ 1'	, 'Specail1',	1,	0	,  " &
    "1,	0	,0	,0	,'4010',	NULL,	NULL,	'A14',	'Specail1',	  " &
    "0	,14,	1,	NULL	,0	,0	,0	,0	,NULL,	NULL,	NULL,	NULL,	 " &
    "0	,0	,0,	NULL,	NULL,	NULL,	NULL,	NULL) "
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    MsgBox("A14: " & ex.Message)
                End Try
            End If

            ' A16 follows the same steps, with 16 in IncomeID, IncomeCode and IncomeTypeNum and
            ' 'A16' as both IncomeAuto and IncomeCodeFix.
            sql = "Select * from PR_ConfigIncome  where IncomeAuto = 'A16' and ID_company = " & CompanyID
            Try
                ds.Tables("ConfigIncome_SMA16").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ConfigIncome_SMA16")
            If ds.Tables("ConfigIncome_SMA16").Rows.Count = 0 Then
                Try
                    sqlStr = " INSERT INTO [PR_ConfigIncome]  " &
                                    "([ID_Company] ,[IncomeID] ,[IncomeType] ,[IncomeCode]  " &
                                    ",[IncomeNameT],[IncomeNameE],[IncomeShow] ,[IncomeFix]" &
                                    ",[IncomeTax]  ,[IncomeSSF],[IncomePF] ,[IncomeOT]  " &
                                    ",[IDAllwSect] ,[ReportCode1] ,[ReportCode3] ,[IncomeAuto] " &
    ",[IncomeCodeFix]  ,[StatusFix],[IncomeTypeNum]  ,[ChkIncCommission]   ,[IncomeAB] " &
    ",[IncomeLE] ,[IncomeLA]  ,[IncomeER] ,[DrCr] ,[AccountName] ,[IncomeCodeGL]  " &
    ",[IncomeCode2] ,[Prorate] ,[Income20]  ,[ABProrate]  ,[ReportCodeCom] ,[IncomeNameO] " &
    " ,[Per5] ,[charge]  ,[chargeB] ,[Cost_sal]) " &
    " VALUES  " &
    "(" & CompanyID & ",	16	,'A'	,'16',	'รายได้พิเศษ 3'	, 'Specail3',	1,	0	,  " &
    "1,	0	,0	,0	,'4010',	NULL,	NULL,	'A16',	'Specail3',	  " &
    "0	,16,	1,	NULL	,0	,0	,0	,0	,NULL,	NULL,	NULL,	NULL,	 " &
    "0	,0	,0,	NULL,	NULL,	NULL,	NULL,	NULL) "
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    MsgBox("A16: " & ex.Message)
                End Try
            End If


            ' A17 is the last code seeded; like the others, it is skipped when a row with
            ' IncomeAuto 'A17' already exists for CompanyID.
            sql = "Select * from PR_ConfigIncome  where IncomeAuto = 'A17' and ID_company = " & CompanyID
            Try
                ds.Tables("ConfigIncome_SMA17").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ConfigIncome_SMA17")
            If ds.Tables("ConfigIncome_SMA17").Rows.Count = 0 Then
                Try
                    sqlStr = " INSERT INTO [PR_ConfigIncome]  " &
                                    "([ID_Company] ,[IncomeID] ,[IncomeType] ,[IncomeCode]  " &
                                    ",[IncomeNameT],[IncomeNameE],[IncomeShow] ,[IncomeFix]" &
                                    ",[IncomeTax]  ,[IncomeSSF],[IncomePF] ,[IncomeOT]  " &
                                    ",[IDAllwSect] ,[ReportCode1] ,[ReportCode3] ,[IncomeAuto] " &
    ",[IncomeCodeFix]  ,[StatusFix],[IncomeTypeNum]  ,[ChkIncCommission]   ,[IncomeAB] " &
    ",[IncomeLE] ,[IncomeLA]  ,[IncomeER] ,[DrCr] ,[AccountName] ,[IncomeCodeGL]  " &
    ",[IncomeCode2] ,[Prorate] ,[Income20]  ,[ABProrate]  ,[ReportCodeCom] ,[IncomeNameO] " &
    " ,[Per5] ,[charge]  ,[chargeB] ,[Cost_sal]) " &
    " VALUES  " &
    "(" & CompanyID & ",	17	,'A'	,'17',	'รายได้พิเศษ 4'	, 'Specail4',	1,	0	,  " &
    "1,	0	,0	,0	,'4010',	NULL,	NULL,	'A17',	'Specail4',	  " &
    "0	,17,	1,	NULL	,0	,0	,0	,0	,NULL,	NULL,	NULL,	NULL,	 " &
    "0	,0	,0,	NULL,	NULL,	NULL,	NULL,	NULL) "
                    cExecute.sqlStr = sqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    MsgBox("A17: " & ex.Message)
                End Try
            End If


        End If
    End Sub

    ''' <summary>
    ''' At version 1013, drops PRT_TmpZaltatroLoan. The statement has no IF EXISTS guard, so the
    ''' DROP itself fails if the table is already gone.
    ''' </summary>
    Private Sub Update1013()
        '######################## Update database version (1013)
        If ckLase_UpdateinDataBase = 1013 Then
            sqlStr = "    Drop  TABLE  [PRT_TmpZaltatroLoan] "
            cmdExecute(sqlStr)
        End If

    End Sub

    ''' <summary>
    ''' At version 1014, sets ComCode to 12 on every PRM_FormatBank row whose FType is 'BCM'. Any
    ''' existing value is overwritten, and repeating the update gives the same result.
    ''' </summary>
    Private Sub Update1014()
        '######################## Update database version (1014)
        If ckLase_UpdateinDataBase = 1014 Then
            sqlStr = "    Update   PRM_FormatBank set ComCode = 12 where FType = 'BCM' "
            cmdExecute(sqlStr)
        End If

    End Sub

    ''' <summary>
    ''' At version 1015, replaces NULL with 0 in sixteen PRT_DataPay columns, one UPDATE per column:
    ''' Period1 to Period5, PeriodSP and ten check or flag columns.
    ''' </summary>
    Private Sub Update1015()
        If ckLase_UpdateinDataBase = 1015 Then
            ' Each statement changes only rows where that column is NULL, so existing values,
            ' including non-zero ones, are kept and a rerun updates nothing. Using one column per
            ' statement makes each update independent of the others.
            sqlStr = "   update PRT_DataPay set Period1=0 where Period1 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Period2=0 where Period2 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Period3=0 where Period3 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Period4=0 where Period4 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Period5=0 where Period5 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set PeriodSP=0 where PeriodSP is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkTax=0 where ChkTax is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkSSF=0 where ChkSSF is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkPF=0 where ChkPF is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Chk20=0 where Chk20 is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkFather=0 where ChkFather is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkMather=0 where ChkMather is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set SPChkFather=0 where SPChkFather is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set SPChkMather=0 where SPChkMather is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set Disabled=0 where Disabled is null "
            cmdExecute(sqlStr)
            sqlStr = "   update PRT_DataPay set ChkTax95=0 where ChkTax95 is null "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' At version 1016, fills NULL employee payment, tax and marital fields with fixed defaults,
    ''' but only after the user confirms.
    ''' </summary>
    Private Sub Update1016()
        If ckLase_UpdateinDataBase = 1016 Then
            ' Only a Yes answer runs the seven updates; any other answer skips all of them.
            ' Because the guard is an exact match, this Sub offers them only while the stored
            ' version is exactly 1016.
            If MsgBox("ระบบจะทำการอัพเดทข้อมูลพนักงานที่มีค่าเป็นว่างเป็นค่าเริ่มต้นข้อระบบ ดังนี้ 1.วิธีการจ่ายเงิน = เข้าธนาคาร  2.การคิดภาษี = หัก ณ ที่จ่าย  3.สาขาภาษี = 00000  4. สถานะภาพการสมรส = โสด", vbYesNo, "") = vbYes Then
                ' As in the 1015 step, each UPDATE is limited to NULL rows, so values already set
                ' are kept. Here the defaults differ by column: 1, 'B', 'X', '-', '-' and '00000'.
                sqlStr = "   update PRT_DataPay set BankNameID=1 where BankNameID is null "
                cmdExecute(sqlStr)
                sqlStr = "   update PRT_DataPay set PayTypeID='B' where PayTypeID is null "
                cmdExecute(sqlStr)
                sqlStr = "   update PRT_DataPay set TaxTypeID='X' where TaxTypeID is null "
                cmdExecute(sqlStr)
                sqlStr = "   update PRT_DataPay set WorkSpouseID='-' where WorkSpouseID is null "
                cmdExecute(sqlStr)
                sqlStr = "   update PRT_DataPay set SpouseTaxTypeID='-' where SpouseTaxTypeID is null "
                cmdExecute(sqlStr)
                sqlStr = "   update PRT_DataPay set BranchTaxID='00000' where BranchTaxID is null "
                cmdExecute(sqlStr)

                ' The marital status default goes to PNT_PersonDetail instead of PRT_DataPay, but
                ' it still runs under the same confirmation.
                sqlStr = "   update PNT_PersonDetail set MaritalID=1  where MaritalID is null "
                cmdExecute(sqlStr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' At version 1998, creates two tables and four views over them. The tables must be created
    ''' first, because every view selects from both of them; the views also join ADM_User and
    ''' COM_Company.
    ''' </summary>
    Private Sub Update1998()
        '######################## Update database version (1998)
        If ckLase_UpdateinDataBase = 1998 Then
            ' WP_ID is an identity that starts at 1 and steps by 1, and it is the clustered
            ' primary key. RPT_ID links each row to TMP_RptWorkplaze, but no foreign key is
            ' declared, so the link rests only on the view joins.
            sqlStr = " CREATE TABLE [TMP_PayrollWorkplaze](" &
                        "[WP_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," &
                        "[RPT_ID] [numeric](18, 0) NOT NULL," &
                        "[Send_Date] [datetime] NOT NULL," &
                        "[RPT_PathAttach] [varchar](500) NOT NULL," &
                        "[WP_Year] [varchar](4) NOT NULL," &
                        "[WP_Month] [varchar](2) NOT NULL," &
                        "[WP_Period] [varchar](2) NOT NULL," &
                        "[WP_NumSend] [numeric](18, 0) NOT NULL," &
                        "[WP_Company] [numeric](18, 0) NOT NULL," &
                        "[WP_UserSend] [numeric](18, 0) NOT NULL," &
                        "[WP_Status] [varchar](20) NOT NULL," &
                        "[WP_Date_Final] [datetime] NULL," &
                        "[ERR_Date] [datetime] NULL," &
                        "[ERR_Remark] [varchar](500) NULL," &
                        "[ERR_PathAttach] [varchar](500) NULL," &
                        "[OpenErorStatus] [bit] NULL," &
                        "[RPT_BankPathAttach] [varchar](500) NULL," &
                        " CONSTRAINT [PK_TMP_PayrollWorkplaze] PRIMARY KEY CLUSTERED " &
                        "([WP_ID] ASC) ON [PRIMARY]" &
                        ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' TMP_RptWorkplaze has its own identity RPT_ID as its clustered key, and the views
            ' join it to TMP_PayrollWorkplaze on that column.
            sqlStr = " CREATE TABLE [TMP_RptWorkplaze]" &
                        "([RPT_ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," &
                        "[RPT_Code] [varchar](500) NOT NULL," &
                        "[RPT_Name] [varchar](500) NOT NULL," &
                        "[RPT_StatusSend] [bit] NOT NULL," &
                        "[RPT_PathAttach] [varchar](500) NULL," &
                        "[RTP_EditDate] [datetime] NULL," &
                        "[RPT_UserEdit] [numeric](18, 0) NULL," &
                        "[RPT_OwnerName] [varchar](500) NOT NULL," &
                        "[RPT_PWS_Open] [nvarchar](50) NULL," &
                        "[RPT_Spath] [varchar](500) NULL," &
                        " CONSTRAINT [PK_TMP_RptWorkplaze] PRIMARY KEY CLUSTERED " &
                        "([RPT_ID] ASC) ON [PRIMARY]" &
                        ") ON [PRIMARY] "
            cmdExecute(sqlStr)

            ' Each CREATE VIEW is sent in its own call, because SQL Server requires CREATE VIEW to
            ' start its batch. This view keeps 'SND' rows that have neither an error date nor a
            ' final date. The LEFT OUTER JOINs keep a payroll row even when its user, company or
            ' report is missing, returning NULL for those columns.
            sqlStr = " CREATE VIEW [WPStataus_SND] AS " &
                        " SELECT        TMP_RptWorkplaze.RPT_Code, TMP_RptWorkplaze.RPT_Name, TMP_PayrollWorkplaze.Send_Date, TMP_PayrollWorkplaze.RPT_PathAttach, " &
                         "TMP_PayrollWorkplaze.WP_Year, " &
                         "   TMP_PayrollWorkplaze.WP_Month, TMP_PayrollWorkplaze.WP_Period, TMP_PayrollWorkplaze.WP_NumSend, ADM_User.UserName, " &
                         "COM_Company.Company_NameT, COM_Company.Company_NameE, TMP_PayrollWorkplaze.WP_ID, TMP_PayrollWorkplaze.WP_Status, TMP_PayrollWorkplaze.RPT_ID, " &
                         "TMP_PayrollWorkplaze.WP_Company, " &
                         " TMP_PayrollWorkplaze.RPT_BankPathAttach " &
                         " FROM  TMP_PayrollWorkplaze LEFT OUTER JOIN " &
                         "ADM_User ON TMP_PayrollWorkplaze.WP_UserSend = ADM_User.ID_User LEFT OUTER JOIN " &
                         " COM_Company ON TMP_PayrollWorkplaze.WP_Company = COM_Company.ID_Company LEFT OUTER JOIN " &
                         "  TMP_RptWorkplaze ON TMP_PayrollWorkplaze.RPT_ID = TMP_RptWorkplaze.RPT_ID " &
                         " WHERE   (TMP_PayrollWorkplaze.WP_Status = 'SND') AND (TMP_PayrollWorkplaze.ERR_Date IS NULL) AND (TMP_PayrollWorkplaze.WP_Date_Final IS NULL) "
            cmdExecute(sqlStr)

            ' No WHERE clause, so every TMP_PayrollWorkplaze row appears. RPT_PathAttach is
            ' exposed as LastFileSendtoOwner, and ERR_Remark and the error columns are included.
            sqlStr = " CREATE VIEW [WPStataus_ALL] AS " &
                        "SELECT        TMP_RptWorkplaze.RPT_Code, TMP_RptWorkplaze.RPT_Name, TMP_PayrollWorkplaze.Send_Date, TMP_RptWorkplaze.RPT_OwnerName, " &
                        "TMP_PayrollWorkplaze.ERR_Date,   " &
                        "TMP_PayrollWorkplaze.ERR_PathAttach, TMP_PayrollWorkplaze.RPT_PathAttach AS LastFileSendtoOwner, TMP_PayrollWorkplaze.WP_Year, " &
                        "TMP_PayrollWorkplaze.WP_Month,   " &
                        "TMP_PayrollWorkplaze.WP_Period, TMP_PayrollWorkplaze.WP_NumSend, ADM_User.UserName, COM_Company.Company_NameT, COM_Company.Company_NameE,  " &
                        "TMP_PayrollWorkplaze.WP_ID, TMP_PayrollWorkplaze.WP_Status, TMP_PayrollWorkplaze.RPT_ID, TMP_PayrollWorkplaze.WP_Date_Final, " &
                        "TMP_PayrollWorkplaze.WP_Company,     " &
                        "TMP_PayrollWorkplaze.RPT_BankPathAttach, TMP_PayrollWorkplaze.ERR_Remark  " &
                        "FROM  TMP_PayrollWorkplaze LEFT OUTER JOIN  " &
                        "ADM_User ON TMP_PayrollWorkplaze.WP_UserSend = ADM_User.ID_User LEFT OUTER JOIN  COM_Company ON TMP_PayrollWorkplaze.WP_Company = COM_Company.ID_Company LEFT OUTER JOIN   " &
                         "TMP_RptWorkplaze ON TMP_PayrollWorkplaze.RPT_ID = TMP_RptWorkplaze.RPT_ID "
            cmdExecute(sqlStr)

            ' Keeps 'ERR' rows that have an ERR_Date and an OpenErorStatus of 0. A row whose
            ' OpenErorStatus is NULL does not match, because NULL = 0 is not true in SQL.
            sqlStr = " CREATE VIEW [WPStataus_ERR] AS " &
                        "SELECT        TMP_RptWorkplaze.RPT_Code, TMP_RptWorkplaze.RPT_Name, TMP_PayrollWorkplaze.Send_Date, TMP_RptWorkplaze.RPT_OwnerName, " &
                        "TMP_PayrollWorkplaze.ERR_Date,    " &
                        "TMP_PayrollWorkplaze.ERR_PathAttach, TMP_PayrollWorkplaze.RPT_PathAttach AS LastFileSendtoOwner, TMP_PayrollWorkplaze.WP_Year, " &
                        "TMP_PayrollWorkplaze.WP_Month,   " &
                        "TMP_PayrollWorkplaze.WP_Period, TMP_PayrollWorkplaze.WP_NumSend, ADM_User.UserName, COM_Company.Company_NameT, COM_Company.Company_NameE,    " &
                        "TMP_PayrollWorkplaze.WP_ID, TMP_PayrollWorkplaze.WP_Status, TMP_PayrollWorkplaze.RPT_ID, TMP_PayrollWorkplaze.WP_Company, " &
                        "TMP_PayrollWorkplaze.RPT_BankPathAttach,    " &
                        "TMP_PayrollWorkplaze.ERR_Remark  " &
                        "FROM    TMP_PayrollWorkplaze LEFT OUTER JOIN      " &
                        "ADM_User ON TMP_PayrollWorkplaze.WP_UserSend = ADM_User.ID_User LEFT OUTER JOIN   " &
                         "COM_Company ON TMP_PayrollWorkplaze.WP_Company = COM_Company.ID_Company LEFT OUTER JOIN  " &
                         "TMP_RptWorkplaze ON TMP_PayrollWorkplaze.RPT_ID = TMP_RptWorkplaze.RPT_ID  " &
                         "WHERE   (TMP_PayrollWorkplaze.WP_Status = 'ERR') AND (TMP_PayrollWorkplaze.ERR_Date IS NOT NULL) AND (TMP_PayrollWorkplaze.OpenErorStatus = 0) "
            cmdExecute(sqlStr)

            ' Keeps 'FINAL' rows only when WP_Date_Final is also set. A 'FINAL' row without that
            ' date therefore appears in neither this view nor WPStataus_SND, only in
            ' WPStataus_ALL.
            sqlStr = " CREATE VIEW [WPStataus_FINAL] AS " &
                        "SELECT        TMP_RptWorkplaze.RPT_Code, TMP_RptWorkplaze.RPT_Name, TMP_PayrollWorkplaze.Send_Date, TMP_PayrollWorkplaze.RPT_PathAttach, " &
                        "TMP_PayrollWorkplaze.WP_Year,    " &
                        "TMP_PayrollWorkplaze.WP_Month, TMP_PayrollWorkplaze.WP_Period, TMP_PayrollWorkplaze.WP_NumSend, ADM_User.UserName, COM_Company.Company_NameT,   " &
                        "COM_Company.Company_NameE, TMP_PayrollWorkplaze.RPT_BankPathAttach, TMP_PayrollWorkplaze.WP_ID, " &
                        "TMP_PayrollWorkplaze.WP_Status, TMP_PayrollWorkplaze.WP_Date_Final,    " &
                        "TMP_PayrollWorkplaze.RPT_ID, TMP_PayrollWorkplaze.WP_Company  " &
                        "FROM   TMP_PayrollWorkplaze LEFT OUTER JOIN   " &
                         "ADM_User ON TMP_PayrollWorkplaze.WP_UserSend = ADM_User.ID_User LEFT OUTER JOIN  " &
                         "COM_Company ON TMP_PayrollWorkplaze.WP_Company = COM_Company.ID_Company LEFT OUTER JOIN   " &
                        "TMP_RptWorkplaze ON TMP_PayrollWorkplaze.RPT_ID = TMP_RptWorkplaze.RPT_ID  " &
                        "WHERE   (TMP_PayrollWorkplaze.WP_Status = 'FINAL') " &
                        "AND (TMP_PayrollWorkplaze.WP_Date_Final IS NOT NULL) "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the exact-version steps, this one runs for any stored version at or below 349, so
    ''' older databases get the table as well. CREATE TABLE fails if the table already exists.
    ''' </summary>
    Private Sub Update349()
        '######################## Update database version (349)
        If ckLase_UpdateinDataBase <= 349 Then
            ' The composite key of PersonID, LoyaltyYear, LoyaltyMonth and LoyaltyPeriod allows
            ' one bonus row per person per period; a second insert with the same four values is
            ' rejected.
            sqlStr = " CREATE TABLE [PRT_Loyalty_Bonus](" &
            "[PersonID] [numeric](18, 0) NOT NULL," &
            "[LoyaltyYear] [varchar](4) NOT NULL," &
            "[LoyaltyMonth] [varchar](2) NOT NULL," &
            "[LoyaltyPeriod] [varchar](2) NOT NULL," &
            "[LoyaltyMoney] [float] NULL," &
            "[UID] [varchar](50) NULL," &
            "[DT] [datetime] NULL," &
            "[CompanyID] [numeric](18, 0) NULL," &
            " CONSTRAINT [PK_PRT_Loyalty_Bonus] PRIMARY KEY CLUSTERED " &
            "(" &
            "[PersonID] ASC," &
            "[LoyaltyYear] ASC," &
            "[LoyaltyMonth] ASC," &
            "[LoyaltyPeriod] ASC" &
            ") ON [PRIMARY]" &
            ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub

    ''' <summary>
    ''' Runs for any stored version at or below 348 and creates the per-person remark table.
    ''' </summary>
    Private Sub Update348()
        '######################## Update database version (348)
        If ckLase_UpdateinDataBase <= 348 Then
            ' PersonID here is numeric(30,0), wider than the numeric(18,0) used in the other
            ' tables. The key orders Period, Month, Year, allowing one remark per person per
            ' period, and the constraint is named PK_PRT_Remarktmp rather than after the table.
            sqlStr = " CREATE TABLE [PRT_Remarktmp_Slip](" &
                    "[PersonID] [numeric](30, 0) NOT NULL," &
                    "[Remarktmp_Period] [varchar](2) NOT NULL," &
                    "[Remarktmp_Month] [varchar](2) NOT NULL," &
                    "[Remarktmp_Year] [varchar](4) NOT NULL," &
                    "[TmpRemark] [varchar](max) NULL," &
                    "[CompanyID] [numeric](18, 0) NULL," &
                    "[UID] [varchar](50) NULL," &
                    "[DT] [datetime] NULL," &
                    "CONSTRAINT [PK_PRT_Remarktmp] PRIMARY KEY CLUSTERED " &
                    "(" &
                    "[PersonID] ASC," &
                    "[Remarktmp_Period] ASC," &
                    "[Remarktmp_Month] ASC," &
                    "[Remarktmp_Year] ASC" &
                    ") ON [PRIMARY] " &
                    ") ON [PRIMARY] "
            cmdExecute(sqlStr)
        End If
    End Sub
    ''' <summary>
    ''' Runs for any stored version at or below 347 and adds IdentityID_Check to PRT_TmpPayment.
    ''' </summary>
    Private Sub Update347()
        '######################## Update database version (347)
        If ckLase_UpdateinDataBase <= 347 Then
            ' The column is nullable, so existing rows receive NULL and no default is required;
            ' the ALTER fails if the column is already present.
            sqlStr = " ALTER TABLE PRT_TmpPayment ADD IdentityID_Check [varchar](50) NULL "
            cmdExecute(sqlStr)
        End If
    End Sub

End Module
