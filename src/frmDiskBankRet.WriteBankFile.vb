Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmDiskBankRet
    Inherits System.Windows.Forms.Form

#Region "Function GetLineOthCom"

    Private Sub GetLineOthCom(ByVal TmpIdx As Integer)
        Dim drFmt As DataRow
        Dim sql As String
        Dim frmDot As String
        Dim flenght As Integer
        Dim Result As String = Nothing
        Dim Tmpdecimal As String
        Dim FFormat As String
        Dim TypeYear As String


        For Each drFmt In dsFormatBank.Tables("TFormatBank").Rows

            flenght = drFmt("FLenght")
            frmDot = drFmt("DataType") & ""
            FFormat = Trim(drFmt("FFormat") & "")
            Tmpdecimal = Trim(drFmt("Fdecimal") & "")
            TypeYear = drFmt("TypeYear") & ""

            If drFmt("DataField") <> "-" Then
                If drFmt("DataField") = "Amount" And Trim(MccConfigReport.Text) <> "" Then
                    Result = ComAmount(TmpIdx)
                    Result = Mid(Result, 1, flenght)
                    TmpAmount = CDbl(Result)
                Else
                    sql = drFmt("DataField")
                    Select Case sql
                        Case "AccountNO"
                            Result = ComAcc(TmpIdx)

                        Case "NameEmp"
                            Result = ComName(TmpIdx)

                        Case "Amount"
                            Result = ComAmount(TmpIdx)

                        Case "PersonCode"
                            Result = ""
                        Case Else
                            Result = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, sql, "TRecordBank") & "")
                    End Select
                    Result = Mid(Result, 1, flenght)

                    If drFmt("DataField") = "Amount" Then
                        TmpAmount = CDbl(Result)
                    End If
                End If
            End If

            If drFmt("DataVar") <> "-" Then
                Dim datevar As Object
                datevar = daFormatBank.DS_GetColum(Me, dsFormatBank, "DataVar", "TFormatBank")

                If datevar = "SEQ" Then
                    Result = Trim(SEQ)
                Else

                    If datevar = "PayDate" Then
                        Dim ThaiYear As String
                        ThaiYear = Globalization.CultureInfo.CurrentCulture.Name
                        If TypeYear = "C" Then
                            If ThaiYear = "th-TH" Then
                                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            End If

                        Else
                            If ThaiYear = "en-US" Then
                                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                            End If

                        End If
                        Result = Format(Cal.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                        Result = Format(Cal.Value, drFmt("FFormat"))
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(ThaiYear)
                    Else
                        If datevar = "RecDate" Then
                            Dim ThaiYear As String
                            ThaiYear = Globalization.CultureInfo.CurrentCulture.Name
                            If TypeYear = "C" Then
                                If ThaiYear = "th-TH" Then
                                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                                End If

                            Else
                                If ThaiYear = "en-US" Then
                                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                                End If

                            End If
                            Result = Format(cldSent.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                            Result = Format(cldSent.Value, drFmt("FFormat"))
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(ThaiYear)
                        Else
                            If datevar = "Spaces" Then
                                Result = ""
                            Else
                                If datevar = "TotalEmp" Then
                                    Result = Trim(TotalEmp)
                                Else

                                    If datevar = "TotalAmount" Then
                                        Result = Trim(TotalAmount)
                                    Else
                                        If datevar = "CompanyCode" Then
                                            Result = CompanyCode
                                        Else
                                            If datevar = "BranchCode" Then
                                                Result = BranchCode
                                            Else
                                                If datevar = "CodeSent" Then
                                                    If DateTime.Compare(cldSent.Value, Cal.Value) <> 0 Then
                                                        Result = "9"
                                                    Else
                                                        Result = " "
                                                    End If

                                                Else
                                                    If datevar = "AccountCom" Then
                                                        Result = drRecord("AccountCom")
                                                        If Mid(Result, 1, 1) = "H" Then
                                                            Result = Mid(Result, 2, Len(Result))
                                                        End If
                                                    Else
                                                        If datevar = "BranchBankEmp" Then
                                                            Result = Mid(ComAcc(TmpIdx), 1, 3)
                                                        Else
                                                            If datevar = "ReceiveAccount" Then
                                                                Select Case ComBankcode(TmpIdx)
                                                                    Case "028"
                                                                        Result = Mid(ComAcc(TmpIdx), 3, 5) & Mid(ComAcc(TmpIdx), 9, 6)

                                                                    Case "030"
                                                                        Result = Mid(ComAcc(TmpIdx), 5, Len(ComAcc(TmpIdx)))
                                                                    Case "031", "008"
                                                                        Result = Mid(ComAcc(TmpIdx), 2, Len(ComAcc(TmpIdx)))
                                                                    Case Else
                                                                        Result = ComAcc(TmpIdx)
                                                                End Select

                                                            Else
                                                                If datevar = "ReceiveBranch" Then
                                                                    If ComBankNameType(TmpIdx) = "T" Then
                                                                        If ComBankcode(TmpIdx) = "012" Then
                                                                            Result = "0" & Mid(ComAcc(TmpIdx), 1, 3)
                                                                        Else
                                                                            Result = Mid(ComAcc(TmpIdx), 1, 4)
                                                                        End If
                                                                    Else
                                                                        Result = "0001"
                                                                    End If
                                                                Else
                                                                    If datevar = "InputType" Then
                                                                        Result = Mid(cmbInputType.Text, 1, 1)

                                                                    Else
                                                                        If datevar = "OutputType" Then
                                                                            Result = Mid(cmbOutputType.Text, 1, 1)

                                                                        Else
                                                                            If datevar = "AdviceForm" Then
                                                                                Result = Mid(cmbAdviceForm.Text, 1, 1)

                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            If drFmt("DataFix") <> "-" Then
                Result = drFmt("DataFix") & ""
            End If

            If Tmpdecimal = "T" Then
                Result = Format(Val(Result), "0.00") * 100
            Else
                If drFmt("DataType") = "N" And drFmt("FDot") = "Y" Then

                    Result = Format(Val(Result), "0.00")
                End If

            End If
            If frmDot <> "D" Then

                Select Case FFormat
                    Case "0"
                        If drFmt("Near") & "" = "L" Then
                            Result = Trim(Result) & WriteZero(flenght - Len(Trim(Result)))

                        Else
                            If drFmt("Near") & "" = "R" Then
                                Result = WriteZero(flenght - Len(Trim(Result))) & Trim(Result)
                            Else
                                If Len(Trim(Result)) <> flenght Then
                                    Result = Mid(Result, 1, drFmt("Near") - 1) & FFormat & Mid(Result, drFmt("Near"), Len(Result))

                                End If

                            End If

                        End If

                    Case ""
                        If drFmt("Near") & "" = "L" Then
                            Result = Mid(Result & Space(flenght), 1, flenght)

                        Else
                            If drFmt("Near") & "" = "R" Then
                                Result = Space(Math.Max(0, flenght - Len(Result))) & Result
                            Else

                            End If

                        End If
                End Select

            End If

            Line = Line & Result & Trim(drFmt("FDelimitd") & "")

            daFormatBank.DS_MoveNext(Me, dsFormatBank, "TFormatBank")
        Next
        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")
    End Sub

#End Region

#Region "Function GetSUM"

    Private Sub GetsumSelect()
        Dim SumPayment As New Mydata(adoConn)
        Dim dsSumPayment As New DataSet
        TmpCol = GetCol()
        sqlStr = " select sum(PRT_Payment.Amount * IncomeTypeNum ) as SumAmount " & _
        "FROM         PNT_Person INNER JOIN " & _
        "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
        "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
        "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
        " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
     " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
     " where  PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and PayPeriod = '" & TP & "' and PayTypeID = 'B' " & _
    "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
    " and Prt_Payment.Personid not in (select Personid From Prt_Payment where  PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and IncomeAuto ='A0' and Amount = 0 )  " & WhGroup

        SumPayment.GetDataset(dsSumPayment, sqlStr, "TSumAmount")

        TotalAmount = Val(SumPayment.DS_GetColum(Me, dsSumPayment, "SumAmount", "TSumAmount") & "")
        dsSumPayment.Clear()
        sqlStr = " select count(distinct PRT_Payment.PersonID) as SumEmp " & _
        "FROM         PNT_Person INNER JOIN " & _
        "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
        "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
        "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
        " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
     " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company " & _
     " where  PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and PayPeriod = '" & TP & "' and PayTypeID = 'B' " & _
    "  and Amount > 0 and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
    " and Prt_Payment.Personid not in (select Personid From Prt_Payment where  PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and IncomeAuto ='A0' and Amount = 0 )  " & WhGroup

        SumPayment.GetDataset(dsSumPayment, sqlStr, "TSumEmp")

        TotalEmp = CInt(Val(SumPayment.DS_GetColum(Me, dsSumPayment, "SumEmp", "TSumEmp") & ""))
        dsSumPayment.Clear()

    End Sub

#End Region

#Region "Print"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim PosRecord As String
        Dim SaveFile As String
        Dim sr As System.IO.StreamWriter
        Dim LinCom As String
        Dim Tmpduble As Integer
        Dim ReportOk As Integer
        Dim Dirc As Integer
        Dim j As Integer
        Dim Comp As String

        ReportOk = 0
        Tmpduble = 0
        Line = ""
        LinCom = ""
        j = 0

        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        Else
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            GetWhGroup()
            GetWhGroupNoCom()
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)
            dsRecordBank.Clear()
            dsFormatBank.Clear()
            dsPosRecord.Clear()

            GetRecordBank()
            If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                MsgBox("ไม่มีข้อมูล")
                Exit Sub
            End If
            dsRecordBank.Clear()

            GetPosRecord()


            If Trim(MccConfigReport.Text) <> "" Then
                GetsumSelect()
            Else
                GetSum()

            End If
            SaveFile = Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text)
            sr = New System.IO.StreamWriter(SaveFile, False, System.Text.Encoding.Default)
            Try
            For Tmpduble = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count
                PosRecord = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                GetFormatBank(PosRecord)
                GetRecordBank()
                If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                    MsgBox("ไม่มีข้อมูล")
                    Exit Sub
                End If
                Select Case PosRecord
                    Case "A"
                        SEQ = SEQ + 1
                        GetLine()

                        dsFormatBank.Clear()

                        dsRecordBank.Clear()

                        sr.WriteLine(Line)
                        Line = ""

                    Case "D"
                        For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                            SEQ = SEQ + 1
                            TmpAmount = 0
                            GetLine()
                            If TmpAmount > 0 Then
                                sr.WriteLine(Line)
                            Else
                                SEQ = SEQ - 1
                            End If
                            Line = ""
                            daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")

                        Next
                        Dirc = 0
                        For Each dr In dsOthcom.Tables("OthCom").Rows
                            SEQ = SEQ + 1
                            TmpAmount = 0

                            GetLineOthCom(Dirc)
                            Dirc = Dirc + 1
                            If TmpAmount > 0 Then
                                sr.WriteLine(Line)
                            Else
                                SEQ = SEQ - 1
                            End If
                            Line = ""
                        Next

                        dsFormatBank.Clear()

                        dsRecordBank.Clear()
                    Case "T"
                        SEQ = SEQ + 1
                        GetLine()
                        sr.WriteLine(Line)
                        Line = ""
                End Select

                daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
            Next
            Finally
                sr.Close()
            End Try
            txtCnt.Text = TotalEmp
            txtAmount.Text = Format(TotalAmount, "#,##0.00#")
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

#End Region


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Private Sub GetWhGroup()
        ' This is reset on every call so filters from an earlier run are not carried over.
        ModulClass.WhGroup = ""
        If rdiGroup.Checked = True Then
            ' Each clause starts with "and" because it is appended to an existing where clause.
            ' Ranges include both ends and compare codes as strings, so "10" sorts before "9".
            Select Case cmbGroup.Value
                Case "1"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb1.cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb1.cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb2.cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb2.cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "3"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb3.cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb3.cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "4"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb4.cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb4.cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "5"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb5.cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb5.cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "6"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb6.cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb6.cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "7"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "8"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "9"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and ContractT >= '" & SqlText(cmbLimit1.Value) & "' and ContractT  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "10"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "11"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlText(cmbLimit2.Value) & "' "
            End Select
        End If
        ' This can apply together with the group filter, which narrows the result to rows that
        ' match both.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskBank.
    Private Sub GetRecordBank()
        Dim SelectNS As String = ""
        Dim SelectNS2 As String

        If rbN.Checked Then
            If chkNT.Checked Then
                SelectNS = " PNM_Initial.InitialT + ' ' + Pnt_Person.FNameT + '  ' +  Pnt_Person.LNameT as NameEmp " & _
                   ", Pnt_Person.FNameE + '  ' +  Pnt_Person.LNameE as NameEmpE "
            Else
                SelectNS = " Pnt_Person.FNameT + '  ' +  Pnt_Person.LNameT as NameEmp " & _
                ", Pnt_Person.FNameE + '  ' +  Pnt_Person.LNameE as NameEmpE  "
            End If
        End If

        If rbA.Checked = True Then
            SelectNS = " AccountNo as NameEmp , AccountNo as NameEmpE "
        End If

        If rbS.Checked = True Then
            SelectNS = " ' ' as NameEmp , ' ' as NameEmpE "
        End If

        Dim IncomeAutoStr As String = "'A0'"
        Dim ChkNameSelect As String

        If ChkCust = "zaltanix" Then
            ChkNameSelect = " and PRT_DataPay.chkdupacc <> 1 "
        Else
            ChkNameSelect = " "
        End If

        If Trim(mccConfigReport.Text) <> "" Then
            IncomeAutoStr = GetCol()
            If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" _
            Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
                If mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" _
                    Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Company_Code, " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial , PNT_PersonDetail " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and PNT_Person.InitialID = PNM_Initial.InitialID and " & _
                                "  PNT_Person.PersonID = PNT_PersonDetail.PersonID     and PRT_Payment.IncomeAuto = 'A0' and PayPeriod in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod   in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
                Else
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Company_Code, " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod   in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
                End If
            ElseIf ChkCust = "elnevio" Or ChkCust = "telleFen" Then
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO ,PRT_DataPay.AccountNO2 , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
            ElseIf ChkCust = "quaranex" Or ChkCust = "torvevio" Then
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , Company_Code, " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) )  " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then '22/12/2020
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Then '22/12/2020
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then '22/12/2020
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf CheckBox2.Checked Then
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                 "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                 " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  " & _
                                 " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " & _
                                 " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                 " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                 " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                 " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                 " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                 " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                 " and PRT_DataPay.PayTypeID = 'B' " & _
                                 "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                 " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                                 " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") & "" = "Promptpay" Then
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI," & _
                                " PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo  ," & _
                                " PNt_PersonDetail.Tel , PNt_PersonDetail.Email, Pnt_Person.IdentityID  " & _
                                " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                                " Order by PersonCode "
            ElseIf ChkCust = "cyrirel" And mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email , PRT_DataPay.PromppayTel  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                "  " & _
                                "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PayTypeID = 'B' " & _
                                "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "032" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER" Then
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,BankSWIFTCode  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID ,PNt_Person.ChkNation  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                " and ChkNation = 'True' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup & " Order by PersonCode "
            Else
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                            " Order by PersonCode "
            End If
        Else
            If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" _
            Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
                If ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                                " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                ElseIf ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                               "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                               " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                               PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B'  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                               " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                               PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                               WhGroup & " Order by PersonCode "
                ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" _
                         Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                                " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                Else
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                End If

            ElseIf ChkCust = "elnevio" Or ChkCust = "telleFen" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO ,PRT_DataPay.AccountNO2 , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                             "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                             "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf ChkCust = "quaranex" Or ChkCust = "torvevio" Then
                If Not TY2 = "" Then
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,    0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "'))  and PRT_DataPay.PayTypeID = 'B' " & _
                                "  " & WhGroup & " Order by PersonCode "
                Else
                    sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID ,  PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                             "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                             "   and Amount > 0 " & WhGroup & " Order by PersonCode "
                End If
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNT_PersonDetail.Email , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE ,PRM_BranchBank.BranchBankCode , " & _
                               " Pnt_Person.IdentityID, PNt_PersonDetail.Tel , PNt_PersonDetail.Email,Pnt_Person.ChkNation,Company_Add,Company_Soi,Company_Stree" & _
                               " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                               " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                               " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                               " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                               " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                               "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                               " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                               " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                               "  " & _
                               "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B' " & _
                               "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Or mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNT_PersonDetail.Email , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE ,PRM_BranchBank.BranchBankCode , " & _
                               " Pnt_Person.IdentityID " & _
                               " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                               " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                               " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                               " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                               " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                               "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                               " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                               " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                               "  " & _
                               "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B' " & _
                               "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "SMAR&TS" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT " & _
                            " ,Pr_ConfigCompany.EntityID " & _
                            ",  PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            "PNT_PersonDetail.Email , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE" & _
                            " , PRM_BranchBank.BranchBankCode , PRM_BranchBank.BranchBankCode, PRM_BranchBank.BranchBankNameT , Pnt_Person.IdentityID " & _
                            " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                            " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                            " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                            "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf CheckBox2.Checked Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,PRT_DataPay.AccountNOSouce as AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") & "" = "Promptpay" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "

            ElseIf mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email " & _
                                    ",PRT_DataPay.PromppayTel" & _
                                    " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "011" And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media Clearing" Or mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H") Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PRM_BranchBank.Branchbankcode , PNT_Person.CurrentAddress as Addr_  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID   where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "020" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media") Or (mccBankName.DropDownList.GetValue("Column1") = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit") Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PRM_BranchBank.BranchBankcode  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID   where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "069" And mccBankName.DropDownList.GetValue("Column4") & "" = "KK Biz" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                            SelectNS & _
                                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Pr_ConfigCompany.EntityID , " & _
                                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo , PNT_PersonDetail.Email , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE , PRM_BranchBank.BranchBankCode  from  " & _
                                            " PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                                            "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                            " " & _
                                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                            " and PRT_DataPay.PayTypeID = 'B' " & _
                                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "032" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER" Then
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType,BankSWIFTCode  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID ,PNt_Person.ChkNation  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and ChkNation = 'True' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            Else
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            End If
        End If

        Try
            dsRecordBank.Tables("TRecordBank").Clear()
        Catch ex As Exception

        End Try
        daRecordBank.GetDataset(dsRecordBank, sqlRecord, "TRecordBank")

        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            Try
                dsRBank.Tables("TRTmpRecodBank").Clear()
            Catch ex As Exception

            End Try
            daRBank.GetDataset(dsRBank, sqlRecord, "TRTmpRecodBank")
        End If

        If ChkCust = "dorvovel" And (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
            chkAudit()
            If chkStringfuji <> "เลขที่บัญชีไม่ตรงกัน" Then
                Exit Sub
            End If
        End If

        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" _
          Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            If ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                      "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                      " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                      "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                         " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                         " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                         " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                         " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                         " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                         " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                         " PRT_Payment.IncomeAuto  in  ( " & _
                         IncomeAutoStr & " ) and PayPeriod  in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                         " and PRT_DataPay.PayTypeID = 'B' " & _
                                          " and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  " & _
                         "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            Else
                sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                  "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                       "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                       " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                       "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                       "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                       " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                       "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                          " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                          " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                          " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                          " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                          " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                          " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                          " PRT_Payment.IncomeAuto  in  ( " & _
                          IncomeAutoStr & " ) and PayPeriod  in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                          " and PRT_DataPay.PayTypeID = 'B' " & _
                          "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            End If
        ElseIf ChkCust = "quaranex" Then
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                      "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                      " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                      "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                         " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                         " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                         " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                         " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                         " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                         " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                         " PRT_Payment.IncomeAuto  in  ( " & _
                         IncomeAutoStr & " ) and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) " & _
                         " and PRT_DataPay.PayTypeID = 'B' " & _
                         "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                              "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                             " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                                   "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                                   " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                   "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                                   "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                   " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                                   "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                      " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                      " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                      " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                      " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                      " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                      " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                      " PRT_Payment.IncomeAuto  in  ( " & _
                                      IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                      " and PRT_DataPay.PayTypeID = 'B' " & _
                                      "   and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                           "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                          " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                                " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                                "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                                "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                   " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                   " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                   " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                   " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                   " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                   " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                   " PRT_Payment.IncomeAuto  in  ( " & _
                                   IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                   " and PRT_DataPay.PayTypeID = 'B' " & _
                                   "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        Else
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                          "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                         " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                               "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                               "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                               " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                               "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                  " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                  " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                  " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                  " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                  " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                  " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                  " PRT_Payment.IncomeAuto  in  ( " & _
                                  IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                  " and PRT_DataPay.PayTypeID = 'B' " & _
                                  "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        End If

        Try
            dsRecordBankAmt.Tables("TRecordBankAmt").Clear()
        Catch ex As Exception

        End Try
        daRecordBankAmt.GetDataset(dsRecordBankAmt, sqlRecord, "TRecordBankAmt")
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            Try
                dsRAmt.Tables("TRTmpBankAmt").Clear()
            Catch ex As Exception

            End Try
            daRAmt.GetDataset(dsRAmt, sqlRecord, "TRTmpBankAmt")
        End If


        If ChkCust = "obvetia" And chkobvetia.Checked Or ChkCust = "galvevex" And chkobvetia.Checked Then

            sql = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
              "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
             " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                   "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                   " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                   "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                   "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                   " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                   "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                      " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                      " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                      " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                      " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                      " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                      " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                      " PRT_Payment.IncomeAuto  in  ( " & _
                      IncomeAuto & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                      " and PRT_DataPay.PayTypeID = 'B' " & _
                      "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            Try
                ds.Tables("obvetia").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sql, "obvetia")


            Try
                Dim dtb As New DataTable
                dtb.TableName = "obvetiaTR"
                dtb.Columns.Add(New DataColumn("PersonCode", GetType(String)))
                dtb.Columns.Add(New DataColumn("SumInc", GetType(Double)))
                ds.Tables.Add(dtb)
            Catch ex As Exception

            End Try
            ds.Tables("obvetiaTR").Clear()
            Dim dv As DataView = New DataView(ds.Tables("obvetiaTR"))


            For Each dr As DataRow In dsRecordBankAmt.Tables("TRecordBankAmt").Rows
                Dim dt() As DataRow
                dt = ds.Tables("obvetia").Select(" PersonCode = '" & dr("Personcode") & "' ")
                Dim dirowx As DataRow
                dirowx = ds.Tables("obvetiaTR").NewRow
                If dt.Length <> 0 Then

                    dirowx("PersonCode") = dr("PersonCode")
                    dirowx("SumInc") = dr("SumInc") - dt(0)("SumInc")
                Else
                    dirowx("PersonCode") = dr("PersonCode")
                    dirowx("SumInc") = dr("SumInc")
                End If
                ds.Tables("obvetiaTR").Rows.Add(dirowx)

            Next

            dvRecordBankAmt = New DataView(ds.Tables("obvetiaTR"))
        Else
            dvRecordBankAmt = New DataView(dsRecordBankAmt.Tables("TRecordBankAmt"))
        End If


    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskBank.
    Friend WithEvents CheckBox2 As New System.Windows.Forms.CheckBox
    Friend WithEvents chkNT As New System.Windows.Forms.CheckBox
    Friend WithEvents chkobvetia As New System.Windows.Forms.CheckBox
    Dim chkStringfuji As String
    Private daRecordBankAmt As New DataClass.Mydata(adoConn)
    Dim dsRAmt As New DataSet
    Dim dsRBank As New DataSet
    Private dsRecordBankAmt As New DataSet
    Private dvRecordBankAmt As DataView
    Dim IncomeAuto As String
    Private PeriodStr As String
    Friend WithEvents rbA As New System.Windows.Forms.RadioButton
    Friend WithEvents rbN As New System.Windows.Forms.RadioButton With {.Checked = True}
    Friend WithEvents rbS As New System.Windows.Forms.RadioButton
    Private sqlRecord As String
    Private TM2 As String
    Private TP2 As String
    Private TY2 As String
    Sub chkAudit()
        Dim fileaudit As String = Trim(txtDrive.Text) & "\" & "AccountError.txt"
        ' False overwrites the previous report, and Encoding.Default writes the system ANSI code
        ' page that Notepad reads by default.
        W1 = New System.IO.StreamWriter(fileaudit, False, System.Text.Encoding.Default)
        ' Clearing drops rows from an earlier run; on the first run the table does not exist yet
        ' and the exception is ignored.
        Try
            ds.Tables("IMBrilanixBank").Clear()
        Catch ex As Exception
        End Try

        ModulClass.sql = "SELECT     PersonID,PersonCode,FnameT,LnameT,Account,Branch  FROM    PNT_PersonBrilanixBank  "
        da.GetDataset(ds, ModulClass.sql, "IMBrilanixBank")

        chkStringfuji = "เลขที่บัญชีไม่ตรงกัน"
        File_WriteLine(chkStringfuji)
        Dim auditRows As DataRow()
        Try
        For Each dr In dsRecordBank.Tables("TRecordBank").Rows
            ' Only the first account row with the same PersonCode is compared.
            auditRows = ds.Tables("IMBrilanixBank").Select(" PersonCode = '" & dr("Personcode") & "' ")
            If auditRows.Length Then
                If auditRows(0)("Account") <> dr("AccountNO") Then
                    chkStringfuji = "รหัส " & dr("PersonCode") & " เลขที่บัญชี HR " & dr("accountno") & " เลขที่บัญชี Audit " & auditRows(0)("Account")
                    File_WriteLine(chkStringfuji)
                End If
            Else
                chkStringfuji = "ไม่พบรหัสพนักงาน  " & dr("PersonCode") & " ในระบบบัญชี "
                File_WriteLine(chkStringfuji)
            End If
        Next
        Finally
        ' Close flushes the writer, so the file must be closed before Notepad reads it.
        W1.Close()
        End Try
        ' chkStringfuji holds the last line written, so it still equals the header only when no
        ' mismatch or unknown code was written; Notepad opens only when there is something to
        ' review.
        If chkStringfuji <> "เลขที่บัญชีไม่ตรงกัน" Then
            Process.Start("notepad.exe", fileaudit)
        End If

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskBank.
    Dim W1 As System.IO.StreamWriter
    Sub File_WriteLine(ByVal txt_WriteLine As String)
        IsError = True
        W1.WriteLine(txt_WriteLine)
    End Sub

    Dim dsPosRecord As New DataSet
    Dim daPosRecord As New Mydata(adoConn)
    Dim daRBank, daRAmt As New Mydata(adoConn)
    ' The record types of the chosen format (BankID), A header, B batch, D detail, T trailer, in that order.
    Private Sub GetPosRecord()
        sqlStr = "select distinct PosRecord from PRM_FormatBankDetail where FormatBankID = @FormatBankID order by PosRecord"
        Dim t As DataTable = QueryTable(sqlStr, "@FormatBankID", BankID)
        t.TableName = "TPosRecord"
        dsPosRecord.Merge(t)
    End Sub
    ' The field rows of record type F2 of the chosen format, in their order on the line.
    Private Sub GetFormatBank(ByVal F2 As String)
        sqlStr = "select PRM_FormatBankDetail.* from PRM_FormatBankDetail where FormatBankID = @FormatBankID and PosRecord = @PosRecord order by Ord"
        Try
            dsFormatBank.Tables("TFormatBank").Clear()
        Catch
        End Try
        Dim t As DataTable = QueryTable(sqlStr, "@FormatBankID", BankID, "@PosRecord", F2)
        t.TableName = "TFormatBank"
        dsFormatBank.Merge(t)
    End Sub
    ''' <summary>
    ''' The filter for the other companies' employees paid through this company (PRT_PaymentSite): their
    ''' query joins none of this company's group tables, so of GetWhGroup only the employee-code range
    ''' applies.
    ''' </summary>
    Private Sub GetWhGroupNoCom()
        WhGroupNoCom = ""
        If rdiPersonCode.Checked = True Then
            WhGroupNoCom = " and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
    End Sub

    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Public IsError As Boolean
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
