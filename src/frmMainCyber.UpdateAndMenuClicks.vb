' Holds the main form's menu logic: click handlers that each build one form and show it, two
' methods that hide a fixed set of menu items, and an update check that reads a text file from the
' web. Entry forms open modeless, mostly as MDI children of FMain. Report forms open modal and are
' disposed once closed. ShowUpdateNew downloads a marker and compares it with values kept under
' HKLM. It reaches the UI only through ShowUpdateForm, which moves the call onto the UI thread.
' Several handlers set shared values (ModulClass.ChkForm, ModulClass.ChkDiskBank, CkForm) before
' Show or ShowDialog, and Option Compare Text makes every string =, <>, > and Select Case in the
' file case-insensitive.
Option Compare Text

Imports Microsoft.Win32
Imports System.Net
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides fifteen menu items. MenuItem3, 12, 117, 120, 125 and 148 have click handlers below, so
    ''' hiding them leaves their forms with no way in from the menu. It only ever sets Visible to
    ''' False and never restores it, so calling it twice, or after Hospital, changes nothing.
    ''' </summary>
    Public Sub Hotel()
        MenuItem104.Visible = False
        MenuItem125.Visible = False
        MenuItem120.Visible = False
        MenuItem235.Visible = False
        MenuItem276.Visible = False
        MenuItem3.Visible = False
        MenuItem117.Visible = False
        MenuItem12.Visible = False

        MenuItem291.Visible = False
        MenuItem282.Visible = False
        MenuItem290.Visible = False
        MenuItem289.Visible = False

        MenuItem148.Visible = False
        MenuItem91.Visible = False
        MenuItem293.Visible = False
    End Sub
    ''' <summary>
    ''' Hides exactly the same fifteen items as Hotel. The two lists are separate copies, so a
    ''' change to one does not carry over to the other.
    ''' </summary>
    Public Sub Hospital()
        MenuItem104.Visible = False
        MenuItem125.Visible = False
        MenuItem120.Visible = False
        MenuItem235.Visible = False
        MenuItem276.Visible = False
        MenuItem3.Visible = False
        MenuItem117.Visible = False
        MenuItem12.Visible = False

        MenuItem291.Visible = False
        MenuItem282.Visible = False
        MenuItem290.Visible = False
        MenuItem289.Visible = False

        MenuItem148.Visible = False
        MenuItem91.Visible = False
        MenuItem293.Visible = False
    End Sub
    ''' <summary>
    ''' Lets ShowUpdateNew be called from a worker thread. Off the UI thread the method re-enters
    ''' itself through Invoke, which blocks until the UI thread has run it. Only that UI-thread pass
    ''' creates the form, so exactly one window appears per call.
    ''' </summary>
    Private Sub ShowUpdateForm()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf Me.ShowUpdateForm))
        Else
            Dim nf As frmWebTiger = New frmWebTiger
            ' TopMost keeps this modeless window above other windows. It is given no MDI parent,
            ' so it floats outside the main form.
            nf.TopMost = True
            nf.Show()
        End If
    End Sub
    ''' <summary>
    ''' Reads a text file on the web and compares it with marks kept in the registry. It opens
    ''' frmWebTiger when an update should be offered. The file's content sets the rule: "A" offers
    ''' it on every check, "D" once per day, and anything else only when it is greater than the
    ''' last stored value.
    ''' </summary>
    Public Sub ShowUpdateNew()
        Dim c As String
        ' The outer Finally releases the WebClient in every case, including network failures. The
        ' outer Catch swallows those failures, so the check never surfaces an error to the user.
        Dim check As New WebClient()
        Try
            Dim UpdateUri As New Uri("http://www.updates.example/update.txt")
            ' DownloadString blocks until the whole text has arrived. An empty result skips every
            ' branch below, so nothing is shown and nothing is stored.
            Dim UpdateNo As String = check.DownloadString(UpdateUri)
            If UpdateNo <> "" Then
                Dim TNo As String = UpdateNo
                ' This default is what the Case Else comparison uses whenever the registry read
                ' below fails.
                c = "0"
                Try
                    Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Tiger\HR\NewTiger")
                    ' If the key is missing, OpenSubKey returns Nothing and this line throws, so c
                    ' stays "0". If the key exists but has no Lastupdate value, c also stays "0".
                    c = key.GetValue("Lastupdate", c)
                    key.Close()
                Catch ex As Exception
                End Try
                ' Under Option Compare Text, lowercase "a" and "d" also match these cases. The
                ' match is on the whole content, so text carrying extra spaces or a line break
                ' does not match and falls through to Case Else.
                Select Case TNo
                    Case "A"
                        ' For this case no mark is read or written, so the form opens on every
                        ' call.
                        ShowUpdateForm()
                    Case "D"
                        Try
                            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Tiger\HR\NewTiger")
                            ' The default is TNo itself, "D", which can never equal an eight-digit
                            ' date string. A missing LastupdatebyDay value therefore counts as not
                            ' yet offered today. If the key itself is missing, this line throws
                            ' and c keeps the Lastupdate value read earlier.
                            c = key.GetValue("LastupdatebyDay", TNo)
                            key.Close()
                        Catch ex As Exception
                        End Try
                        ' Compares the stored mark with today's date formatted as ddMMyyyy. When
                        ' the write below succeeds, the form opens at most once per calendar day.
                        ' When the write fails, the form is offered again on the next check.
                        If c <> Format(Now.Date, "ddMMyyyy") Then
                            Try
                                ' CreateSubKey opens the key for writing and creates it if it is
                                ' absent. Writing under LocalMachine can be refused without
                                ' elevated rights, and the empty Catch ignores that refusal.
                                Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR\NewTiger")
                                key.SetValue("LastupdatebyDay", Format(Now.Date, "ddMMyyyy"))
                                key.Close()
                            Catch ex As Exception
                            End Try
                            ShowUpdateForm()
                        End If

                    Case Else
                        ' TNo and c are compared as numbers when both are numeric, otherwise as
                        ' text, case-insensitively under Option Compare Text. Equal values never
                        ' show the form.
                        If If(IsNumeric(TNo) AndAlso IsNumeric(c), Val(TNo) > Val(c), TNo > c) Then
                            Try
                                Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR\NewTiger")
                                ' TNo is stored before the form opens, so the same file content
                                ' does not offer the update again. If this write fails, the form
                                ' still opens and the next check offers it once more.
                                key.SetValue("Lastupdate", TNo)
                                key.Close()
                            Catch ex As Exception
                            End Try
                            ShowUpdateForm()
                        End If
                End Select
            End If
        Catch ex As Exception
        Finally
            check.Dispose()
            check = Nothing
        End Try

    End Sub
    Private Sub UpdateDatabase()

    End Sub

    Private Sub Exec2(ByVal TmpSql As String)
        ' Any failing step jumps to L0, which raises the error again to the caller. Later steps,
        ' Commit included, do not run after an earlier one fails.
        On Error GoTo L0
        ' Overwrites the shared ModulClass.cExecute, so whatever instance it held before can no
        ' longer be reached through it.
        ModulClass.cExecute = New connExecute("")
        ModulClass.cExecute.BeginTransaction()
        ModulClass.cExecute.sqlStr = TmpSql
        ModulClass.cExecute.cmdConnection()
        ModulClass.cExecute.Transaction()
        ModulClass.cExecute.ExecuteNonQuery("")
        ModulClass.cExecute.Commit()
        Exit Sub
L0:
        ' Err.Raise passes on the original number, source and description, so the caller sees the
        ' same error rather than a new one.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim nf As frmtoolsconfig
        nf = New frmtoolsconfig
        ' Parented through Me, while every other MDI child in this file is parented to FMain.
        nf.MdiParent = Me
        nf.Show()
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim nf As frmAllowExpFix
        nf = New frmAllowExpFix
        ' Show returns at once, and WinForms disposes a modeless form when it closes, so the
        ' handler keeps no reference. Each click opens another instance.
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim nf As frmPersonDetail
        nf = New frmPersonDetail
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim nf As frmAllowExpAll
        nf = New frmAllowExpAll
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem69_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem69.Click
        Dim nf As frmBeforeProcess
        nf = New frmBeforeProcess
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem68.Click
        Dim nf As frmTimeSheet
        nf = New frmTimeSheet
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Dim nf As frmImportAllowExp
        nf = New frmImportAllowExp
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Dim nf As frmAllowExp
        nf = New frmAllowExp
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem74.Click
        Dim nf As frmSummery
        nf = New frmSummery
        nf.MdiParent = FMain
        nf.Show()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Runs one fixed insert through the shared cExecute without the BeginTransaction,
        ' Transaction and Commit calls that Exec2 makes, so nothing here wraps it in a
        ' transaction. No error handling surrounds these calls.
        ModulClass.cExecute = New connExecute("")
        ModulClass.cmdsqlStr = "insert into PR_ConfigIncome (ID_Company,IncomeID,IncomeType,IncomeNameT) values (1,10,'A','เงินเดือน')"
        ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr
        ModulClass.cExecute.cmdConnection()
        ModulClass.cExecute.ExecuteNonQuery("")

    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Dim nf As FrmEndDatePeriod
        nf = New FrmEndDatePeriod
        ' ChkForm is set after the constructor runs but before Show, so it already holds
        ' "CalBonus" when Show raises the form's Load event. The value stays set after this
        ' handler returns.
        ModulClass.ChkForm = "CalBonus"
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        Dim nf As frmDiskBank
        nf = New frmDiskBank
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        ' rpt_Name picks the report the form works with. It must be assigned before ShowDialog,
        ' which blocks until the user closes the dialog.
        frm.rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือน
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so Dispose
        ' releases it here. Every modal handler in this file follows the same step.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem59.Click
        Dim frm As FrmReportTax
        frm = New FrmReportTax
        ' Here the value goes to FrmReportTax instead of FrmReportPayroll. Both forms take their
        ' rpt_Name from the same Module1.Report_Name enum.
        frm.rpt_Name = Module1.Report_Name.รายงานภงด91
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem79_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem79.Click
        Dim nf As frmAccumulatePF
        nf = New frmAccumulatePF
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานรายได้รายหักแต่ละคน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานใบแจ้งเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานควบคุมการจ่ายเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        ' ChkDiskBank is set to "A" before the report opens and is not reset afterwards, so it
        ' still reads "A" once the dialog has closed.
        ModulClass.ChkDiskBank = "A"
        frm.rpt_Name = Module1.Report_Name.รายงานนำส่งธนาคาร
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim nf As frmExportAllowExp
        ' No MdiParent is set, so this form opens as its own top-level window. MenuItem12 opens
        ' frmExportAllowExpFix as an MDI child instead.
        nf = New frmExportAllowExp()
        nf.Show()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        ' Two specific ChkCust values, compared case-insensitively under Option Compare Text,
        ' switch this item to a report built on FrmReportPayroll. Any other value, including an
        ' empty one, gets the FrmReportTax report.
        If (ChkCust = "lao alviro" Or ChkCust = "bellerio") Then
            Dim frm As FrmReportPayroll
            frm = New FrmReportPayroll
            frm.rpt_Name = Module1.Report_Name.รายงานนำส่งภาษีลาว
            frm.ShowDialog()
            frm.Dispose()
        Else
            Dim frm As FrmReportTax
            frm = New FrmReportTax
            frm.rpt_Name = Module1.Report_Name.รายงานภงด1
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        Dim frm As FrmReportTax
        frm = New FrmReportTax
        frm.rpt_Name = Module1.Report_Name.รายงานประกันสังคม
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem70.Click
        Dim nf As frmDelProcess
        nf = New frmDelProcess()
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        Dim nf As frmDiskPF
        nf = New frmDiskPF
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        Dim nf As frmDiskSSF
        nf = New frmDiskSSF
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem56.Click
        Dim frm As FrmReportTax
        frm = New FrmReportTax
        frm.rpt_Name = Module1.Report_Name.รายงานภงด1ก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem73.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานกท20
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        Dim nf As frmDiskTax1
        nf = New frmDiskTax1
        ' ChkForm is one shared value. A later handler that sets it, such as MenuItem22 setting
        ' "CalBonus", overwrites "tax1".
        ModulClass.ChkForm = "tax1"
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem75.Click
        Dim nf As frmDiskPFBOA
        nf = New frmDiskPFBOA
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem81.Click
        Dim frm As FrmReportPayrollDiff
        ' This is the only handler that builds FrmReportPayrollDiff. It hands over rpt_Name the
        ' same way the other report handlers do.
        frm = New FrmReportPayrollDiff
        frm.rpt_Name = Module1.Report_Name.รายงานเปรียบเทียบ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim nf As frmExportAllowExpFix
        nf = New frmExportAllowExpFix()
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem87.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem89.Click
        ' The log entry is written first because End, on the next line, stops the process at once.
        ' End raises no FormClosing events and runs no pending Finally blocks.
        ModulClass.SaveLogFile("-", 0, "ออกจากระบบเงินเดือน", "-", "-", "ออกจากระบบเงินเดือน")
        End
    End Sub

    Private Sub MenuItem107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem107.Click
        ' CkForm is set to True before the dialog opens, as MenuItem133 and MenuItem148 also do.
        ' It is left True after the dialog closes.
        CkForm = True
        Dim nf As frmComfirmResign2
        nf = New frmComfirmResign2
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem108.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบเลขที่บัตร
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem92.Click
        Dim nf As frmExcel
        nf = New frmExcel
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Dim frm As FrmReportTax
        frm = New FrmReportTax
        frm.rpt_Name = Module1.Report_Name.รายงาน50ทวิ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        ' Uses the same ChkCust test as MenuItem36. The two listed values get a report on
        ' FrmReportPayroll, and any other value gets one on FrmReportTax.
        If (ChkCust = "lao alviro" Or ChkCust = "bellerio") Then
            Dim frm As FrmReportPayroll
            frm = New FrmReportPayroll
            frm.rpt_Name = Module1.Report_Name.รายงานนำส่งประกันสังคมลาว
            frm.ShowDialog()
            frm.Dispose()
        Else
            Dim frm As FrmReportTax
            frm = New FrmReportTax
            frm.rpt_Name = Module1.Report_Name.รายงานภงด1ยื่นเพิ่มเติม
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub MenuItem113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem113.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem115.Click
        Dim nf As frmAllwance
        nf = New frmAllwance
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem116.Click
        Dim nf As frmDiskPFAIA
        nf = New frmDiskPFAIA
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem117.Click
        ' Hotel and Hospital hide this item, so the handler can only run while it is still
        ' visible.
        Dim nf As frmExportAllowExpEmp
        nf = New frmExportAllowExpEmp()
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem119.Click
        Dim nf As frmImportAllowExpFix
        nf = New frmImportAllowExpFix()
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        ' Hotel and Hospital also hide this item.
        Dim nf As frmChangeAllw
        nf = New frmChangeAllw()
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem121.Click

        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub MenuItem122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem122.Click
        Dim nf As frmDiskPFMFC
        nf = New frmDiskPFMFC
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem123.Click
        Dim nf As frmDiskPFBay
        nf = New frmDiskPFBay
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        Dim nf As frmCompensate
        nf = New frmCompensate
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem124_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem124.Click
        Dim frm As FrmReportPayroll

        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem125_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem125.Click
        ' This entry stops being reachable once Hotel or Hospital has run, because both hide
        ' MenuItem125.
        Dim nf As frmImportLoan
        nf = New frmImportLoan
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem127_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem127.Click
        Dim frm As FrmReportPayroll

        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem128.Click
        Dim nf As frmChangeSalary
        nf = New frmChangeSalary
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem129_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem129.Click
        Dim nf As frmChangSalaryGroup
        nf = New frmChangSalaryGroup
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem131_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem131.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินสด
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem130_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem130.Click
        Dim frm As FrmReportPayroll

        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem132_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem132.Click
        Dim nf As frmPersonDetailOut_Smart
        nf = New frmPersonDetailOut_Smart
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem133_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem133.Click
        ' CkForm is set before the modal dialog, in the same way as MenuItem107 and MenuItem148.
        CkForm = True
        Dim nf As frmImportWage
        nf = New frmImportWage
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem136_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem136.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem137_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem137.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานการตั้งค่างวดการประมวลผล
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem138_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem138.Click
        Dim nf As frmDiskPFBKK
        nf = New frmDiskPFBKK
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem139_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem139.Click
        Dim nf As frmDiskPFTMB
        nf = New frmDiskPFTMB
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem140_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem140.Click
        Dim nf As frmDiskPFSCB
        nf = New frmDiskPFSCB
        nf.MdiParent = FMain
        ' ChkForm is assigned after MdiParent but before Show. MenuItem367 opens the same form
        ' class and differs only in the ChkForm string it sets.
        ModulClass.ChkForm = "SCB"
        nf.Show()
    End Sub

    Private Sub MenuItem367_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem367.Click
        Dim nf As frmDiskPFSCB
        nf = New frmDiskPFSCB
        nf.MdiParent = FMain
        ' This handler opens the same form as MenuItem140. The ChkForm value assigned here is the
        ' only thing that sets the two entries apart.
        ModulClass.ChkForm = "SCBnew"
        nf.Show()
    End Sub

    Private Sub MenuItem142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem142.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem144_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem144.Click
        Dim nf As frmCalSalaryFe
        nf = New frmCalSalaryFe
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem146_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem146.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานประวัติพนักงานทั่วไป
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem143_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem143.Click
        Dim nf As frmReportPAF
        nf = New frmReportPAF
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem147_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem147.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานประวัติพนักงาน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem148_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem148.Click
        ' Besides setting CkForm before the dialog, this handler belongs to an item that Hotel and
        ' Hospital hide.
        CkForm = True
        Dim nf As frmImportAfterProcess
        nf = New frmImportAfterProcess
        nf.ShowDialog()
        nf.Dispose()
    End Sub

    Private Sub MenuItem150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem150.Click
        Dim nf As frmDiskPFThaiIns
        nf = New frmDiskPFThaiIns
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem363_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem363.Click
        Dim frm As FrmReportPayroll
        frm = New FrmReportPayroll
        frm.rpt_Name = Module1.Report_Name.รายงานแสดงการปรับเงินเดือน
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItem364_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem364.Click
        Dim nf As frmDiskFinansa
        nf = New frmDiskFinansa
        nf.MdiParent = FMain
        nf.Show()
    End Sub

    Private Sub MenuItem366_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem366.Click
        Dim nf As frmDiskUOB
        ' Like the other handlers that parent to FMain, this form is modeless, so repeated clicks
        ' leave several copies open at once.
        nf = New frmDiskUOB
        nf.MdiParent = FMain
        nf.Show()
    End Sub

End Class
