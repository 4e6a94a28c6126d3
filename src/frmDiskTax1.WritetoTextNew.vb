' Exports one pipe-separated tax record per row of the PersonCode table to a text file, then shows
' the row count and the totals of income and tax on the form. WritetoTextNew drives the loop: it
' narrows three tax views to the current person, sets EmpTax and EmpTaxCPS, and calls
' PrepareDetailData. PrepareDetailData reads the shared row drWrite and the form controls into the
' class-level fields, which the loop then joins into the line. Rows that are skipped roll TranNo
' back, so the sequence numbers stay consecutive. Option Compare Text makes string comparisons
' such as ChkForm = "tax1" ignore case.
Option Compare Text

Imports System.IO

Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Dim TmpTaxCom As Double
    ''' <summary>
    ''' Current PersonCode row, shared by the loop in WritetoTextNew and by PrepareDetailData, which
    ''' reads every column from it.
    ''' </summary>
    Dim drWrite As DataRow
    Dim TranNo As Integer ' ลำดับการทำงาน
    ''' <summary>
    ''' Fields below are filled by PrepareDetailData for each row and joined in this order into the
    ''' record line.
    ''' </summary>
    Dim EmpCode As String
    Dim TaxIDCom As String
    Dim CardID As String
    Dim NT As String
    Dim FName As String
    Dim LName As String
    Dim Addr1 As String
    Dim Addr2 As String
    Dim ZipCode As String
    Dim TaxMonth As String
    Dim TaxYear As String
    Dim IncomeCode As String
    Dim PayDate As String
    Dim TaxRate As String
    Dim Payment As String
    Dim Tax As String
    Dim TaxCond As String
    Dim BranchCom As String

    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxIDCom As System.Windows.Forms.TextBox
    Friend WithEvents rbDisk As System.Windows.Forms.RadioButton
    Friend WithEvents txtTotalWage As System.Windows.Forms.TextBox
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox

    Private Sub WritetoTextNew(ByVal Tmpsql As String)
        Dim Sql As String
        Dim fs As StreamWriter = Nothing
        Try
            Dim FileName As String
            ' The two texts are joined with no separator added, so the drive text must end with
            ' one, for example "D:\" & "tax.txt".
            FileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' False overwrites any existing file, and Encoding.Default writes in the system code
            ' page.
            fs = New StreamWriter(FileName, False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If

            Dim TmpDitail As String
            Dim TmpPersonCodeOld As String
            Dim TmpMnyNew As String
            TranNo = 0
            Dim dvEmpTax As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvEmpTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            ' PgBar(0) holds the total row count and PgBar(1) the rows done so far; the loop
            ' derives the bar percentage from them.
            PgBar(0) = 0
            PgBar(1) = 0
            PgBar(2) = 0
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            TmpMnyNew = "0"
            TmpPersonCodeOld = ""
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, 37 of 200 rows gives Int(18.5) = 18.
                    XtraProgressBar1.BarValue = CInt(Int(PgBar(1) / PgBar(0) * 100))
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' Each view is narrowed to the current person, and only the first matching row's
                ' SumTax is read below.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                ' Clearing the previous code here means TmpPersonCodeOld = EmpCode below holds
                ' only when the row before had the same PersonCode.
                If TmpPersonCodeOld <> EmpCode Then
                    TmpPersonCodeOld = ""
                End If
                TranNo += 1

                If dvEmpTax.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                ElseIf dvEmpTax.Count > 0 And TmpPersonCodeOld = EmpCode And TmpMnyNew = 0 Then
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                Else
                    EmpTax = 0
                End If

                If dvEmpTaxCPS.Count > 0 Then
                    EmpTaxCPS = 0
                    EmpTaxCPS = Val(dvEmpTaxCPS(0).Row("SumTax") & "")
                Else
                    EmpTaxCPS = 0
                End If

                ' Must come after TranNo is raised and EmpTax and EmpTaxCPS are set, because SEQ
                ' and Tax are derived from them.
                PrepareDetailData()

                ' For income code 1, the person's SumTax from the EmpTaxCom view is added to the
                ' payment, e.g. "1000.00" plus 250 gives "1250.00".
                If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then  '1=เงินได้พึ่งประเมิน vs เงินได้ดอกเบี้ยเงินกู้
                    TmpTaxCom = 0
                    TmpTaxCom = Val(dvEmpTaxCom(0).Row("SumTax")) & ""
                    Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                End If

                ' Code 3 rows with no payment produce no line, and TranNo is stepped back so the
                ' next row reuses this sequence number.
                If IncomeCode = "3" And Payment = "0.00" Then   'ไม่เอาเงินที่เสียภาษีไว้ครบแล้ว
                    TranNo = TranNo - 1
                    TmpDitail = ""
                Else
                    ' The disk layout leaves out SEQ; the other layout puts SEQ as the second
                    ' field after the leading "00".
                    If rbDisk.Checked = True Then
                        TmpDitail = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    Else
                        TmpDitail = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    End If

                    ' With chkNoZero ticked, zero-payment records are dropped and TranNo is
                    ' stepped back; the totals count only lines actually written.
                    If chkNoZero.Checked = True Then
                        If Payment = 0 Then
                            TranNo = TranNo - 1
                        Else
                            fs.WriteLine(TmpDitail)
                            TotalEmpShow += 1
                            TotalIncShow += Format(Payment, "#.00")
                            TotalTaxShow += Format(Tax, "#.00")
                        End If
                    Else
                        fs.WriteLine(TmpDitail)
                        TotalEmpShow += 1
                        TotalIncShow += Format(Payment, "#.00")
                        TotalTaxShow += Format(Tax, "#.00")
                    End If


                End If

                If drWrite("IDAllwSect") <> "4012" Then '4012=เงินค่าตอบแทนอื่นๆที่ไม่ต้องเสียภาษี
                    TmpMnyNew = Payment
                End If

                ' Remembered for the next row's same-person check.
                TmpPersonCodeOld = drWrite("PersonCode")
            Next
            XtraProgressBar1.Visible = False
            ' The file is closed before the message so that its content is flushed by the time the
            ' user is told it was saved.
            fs.Close()
            MsgBox("บันทึกเรียบร้อย")
            txtCnt.Text = TotalEmpShow
            txtTax.Text = TotalTaxShow
            txtTotalWage.Text = TotalIncShow

        Catch myException As Exception
            ' The writer is closed on failure too, and the error text is shown instead of the
            ' totals.
            If fs IsNot Nothing Then fs.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1_TELRELOR.
    Private Sub PrepareDetailData()

        '0.2 เลขประจำตัวประชาชน
        TaxIDCom = Trim(txtTaxIDCom.Text)
        Dim Tmplen As Integer
        Dim TmpLeng As Integer
        Tmplen = Len(TaxIDCom)
        ' A five-character branch loses its first character, e.g. "00001" becomes "0001".
        BranchCom = Trim(MultiColumnCombo1.Text)
        Tmplen = Len(BranchCom)
        If Tmplen = 5 Then
            BranchCom = Trim(MultiColumnCombo1.Text).Substring(1)
        End If

        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        ' When ChkNation is true and TaxID has 13 characters, TaxID is used as the card number;
        ' otherwise IdentityID is used.
        If drWrite("ChkNation") = True And Tmplen = 13 Then
            CardID = Trim(drWrite("TaxID") & "")

        Else
            CardID = Trim(drWrite("IdentityID") & "")
            ' ถ้าไม่ใช่รหัสต่างชาติ ให้เลขประจำตัวประชาชน
        End If

        Tmplen = Len(CardID)


        ' When ChkNation is 0 and the number is not 13 characters, the user is warned and thirteen
        ' zeros are written in its place.
        If Tmplen <> 13 And drWrite("ChkNation") = 0 Then
            MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง " & "", MsgBoxStyle.OkOnly, "")
            CardID = "0000000000000"
        End If

        ' TaxID is read again and must be exactly 10 characters; any other length is replaced by
        ' ten zeros.
        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        If Tmplen <> 10 Then
            TaxID = "0000000000"
        End If


        '------ SEQ



        SEQ = Trim(Str(TranNo))
        ' SEQ is brought to five characters: TranNo 42 has length 2, so WriteZero(3) is put in
        ' front; anything longer than five is cut to its first five characters.
        Tmplen = Len(SEQ)
        TmpLeng = 5 - Tmplen
        If TmpLeng >= 0 Then
            SEQ = WriteZero(TmpLeng) & SEQ
        Else : SEQ = Mid(SEQ, 1, 5)
        End If


        '------
        ' 0.4
        If chkNation.Checked Then

            ' With chkNation ticked the E columns are used for the title and names; otherwise the
            ' T columns are used.
            NT = Trim(drWrite("InitialE") & "")
            Tmplen = Len(NT)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                ' Appends as many spaces as the trimmed text is long, e.g. "Ann" becomes "Ann"
                ' followed by three spaces.
                NT = NT & Space(TmpLeng)
            Else : NT = Mid(NT, 1, 1)
            End If


            ' 0.5   
            FName = Trim(drWrite("FnameE") & "")
            Tmplen = Len(FName)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                FName = FName & Space(TmpLeng)
            Else : FName = Mid(FName, 1, 1)
            End If


            ' 0.6   
            LName = Trim(drWrite("LnameE") & "")
            Tmplen = Len(LName)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                LName = LName & Space(TmpLeng)
            Else : LName = Mid(LName, 1, 1)
            End If
        Else
            NT = Trim(drWrite("InitialT") & "")
            Tmplen = Len(NT)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                NT = NT
            Else : NT = Mid(NT, 1, 1)
            End If

            ' 0.5   
            FName = Trim(drWrite("FnameT") & "")
            Tmplen = Len(FName)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                FName = FName
            Else : FName = Mid(FName, 1, 1)
            End If


            ' 0.6   
            LName = Trim(drWrite("LnameT") & "")
            Tmplen = Len(LName)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
                LName = LName
            Else : LName = Mid(LName, 1, 1)
            End If

        End If



        'OS   
        Addr1 = Trim(drWrite("CurrentAddress") & "")
        Tmplen = Len(Addr1)
        TmpLeng = Tmplen
        If TmpLeng >= 0 Then
            Addr1 = Addr1
        Else : Addr1 = Mid(Addr1, 1, 1)
        End If

        ' These address parts go into the class fields declared at the end of the class; none of
        ' them is placed in the record line.
        Soi = Trim(drWrite("CurrentSoi") & "")
        Road = Trim(drWrite("CurrentRoad") & "")
        District = Trim(drWrite("DistrictT") & "")
        Amphur = Trim(drWrite("AmphurT") & "")
        province = Trim(drWrite("ProveNameT") & "")


        ZipCode = Trim(drWrite("CurrentPostID") & "")
        Tmplen = Len(ZipCode)
        TmpLeng = Tmplen
        If TmpLeng >= 0 Then
            ZipCode = ZipCode
        Else : ZipCode = Mid(ZipCode, 1, 1)
        End If
        '------ TaxMonth 
        If ChkForm = "tax1" Then
            ' The month comes from clcSend, padded to two digits, e.g. 3 becomes "03"; other forms
            ' write "00".
            TaxMonth = Trim(Str(clcSend.Value.Month)).PadLeft(2, "0")
        Else
            TaxMonth = "00"

        End If


        '------ TaxYear
        If ChkForm = "tax1" Then
            ' Years up to 2500 get 543 added, e.g. 2024 becomes 2567; larger years are taken as
            ' already converted.
            If clcSend.Value.Year > 2500 Then
                TaxYear = clcSend.Value.Year
            Else : TaxYear = clcSend.Value.Year + 543
            End If
        Else

            If ccmYear.Value.Year > 2500 Then
                TaxYear = ccmYear.Value.Year
            Else : TaxYear = ccmYear.Value.Year + 543
            End If

        End If
        '------ IncomeCode
        IncomeCode = Trim(drWrite("IDAllwSect") & "")
        ' Section codes are mapped to single-digit income codes; a code not listed passes through
        ' unchanged.
        Select Case (IncomeCode)
            Case "4010" : IncomeCode = "1"
            Case "4011" : IncomeCode = "2"
            Case "4012" : IncomeCode = "3"
            Case "4020" : IncomeCode = "4"
            Case "4021" : IncomeCode = "5"
            Case "600" : IncomeCode = "6"
        End Select


        Dim TmpTaxYear As String
        ' The year part of ddMMyyyy is converted the same way, e.g. 15 Jan 2024 gives "15012567".
        PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
        TmpTaxYear = Mid(PayDate, 5, 4)
        If Val(TmpTaxYear) < 2500 Then
            TmpTaxYear = Trim(Str(Val(TmpTaxYear) + 543))
        Else
        End If
        PayDate = Mid(PayDate, 1, 2) & Mid(PayDate, 3, 2) & TmpTaxYear
        TaxRate = "0.00"
        Payment = Format(drWrite("IncTax"), "#0.00")
        ' Code 3 takes its tax from the EmpTaxCPS value and every other code from EmpTax, both set
        ' by WritetoTextNew before this call.
        If IncomeCode = "3" Then
            Tax = Format(EmpTaxCPS, "#0.00")
        Else : Tax = Format(EmpTax, "#0.00")
        End If

        '------

        If drWrite("TaxMode") & "" = "P" Then
            ' TaxMode P maps to "1", C maps to "2", and any other value to a single space.
            TaxCond = "1"
        ElseIf drWrite("TaxMode") & "" = "C" Then
            TaxCond = "2"
        Else
            TaxCond = " "
        End If

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1_TELRELOR.
    Private Amphur As String
    ''' <summary>
    ''' Filled for each row by PrepareDetailData from the row's Soi, road, district, amphur and
    ''' province columns.
    ''' </summary>
    Private District As String
    Private province As String
    Private Road As String
    Private Soi As String
End Class
