' Holds the session-wide state of a salary, loan and reporting application, plus helpers that its
' forms share. Public fields carry connection settings, the signed-in user, company, language and
' indexed permission flags, and every form reads and writes the same copies. The grouping builders
' turn a comma-separated list of codes "1" to "10" into Crystal Reports formula text, SQL column
' lists or sort lists. They pick tables and captions from Lang or LangG, CmbTable and ChkCust. The
' cmdExecute family runs one SQL statement in its own transaction and reports failure through
' ErrDes, ErrNum and CkCmdError instead of throwing. FindPF and chkLoanCredit read figures through
' Mydata.
Option Compare Text
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
''' <summary>
''' Because of Option Compare Text above, every string =, &lt;&gt; and Select Case in this module
''' ignores case, so "e", "t" or a ChkCust value typed in another case still matches; String.Replace
''' is not affected by that option. Module members are shared, so a value written by one form is
''' exactly what every other form sees next.
''' </summary>
Module ModulClass

    ''Add Keep Service
    Public stdate As Boolean
    Public ChildID As String
    Public ChkPeriodWork_SetSP As Boolean
    Public TmpRenteren As String
    ''' <summary>
    ''' Adapter and dataset used only by FindPF. They are created on its first call with the adoConn
    ''' value of that moment and then reused, so a later change to adoConn does not reach them.
    ''' </summary>
    Private daFindPF As Mydata
    Private dsFindPF As DataSet


    ''' <summary>
    ''' Groups table-name constants, which are read through the type itself, as in
    ''' TableName.MP_Family; TB is an ordinary per-instance field.
    ''' </summary>
    Public Structure TableName
        Public TB As String
        Public Const MT_WFYear = "WelfareYear"
        Public Const MP_Family = "WFFamily"

    End Structure

    ''' <summary>
    ''' VB array bounds are upper indexes, so Msg holds 41 entries, 0 to 40.
    ''' </summary>
    Public Msg(40) As String
    ''' <summary>
    ''' Six captions each, indexes 0 to 5. getStr and the grouping builders map grouping code n (1
    ''' to 6) to index n - 1, so LabelT and LabelE must be filled before any of them runs, or the
    ''' caption part comes out blank.
    ''' </summary>
    Public LabelT(5) As String
    Public LabelE(5) As String
    ''' <summary>
    ''' Created when the module is first touched and shared by every caller for the rest of the
    ''' session.
    ''' </summary>
    Public Process_PersonID As New C_ProcessSalary

    ''' <summary>
    ''' Passed to every Mydata created here, both FindPF's adapter and the one ChkCredit builds on
    ''' each call.
    ''' </summary>
    Public adoConn As Byte
    Public TSVName As String
    Public TDBName As String
    Public TUID As String
    Public TPW As String
    Public TIP As String
    Public sqlcon As String
    Public sycon As String
    Public sqlconPub As String
    Public cmdsqlStr As String
    ''' <summary>
    ''' Replaced by a new connExecute on every cmdExecute and cmdExecuteErr call, so after a call it
    ''' points to the object that ran the latest statement.
    ''' </summary>
    Public cExecute As connExecute
    ''' <summary>
    ''' Likewise replaced by a new object on every cmdExecutePub call.
    ''' </summary>
    Public cExecutePub As connExecutePub
    Public cExecuteBUT As connExecuteBut ' ถ้าจะใช้แบบ Oracle Web ใช้ connExecuteBut 
    Public cExecuteWeb As connExecute
    ' class ที่สร้างใหม่เพื่อใช้ในการ Debug แบบใช้ Oracle Web ให้เลือกว่าจะใช้แบบ Executeweb หรือ ExecuteBUT
    Public cExecuteBe As connExecute
    Public cmdsql As String
    ''' <summary>
    ''' Shared buffer for SQL text. UpdateOpenMenu, UpdateOpenReport, FindPF and SaveLogFile all
    ''' overwrite it, so its content only lasts until the next of these calls.
    ''' </summary>
    Public sqlStr As String
    Public sql As String
    ''' <summary>
    ''' Language switch read by getStr and most grouping builders. getStr treats anything but "E" as
    ''' Thai, while the builders choose Thai only for "T". A value that is neither therefore gives
    ''' Thai captions from getStr but English formulas from the builders.
    ''' </summary>
    Public Lang As String
    ''' <summary>
    ''' Separate language switch read here only by _getGroupFomulareport. It can differ from Lang,
    ''' which lets that builder's formulas come out in another language than the rest.
    ''' </summary>
    Public LangG As String
    ''' <summary>
    ''' Written into each PRT_LogFile row by SaveLogFile, placed inside quotes as text.
    ''' </summary>
    Public CompanyID As Integer
    Public ChkSave As String
    Public WhGroup As String
    Public ChkForm As String
    Public WhGroupnew As String
    Public ChkFormTELRELOR As String
    Public KePeriod As String
    Public KeMonth As String
    Public KeYear As String

    Public CkValue As Integer
    Public CkPeriodSP As String
    Public UpdateTS As Boolean
    Public CkEndDate As Boolean
    Public CkEndDateTaxResign As Boolean
    Public CkStartDate As Boolean
    Public ChkPeriodWork As Boolean
    Public TmpID As String
    Public tmpPeriod As String
    Public WhereUser As String
    ''' <summary>
    ''' Recorded by SaveLogFile as the author of each log row, with single quotes doubled.
    ''' </summary>
    Public UserID As String
    Public UserName As String
    Public UserPWS As String
    Public UserESal As String
    Public UserVSal As String
    ''' <summary>
    ''' Recorded by SaveLogFile as the company name of each log row.
    ''' </summary>
    Public CompanyNameT As String
    Public CompanyNameE As String
    Public ChkUpdate As Boolean
    Public ChkSum As Boolean
    Public ReportCode As String
    Public WhereCompany As String
    Public WherePersonStatus0 As String
    Public WherePersonStatus1 As String
    Public WhereChkDelete1 As String
    Public ModuleName As String
    Public ModuleNameCompany As String
    ''' <summary>
    ''' These four flag arrays are sized alike, 451 entries each, with indexes 0 to 450.
    ''' </summary>
    Public CkView(450) As Boolean
    Public CkAdd(450) As Boolean
    Public CkEdit(450) As Boolean
    Public CkDel(450) As Boolean
    ''' <summary>
    ''' Read once from the environment when the module initialises; SaveLogFile writes it into every
    ''' log row.
    ''' </summary>
    Public ComName As String = System.Environment.MachineName

    Public ChkChangeSalary As Boolean
    Public ChkChangeSalaryWork As Boolean
    Public ChkChangeSalaryALLB As Boolean
    Public ChkChangeSalaryOT As Boolean
    Public ReportType As String
    Public ChkDiskBank As String
    Public TmpIncomeAutoBank As String
    Public ChkSearch As String
    Public SearchValue As String
    Public SearchForm As String
    Public PersonCode As String
    Public PersonID As String
    Public chkTran1 As Boolean
    Public chkTran2 As Boolean
    Public TranID As String
    Public TranName As String
    Public MaxID As String
    Public PersonIDOld As String
    Public PersonIDNew As String
    Public TaxYTD As Double
    Public TaxYTDOld As Double
    Public TaxYTDNOld As Double
    Public TaxYTDN As Double
    Public EndDatePeriod As Date
    Public CkEndDateNoPay As Boolean
    ''' <summary>
    ''' "T" makes the grouping builders read codes and names mostly from PRT_Payment columns. Any
    ''' other value sends them to the PNM_Cmb, PRM_CostCenter and PNM_Position tables.
    ''' </summary>
    Public CmbTable As String ' เพื่อตรวจสอบว่าใช้ข้อมูลจาก MT_CMB1 หรือ Puma_CMB1 เมื่อ 5 ก.พ. 2551
    Public ProcessComplete As Boolean
    ''' <summary>
    ''' Description of the last failure from the cmdExecute family. cmdExecute, cmdExecutePub and
    ''' cmdExecuteErr clear it at the start of each call.
    ''' </summary>
    Public ErrDes As String
    Public DPM As Double ' Day Per month
    Public DPMResing As Double ' Day Per month
    ''' <summary>
    ''' True when the latest cmdExecute or cmdExecutePub call failed. Both reset it first, so it
    ''' speaks only for the latest statement; cmdExecuteErr leaves it unchanged.
    ''' </summary>
    Public CkCmdError As Boolean
    Public CalNoTax As Boolean
    Public TmpFrm As String
    Public CkMenu As Boolean
    Public TmpPersonID As Long
    Public ckCode As String
    Public CkPersonTaxCom As String
    Public CkPersonTaxEnd As String = "N"

    Public CkPersonDeduct As String
    Public TmpAmtFix As Boolean
    Public CkFormSlip As String
    Public TmpDiffSalary As Double
    Public TmpPFName As String
    Public RatePFEmp As Double
    Public RatePFCom As Double
    Public CompanyCode As String

    ''' <summary>
    ''' Number of the last recorded failure. cmdExecute and cmdExecutePub reset it to 0 first;
    ''' cmdExecuteErr does not.
    ''' </summary>
    Public ErrNum As Integer
    Public SalaryID As String
    Public ChkBank2 As String = "N"
    Public Type_CaseProgram As Integer = 0
    Public Type_CaseProgram3HR As Integer = 0
    Public RateFCEmp As Double
    Public RateFCCom As Double
    Public RateShareEmp As Double
    Public RateShareCom As Double
    Public RateSavingCom As Double
    Public RateSavingEmp As Double

    Public chkA As Integer

    ''' <summary>
    ''' Returns the constant 1 whatever the table contents.
    ''' </summary>
    Public ReadOnly Property GetMaxID As Decimal
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Rounds an amount to whole units with the cut at .50: hundredths 00 to 50 round down, and 51
    ''' and above round up. Example: 123.50 gives TI 123 and TD 50, so TD becomes 0 and the result
    ''' is 123; 123.51 gives TD 51, so TD becomes 1 and the result is 124. Loan types Loan002 and
    ''' Loan003 come back unchanged.
    ''' </summary>
    Public Function ckRound(ByVal Number As Double, ByVal LoanType As String) As Double
        Dim TI As Integer
        Dim TD As Integer
        Dim Result As Double
        ' Under Option Compare Text these tests ignore case, so "loan002" is also passed through
        ' unrounded.
        If LoanType <> "Loan002" And LoanType <> "Loan003" Then
            ' Int floors the value, so -1.3 gives TI -2 and a fraction of .70. TD is then 1 and
            ' the result is -1. Amounts beyond the Integer range overflow on this assignment.
            TI = Int(Number)
            ' The fraction is scaled to hundredths and formatted to two digits, and that
            ' formatting rounds it. A fraction such as .996 formats to "100", which is why the
            ' upper range reaches 100: 5.996 gives 5 + 1 = 6.
            TD = Val(Format((Number - Int(Number)) * 100, "00"))
            If TD >= 0 And TD <= 50 Then
                TD = 0
            ElseIf TD >= 51 And TD <= 100 Then
                TD = 1
            End If
            Result = TI + TD
        Else
            Result = Number
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Switches deletion on at both grid and root-table level, then calls Delete on the grid. Both
    ''' flags stay on after the call returns.
    ''' </summary>
    Public Sub DeleteRow(ByVal GridName As Janus.Windows.GridEX.GridEX)
        GridName.RootTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.Delete()
    End Sub

    ''' <summary>
    ''' Replaces the 'PR' entries of ADM_Menu with the rows of Menu.csv from the startup folder.
    ''' Each line must hold five comma-separated fields: program, code, Thai name, form name and a
    ''' numeric order. The order goes into the statement unquoted, and a comma inside a name shifts
    ''' every later field. Each statement runs through cmdExecute in its own transaction, so a
    ''' failing insert is only recorded in ErrDes and CkCmdError while the loop carries on.
    ''' </summary>
    Private Sub UpdateOpenMenu()
        Dim fs As FileStream
        Dim FileName As String = Application.StartupPath & "\Menu.csv"
        ' The file is opened before the Try, so a missing Menu.csv raises straight to the caller
        ' and nothing is deleted.
        fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
        Dim Field() As String
        ' Encoding.Default is the system ANSI code page, so Thai names read correctly only if the
        ' file is saved in that encoding.
        Dim sr As New StreamReader(fs, Encoding.Default)
        Try
            sqlStr = "Delete From ADM_Menu Where Menu_Prog = 'PR'  "
            ' Committed on its own before any insert runs. If the file fails part-way, the menu
            ' keeps only the rows inserted up to that point.
            cmdExecute(sqlStr)
            ' Peek returns -1 at end of stream, which ends the loop.
            While sr.Peek() > -1
                Dim TmpLine As String = sr.ReadLine()
                ' A line with fewer than five fields makes Field(4) throw. The Catch then shows
                ' the message and closes the file, and the rows inserted so far remain.
                Field = TmpLine.Split(","c)
                sqlStr = " insert into ADM_Menu ( Menu_Prog , Menu_Code , Menu_NameT,FormName ,Ord  ) values ( '" & Field(0) & "' ,  '" & Field(1) & "'  ,  '" & Field(2) & "' ,'" & Field(3) & "' , " & Field(4) & "  )"
                cmdExecute(sqlStr)
            End While
            sr.Close()
            fs.Close()
        Catch ex As Exception
            ' Inside a Catch the VB Err object carries the caught exception, so Err.Description is
            ' its message.
            MsgBox(Err.Description)
            sr.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Does for ADM_Report and Report.csv what UpdateOpenMenu does for the menu. It deletes the
    ''' 'PR' rows, then inserts one row per five-field line, each statement in its own transaction
    ''' through cmdExecute.
    ''' </summary>
    Private Sub UpdateOpenReport()
        Dim fs As FileStream
        Dim FileName As String = Application.StartupPath & "\Report.csv"
        ' Opened outside the Try, so a missing Report.csv raises to the caller before anything is
        ' deleted.
        fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
        Dim Field() As String
        Dim sr As New StreamReader(fs, Encoding.Default)
        Try
            sqlStr = "Delete From ADM_Report  Where Report_Prog = 'PR'  "
            ' Committed before the first insert, so a failure later in the file leaves the report
            ' list partly rebuilt.
            cmdExecute(sqlStr)
            While sr.Peek() > -1
                Dim TmpLine As String = sr.ReadLine()
                ' Field(4) is the numeric order and goes in unquoted. A line with fewer than five
                ' fields throws into the Catch, and earlier inserts stay in place.
                Field = TmpLine.Split(","c)
                sqlStr = " insert into ADM_Report ( Report_Prog , Report_Code , Report_NameT,FormName ,Ord  ) values ( '" & Field(0) & "' ,  '" & Field(1) & "'  ,  '" & Field(2) & "' ,'" & Field(3) & "' , " & Field(4) & "  )"
                cmdExecute(sqlStr)
            End While
            sr.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox(Err.Description)
            sr.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the display caption for one grouping code. Codes "1" to "6" take LabelE or LabelT at
    ''' index code - 1, and "7" to "10" are fixed captions for employee code, company, cost center
    ''' and position. Lang "E" picks English and every other value picks Thai. A code outside "1" to
    ''' "10" assigns nothing, so the function returns Nothing. Example: getStr("3") with Lang "E"
    ''' returns LabelE(2).
    ''' </summary>
    Public Function getStr(ByVal C As String) As String
        If Lang = "E" Then
            Select Case C
                Case "1"
                    getStr = LabelE(0)
                Case "2"
                    getStr = LabelE(1)
                Case "3"
                    getStr = LabelE(2)
                Case "4"
                    getStr = LabelE(3)
                Case "5"
                    getStr = LabelE(4)
                Case "6"
                    getStr = LabelE(5)
                Case "7"
                    getStr = "Personcode"

                Case "8"
                    getStr = "Company"

                Case "9"
                    getStr = "Cost center"

                Case "10"
                    getStr = "Position"

            End Select
        Else
            Select Case C
                Case "1"
                    getStr = LabelT(0)
                Case "2"
                    getStr = LabelT(1)
                Case "3"
                    getStr = LabelT(2)
                Case "4"
                    getStr = LabelT(3)
                Case "5"
                    getStr = LabelT(4)
                Case "6"
                    getStr = LabelT(5)
                Case "7"
                    ' Thai captions matching the English ones case for case: employee code,
                    ' company, cost group and position.
                    getStr = "รหัสพนักงาน"
                Case "8"
                    getStr = "บริษัท"

                Case "9"
                    getStr = "กลุ่มค่าใช้จ่าย"

                Case "10"
                    getStr = "ตำแหน่ง"

            End Select
        End If
    End Function




    ''' <summary>
    ''' Builds a Crystal Reports group formula from the codes in C, one piece per code, joined by
    ''' the text " &amp; '   |   ' &amp; " so the parts print with a bar between them. Codes 1 to 6
    ''' give the same English-caption, English-name text in both branches; Lang "T" only switches
    ''' codes 7 to 10 to Thai fields and captions. Example: C "1,8", Lang "T" and LabelE(0) holding
    ''' Dept give " '  Dept : ' &amp; {PNM_Cmb1.Cmb1NameE} &amp; '   |   '  &amp;
    ''' {Com_Company.Company_NameT} ".
    ''' </summary>
    Public Function _getGroupFomulareportCare(ByVal C As String) As String

        Dim Line() As String
        ' Split on "," keeps spaces, so "1, 8" yields " 8", which matches no Case and gives an
        ' empty piece. An empty C yields one empty element and an empty result.
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            If Lang = "T" Then
                Select Case Line(I)
                    Case "1"
                        TmpStr = " '  " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                    Case "2"
                        TmpStr = "  ' " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                    Case "3"
                        TmpStr = " '  " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                    Case "4"
                        TmpStr = "  '  " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                    Case "5"
                        TmpStr = " '  " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                    Case "6"
                        TmpStr = "  '  " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                    Case "7"
                        TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "

                    Case "8"
                        TmpStr = " {Com_Company.Company_NameT} "

                    Case "9"
                        TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"

                    Case "10"
                        TmpStr = " {PNM_Position.PositionCode} & ' : ตำแหน่ง  : ' & {PNM_Position.PositionNameT}"

                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1"
                        TmpStr = " '  " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                    Case "2"
                        TmpStr = "  ' " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                    Case "3"
                        TmpStr = " '  " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                    Case "4"
                        TmpStr = "  '  " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                    Case "5"
                        TmpStr = " '  " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                    Case "6"
                        TmpStr = "  '  " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                    Case "7"
                        TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"

                    Case "8"
                        TmpStr = " {Com_Company.Company_NameE} "

                    Case "9"
                        TmpStr = " {PRM_CostCenter.CostCenterCode} & ' :  CostCenter : ' & {PRM_CostCenter.CostCenterNameE}"

                    Case "10"
                        TmpStr = " {PNM_Position.PositionCode} & ' : Position : ' & {PNM_Position.PositionNameE}"
                    Case Else
                        TmpStr = ""
                End Select
            End If
            ' The first piece starts the formula without a separator. While Str is still empty, an
            ' unrecognised code leaves it empty; after that, the separator is added followed by
            ' nothing.
            If Str = "" Then
                Str = TmpStr
            Else
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Main group-formula builder, keyed on LangG. With CmbTable "T", codes 1 to 6 come from
    ''' PRT_Payment columns. Any other CmbTable value reads the PNM_Cmb tables and picks a layout by
    ''' ChkCust: some customer codes print code : name, some caption : name, some the bare name, and
    ''' all others code : caption : name. Pieces are joined with the bar separator. Example: LangG
    ''' "T", CmbTable "T" and C "9" give " {PRM_CostCenter.CostCenterCode} &amp; ' : กลุ่มค่าใช้จ่าย
    ''' : ' &amp; {PRM_CostCenter.CostCenterNameT}".
    ''' </summary>
    Public Function _getGroupFomulareport(ByVal C As String) As String
        Dim Line() As String
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            If LangG = "T" Then
                ' Payment-table branch: codes 1 to 6 read both code and Thai name from
                ' PRT_Payment, while codes 9 and 10 still read PRM_CostCenter and PNM_Position.
                If CmbTable = "T" Then
                    Select Case Line(I)
                        Case "1"
                            TmpStr = " {PRT_Payment.Cmb1Code} & ' : " & LabelT(0) & " : ' & {PRT_Payment.Cmb1NameT}"
                        Case "2"
                            TmpStr = " {PRT_Payment.Cmb2Code} & ' : " & LabelT(1) & " : ' & {PRT_Payment.Cmb2NameT}"
                        Case "3"
                            TmpStr = " {PRT_Payment.Cmb3Code} & ' : " & LabelT(2) & " : ' & {PRT_Payment.Cmb3NameT}"
                        Case "4"
                            TmpStr = " {PRT_Payment.Cmb4Code} & ' : " & LabelT(3) & " : ' & {PRT_Payment.Cmb4NameT}"
                        Case "5"
                            TmpStr = " {PRT_Payment.Cmb5Code} & ' : " & LabelT(4) & " : ' & {PRT_Payment.Cmb5NameT}"
                        Case "6"
                            TmpStr = " {PRT_Payment.Cmb6Code} & ' : " & LabelT(5) & " : ' & {PRT_Payment.Cmb6NameT}"
                        Case "7"
                            TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT} "
                        Case "8"
                            TmpStr = " {Com_Company.Company_NameT} "

                        Case "9"
                            TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย : ' & {PRM_CostCenter.CostCenterNameT}"

                        Case "10"
                            TmpStr = " {PNM_Position.PositionCode} & ' : ตำแหน่ง  : ' & {PNM_Position.PositionNameT}"

                        Case Else
                            TmpStr = ""
                    End Select
                Else
                    ' This ChkCust group prints code : name with no caption text.
                    If ChkCust = "puma" Or ChkCust = "Transition" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ' & {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "cp" Or ChkCust = "sg_miralia" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = "  '  " & LabelT(0) & " : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = "  '  " & LabelT(1) & " : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = "  '  " & LabelT(2) & " : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = "   '  " & LabelT(3) & " : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = "   '  " & LabelT(4) & " : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = "  '  " & LabelT(5) & " : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = "  ' กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " ' ตำแหน่ง  : ' & {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "snc" Or ChkCust = "zalbelix" Or ChkCust = "zenvenor" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = "{PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = "{PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = "{PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = "{PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = "{PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = "{PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "evterio" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : " & LabelT(0) & " : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : " & LabelT(1) & " : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : " & LabelT(2) & " : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : " & LabelT(3) & " : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : " & LabelT(4) & " : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : " & LabelT(5) & " : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_position.PositionCode} & ' : ตำแหน่ง : ' & {PNM_position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    Else
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : " & LabelT(0) & " : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : " & LabelT(1) & " : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : " & LabelT(2) & " : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : " & LabelT(3) & " : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : " & LabelT(4) & " : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : " & LabelT(5) & " : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ตำแหน่ง  : ' & {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    End If
                End If
            Else
                ' English side. With CmbTable "T", one ChkCust value takes codes from PRT_Payment
                ' and English names from the PNM_Cmb tables. Every other customer gets caption :
                ' code from PRT_Payment with no name.
                If CmbTable = "T" Then
                    If ChkCust = "cyvevel" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PRT_Payment.Cmb1Code} & ' : " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = " {PRT_Payment.Cmb2Code} & ' : " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " {PRT_Payment.Cmb3Code} & ' : " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = " {PRT_Payment.Cmb4Code} & ' : " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " {PRT_Payment.Cmb5Code} & ' : " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = " {PRT_Payment.Cmb6Code} & ' : " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE} "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameE}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ' & {PNM_Position.PositionNameE}"

                            Case Else
                                TmpStr = ""
                        End Select
                    Else
                        ' Example: C "2" with LabelE(1) holding Section gives " ' Section : ' &
                        ' {PRT_Payment.Cmb2Code}".
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " ' " & LabelE(0) & " : ' & {PRT_Payment.Cmb1Code}"
                            Case "2"
                                TmpStr = " ' " & LabelE(1) & " : ' & {PRT_Payment.Cmb2Code}"
                            Case "3"
                                TmpStr = " ' " & LabelE(2) & " : ' & {PRT_Payment.Cmb3Code}"
                            Case "4"
                                TmpStr = " ' " & LabelE(3) & " : ' & {PRT_Payment.Cmb4Code}"
                            Case "5"
                                TmpStr = " ' " & LabelE(4) & " : ' & {PRT_Payment.Cmb5Code}"
                            Case "6"
                                TmpStr = " ' " & LabelE(5) & " : ' & {PRT_Payment.Cmb6Code}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE} "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameE}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ' & {PNM_Position.PositionNameE}"

                            Case Else
                                TmpStr = ""
                        End Select
                    End If
                Else
                    ' English counterparts of the Thai ChkCust layouts, reading the NameE columns.
                    ' The name-only group and the separate single-value group from the Thai side
                    ' have no English branch here, so those ChkCust values fall to the code :
                    ' caption : name layout.
                    If ChkCust = "puma" Or ChkCust = "Transition" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameE}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ' & {PNM_Position.PositionNameE}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "cp" Or ChkCust = "sg_miralia" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " '  " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = "  ' " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " '  " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = "  '  " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " '  " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = "  '  " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "
                            Case "9"
                                TmpStr = "  ' CostCenter : ' & {PRM_CostCenter.CostCenterNameE}"
                            Case "10"
                                TmpStr = "  ' : Position : ' & {PNM_Position.PositionNameT}"
                            Case Else
                                TmpStr = ""
                        End Select
                    Else
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "
                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' :  CostCenter : ' & {PRM_CostCenter.CostCenterNameE}"
                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : Position : ' & {PNM_Position.PositionNameE}"
                            Case Else
                                TmpStr = ""
                        End Select
                    End If
                End If
            End If
            If Str = "" Then
                Str = TmpStr
            Else
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Variant that takes codes 1 to 6, cost center and position from columns stored on
    ''' PRT_Payment, with codes 7 and 8 from the person and company tables, and prints code : name
    ''' with no captions. Lang "T" selects the Thai name columns for codes 1 to 8. For codes 9 and
    ''' 10, both branches read the NameT columns.
    ''' </summary>
    Public Function _getGroupFomulareportnew(ByVal C As String) As String
        Dim Line() As String
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            If Lang = "T" Then
                Select Case Line(I)
                    Case "1"
                        TmpStr = " {PRT_Payment.Cmb1Code} & ' : ' &  {PRT_Payment.Cmb1NameT}"
                    Case "2"
                        TmpStr = " {PRT_Payment.Cmb2Code} & ' : ' &  {PRT_Payment.Cmb2NameT}"
                    Case "3"
                        TmpStr = " {PRT_Payment.Cmb3Code} & ' : ' &  {PRT_Payment.Cmb3NameT}"
                    Case "4"
                        TmpStr = " {PRT_Payment.Cmb4Code} & ' : ' &  {PRT_Payment.Cmb4NameT}"
                    Case "5"
                        TmpStr = " {PRT_Payment.Cmb5Code} & ' : ' &  {PRT_Payment.Cmb5NameT}"
                    Case "6"
                        TmpStr = " {PRT_Payment.Cmb6Code} & ' : ' &  {PRT_Payment.Cmb6NameT}"
                    Case "7"
                        TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT} "
                    Case "8"
                        TmpStr = " {Com_Company.Company_NameT} "
                    Case "9"
                        TmpStr = " {PRT_Payment.CostCenterCode} & ' : ' & {PRT_Payment.CostCenterNameT}"
                    Case "10"
                        TmpStr = " {PRT_Payment.PositionCode} & ' : ' & {PRT_Payment.PositionNameT}"

                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1"
                        TmpStr = " {PRT_Payment.Cmb1Code} & ' : ' &  {PRT_Payment.Cmb1NameE}"
                    Case "2"
                        TmpStr = " {PRT_Payment.Cmb2Code} & ' : ' &  {PRT_Payment.Cmb2NameE}"
                    Case "3"
                        TmpStr = " {PRT_Payment.Cmb3Code} & ' : ' &  {PRT_Payment.Cmb3NameE}"
                    Case "4"
                        TmpStr = " {PRT_Payment.Cmb4Code} & ' : ' &  {PRT_Payment.Cmb4NameE}"
                    Case "5"
                        TmpStr = " {PRT_Payment.Cmb5Code} & ' : ' &  {PRT_Payment.Cmb5NameE}"
                    Case "6"
                        TmpStr = " {PRT_Payment.Cmb6Code} & ' : ' &  {PRT_Payment.Cmb6NameE}"
                    Case "7"
                        TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE} "
                    Case "8"
                        TmpStr = " {Com_Company.Company_NameE} "
                    Case "9"
                        TmpStr = " {PRT_Payment.CostCenterCode} & ' : ' & {PRT_Payment.CostCenterNameT}"
                    Case "10"
                        TmpStr = " {PRT_Payment.PositionCode} & ' : ' & {PRT_Payment.PositionNameT}"
                    Case Else
                        TmpStr = ""
                End Select
            End If
            ' Example: C "1,9" with Lang "T" returns " {PRT_Payment.Cmb1Code} & ' : ' &
            ' {PRT_Payment.Cmb1NameT} & '   |   ' & {PRT_Payment.CostCenterCode} & ' : ' &
            ' {PRT_Payment.CostCenterNameT}" (spacing aside).
            If Str = "" Then
                Str = TmpStr
            Else
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Every recognised code, in either language, yields the same text: PRT_CostCenter.Cmb2ID, then
    ''' " : ", then PRT_Payment.Cmb2NameT. Only how many codes are recognised matters, so "1,9"
    ''' returns that piece twice with the bar separator between them.
    ''' </summary>
    Public Function _getGroupFomulareportCost(ByVal C As String) As String
        Dim Line() As String
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            If Lang = "T" Then
                Select Case Line(I)
                    Case "1"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "2"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "3"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "4"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "5"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "6"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "7"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "8"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "9"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "10"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "2"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "3"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "4"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "5"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "6"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "7"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "8"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "9"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case "10"
                        TmpStr = " {PRT_CostCenter.Cmb2ID} & ' : ' & {PRT_Payment.Cmb2NameT}"
                    Case Else
                        TmpStr = ""
                End Select
            End If
            If Str = "" Then
                Str = TmpStr
            Else
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Makes language, CmbTable and ChkCust choices much like _getGroupFomulareport, but keyed on
    ''' Lang, and fills TmpStr for each code. The result, however, is assembled from TmpStrJoin, a
    ''' comma-separated table.column list that only the fallback ChkCust branch of each language
    ''' assigns. Example: Lang "T", CmbTable other than "T", a fallback ChkCust and C "1,8" return
    ''' "PNM_Cmb1.Cmb1ID,PNM_Cmb1.Cmb1Code,PNM_Cmb1.Cmb1NameT &amp; '   |   ' &amp;
    ''' Com_Company.Company_NameT".
    ''' </summary>
    Public Function _getGroupFomulareportExcel(ByVal C As String) As String
        Dim Line() As String
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        Dim TmpStrJoin As String
        For I As Integer = 0 To Line.Length - 1
            If Lang = "T" Then
                If CmbTable = "T" Then
                    Select Case Line(I)
                        Case "1"
                            TmpStr = " {PRT_Payment.Cmb1Code} & ' : " & LabelT(0) & " : ' & {PRT_Payment.Cmb1NameT}"
                        Case "2"
                            TmpStr = " {PRT_Payment.Cmb2Code} & ' : " & LabelT(1) & " : ' & {PRT_Payment.Cmb2NameT}"
                        Case "3"
                            TmpStr = " {PRT_Payment.Cmb3Code} & ' : " & LabelT(2) & " : ' & {PRT_Payment.Cmb3NameT}"
                        Case "4"
                            TmpStr = " {PRT_Payment.Cmb4Code} & ' : " & LabelT(3) & " : ' & {PRT_Payment.Cmb4NameT}"
                        Case "5"
                            TmpStr = " {PRT_Payment.Cmb5Code} & ' : " & LabelT(4) & " : ' & {PRT_Payment.Cmb5NameT}"
                        Case "6"
                            TmpStr = " {PRT_Payment.Cmb6Code} & ' : " & LabelT(5) & " : ' & {PRT_Payment.Cmb6NameT}"
                        Case "7"
                            TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT} "
                        Case "8"
                            TmpStr = " {Com_Company.Company_NameT} "

                        Case "9"
                            TmpStr = " {PRT_Payment.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย : ' & {PRT_Payment.CostCenterNameT}"

                        Case "10"
                            TmpStr = " {PRT_Payment.PositionCode} & ' : ตำแหน่ง : ' & {PRT_Payment.PositionNameT}"

                        Case Else
                            TmpStr = ""
                    End Select
                Else
                    ' The ChkCust groups tested here are not the same as those in
                    ' _getGroupFomulareport, so one customer can get different layouts from the
                    ' two builders.
                    If ChkCust = "puma" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ตำแหน่ง : ' & {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "cp" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = "  '  " & LabelT(0) & " : ' & {PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = "  '  " & LabelT(1) & " : ' & {PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = "  '  " & LabelT(2) & " : ' & {PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = "   '  " & LabelT(3) & " : ' & {PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = "   '  " & LabelT(4) & " : ' & {PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = "  '  " & LabelT(5) & " : ' & {PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = "  ' กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = "  ' ตำแหน่ง : ' & {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "snc" Or ChkCust = "gen" Or ChkCust = "zenvenor" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = "{PNM_Cmb1.Cmb1NameT}"
                            Case "2"
                                TmpStr = "{PNM_Cmb2.Cmb2NameT}"
                            Case "3"
                                TmpStr = "{PNM_Cmb3.Cmb3NameT}"
                            Case "4"
                                TmpStr = "{PNM_Cmb4.Cmb4NameT}"
                            Case "5"
                                TmpStr = "{PNM_Cmb5.Cmb5NameT}"
                            Case "6"
                                TmpStr = "{PNM_Cmb6.Cmb6NameT}"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterNameT}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionNameT}"

                            Case Else
                                TmpStr = ""
                        End Select
                    Else
                        ' Fallback branch. Besides the formula text, it sets TmpStrJoin to the ID,
                        ' code and name columns of the grouped table. For code 7 that is person
                        ' code and names; for code 8, the company name.
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : " & LabelT(0) & " : ' & {PNM_Cmb1.Cmb1NameT}"
                                TmpStrJoin = "PNM_Cmb1.Cmb1ID,PNM_Cmb1.Cmb1Code,PNM_Cmb1.Cmb1NameT"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : " & LabelT(1) & " : ' & {PNM_Cmb2.Cmb2NameT}"
                                TmpStrJoin = "PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2Code,PNM_Cmb2.Cmb2NameT"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : " & LabelT(2) & " : ' & {PNM_Cmb3.Cmb3NameT}"
                                TmpStrJoin = "PNM_Cmb3.Cmb3ID,PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameT"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : " & LabelT(3) & " : ' & {PNM_Cmb4.Cmb4NameT}"
                                TmpStrJoin = "PNM_Cmb4.Cmb4ID,PNM_Cmb4.Cmb4Code,PNM_Cmb4.Cmb4NameT"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : " & LabelT(4) & " : ' & {PNM_Cmb5.Cmb5NameT}"
                                TmpStrJoin = "PNM_Cmb5.Cmb5ID,PNM_Cmb5.Cmb5Code,PNM_Cmb5.Cmb5NameT"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : " & LabelT(5) & " : ' & {PNM_Cmb6.Cmb6NameT}"
                                TmpStrJoin = "PNM_Cmb6.Cmb6ID,PNM_Cmb6.Cmb6Code,PNM_Cmb6.Cmb6NameT"
                            Case "7"
                                TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}   & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT}  "
                                TmpStrJoin = "PNT_Person.PersonCode,PNT_Person.FNameT,PNT_Person.LNameT"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameT} "
                                TmpStrJoin = "Com_Company.Company_NameT"
                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : กลุ่มค่าใช้จ่าย  : ' & {PRM_CostCenter.CostCenterNameT}"
                                TmpStrJoin = "PRM_CostCenter.CostCenterID, PRM_CostCenter.CostCenterCode, PRM_CostCenter.CostCenterNameT"
                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ตำแหน่ง : ' & {PNM_Position.PositionNameT}"
                                TmpStrJoin = "PNM_Position.PositionID, PNM_Position.PositionCode, PNM_Position.PositionNameT"
                            Case Else
                                TmpStr = ""
                                TmpStrJoin = ""
                        End Select
                    End If
                End If
            Else
                If CmbTable = "T" Then
                    Select Case Line(I)
                        Case "1"
                            TmpStr = " {PRT_Payment.Cmb1Code} & ' : " & LabelE(0) & " : ' & {PRT_Payment.Cmb1NameE}"
                        Case "2"
                            TmpStr = " {PRT_Payment.Cmb2Code} & ' : " & LabelE(1) & " : ' & {PRT_Payment.Cmb2NameE}"
                        Case "3"
                            TmpStr = " {PRT_Payment.Cmb3Code} & ' : " & LabelE(2) & " : ' & {PRT_Payment.Cmb3NameE}"
                        Case "4"
                            TmpStr = " {PRT_Payment.Cmb4Code} & ' : " & LabelE(3) & " : ' & {PRT_Payment.Cmb4NameE}"
                        Case "5"
                            TmpStr = " {PRT_Payment.Cmb5Code} & ' : " & LabelE(4) & " : ' & {PRT_Payment.Cmb5NameE}"
                        Case "6"
                            TmpStr = " {PRT_Payment.Cmb6Code} & ' : " & LabelE(5) & " : ' & {PRT_Payment.Cmb6NameE}"
                        Case "7"
                            TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE} "
                        Case "8"
                            TmpStr = " {Com_Company.Company_NameE} "

                        Case "9"
                            TmpStr = " {PRT_Payment.CostCenterCode} & ' : CostCenter : ' & {PRT_Payment.CostCenterNameT}"

                        Case "10"
                            TmpStr = " {PRT_Payment.PositionCode} & ' : Position : ' & {PRT_Payment.PositionNameT}"

                        Case Else
                            TmpStr = ""
                    End Select
                Else
                    If ChkCust = "puma" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "

                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' : ' & {PRM_CostCenter.CostCenterNameE}"

                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : ' & {PNM_Position.PositionNameE}"

                            Case Else
                                TmpStr = ""
                        End Select
                    ElseIf ChkCust = "cp" Then
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " '  " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                            Case "2"
                                TmpStr = "  ' " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                            Case "3"
                                TmpStr = " '  " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                            Case "4"
                                TmpStr = "  '  " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                            Case "5"
                                TmpStr = " '  " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                            Case "6"
                                TmpStr = "  '  " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "
                            Case "9"
                                TmpStr = "  ' CostCenter : ' & {PRM_CostCenter.CostCenterNameE}"
                            Case "10"
                                TmpStr = "  ' Position : ' & {PNM_Position.PositionNameE}"
                            Case Else
                                TmpStr = ""
                        End Select
                    Else
                        Select Case Line(I)
                            Case "1"
                                TmpStr = " {PNM_Cmb1.Cmb1Code} & ' : " & LabelE(0) & " : ' & {PNM_Cmb1.Cmb1NameE}"
                                TmpStrJoin = "PNM_Cmb1.Cmb1ID,PNM_Cmb1.Cmb1Code,PNM_Cmb1.Cmb1NameE"
                            Case "2"
                                TmpStr = " {PNM_Cmb2.Cmb2Code} & ' : " & LabelE(1) & " : ' & {PNM_Cmb2.Cmb2NameE}"
                                TmpStrJoin = "PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2Code,PNM_Cmb2.Cmb2NameE"
                            Case "3"
                                TmpStr = " {PNM_Cmb3.Cmb3Code} & ' : " & LabelE(2) & " : ' & {PNM_Cmb3.Cmb3NameE}"
                                TmpStrJoin = "PNM_Cmb3.Cmb3ID,PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameE"
                            Case "4"
                                TmpStr = " {PNM_Cmb4.Cmb4Code} & ' : " & LabelE(3) & " : ' & {PNM_Cmb4.Cmb4NameE}"
                                TmpStrJoin = "PNM_Cmb4.Cmb4ID,PNM_Cmb4.Cmb4Code,PNM_Cmb4.Cmb4NameE"
                            Case "5"
                                TmpStr = " {PNM_Cmb5.Cmb5Code} & ' : " & LabelE(4) & " : ' & {PNM_Cmb5.Cmb5NameE}"
                                TmpStrJoin = "PNM_Cmb5.Cmb5ID,PNM_Cmb5.Cmb5Code,PNM_Cmb5.Cmb5NameE"
                            Case "6"
                                TmpStr = " {PNM_Cmb6.Cmb6Code} & ' : " & LabelE(5) & " : ' & {PNM_Cmb6.Cmb6NameE}"
                                TmpStrJoin = "PNM_Cmb6.Cmb6ID,PNM_Cmb6.Cmb6Code,PNM_Cmb6.Cmb6NameE"
                            Case "7"
                                TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE}"
                                TmpStrJoin = "PNT_Person.PersonCode,PNT_Person.FNameE,PNT_Person.LNameE"
                            Case "8"
                                TmpStr = " {Com_Company.Company_NameE} "
                                TmpStrJoin = "Com_Company.Company_NameE"
                            Case "9"
                                TmpStr = " {PRM_CostCenter.CostCenterCode} & ' :  CostCenter : ' & {PRM_CostCenter.CostCenterNameE}"
                                TmpStrJoin = "PRM_CostCenter.CostCenterID, PRM_CostCenter.CostCenterCode, PRM_CostCenter.CostCenterNameE"
                            Case "10"
                                TmpStr = " {PNM_Position.PositionCode} & ' : Position : ' & {PNM_Position.PositionNameE}"
                                TmpStrJoin = "PNM_Position.PositionID, PNM_Position.PositionCode, PNM_Position.PositionNameE"
                            Case Else
                                TmpStr = ""
                                TmpStrJoin = ""
                        End Select
                    End If
                End If
            End If

            ' Joins TmpStrJoin, not TmpStr, with the bar separator; the column lists themselves
            ' stay comma-separated inside each piece.
            If Str = "" Then
                Str = TmpStrJoin
            Else
                Str = Str & " & '   |   ' &   " & TmpStrJoin
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Ignores C and Lang. Because Str starts empty and both branches set the same text, it always
    ''' returns " {PRT_Payment.PayMonth}".
    ''' </summary>
    Public Function _getGroupFomulareportgen(ByVal C As String) As String
        Dim Str As String = ""
        Dim Line() As String

        Dim TmpStr As String
        If Lang = "T" Then
            TmpStr = " {PRT_Payment.PayMonth}"
        Else
            TmpStr = " {PRT_Payment.PayMonth}"
        End If

        If Str = "" Then
            Str = TmpStr
        Else
            Str = Str & " & '   |   ' &   " & TmpStr
        End If
        Return Str
    End Function


    ''' <summary>
    ''' Returns plain table.column names for codes 1 to 6, 8, 9 and 10, but a braced Crystal
    ''' expression for code 7, joined with the same bar separator as the formula builders. Lang only
    ''' switches codes 7 and 8 between Thai and English columns. Example: C "1,9" gives "
    ''' PRT_Payment.Cmb1Code  &amp; '   |   ' &amp;    PRT_Payment.CostCenterCode ".
    ''' </summary>
    Public Function GroupFomulareport(ByVal C As String) As String
        Dim Line() As String = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            If Lang = "T" Then
                Select Case Line(I)
                    Case "1"
                        TmpStr = " PRT_Payment.Cmb1Code "
                    Case "2"
                        TmpStr = " PRT_Payment.Cmb2Code "
                    Case "3"
                        TmpStr = " PRT_Payment.Cmb3Code "
                    Case "4"
                        TmpStr = " PRT_Payment.Cmb4Code "
                    Case "5"
                        TmpStr = " PRT_Payment.Cmb5Code "
                    Case "6"
                        TmpStr = " PRT_Payment.Cmb6Code "
                    Case "7"
                        TmpStr = " 'รหัสพนักงาน : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameT} & ' ' & {PNT_Person.LNameT} "
                    Case "8"
                        TmpStr = " Com_Company.Company_NameT "
                    Case "9"
                        TmpStr = " PRT_Payment.CostCenterCode "
                    Case "10"
                        TmpStr = " PRT_Payment.PositionCode "
                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1"
                        TmpStr = " PRT_Payment.Cmb1Code "
                    Case "2"
                        TmpStr = " PRT_Payment.Cmb2Code "
                    Case "3"
                        TmpStr = " PRT_Payment.Cmb3Code "
                    Case "4"
                        TmpStr = " PRT_Payment.Cmb4Code "
                    Case "5"
                        TmpStr = " PRT_Payment.Cmb5Code "
                    Case "6"
                        TmpStr = " PRT_Payment.Cmb6Code "
                    Case "7"
                        TmpStr = " 'Emp. Code : ' &  {PNT_Person.PersonCode}  & '  ' & {PNT_Person.FNameE} & ' ' & {PNT_Person.LNameE} "
                    Case "8"
                        TmpStr = " Com_Company.Company_NameE "
                    Case "9"
                        TmpStr = " PRT_Payment.CostCenterCode "
                    Case "10"
                        TmpStr = " PRT_Payment.PositionCode "
                    Case Else
                        TmpStr = ""
                End Select
            End If
            If Str = "" Then
                Str = TmpStr
            Else
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Builds a comma-separated SQL sort list rather than a formula. CmbTable "T" sorts by
    ''' PRT_Payment code columns, by PRM_CostCenter for cost center, and by Thai company name.
    ''' Otherwise code and Thai name are joined with SQL "+", so rows sort by that combined text.
    ''' Example: C "7,1,9" with CmbTable "T" returns " PRT_Payment.Cmb1Code ,
    ''' PRM_CostCenter.CostCenterCode ".
    ''' </summary>
    Public Function _getGroupOrderby(ByVal C As String) As String
        Dim Line() As String
        Line = Split(C, ",")
        Dim Str As String = ""
        Dim TmpStr As String
        For I As Integer = 0 To Line.Length - 1
            ' Language plays no part in this list; where names are used, they are the Thai
            ' columns.
            If CmbTable = "T" Then
                Select Case Line(I)
                    Case "1"
                        TmpStr = " PRT_Payment.Cmb1Code "
                    Case "2"
                        TmpStr = " PRT_Payment.Cmb2Code "
                    Case "3"
                        TmpStr = " PRT_Payment.Cmb3Code  "
                    Case "4"
                        TmpStr = " PRT_Payment.Cmb4Code  "
                    Case "5"
                        TmpStr = " PRT_Payment.Cmb5Code  "
                    Case "6"
                        TmpStr = " PRT_Payment.Cmb6Code "
                    Case "7"
                        TmpStr = ""
                    Case "8"
                        TmpStr = " Com_Company.Company_NameT  "
                    Case "9"
                        TmpStr = " PRM_CostCenter.CostCenterCode "
                    Case "10"
                        TmpStr = " PRT_Payment.PositionCode "
                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1"
                        TmpStr = " PNM_Cmb1.Cmb1Code  + PNM_Cmb1.Cmb1NameT "
                    Case "2"
                        TmpStr = " PNM_Cmb2.Cmb2Code   + PNM_Cmb2.Cmb2NameT "
                    Case "3"
                        TmpStr = " PNM_Cmb3.Cmb3Code   + PNM_Cmb3.Cmb3NameT "
                    Case "4"
                        TmpStr = " PNM_Cmb4.Cmb4Code    + PNM_Cmb4.Cmb4NameT"
                    Case "5"
                        TmpStr = " PNM_Cmb5.Cmb5Code   + PNM_Cmb5.Cmb5NameT "
                    Case "6"
                        TmpStr = " PNM_Cmb6.Cmb6Code   + PNM_Cmb6.Cmb6NameT"
                    Case "7"
                        TmpStr = ""
                    Case "8"
                        TmpStr = " Com_Company.Company_NameT "
                    Case "9"
                        TmpStr = " PRM_CostCenter.CostCenterCode "
                    Case "10"
                        TmpStr = " PNM_Position.PositionCode   + PNM_Position.PositionNameT"
                    Case Else
                        TmpStr = ""
                End Select
            End If

            ' While Str is empty, each piece is taken as it is, so a leading code 7 never leaves a
            ' stray comma. Later empty pieces are dropped by the second test.
            If Str = "" Then
                Str = TmpStr
            ElseIf TmpStr <> "" Then
                Str = Str & "," & TmpStr
            End If
        Next
        Return Str
    End Function


    ''' <summary>
    ''' Runs one statement through a fresh connExecutePub inside its own transaction: begin, set the
    ''' text, connect, attach the transaction, execute, commit. Any exception is caught; its
    ''' description and number go to ErrDes and ErrNum, CkCmdError turns True and the transaction is
    ''' rolled back. Nothing is rethrown, so callers must read CkCmdError after each call.
    ''' </summary>
    Public Sub cmdExecutePub(ByVal TmpSql As String)
        Try
            ' Error state is cleared first so it describes only this statement.
            ErrDes = ""
            ErrNum = 0
            CkCmdError = False

            cExecutePub = New connExecutePub
            cExecutePub.BeginTransaction()
            cExecutePub.sqlStrPub = TmpSql
            cExecutePub.cmdConnection()
            cExecutePub.Transaction()
            cExecutePub.ExecuteNonQuery()
            cExecutePub.Commit()
            Exit Sub
        Catch ex As Exception
            ErrDes = Err.Description
            ErrNum = Err.Number
            CkCmdError = True
            cExecutePub.Rollback()
        End Try

    End Sub

    ''' <summary>
    ''' Same call sequence and error handling as cmdExecutePub, but through connExecute: the SQL
    ''' goes into sqlStr, and empty strings are passed to the constructor and ExecuteNonQuery. The
    ''' CSV import routines and SaveLogFile rely on it never throwing.
    ''' </summary>
    Public Sub cmdExecute(ByVal TmpSql As String)
        Try
            ErrDes = ""
            ErrNum = 0
            CkCmdError = False

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cExecute.sqlStr = TmpSql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            Exit Sub
        Catch ex As Exception
            ErrDes = Err.Description
            ErrNum = Err.Number
            CkCmdError = True
            cExecute.Rollback()
        End Try

    End Sub
    ''' <summary>
    ''' Runs the same steps under On Error GoTo instead of Try. When a step fails, the handler
    ''' records ErrDes and ErrNum, and Resume Next continues with the following step, so Commit is
    ''' still attempted and no rollback happens. Only ErrDes is cleared at the start; when several
    ''' steps fail, the last error is what remains.
    ''' </summary>
    Public Sub cmdExecuteErr(ByVal TmpSql As String)
        On Error GoTo L0
        ErrDes = ""
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cExecute.sqlStr = TmpSql
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Exit Sub
L0:
        ErrDes = Err.Description
        ErrNum = Err.Number
        ' Resume Next returns to the statement after the one that raised the error, inside this
        ' routine.
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes one audit row to PRT_LogFile: person code, edit type, old and new values, memo,
    ''' current user, machine name, company name and id, and a timestamp from ConvertDateTime(Now).
    ''' Text values have single quotes doubled so each stays inside its SQL literal. It overwrites
    ''' the shared sqlStr, so a caller's earlier sqlStr does not survive the call. Failures show
    ''' only through ErrDes and CkCmdError from cmdExecute.
    ''' </summary>
    Public Sub SaveLogFile(ByVal TmpPersonCode As String, ByVal TmpPos As Integer, ByVal TmpEditType As String, Optional ByVal TmpOldValue As String = "", Optional ByVal TmpNewValue As String = "", Optional ByVal TmpMem As String = "")

        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , Mem , ComName , CompanyName , companyID ) values ('" & Replace(TmpPersonCode, "'", "''") & "'  , '" & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , '" & Replace(UserName, "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  , '" & Replace(TmpMem, "'", "''") & "' , '" & Replace(ComName, "'", "''") & "'  , '" & Replace(CompanyNameT, "'", "''") & "', '" & CompanyID & "' )  "
        cmdExecute(sqlStr)

    End Sub


    ''' <summary>
    ''' Returns CPF from PRT_TmpPFCom when TmpEP is "C", or EPF from PRT_TmpPF otherwise, for the
    ''' given person id. No row, or a DBNull value, gives 0. A TmpEP other than "C" or "E" still
    ''' queries PRT_TmpPF, but neither read branch runs, so the result is 0. Example: person 15 with
    ''' EPF 750 and TmpEP "E" returns 750.
    ''' </summary>
    Public Function FindPF(ByVal TmpTotalPF As Double, ByVal TmpPersonID As Integer, ByVal TmpBranchPFID As String, ByVal TmpEP As String) As Double
        Dim vFindPF As Double

        ' Builds the shared adapter and dataset once; all later calls reuse them.
        If daFindPF Is Nothing Then
            daFindPF = New Mydata(adoConn)
            dsFindPF = New DataSet
        End If

        If TmpEP = "C" Then
            sqlStr = "SELECT     CPF From PRT_TmpPFCom   Where  Personid = " & TmpPersonID & " "
        Else
            sqlStr = "SELECT     EPF From PRT_TmpPF   Where  Personid = " & TmpPersonID & " "
        End If
        Try
            ' Clears rows left from the previous call. On the first call the PFOvr table does not
            ' exist yet, Tables returns Nothing, and the resulting exception is swallowed.
            dsFindPF.Tables("PFOvr").Clear()
        Catch ex As Exception

        End Try
        daFindPF.GetDataset(dsFindPF, sqlStr, "PFOvr")
        ' Only row 0 is read; further matching rows are ignored.
        If dsFindPF.Tables("PFOvr").Rows.Count > 0 Then
            If TmpEP = "C" Then
                If IsDBNull(dsFindPF.Tables("PFOvr").Rows(0).Item("CPF")) Then
                    vFindPF = 0.0
                Else
                    vFindPF = CDbl(dsFindPF.Tables("PFOvr").Rows(0).Item("CPF"))
                End If
            End If
            If TmpEP = "E" Then
                If IsDBNull(dsFindPF.Tables("PFOvr").Rows(0).Item("EPF")) Then
                    vFindPF = 0.0
                Else
                    vFindPF = CDbl(dsFindPF.Tables("PFOvr").Rows(0).Item("EPF"))
                End If
            End If
        Else
            vFindPF = 0.0
        End If

        Return vFindPF
    End Function
    ''' <summary>
    ''' Result of a loan-credit check. L_Credit is the allowed amount, L_sumLoan the total requested
    ''' on still-open loans of the same code, and L_Balance their difference. L_Guarantor is the
    ''' Loan_Guarantor setting, and L_Duplicate tells whether another request of this code may be
    ''' made.
    ''' </summary>
    Public Structure chkLoanCredit
        Public L_Credit As Double
        Public L_Balance As Double
        Public L_sumLoan As Double
        Public L_Guarantor As Integer
        Public L_Duplicate As Boolean
        ''' <summary>
        ''' Can be called on any instance; it ignores that instance's fields and returns a new
        ''' value. It loads the person's salary and month counts, the open loans of this code and
        ''' the loan setup, then picks the rule by App.CustomerCode. "001" allows half a monthly
        ''' salary per twelve months worked; "002" and all other codes use the setup's fixed credit
        ''' or its formula. A PNT_Person row must exist; the "002" path also needs a WFM_Loan row.
        ''' </summary>
        Public Function ChkCredit(ByVal PersonID As String, ByVal LoanCode As String) As chkLoanCredit
            Dim dsChkLoan As New DataSet
            Dim daChkLoan As Mydata
            Dim sSql As String
            daChkLoan = New Mydata(adoConn)
            Dim TmpStr As String
            ' Nothing for a structure means every field is zero or False, so an empty PersonID, or
            ' any field a path leaves unset, comes back at that default.
            Dim Result As chkLoanCredit = Nothing
            Dim TmpDbl As Double
            Dim sMonth As Double
            Dim Tmpsqlstr() As String
            Dim custCode As String

            If Not PersonID = "" Then

                ' DATEDIFF(mm, ...) counts month boundaries crossed up to today. A start date on
                ' the 31st and today on the 1st of the next month already count as one month.
                sSql = "SELECT     StartDate, PassDate, DATEDIFF(mm, StartDate, GETDATE()) AS WorkMStart, DATEDIFF(mm, PassDate, GETDATE()) AS WorkMPass, PersonID,Salary FROM PNT_Person where PersonID='" & Replace(PersonID, "'", "''") & "'"
                Try
                    ' dsChkLoan is created fresh on each call, so this table never exists yet; the
                    ' Clear always throws and the exception is ignored.
                    dsChkLoan.Tables("chkCredit").Clear()
                Catch ex As Exception
                End Try
                daChkLoan.GetDataset(dsChkLoan, sSql, "chkCredit")

                ' Open loans (StatusLoan_Pay = 0) for this person and loan code; their
                ' Loan_Request amounts are summed later into L_sumLoan.
                Tmpsqlstr = New String() {"select * from WFP_PersonLoan where Person_ID='", Replace(PersonID, "'", "''"), "' and Loan_Code='", Replace(LoanCode, "'", "''"), "' and StatusLoan_Pay=0"}
                sSql = String.Concat(Tmpsqlstr)
                Try
                    dsChkLoan.Tables("Request").Clear()
                Catch ex As Exception
                End Try
                daChkLoan.GetDataset(dsChkLoan, sSql, "Request")


                sSql = "select * from WFM_Loan where Loan_Code = '" & Replace(LoanCode, "'", "''") & "'"
                Try
                    dsChkLoan.Tables("ckLoan").Clear()
                Catch ex As Exception

                End Try
                daChkLoan.GetDataset(dsChkLoan, sSql, "ckLoan")
                ' App.CustomerCode, not ChkCust, selects the credit rule here. ChkCust is
                ' consulted only inside the fallback rule.
                custCode = App.CustomerCode
                If custCode = "001" Then

                    ' CalWorkOld chooses months since StartDate over months since PassDate.
                    ' Example: Salary 30000 and 24 months give 30000 × 24 × 0.5 / 12 = 30000.
                    If CalWorkOld = True Then
                        Result.L_Credit = dsChkLoan.Tables("chkCredit").Rows(0).Item("Salary") * (Val(dsChkLoan.Tables("chkCredit").Rows(0).Item("WorkMStart") & "") * 0.5 / 12)
                    Else
                        Result.L_Credit = dsChkLoan.Tables("chkCredit").Rows(0).Item("Salary") * (Val(dsChkLoan.Tables("chkCredit").Rows(0).Item("WorkMPass") & "") * 0.5 / 12)
                    End If
                    If Not dsChkLoan.Tables("Request").Rows.Count = 0 Then

                        ' Compute returns the sum as an object, which is converted to Double on
                        ' assignment. The Rows.Count test means no-row cases never reach Compute
                        ' and take 0 instead.
                        Result.L_sumLoan = dsChkLoan.Tables("Request").Compute("sum(Loan_Request)", "")
                    Else
                        Result.L_sumLoan = 0
                    End If

                    ' The balance goes negative when open requests exceed the credit.
                    Result.L_Balance = Result.L_Credit - Result.L_sumLoan
                ElseIf custCode = "002" Then

                    ''ถ้าอนุญาต ให้ขอกู้ได้หลายครั้ง
                    Result.L_Duplicate = dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_CanDupplicate")
                    ' When the loan does not allow repeats, L_Duplicate becomes True only if no
                    ' open loan of this code exists. True therefore always means another request
                    ' may be made.
                    If Result.L_Duplicate = False Then
                        If Not dsChkLoan.Tables("Request").Rows.Count = 0 Then
                            Result.L_Duplicate = False
                        Else
                            Result.L_Duplicate = True
                        End If

                    End If
                    ' Val of the field joined to "" turns DBNull or a blank into 0 guarantors.
                    Result.L_Guarantor = Val(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Guarantor") & "")
                    ' A non-zero fixed Loan_Credit wins. Otherwise the Loan_Formula text is
                    ' evaluated by the database.
                    If Not Val(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Credit") & "") = 0 Then
                        Result.L_Credit = dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Credit")
                    Else
                        TmpStr = Trim(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Formula") & "")

                        ' A formula of "-" means no credit: TmpStr becomes "0", and the query
                        ' returns 0 as SumSalary.
                        If TmpStr = "-" Then
                            TmpStr = 0
                        Else
                            ' Every lowercase x in the formula is replaced by the salary.
                            ' String.Replace ignores Option Compare Text, so an uppercase X is
                            ' left as it is. Example: formula x*3 with salary 20000 becomes
                            ' 20000*3, and the query below returns 60000.
                            TmpStr = TmpStr.Replace("x", dsChkLoan.Tables("chkCredit").Rows(0).Item("Salary"))
                        End If
                        ' The formula is placed as a column expression in a SELECT on the person's
                        ' row, so the database evaluates it and returns the value as SumSalary.
                        Tmpsqlstr = New String() {"Select personcode , ", TmpStr, "  as SumSalary , FNameT From PNT_Person  where PersonID = '", Replace(PersonID, "'", "''"), "'"}
                        sSql = String.Concat(Tmpsqlstr)
                        Try
                            dsChkLoan.Tables("ckxxx").Clear()
                        Catch ex As Exception
                        End Try
                        daChkLoan.GetDataset(dsChkLoan, sSql, "ckxx")
                        ' Val of the value joined to "" turns a DBNull result into 0.
                        Result.L_Credit = Val(dsChkLoan.Tables("ckxx").Rows(0).Item("SumSalary") & "")
                    End If
                    If Not dsChkLoan.Tables("Request").Rows.Count = 0 Then

                        Result.L_sumLoan = dsChkLoan.Tables("Request").Compute("sum(Loan_Request)", "")
                    Else
                        Result.L_sumLoan = 0
                    End If
                    Result.L_Balance = Result.L_Credit - Result.L_sumLoan
                Else

                    ' Fallback customers compute nothing when the loan code has no WFM_Loan row,
                    ' and return the all-default value.
                    If Not dsChkLoan.Tables("ckLoan").Rows.Count = 0 Then
                        ''ถ้าอนุญาต ให้ขอกู้ได้หลายครั้ง
                        Result.L_Duplicate = dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_CanDupplicate")
                        If Result.L_Duplicate = False Then
                            If Not dsChkLoan.Tables("Request").Rows.Count = 0 Then
                                Result.L_Duplicate = False
                            Else
                                Result.L_Duplicate = True
                            End If

                        End If
                        Result.L_Guarantor = Val(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Guarantor") & "")
                        If Not Val(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Credit") & "") = 0 Then
                            Result.L_Credit = dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Credit")
                        Else
                            TmpStr = Trim(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Formula") & "")
                            ' Here the salary is substituted before the "-" test. A formula of
                            ' just "-" holds no x, so it still becomes "0".
                            TmpStr = TmpStr.Replace("x", dsChkLoan.Tables("chkCredit").Rows(0).Item("Salary"))
                            If TmpStr = "-" Then
                                TmpStr = 0
                            End If
                            Tmpsqlstr = New String() {"Select personcode , ", TmpStr, "  as SumSalary , FNameT From PNT_Person  where PersonID = '", Replace(PersonID, "'", "''"), "'"}
                            sSql = String.Concat(Tmpsqlstr)
                            Try
                                dsChkLoan.Tables("ckxxx").Clear()
                            Catch ex As Exception
                            End Try
                            daChkLoan.GetDataset(dsChkLoan, sSql, "ckxx")
                            Result.L_Credit = dsChkLoan.Tables("ckxx").Rows(0).Item("SumSalary")
                        End If

                        'tempstr ใช้การคำนวณอื่นเช่นLoan001
                        If ChkCust = "nordetro" Then
                            ' For one ChkCust value, the formula is evaluated again even when a
                            ' fixed credit was set, and the smaller of the two becomes L_Credit.
                            ' Example: a fixed credit of 50000 with a formula result of 60000
                            ' keeps 50000, while a formula result of 40000 lowers it to 40000.
                            TmpStr = Trim(dsChkLoan.Tables("ckLoan").Rows(0).Item("Loan_Formula") & "")
                            TmpStr = TmpStr.Replace("x", dsChkLoan.Tables("chkCredit").Rows(0).Item("Salary"))
                            Tmpsqlstr = New String() {"Select personcode , ", TmpStr, "  as SumSalary , FNameT From PNT_Person  where PersonID = '", Replace(PersonID, "'", "''"), "'"}
                            sSql = String.Concat(Tmpsqlstr)

                            Try
                                dsChkLoan.Tables("ckxxx").Clear()
                            Catch ex As Exception
                            End Try
                            daChkLoan.GetDataset(dsChkLoan, sSql, "ckxx")
                            If dsChkLoan.Tables("ckxx").Rows(0).Item("SumSalary") > Result.L_Credit Then
                                Result.L_Credit = Result.L_Credit
                            Else
                                Result.L_Credit = dsChkLoan.Tables("ckxx").Rows(0).Item("SumSalary")
                            End If
                        End If


                        If Not dsChkLoan.Tables("Request").Rows.Count = 0 Then

                            Result.L_sumLoan = dsChkLoan.Tables("Request").Compute("sum(Loan_Request)", "")
                        Else
                            Result.L_sumLoan = 0
                        End If

                        Result.L_Balance = Result.L_Credit - Result.L_sumLoan
                    End If
                End If

            End If

            Return Result

        End Function
    End Structure


    ''' <summary>
    ''' Builds the full path of a report file in the ReportPayroll folder under the startup folder.
    ''' A ClickOnce network-deployed install adds an extra bin level. Example: "Slip.rpt" on a local
    ''' install gives StartupPath\ReportPayroll\Slip.rpt.
    ''' </summary>
    Public Function GetReportPath(ByVal xReportName As String) As String
        If My.Application.IsNetworkDeployed Then
            Return Application.StartupPath & "\bin\ReportPayroll\" & xReportName
        Else
            Return Application.StartupPath & "\ReportPayroll\" & xReportName
        End If

    End Function

End Module
