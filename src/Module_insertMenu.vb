' Creates two menu tables, seeds one with the payroll menu tree and offers helpers that add rows
' to menu, report, reduce-config and report-code tables. Every helper builds an INSERT string with
' SqlText doubling the single quotes, stores it in the shared cmdsqlStr and hands it to c_Execute.
' c_Execute runs each statement in its own transaction and rolls back on any exception without
' rethrowing it, so callers never see a failure. CrateMenu must run its two CREATE TABLE
' statements before its insertMenu calls, because those calls write into the first new table.
Option Compare Text
Module Module_insertMenu
    ''' <summary>
    ''' Runs as a fixed script: menu table, permission table, then one insertMenu row per menu
    ''' entry. If a CREATE fails, for example because the table already exists, c_Execute swallows
    ''' the error and the inserts still run against whatever table is there.
    ''' </summary>
    Public Sub CrateMenu()
        ' The XElement only holds a multi-line block of text; Add appends the SQL as a text node
        ' and Value reads it back unchanged.
        Dim xa As New XElement("x")
        ' Menu_Prog plus Menu_Code form the clustered primary key, so a repeated pair cannot be
        ' stored, while ID_Menu is filled by the server through IDENTITY(1,1).
        xa.Add("
                        CREATE TABLE [ADM_Menu_Eco](
	                        [ID_Menu] [numeric](18, 0) IDENTITY(1,1) NOT NULL,
	                        [Menu_Prog] [varchar](3) NOT NULL,
	                        [Menu_Code] [varchar](10) NOT NULL,
	                        [Menu_NameT] [varchar](200) NULL,
	                        [Menu_NameE] [varchar](200) NULL,
	                        [FormName] [varchar](50) NULL,
	                        [Ord] [float] NULL,
                         CONSTRAINT [PK_ADM_Menu_Eco_1] PRIMARY KEY CLUSTERED 
                        (
	                        [Menu_Prog] ASC,
	                        [Menu_Code] ASC
                        ) ) ON [PRIMARY]
                    ")
        cmdsqlStr = xa.Value.ToString
        c_Execute(cmdsqlStr)

        ' A fresh XElement is needed here; adding to the old one would append this text to the
        ' previous CREATE statement.
        xa = New XElement("x")
        ' One row per user and menu pair, with four NOT NULL bit flags that have no default, so
        ' any insert here must supply all of ckView, ckAdd, ckEdit and CkDel.
        xa.Add("
                            CREATE TABLE  [ADM_ckMenu_Eco](
	                            [ID_ckADM_Menu] [numeric](18, 0) IDENTITY(1,1) NOT NULL,
	                            [ID_User] [numeric](18, 0) NULL,
	                            [ID_Menu] [numeric](18, 0) NULL,
	                            [ckView] [bit] NOT NULL,
	                            [ckAdd] [bit] NOT NULL,
	                            [ckEdit] [bit] NOT NULL,
	                            [CkDel] [bit] NOT NULL,
                             CONSTRAINT [PK_ADM_ckMenu_Eco] PRIMARY KEY CLUSTERED 
                            (
	                            [ID_ckADM_Menu] ASC
                            )) ON [PRIMARY]
                    ")
        cmdsqlStr = xa.Value.ToString
        c_Execute(cmdsqlStr)

        ' Menu_Code encodes nesting with underscores (PR1 is the parent of PR1_4, which is the
        ' parent of PR1_4_1), and Ord runs in blocks per top-level group: 101–128 for PR1, then
        ' 200, 300 and 400 upward.
        insertMenu("PR", "PR1", "ข้อมูลการทำงาน", "Working data", 101)
        insertMenu("PR", "PR1_1", "ข้อมูลทะเบียนประวัติ", "Data record", 102)
        insertMenu("PR", "PR1_2", "ข้อมูลทะเบียนประวัติ(ลาออก)", "Employee data record (resign)", 103)
        insertMenu("PR", "PR1_3", "ตรวจสอบเลขที่บัญชี", "Checking account number", 104)
        insertMenu("PR", "PR1_4", "บันทึกรายได้ / รายหัก", "Record income / deduction", 105)
        insertMenu("PR", "PR1_4_1", "บันทึกรายได้ / รายหัก ประจำ", "Record income / deduction regular", 106)
        insertMenu("PR", "PR1_4_2", "บันทึกรายได้ / รายหัก แต่ละคน", "Record income / deduction Individual", 107)
        insertMenu("PR", "PR1_4_3", "บันทึกรายได้ / รายหัก ทุกคน", "Record income / deduction everyone", 108)
        insertMenu("PR", "PR1_4_4", "บันทึกรายได้ / รายหัก(ปี/เดือน/งวด)", "Record income / deduction (Year/Month/Period)", 109)
        insertMenu("PR", "PR1_4_5", "Import รายได้ / รายหัก ต่องวด (ทีละรายการ) เข้าระบบ", "Import income/deduction data to system", 110)
        insertMenu("PR", "PR1_4_6", "Import รายได้ / รายหัก ประจำ เข้าระบบ", "Import income/deduction regular to system", 111)
        insertMenu("PR", "PR1_4_7", "Export รายได้ / รายหัก (Excel)", "Export income/deduction (Excel)", 112)
        insertMenu("PR", "PR1_4_8", "Export รายได้ / รายหัก ประจำ  (Excel)", "Export income/deduction regular (Excel)", 113)
        insertMenu("PR", "PR1_5", "บันทึกการปรับเงินเดือน", "Record income adjustment", 114)
        insertMenu("PR", "PR1_5_1", "บันทึกการปรับเงินเดือน (แต่ละคน)", "Record income adjustment (Individual )", 115)
        insertMenu("PR", "PR1_5_2", "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)", "Record income adjustment (Group)", 116)
        insertMenu("PR", "PR1_5_3", "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)(ประวัติการปรับเงินเดือนย้อนหลัง)", "Record income adjustment(Group)(Previous salary history)", 117)
        insertMenu("PR", "PR1_5_4", "ลบรายการการปรับเงินเดือนเป็นกลุ่ม", "Delete list income adjustment (Group)", 118)
        insertMenu("PR", "PR1_6", "บันทึกการปรับรายได้ประจำ", "Record regular income adjustment", 119)
        insertMenu("PR", "PR1_7", "คำนวณเงินโบนัส", "Calculate Bonus", 120)
        insertMenu("PR", "PR1_8", "คำนวณเงินชดเชย", "Process compensation payment", 121)
        insertMenu("PR", "PR1_9", "บันทึกเงินชดเชย กรณีอายุงานไม่เกิน 5 ปี", "On compensation Case work experiences less than 5 years", 122)
        insertMenu("PR", "PR1_10", "สวัสดิการการกู้เงิน", "Welfare(financing)", 123)
        insertMenu("PR", "PR1_10_1", "การตั้งค่าสวัสดิการเงินกู้", "Setting Welfare(financing)", 124)
        insertMenu("PR", "PR1_10_2", "บันทึกสวัสดิการเงินกู้", "Record Welfare(financing)", 125)
        insertMenu("PR", "PR1_10_3", "ตรวจสอบสถานะพนักงาน", "Checking Status Employee", 126)
        insertMenu("PR", "PR1_10_4", "แจ้งเตือนพนักงานลาออก", "Notification for Employee resign", 127)
        insertMenu("PR", "PR1_10_5", "โอนข้อมูลไปยังรายการหัก", "Transfer data to deduction", 128)
        ' Each top-level entry opens its block with a round Ord (200), and its children count up
        ' from there (201–207), so sorting by Ord keeps every parent directly before its children.
        insertMenu("PR", "PR2", "การประมวลผล", "Process Data", 200)
        insertMenu("PR", "PR2_1", "ข้อมูลจากระบบเวลา ", "Data from time system", 201)
        insertMenu("PR", "PR2_2", "ประมวลผล", "Process", 202)
        insertMenu("PR", "PR2_3", "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามพนักงาน)", "Checking after processing the data(By employee)", 203)
        insertMenu("PR", "PR2_4", "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามปี/เดือน/งวด)", "Checking after processing the data(Year / Month / Period)", 204)
        insertMenu("PR", "PR2_5", "ยกเลิกการประมวลผล", "Cancel Process", 205)
        insertMenu("PR", "PR2_6", "ปิดสิ้นเดือน", "Close be finished Month ", 206)
        insertMenu("PR", "PR2_7", "ปิดสิ้นปี", "Close be finished year ", 207)
        insertMenu("PR", "PR4", "เครื่องมือ", "Machine", 300)
        insertMenu("PR", "PR4_1", "Import ข้อมูลก่อนการประมวลผล (.csv)", "Import data before processing (.csv)", 301)
        insertMenu("PR", "PR4_2", "Import ข้อมูลก่อนการประมวลผล (XML)", "Import data before processing (XML)", 302)
        insertMenu("PR", "PR4_3", "ส่งออกข้อมูล Excel", "Export to excel", 303)
        insertMenu("PR", "PR4_4", "ยืนยันการปรับปรุงข้อมูล", "Confirm data adjustment", 304)
        insertMenu("PR", "PR4_5", "เปลี่ยนรหัสผ่าน", "Change password", 305)
        insertMenu("PR", "PR4_6", "Encrypt Salary", "Encrypt Salary", 306)
        insertMenu("PR", "PR4_7", "รายการปรับปรุงข้อมูล (Log File)", "Log File ", 307)
        insertMenu("PR", "PR4_8", "กำหนดหมายเลข ISO", "Set number for ISO ", 308)
        insertMenu("PR", "PR4_9", "โอนข้อมูล WebSlip", "Tranfer WebSlip", 309)
        insertMenu("PR", "PR5", "การติดตั้งค่า", "Setting", 400)
        insertMenu("PR", "PR5_1", "ตั้งค่าบริษัท", "Setting Company", 401)
        insertMenu("PR", "PR5_2", "บันทึกรายได้สะสมเดิม", "Income collects originally", 402)
        insertMenu("PR", "PR5_3", "บันทึกกองทุนสำรองเลี้ยงชีพ(ยอดสะสม)", "Record Provident Fund (Accumulated)", 403)
        insertMenu("PR", "PR5_4", "Import รายได้สะสมเดิม", "Import income collects originally", 404)
        insertMenu("PR", "PR5_5", "Import ข้อมูลหลังประมวลผล", "Import back data processing", 405)
        insertMenu("PR", "PR5_6", "Import ข้อมูลระบบเงินเดือน", "Import payroll system data", 406)
        insertMenu("PR", "PR5_7", "ตั้งค่าข้อมูลแต่ละคน", "Setting Some person", 407)
        insertMenu("PR", "PR5_8", "การตั้งค่าอัตราค่าธรรมเนียมธนาคาร", "The bank charges setting", 408)
        insertMenu("PR", "PR5_9", "เกี่ยวกับโปรแกรม", "About Program", 409)
    End Sub


    ''' <summary>
    ''' Writes to ADM_Menu rather than ADM_Menu_Eco and, unlike insertMenu, stores a caller-supplied
    ''' FormName.
    ''' </summary>
    Public Sub insertMenuCyber(ByVal Menu_Prog As String, ByVal Menu_Code As String, _
                             ByVal Menu_NameT As String, ByVal Menu_NameE As String, _
                             ByVal Fromcode As String, ByVal Ord As Integer)
        ' Ord is concatenated unquoted as a number; the text values pass through SqlText, so a
        ' name such as O'Neil is sent as 'O''Neil'.
        cmdsqlStr = "insert into [ADM_Menu]([Menu_Prog],[Menu_Code],[Menu_NameT],[Menu_NameE],[FormName],[Ord]) values('" & SqlText(Menu_Prog) & "','" & SqlText(Menu_Code) & "','" & SqlText(Menu_NameT) & "','" & SqlText(Menu_NameE) & "','" & SqlText(Fromcode) & "'," & Ord & ")"
        c_Execute(cmdsqlStr)
    End Sub


    ''' <summary>
    ''' The report counterpart of insertMenuCyber: it targets ADM_Report and includes the given form
    ''' name.
    ''' </summary>
    Public Sub insertReportCyber(ByVal Report_Prog As String, ByVal Report_Code As String, _
                           ByVal Report_NameT As String, ByVal Report_NameE As String, _
                           ByVal Fromcode As String, ByVal Ord As Integer)
        cmdsqlStr = "insert into [ADM_Report]([Report_Prog],[Report_Code],[Report_NameT],[Report_NameE],[FormName],[Ord]) values('" & SqlText(Report_Prog) & "','" & SqlText(Report_Code) & "','" & SqlText(Report_NameT) & "','" & SqlText(Report_NameE) & "','" & SqlText(Fromcode) & "'," & Ord & ")"
        c_Execute(cmdsqlStr)
    End Sub

    ''' <summary>
    ''' Builds exactly the same statement as insertReport_Eco: an ADM_Report_Eco row with an empty
    ''' FormName.
    ''' </summary>
    Public Sub insertReport(ByVal Report_Prog As String, ByVal Report_Code As String, _
                           ByVal Report_NameT As String, ByVal Report_NameE As String, ByVal Ord As Integer)
        cmdsqlStr = "insert into [ADM_Report_Eco]([Report_Prog],[Report_Code],[Report_NameT],[Report_NameE],[FormName],[Ord]) values('" & SqlText(Report_Prog) & "','" & SqlText(Report_Code) & "','" & SqlText(Report_NameT) & "','" & SqlText(Report_NameE) & "',''," & Ord & ")"
        c_Execute(cmdsqlStr)
    End Sub


    ''' <summary>
    ''' Inserts one row into PRT_TmpConfigReduce; all four values are stored as quoted text.
    ''' </summary>
    Public Sub insertReduce(ByVal Reduce_Name As String, _
                        ByVal Reduce_Table As String, _
                        ByVal Reduce_Filed As String, _
                        ByVal Reduce_Type As String)
        ' The column list is split across concatenated literals, and the leading commas keep the
        ' names separated once the pieces are joined.
        cmdsqlStr = "Insert Into [PRT_TmpConfigReduce]([Tmp_ConfigReduceName] " & _
                                                ",[Tmp_ConfigReduceTable]  " & _
                                                ",[Tmp_ConfigReduceFiled]" & _
                                                ",[Tmp_ConfigReduceType]) values('" & SqlText(Reduce_Name) & "','" & SqlText(Reduce_Table) & "','" & SqlText(Reduce_Filed) & "','" & SqlText(Reduce_Type) & "')"
        c_Execute(cmdsqlStr)
    End Sub

    ''' <summary>
    ''' The helper CrateMenu uses; FormName is always written as an empty string, never NULL.
    ''' </summary>
    Public Sub insertMenu(ByVal Menu_Prog As String, ByVal Menu_Code As String, ByVal Menu_NameT As String, ByVal Menu_NameE As String, ByVal Ord As Integer)
        cmdsqlStr = "insert into [ADM_Menu_Eco]([Menu_Prog],[Menu_Code],[Menu_NameT],[Menu_NameE],[FormName],[Ord]) values('" & SqlText(Menu_Prog) & "','" & SqlText(Menu_Code) & "','" & SqlText(Menu_NameT) & "','" & SqlText(Menu_NameE) & "',''," & Ord & ")"
        c_Execute(cmdsqlStr)
    End Sub

    ''' <summary>
    ''' Adds a single ReportCodeCom value; a duplicate or constraint error is absorbed by c_Execute
    ''' like any other failure.
    ''' </summary>
    Public Sub insertPayrollReportCodeCom(ByVal PayrollReportCodeCom As String)
        cmdsqlStr = "Insert Into [PRM_PayrollReportCodeCom]([ReportCodeCom]) values('" & SqlText(PayrollReportCodeCom) & "')"
        c_Execute(cmdsqlStr)
    End Sub

    Public Sub insertReport_Eco(ByVal Report_Prog As String, ByVal Report_Code As String, ByVal Report_NameT As String, ByVal Report_NameE As String, ByVal Ord As Integer)
        cmdsqlStr = "insert into [ADM_Report_Eco]([Report_Prog],[Report_Code],[Report_NameT],[Report_NameE],[FormName],[Ord]) values('" & SqlText(Report_Prog) & "','" & SqlText(Report_Code) & "','" & SqlText(Report_NameT) & "','" & SqlText(Report_NameE) & "',''," & Ord & ")"
        c_Execute(cmdsqlStr)
    End Sub

    ''' <summary>
    ''' Executes one non-query statement in a new connExecute. The call order is begin transaction,
    ''' set the SQL, open the command connection, attach the transaction, execute, then commit.
    ''' </summary>
    Public Function c_Execute(ByVal S As String) As Object
        Try
            ' A new instance per call, assigned to the shared cExecute, so each statement gets its
            ' own connection object and transaction.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cExecute.sqlStr = S
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' Undoes the transaction started in the Try block, so a statement that fails partway
            ' leaves no partial change.
            cExecute.Rollback()
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling every apostrophe: "it's" becomes
    ''' "it''s".
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        ' Nothing passes through unchanged; when concatenated with &, it behaves as an empty
        ' string, so the column receives ''.
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function
End Module
