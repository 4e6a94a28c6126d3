' Builds a fixed-width provident fund text file for the selected employees, and sets up this
' form's combos and data bindings when it loads. WritetoText_New goes through the PersonCode rows
' one at a time. It fills shared form-level fields with each person's codes, names, dates and
' amounts, and PrepareDetailData pads those fields to fixed widths. One line per person is then
' added to a buffer, in one of three layouts chosen by ChkBtn. The whole buffer is written to disk
' once, at the end. The load handler must run first, because it fills the bank, period, year and
' group combos that the export reads.
Option Compare Text
Imports System.IO
Imports System.Globalization
Imports System.Text
Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any exception inside the Try shows its message and skips the final write, so a failure in
    ''' any row leaves no output file at all.
    ''' </summary>
    Private Sub WritetoText_New(ByVal Tmpsql As String)
        Dim dtb As New Mydata(adoConn)
        Dim row As DataRow
        Dim ds As New DataSet
        Dim Cnt, TF As Integer
        Dim strFileName, TmpFName As String
        Dim AllStr As String = ""
        Try
            getTempPF_Log()

            ' Fixed Thai text passed as the last argument of SaveLogPF for every person.
            AllStr = "ศูนย์รับฝากหลักทรัพย์"

            'Check file name for Button click
            If ChkBtn = "New" Then
                ' txtDrive is concatenated directly with the file name, so it must already end
                ' with a path separator.
                strFileName = Trim(txtDrive.Text) & "NewEmp.txt"
            ElseIf ChkBtn = "Out" Then
                strFileName = Trim(txtDrive.Text) & "Terminate.txt"
            Else
                strFileName = Trim(txtDrive.Text) & "Contribute.txt"
            End If

            'ใส่ข้อความ เข้า buffher ทีละคน 

            If dsTotalEmpPF.Tables("TotalEmpPF").Rows.Count > 0 Then
                ' Reads only the first row of each totals table; an empty table gives zero.
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0)("TotalEmpPF") & ""), "##.00")
            Else
                TotalEmpPF = 0
            End If
            If dsTotalComPF.Tables("TotalComPF").Rows.Count > 0 Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0)("TotalComPF") & ""), "##.00") 'เงินบริษัท สะสม
            Else
                TotalComPF = 0
            End If
            TotalPF = TotalEmpPF + TotalComPF
            ' Unlike the two totals above, this one has no row-count check, so an empty TotalEmp
            ' table throws and lands in the Catch.
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp")), "##.00") 'จำนวนพนักงานกองทุน All

            ' นำข้อมูลเข้า dataset
            Dim DetailString As New StringBuilder
            ' EmpCode, EmpName and the other person fields are shared form-level fields that are
            ' overwritten on every pass. PrepareDetailData must therefore run after they are set
            ' and before the line is appended.
            For Each row In dsPersonCode.Tables("PersonCode").Rows

                If rbEmpCode.Checked = True Then
                    EmpCode = row("PersonCode") & ""
                Else
                    EmpCode = row("PFID") & ""
                End If

                EmpFName = row("FNameT") & ""
                EmpLName = row("LNameT") & ""
                EmpNT = row("InitialT") & ""
                EmpPF = 0 ' เงิน พนง. ฝาก สะสม
                ' Filters the view by this person's ID and takes SumPF from the first matching
                ' row; with no match, EmpPF stays 0.
                dvEmpPF.RowFilter = "PersonID = " & row("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If

                ' When FindPF returns a positive value for the chosen bank, it replaces the view's
                ' amount. FindPF is evaluated a second time to fetch that value.
                If FindPF(EmpPF, row("PersonID"), CStr(mccBankName.Value), "E") > 0 Then
                    EmpPF = FindPF(EmpPF, row("PersonID"), CStr(mccBankName.Value), "E")
                Else

                End If

                ComPF = 0 ' เงิน บริษัท สำหรับฝาก ในเดือนที่เลือก (สะสม)
                dvComPF.RowFilter = "PersonID = " & row("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If

                ' The company amount is looked up with code "C". EmpPF is still passed as the
                ' first argument.
                If FindPF(EmpPF, row("PersonID"), CStr(mccBankName.Value), "C") > 0 Then
                    ComPF = FindPF(EmpPF, row("PersonID"), CStr(mccBankName.Value), "C")
                End If

                ' The tax ID is trimmed and padded or cut to 10 characters, and the identity
                ' number to 13, both left-aligned.
                EmpTaxID = AddBlank(10, row("TaxID") & "", "L")
                EmpIdentId = AddBlank(13, row("identityID") & "", "L")
                If IsDBNull(row("BirthDate")) Then
                    ' A missing date becomes 8 spaces, so the record keeps its width.
                    EmpBDate = Space(8)
                Else
                    EmpBDate_N = Format(row("BirthDate"), "yyyy")
                    ' A year below 2500 is treated as Gregorian and moved to the Buddhist Era by
                    ' adding 543. For example, a birth date of 5 Mar 1990 gives 2533 and the field
                    ' "05032533". Years that are already 2500 or above are kept.
                    If EmpBDate_N < 2500 Then EmpBDate_N = EmpBDate_N + 543
                    EmpBDate = Format(row("BirthDate"), "ddMM") & EmpBDate_N
                End If
                If IsDBNull(row("StartDate")) Then
                    SDate = Space(8)
                Else
                    SDate_N = Format(row("StartDate"), "yyyy")
                    If SDate_N < 2500 Then SDate_N = SDate_N + 543
                    SDate = Format(row("StartDate"), "ddMM") & SDate_N
                End If
                If IsDBNull(row("PFDatestart")) Then
                    PFDate = Space(8)
                Else
                    PFDate_N = Format(row("PFDatestart"), "yyyy")
                    If PFDate_N < 2500 Then PFDate_N = PFDate_N + 543
                    PFDate = Format(row("PFDatestart"), "ddMM") & PFDate_N
                End If

                ' The resign date is written as ddMMyyyy with no year conversion. It is set only
                ' for "Out", so other layouts never read it.
                If ChkBtn = "Out" Then 'by KTC Request, ส่วนของ ResignDate เอา 8 หลักสุดท้ายไปใส่ใน ตำแหน่งของ Effdate
                    If IsDBNull(row("ResignDate")) Then
                        EmpResignDate = Space(8)
                    Else
                        EmpResignDate = Format(row("ResignDate"), "ddMMyyyy")
                    End If
                End If

                DepCode = Trim((row("Cmb2Code") & ""))
                PF_policy = "OPTION " & Trim((row("BranchPFID") & ""))
                PF_policy = AddBlank(15, PF_policy, "L")

                PrepareDetailData()

                'Write Detail Data
                If ChkBtn = "New" Then
                    ' The PF start date is written three times in this layout.
                    DetailString.AppendLine(CompanyCode & EmpCode & Space(20) & EmpName & EmpTaxID & EmpIdentId & EmpBDate & SDate & PFDate & PFDate & PFDate & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6))
                ElseIf ChkBtn = "Out" Then
                    ' An empty PType is replaced by one space, so the column after the resign date
                    ' keeps its width.
                    If row("PType") & "" = "" Then row("PType") = " "
                    DetailString.AppendLine(CompanyCode & EmpCode & Space(20) & EmpName & SDate & EmpResignDate & "00000" & EmpResignDate & row("PType") & "" & WriteZero(12) & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & WriteZero(5) & Space(150))
                Else

                    'Write Detail Data for Deduction 
                    DetailString.AppendLine(CompanyCode & EmpCode & DepCode & EmpName & "1" & EmpPFstr & ComPFstr & EffDate & PFDate & SDate & EmpBDate & EmpIdentId & PF_policy)
                End If

                ' Logs each person's code and formatted amounts after the line is built, so the
                ' log holds exactly the padded strings that went into the file.
                SaveLogPF(CInt(row("PersonID")), EmpCode, EmpPFstr, ComPFstr, AllStr) 'ใส่ข้อมูลเพื่อเก็บ Log แต่ละคน

            Next

            'Save Data to Main file
            My.Computer.FileSystem.WriteAllText(strFileName, DetailString.ToString, False, Encoding.Default)

            ' The file is overwritten, not appended, in the system default ANSI encoding, which
            ' the Thai names rely on.
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Returns TmpStr trimmed and fitted to exactly TmpMax characters. "L" pads with spaces on the
    ''' right, so the text is left-aligned; any other value pads on the left. Longer text is cut
    ''' from the right. For example, (5,"AB","L") gives "AB   ", (5,"AB","R") gives "   AB", and
    ''' (3,"ABCDE","L") gives "ABC". An empty input gives TmpMax spaces.
    ''' </summary>
    Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, ByVal TmpLR As String) As String
        Dim TmpLen, X As Integer
        TmpStr = Trim(TmpStr)
        TmpLen = Len(TmpStr)
        X = TmpMax - TmpLen
        If X >= 0 Then
            If TmpLR = "L" Then
                TmpStr = TmpStr & Space(X)
            Else
                TmpStr = Space(X) & TmpStr
            End If
        Else
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If
        AddBlank = TmpStr
    End Function

    ''' <summary>
    ''' Fills the header and footer fields: the fund code, pay date, effective date, zero-filled
    ''' totals and the padded company name.
    ''' </summary>
    Private Sub PrepareHeadData()
        'This Procedure for get data to Variable that will keep in Head Data
        PFCode = AddBlank(4, Trim(txtPFCode.Text), "L") & "0000"
        TotalP = Val(txtTotalP.Text)

        'Set PaY Date
        PayYear = cmbYear.Text
        If Val(PayYear < 2500) <> 0 Then PayYear = Val(PayYear) + 543
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

        'Effective Date
        Dim TmpDay, TmpMonth, TmpYear As String
        TmpDay = Format(DTPEffDate.Value.Day, "00")
        TmpMonth = Format(DTPEffDate.Value.Month, "00")
        TmpYear = Format(DTPEffDate.Value.Year, "00")
        If Val(TmpYear < 2500) <> 0 Then TmpYear = Val(TmpYear) + 543
        EffDate = TmpDay & TmpMonth & TmpYear

        'This Part of Total Row at footer
        TotalEmpStr = Format(TotalEmpPF, "0.00")
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)
        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)
        ' Unlike the employee and company totals, which keep their decimal point, the grand total
        ' is multiplied by 100 and written without one. For example, 1234.5 becomes 123450,
        ' prefixed to 14 characters as "00000000123450".
        TotalPFStr = Format(Val(TotalPF), "0.00") * 100
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)
        ' Four 14-character amount fields are built here, but the employee count is fitted to 10.
        TotalEmpCountstr = WriteZero(10 - Len(Trim(CStr(TotalEmpCount)))) & Trim(CStr(TotalEmpCount))

        TmpCompanyName = AddBlank(50, CompanyNameT, "L")
    End Sub

    ''' <summary>
    ''' Pads the shared person fields to the widths of one of two record layouts, then formats the
    ''' amounts and effective date used on every line.
    ''' </summary>
    Private Sub PrepareDetailData()
        'Company Code
        CompanyCode = AddBlank(5, Trim(txtComCode.Text), "L")

        ' When checked, the code is 13 wide, the department 15, and the name 30+70+100 = 200
        ' characters. Otherwise the widths are 15, 20 and 30+40+110 = 180.
        If ChkText_New.Checked = True Then
            EmpCode = AddBlank(13, EmpCode, "L") '12-04-2021 แก้จาก 12 เป็น 13
            DepCode = AddBlank(15, DepCode, "L")
            EmpName = AddBlank(30, EmpNT, "L")
            EmpName = EmpName & AddBlank(70, EmpFName, "L")
            EmpName = EmpName & AddBlank(100, EmpLName, "L")
        Else
            EmpCode = AddBlank(15, EmpCode, "L") '22-04-2021 12 -> 15
            DepCode = AddBlank(20, DepCode, "L")
            EmpName = AddBlank(30, EmpNT, "L")
            EmpName = EmpName & AddBlank(40, EmpFName, "L")
            EmpName = EmpName & AddBlank(110, EmpLName, "L")
        End If
        Dim TmpDay, TmpMonth, TmpYear As String
        TmpDay = Format(DTPEffDate.Value.Day, "00")
        TmpMonth = Format(DTPEffDate.Value.Month, "00")
        ' The effective date is rebuilt on every row from the date picker. Its Year property is
        ' Gregorian, so it usually takes the +543 step: 1 Jan 2024 gives "01012567".
        TmpYear = Format(DTPEffDate.Value.Year, "0000")
        If Val(TmpYear < 2500) <> 0 Then TmpYear = Val(TmpYear) + 543
        EffDate = TmpDay & TmpMonth & TmpYear
        ' The amounts keep two decimals and are prefixed to 11 characters. For example, 1500
        ' becomes "1500.00", which is 7 characters, preceded by WriteZero(4).
        EmpPFstr = Format(Val(EmpPF), "0.00")
        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
        ComPFstr = Format(Val(ComPF), "0.00") '31-10-20 ComPF คือเงินบริษัทสมทบเข้าให้ฝากเพิ่ม 
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

        'This Part Set Variable for LotNo  and Deduction Type 
        LotNo = Val(txtTotalP.Text)

        'Set PaY Date
        PayYear = cmbYear.Text
        If Val(PayYear < 2500) <> 0 Then PayYear = Val(PayYear) + 543
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

    End Sub

    ''' <summary>
    ''' Changes to the th-TH culture when the current format is en-US. That culture's default Thai
    ''' Buddhist calendar makes the "yyyy" formats return Buddhist Era years, so the "below 2500"
    ''' checks leave them unchanged.
    ''' </summary>
    Private Sub frmDiskPFKTC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If nowformat = "en-US" Then
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
        End If

        Me.Left = 0
        Me.Top = 0

        ' Shows the two extra buttons and the override checkbox only for a fixed set of ChkCust
        ' values, or when Ck_TypeProgram_Eco is 1.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "dorbenorIAS" Or ChkCust = "ci" Or ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button6.Visible = True
            Button7.Visible = True
            chkOvrPF.Visible = True 'เอาไว้อ่านค่า Textbox เพื่อ Submission สูตร TM
        End If

        ' In English mode the combos are rebound to the English label and name columns. Otherwise
        ' they keep their Thai columns.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) KTC ] "
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox3, GroupBox4, GroupBox1)
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"

            cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson1.DropDownList.DisplayMember = "FnameE"
            cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson2.DropDownList.DisplayMember = "FnameE"

            mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            mccBankName.DropDownList.DisplayMember = "BranchPFNameE"
        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน KTC ] "
        End If
        Me.Dock = DockStyle.Fill
        ' Fills the bank, period, year and group combos that the export and log later read.
        GetComboBankName()
        GetPeriod()
        LoadCombo()

    End Sub
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    ''' <summary>
    ''' The same ds/da table "Period" is used twice. It is filled with periods for cmbPeriod,
    ''' cleared, and refilled with distinct years for cmbYear. Items keep the query's order. Any
    ''' error from Clear is ignored.
    ''' </summary>
    Private Sub GetPeriod()
        Dim I As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For I = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For I = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodYear"))
        Next
    End Sub

    ''' <summary>
    ''' Selects all PRM_BranchPF rows, ordered by Thai name. With no rows it returns early and
    ''' leaves mccBankName's existing binding untouched.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        End If
        mccBankName.DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")
    End Sub

    ''' <summary>
    ''' Pushes pending grid edits into the dataset and ends the current edit before the adapter
    ''' saves the TGridEX table, so the last edited cell is included.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        daGridEX.Update(dsGridEX, "TGridEX")
        MsgBox("บันทึกเรียบร้อย")
    End Sub

    Private Sub mccBankName_ValueChanged(sender As Object, e As EventArgs) Handles mccBankName.ValueChanged

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBKK.
    Dim daBankName As New Mydata(adoConn)
    ''' <summary>
    ''' Adapter and dataset behind the group combo's LabelGroup table.
    ''' </summary>
    Dim daLabel As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' Header and footer strings produced by PrepareHeadData.
    ''' </summary>
    Dim PayDate As String
    Dim TmpCompanyName As String
    Dim TotalComStr As String
    Dim TotalEmpCountstr As String
    Dim TotalEmpStr As String
    Dim TotalPFstr As String

    ''' <summary>
    ''' Both are filled from Val of txtTotalP.Text: TotalP in PrepareHeadData, LotNo in
    ''' PrepareDetailData.
    ''' </summary>
    Dim TotalP, LotNo As Integer
    ''' <summary>
    ''' Numeric years used to test for and apply the +543 Buddhist Era step before the date strings
    ''' are built.
    ''' </summary>
    Dim EmpBDate_N, SDate_N, PFDate_N As Integer
    ''' <summary>
    ''' Holds "OPTION " followed by the BranchPFID, left-aligned in 15 characters. It is the last
    ''' field of the deduction layout.
    ''' </summary>
    Dim PF_policy As String
End Class
