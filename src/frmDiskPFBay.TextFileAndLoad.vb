' Writes the provident fund contribution text file for the bank from the form's datasets and
' controls, and sets up the form when it loads. WritetoText writes one header record and then one
' record per person, relying on PrepareHeadData and PrepareDetailData to turn shared form fields
' into fixed-width text. WritetoTextnew writes only numbered per-person rows. Both read each
' person's amounts from dvEmpPF and dvComPF, use FindPF's result instead whenever it is above
' zero, and call SaveLogPF for each row written. Option Compare Text makes checks such as ChkBtn =
' "New" and TmpLR = "L" ignore case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Threading

Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a header line starting "0;" and then a line starting "1;" for each row of the
    ''' PersonCode table; the header totals must be computed before PrepareHeadData runs because it
    ''' formats them.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim dr As DataRow

        Dim MyDataManage As Mydata
        MyDataManage = New Mydata(adoConn)
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim rs As SqlDataReader
        Dim TmpStr As String
        Dim TmpRec As String
        Dim TmpFullfile As String
        Dim BankName As String = ""
        Dim w As StreamWriter

        Try

            If ChkBtn = "New" Then
                ' Mid from position 2 drops the first character of the file name and "M" takes its
                ' place, so drive "C:\" and file "P0125.txt" give "C:\M0125.txt".
                TmpFullfile = Trim(txtDrive.Text) & "M" & Mid(Trim(txtFileName.Text), 2, Len(txtFileName.Text))
            Else
                TmpFullfile = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            End If

            Call getTempPF_Log()
            BankName = "ธนาคารกรุงศรีอยุธยา"
            ' False overwrites any existing file; Encoding.Default writes Thai text in the system
            ' ANSI code page.
            w = New StreamWriter(TmpFullfile, False, System.Text.Encoding.Default)

            ' An empty result gives a zero total; when a row exists, appending "" turns DBNull
            ' into "" so Val returns 0.
            If dsTotalEmpPF.Tables("TotalEmpPF").Rows.Count > 0 Then
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0).Item("TotalEmpPF") & ""), "##.00")
            Else
                TotalEmpPF = 0
            End If
            If dsTotalComPF.Tables("TotalComPF").Rows.Count > 0 Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0).Item("TotalComPF") & ""), "##.00")
            Else
                TotalComPF = 0
            End If

            TotalEmpPF += TotalEPF
            TotalComPF += TotalCPF
            TotalEmpCount += TotalCntPF

            TotalPF = TotalEmpPF + TotalComPF
            ' Reads row 0 of the TotalEmp table with no row check, so that query must return a
            ' row.
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")) + TotalCntPF, "##.00")
            Call PrepareHeadData()
            ' The two header layouts differ only in the order of TotalP and PayDate.
            If ChkBtn = "New" Then
                TmpRec = "0;" & CompanyCode & ";" & PayDate & ";" & TotalP & ";" & TotalEmpStr & ";" & TotalComStr & ";" & TotalPFStr & ";" & TotalEmpCountstr & ";" & EffDate & ";" & TmpCompanyName
            Else
                TmpRec = "0;" & CompanyCode & ";" & TotalP & ";" & PayDate & ";" & TotalEmpStr & ";" & TotalComStr & ";" & TotalPFStr & ";" & TotalEmpCountstr & ";" & EffDate & ";" & TmpCompanyName
            End If


            w.WriteLine(TmpRec)

            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' The radio button chooses whether the record carries the person code or the PFID.
                If rbEmpCode.Checked = True Then
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If
                EmpFName = dr("FNameT") & ""
                EmpLName = dr("LNameT") & ""
                EmpNT = dr("InitialT") & ""
                ' The month name and year depend on the thread culture, which Load switches to
                ' th-TH when nowformat is "en-US".
                SDate = Format(dr("StartDate"), "dd/MMM/yyyy")
                If IsDBNull(dr("PFDatestart")) = True Then
                    ' Ten spaces hold the field width when there is no PF start date.
                    PFDate = Space(10)
                Else
                    PFDate = Format(dr("PFDatestart"), "dd/MMM/yyyy")
                End If

                EmpPF = 0
                ' The first row of the view matching PersonID supplies the amount; with no match
                ' it stays 0.
                dvEmpPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If
                're-calcum
                If FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E") > 0 Then
                    ' FindPF replaces the amount only when its result is positive, and it is
                    ' evaluated a second time to take that result.
                    EmpPF = FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If
                If FindPF(ComPF, dr("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(ComPF, dr("PersonID"), mccBankName.Value, "C")
                End If

                ' Must run after EmpPF and ComPF are set, since it pads them and EmpCode into the
                ' strings used below.
                Call PrepareDetailData()
                If ChkBtn = "New" Then
                    ' The "New" layout adds the fixed markers "2", "1" and "2", and two amount
                    ' fields built from WriteZero(11) followed by ".00".
                    TmpRec = "1;" & PFCode & ";" & EmpCode & ";" & EmpName & ";" & SDate & ";" & PFDate & ";" & "2" & ";" & txtTotalP.Text & ";" & "1" & ";" & EmpPFstr & ";" & ComPFstr & ";" & 2 & ";" & WriteZero(11) & "." & "00" & ";" & WriteZero(11) & "." & "00" & ";" & Space(10)
                Else
                    TmpRec = "1;" & PFCode & ";" & LotNo & ";" & PayDate & ";" & EmpCode & ";" & EmpPFstr & ";" & ComPFstr & ";" & EmpName & ";" & Space(10) & ";" & Space(12)
                End If

                w.WriteLine(TmpRec)
                ' EmpCode here is already padded to 12 characters by PrepareDetailData, so the log
                ' gets the padded value.
                SaveLogPF(dr("PersonID"), EmpCode, EmpPFstr, ComPFstr, BankName)
            Next dr
            w.Close()
            MsgBox("บันทึกเรียบร้อย")
        Catch ex As Exception
            ' Also reached when the error comes before the writer exists; any lines already
            ' written stay in the file.
            If w IsNot Nothing Then w.Close()
            MsgBox(Err.Description)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Writes numbered detail rows with no header; N counts from 1 in PersonCode row order. The
    ''' writer is opened before getTempPF_Log here, the reverse of WritetoText.
    ''' </summary>
    Private Sub WritetoTextnew(ByVal Tmpsql As String)
        Dim dr As DataRow

        Dim MyDataManage As Mydata
        MyDataManage = New Mydata(adoConn)
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim rs As SqlDataReader
        Dim TmpStr As String
        Dim TmpRec As String
        Dim TmpFullfile As String
        Dim BankName As String = ""
        Dim N As Integer
        Dim TmpCount As Integer
        Dim w As StreamWriter

        Try

            If ChkBtn = "New" Then
                TmpFullfile = Trim(txtDrive.Text) & "M" & Mid(Trim(txtFileName.Text), 2, Len(txtFileName.Text))
            Else
                TmpFullfile = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            End If
            w = New StreamWriter(TmpFullfile, False, System.Text.Encoding.Default)

            Call getTempPF_Log()
            BankName = "ธนาคารกรุงศรีอยุธยา"
            N = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                N += 1
                If rbEmpCode.Checked = True Then
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If
                EmpFName = dr("FNameT") & ""
                EmpLName = dr("LNameT") & ""
                EmpNT = dr("InitialT") & ""
                IDIden = dr("IdentityID") & ""
                SDate = ConvertDateF(dr("StartDate"))
                BDate = ConvertDateF(dr("BirthDate"))
                If IsDBNull(dr("PFDatestart")) = True Then
                    ' A missing PF start date becomes an empty field, not spaces.
                    PFDate = ""
                Else
                    PFDate = ConvertDateF(dr("PFDatestart"))
                End If

                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If
                If FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If
                If FindPF(ComPF, dr("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(ComPF, dr("PersonID"), mccBankName.Value, "C")
                Else
                End If
                ' Amounts are not padded in this layout: 1234.5 becomes "1234.50".
                EmpPFstr = Format(Val(EmpPF), "0.00")
                ComPFstr = Format(Val(ComPF), "0.00")


                ' "New" files carry "N" in the second field; otherwise it is left empty.
                If ChkBtn = "New" Then
                    TmpRec = N & ";" & "N" & ";" & ";" & EmpCode & ";" & EmpNT & ";" & EmpFName & ";" _
                    & EmpLName & ";" & ";" & BDate & ";" & IDIden & ";" & SDate & ";" _
                    & PFDate & ";" & EmpPFstr & ";" & ComPFstr
                Else
                    TmpRec = N & ";" & ";" & ";" & EmpCode & ";" & EmpNT & ";" & EmpFName & ";" _
                    & EmpLName & ";" & ";" & BDate & ";" & IDIden & ";" & SDate & ";" _
                    & PFDate & ";" & EmpPFstr & ";" & ComPFstr
                End If

                w.WriteLine(TmpRec)
                ' EmpCode is logged unpadded here, because PrepareDetailData is not called in this
                ' method.
                SaveLogPF(dr("PersonID"), EmpCode, EmpPFstr, ComPFstr, BankName)

            Next dr
            w.Close()
            MsgBox("บันทึกเรียบร้อย")
        Catch ex As Exception
            If w IsNot Nothing Then w.Close()
            MsgBox(Err.Description)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Pads or cuts TmpStr to TmpMax characters. "L" keeps the text on the left and adds spaces
    ''' after it. Any other value puts the spaces in front. For example, (7, "AB", "L") gives "AB"
    ''' plus five spaces, and (4, "ABCDEF", "L") gives "ABCD". The length is measured on the text
    ''' as given, spaces included.
    ''' </summary>
    Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, ByVal TmpLR As String) As String
        Dim Tmpp As Integer
        Dim TmpLen As Integer = Len(TmpStr)
        Tmpp = TmpMax - TmpLen
        If Tmpp >= 0 Then
            If TmpLR = "L" Then
                TmpStr = TmpStr & Space(Tmpp)
            Else
                TmpStr = Space(Tmpp) & TmpStr
            End If
        Else
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If
        AddBlank = TmpStr

    End Function

    Private Sub PrepareHeadData()
        ' The company code is padded or cut to exactly 7 characters.
        CompanyCode = AddBlank(7, Trim(txtComCode.Text), "L")
        TotalP = Val(txtTotalP.Text)
        PayYear = cmbYear.Text
        If Val(PayYear < 2500) <> 0 Then
            PayYear = Val(PayYear) + 543
        End If

        PayMonth = TM
        ' PayDate is the month value TM, a slash, then the year.
        PayDate = PayMonth & "/" & PayYear
        Dim dSt As Date = DTPEffDate.Value
        ' Day and month are zero-padded to two digits, so EffDate for day 5, month 3, year 2567 is
        ' "05032567".
        Dim BDay As String = Format(dSt.Day, "00")
        dSt = DTPEffDate.Value
        Dim BMonth As String = Format(dSt.Month, "00")
        dSt = DTPEffDate.Value
        Dim BYear As String = Format(dSt.Year, "00")
        If Val(BYear < 2500) <> 0 Then
            BYear = Val(BYear) + 543
        End If
        EffDate = BDay & BMonth & BYear

        TotalEmpStr = Format(TotalEmpPF, "0.00")
        ' WriteZero receives 14 minus the text length and goes in front of the amount, so the
        ' decimal point stays inside the field.
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)
        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)
        ' The overall total is written in hundredths with no decimal point: 1234.5 gives
        ' "1234.50", times 100 gives "123450", and that is then left-filled toward 14 characters.
        TotalPFStr = Format(CDec(Format(Val(TotalPF), "0.00")) * 100, "0")
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)
        ' TotalEmpCount is a Double, and Trim turns it into text before it is measured for the
        ' 10-character field.
        TotalEmpCountstr = WriteZero(10 - Len(Trim(TotalEmpCount))) & Trim(TotalEmpCount)
        ' The company name is padded or cut to 50 characters.
        TmpCompanyName = AddBlank(50, CompanyNameT, "L")
    End Sub
    Private Sub PrepareDetailData()
        ' PFCode is the PF code fitted to 4 characters plus four spaces, 8 characters in all.
        PFCode = AddBlank(4, Trim(txtPFCode.Text), "L") & "    "
        LotNo = Val(txtTotalP.Text)
        PayYear = cmbYear.Text
        If Val(PayYear < 2500) <> 0 Then
            PayYear = Val(PayYear) + 543
        End If

        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear
        ' Padding EmpCode again to 12 leaves an already padded code unchanged, because AddBlank
        ' adds nothing when the length already equals the maximum.
        EmpCode = AddBlank(12, EmpCode, "L")
        EmpPFstr = Format(Val(EmpPF), "0.00")
        EmpPFstr = WriteZero(14 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
        ComPFstr = Format(Val(ComPF), "0.00")
        ComPFstr = WriteZero(14 - Len(Trim(ComPFstr))) & Trim(ComPFstr)
        ' The name is initial, first name and last name joined by single spaces, then fitted to 50
        ' characters.
        EmpName = AddBlank(50, EmpNT & " " & EmpFName & " " & EmpLName, "L")
    End Sub

    Private Sub frmDiskPFBay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Switching to th-TH changes how later Format calls render dates and numbers on this
        ' thread.
        If nowformat = "en-US" Then System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")

        Me.Left = 0
        Me.Top = 0

        ' Button5, Button6 and chkOvrPF are shown only for the listed ChkCust values or when
        ' Ck_TypeProgram_Eco is 1.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "dorbenorIAS" Or ChkCust = "ci" Or _
           ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "pos" Or _
           ChkCust = "pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Button6.Visible = True
            chkOvrPF.Visible = True
        End If

        ' In English mode the combo columns and display members are pointed at the English name
        ' fields.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) Krungsri ] "
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, _
                        GroupBox3, GroupBox4, _
                        GroupBox1, XpGradientPanel2, XpGradientPanel2)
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
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน ธนาคารกรุงศรีอยุธยา ] "
        End If

        Me.Dock = DockStyle.Fill
        ' Bank names, period and group labels are loaded after the layout is set.
        Call GetComboBankName()
        Call GetPeriod()
        Call LoadCombo()

    End Sub
    Private Sub LoadCombo()
        ' Fills dsLabel through daLabel; SetDataBinding then needs the "LabelGroup" table to exist
        ' in it.
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBKK.
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    Dim EffDate As String
    Dim EmpName As String
    Dim PayDate As String
    Dim TmpCompanyName As String
    Dim TotalComStr As String
    ''' <summary>
    ''' The count is a Double, so PrepareHeadData formats it as text before padding.
    ''' </summary>
    Dim TotalEmpCount As Double
    Dim TotalEmpCountstr As String
    Dim TotalEmpStr As String
    Dim TotalPF As Double
    Dim TotalPFStr As String

    ''' <summary>
    ''' Assigning Val results to these Integers rounds any fraction with banker's rounding, so "2.5"
    ''' gives 2.
    ''' </summary>
    Dim TotalP, LotNo As Integer
End Class
