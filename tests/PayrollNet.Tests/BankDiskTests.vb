Imports System.IO

''' <summary>Job: the bank transfer file (menu MenuItem33, frmDiskBank) written from a bank's format.</summary>
Public Class BankDiskTests

    ''' <summary>One format field row as the format screen stores it (PRM_FormatBankDetail, every column set).</summary>
    Private Shared Sub Field(ByVal formatId As Integer, ByVal pos As String, ByVal ord As Integer, ByVal name As String, ByVal dataField As String,
                             ByVal dataVar As String, ByVal dataFix As String, ByVal len As Integer, ByVal pad As String, ByVal near As String,
                             Optional ByVal dataType As String = "C", Optional ByVal hundredths As String = "F", Optional ByVal delimiter As String = "")
        Insert("PRM_FormatBankDetail", "FormatBankID", formatId, "PosRecord", pos, "Ord", ord, "OrdDetail", ord, "DataName", name,
               "DataField", dataField, "DataVar", dataVar, "DataFix", dataFix, "DataType", dataType, "FStart", 0, "FLenght", len,
               "FDecimal", hundredths, "FDot", "N", "FFormat", pad, "FDelimitd", delimiter, "TypeYear", "C", "Near", near)
    End Sub

    ''' <summary>The file takes the format's name, but for bank 067 (its code from the bank combo) BSDCR, company code, send date ddMMyy and _1.txt.</summary>
    <Theory>
    <InlineData("006", "BANKTEST.txt")>
    <InlineData("067", "BSDCR_030226_1.txt")>
    Public Sub Writing_the_bank_file_gives_header_detail_and_trailer_lines_of_the_format(ByVal bankCode As String, ByVal fileName As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "bankdisk" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PRM_BankName SET BankNameT = 'ธนาคารทดสอบ', BankNameE = 'Test Bank', BankName = 'TB', BankNameCode = @c, BankNameType = 'F' WHERE BankNameID = 1", "@c", bankCode)
                   SeedEmployee("E001", 10000)
                   Execute("UPDATE PR_ConfigCompany SET AccountCom = @a, EntityID = @e", "@a", "9876543210", "@e", "0105500000001")
                   Insert("PRM_FormatBank", "BanknameID", 1, "FFileName", "BANKTEST", "FTypeName", "txt", "FDrive", "C:", "FType", "Media",
                          "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                   Dim formatId As Integer = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank").Rows(0)(0))
                   Field(formatId, "A", 1, "Record Type", "-", "-", "H", 1, "", "L")
                   Field(formatId, "A", 2, "Company Account", "AccountCom", "-", "-", 10, "0", "R")
                   Field(formatId, "A", 3, "Pay Date", "-", "PayDate", "-", 8, "ddMMyyyy", "L", dataType:="D")
                   Field(formatId, "D", 4, "Record Type", "-", "-", "D", 1, "", "L")
                   Field(formatId, "D", 5, "Account", "AccountNo", "-", "-", 10, "0", "R")
                   Field(formatId, "D", 6, "Amount", "Amount", "-", "-", 12, "0", "R", hundredths:="T")
                   Field(formatId, "D", 7, "Name", "NameEmpE", "-", "-", 20, "", "L")
                   Field(formatId, "T", 8, "Record Type", "-", "-", "T", 1, "", "L")
                   Field(formatId, "T", 9, "Staff", "-", "TotalEmp", "-", 6, "0", "R")
                   Field(formatId, "T", 10, "Total", "-", "TotalAmount", "-", 12, "0", "R", hundredths:="T")
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                               Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                               f.mccBankName.Value = formatId
                               f.txtDrive.Text = folder
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.Cal.Value = New Date(2026, 1, 31)
                               f.cldSent.Value = New Date(2026, 2, 3)
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Try
            ' The format's lines: header (H, company account, pay date), one detail (D, account, net pay
            ' 9,500.00 in satang, name) and trailer (T, staff count, total in satang).
            Dim file As String = Path.Combine(folder, fileName)
            Assert.True(IO.File.Exists(file), "no bank file; messages: " & String.Join(" / ", Messages))
            Assert.Equal({"H987654321031012026",
                          "D1234567890000000950000Somchai  Jaidee     ",
                          "T000001000000950000"}, IO.File.ReadAllLines(file))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>A comma-separated layout: a right-aligned field of length 0 (no fixed width) is written as it stands.</summary>
    <Fact>
    Public Sub A_right_aligned_field_of_no_fixed_width_is_written_as_it_stands()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "bankdisk" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PRM_BankName SET BankNameT = 'ธนาคารทดสอบ', BankNameE = 'Test Bank', BankName = 'TB', BankNameCode = '006', BankNameType = 'F' WHERE BankNameID = 1")
                   SeedEmployee("E001", 10000)
                   Execute("UPDATE PR_ConfigCompany SET AccountCom = @a, EntityID = @e", "@a", "9876543210", "@e", "0105500000001")
                   Insert("PRM_FormatBank", "BanknameID", 1, "FFileName", "BANKCSV", "FTypeName", "txt", "FDrive", "C:", "FType", "Media",
                          "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                   Dim formatId As Integer = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank").Rows(0)(0))
                   Field(formatId, "A", 1, "Record Type", "-", "-", "H", 1, "", "L", delimiter:=",")
                   Field(formatId, "A", 2, "Company Account", "AccountCom", "-", "-", 10, "0", "R")
                   Field(formatId, "D", 3, "Record Type", "-", "-", "D", 1, "", "L", delimiter:=",")
                   Field(formatId, "D", 4, "Account", "AccountNo", "-", "-", 10, "0", "R", delimiter:=",")
                   Field(formatId, "D", 5, "Name", "NameEmpE", "-", "-", 0, "", "R", delimiter:=",")
                   Field(formatId, "D", 6, "Amount", "Amount", "-", "-", 12, "0", "R", hundredths:="T")
                   Field(formatId, "T", 7, "Record Type", "-", "-", "T", 1, "", "L", delimiter:=",")
                   Field(formatId, "T", 8, "Staff", "-", "TotalEmp", "-", 6, "0", "R")
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                               Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                               f.mccBankName.Value = formatId
                               f.txtDrive.Text = folder
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.Cal.Value = New Date(2026, 1, 31)
                               f.cldSent.Value = New Date(2026, 2, 3)
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Try
            Dim file As String = Path.Combine(folder, "BANKCSV.txt")
            Assert.True(IO.File.Exists(file), "no bank file; messages: " & String.Join(" / ", Messages))
            Assert.Equal({"H,9876543210",
                          "D,1234567890,Somchai  Jaidee,000000950000",
                          "T,000001"}, IO.File.ReadAllLines(file))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>Job: the bank file of menu MenuItem188 (frmDiskBankRet). A blank code-sent field (pay date = send date) keeps its width;
    ''' a fixed value longer than its field is cut to the field's width.</summary>
    <Theory>
    <InlineData("D", 1, "D 1234567890000000950000")>
    <InlineData("ACME TRADING", 4, "ACME 1234567890000000950000")>
    Public Sub The_bank_file_of_the_second_bank_screen_keeps_a_blank_code_sent_field_one_character_wide(ByVal fixedValue As String, ByVal width As Integer, ByVal line As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "bankret" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PRM_BankName SET BankNameT = 'ธนาคารทดสอบ', BankNameE = 'Test Bank', BankName = 'TB', BankNameCode = '006', BankNameType = 'F' WHERE BankNameID = 1")
                   SeedEmployee("E001", 10000)
                   Insert("PRM_FormatBank", "BanknameID", 1, "FFileName", "BANKRET", "FTypeName", "txt", "FDrive", "C:", "FType", "Media",
                          "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                   Dim formatId As Integer = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank").Rows(0)(0))
                   Field(formatId, "D", 1, "Record Type", "-", "-", fixedValue, width, "", "L")
                   Field(formatId, "D", 2, "Code Sent", "-", "CodeSent", "-", 1, "", "L")
                   Field(formatId, "D", 3, "Account", "AccountNo", "-", "-", 10, "0", "R")
                   Field(formatId, "D", 4, "Amount", "Amount", "-", "-", 12, "0", "R", hundredths:="T")
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem188.PerformClick()
                               Dim f = FMain.MdiChildren.OfType(Of frmDiskBankRet)().Last()
                               f.mccBankName.Value = formatId
                               f.txtDrive.Text = folder
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.Cal.Value = New Date(2026, 1, 31)
                               f.cldSent.Value = New Date(2026, 1, 31)
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Try
            Dim file As String = Path.Combine(folder, "BANKRET.txt")
            Assert.True(IO.File.Exists(file), "no bank file; messages: " & String.Join(" / ", Messages))
            Assert.Equal({line}, IO.File.ReadAllLines(file))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>The format tab's Add FormatBankDetail loads a format file, one field a line as its values; a name with a question mark stays as written.</summary>
    <Fact>
    Public Sub Loading_a_format_detail_file_keeps_each_value_as_written()
        Dim file As String = Path.Combine(Path.GetTempPath(), "fmtdetail" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".txt")
        IO.File.WriteAllText(file, "1,'D',1,1,'Branch code?','BranchCode','-','-','C',0,4,'F','N','0','','C','R'" & vbCrLf)
        Dim rows As DataTable = Nothing
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       Dim dialogs As New Timer With {.Interval = 100}, seen As New List(Of Form)
                       ' the file dialog gets the file typed in and Open a tick after it shows
                       AddHandler dialogs.Tick, Sub()
                                                    For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                                        If Not seen.Contains(d) Then seen.Add(d) : Continue For
                                                        AllControls(d).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                        AllControls(d).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                    Next
                                                End Sub
                       Ui.Answer = DialogResult.Yes
                       Try
                           Checked(Sub()
                                       DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                                       Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                                       f.TabControl1.SelectedTab = f.TabPage2
                                       WhenShown(Of frmInputPWS)(Sub(p)
                                                                     p.txtPassword.Text = "admin"
                                                                     p.btnOK.PerformClick()
                                                                 End Sub)
                                       dialogs.Start()
                                       f.Button6.PerformClick()
                                   End Sub)
                       Finally
                           dialogs.Stop()
                           Ui.Answer = DialogResult.OK
                       End Try
                       rows = Query("SELECT DataName, DataField, FLenght FROM PRM_FormatBankDetail")
                   End Sub)
        Finally
            IO.File.Delete(file)
        End Try
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal({"Branch code?", "BranchCode", "4"}, {rows.Rows(0)(0) & "", rows.Rows(0)(1) & "", rows.Rows(0)(2) & ""})
    End Sub

    ''' <summary>After the bank file of March, period 01, the customer interface's send-mail button picks the people paid in that month and period.</summary>
    <Fact>
    Public Sub Send_mail_after_the_bank_file_picks_the_people_of_the_month_and_period()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "bankmail" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Dim picked As String = Nothing
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       ChkCust = "interface"
                       Execute("UPDATE PRM_BankName SET BankNameT = 'ธนาคารทดสอบ', BankNameE = 'Test Bank', BankName = 'TB', BankNameCode = '006', BankNameType = 'F' WHERE BankNameID = 1")
                       SeedEmployee("E001", 10000)
                       Insert("PRM_FormatBank", "BanknameID", 1, "FFileName", "BANKMAIL", "FTypeName", "txt", "FDrive", "C:", "FType", "Media",
                              "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                       Dim formatId As Integer = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank").Rows(0)(0))
                       Field(formatId, "D", 1, "Account", "AccountNo", "-", "-", 10, "0", "R")
                       RunPayroll("2026", 3, "01")
                       ' the mail settings point at this machine, where nothing listens on the port
                       Execute("UPDATE PRT_ConfigMail SET HostMail = '127.0.0.1', PortMail = 9")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                                   Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                                   f.mccBankName.Value = formatId
                                   f.txtDrive.Text = folder
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 2
                                   f.cmbPeriod.Text = "01"
                                   f.Cal.Value = New Date(2026, 3, 31)
                                   f.cldSent.Value = New Date(2026, 4, 3)
                                   f.btnOK.PerformClick()
                                   Ui.Answer = DialogResult.Yes
                                   Try
                                       f.btnSendMail.PerformClick()
                                       Dim until As Date = Now.AddSeconds(30)
                                       While f.BackgroundWorker1.IsBusy AndAlso Now < until
                                           Application.DoEvents()
                                       End While
                                       Application.DoEvents()
                                   Finally
                                       Ui.Answer = DialogResult.OK
                                   End Try
                                   Dim people As DataSet = CType(GetType(frmDiskBank).GetField("ds", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataSet)
                                   picked = String.Join(",", people.Tables("SendMail_Person").Rows.Cast(Of DataRow)().Select(Function(r) r("PersonCode") & ""))
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
            Directory.Delete(folder, True)
        End Try
        Assert.DoesNotContain("ไม่พบรายการที่ต้องการส่ง", Messages)
        Assert.Equal("E001", picked)
    End Sub

    ''' <summary>Picking bank 002's SMART format from the list relabels the branch code box Product Code; bank 031's
    ''' iFile_Prompay format shows the PromptPay group (GbCiti) its file reads.</summary>
    <Theory>
    <InlineData("002", "SMART", "Product Code", False)>
    <InlineData("031", "iFile_Prompay", "รหัสสาขา", True)>
    Public Sub Picking_a_bank_format_names_the_branch_code_box_and_shows_its_groups(ByVal bankCode As String, ByVal format As String, ByVal expected As String, ByVal promptPay As Boolean)
        Dim caption As String = Nothing, shown As Boolean
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PRM_BankName SET BankNameCode = @c WHERE BankNameID = 1", "@c", bankCode)
                   Insert("PRM_FormatBank", "BanknameID", 1, "FFileName", format, "FTypeName", "txt", "FDrive", "C:", "FType", format,
                          "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                               Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                               f.mccBankName.Value = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank").Rows(0)(0))
                               Dim list As ComboBox = AllControls(f.mccBankName).OfType(Of ComboBox)().First()
                               GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
                               caption = f.Label10.Text
                               shown = f.GbCiti.Visible
                           End Sub)
               End Sub)
        Assert.Equal(expected, caption)
        Assert.Equal(promptPay, shown)
    End Sub

    ''' <summary>Picking bank 020's Media(TH) format and then bank 002's SMART format shows SMART's UTF8-WithBom box
    ''' (CheckBox3) where the screen puts it, and not Media(TH)'s F_170_ND and F_170_PM.</summary>
    <Fact>
    Public Sub Picking_bank_002_SMART_after_020_Media_TH_shows_only_its_own_option()
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PRM_BankName SET BankNameCode = '020' WHERE BankNameID = 1")
                   Insert("PRM_BankName", "BankNameT", "กรุงเทพ", "BankName", "BBL", "BankNameCode", "002")
                   For Each ftype In {"Media(TH)", "SMART"}
                       Insert("PRM_FormatBank", "BanknameID", Query("SELECT BankNameID FROM PRM_BankName WHERE BankNameCode = @c", "@c", If(ftype = "SMART", "002", "020")).Rows(0)(0),
                              "FFileName", "f", "FTypeName", "txt", "FDrive", "C:", "FType", ftype, "ComCode", 0, "BankOnly", "T", "BranchCode", 0)
                   Next
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem33.PerformClick()
                               Dim f = FMain.MdiChildren.OfType(Of frmDiskBank)().Last()
                               Dim list As ComboBox = AllControls(f.mccBankName).OfType(Of ComboBox)().First()
                               For Each ftype In {"Media(TH)", "SMART"}
                                   f.mccBankName.Value = CInt(Query("SELECT FormatBankID FROM PRM_FormatBank WHERE FType = @f", "@f", ftype).Rows(0)(0))
                                   GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
                               Next
                               shown = String.Join("|", {f.CheckBox3, f.CheckBox4}.Where(Function(c) c.Visible).Select(Function(c) c.Text & " " & c.Location.Y))
                           End Sub)
               End Sub)
        Assert.Equal("UTF8-WithBom 24", shown)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

End Class
