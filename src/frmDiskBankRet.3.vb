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
                                If CDbl(Trim(Result)) <> flenght Then
                                    Result = Mid(Result, 1, drFmt("Near") - 1) & FFormat & Mid(Result, drFmt("Near"), Len(Result))

                                End If

                            End If

                        End If

                    Case ""
                        If drFmt("Near") & "" = "L" Then
                            Result = Result & Space(flenght - Len(Trim(Result)))

                        Else
                            If drFmt("Near") & "" = "R" Then
                                Result = Space(flenght - Len(Trim(Result))) & Result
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
            sr.Close()
            txtCnt.Text = TotalEmp
            txtAmount.Text = Format(TotalAmount, "#0,000.00#")
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

#End Region


End Class
