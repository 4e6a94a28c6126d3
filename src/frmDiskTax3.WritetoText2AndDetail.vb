' Builds a pipe-delimited text file with one line per row of the PersonCode table and shows the
' running totals when it finishes. WritetoText2 loops over those rows and filters three tax views
' by the row's PersonID to work out the employee and CPS tax. It then calls PrepareDetailData,
' which fills the form-level record fields from the current row, and joins them into a line. Both
' methods share drWrite, TranNo, EmpTax and EmpTaxCPS, so these must be set before
' PrepareDetailData runs. Option Compare Text makes string comparisons here, such as "tax3" or
' "P", ignore case.
Option Compare Text

Partial Public Class frmDiskTax3
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents rbDisk As System.Windows.Forms.RadioButton
    Friend WithEvents txtTotalWage As System.Windows.Forms.TextBox
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox

    Dim TmpTaxCom As Double
    ''' <summary>
    ''' Current PersonCode row, set by the loop in WritetoText2 and read by PrepareDetailData for
    ''' every field it builds.
    ''' </summary>
    Dim drWrite As DataRow
    ''' <summary>
    ''' Running record number that becomes SEQ; it is decremented whenever a row is dropped, so
    ''' written lines stay numbered without gaps.
    ''' </summary>
    Dim TranNo As Integer
    Dim EmpCode As String
    Dim TaxIDCom As String
    Dim CardID As String
    Dim NT As String
    ''' <summary>
    ''' These fields hold one output record and are overwritten for each row.
    ''' </summary>
    Dim FName, LName, Addr1, Addr2, ZipCode As String, TaxMonth, TaxYear As String
    Dim IncomeCode, PayDate, TaxRate, Payment, Tax, TaxCond As String, BranchCom As String

    Private Sub WritetoText2(ByVal Tmpsql As String)
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            Dim dvEmpTax, dvEmpTaxCPS, dvEmpTaxCom As DataView
            Dim strLineWrite As String
            ' False overwrites any existing file. The path is a plain concatenation, so txtDrive
            ' must already end with a folder separator.
            objWriter = New System.IO.StreamWriter(Trim(txtDrive.Text) & Trim(txtFileName.Text), False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If
            TranNo = 0
            dvEmpTax = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvEmpTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            ' PgBar(0) holds the total row count and PgBar(1) the rows done so far.
            PgBar(0) = 0 : PgBar(1) = 0 : PgBar(2) = 0
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim TotalWage As String = 0
            Dim PreviousEmpCode As String = ""
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage done; for example, row 50 of 200 gives 25.
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' PersonID is inserted unquoted, so the filter compares it as a number.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                If PreviousEmpCode <> EmpCode Then
                    PreviousEmpCode = ""
                End If
                TranNo = TranNo + 1
                ' Section 4010 rows always take SumTax from the first matching EmpTax row. Both
                ' sides of And are evaluated.
                If dvEmpTax.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                Else
                    ' Other sections take the tax only when the same person code came straight
                    ' before and the previous row's payment was treated as zero. Otherwise the tax
                    ' is 0.
                    If dvEmpTax.Count > 0 And PreviousEmpCode = EmpCode And TotalWage = 0 Then
                        EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                    Else
                        EmpTax = 0
                    End If
                End If
                If dvEmpTaxCPS.Count > 0 Then
                    EmpTaxCPS = 0
                    EmpTaxCPS = Val(dvEmpTaxCPS(0).Row("SumTax") & "")
                Else
                    EmpTaxCPS = 0
                End If
                ' Must run after EmpTax and EmpTaxCPS are set because it formats Tax from them; it
                ' also sets the IncomeCode and Payment read just below.
                Call PrepareDetailData()
                ' For section 1, SumTax from the first EmpTaxCom row is added to Payment; for
                ' example, "1000.00" plus 150 gives "1150.00".
                If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                    TmpTaxCom = 0
                    TmpTaxCom = Val(dvEmpTaxCom(0).Row("SumTax")) & ""
                    Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                End If
                ' Section 3 rows with zero payment write nothing and give their record number
                ' back.
                If IncomeCode = "3" And Payment = "0.00" Then
                    TranNo = TranNo - 1
                    strLineWrite = ""
                Else
                    ' The disk layout omits SEQ; the other layout puts SEQ as the second field.
                    If rbDisk.Checked Then
                        strLineWrite = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    Else
                        strLineWrite = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    End If
                    ' With chkNoZero checked, zero-payment lines are not written and their record
                    ' number is given back.
                    If chkNoZero.Checked Then
                        If Payment = 0 Then
                            TranNo = TranNo - 1
                        Else
                            objWriter.WriteLine(strLineWrite)
                            ' Totals count only lines actually written; they are not reset here,
                            ' so they accumulate across runs.
                            TotalEmpShow = TotalEmpShow + 1
                            TotalIncShow = TotalIncShow + Payment
                            TotalTaxShow = TotalTaxShow + Tax
                        End If
                    Else
                        objWriter.WriteLine(strLineWrite)
                        TotalEmpShow = TotalEmpShow + 1
                        TotalIncShow = TotalIncShow + Payment
                        TotalTaxShow = TotalTaxShow + Tax
                    End If
                End If
                ' Remembers the payment of the last non-4012 row for the same-person check on the
                ' next row.
                If drWrite("IDAllwSect") <> "4012" Then
                    TotalWage = Payment
                End If
                PreviousEmpCode = drWrite("PersonCode")
            Next
            XtraProgressBar1.Visible = False
            objWriter.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
            txtCnt.Text = TotalEmpShow
            txtTax.Text = TotalTaxShow
            txtTotalWage.Text = TotalIncShow

        Catch ex As Exception
            ' Closes the writer so the file handle is released; lines written before the error
            ' stay in the file.
            If objWriter IsNot Nothing Then objWriter.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1_TELRELOR.
    Private Sub PrepareDetailData()

        '0.2 เลขประจำตัวประชาชน
        TaxIDCom = Trim(txtTaxIDCom.Text)
        Dim Tmplen As Integer
        Dim TmpLeng As Integer
        Tmplen = Len(TaxIDCom)
        BranchCom = Trim(txtBranchCom.Text)
        Tmplen = Len(BranchCom)
        ' A five-character branch code loses its first character, so "00012" becomes "0012".
        If Tmplen = 5 Then
            BranchCom = Trim(txtBranchCom.Text).Substring(1)
        End If

        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        ' A flagged foreign employee with a 13-character TaxID uses it as the card number;
        ' everyone else uses IdentityID.
        If drWrite("ChkNation") = True And Tmplen = 13 Then
            CardID = Trim(drWrite("TaxID") & "")

        Else
            CardID = Trim(drWrite("IdentityID") & "")
            ' ถ้าไม่ใช่รหัสต่างชาติ ให้เลขประจำตัวประชาชน
        End If

        Tmplen = Len(CardID)


        ' A card number that is not 13 characters long for a ChkNation value of 0 is reported and
        ' replaced by thirteen zeros.
        If Tmplen <> 13 And drWrite("ChkNation") = 0 Then
            MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง " & "", MsgBoxStyle.OkOnly, "")
            CardID = "0000000000000"
        End If

        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        ' TaxID must be exactly 10 characters, or it is written as ten zeros.
        If Tmplen <> 10 Then
            TaxID = "0000000000"
        End If


        '------ SEQ



        SEQ = Trim(Str(TranNo))
        ' Str puts a leading space before positive numbers, which Trim removes.
        Tmplen = Len(SEQ)
        ' TmpLeng is the number of characters needed to reach five; for TranNo 42 it is 3. Longer
        ' values are cut to their first five characters.
        TmpLeng = 5 - Tmplen
        If TmpLeng >= 0 Then
            SEQ = WriteZero(TmpLeng) & SEQ
        Else : SEQ = Mid(SEQ, 1, 5)
        End If


        '------
        ' 0.4
        If chkNation.Checked Then

            ' English names have as many spaces appended as their own length, so "Mr" becomes "Mr"
            ' followed by two spaces.
            NT = Trim(drWrite("InitialE") & "")
            Tmplen = Len(NT)
            TmpLeng = Tmplen
            If TmpLeng >= 0 Then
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
            ' Thai names are kept exactly as trimmed.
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

        ' These address parts are stored in the class fields but are not part of the written line.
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
        If ChkForm = "tax3" Then
            ' Two-digit month, e.g. 3 gives "03"; forms other than "tax3" write "00".
            TaxMonth = Trim(Str(clcSend.Value.Month)).PadLeft(2, "0")
        Else
            ' Forms other than "tax3" write "00" as the month.
            TaxMonth = "00"

        End If


        '------ TaxYear
        If ChkForm = "tax1" Then
            ' Years above 2500 are taken as already in the Buddhist era; otherwise 543 is added,
            ' so 2024 becomes 2567.
            If clcSend.Value.Year > 2500 Then
                TaxYear = clcSend.Value.Year
            Else : TaxYear = clcSend.Value.Year + 543
            End If
        Else

            ' Forms other than "tax1" take the year from ccmYear instead of clcSend.
            If ccmYear.Value.Year > 2500 Then
                TaxYear = ccmYear.Value.Year
            Else : TaxYear = ccmYear.Value.Year + 543
            End If

        End If
        '------ IncomeCode
        IncomeCode = Trim(drWrite("IDAllwSect") & "")
        ' Maps the section code to the digits 1 to 6; unlisted codes are written unchanged.
        Select Case (IncomeCode)
            Case "4010" : IncomeCode = "1"
            Case "4011" : IncomeCode = "2"
            Case "4012" : IncomeCode = "3"
            Case "4020" : IncomeCode = "4"
            Case "4021" : IncomeCode = "5"
            Case "600" : IncomeCode = "6"
        End Select


        Dim TmpTaxYear As String
        PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
        ' With the ddMMyyyy format, characters 5 to 8 are the year, which is shifted by 543 when
        ' it is below 2500.
        TmpTaxYear = Mid(PayDate, 5, 4)
        If Val(TmpTaxYear) < 2500 Then
            TmpTaxYear = Trim(Str(Val(TmpTaxYear) + 543))
        Else
        End If
        PayDate = Mid(PayDate, 1, 2) & Mid(PayDate, 3, 2) & TmpTaxYear
        TaxRate = "0.00"
        ' Payment starts as IncTax with two decimals; WritetoText2 may add the EmpTaxCom amount to
        ' it afterwards.
        Payment = Format(drWrite("IncTax"), "#0.00")
        ' Section 3 income uses the CPS tax; every other code uses EmpTax.
        If IncomeCode = "3" Then
            Tax = Format(EmpTaxCPS, "#0.00")
        Else : Tax = Format(EmpTax, "#0.00")
        End If

        '------

        If drWrite("TaxMode") & "" = "P" Then
            ' TaxMode "P" gives "1" and "C" gives "2", in either case because of Option Compare
            ' Text; anything else gives a single space.
            TaxCond = "1"
        ElseIf drWrite("TaxMode") & "" = "C" Then
            TaxCond = "2"
        Else
            TaxCond = " "
        End If

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1, frmDiskTax1_TELRELOR.
    Private Amphur As String
    ''' <summary>
    ''' Address parts of the current row, written by PrepareDetailData and overwritten for each row.
    ''' </summary>
    Private District As String
    Private province As String
    Private Road As String
    Private Soi As String
End Class
