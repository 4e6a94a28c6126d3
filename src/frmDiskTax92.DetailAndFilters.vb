' Builds one employee's fixed-width tax-record fields and runs the form's setup and filter
' controls. On load the form fills the period list, label groups, company tax IDs and
' employee-type grid; picking a bank format reloads the file name, drive and code-field limits;
' picking a label group rebinds both limit combos to that group's table. PrepareDetailData reads
' the current employee row drWrite and the first row of dvTax91, so both must be ready before it
' runs, and it leaves its results in Tax91 and the shared string fields. Text comparison mode
' makes string "=" tests here, such as "Y", "N" and "F", ignore case.
Option Compare Text

Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmDiskTax92
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the current employee row into padded or checked values in Tax91. ID fields of the
    ''' wrong length become all zeros, and name fields are space-padded or cut to a fixed width. For
    ''' example, a 7-character first name gets 30 - 7 = 23 spaces appended. Amount fields come
    ''' straight from the first dvTax91 row, so that view needs at least one row.
    ''' </summary>
    Private Sub PrepareDetailData()
        Dim cultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Dim culturName As String = cultureInfo.Name
        Dim CardLen As Integer
        ' Only en-US is switched to th-TH. Under th-TH the "yyyy" in the PayDate format gives a
        ' Buddhist-era year, which is Gregorian plus 543. Other cultures are left as they are.
        If culturName = "en-US" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
        End If
        ' The Finally block sets the culture back to the captured name even if a column is missing
        ' or a conversion throws. Without it the thread would stay in th-TH for the rest of the
        ' program.
        Try
        TaxIDCom = Trim(txtTaxIDCom.Text)
        BranchCom = Trim(txtBranchCom.Text)
        CardLen = Len(TaxIDCom)
        Dim myarr As Integer
        CardID = Trim(drWrite("IdentityID") & "")
        CardLen = Len(CardID)
        ' The identity ID must be exactly 13 characters. Otherwise the user is shown a message
        ' naming EmpCode and the field is filled with 13 zeros, so the record keeps its width.
        If CardLen <> 13 Then
            MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง ")
            CardID = "0000000000000"
        End If
        Tax91(3) = CardID

        TaxID = Trim(drWrite("TaxID") & "")
        CardLen = Len(TaxID)
        ' A tax ID that is not exactly 10 characters is replaced by 10 zeros without any message.
        If CardLen <> 10 Then TaxID = "0000000000"

        Tax91(4) = TaxID
        ' SEQ is fitted to 5 characters. Str(42) gives " 42", which trims to "42", so myarr = 3
        ' and WriteZero(3) is put in front. A number longer than 5 digits keeps only its first
        ' five characters.
        SEQ = Trim(Str(TranNo))
        CardLen = Len(SEQ)
        myarr = 5 - CardLen
        If myarr >= 0 Then
            SEQ = WriteZero(myarr) & SEQ
        Else
            SEQ = Mid(SEQ, 1, 5)
        End If

        ' The title and the spouse's title use a width of 10, and first and last names use 30.
        ' Shorter text is padded with spaces and longer text is cut from the left.
        NT = Trim(drWrite("InitialT") & "")
        CardLen = Len(NT)
        myarr = 10 - CardLen
        If myarr >= 0 Then
            NT = NT & Space(myarr)
        Else
            NT = Mid(NT, 1, 10)
        End If

        Tax91(5) = NT
        Tax91(10) = Trim(drWrite("InitialTSW") & "")
        CardLen = Len(Tax91(10))
        myarr = 10 - CardLen
        If myarr >= 0 Then
            Tax91(10) = Tax91(10) & Space(myarr)
        Else
            Tax91(10) = Mid(Tax91(10), 1, 10)
        End If
        FName = Trim(drWrite("FnameT") & "")
        CardLen = Len(FName)
        myarr = 30 - CardLen
        If myarr >= 0 Then
            FName = FName & Space(myarr)
        Else
            FName = Mid(FName, 1, 30)
        End If

        Tax91(6) = FName
        Tax91(11) = Trim(drWrite("MateFname") & "")
        CardLen = Len(Tax91(11))
        myarr = 30 - CardLen
        If myarr >= 0 Then
            Tax91(11) = Tax91(11) & Space(myarr)
        Else
            Tax91(11) = Mid(Tax91(11), 1, 30)
        End If
        LName = Trim(drWrite("LnameT") & "")
        CardLen = Len(LName)
        myarr = 30 - CardLen
        If myarr >= 0 Then
            LName = LName & Space(myarr)
        Else
            LName = Mid(LName, 1, 30)
        End If

        Tax91(7) = LName
        Tax91(12) = Trim(drWrite("MateLname") & "")
        CardLen = Len(Tax91(12))
        myarr = 30 - CardLen
        If myarr >= 0 Then
            Tax91(12) = Tax91(12) & Space(myarr)
        Else
            Tax91(12) = Mid(Tax91(12), 1, 30)
        End If

        ' MaritalID 1 maps to status 1 and 4 maps to 2. For 2, a working spouse ("Y") with tax
        ' type "S" gives 7, and a non-working spouse ("N") with type "C" gives 3.
        If drWrite("MaritalID") = 1 Then
            FStatus = 1
        ElseIf drWrite("MaritalID") = 2 Then
            If drWrite("WorkSpouseID") = "Y" And drWrite("SpouseTaxTypeID") = "S" Then
                FStatus = 7
            ElseIf drWrite("WorkSpouseID") = "N" And drWrite("SpouseTaxTypeID") = "C" Then
                FStatus = 3
            Else
            End If
        ElseIf drWrite("MaritalID") = 4 Then
            FStatus = 2
        End If

        Tax91(13) = FStatus
        ' SelectedIndex starts at 0, so January becomes "01" and index 11 becomes "12".
        TaxMonth = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        ' A year above 2500 is taken as already Buddhist-era. Otherwise 543 is added, for example
        ' 2024 becomes 2567.
        If ccmYear.Value.Year > 2500 Then
            TaxYear = ccmYear.Value.Year
        Else
            TaxYear = ccmYear.Value.Year + 543
        End If
        ' The pay date is formatted under the culture chosen at the start of the method, so its
        ' year follows that culture's calendar.
        PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
        TaxRate = "000"
        ' The spouse's identity and tax IDs get the same length checks as the employee's, with
        ' zero filling and no message.
        Tax91(8) = drWrite("MateIdentity") & ""
        CardLen = Len(Tax91(8))
        If CardLen <> 13 Then Tax91(8) = "0000000000000"

        Tax91(9) = Trim(drWrite("MateTax") & "")
        CardLen = Len(Tax91(9))
        If CardLen <> 10 Then Tax91(9) = "0000000000"

        Tax91(13) = dvTax91(0).Row("TaxSum")
        Tax91(14) = dvTax91(0).Row("SumTaxStudy")
        Tax91(15) = 0
        Tax91(16) = dvTax91(0).Row("SumTaxDonate")
        Tax91(17) = dvTax91(0).Row("TaxSumPayPast")
        Tax91(18) = 0
        ' Tax91(19) is the size of the gap between tax already paid and tax due. Tax91(20) marks
        ' "1" when less is due than was paid. For example, paid 5000 and due 3000 gives 2000 and
        ' "1"; due 6000 gives 1000 and 0.
        Tax91(19) = Math.Abs(dvTax91(0).Row("TaxSumPayPast") - dvTax91(0).Row("TaxPay"))
        If Val(dvTax91(0).Row("TaxPay") & "") < Val(dvTax91(0).Row("TaxSumPayPast") & "") Then
            Tax91(20) = "1"
        Else
            Tax91(20) = 0
        End If
        Tax91(21) = dvTax91(0).Row("PayPFKPE")
        Tax91(22) = 0
        Tax91(23) = 0
        Tax91(24) = dvTax91(0).Row("PaySpouse")
        Tax91(25) = drWrite("ChildNoStudy")
        Tax91(26) = dvTax91(0).Row("PayChildNStudy")
        Tax91(27) = drWrite("ChildStudy")
        Tax91(28) = dvTax91(0).Row("PayChildYStudy")
        Tax91(29) = dvTax91(0).Row("PayFatherPE")
        Tax91(30) = drWrite("FatherID") & ""
        Tax91(31) = dvTax91(0).Row("PayMatherPE")
        Tax91(32) = drWrite("MatherID") & ""
        Tax91(33) = dvTax91(0).Row("PayFatherSW")
        Tax91(34) = drWrite("SPFatherID") & ""
        Tax91(35) = dvTax91(0).Row("PayMatherSW")
        Tax91(36) = drWrite("SPMatherID") & ""
        ' Each insurance flag equal to 1 copies the matching parent's ID. Any other flag writes 13
        ' zeros in its place.
        If drWrite("InsF") = 1 Then
            Tax91(37) = drWrite("FatherID") & ""
        Else
            Tax91(37) = "0000000000000"
        End If
        If drWrite("InsM") = 1 Then
            Tax91(38) = drWrite("MatherID") & ""
        Else
            Tax91(38) = "0000000000000"
        End If
        ' The two premiums are added with Val, so an empty or null amount counts as 0.
        Tax91(39) = Val(drWrite("InsAmtF") & "") + Val(drWrite("InsAmtM") & "")
        If drWrite("InsFSW") = 1 Then
            Tax91(40) = drWrite("SPFatherID") & ""
        Else
            Tax91(40) = "0000000000000"
        End If
        If drWrite("InsMSW") = 1 Then
            Tax91(41) = drWrite("SPMatherID") & ""
        Else
            Tax91(41) = "0000000000000"
        End If
        Tax91(42) = Val(drWrite("InsAmtFSW") & "") + Val(drWrite("InsAmtMSW") & "")
        Tax91(43) = dvTax91(0).Row("PayInsurePE")
        Tax91(44) = dvTax91(0).Row("PayInsureSW")
        Tax91(45) = dvTax91(0).Row("PayPFKHPE")
        Tax91(46) = dvTax91(0).Row("PayRMFPE")
        Tax91(47) = dvTax91(0).Row("PayLTFPE")
        Tax91(48) = dvTax91(0).Row("PayInterestPE")
        Tax91(49) = dvTax91(0).Row("PaySocialPE")
        Tax91(50) = dvTax91(0).Row("SumTaxKH")
        Finally
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(culturName)
        End Try
    End Sub


    ''' <summary>
    ''' Sets up the form when it opens. It pins the form to the top-left and fills the parent,
    ''' titles the main window in the chosen language and defaults the year to now. It then loads
    ''' the period and group lists and reads this company's tax, social-security and account codes.
    ''' Rows(0) requires a PR_ConfigCompany row for CompanyID, or the load throws.
    ''' </summary>
    Private Sub frmDiskTax92_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0

        If ModulClass.Lang = "E" Then
            FMain.Text = ModulClass.ModuleNameCompany & " [ income tax form no.91 (Diskette) ] "

        Else
            FMain.Text = ModulClass.ModuleNameCompany & " [ แผ่นดิสก์ภงด. 91 ] "

        End If
        Me.Dock = DockStyle.Fill
        ccmYear.Value = Now
        GetPeriod()
        LoadCombo()
        sqlStr = " SELECT     SSFCom, TaxCom, AccountCom  " & _
                 "FROM         PR_ConfigCompany where id_company = " & ModulClass.CompanyID & " "
        ' The table may not exist yet on first load, and the failed Clear is then ignored. On
        ' later loads the Clear empties the old rows, so the fill starts from an empty table.
        Try
            ds.Tables("CompanyDetail").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "CompanyDetail")
        CompanyTaxID = ds.Tables("CompanyDetail").Rows(0)("TaxCom") & ""
        CompanySSFID = ds.Tables("CompanyDetail").Rows(0)("SSFCom") & ""
        CompanyAccID = ds.Tables("CompanyDetail").Rows(0)("AccountCom") & ""
        txtTaxIDCom.Text = CompanyTaxID

        Try
            ds.Tables("EmpType").Clear()
        Catch ex As Exception
        End Try
        ' The employee-type grid is bound to the shared DataSet table, so refilling that table
        ' changes what the grid shows.
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")
    End Sub

    ''' <summary>
    ''' Binds the group combo to the LabelGroup table of its own DataSet, which is kept apart from
    ''' ds.
    ''' </summary>
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    ''' <summary>
    ''' Copies each period name into cmbPeriod. Inserting at index i keeps the list in the table's
    ''' row order.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Val turns an empty or non-numeric value into 0, and that skips the format reload. The label
    ''' shows Column4 of the selected dropdown row.
    ''' </summary>
    Private Sub mccBankName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
        BankID = Val(mccBankName.Value)

        If BankID <> 0 Then
            GetFormatBankGridEX()
            GetFormatBank1()
            lblFtype.Text = "รูปแบบ : " & mccBankName.DropDownList.GetValue("Column4") & ""

        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen bank format joined to its bank name and applies it to the output fields.
    ''' For example, FFileName "PAY" with FTypeName "TXT" gives "PAY.TXT". The ComCode and
    ''' BranchCode columns are used as lengths: 0 disables the matching text box, and any other
    ''' value enables it with that MaxLength. Both boxes are cleared either way.
    ''' </summary>
    Private Sub GetFormatBank1()
        Dim CardLen As Integer
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank" & _
        " where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID " & _
        " and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' Only TFormatBank1 is emptied. CompanyDetail, EmpType and Period keep their rows.
        Try
            ds.Tables("TFormatBank1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        CardLen = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If CardLen = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = CardLen
            txtComCode.Enabled = True
        End If
        CardLen = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If CardLen = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = CardLen
            txtBranchCode.Enabled = True

        End If
        ' BankCode is filled only when BankOnly is "F" in any case. For any other value it is
        ' cleared, so a code from an earlier format does not carry over.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
    End Sub

    Private Sub GetFormatBankGridEX()
    End Sub

    ''' <summary>
    ''' Rebinds both limit combos to the lookup table of the chosen label group. Values 1 to 6 pick
    ''' PNM_CmbN together with its CmbNCode and CmbNNameT columns. For example, 3 reads PNM_Cmb3
    ''' ordered by Cmb3Code and shows Cmb3NameT. An empty group text returns before anything is
    ''' cleared.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim objName As String
        Dim codeName As String

        If cmbGroup.Text = "" Then
            Exit Sub
        End If

        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        ' Both combos get the same members, so the range start and end always come from the same
        ' table.
        If cmbGroup.Value = 1 Then
            objName = "PNM_Cmb1"
            codeName = "Cmb1Code"
            cmbLimit1.DisplayMember = "Cmb1NameT"
            cmbLimit1.ValueMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            cmbLimit2.DisplayMember = "Cmb1NameT"
            cmbLimit2.ValueMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
        ElseIf cmbGroup.Value = 2 Then
            objName = "PNM_Cmb2"
            codeName = "Cmb2Code"
            cmbLimit1.DisplayMember = "Cmb2NameT"
            cmbLimit1.ValueMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            cmbLimit2.DisplayMember = "Cmb2NameT"
            cmbLimit2.ValueMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
        ElseIf cmbGroup.Value = 3 Then
            objName = "PNM_Cmb3"
            codeName = "Cmb3Code"
            cmbLimit1.DisplayMember = "Cmb3NameT"
            cmbLimit1.ValueMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            cmbLimit2.DisplayMember = "Cmb3NameT"
            cmbLimit2.ValueMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
        ElseIf cmbGroup.Value = 4 Then
            objName = "PNM_Cmb4"
            codeName = "Cmb4Code"
            cmbLimit1.DisplayMember = "Cmb4NameT"
            cmbLimit1.ValueMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            cmbLimit2.DisplayMember = "Cmb4NameT"
            cmbLimit2.ValueMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
        ElseIf cmbGroup.Value = 5 Then
            objName = "PNM_Cmb5"
            codeName = "Cmb5Code"
            cmbLimit1.DisplayMember = "Cmb5NameT"
            cmbLimit1.ValueMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            cmbLimit2.DisplayMember = "Cmb5NameT"
            cmbLimit2.ValueMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
        ElseIf cmbGroup.Value = 6 Then
            objName = "PNM_Cmb6"
            codeName = "Cmb6Code"
            cmbLimit1.DisplayMember = "Cmb6NameT"
            cmbLimit1.ValueMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            cmbLimit2.DisplayMember = "Cmb6NameT"
            cmbLimit2.ValueMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
        End If

        sqlStr = "Select * From " & objName & " order by " & codeName & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the lookup table has no rows, the method returns before the binding step, so
        ' SetDataBinding is not called.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Clicking a group or person combo checks its radio button, so the filter mode follows the
    ''' control the user touched.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub
    Private Sub cmbPerson2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
    Private Sub mccBankName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1, frmDiskTax91.
    Dim BankCode As String
    ''' <summary>
    ''' Set from the bank combo. 0 means no format is chosen, and GetFormatBank1 uses it in its
    ''' query.
    ''' </summary>
    Dim BankID As Integer
    Dim BranchCom As String
    Dim CardID As String
    ''' <summary>
    ''' The group lookup and the label list use their own data objects, so clearing "Limit" leaves
    ''' the tables in ds alone.
    ''' </summary>
    Dim daCmbGroup As New Mydata(adoConn)
    Dim daLabel As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim dsLabel As New DataSet
    Dim NT As String
    Dim PayDate As String
    Dim TaxIDCom As String
    Dim TaxMonth As String
    Dim TaxRate As String
    ''' <summary>
    ''' Holds the Buddhist-era year as text, set by PrepareDetailData.
    ''' </summary>
    Dim TaxYear As String

    ''' <summary>
    ''' Holds the numeric marital-status code from PrepareDetailData as text.
    ''' </summary>
    Dim FStatus As String
    Dim CompanyTaxID, CompanySSFID, CompanyAccID As String

    ''' <summary>
    ''' Shared by CompanyDetail, EmpType, Period and TFormatBank1. Each of these is cleared by name
    ''' before it is refilled.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
End Class
