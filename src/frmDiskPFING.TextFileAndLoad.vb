' Builds fixed-width provident fund text files from payroll data, and sets up the form that drives
' them. On load the form sets the culture, labels and visible controls, then fills the bank,
' period, year and group lists. WritetoText walks the person rows held in form fields and picks
' each person's employee and company amounts. It then calls PrepareDetailData to pad every field,
' writes one line per person and logs it with SaveLogPF. SumOvrPF and PrepareHeadData compute
' totals and header strings into form-level fields, so call order matters; Option Compare Text
' makes every string comparison here case-insensitive.
Option Compare Text
Imports System.Globalization
Imports System.IO
Imports System.Threading

Partial Public Class frmDiskPFING
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs three queries over the same person filter (chkPF set, E8 or A22 income, positive
    ''' amount, plus the user, company, group, no-pay and period fragments), leaving the results in
    ''' TotalEPF, TotalCPF and TotalCntPF.
    ''' </summary>
    Private Sub SumOvrPF()
        Dim MyData As New Mydata(adoConn)
        Dim ds1 As New DataSet
        ' This employee sum, the employer sum and the count below all join PRT_PFOvr, so they
        ' count only people who have override rows.
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in ( " & _
        " SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN                      PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID   " & _
        " where   PRT_DataPAy.chkPF  = 1 " & _
        " and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
        " and amount > 0 " & _
        " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        ' On the first query the PF table does not exist yet, so Clear throws and the empty Catch
        ' ignores it; on later queries clearing keeps the new result at row 0.
        Try
            ds1.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(ds1, sqlStr, "PF")
        TotalEPF = 0
        If ds1.Tables("PF").rows.Count > 0 Then
            ' SUM yields one row with NULL when nothing matches; appending "" and passing through
            ' Val turns that into 0.
            TotalEPF = Val(ds1.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If

        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in ( " & _
        " Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
        " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    " & _
        " where   PRT_DataPAy.chkPF  = 1 " & _
        " and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
        " and amount > 0 " & _
        " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        Try
            ds1.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(ds1, sqlStr, "PF")
        TotalCPF = 0
        If ds1.Tables("PF").rows.Count > 0 Then
            TotalCPF = Val(ds1.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If

        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in ( " & _
       " Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
       " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    " & _
       " where   PRT_DataPAy.chkPF  = 1 " & _
       " and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
       " and amount > 0 " & _
       " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        Try
            ds1.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        MyData.GetDataset(ds1, sqlStr, "PF")
        TotalCntPF = 0
        If ds1.Tables("PF").rows.Count > 0 Then
            ' COUNT returns 0 rather than NULL when nothing matches, so no Val guard is used here.
            TotalCntPF = ds1.Tables("PF").Rows(0).Item("CntPF")
        End If

    End Sub
    ''' <summary>
    ''' ChkBtn selects both the file name and the record layout: "New" writes NewEmp.txt, "Out"
    ''' writes Terminate.txt, and anything else writes Contribute.txt, all in the folder typed in
    ''' txtDrive.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)

        Dim MyData As New Mydata(adoConn)
        Dim PFFileName As String
        Dim myrow As DataRow
        Dim ds As New DataSet
        Dim t As Integer
        Dim sData As String
        Dim PFCompany As String = ""
        Try
            If ChkBtn = "New" Then
                PFFileName = Trim(txtDrive.Text) & "NewEmp.txt"
            ElseIf ChkBtn = "Out" Then
                PFFileName = Trim(txtDrive.Text) & "Terminate.txt"
            Else
                PFFileName = Trim(txtDrive.Text) & "Contribute.txt"
            End If

            ' False overwrites any existing file, and Encoding.Default writes the Thai name fields
            ' in the system's ANSI code page.
            Using afile As New System.IO.StreamWriter(PFFileName, False, System.Text.Encoding.Default)

            getTempPF_Log()
            PFCompany = "บลจ. ING"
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
            TotalPF = TotalEmpPF + TotalComPF
            ' Reads row 0 without a count check, so an empty TotalEmp table raises an exception
            ' that the Catch below reports, leaving the file incomplete and skipping the success
            ' message.
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")), "##.00")


            For Each myrow In dsPersonCode.Tables("PersonCode").Rows

                ' The radio button decides whether the file identifies people by payroll code or
                ' by provident fund ID.
                If rbEmpCode.Checked Then
                    EmpCode = myrow.Item("PersonCode") & ""
                Else
                    EmpCode = myrow.Item("PFID") & ""
                End If

                EmpFName = myrow.Item("FNameT") & ""
                EmpLName = myrow.Item("LNameT") & ""
                EmpNT = myrow.Item("InitialT") & ""

                EmpPF = 0
                ' Narrows the view to this person, and the first matching row supplies the amount;
                ' with no match the amount stays 0.
                dvEmpPF.RowFilter = "PersonID = " & myrow.Item("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row.Item("SumPF")
                End If
                ' A positive FindPF result for type "E" replaces the view amount; zero or less
                ' keeps it.
                If FindPF(EmpPF, myrow.Item("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, myrow.Item("PersonID"), mccBankName.Value, "E")
                Else


                End If

                ComPF = 0

                dvComPF.RowFilter = "PersonID = " & myrow.Item("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row.Item("ComPF")

                End If
                ' The company amount follows the same rule with type "C".
                If FindPF(EmpPF, myrow.Item("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, myrow.Item("PersonID"), mccBankName.Value, "C")
                End If

                EmpTaxID = AddBlank(10, myrow.Item("TaxID") & "", "L")
                EmpIdentId = AddBlank(13, myrow.Item("identityID") & "", "L")
                If IsDBNull(myrow.Item("BirthDate")) Then
                    ' Null dates become eight spaces so later fields keep their fixed offsets.
                    EmpBDate = Space(8)
                Else
                    ' With the th-TH culture set at load, the yyyy part follows that culture's
                    ' calendar.
                    EmpBDate = Format(myrow.Item("BirthDate"), "ddMMyyyy")
                End If
                SDate = Format(myrow.Item("StartDate"), "ddMMyyyy")
                If IsDBNull(myrow.Item("PFDatestart")) Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(myrow.Item("PFDatestart"), "ddMMyyyy")
                End If

                ' EmpResignDate is only refreshed for termination files; other layouts do not use
                ' it.
                If ChkBtn = "Out" Then
                    If IsDBNull(myrow.Item("ResignDate")) Then
                        EmpResignDate = Space(8)
                    Else
                        EmpResignDate = Format(myrow.Item("ResignDate"), "ddMMyyyy")
                    End If

                End If

                ' Must run after this row's EmpCode and name parts are set, because it pads them
                ' in place and builds EmpName, EmpPFstr and ComPFstr used below.
                Call PrepareDetailData()

                If ChkBtn = "New" Then
                    sData = CompanyCode & EmpCode & Space(20) & EmpName & EmpTaxID & EmpIdentId & EmpBDate & _
                    SDate & PFDate & PFDate & PFDate & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & _
                    Space(40) & WriteZero(6)

                ElseIf ChkBtn = "Out" Then
                    sData = CompanyCode & EmpCode & Space(20) & EmpName & SDate & EmpResignDate & "00000" & EmpResignDate & _
                        myrow.Item("PType") & "" & WriteZero(12) & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & _
                    Space(40) & WriteZero(6) & WriteZero(5) & Space(150)
                Else
                    sData = CompanyCode & EmpCode & Space(20) & EmpName & EffDate & _
                    EmpPFstr & ComPFstr & WriteZero(11) & Space(50)
                End If

                afile.WriteLine(sData)
                ' The padded amount strings are converted back to numbers for the log, so the
                ' logged values match what was written to the file.
                SaveLogPF(myrow.Item("PersonID"), EmpCode, CDbl(EmpPFstr), CDbl(ComPFstr), PFCompany)

            Next

            afile.Close()
            End Using
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            MsgBox(Err.Description)

        End Try

    End Sub

    ''' <summary>
    ''' Pads or cuts TmpStr to exactly TmpMax characters. For example, AddBlank(5, "AB", "L") gives
    ''' "AB   ", any other side value gives "   AB", and AddBlank(3, "ABCDE", "L") gives "ABC".
    ''' </summary>
    Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, ByVal TmpLR As String) As String
        Dim TmpMax2 As Integer
        Dim TmpLen As Integer
        TmpLen = Len(TmpStr)
        TmpMax2 = (TmpMax - TmpLen)
        If TmpMax2 >= 0 Then
            ' Under Option Compare Text a lowercase "l" also selects right-padding.
            If TmpLR = "L" Then
                TmpStr = TmpStr & Space(TmpMax2)
            Else
                TmpStr = Space(TmpMax2) & TmpStr
            End If
        Else
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If
        AddBlank = TmpStr
    End Function


    Private Sub PrepareHeadData()
        Dim TmpDay, TmpMonth As String
        Dim TmpYear As String

        ' Pads the fund code to 4 characters and appends "0000", giving 8 characters.
        PFCode = AddBlank(4, Trim(txtPFCode.Text), "L") & "0000"
        TotalP = Val(txtTotalP.Text)
        PayYear = cmbYear.Text
        ' Years below 2500 are treated as Gregorian and shifted by 543 to the Thai Buddhist era,
        ' e.g. 2024 becomes 2567.
        If Val(PayYear < 2500) Then
            PayYear = Val(PayYear) + 543
        End If
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear
        TmpDay = Format(DTPEffDate.Value.Day, "00")
        TmpMonth = Format(DTPEffDate.Value.Month, "00")
        TmpYear = Format(DTPEffDate.Value.Year, "00")
        If Val(TmpYear < 2500) Then
            TmpYear = Val(TmpYear) + 543
        End If
        EffDate = TmpDay & TmpMonth & TmpYear

        TotalEmpStr = Format(TotalEmpPF, "0.00")
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)

        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)

        ' Multiplying by 100 drops the decimal point, e.g. 1234.50 becomes 123450, which is then
        ' left-filled to 14 characters.
        TotalPFStr = Format(Val(TotalPF), "0.00") * 100
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)

        TotalEmpCountstr = WriteZero(10 - Len(Trim(TotalEmpCount))) & Trim(TotalEmpCount)

        TmpCompanyName = AddBlank(50, CompanyNameT, "L")

    End Sub


    ''' <summary>
    ''' Builds the fixed-width detail fields for the current person: company code 5, EmpCode 15, and
    ''' EmpName as title 30 + first name 40 + last name 110 = 180 characters.
    ''' </summary>
    Private Sub PrepareDetailData()
        Dim TmpDay As String
        Dim TmpMonth As String
        Dim TmpYear As String

        CompanyCode = AddBlank(5, Trim(txtComCode.Text), "L")
        EmpCode = AddBlank(15, EmpCode, "L")
        EmpName = AddBlank(30, EmpNT, "L")
        EmpName = EmpName & AddBlank(40, EmpFName, "L")
        EmpName = EmpName & AddBlank(110, EmpLName, "L")


        TmpDay = Format(DTPEffDate.Value.Day, "00")
        TmpMonth = Format(DTPEffDate.Value.Month, "00")
        ' Unlike PrepareHeadData, the year is forced to four digits here before the Buddhist-era
        ' shift, giving an eight-character ddMMyyyy EffDate.
        TmpYear = Format(DTPEffDate.Value.Year, "0000")
        If Val(TmpYear < 2500) Then
            TmpYear = Val(TmpYear) + 543
        End If
        EffDate = TmpDay & TmpMonth & TmpYear

        ' Amounts keep their decimal point and are left-filled to 11 characters, e.g. 1500 gives
        ' "1500.00" (7 characters) prefixed by WriteZero(4).
        EmpPFstr = Format(Val(EmpPF), "0.00")
        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00")
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

        LotNo = Val(txtTotalP.Text)
        PayYear = cmbYear.Text
        If Val(PayYear < 2500) Then
            PayYear = Val(PayYear) + 543
        End If
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

    End Sub


    Private Sub frmDiskPFING_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Switches this thread to the th-TH culture when the stored format is en-US, which changes
        ' how Format renders dates and numbers for the rest of the form's work.
        If nowformat = "en-US" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
        End If
        Me.Left = 0
        Me.Top = 0

        ' In English mode the dropdowns bind to the English name columns; otherwise their designer
        ' bindings stay as they are.
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) ING ] "
            Call SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox3, GroupBox4, GroupBox1, XpGradientPanel2, XpGradientPanel2)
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
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน ING ] "
        End If
        Me.Dock = DockStyle.Fill

        ' Only these customer codes, or the Eco program type, see the two extra buttons and the
        ' override checkbox.
        If ChkCust = "atos" Or ChkCust = "aisin" Or ChkCust = "hatari" _
        Or ChkCust = "pwcIAS" Or ChkCust = "ci" Or ChkCust = "ptt" _
        Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Workplaze" _
        Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button6.Visible = True
            Button7.Visible = True
            chkOvrPF.Visible = True
        End If

        ' Fills the bank list first, because WritetoText reads mccBankName.Value for every FindPF
        ' lookup.
        Call GetComboBankName()
        Call GetPeriod()
        Call LoadCombo()
    End Sub
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    ''' <summary>
    ''' Reuses the shared ds and the "Period" table twice: first for period names, then, after
    ''' clearing it, for the distinct years in ascending order.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Inserting at index i into an empty list keeps the query's order.
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBKK, frmDiskPFBay, frmDiskPFCIMB, frmDiskPFKTC.
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' Written by both PrepareHeadData and PrepareDetailData, so it holds whichever ran last.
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
    ''' <summary>
    ''' The next three totals are filled by SumOvrPF.
    ''' </summary>
    Dim TotalCntPF As Double
    Dim TotalComStr As String
    Dim TotalCPF As Double
    Dim TotalEmpCount As Double
    Dim TotalEmpCountstr As String
    Dim TotalEmpStr As String
    Dim TotalEPF As Double
    Dim TotalPF As Double
    Dim TotalPFstr As String

    ''' <summary>
    ''' Both are read from txtTotalP, by PrepareHeadData and PrepareDetailData respectively.
    ''' </summary>
    Dim TotalP, LotNo As Integer
End Class
