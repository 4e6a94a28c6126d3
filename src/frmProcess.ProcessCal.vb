' Runs one payroll calculation for the pay period held in KePeriod, KeMonth and KeYear, over the
' employees picked on the form. ProcessCal checks the selection, builds SQL filter fragments
' (WhGroup, CalStr1, whPeriod), asks before repeating a run that already has PRT_Payment rows, and
' loads the employees into the "Load" table of dsLoad. For each row it fills the shared
' Process_PersonID state with period, person, start-date and resignation data, calls CalSalary,
' and writes status text into four columns of that row. After the loop it runs bulk SQL inserts
' and updates on PRT_Payment, then reports results and opens log files when something was logged.
' Option Compare Text makes every string "=" here case-insensitive, including the ChkCust checks.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Path of the text log of employees with no time data. It is used by only one ChkCust value
    ''' and is overwritten on each run.
    ''' </summary>
    Dim notTimeLogPath As String
    ''' <summary>
    ''' When True, the run is part of a batch: the repeat-run question is skipped and the final
    ''' message is the save notice instead of the process summary.
    ''' </summary>
    Dim checkcal As Boolean
    ''' <summary>
    ''' Holds the last line written to the no-time-data log. After the loop, a non-empty value is
    ''' what makes the log file open.
    ''' </summary>
    Dim chkStringP As String
    ''' <summary>
    ''' Data access object on adoConn that loads the employee list. It is created once with the form
    ''' and reused on every run.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the "Load" table: the selected employee rows plus the four status columns added in
    ''' ProcessCal.
    ''' </summary>
    Dim dsLoad As New DataSet
    ''' <summary>
    ''' Rows of the "Resign" table that match the person being processed. Only the first match
    ''' supplies the resign date.
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' Rows of the "Resign_Tax" table that match the person being processed. A non-empty result
    ''' sets CkEndDateTaxResign.
    ''' </summary>
    Dim ndr_tax() As DataRow
#Region "Process Command"
    ''' <summary>
    ''' Before calling, CompanyID, KePeriod, KeMonth, KeYear, ChkCust and the WhereUser,
    ''' WhereCompany and WherePersonStatus1 fragments must be set. Several checks end the Sub early;
    ''' an early exit inside the loop leaves the rows done so far written and skips every post-loop
    ''' step.
    ''' </summary>
    Sub ProcessCal()

        '.............DECLARE VARIABLE...............................
        Dim PeriodNo As String
        Dim i As Integer
        Dim whPeriod As String
        Dim sqlPayroll As String
        Dim j As Integer
        Dim da As Mydata
        Dim dt As System.Data.DataRow
        Dim dsResign As System.Data.DataSet
        ' Index 0 holds the number of loaded rows and index 1 counts rows reached in the loop;
        ' together they drive the progress bar.
        Dim CountPerson(2) As Long
        Dim CalStr1 As String
        Dim TmpCalStr As String
        Dim tmpEmp() As String
        Dim tmpWhereEmp As String

        Dim ErrorPath As String
        Dim str As String
        Dim ChkStr As String
        Dim CountPersonNoProcess As Integer
        Dim TmpData As String


        '.............EXE CODE...............................
        da = New Mydata(adoConn)
        dsResign = New DataSet
        ' ProcessComplete starts each run and each person as True. After each CalSalary call the
        ' loop reads it to decide whether to show the incomplete-process message.
        ProcessComplete = True
        ' Reset on every run so the no-extra-tax choice from an earlier run does not carry over.
        ' It becomes True only when chkTax is checked.
        CalNoTax = False

        '................กรณีไม่คิดภาษีเพิ่ม................................
        If chkTax.Checked = True Then
            CalNoTax = True
        End If

        '..............Where Status Chk..........................
        sqlPayroll = ""
        If chkNoPay.Checked = True Then
            sqlPayroll = " and Prt_Datapay.PayTypeID <>  'X'  "
        End If


        '................ตรวจสอบการกำหนดเงื่อนไข............................................

        'Check เลือกกลุ่ม แต่ไม่ใส่ข้อมูลเงือนไข
        If CkValue = 2 And cmbType.Text = "" Then
            ' Employee-type mode (CkValue 2) needs cmbType. The check runs before any table or SQL
            ' is touched, so exiting here changes nothing.
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  ประเภทพนักงาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf CkValue = 3 And (cmbGroup.Text = "" Or cmbLimit1.Text = "" Or cmbLimit2.Text = "") Then
            ' Group mode (CkValue 3) needs the group and both range limits. A missing lower or
            ' upper limit would leave the range comparison open.
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  กลุ่มข้อมูล  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf CkValue = 4 And (cmbPerson1.Text = "" And cmbPerson2.Text = "") Then
            ' In person mode with both person combos empty, the run may go on only when txtEmp
            ' holds a code list.
            If txtEmp.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  รหัสพนักงาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If

        Dim dsL As DataTable
        i = 0
        'Clear ข้อมูลก่อน Fill ข้อมูลจริง
        Try
            ' Clear keeps the table structure and drops only the rows, so the "Load" table from a
            ' previous run is emptied before it is reloaded.
            dsLoad.Clear()
        Catch ex As Exception
        End Try

        ' The status columns must exist before the loop writes to them. On a later run, adding a
        ' second "Load" table throws and the swallowed exception leaves the existing table and its
        ' columns in place.
        Try
            dsL = New DataTable
            dsL.TableName = "Load"
            dsL.Columns.Add(New DataColumn("BeforeProcess", GetType(String)))
            dsL.Columns.Add(New DataColumn("Process", GetType(String)))
            dsL.Columns.Add(New DataColumn("Save", GetType(String)))
            dsL.Columns.Add(New DataColumn("EndProcess", GetType(String)))
            dsLoad.Tables.Add(dsL)
        Catch ex As Exception
        End Try
        '..............เลือกเงื่อนไข ระบบประมวลผล......................................
        Select Case Val(KePeriod)
            ' KePeriod values 1 to 5 choose the matching period flag column. Any other value,
            ' including text that Val turns into 0, falls to PeriodSP. Example: KePeriod "3" gives
            ' "and PRT_DataPay.Period3", so WhGroup becomes "   and PRT_DataPay.Period3=1 ".
            Case 1
                PeriodNo = "and PRT_DataPay.Period1"
                tmpPeriod = "Period1"
            Case 2
                PeriodNo = "and PRT_DataPay.Period2"
                tmpPeriod = "Period2"
            Case 3
                PeriodNo = "and PRT_DataPay.Period3"
                tmpPeriod = "Period3"
            Case 4
                PeriodNo = "and PRT_DataPay.Period4"
                tmpPeriod = "Period4"
            Case 5
                PeriodNo = "and PRT_DataPay.Period5"
                tmpPeriod = "Period5"
            Case Else
                PeriodNo = "and PRT_DataPay.PeriodSP"
                tmpPeriod = "PeriodSP"
        End Select

        ' Process_PersonID receives the bare column name, not the SQL fragment.
        Process_PersonID.TmpPeriodFix = tmpPeriod

        ' WhGroup always starts with the period flag equal to 1, so only people marked for this
        ' period in PRT_DataPay are selected. Every later filter is appended to it with " and".
        WhGroup = ""
        'เลือก Where Complete entire Period 
        WhGroup = "   " & PeriodNo & "=1 "

        'Fill Where  เลือกตาม ประเภทพนักงาน 
        tmpWhereEmp = ""

        ' All-employees mode adds no filter beyond the period flag.
        If rdiAll.Checked = True Then
        ElseIf rdiType.Checked = True Then
            ' Only WhGroup is used in the SQL below; tmpWhereEmp is built alongside it.
            WhGroup = WhGroup & " and PNT_Person.EmpTypeID='" & SqlLiteralText(cmbType.Value) & "' "
            tmpWhereEmp = WhGroup & " and PNT_Person.EmpTypeID='" & SqlLiteralText(cmbType.Value) & "' "
        ElseIf rdiGroup.Checked = True Then
            ' The group number picks which code column to bound inclusively, and CalStr1 goes into
            ' the whPeriod and sqlCheck subqueries, not into WhGroup. Example: group 7 with limits
            ' "A01" and "A05" gives " and PositionCode >= 'A01' and PositionCode <= 'A05' ". Any
            ' group outside 1 to 11 leaves CalStr1 as Nothing, which concatenates as an empty
            ' string.
            Select Case cmbGroup.Value
                Case 1
                    CalStr1 = " and cmb1Code >= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb1Code <= '" & SqlLiteralText(cmbLimit2.Value) & "'  "
                Case 2
                    CalStr1 = " and cmb2Code >= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb2Code <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 3
                    CalStr1 = " and cmb3Code>= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb3Code <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 4
                    CalStr1 = " and cmb4Code>= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb4Code <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 5
                    CalStr1 = " and cmb5Code>= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb5Code <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 6
                    CalStr1 = " and cmb6Code >= '" & SqlLiteralText(cmbLimit1.Value) & "' and cmb6Code <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 7
                    CalStr1 = " and PositionCode >= '" & SqlLiteralText(cmbLimit1.Value) & "' and PositionCode <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 8
                    CalStr1 = " and LevelCode >= '" & SqlLiteralText(cmbLimit1.Value) & "' and LevelCode <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 9
                    CalStr1 = " and ContractID >= '" & SqlLiteralText(cmbLimit1.Value) & "' and ContractID <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 10
                    CalStr1 = " and EmptypeCode >= '" & SqlLiteralText(cmbLimit1.Value) & "' and EmptypeCode <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
                Case 11
                    CalStr1 = " and TypeprocesssalaryName >= '" & SqlLiteralText(cmbLimit1.Value) & "' and TypeprocesssalaryName <= '" & SqlLiteralText(cmbLimit2.Value) & "' "
            End Select

        ElseIf rdiPersonCode.Checked = True Then
            ' The comma list is split as typed, and each code is quoted with its single quotes
            ' doubled. Example: "E01,E02" becomes "'E01','E02'" inside an IN list. Items are not
            ' trimmed, so a space after a comma stays part of the code.
            If txtEmp.Text <> "" Then
                TmpCalStr = ""
                tmpEmp = txtEmp.Text.Split(",")
                For j = 0 To tmpEmp.Length - 1
                    If TmpCalStr = "" Then
                        TmpCalStr = "'" & tmpEmp(j).Replace("'", "''") & "'"
                    Else
                        TmpCalStr = TmpCalStr & ",'" & tmpEmp(j).Replace("'", "''") & "'"
                    End If
                Next
                WhGroup = WhGroup & " and (PNT_Person.PersonCode in (" & TmpCalStr & "))"
                tmpWhereEmp = tmpWhereEmp & " and (PNT_Person.PersonCode in (" & TmpCalStr & "))"
            Else
                ' With both combos filled, the match is an inclusive PersonCode range. With only
                ' one filled, it is an equality on that code.
                If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
                    WhGroup = WhGroup & " and PNT_Person.PersonCode >='" & Trim(cmbPerson1.Text).Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & Trim(cmbPerson2.Text).Replace("'", "''") & "' "
                    tmpWhereEmp = tmpWhereEmp & " and PNT_Person.PersonCode >='" & Trim(cmbPerson1.Text).Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & Trim(cmbPerson2.Text).Replace("'", "''") & "' "
                Else
                    If cmbPerson1.Text <> "" Then
                        WhGroup = WhGroup & " and PNT_Person.PersonCode ='" & Trim(cmbPerson1.Text).Replace("'", "''") & "' "
                        tmpWhereEmp = tmpWhereEmp & " and PNT_Person.PersonCode ='" & Trim(cmbPerson1.Text).Replace("'", "''") & "'  "
                    End If

                    If cmbPerson2.Text <> "" Then
                        WhGroup = WhGroup & " and PNT_Person.PersonCode ='" & Trim(cmbPerson2.Text).Replace("'", "''") & "' "
                        tmpWhereEmp = tmpWhereEmp & " and PNT_Person.PersonCode ='" & Trim(cmbPerson2.Text).Replace("'", "''") & "'  "
                    End If
                End If
            End If
        End If

        ' Subquery of PersonIDs limited by WhereUser and CalStr1 only. WhereUser has to supply a
        ' complete first condition, because CalStr1 begins with " and" directly after "Where ". It
        ' is appended to the load query and to the post-loop SQL as an extra IN filter.
        whPeriod = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM            PRT_DataPay INNER JOIN       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN        PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN        PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN   PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN          PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN       PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN          PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN        PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                   "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & CalStr1 & " ) "

        Dim daCheck As Mydata
        Dim dsCheck As DataSet
        Dim sqlCheck As String

        daCheck = New Mydata(adoConn)
        dsCheck = New DataSet

        ' Same join as whPeriod, but it also applies WhereCompany and WhGroup. The repeat-run
        ' check therefore sees exactly the people this run would select.
        sqlCheck = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM " & _
                    "          PRT_DataPay INNER JOIN       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN        PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                    "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN        PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN   PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN          PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                    "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN       PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN          PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN        PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       PNM_Cmb5 ON" & _
                    " PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & CalStr1 & WhGroup & " ) "

        ' Looks for any payment row already written for this month, year and period among the
        ' selected people.
        sqlStr = "select distinct PersonID From PRT_Payment where PayMonth='" & KeMonth & "' and PayYear='" & KeYear & "' and PayPeriod='" & KePeriod & "' " & sqlCheck

        daCheck.GetDataset(dsCheck, sqlStr, "Pay")

        ' Any existing row counts as an earlier run. The user is asked unless checkcal marks a
        ' batch run, and answering No ends the Sub before anything is written.
        If dsCheck.Tables("Pay").Rows.Count <> 0 Then
            If checkcal = True Then ' checkcal คือ การประมวลผลเป็นชุด ต้องการประมวลผลซ้ำ (ไม่ถาม)
            Else
                ' Process ซ้ำใช่ไม่
                If MessageBox.Show(Tmsg.มีการประมวลผลแล้วคุณต้องการประมวลผลซ้ำใช่ไม่, Tmsg.แจ้ง, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If


        ' ChkCust chooses the base SELECT from LoadSQLPayroll. All three branches share the same
        ' WHERE, leave out PayTypeID 'X', and sort by PersonCode. People with type 'X' get their
        ' lines from the post-loop insert instead.
        If ChkCust = "obnedor" Then

            sqlStr = LoadSQLPayroll.sqlDataPaydaicel & " Where " _
                       & WhereUser & WhereCompany & WherePersonStatus1 _
                       & WhGroup _
                       & whPeriod & " and PayTypeID <> 'X' Order by PNT_Person.PersonCode"

            daLoad.GetDataset(dsLoad, sqlStr, "Load")

        ElseIf ChkCust = "valvinia" Then

            sqlStr = LoadSQLPayroll.sqlDataPayvanda & " Where " _
                       & WhereUser & WhereCompany & WherePersonStatus1 _
                       & WhGroup _
                       & whPeriod & " and PayTypeID <> 'X' Order by PNT_Person.PersonCode"

            daLoad.GetDataset(dsLoad, sqlStr, "Load")

        Else

            sqlStr = LoadSQLPayroll.sqlDataPay & " Where " _
                       & WhereUser & WhereCompany & WherePersonStatus1 _
                       & WhGroup _
                       & whPeriod & " and PayTypeID <> 'X' Order by PNT_Person.PersonCode"

            daLoad.GetDataset(dsLoad, sqlStr, "Load")
            ' ChkStr is filled only in the default branch.
            ChkStr = sqlStr

        End If

        ' Tax and fund settings must be loaded before any CalSalary call in the loop.
        GetConfigPayroll()   ' Get  ตัวแปร Config ภาษี Module  ( .. สังคม .. กองทุน สำรอง .. ภาษี .. ปกติ พิเศษ .. ) 

        '..........Process Cal Period 

        If ChkCust = "soldato" Then
            ' For one ChkCust value, the WDTK control value is passed to Process_PersonID as text.
            Process_PersonID.TmpWDTK = CStr(WDTK.Value)
        End If

        ' When checkclose is 1, the run stops after loading, before any person is calculated or
        ' any payment row is written.
        If checkclose = 1 Then
            Exit Sub
        End If

        ' Period context shared by every CalSalary call. It is set once here, while the per-person
        ' fields are set inside the loop.
        Process_PersonID.TmpCompanyID = CompanyID
        Process_PersonID.TmpPeriod = KePeriod
        Process_PersonID.TmpMonth = KeMonth
        Process_PersonID.TmpYear = KeYear

        CountPerson(0) = 0
        CountPerson(1) = 0
        CountPerson(2) = 0

        ' Total for the progress bar. Inside the loop it is at least 1, so the division below
        ' never divides by zero.
        CountPerson(0) = dsLoad.Tables("Load").Rows.Count

        P1.Visible = True
        P2.Visible = True
        XtraProgressBar1.BarValue = 0

        ' True in person mode when the two combos match (including both empty) or exactly one is
        ' filled. Without a txtEmp list, this opens Process_PersonID's error file; the matching
        ' check after the loop closes it.
        If rdiPersonCode.Checked = True And (cmbPerson1.Text.Trim = cmbPerson2.Text.Trim _
            Or (cmbPerson1.Text <> "" And cmbPerson2.Text = "") _
            Or (cmbPerson1.Text = "" And cmbPerson2.Text <> "")) Then
            If txtEmp.Text = "" Then
                Process_PersonID.CK_File = True
                Process_PersonID.File_error_Open()
                Process_PersonID.File_GetAllow()
            End If
        End If

        ' Income rounding is read once for the whole run.
        Process_PersonID.GetRound_Income()

        If ChkCust = "dormetro" Then
            ' Opened with append False, so each run starts a new no-time-data log.
            notTimeLogPath = Application.StartupPath & "\NotTime.txt"
            logWriter = New System.IO.StreamWriter(notTimeLogPath, False, System.Text.Encoding.Default)

            ' TmpData keeps the salary-calc mode from before the loop. Each person's value is
            ' derived from this base rather than from the previous person's result.
            TmpData = Process_PersonID.TmpSalaryCal
        End If

        ' One pass per loaded employee. A row is judged later by whether its "Save" column was
        ' filled.
        For i = 0 To (dsLoad.Tables("Load").Rows.Count) - 1


            ' Marks the row as started, so a row that stops partway shows how far it got.
            dsLoad.Tables("Load").Rows(i).Item("BeforeProcess") = "เริ่มประมวลผล"
            ' Cleared per person so the incomplete-process message shows only this person's error
            ' text.
            Process_PersonID.TmpError = ""


            ' Lets the form repaint and the progress bar move during a long loop.
            System.Windows.Forms.Application.DoEvents()
            CountPerson(1) = CountPerson(1) + 1


            'fixed Error Run Progressbar 
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of rows reached, truncated. Example: row 3 of 8 gives Int(37.5) = 37.
                ' The guard stops updates once BarValue reaches BarMax.
                XtraProgressBar1.BarValue = CInt(Int((CountPerson(1) / CountPerson(0)) * 100))
                XtraProgressBar1.TextBegin = dsLoad.Tables("Load").Rows(i).Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            'End fixed

            CkStartDate = False
            CkEndDate = False

            Process_PersonID.TmpPersonID = dsLoad.Tables("Load").Rows(i).Item("PersonID")
            ' Appending "" turns a DBNull into an empty string before Trim.
            Process_PersonID.TmpFatherIden = Trim(dsLoad.Tables("Load").Rows(i).Item("FatherIden") & "")
            Process_PersonID.TmpMotherIden = Trim(dsLoad.Tables("Load").Rows(i).Item("MotherIden") & "")

            If ChkCust = "dormetro" Then
                ' For one ChkCust value, the salary-calc mode is worked out per person from the
                ' base saved in TmpData.
                Process_PersonID.TmpSalaryCal = ChkSalaryCalTmpTime(Process_PersonID.TmpPersonID, TmpData)
            End If

            Process_PersonID.TmpTypeProcessSalary = dsLoad.Tables("Load").Rows(i).Item("TypeProcessSalary")


            If ChkCust = "obnedor" Then
                Process_PersonID.TmpPositionid = dsLoad.Tables("Load").Rows(i).Item("PositionID")
            End If

            If ChkCust = "valvinia" Then
                ' Both provident fund amounts are copied only when neither is DBNull. Otherwise
                ' Process_PersonID keeps the values it already held.
                If IsDBNull(dsLoad.Tables("Load").Rows(i).Item("PFMoney")) = False And IsDBNull(dsLoad.Tables("Load").Rows(i).Item("PFCMoney")) = False Then
                    Process_PersonID.TmpPFMoneyFix = dsLoad.Tables("Load").Rows(i).Item("PFMoney")
                    Process_PersonID.TmpPFCMoneyFix = dsLoad.Tables("Load").Rows(i).Item("PFCMoney")
                End If
            End If


            'Cal กรณีงวดพิเศษ
            If CkPeriodSP <> 0 Then

                ' Special-period branch. The special-period setup is read again for each person,
                ' and a missing setup ends the whole run at this person.
                GetPeriodPayroll_SP()
                If ChkPeriodWork_SetSP = False Then
                    MsgBox("ไม่ได้ตั้งงวดพิเศษในการประมวล ระบบเงินเดือน", MsgBoxStyle.Information, "ERROR")
                    Exit Sub
                End If

                ' The start date is the only per-person date the special-period branch sets before
                ' CalSalary.
                Process_PersonID.TmpEmpStartDate = dsLoad.Tables("Load").Rows(i).Item("StartDate")

                'fixed SalaryCal   P  Process 0

                If ChkCust = "alvitia" Or Process_PersonID.TmpChkOTSpacial = "Y" Then
                    ' Mode "P" skips the time-data lookup.
                    If Process_PersonID.TmpSalaryCal = "P" Then  ' P คือ Process 0            
                    Else
                        ' GetPeriodTime sets ChkPeriodWork. Without time data, one ChkCust value
                        ' logs the person and still calculates; every other value ends the run.
                        GetPeriodTime()

                        If ChkPeriodWork = False Then
                            If ChkCust = "dormetro" Then
                                chkStringP = "ไม่มีข้อมูลจากระบบเวลา รหัส  " & dsLoad.Tables("Load").Rows(i).Item("PersonCode")
                                File_WriteLineP(chkStringP)
                            Else
                                MsgBox("ไม่มีข้อมูลจากระบบเวลา")
                                Exit Sub
                            End If
                        End If
                    End If
                End If


                ' The Process and Save columns bracket CalSalary. If CalSalary throws, Save stays
                ' empty and the row is reported as failed.
                dsLoad.Tables("Load").Rows(i).Item("Process") = "ประมวลผลงวดพิเศษ"

                ' Calculates and saves this person for the special period using the
                ' Process_PersonID fields set above.
                Process_PersonID.CalSalary()
                dsLoad.Tables("Load").Rows(i).Item("Save") = "Save ประมวลผลงวดพิเศษ"

            Else ' Cal กรณี งวดปกติ


                ' Normal-period branch. GetStartEndPeriod fills the work-period dates on
                ' Process_PersonID and sets ChkPeriodWork.
                GetStartEndPeriod()

                ' Without period data, one ChkCust value logs the person and skips CalSalary while
                ' the per-person updates below still run. Every other value ends the run.
                If ChkPeriodWork = False Then
                    If ChkCust = "dormetro" Then
                        chkStringP = "ไม่มีข้อมูลจากระบบเวลา รหัส  " & dsLoad.Tables("Load").Rows(i).Item("PersonCode")
                        File_WriteLineP(chkStringP)
                    Else
                        Exit Sub
                    End If

                Else

                    ' For one ChkCust value, when the work period starts and ends on the same
                    ' date, the resignation window uses the "P" dates instead.
                    If ChkCust = "ixvibex" Then
                        If Process_PersonID.TmpPeriodDateStartWork = Process_PersonID.TmpPeriodDateEndWork Then
                            sqlStr = " select Personid  , ResignDate From PNT_Resign " _
                               & " where Resigndate >= '" & ConvertDate(Process_PersonID.TmpPeriodDateStartWorkP) & "' and ResignDate <= '" & ConvertDate(Process_PersonID.TmpPeriodDateEndWorkP) & "' "
                        Else
                            sqlStr = " select Personid  , ResignDate From PNT_Resign " _
                            & " where Resigndate >= '" & ConvertDate(Process_PersonID.TmpPeriodDateStartWork) & "' and ResignDate <= '" & ConvertDate(Process_PersonID.TmpPeriodDateEndWork) & "' "
                        End If
                    Else
                        sqlStr = " select Personid  , ResignDate From PNT_Resign " _
                           & " where Resigndate >= '" & ConvertDate(Process_PersonID.TmpPeriodDateStartWork) & "' and ResignDate <= '" & ConvertDate(Process_PersonID.TmpPeriodDateEndWork) & "' "
                    End If

                    ' Clear is wrapped because the "Resign" table does not exist before the first
                    ' person. The table holds every resignation in the window, not just this
                    ' person's, and is reloaded for each person.
                    Try
                        dsResign.Tables("Resign").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(dsResign, sqlStr, "Resign")
                    ' When TmpChkTaxResign is "Y", a second window ending at
                    ' TmpPeriodDateEndWork_TaxResign finds people who resigned during the period
                    ' but still have tax collected in it.
                    If Process_PersonID.TmpChkTaxResign = "Y" Then
                        'เพิ่ม หา พนักงานที่ ออกระหว่างงวด แต่เก็บเงินในงวด
                        sqlStr = " select Personid  , ResignDate From PNT_Resign " _
                           & " where Resigndate >= '" & ConvertDate(Process_PersonID.TmpPeriodDateStartWork) & "' and ResignDate <= '" & ConvertDate(Process_PersonID.TmpPeriodDateEndWork_TaxResign) & "' "

                        Try
                            dsResign.Tables("Resign_Tax").Clear()
                        Catch ex As Exception
                        End Try
                        da.GetDataset(dsResign, sqlStr, "Resign_Tax")

                        ' The filter reads as "PersonID=123" for person 123.
                        ndr_tax = dsResign.Tables("Resign_Tax").Select("PersonID=" & Process_PersonID.TmpPersonID & " ")
                        If ndr_tax.Length <> 0 Then
                            ' หา พนักงานที่ ออกระหว่างงวด แต่เก็บเงินในงวด
                            CkEndDateTaxResign = True
                        Else
                            CkEndDateTaxResign = False
                        End If

                    Else
                        CkEndDateTaxResign = False
                    End If

                    ' Copying DBNull StartDate or ChkNation into these fields would throw.
                    Process_PersonID.TmpEmpStartDate = dsLoad.Tables("Load").Rows(i).Item("StartDate")
                    Process_PersonID.TmpChkNation = dsLoad.Tables("Load").Rows(i).Item("ChkNation")

                    ' CkStartDate marks a mid-period start: strictly after the period start and on
                    ' or before its end. Example: for a period from the 1st to the 31st, a start
                    ' on the 15th sets it, while a start on the 1st does not.
                    If (Process_PersonID.TmpEmpStartDate.Date > Process_PersonID.TmpPeriodDateStartWork.Date) And (Process_PersonID.TmpEmpStartDate.Date <= Process_PersonID.TmpPeriodDateEndWork.Date) Then
                        CkStartDate = True
                    End If

                    ' With several matching resignations, the first row's date is used.
                    ndr = dsResign.Tables("Resign").Select("PersonID=" & Process_PersonID.TmpPersonID & " ")

                    If ndr.Length <> 0 Then
                        CkEndDate = True
                        Process_PersonID.TmpEmpEndDate = ndr(0)("ResignDate")
                    Else
                        CkEndDate = False
                        ' Cleared so the previous person's resign date does not carry over.
                        Process_PersonID.TmpEmpEndDate = Nothing
                    End If

                    'หา พนักงานที่ ออกจากงาน ก่อนวันที่ เริ่มจ่าย (ก่อนต้นเดือน)
                    sqlStr = " select Personid  , ResignDate From PNT_Resign " _
                       & " where Resigndate < '" & ConvertDate(Process_PersonID.TmpPeriodDateStartWork) & "' and PersonId = " & Process_PersonID.TmpPersonID & " and resignstatus = 0  "

                    ' The "Resign" table is reused for a different query, so ndr must already have
                    ' been read. This query lists resignations before the period start with
                    ' resignstatus 0 for this person only, and sets CkEndDateNoPay.
                    Try
                        dsResign.Tables("Resign").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(dsResign, sqlStr, "Resign")
                    If dsResign.Tables("Resign").Rows.Count <> 0 Then
                        ' หา พนักงานที่ ออก ก่อนงวด
                        CkEndDateNoPay = True
                    Else
                        CkEndDateNoPay = False
                    End If

                    'fixed ระบบจะ Process ทุกรายการเมื่อเข้าเงื่อนไขวันที่เริ่มเข้าทำงาน ก่อน หรือ = วันที่จ่าย
                    ' Process ทุกคน เมื่อวันที่เริ่มทำงาน ก่อนวันที่จ่าย
                    If Process_PersonID.TmpEmpStartDate.Date <= Process_PersonID.TmpPeriodDateEndWorkP.Date Then
                        ' Anyone who starts on or before the pay end date is calculated, even with
                        ' no work days in the period.
                        dsLoad.Tables("Load").Rows(i).Item("Process") = "ประมวลผลงวดปกติ"
                        Process_PersonID.CalSalary()
                        dsLoad.Tables("Load").Rows(i).Item("Save") = "Save ประมวลผลงวดปกติ"
                    Else
                        ' People who start after the pay end date are not calculated, but Save is
                        ' still filled, so they count as saved in the later report.
                        dsLoad.Tables("Load").Rows(i).Item("Process") = "วันเริ่มงานไม่อยู่ในงวด"
                        dsLoad.Tables("Load").Rows(i).Item("Save") = "Save ประมวลผลงวดปกติ"
                    End If

                End If

            End If

            ' CountPersonProcess is decreased here and increased again below, so a failed person
            ' leaves the count unchanged.
            If ProcessComplete = False Then

                MsgBox("ประมวลผลไม่สมบูรณ์ รหัส " & dsLoad.Tables("Load").Rows(i).Item("PersonCode") _
                                & " ตรวจสอบ จำนวนวันทำงาน ต่อเดือน และ ต่อวัน และ วันที่ลาออก " _
                                & Process_PersonID.TmpError)
                CountPersonProcess -= 1
            End If

            ' Reset so the next person starts with ProcessComplete True.
            ProcessComplete = True
            'Update Difference Salary
            sqlStr = "Update PRT_DataPay set DiffSalary = " & TmpDiffSalary & "  where personid = " & dsLoad.Tables("Load").Rows(i).Item("PersonId") & " "
            ' Writes TmpDiffSalary as it stands after this person's step. It runs whether or not
            ' CalSalary was called.
            cmdExecute(sqlStr)
            'update ต้องไม่ตรวจสอบ เป็น พนักงานพิเศษ

            sqlStr = "update prt_payment set ChkTax = IncomeTax, ChkSSF =  IncomeSSF , ChkPF = IncomePF From Prt_Payment , PR_ConfigIncome Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "' and id_company = " & CompanyID & " and prt_payment.personid = " & dsLoad.Tables("Load").Rows(i).Item("PersonId") & " "
            ' Copies the tax, social-security and fund flags from PR_ConfigIncome onto this
            ' person's payment lines for the period.
            cmdExecute(sqlStr)

            'fixed ระบบจะไม่ Update ภาษี 1 ถ้าพนักงานไม่มีฐานเลย  
            sqlStr = "update prt_payment set ChkTax = 1  From Prt_Payment , PR_ConfigIncome Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "' and id_company = " & CompanyID & " and prt_payment.personid = " & dsLoad.Tables("Load").Rows(i).Item("PersonId") & " " _
                               & " and  PRT_Payment.Incomeauto = 'A19'  "

            ' Must run after the flag copy above; otherwise the copy would overwrite ChkTax = 1 on
            ' the A19 line.
            cmdExecute(sqlStr)
            ' Counts every row that reaches this point, whether or not CalSalary ran.
            CountPersonProcess = CountPersonProcess + 1

            ' Marks the row as finished, so the failure report can show how far each row got.
            dsLoad.Tables("Load").Rows(i).Item("EndProcess") = "จบประมวลผล"

        Next

        'Close file ErrorLogTime
        If ChkCust = "dormetro" Then


            ':::::::::::::Close File Error_LogTime:::::::::::::::
            logWriter.Close()
            ' chkStringP is only set when a line was written, so the file opens only when someone
            ' was logged. logWriter is closed first so the text is flushed.
            If Not (chkStringP = "") Then
                System.Diagnostics.Process.Start(Application.StartupPath & "\NotTime.txt")
            End If

        End If

        ' After the loop, people whose PRT_DataPay has PayTypeID 'X' (left out of the load) get a
        ' zero-amount line for each income with IncomeShow = 1, carrying the configured flags.
        sqlStr = " Insert into PRT_Payment ( PersonID ,	PayPeriod ,	PayMonth ,	PayYear ,	IncomeAuto ,	Amount ,ChkTax  ,	ChkSSF ,ChkPF, NoTawi50  ) " _
                         & "Select  Pnt_Person.PersonID , '" & KePeriod & "'  as payperiod  , '" & KeMonth & "'  as PayMonth , '" & KeYear & "'  as PayYear , IncomeAuto , 0 as Amount , IncomeTax  as ChkTax , InComeSSF as ChkSSF , IncomePF as ChkPF  , 0 as NoTawi50 " _
                         & "From PNT_Person , PR_ConfigIncome , PRT_DataPay Where PNT_Person.CompanyID  = PR_ConfigIncome.ID_Company and Pnt_Person.PersonID = PRT_Datapay.PersonID  and IncomeShow = 1 and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & " and PNT_Person.PersonID in (Select Personid From PRT_DataPay Where PayTypeID = 'X' )  " & WhGroup & whPeriod

        '16/06/2014 Change Line ของภาษี Tax Tax 1
        cmdExecute(sqlStr)
        'fixed EmpTypeID 99  Insert Tax 

        sqlStr = " Insert into PRT_Payment ( PersonID ,	PayPeriod ,	PayMonth ,	PayYear ,	IncomeAuto ,	Amount ,ChkTax  ,	ChkSSF ,ChkPF , NoTawi50  ) " _
                         & "Select  Pnt_Person.PersonID , '" & KePeriod & "'  as payperiod  , '" & KeMonth & "'  as PayMonth , '" & KeYear & "'  as PayYear , 'A18' as IncomeAuto , 0 as Amount ,1 as ChkTax , 0 as ChkSSF , 0 as ChkPF ,   0 as NoTawi50  " _
                         & "From PNT_Person , PRT_DataPay Where Pnt_Person.PersonID = PRT_Datapay.PersonID  and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  " & WhGroup & whPeriod

        '16/06/2014 Change Line ของภาษี Tax Tax 1
        cmdExecute(sqlStr)


        'Fixed Value 0 Error System Developer
        sqlStr = " Insert into PRT_Payment ( PersonID ,	PayPeriod ,	PayMonth ,	PayYear ,	IncomeAuto ,	Amount ,ChkTax  ,	ChkSSF ,ChkPF , NoTawi50  ) " _
                              & "Select  Pnt_Person.PersonID , '" & KePeriod & "'  as payperiod  , '" & KeMonth & "'  as PayMonth , '" & KeYear & "'  as PayYear , 'A19' as IncomeAuto , 0 as Amount ,1 as ChkTax , 0 as ChkSSF , 0 as  ChkPF  , 0 as NoTawi50  " _
                              & "From PNT_Person , PRT_DataPay Where Pnt_Person.PersonID = PRT_Datapay.PersonID  and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  " & WhGroup & whPeriod

        'Change Line ของภาษี Tax 1
        cmdExecute(sqlStr)

        'Fixed Incme SSO E6 Set ChkSSF = 0 

        sqlStr = " Insert into PRT_Payment ( PersonID ,	PayPeriod ,	PayMonth ,	PayYear ,	IncomeAuto ,	Amount ,ChkTax  ,	ChkSSF ,ChkPF ,NoTawi50 ) " _
                              & "Select  Pnt_Person.PersonID , '" & KePeriod & "'  as payperiod  , '" & KeMonth & "'  as PayMonth , '" & KeYear & "'  as PayYear , 'E6' as IncomeAuto , 0 as Amount ,0 as ChkTax , 0 as ChkSSF , 0 as ChkPF  , 0 as NoTawi50  " _
                              & "From PNT_Person , PRT_DataPay Where Pnt_Person.PersonID = PRT_Datapay.PersonID  and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  " & WhGroup & whPeriod

        ' Together with the A18 and A19 inserts just above, this adds a fixed zero-amount line for
        ' every selected person. A18 and A19 carry ChkTax 1, while E6 carries all flags as 0.
        cmdExecute(sqlStr)

        ' Copies the Cmb1 code and name onto this period's payment lines. Because of the inner
        ' join, people with no matching Cmb1 row keep their current values. The next five updates
        ' follow the same pattern for Cmb2 to Cmb6.
        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb1Code = PNM_Cmb1.Cmb1Code , PRT_Payment.Cmb1NameT = PNM_Cmb1.Cmb1NameT  From PNT_Person  , PNM_Cmb1 , PRT_Payment , PRT_DataPay Where PNT_Person.Cmb1ID  = PNM_Cmb1.Cmb1ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and PNT_Person.PersonID  =  PRT_Datapay.PersonID  and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb2Code = PNM_Cmb2.Cmb2Code , PRT_Payment.Cmb2NameT = PNM_Cmb2.Cmb2NameT  From PNT_Person  , PNM_Cmb2 , PRT_Payment ,PRT_DataPay Where PNT_Person.Cmb2ID  = PNM_Cmb2.Cmb2ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and PNT_Person.PersonID  =  PRT_Datapay.PersonID  and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and  " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb3Code = PNM_Cmb3.Cmb3Code , PRT_Payment.Cmb3NameT = PNM_Cmb3.Cmb3NameT  From PNT_Person  , PNM_Cmb3 , PRT_Payment ,PRT_DataPay Where PNT_Person.Cmb3ID  = PNM_Cmb3.Cmb3ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and PNT_Person.PersonID  =  PRT_Datapay.PersonID and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and   " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb4Code = PNM_Cmb4.Cmb4Code , PRT_Payment.Cmb4NameT = PNM_Cmb4.Cmb4NameT  From PNT_Person  , PNM_Cmb4 , PRT_Payment ,PRT_DataPay Where PNT_Person.Cmb4ID  = PNM_Cmb4.Cmb4ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and  PNT_Person.PersonID  =  PRT_Datapay.PersonID  and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and  " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb5Code = PNM_Cmb5.Cmb5Code , PRT_Payment.Cmb5NameT = PNM_Cmb5.Cmb5NameT  From PNT_Person  , PNM_Cmb5 , PRT_Payment ,PRT_DataPAy Where PNT_Person.Cmb5ID  = PNM_Cmb5.Cmb5ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and  PNT_Person.PersonID  =  PRT_Datapay.PersonID  and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and  " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        sqlStr = " Update PRT_Payment Set PRT_Payment.Cmb6Code = PNM_Cmb6.Cmb6Code , PRT_Payment.Cmb6NameT = PNM_Cmb6.Cmb6NameT  From PNT_Person  , PNM_Cmb6 , PRT_Payment ,PRT_DataPay Where PNT_Person.Cmb6ID  = PNM_Cmb6.Cmb6ID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and  PNT_Person.PersonID  =  PRT_Datapay.PersonID and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'   and " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        ' Same copy for the position code and name, which ends the label updates.
        sqlStr = " Update PRT_Payment Set PRT_Payment.PositionCode = PNM_Position.PositionCode , PRT_Payment.PositionNameT = PNM_Position.PositionNameT  From PNT_Person  , PNM_Position , PRT_Payment ,PRT_DataPay Where PNT_Person.PositionID  = PNM_Position.PositionID  and PNT_Person.PersonID  =  PRT_Payment.PersonID and PNT_Person.PersonID  =  PRT_Datapay.PersonID and Paymonth = '" & KeMonth & "' and PayPeriod = '" & KePeriod & "' and payyear = '" & KeYear & "'  and  " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & whPeriod & "  "
        cmdExecute(sqlStr)

        ' Runs after every insert and update of the run.
        CheckLog()

        ' For these ChkCust values, a report file lists each loaded row whose Save column stayed
        ' empty.
        If ChkCust = "elvonix" Or ChkCust = "oblemex" _
        Or ChkCust = "carabao" Or ChkCust = "dortario" Then

            ErrorPath = Application.StartupPath & "\PersonNoProcess.txt"
            Dim CountPersonNoProcess1 As Integer
            CountPersonNoProcess = 0
            CountPersonNoProcess1 = 0

            ' With no loaded rows, only the completion message is shown and no file is written.
            If dsLoad.Tables("Load").Rows.Count = 0 Then
                If checkcal = True Then ' checkcal คือ การประมวลผลเป็นชุด ต้องการประมวลผลซ้ำ (ไม่ถาม)
                    MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(Tmsg.ประมวลผลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' Overwrites the report file each run.
                logWriter = New System.IO.StreamWriter(ErrorPath, False, System.Text.Encoding.Default)

                str = "รหัสพนักงานที่ไม่สามารถประมวลผลได้ตามเงื่อนไข"
                File_WriteLine(str)

                Dim dsRow As System.Data.DataRow
                For Each dsRow In dsLoad.Tables("Load").Rows

                    ' An empty Save column marks a failed row. CountPersonNoProcess counts every
                    ' row and CountPersonNoProcess1 the saved ones. Example: 10 rows with 2
                    ' failures show 10 selected and 8 succeeded.
                    If Trim(dsRow("Save") & "") = "" Then
                        str = "รหัส " & Trim(dsRow("PersonCode") & "") & " " & Trim(dsRow("FNameT") & "") & "  " & Trim(dsRow("LNameT") & "") & " >> " & Trim(dsRow("Beforeprocess") & "") & " >> " & Trim(dsRow("process") & "") & " >> ไม่สามารถ Save ข้อมูลได้ >> " & Trim(dsRow("Endprocess") & "")
                        File_WriteLine(str)
                    Else
                        CountPersonNoProcess1 = CountPersonNoProcess1 + 1
                    End If
                    CountPersonNoProcess = CountPersonNoProcess + 1
                Next
                If checkcal = True Then ' checkcal คือ การประมวลผลเป็นชุด ต้องการประมวลผลซ้ำ (ไม่ถาม)
                    MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(Tmsg.ประมวลผลเรียบร้อย & " จำนวนพนักงานที่เลือกประมวลทั้งหมด " & CountPersonNoProcess & " คน  จำนวนพนักงานที่ประมวลผลสำเร็จ " & CountPersonNoProcess1 & " คน ", Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                logWriter.Close()
                ' str still holds the header only when no failure line was written, so Notepad
                ' opens only when at least one row failed.
                If Not (str = "รหัสพนักงานที่ไม่สามารถประมวลผลได้ตามเงื่อนไข") Then
                    Process.Start("notepad.exe", ErrorPath)
                End If
            End If
        Else
            If checkcal = True Then ' checkcal คือ การประมวลผลเป็นชุด ต้องการประมวลผลซ้ำ (ไม่ถาม)
                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Tmsg.ประมวลผลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        ' Hides the progress panels on every path that reaches this point.
        P1.Visible = False
        P2.Visible = False

        ' Same condition as before the loop. The error file opened there is closed only when
        ' ChkCal is checked, and it is shown only when Process_PersonID flagged an error.
        If rdiPersonCode.Checked = True And (cmbPerson1.Text.Trim = cmbPerson2.Text.Trim _
            Or (cmbPerson1.Text <> "" And cmbPerson2.Text = "") _
            Or (cmbPerson1.Text = "" And cmbPerson2.Text <> "")) Then
            If txtEmp.Text = "" And ChkCal.Checked = True Then
                Process_PersonID.File_error_Close()
                If Process_PersonID.IsError = True Then
                    Process.Start("notepad.exe", Process_PersonID.ErrorFilename)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string, and doubling each single
    ''' quote keeps the value inside one quoted SQL literal. Example: O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlLiteralText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
#End Region

End Class
