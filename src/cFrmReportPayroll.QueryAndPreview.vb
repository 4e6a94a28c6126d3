' Builds and launches this form's payroll reports for the chosen year, month and pay period. The
' click handler checks that a grouping layout is chosen, turns the pickers into zero-padded year,
' month and period strings, stores grouping and sort settings in class fields, and then branches
' on rpt_Name. Most branches give the cry1 control Crystal formulas, a report file and the SQL
' tail from GetQuery, then run it. The custom payroll branch instead loads a ReportClass, points
' its tables at the database through SetlogDatabase, binds a DataSet table and shows it in a modal
' viewer. GetQuery reads GroupOrderby(1), so the handler must build the sort clause before calling
' it. Option Compare Text makes every string comparison here case-insensitive, including the
' Select Case on report names and the blank-group tests.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class cFrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _Group, _NGroup and _SGroup are used here only at indexes 1 to 3, so each must already be
    ''' sized to at least four elements before the click handler runs; indexing an unsized array
    ''' throws, and the handler's Catch just shows the message.
    ''' </summary>
    Private _Group() As String
    Private _NGroup() As Integer
    Private _SGroup() As Integer
    ''' <summary>
    ''' Set on every click, before any report branch runs: "T" when rdoTorE is checked and "E"
    ''' otherwise.
    ''' </summary>
    Private _TorE As String
    ''' <summary>
    ''' Index 1 ends up holding the full ORDER BY clause that GetQuery appends to the payroll and
    ''' bank queries; indexes 2 and 3 keep the raw sort expressions of the second and third groups.
    ''' </summary>
    Private GroupOrderby() As String
    ''' <summary>
    ''' TYY, TPP and TMM hold the year and the two-digit period and month as strings; together they
    ''' form the YMP value, so period 2 of March gives the year followed by "0302".
    ''' </summary>
    Private TYY As String
    Private TPP As String
    Private TMM As String
    ''' <summary>
    ''' Supplies the PRT_TmpReportPayroll table bound to the custom payroll report; it must contain
    ''' that table by the time that branch calls SetDataSource.
    ''' </summary>
    Private dsPayment As DataSet
    ''' <summary>
    ''' Holds the same period, month and year test as GetQuery's WHERE conditions, written as a
    ''' clause that starts with " and" so it can follow other conditions.
    ''' </summary>
    Private WhYMPPayment As String

    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The period code is SelectedIndex + 1, so the order of the items in this list decides the
    ''' code sent to the database; the first item becomes "01".
    ''' </summary>
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Runs every report branch except the custom payroll one, which uses a ReportClass inside a
    ''' FrmReportView instead.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Only the custom slip branch reads this value, passing it to the PayDate formula.
    ''' </summary>
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo

    ''' <summary>
    ''' Returns only the FROM, WHERE and, for two reports, ORDER BY part of the SQL for the given
    ''' report name. Period, month and year are read straight from the pickers, not from TPP, TMM
    ''' and TYY. TmpWh is pasted right after the last fixed condition, so it must be empty or begin
    ''' with a conjunction such as " and". Any name not listed falls through and the function
    ''' returns Nothing.
    ''' </summary>
    Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
        Select Case TmpRptName
            Case Report_Name.รายงานการจ่ายเงินเดือน
                ' Joins pay data, person, payment, position, employee type, income configuration,
                ' pay type, bank and six Cmb lookups with INNER JOINs, so a person who lacks a row
                ' in any of them is left out. Keeps non-zero payments of the chosen period for the
                ' current CompanyID and ends with the sort clause in GroupOrderby(1).
                Return " FROM         PRT_DataPay INNER JOIN " & _
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                         "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                         "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " & _
                         "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
                         " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                         " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                         " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                         "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                         "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                         " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  " & _
                          " Where PRT_Payment.PayPeriod='" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                          "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & _
                          "' and PRT_Payment.Amount<> 0  and PR_ConfigIncome.IncomeCodeFix <> '0'  and PR_ConfigIncome.ID_Company = " & CompanyID & _
                          "  " & TmpWh & GroupOrderby(1)
            ' Uses the same period and non-zero filter, but instead of joining the income
            ' configuration it keeps only payments whose IncomeAuto is 'A0', and it adds the
            ' branch bank join. It is also sorted by GroupOrderby(1).
            Case Report_Name.รายงานนำส่งธนาคาร
                Return " FROM      PRT_DataPay INNER JOIN " & _
                        "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                        "   PRT_Payment ON  PNT_Person.PersonID =  PRT_Payment.PersonID INNER JOIN  " & _
                        "   PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN  " & _
                        "   PNM_EmpType ON  PNT_Person.EmpTypeID =  PNM_EmpType.EmpTypeID INNER JOIN  " & _
                        "   PRM_PayType ON  PRT_DataPay.PayTypeID =  PRM_PayType.PayTypeID INNER JOIN  " & _
                        "   PRM_BankName ON  PRT_DataPay.BankNameID =  PRM_BankName.BankNameID INNER JOIN  " & _
                        "  PNM_Cmb1 ON  PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN  " & _
                        "   PNM_Cmb3 ON PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID =  PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID =  PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN  " & _
                        "  PRM_BranchBank ON  PRT_DataPay.BranchBankID =  PRM_BranchBank.BranchBankID  " & _
                         "  Where PRT_Payment.PayPeriod='" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                           "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & _
                           "' and PRT_Payment.Amount<>0   and PRT_Payment.IncomeAuto = 'A0'     " & TmpWh & GroupOrderby(1)
            ' Uses the same joins and filters as the first payroll case, but no ORDER BY is
            ' appended.
            Case Report_Name.รายงานใบแจ้งเงินเดือน
                Return " FROM         PRT_DataPay INNER JOIN " & _
                          " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                          "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                          "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " & _
                          "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
                          " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN " & _
                          " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                          " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                          "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                          "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                          " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                          " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                          " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                          " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  " & _
                           " Where PRT_Payment.PayPeriod='" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                           "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & _
                           "' and PRT_Payment.Amount<>0  and PR_ConfigIncome.IncomeCodeFix <> '0'  and PR_ConfigIncome.ID_Company = " & CompanyID & _
                           "  " & TmpWh & "  "

            ' Reads PRT_TmpTax with person and initial only; TmpWh is ignored here, so the
            ' grouping filter does not narrow this report.
            Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                Return "FROM   PRT_TmpTax INNER JOIN PNT_Person ON  PRT_TmpTax.PersonID = PNT_Person.PersonID   INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                       " where PRT_TmpTax.PayMonth= '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                       "' and   PRT_TmpTax.PayPeriod= '" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                       "' and  PRT_TmpTax.PayYear= '" & ccmYear.Value.Year & "'"

            ' Rows come from PRT_TmpReportPayroll instead of PRT_Payment, filtered by its own
            ' PRPeriod, PRMonth and PRYear columns, with no amount or company test and no ORDER
            ' BY.
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
                Return " FROM      PRT_DataPay INNER JOIN " & _
                       " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                       "  PRT_TmpReportPayroll ON  PNT_Person.PersonID =  PRT_TmpReportPayroll.PersonID INNER JOIN  " & _
                       "  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                       "  PNM_EmpType ON  PNT_Person.EmpTypeID =  PNM_EmpType.EmpTypeID INNER JOIN  " & _
                       "   PRM_PayType ON  PRT_DataPay.PayTypeID =  PRM_PayType.PayTypeID INNER JOIN  " & _
                       "   PRM_BankName ON  PRT_DataPay.BankNameID =  PRM_BankName.BankNameID INNER JOIN  " & _
                       "   PNM_Cmb1 ON  PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                       "   PNM_Cmb2 ON PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                       "   PNM_Cmb3 ON PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN " & _
                       "   PNM_Cmb4 ON PNT_Person.Cmb4ID =  PNM_Cmb4.Cmb4ID INNER JOIN " & _
                       "   PNM_Cmb5 ON PNT_Person.Cmb5ID =  PNM_Cmb5.Cmb5ID INNER JOIN " & _
                       "   PNM_Cmb6 ON PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN " & _
                       "  PRM_BranchBank ON  PRT_DataPay.BranchBankID =  PRM_BranchBank.BranchBankID " & _
                       " Where PRT_TmpReportPayroll.PRPeriod='" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                        "'   and PRT_TmpReportPayroll.PRMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_TmpReportPayroll.PRYear='" & ccmYear.Value.Year & _
                        "'  " & TmpWh & "  "
            ' Uses the same query text as the previous case; the click handler runs the two with
            ' different report files.
            Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                Return " FROM      PRT_DataPay INNER JOIN " & _
                       " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                       "  PRT_TmpReportPayroll ON  PNT_Person.PersonID =  PRT_TmpReportPayroll.PersonID INNER JOIN  " & _
                       "  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                       "  PNM_EmpType ON  PNT_Person.EmpTypeID =  PNM_EmpType.EmpTypeID INNER JOIN  " & _
                       "   PRM_PayType ON  PRT_DataPay.PayTypeID =  PRM_PayType.PayTypeID INNER JOIN  " & _
                       "   PRM_BankName ON  PRT_DataPay.BankNameID =  PRM_BankName.BankNameID INNER JOIN  " & _
                       "   PNM_Cmb1 ON  PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                       "   PNM_Cmb2 ON PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                       "   PNM_Cmb3 ON PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN " & _
                       "   PNM_Cmb4 ON PNT_Person.Cmb4ID =  PNM_Cmb4.Cmb4ID INNER JOIN " & _
                       "   PNM_Cmb5 ON PNT_Person.Cmb5ID =  PNM_Cmb5.Cmb5ID INNER JOIN " & _
                       "   PNM_Cmb6 ON PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN " & _
                       "  PRM_BranchBank ON  PRT_DataPay.BranchBankID =  PRM_BranchBank.BranchBankID " & _
                       " Where PRT_TmpReportPayroll.PRPeriod='" & Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0") & _
                        "'   and PRT_TmpReportPayroll.PRMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_TmpReportPayroll.PRYear='" & ccmYear.Value.Year & _
                        "'  " & TmpWh & "  "

        End Select

    End Function


    ''' <summary>
    ''' Points every table of a loaded report at the database. For each table it starts from that
    ''' table's current logon info, overwrites server, user, password and database name, hands the
    ''' result back through ApplyLogOnInfo and stamps the given file name as ReportName. Call it
    ''' after Load and before the report is refreshed or shown, so the settings are in place before
    ''' data is read.
    ''' </summary>
    Public Sub SetlogDatabase(ByVal _rpt As ReportClass, ByVal _ReportFileName As String)
        Dim myTableLogonInfo As TableLogOnInfo = New TableLogOnInfo()
        For Each tb As Table In _rpt.Database.Tables
            ' Starting from the table's own LogOnInfo keeps its other settings; the object created
            ' above is replaced on the first pass and is not used at all if the report has no
            ' tables.
            myTableLogonInfo = tb.LogOnInfo
            With myTableLogonInfo.ConnectionInfo
                .ServerName = "CyberHRMSybase"
                .UserID = TUID
                .Password = TPW
                .DatabaseName = "CyberHRM"
            End With
            tb.ApplyLogOnInfo(myTableLogonInfo)
            tb.LogOnInfo.ReportName = _ReportFileName
        Next
    End Sub


    ''' <summary>
    ''' Checks that a grouping layout is chosen, derives the period strings, grouping flags and sort
    ''' clause, then runs the report named by rpt_Name. Any exception in these steps is caught and
    ''' shown in a message box instead of being passed on.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim temp As Integer
        Dim Fm As New FrmReportView
        Fm._ReportFile = New ReportClass
        Try
            ' Returning here, before any field is assigned, leaves the settings from the previous
            ' run unchanged.
            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            ' Trim turns the month number into text before padding, so month 3 becomes "3" and
            ' then "03"; months 10 to 12 pass through unchanged.
            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TYY = ccmYear.Value.Year
            TPP = Trim(ccmPeriod.SelectedIndex + 1).PadLeft(2, "0")
            ' Joins year, month and period, so period 1 of November gives the four-digit year
            ' followed by "1101"; only the custom slip uses it, as the YMP formula.
            Dim TmpWhYMP As String = TYY & TMM & TPP
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & TPP & "'  and PRT_Payment.PayMonth='" & TMM & "'  and PRT_Payment.PayYear='" & TYY & "'"
            Dim Wh As String = _Wh()
            If ck_Detail.Checked = True Then
                temp = 1
            Else
                temp = 2
            End If
            If rdoTorE.Checked Then
                _TorE = "T"
            Else
                _TorE = "E"
            End If
            ' Each grouping column from the chosen layout row is turned into a group formula; the
            ' _SGroup flags below test whether the results for groups 2 and 3 are blank.
            _Group(1) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group1"))
            _Group(2) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group2"))
            _Group(3) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group3"))

            ' _NGroup(n) is 2 when the matching cknewp box is checked and 1 otherwise.
            If cknewp1.Checked Then
                _NGroup(1) = 2
            Else
                _NGroup(1) = 1
            End If
            If cknewp2.Checked Then
                _NGroup(2) = 2
            Else
                _NGroup(2) = 1
            End If

            If cknewp3.Checked Then
                _NGroup(3) = 2
            Else
                _NGroup(3) = 1
            End If

            ' _SGroup(2) and _SGroup(3) are 2 when that group formula is blank and 1 when it is
            ' set; group 1 has no such flag.
            If _Group(2) = "" Then
                _SGroup(2) = 2
            Else
                _SGroup(2) = 1
            End If

            If _Group(3) = "" Then
                _SGroup(3) = 2
            Else
                _SGroup(3) = 1
            End If


            ' With sort expressions "A", "" and "C" the result grows from "A" to "A,C". When the
            ' first is blank the leading comma is trimmed, so "", "B", "" gives "B". The result
            ' goes back into index 1 behind " Order by  ", and that is what GetQuery appends.
            GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

            If GroupOrderby(2) <> "" Then
                GroupOrderby(1) = GroupOrderby(1) & "," & GroupOrderby(2)
            End If
            If GroupOrderby(3) <> "" Then
                GroupOrderby(1) = GroupOrderby(1) & "," & GroupOrderby(3)
            End If
            GroupOrderby(1) = GroupOrderby(1).TrimStart(","c)
            GroupOrderby(1) = " Order by  " & GroupOrderby(1)

            ' A separate viewer is created for the custom payroll branch, which closes and
            ' disposes it once its dialog returns.
            Dim FmPayrollReport As New FrmReportView
            FmPayrollReport._ReportFile = New ReportClass
            Select Case rpt_Name
                Case Report_Name.รายงานการจ่ายเงินเดือน
                    ' Formula indexes 1 and 2 carry the report title and the company name as
                    ' quoted literals; the SQL tail and _GGroup must be set before Action = 1
                    ' starts the run.
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    ' Setting Action to 1 runs the report with the file, formulas and SQL set
                    ' above, so it must be the last step of the branch.
                    cry1.Action = 1
                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
                    ' InsertPayrollReport1 runs before the report file is loaded; the title
                    ' formula below uses the standard payroll report name, not the custom one.
                    InsertPayrollReport1()
                    FmPayrollReport._ReportFile.Load(Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt")
                    FmPayrollReport._ReportFile.DataDefinition.FormulaFields.Item("TXT_ReportName").Text = "'" & Report_Name.รายงานการจ่ายเงินเดือน & "'"
                    ' Apostrophes in the company name are doubled so the name stays one valid
                    ' Crystal string literal; appending "" turns a Nothing name into an empty
                    ' string.
                    FmPayrollReport._ReportFile.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & Replace(CompanyNameT & "", "'", "''") & "'"
                    SetlogDatabase(FmPayrollReport._ReportFile, Application.StartupPath & "\ReportPayroll\PayrollReportA41.rpt")
                    ' Binds the in-memory PRT_TmpReportPayroll table from dsPayment to the report
                    ' table of the same name, so dsPayment must already hold that table here.
                    FmPayrollReport._ReportFile.Database.Tables("PRT_TmpReportPayroll").SetDataSource(dsPayment.Tables("PRT_TmpReportPayroll"))
                    FmPayrollReport._ReportFile.Refresh()
                    ' ShowDialog blocks until the viewer closes, so the Close and Dispose calls
                    ' below run only after the user has finished with the report.
                    FmPayrollReport.ShowDialog()
                    FmPayrollReport._ReportFile.Close()
                    FmPayrollReport._ReportFile.Dispose()
                    FmPayrollReport.Dispose()
                Case Report_Name.รายงานนำส่งธนาคาร
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานนำส่งธนาคาร & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBank.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1
                Case Report_Name.รายงานใบแจ้งเงินเดือน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแจ้งเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Slip.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1
                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                    ' InsertPayrollReport is called before the query is built; this slip's query
                    ' reads PRT_TmpReportPayroll rather than PRT_Payment.
                    InsertPayrollReport()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแจ้งเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    ' Formula indexes 20 and 21 are used only by this slip. The pay date is
                    ' formatted as day, abbreviated month and year, such as "05/Mar/" plus the
                    ' year, with the month name taken from the current culture.
                    cry1.Formulas(20) = "YMP =  '" & TmpWhYMP & "'"
                    cry1.Formulas(21) = "PayDate = '" & Format(calenPayDate.Value, "dd/MMM/yyyy") & "' "
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Slip1.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแสดงวิธีคำนวณภาษี & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    ' rdbTaxX picks one of the two tax calculation layouts. This branch does not
                    ' call _GGroup, and its query carries neither TmpWh nor a sort clause.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxX.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxA.rpt"
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1
            End Select
        Catch ex As Exception
            ' Any failure in the steps above, such as an unsized group array, ends here, and only
            ' the exception message is shown.
            MsgBox(ex.Message)

        End Try
    End Sub

    ' The code of this member is not in this source.
    Private Sub InsertPayrollReport()
    End Sub
End Class
