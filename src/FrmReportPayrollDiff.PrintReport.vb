' Builds and launches the payroll reports chosen on this form. Button1_Click reads the two pay
' periods, language, grouping and page options from the controls into the fields below. It then
' gives the report control cry1 its connection, formula values, report file and SQL query for the
' report named by rpt_Name, and sets its Action last. GetFileReport and GetFileReportSlip pick a
' layout file from PaperSize and NColumn, which GetConfigReport fills from drConfigReportPR, so
' that row must be loaded before a custom report is run. Option Compare Text makes each = and <>
' test between strings in this file case-insensitive, so Lang = "E" also matches "e".
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization

Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grouping formula per report level; only indexes 1 to 3 are set in this file.
    ''' </summary>
    Private _Group(3) As String
    ''' <summary>
    ''' One flag per group level: 2 when the matching cknewp check box is ticked, 1 otherwise.
    ''' </summary>
    Private _NGroup(3) As Integer
    ''' <summary>
    ''' Indexes 2 and 3 are 2 when that level has no grouping formula and 1 when it has one; index 1
    ''' is not set here.
    ''' </summary>
    Private _SGroup(3) As Integer
    ''' <summary>
    ''' "T" or "E", set together with LangG from rdoTorE on each click.
    ''' </summary>
    Private _TorE As String

    ''' <summary>
    ''' Year, two-digit month and period text of the first period; the fields ending in 2 hold the
    ''' second period for the same click.
    ''' </summary>
    Private TYY As String
    Private TPP As String
    Private TMM As String

    Private TYY2 As String
    Private TPP2 As String
    Private TMM2 As String

    ''' <summary>
    ''' PaperSize and NColumn select the layout in GetFileReport and GetFileReportSlip; ReportNameT
    ''' starts as the configured name and the custom reports append a date text to it.
    ''' </summary>
    Private PaperSize As String
    Private NColumn As Integer
    Private ReportNameT As String
    Private ReportNameE As String
    Private ReportType As String

    ''' <summary>
    ''' Filter fragments that start with " and ", so they can only follow an existing condition;
    ''' both describe the first period only.
    ''' </summary>
    Private WhYMPPayment As String
    Private WhYMPTimeSheet As String
    ''' <summary>
    ''' Viewer form kept across clicks; each click gives it a fresh ReportDocument.
    ''' </summary>
    Private fr1 As New FrmReportView

    Private Wh As String

    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Runs the whole report flow: checks the grouping choice, captures periods and options into
    ''' fields, builds the shared sort clause, then configures cry1 for the selected report kind.
    ''' Any exception raised along the way, including one from the layout helpers, ends in a message
    ''' box instead of leaving the handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FieldAmt As Integer
        Dim BurInc As Integer
        Dim RptName As String
        Try

            ' A grouping layout is required because the group formulas and the sort clause are
            ' read from its selected row; without one the click stops before any field or control
            ' is touched.
            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน")
                Exit Sub
            End If
            fr1._ReportFile = New ReportDocument

            ' DateTime.Year is always the Gregorian year, whatever culture is current, so the
            ' period key does not depend on culture.
            TYY = ccmYear.Value.Year
            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TPP = ccmPeriod.Text

            TYY2 = ccmYear1.Value.Year
            TMM2 = Trim(mccMonth1.Value).PadLeft(2, "0")
            TPP2 = ccmPeriod1.Text

            ' Period key: a four-digit year, month 3 padded to 03 and period 1 give the year
            ' followed by 031.
            YMP = TYY & TMM & TPP

            YMP2 = TYY2 & TMM2 & TPP2

            ' Values are compared as quoted text, so the padded month 03 is matched, not 3.
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & TPP & "' " & _
                          " and PRT_Payment.PayMonth='" & TMM & "' " & _
                          " and PRT_Payment.PayYear='" & TYY & "'"

            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & TPP & "' " & _
                             " and PRT_TimeSheet.TSMonth='" & TMM & "' " & _
                             " and PRT_TimeSheet.TSYear='" & TYY & "'"

            ' Wh is the filter passed to GetQuery in every report branch below.
            Wh = _Wh()


            If ck_Detail.Checked = True Then
                FieldAmt = 1
            Else
                FieldAmt = 2
            End If
            ' LangG follows this choice, while the date and period text further down use Lang, a
            ' separate value.
            If rdoTorE.Checked = True Then
                _TorE = "T"
                LangG = "T"
            Else
                _TorE = "E"
                LangG = "E"
            End If

            ' Each lookup turns that level's grouping field into a report formula; an empty result
            ' marks an unused level, which the _SGroup flags record.
            _Group(1) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group1"))
            _Group(2) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group2"))
            _Group(3) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group3"))

            If cknewp1.Checked = True Then
                _NGroup(1) = 2
            Else
                _NGroup(1) = 1
            End If
            'cknewp2
            If cknewp2.Checked = True Then
                _NGroup(2) = 2
            Else
                _NGroup(2) = 1
            End If
            'cknewp3
            If cknewp3.Checked = True Then
                _NGroup(3) = 2
            Else
                _NGroup(3) = 1
            End If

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

            ' GroupOrderby(1) is overwritten with the combined clause, so it no longer holds only
            ' level 1. If the lookups return A, empty and C, the result is " Order by  A,C", and
            ' with all three empty there is no Order by.
            GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
            If GroupOrderby(2) <> "" Then
                GroupOrderby(1) = GroupOrderby(1) & "," & GroupOrderby(2)
            End If
            If GroupOrderby(3) <> "" Then
                GroupOrderby(1) = GroupOrderby(1) & "," & GroupOrderby(3)
            End If
            If GroupOrderby(1) <> "" Then GroupOrderby(1) = " Order by  " & GroupOrderby(1).TrimStart(","c)

            ' Set before the branch, so every report kind uses the same data source and the
            ' current login.
            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

            Select Case rpt_Name
                Case Report_Name.รายงานเปรียบเทียบ


                    '------------เครคีย์ย้อนหลัง-----------
                    Dim atl1 As String
                    ' The current culture is saved and English is forced only around Format, so
                    ' MMM always gives an English month abbreviation such as Mar; the saved
                    ' culture is put back straight after.
                    atl1 = CultureInfo.CurrentCulture.Name
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    ReportNameT = "Period of " & Format(calenPayDate.Value, "dd MMM yyyy")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(atl1)
                    '------------เครคีย์ย้อนหลัง-----------
                    cry1.Formulas(0) = "TXT_ReportName = '" & ReportNameT & "' "
                    ' Unlike the other branches, this one passes the English company name.
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameE & "'"

                    ' The layout receives both period keys, first and second, in separate
                    ' formulas.
                    cry1.Formulas(19) = "YMP1 = '" & YMP & "'"
                    cry1.Formulas(20) = "YMP2 = '" & YMP2 & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollDiff.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()


                Case Report_Name.รายงานการจ่ายเงินเดือน

                    cry1.Formulas(0) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินเดือน & "'"
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง

                    GetCol()
                    GetHCol()
                    GetFileReport()

                    Dim aTag As String
                    Dim dateText As String

                    ' The culture is switched only between th-TH and en-US to match Lang; any
                    ' other current culture is left as it is. Under th-TH the default calendar is
                    ' the Thai Buddhist one, so yyyy prints a year 543 above the Gregorian year
                    ' and MMM a Thai month abbreviation.
                    aTag = CultureInfo.CurrentCulture.Name
                    If Lang = "E" Then
                        If aTag = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If aTag = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Then
                        dateText = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        dateText = "ประจำวันที่  " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    End If

                    ' Restored right after formatting so the switched culture does not stay on
                    ' this thread for the rest of the application.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(aTag)
                    ' Starts from the configured name that GetConfigReport stored, then a space
                    ' and the date text, for example the name followed by "PayDate " and the
                    ' formatted date.
                    ReportNameT = ReportNameT & " " & dateText

                    cry1.Formulas(0) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"
                    ' The layout comes from PaperSize and NColumn; a PaperSize outside 0 to 6
                    ' leaves no file name.
                    cry1.ReportFileName = GetFileReport()

                    _GGroup()

                    ' The layout gets 'S' when chkWork is ticked and 'H' otherwise.
                    If chkWork.Checked = True Then
                        cry1.Formulas(11) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(11) = "CKWork = 'H'"
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)


                Case Report_Name.รายงานใบแจ้งเงินเดือน

                    cry1.Formulas(0) = "TXT_ReportName = '" & Report_Name.รายงานใบแจ้งเงินเดือน & "'"
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Slip.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง

                    GetCol()
                    GetHCol()

                    Dim aTag As String
                    Dim dateText As String

                    ' Same culture handling as the custom payroll branch: switch to match Lang,
                    ' format, then restore.
                    aTag = CultureInfo.CurrentCulture.Name
                    If Lang = "E" Then
                        If aTag = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If aTag = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Then
                        dateText = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        dateText = "ประจำวันที่  " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    End If

                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(aTag)
                    ReportNameT = ReportNameT & " " & dateText

                    cry1.Formulas(0) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"

                    ' The slip layouts also get the period key and the pay date; this PayDate text
                    ' is formatted after the culture was restored, so it follows the current
                    ' culture, not Lang.
                    cry1.Formulas(119) = "YMP = '" & YMP & "'"
                    cry1.Formulas(120) = "PayDate = '" & Format(calenPayDate.Value, "dd/MMM/yyyy") & "'"


                    ' Slip layouts cover PaperSize 0 to 3 only.
                    cry1.ReportFileName = GetFileReportSlip()

                    _GGroup()


                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)


                Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี

                    cry1.Formulas(0) = "TXT_ReportName = '" & Report_Name.รายงานใบแสดงวิธีคำนวณภาษี & "'"
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"
                    ' This is the only branch that does not call _GGroup; rdbTaxX chooses between
                    ' the X and A layouts.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxX.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxA.rpt"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ

                    cry1.Formulas(0) = "TXT_ReportName = '" & Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & "'"
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()

                Case Report_Name.รายงานกท20

                    Dim aTag As String
                    Dim periodText As String

                    aTag = CultureInfo.CurrentCulture.Name
                    If Lang = "E" Then
                        If aTag = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If aTag = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    ' The English text includes month, period and year, the Thai text only month
                    ' and year.
                    If Lang = "E" Then
                        periodText = "  as " & mccMonth.Text & "   " & ccmPeriod.Text & _
                            " , " & Year(ccmYear.Value)
                    Else
                        periodText = " เดือน " & mccMonth.Text & " ปี " & Year(ccmYear.Value)
                    End If

                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(aTag)
                    ReportNameT = Report_Name.รายงานกท20 & " " & periodText

                    cry1.Formulas(0) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(1) = "TXT_Company = '" & CompanyNameT & "' "
                    ' Val reads the leading number of the text and gives 0 for empty or
                    ' non-numeric input, so 15000abc becomes 15000; both values are unquoted so
                    ' the layout receives numbers.
                    cry1.Formulas(19) = "Limited = " & Val(TxtInc.Text) & " "
                    cry1.Formulas(20) = "Rate = " & Val(txtRate.Text) & " "

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SSFYear.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
            End Select
            ' Assigned only after connection, formulas, report file and query are all in place.
            cry1.Action = 1

        Catch ex As Exception
            ' Shows both the exception message and the Err description in one box.
            MsgBox(ex.Message & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Maps PaperSize 0 to 6 to a layout file. A ticked rdbTaxX picks the F-prefixed file. For the
    ''' plain files, NColumn 0 picks the 1 variant and any other value the 2 variant. PaperSize is
    ''' text compared with numeric cases, so "3" matches Case 3. A number outside 0 to 6 returns
    ''' Nothing, and empty text cannot convert and throws, which Button1_Click shows in its message
    ''' box.
    ''' </summary>
    Function GetFileReport() As String

        Select Case PaperSize
            Case 0
                If NColumn = 0 Then
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L.rpt "
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L.rpt "
                    End If
                Else
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L.rpt "

                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L.rpt "
                    End If

                End If
            Case 1
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P.rpt "
                    End If
                End If
            Case 2
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt "
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L.rpt "
                    End If

                End If
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41P.rpt"
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L.rpt "
                    End If
                End If
            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If
                End If
            Case 6
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L.rpt "
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' PaperSize 0 to 3 choose among Slip1, Slip2, Slip3 and SlipSpec; NColumn 0 takes the plain
    ''' file and any other value the F file. Other sizes return Nothing.
    ''' </summary>
    Function GetFileReportSlip() As String

        Select Case PaperSize
            Case 0
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1F.rpt "
                End If
            Case 1
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2F.rpt "
                End If
            Case 2
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3F.rpt "
                End If
            Case 3
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecF.rpt "
                End If
        End Select
    End Function

    ''' <summary>
    ''' Fills the layout picker from PRT_ConfigPayrollReport. ReportType 0 is used for the custom
    ''' payroll report and 1 for every other report. Rows with a null CompanyID are included for
    ''' every company.
    ''' </summary>
    Sub GetComboReport()

        Dim dbData As New Mydata(adoConn)
        Dim ds3 As New DataSet


        ds3.Clear()

        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Then
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport " & _
                            " where ReportType = 0 and (CompanyID = " & CompanyID & " or CompanyID is null ) "
        Else
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport " & _
                            " Where ReportType = 1 and (CompanyID = " & CompanyID & " or CompanyID is null ) "
        End If

        ' The table name MccReport must match the member name given to SetDataBinding on the next
        ' line.
        dbData.GetDataset(ds3, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(ds3, "MccReport")

    End Sub

    ''' <summary>
    ''' Copies the selected configuration row into the fields that GetFileReport, GetFileReportSlip
    ''' and the custom report names read; &amp; "" turns DBNull into empty text. NColumn is an
    ''' Integer, so its text is converted on assignment, while PaperSize stays text.
    ''' </summary>
    Public Sub GetConfigReport()

        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub

End Class
