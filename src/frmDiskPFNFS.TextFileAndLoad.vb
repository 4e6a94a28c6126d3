Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Threading
Partial Public Class frmDiskPFNFS
    Inherits System.Windows.Forms.Form

    Private Sub SumOvrPF()
        Dim MyData As Mydata
        MyData = New Mydata(adoConn)
        Dim Ds As DataSet
        Ds = New DataSet

        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in (  SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN                      PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            ' The first call finds no "PF" table, so the collection returns Nothing and the
            ' NullReferenceException is swallowed; later calls empty the table so GetDataset does
            ' not add rows to the previous result.
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(Ds, sqlStr, "PF")
        ' The same person filter (WhereUser, WhereCompany, WhGroup, TmpNoPay, TmpYMP) is built
        ' into all three queries, so the employee total, company total and head count cover the
        ' same people.
        TotalEPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            ' SUM over no rows gives NULL; appending "" makes an empty string, and Val turns that
            ' into 0.
            TotalEPF = Val(Ds.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If


        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(Ds, sqlStr, "PF")
        TotalCPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            ' The company total comes from PRT_TmpPFCom, while the other two queries read
            ' PRT_TmpPF.
            TotalCPF = Val(Ds.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If


        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(Ds, sqlStr, "PF")
        TotalCntPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            ' COUNT always returns one non-null row, so this value needs no Val or "" guard.
            TotalCntPF = Ds.Tables("PF").Rows(0).Item("CntPF")
        End If

    End Sub



    ''' <summary>
    ''' Writes one fixed-width line per row of dsPersonCode to the file named by txtDrive plus
    ''' txtFileName and logs each line through SaveLogPF. It shows a message box on success or on
    ''' any error.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim MyData As Mydata
        MyData = New Mydata(adoConn)
        Dim DrPerson As DataRow
        Dim DsPerson As DataSet
        DsPerson = New DataSet
        Dim FileID, FileName As String
        Dim PrintStr As String
        Dim Printrow As Integer
        Dim BankName As String = ""
        Dim objWriter As System.IO.StreamWriter = Nothing
        Dim LCID As String = System.Globalization.CultureInfo.CurrentCulture.Name
        Try
            ' getTempPF_Log runs before the file is opened, so its preparation happens even if
            ' opening the file fails.
            getTempPF_Log()


            BankName = "บลจ.ธนชาต"

            ' Append is False, so any existing file at this path is overwritten.
            objWriter = New System.IO.StreamWriter(txtDrive.Text + txtFileName.Text, False, System.Text.Encoding.Default)


            LCID = System.Globalization.CultureInfo.CurrentCulture.Name
            ' Under th-TH the default calendar is Buddhist, so the ddMMyyyy dates below get a
            ' Buddhist-era year. The saved LCID restores the culture on both the success and error
            ' paths.
            If LCID = "en-US" Then
                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
            End If

            'เก็บยอดเงินสมทบจากพนง.เพื่อรับเงิน
            'เก็บยอดเงินสทบของบริษัทเพื่อเบิกชำระ
            'รวมยอดเงินสมทบของพนง.และบริษัท

            If dsTotalEmpPF.Tables("TotalEmpPF").Rows.Count > 0 Then
                ' Formatting with "##.00" rounds the total to two decimals before it is stored.
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0).Item("TotalEmpPF") & ""), "##.00")
            Else
                TotalEmpPF = 0
            End If

            If dsTotalComPF.Tables("TotalComPF").Rows.Count > 0 Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0).Item("TotalComPF") & ""), "##.00")
            Else
                TotalComPF = 0
            End If

            TotalPF = TotalEmpPF + TotalComPF
            ' There is no row check here, so an empty TotalEmp table throws and the error goes to
            ' the Catch block.
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")), "##.00")


            For Each DrPerson In dsPersonCode.Tables("PersonCode").Rows

                ' The radio button decides whether the employee code written to the file is
                ' PersonCode or PFID.
                If rbEmpCode.Checked Then
                    EmpCode = DrPerson.Item("PersonCode") & ""

                Else

                    EmpCode = DrPerson.Item("PFID") & ""

                End If

                EmpFName = DrPerson.Item("FNameT") & ""
                EmpLName = DrPerson.Item("LNameT") & ""
                EmpNT = DrPerson.Item("InitialT") & ""
                EmpPF = 0

                ' The same DataView is refiltered for each person. If no row matches, EmpPF stays
                ' 0.
                dvEmpPF.RowFilter = "PersonID = " & DrPerson.Item("PersonID") & " "

                If dvEmpPF.Count > 0 Then
                    EmpPF = CDbl(dvEmpPF(0).Row.Item("SumPF"))
                End If


                ' FindPF is called again to get the value, and only a positive result replaces the
                ' amount from the view. Zero or a negative result keeps the view amount.
                If FindPF(EmpPF, CInt(DrPerson.Item("PersonID")), CStr(Me.mccBankName.Value), "E") > 0 Then
                    EmpPF = FindPF(EmpPF, CInt(DrPerson.Item("PersonID")), CStr(Me.mccBankName.Value), "E")
                Else

                End If


                ComPF = 0

                dvComPF.RowFilter = "PersonID = " & DrPerson.Item("PersonID") & " "

                If dvComPF.Count > 0 Then
                    ComPF = CDbl(dvComPF(0).Row.Item("ComPF"))
                End If

                ' This is the company ("C") counterpart of the override above.
                If FindPF(EmpPF, CInt(DrPerson.Item("PersonID")), CStr(Me.mccBankName.Value), "C") > 0 Then
                    ComPF = FindPF(EmpPF, CInt(DrPerson.Item("PersonID")), CStr(Me.mccBankName.Value), "C")
                End If

                ' With "L", a short value is padded with trailing spaces. A longer value is cut,
                ' so the tax ID is always exactly 10 characters.
                EmpTaxID = AddBlank(10, DrPerson.Item("TaxID") & "", "L")
                EmpIdentId = AddBlank(13, DrPerson.Item("identityID") & "", "L")

                If IsDBNull(DrPerson.Item("BirthDate")) Then
                    ' Eight spaces take the place of a ddMMyyyy date, so the fixed columns stay
                    ' aligned.
                    EmpBDate = Space(8)
                Else
                    EmpBDate = Format(DrPerson.Item("BirthDate"), "ddMMyyyy")
                End If

                'เริ่มงาน
                SDate = Format(DrPerson.Item("StartDate"), "ddMMyyyy")

                'เริ่ม PF
                If IsDBNull(DrPerson.Item("PFDatestart")) Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(DrPerson.Item("PFDatestart"), "ddMMyyyy")
                End If

                'วันที่ออกจากงาน
                If ChkBtn = "Out" Then
                    ' EmpResignDate is only set for "Out", which is the only layout that uses it.
                    If IsDBNull(DrPerson.Item("ResignDate")) Then
                        EmpResignDate = Space(8)
                    Else
                        EmpResignDate = Format(DrPerson.Item("ResignDate"), "ddMMyyyy")
                    End If
                End If

                ' TmpWDate picks which date fills WDate. Any other code leaves WDate holding the
                ' previous person's value.
                Select Case TmpWDate
                    Case "S"

                        WDate = Format(DrPerson.Item("StartDate"), "ddMMyyyy")

                    Case "B"

                        WDate = Format(DrPerson.Item("BirthDate"), "ddMMyyyy")

                    Case "P"

                        WDate = Format(DrPerson.Item("PassDate"), "ddMMyyyy")

                    Case "I"

                        WDate = Format(DrPerson.Item("PFDateStart"), "ddMMyyyy")

                End Select

                ' PrepareDetailData must run after the fields above are set. It pads EmpCode,
                ' builds EmpName and formats EmpPFstr and ComPFstr from EmpPF and ComPF.
                Call PrepareDetailData()

                If ChkBtn = "New" Then
                    ' The "New" layout repeats PFDate three times and has no amount fields.
                    PrintStr = CompanyCode & EmpCode & Space(20) & EmpName & EmpTaxID & EmpIdentId & EmpBDate & SDate & PFDate & PFDate & PFDate & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6)
                ElseIf ChkBtn = "Out" Then
                    PrintStr = CompanyCode & EmpCode & Space(20) & EmpName & SDate & EmpResignDate & "00000" & EmpResignDate & DrPerson.Item("PType") & "" & WriteZero(12) & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & WriteZero(5) & Space(150)
                Else
                    ' In the regular layout the widths are 4+3+10+50+8+8+8+15+15+5, which gives
                    ' 126 characters, as long as each date is 8 characters.
                    PrintStr = PFCode2 & CompanyCode & EmpCode & EmpName & SDate & PFDate & WDate & EmpPFstr & ComPFstr & Space(5)
                End If

                objWriter.WriteLine(PrintStr)
                ' Each person is logged right after the line is written, so the log matches what
                ' reached the file.
                SaveLogPF(DrPerson.Item("PersonID"), EmpCode, EmpPFstr, ComPFstr, BankName)
            Next


            ' The writer is closed before the message box so the file is complete when the user is
            ' told it was saved.
            objWriter.Close()
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(LCID)
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception
            ' Closing the writer releases the file handle; any lines written before the error
            ' remain in the file.
            If objWriter IsNot Nothing Then objWriter.Close()
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(LCID)
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Returns exactly TmpMax characters. "L" pads on the right, and any other value pads on the
    ''' left. For example, AddBlank(5,"AB","L") gives "AB   ", AddBlank(5,"AB","R") gives "   AB",
    ''' and AddBlank(3,"ABCDE","L") gives "ABC".
    ''' </summary>
    Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, ByVal TmpLR As String) As String
        Dim TmpLen As Integer
        TmpLen = Len(TmpStr)
        Dim TmpC As Integer
        TmpC = TmpMax - TmpLen

        If TmpC >= 0 Then

            If TmpLR = "L" Then
                TmpStr = TmpStr + Space(TmpC)
            Else
                TmpStr = Space(TmpC) + TmpStr
            End If

        Else
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If

        Return TmpStr


    End Function

    Private Sub PrepareHeadData()
        ' The trimmed code is fitted to 4 characters and then followed by "0000", which makes an
        ' 8-character field.
        PFCode = AddBlank(4, Trim(txtPFCode.Text), "L") & "0000"
        TotalP = Val(txtTotalP.Text)
        PayYear = cmbYear.Text


        ' A year below 2500 is taken as Gregorian and 543 is added, so 2024 becomes 2567. A year
        ' already in the Buddhist era is kept.
        If Val(CDbl(PayYear) < 2500) Then
            PayYear = CStr(Val(PayYear) + 543)
        End If

        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

        Dim Tmp1, Tmp2, Tmp3 As String

        Tmp1 = Format(DTPEffDate.Value.Day, "00")
        Tmp2 = Format(DTPEffDate.Value.Month, "00")
        ' DateTime.Year is Gregorian whatever the thread culture is, so this value needs the same
        ' +543 step. For example, 5 March 2024 gives "05032567".
        Tmp3 = Format(DTPEffDate.Value.Year, "00")

        If Val(CDbl(Tmp3) < 2500) Then
            Tmp3 = CStr(Val(Tmp3) + 543)
        End If

        EffDate = Tmp1 + Tmp2 + Tmp3

        TotalEmpStr = Format(TotalEmpPF, "0.00")
        ' WriteZero is given 14 minus the text length as its argument, so 1234.5 becomes "1234.50"
        ' with seven leading zeros in front of it.
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)

        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)


        ' Multiplying by 100 removes the decimal point. For example, 1234.5 becomes 123450, so
        ' this total has no point, unlike the employee and company strings.
        TotalPFStr = CDbl(Format(Val(TotalPF), "0.00")) * 100
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)

        ' TotalEmpCount is a Double, so a count of 25 becomes "25", which is then zero-filled to
        ' 10 characters.
        TotalEmpCountstr = WriteZero(10 - Len(Trim(CStr(TotalEmpCount)))) & Trim(CStr(TotalEmpCount))
        TmpCompanyName = AddBlank(50, CompanyNameT, "L")

    End Sub

    ''' <summary>
    ''' Runs once per person from WritetoText and fixes each field to its column width. For example,
    ''' EmpName is the prefix, first name and last name joined by spaces, then fitted to 50
    ''' characters.
    ''' </summary>
    Private Sub PrepareDetailData()


        CompanyCode = AddBlank(3, Trim(txtComCode.Text), "L")
        PFCode2 = AddBlank(4, Trim(txtPFCode.Text), "L")
        EmpCode = AddBlank(10, EmpCode, "L")
        EmpName = AddBlank(50, EmpNT & " " & EmpFName & " " & EmpLName, "L")


        Dim Tmp1, Tmp2, Tmp3 As String
        Tmp1 = Format(DTPEffDate.Value.Day, "00")
        Tmp2 = Format(DTPEffDate.Value.Month, "00")
        Tmp3 = Format(DTPEffDate.Value.Year, "0000")

        If Val(CDbl(Tmp3) < 2500) Then
            Tmp3 = CStr(Val(Tmp3) + 543)
        End If

        EffDate = Tmp1 + Tmp2 + Tmp3

        EmpPFstr = Format(Val(EmpPF), "0.00")
        ' The detail amounts keep their decimal point and are filled to 15 characters, one more
        ' than the 14 used in the header fields.
        EmpPFstr = WriteZero(15 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00")
        ComPFstr = WriteZero(15 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

        LotNo = Val(txtTotalP.Text)
        PayYear = cmbYear.Text

        If Val(CDbl(PayYear) < 2500) Then
            PayYear = CStr(Val(PayYear) + 543)
        End If

        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

    End Sub
    Private Sub frmDiskPFNFS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This switch is not undone when the form closes, so the th-TH culture remains on the UI
        ' thread.
        If nowformat = "en-US" Then
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
        End If
        Me.Left = 0
        Me.Top = 0

        ' For English, the combo columns and display members switch to the E fields of the same
        ' data sources.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) NFS ] "
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox3, GroupBox4, GroupBox1, XpGradientPanel2, XpGradientPanel2)

            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            Me.cmbGroup.DropDownList.DisplayMember = "tblLabelE"

            Me.cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            Me.cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            Me.cmbPerson1.DropDownList.DisplayMember = "FnameE"

            Me.cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            Me.cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            Me.cmbPerson2.DropDownList.DisplayMember = "FnameE"

            Me.mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            Me.mccBankName.DropDownList.DisplayMember = "BranchPFNameE"


        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน NFS ] "
        End If
        Me.Dock = DockStyle.Fill

        ' For a fixed set of ChkCust values, or when Ck_TypeProgram_Eco is 1, the override
        ' controls are shown. Otherwise they keep their designer visibility.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" Or ChkCust = "ci" Or ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button6.Visible = True
            Button7.Visible = True
            chkOvrPF.Visible = True
        End If

        Call GetComboBankName()
        Call GetPeriod()
        ' LoadCombo binds cmbGroup to the LabelGroup table that it loads into dsLabel.
        Call LoadCombo()


    End Sub

    Private Sub LoadCombo()
        ' daLabel and dsLabel are form fields, so the group data stays loaded for the life of the
        ' form.
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBKK, frmDiskPFBay, frmDiskPFCIMB, frmDiskPFKTC.
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' EffDate is rebuilt as ddMMyyyy with a Buddhist-era year by both PrepareHeadData and
    ''' PrepareDetailData.
    ''' </summary>
    Dim EffDate As String
    Dim EmpBDate As String
    Dim EmpFName As String
    Dim EmpIdentId As String
    Dim EmpLName As String
    Dim EmpName As String
    Dim EmpNT As String
    Dim EmpResignDate As String
    Dim EmpTaxID As String
    Dim PayDate As String
    Dim PFDate As String
    Dim SDate As String
    Dim TmpCompanyName As String
    Dim TmpYMP As String
    Dim TotalCntPF As Double
    Dim TotalComStr As String
    Dim TotalCPF As Double
    Dim TotalEmpCount As Double
    Dim TotalEmpCountstr As String
    Dim TotalEmpStr As String
    Dim TotalEPF As Double
    Dim TotalPF As Double
    ''' <summary>
    ''' TotalPFstr holds the header total in satang without a decimal point, produced in
    ''' PrepareHeadData.
    ''' </summary>
    Dim TotalPFstr As String

    ''' <summary>
    ''' Both TotalP and LotNo are read from txtTotalP through Val, so non-numeric text gives 0.
    ''' </summary>
    Dim TotalP, LotNo As Integer
    Dim WDate As String
    ''' <summary>
    ''' PFCode2 is the 4-character code without the "0000" suffix that PFCode carries.
    ''' </summary>
    Dim PFCode2 As String
End Class
