' Writes a pipe-delimited text file with one header line starting with "H", followed by detail
' lines starting with "D", one for each person row that is kept. WritetoText walks the PersonCode
' table and filters three tax views by PersonID. It stores each person's tax in shared fields and
' then calls PrepareDetailData, which reads the same row through drWrite and fills the form-level
' fields the detail line is built from. Kept lines are held in a Hashtable keyed by the running
' TranNo while the totals accumulate. The header is built only after the loop, because it carries
' those totals.
Option Compare Text
#Region "Option Setting"
Option Strict Off
Option Explicit On
#End Region

Imports System.IO

Partial Public Class frmDiskTax1_TELRELOR
    Inherits System.Windows.Forms.Form

    Friend WithEvents clcSend As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalWage As System.Windows.Forms.TextBox
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtTaxIDCom As System.Windows.Forms.TextBox
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkBank As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' WritetoText expects these to already hold tables named PersonCode, EmpTaxCom, EmpTaxCPS and
    ''' EmpTax when it runs.
    ''' </summary>
    Private dsPersonCode As New DataSet
    Private dsEmpTaxCom As New DataSet
    Private dsEmpTaxCPS As New DataSet
    Private dsEmpTax As New DataSet
    ' Salary_Withdraw คณะรรมการประกันสังคม
    Private dsEmpTaxTELRELOR As New DataSet

    ''' <summary>
    ''' Holds the row currently being processed, shared by the loop in WritetoText and by
    ''' PrepareDetailData, which reads its columns directly.
    ''' </summary>
    Dim drWrite As DataRow
    ''' <summary>
    ''' Element 0 holds the number of person rows and element 1 holds how many have been processed;
    ''' together they give the progress percentage.
    ''' </summary>
    Private PgBar(2) As Long
    ''' <summary>
    ''' These totals go into the header line and the result boxes once the loop ends.
    ''' </summary>
    Dim TotalIncShow, TotalTaxShow, TotalEmpShow As Double
    ''' <summary>
    ''' TranNo as a five-character string padded with zeros on the left, for example 7 becomes
    ''' "00007".
    ''' </summary>
    Private SEQ As String  '3. ลำดับที่
    ''' <summary>
    ''' Running line number, also used as the Hashtable key; it is lowered again whenever a row is
    ''' dropped, so kept lines stay numbered 1, 2, 3 and so on.
    ''' </summary>
    Private TranNo As Integer  '2. เลขที่ใบแนบประจำใบเสร็จฯ
    Private EmpCode As String
    Private EmpTax As Double ' ภาษีเงินเดือน
    Private EmpTaxCPS As Double ' ภาษีกองทุนสำรองเลี้ยงชีพ
    Private EmpTaxCom As Double ' ภาษีของผู้แทน
    Private TaxIDCom As String ' เลขประจำตัวผู้เสียภาษี
    Private CardID As String ' 0.2 เลขประจำตัวประชาชน      
    Private TaxID As String ' 0.3 เลขประจำตัวผู้เสียภาษี     
    Private NT As String ' 0.4 คำนำหน้าชื่อ        
    Private FName As String ' 0.5 ชื่อ            
    Private LName As String ' 0.6 ชื่อสกุล         
    Private Addr1 As String
    Private ZipCode As String
    Private TaxMonth As String ' เดือนที่
    Private TaxYear As String ' ปี
    Private IncomeCode As String
    Private PayDate As String
    Private TaxRate As String
    Private Payment As String
    Private Tax As String
    Private TaxCond As String
    Private BranchCom As String
    Private TmpTaxCom As Double

    Private SenderID As String
    Private BranchComTELRELOR As String
    Private ChkTax As String
    Private DepC As String
    Private BranchType As String
    Private FormType As String
    Private Passcode As String
    Private LTO As Integer
    Private TaxLAG As Integer

    Private Soi As String

    Private Road As String
    Private District As String
    Private Amphur As String
    Private province As String
    
    ''' <summary>
    ''' Builds the whole file in one pass: it filters the tax views for each person and computes the
    ''' detail fields, then keeps or drops the line and adds kept lines to the totals. Only after
    ''' the loop does it write the header and the kept lines in TranNo order.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)

        Dim SumAmount As Double
        Dim FirstRec, FirstData, OldEmpCode As String
        Dim ArrList As New Collections.Hashtable

        Dim FileName As String
        Dim EmpTaxView, dvEmpTaxCPS, EmpTaxComView As DataView
        Dim ir As Integer
        Dim wfile As StreamWriter

        Try
            '-------------------------------------------------------

            FileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' Passing False overwrites any existing file at the path, and the text is written in
            ' the system's default encoding.
            wfile = New StreamWriter(FileName, False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If
            TranNo = 0 '1. เลขที่
            EmpTaxView = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            EmpTaxComView = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            PgBar(0) = 0
            PgBar(1) = 0
            PgBar(2) = 0
            ' The row count is the divisor for the progress percentage.
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim TmpAdd As String = 0
            Dim TmpOldEmpCode As String = ""
            ' The loop variable is the field drWrite, so PrepareDetailData sees the same row.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar during a long run.
                System.Windows.Forms.Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, the 3rd of 12 rows gives Int(3 / 12 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "

                    XtraProgressBar1.BarPerformStep()

                End If

                ' The PersonID is joined in without quotes, so it is compared as a number;
                ' afterwards each view holds only this person's rows, and only the first row is
                ' read.
                EmpTaxView.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpTaxComView.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                If TmpOldEmpCode <> EmpCode Then
                    TmpOldEmpCode = ""
                End If
                ' The number is raised before deciding whether the line is kept; each branch that
                ' drops the row takes it back down.
                TranNo = TranNo + 1
                If EmpTaxView.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(EmpTaxView(0).Row("SumTax") & "")
                ElseIf TmpOldEmpCode = EmpCode And TmpAdd = 0 And EmpTaxView.Count > 0 Then
                    EmpTax = Val(EmpTaxView(0).Row("SumTax") & "")
                Else
                    EmpTax = 0
                End If

                If dvEmpTaxCPS.Count > 0 Then
                    EmpTaxCPS = 0
                    EmpTaxCPS = Val(dvEmpTaxCPS(0).Row("SumTax") & "")
                Else
                    EmpTaxCPS = 0
                End If

                ' Must come after the tax lookups and the TranNo increment, because
                ' PrepareDetailData turns EmpTax, EmpTaxCPS and TranNo into Tax and SEQ.
                PrepareDetailData()

                ' With this box checked, a row is kept only when Payment >= 0; otherwise the logic
                ' matches the unchecked branch below.
                If CheckBox1.Checked Then
                    If Payment >= 0 Then
                        ' For income code 1, the person's EmpTaxCom amount is added to the
                        ' payment, for example "1000.00" plus 150 gives "1150.00".
                        If EmpTaxComView.Count > 0 And IncomeCode = "1" Then
                            TmpTaxCom = 0
                            TmpTaxCom = Val(EmpTaxComView(0).Row("SumTax")) & ""
                            Payment = Format(Val(Payment), "#0.00")
                            Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                        End If
                        ' Income code 3 rows with a zero payment produce no line, and their number
                        ' is given back.
                        If IncomeCode = "3" And Payment = "0.00" Then
                            TranNo = TranNo - 1
                            FirstData = ""
                        Else
                            ' Detail field order: SEQ, branch, card ID, tax ID, title, first and
                            ' last name, pay date, rate, payment, tax, income code, tax condition
                            ' and address, then six empty fields, then soi, road, district,
                            ' amphur, province and zip code.
                            FirstData = "D|" & SEQ & "|" & BranchComTELRELOR & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & _
                                    "|" & IncomeCode & "|" & TaxCond & "|" & Addr1 & "||||||" & Soi & "|" & Road & "|" & District & "|" & Amphur & "|" & province & "|" & ZipCode
                            ' When chkNoZero is checked, zero-payment lines are dropped and their
                            ' number is reused by the next kept line.
                            If chkNoZero.Checked = True Then
                                If Payment = 0 Then
                                    TranNo = TranNo - 1
                                Else
                                    ' The key must run 1..Count without gaps, because the writing
                                    ' loop reads entries by key in that range.
                                    ArrList.Add(TranNo, FirstData)
                                    TotalEmpShow = TotalEmpShow + 1
                                    ' Payment and Tax are strings here; Option Strict Off lets
                                    ' them convert to Double for the sums.
                                    TotalIncShow = TotalIncShow + Payment
                                    TotalTaxShow = TotalTaxShow + Tax
                                End If
                            Else
                                ArrList.Add(TranNo, FirstData)
                                TotalEmpShow = TotalEmpShow + 1
                                TotalIncShow = TotalIncShow + Payment
                                TotalTaxShow = TotalTaxShow + Tax
                            End If
                        End If
                        '--ใบสรุป
                        If drWrite("IDAllwSect") <> "4012" Then
                            ' Records this row's payment for the next row's same-PersonCode check;
                            ' section 4012 rows leave the previous value in place.
                            TmpAdd = Payment
                        End If
                        ' Remembered so the next row can tell whether it belongs to the same
                        ' PersonCode.
                        TmpOldEmpCode = drWrite("PersonCode")

                    Else
                        ' Rows with a negative payment are skipped and their number is returned.
                        TranNo = TranNo - 1
                    End If
                Else
                    ' Same handling as the checked branch, but without the Payment >= 0 test.
                    If EmpTaxComView.Count > 0 And IncomeCode = "1" Then
                        TmpTaxCom = 0
                        TmpTaxCom = Val(EmpTaxComView(0).Row("SumTax")) & ""
                        Payment = Format(Val(Payment), "#0.00")
                        Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                    End If
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        FirstData = ""
                    Else
                        FirstData = "D|" & SEQ & "|" & BranchComTELRELOR & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & _
                                "|" & IncomeCode & "|" & TaxCond & "|" & Addr1 & "||||||" & Soi & "|" & Road & "|" & District & "|" & Amphur & "|" & province & "|" & ZipCode
                        If chkNoZero.Checked = True Then
                            If Payment = 0 Then
                                TranNo = TranNo - 1
                            Else
                                ArrList.Add(TranNo, FirstData)
                                TotalEmpShow = TotalEmpShow + 1
                                TotalIncShow = TotalIncShow + Payment
                                TotalTaxShow = TotalTaxShow + Tax
                            End If
                        Else
                            ArrList.Add(TranNo, FirstData)
                            TotalEmpShow = TotalEmpShow + 1
                            TotalIncShow = TotalIncShow + Payment
                            TotalTaxShow = TotalTaxShow + Tax
                        End If
                    End If
                    '--ใบสรุป
                    If drWrite("IDAllwSect") <> "4012" Then
                        TmpAdd = Payment
                    End If
                    TmpOldEmpCode = drWrite("PersonCode")

                End If
            Next
            XtraProgressBar1.Visible = False


            Dim TmpTotalTELRELOR As Double

            If chkBank.Checked = False Then
                TmpTotalTELRELOR = 0
            Else
                ' The tax of every kept line, as in the header's tax fields (EmpTaxTELRELOR holds one
                ' employee's tax only).
                TmpTotalTELRELOR = Format(TotalTaxShow, "#0.00")
            End If

            ' Built after the loop because it needs the counts and sums. Total tax appears twice,
            ' with a literal 0.00 between, followed by the amount chosen just above.
            FirstRec = "H|" & _
            SenderID & "|" & Trim(txtTaxIDCom.Text) & "|" & _
                BranchComTELRELOR & "|1|" & ChkTax & "|" & _
                Trim(txtTaxIDCom.Text) & "|" & BranchComTELRELOR & "|" & _
                DepC & "|" & LTO & "|" & TaxMonth & "|" & TaxYear & "|" & _
                BranchType & "|" & FormType & "|" & TotalEmpShow & "|" & _
                Format(TotalIncShow, "#0.00") & "|" & Format(TotalTaxShow, "#0.00") & _
                "|0.00|" & Format(TotalTaxShow, "#0.00") & "|" & Format(TmpTotalTELRELOR, "#0.00") & "|" & Passcode & "|" & TaxLAG

            ' The header goes first, then the detail lines.
            wfile.WriteLine(FirstRec)
            ' A Hashtable has no fixed order, so reading keys 1 to Count puts the lines back in
            ' TranNo order.
            For ir = 1 To ArrList.Count
                wfile.WriteLine(ArrList(ir))
            Next ir
            ' Closing here flushes the file before the message appears; the second Close in
            ' Finally does no harm on an already closed writer.
            wfile.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

            ' Shows the same totals that went into the header.
            txtCnt.Text = TotalEmpShow
            txtTax.Text = Format(TotalTaxShow, "#0.00")
            txtTotalWage.Text = Format(TotalIncShow, "#0.00")

        Catch ex As Exception
            ' Any failure is shown as a message only, and the Finally block still releases the
            ' file.
            MsgBox(Err.Description)
        Finally
            If Not wfile Is Nothing Then
                wfile.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Fills the detail-line fields from the current drWrite row and the form controls. It reads
    ''' TranNo, EmpTax and EmpTaxCPS, so the caller must set these first.
    ''' </summary>
    Private Sub PrepareDetailData()

        '0.2 เลขประจำตัวประชาชน
        TaxIDCom = Trim(txtTaxIDCom.Text)
        Dim Tmplen As Integer
        Dim TmpLeng As Integer
        Tmplen = Len(TaxIDCom)
        ' A five-character branch loses its first character, for example "00001" becomes "0001".
        BranchCom = Trim(MultiColumnCombo1.Text)
        Tmplen = Len(BranchCom)
        If Tmplen = 5 Then
            BranchCom = Trim(MultiColumnCombo1.Text).Substring(1)
        End If

        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        ' For a row marked ChkNation whose TaxID has 13 characters, that TaxID also serves as the
        ' card ID; every other row uses IdentityID.
        If drWrite("ChkNation") = True And Tmplen = 13 Then
            CardID = Trim(drWrite("TaxID") & "")

        Else
            CardID = Trim(drWrite("IdentityID") & "")
            ' ถ้าไม่ใช่รหัสต่างชาติ ให้เลขประจำตัวประชาชน
        End If

        Tmplen = Len(CardID)


        ' A row not marked ChkNation whose card ID is not 13 characters triggers a warning and
        ' gets thirteen zeros instead.
        If Tmplen <> 13 And drWrite("ChkNation") = 0 Then
            MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง " & "", MsgBoxStyle.OkOnly, "")
            CardID = "0000000000000"
        End If

        TaxID = Trim(drWrite("TaxID") & "")
        Tmplen = Len(TaxID)
        ' Any tax ID that is not exactly 10 characters is replaced with ten zeros.
        If Tmplen <> 10 Then
            TaxID = "0000000000"
        End If


        '------ SEQ



        SEQ = Trim(Str(TranNo))
        ' Pads to five characters, for example 42 gives "00042"; a number longer than five digits
        ' keeps only its first five characters.
        Tmplen = Len(SEQ)
        TmpLeng = 5 - Tmplen
        If TmpLeng >= 0 Then
            SEQ = WriteZero(TmpLeng) & SEQ
        Else : SEQ = Mid(SEQ, 1, 5)
        End If


        '------
        ' 0.4
        If chkNation.Checked Then

            ' The English name fields are used when chkNation is checked; each gets as many spaces
            ' appended as its own length, so "Mr" becomes "Mr  ".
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
            ' The Thai name fields are used otherwise, kept exactly as trimmed.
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

        ' The address parts are copied trimmed, and a missing value becomes "".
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
            ' Two-digit month of clcSend, for example March gives "03"; for any other form it is
            ' "00".
            TaxMonth = Trim(Str(clcSend.Value.Month)).PadLeft(2, "0")
        Else
            TaxMonth = "00"

        End If


        '------ TaxYear
        If ChkForm = "tax1" Then
            ' A year above 2500 is kept as it is; a lower year gets 543 added, so 2024 becomes
            ' 2567. For any other form the year comes from ccmYear instead.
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
        ' Maps the section code to a one-character income code; a value not listed passes through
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
        ' The ddMMyyyy year part is moved into the same range as TaxYear, for example 05032024
        ' becomes 05032567.
        PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
        TmpTaxYear = Mid(PayDate, 5, 4)
        If Val(TmpTaxYear) < 2500 Then
            TmpTaxYear = Trim(Str(Val(TmpTaxYear) + 543))
        Else
        End If
        PayDate = Mid(PayDate, 1, 2) & Mid(PayDate, 3, 2) & TmpTaxYear
        ' The rate is always written as "0.00".
        TaxRate = "0.00"
        Payment = Format(drWrite("IncTax"), "#0.00")
        ' Code 3 lines carry the provident fund tax; all other lines carry the salary tax.
        If IncomeCode = "3" Then
            Tax = Format(EmpTaxCPS, "#0.00")
        Else : Tax = Format(EmpTax, "#0.00")
        End If

        '------

        If drWrite("TaxMode") & "" = "P" Then
            ' TaxMode P gives 1 and C gives 2; anything else becomes a single space.
            TaxCond = "1"
        ElseIf drWrite("TaxMode") & "" = "C" Then
            TaxCond = "2"
        Else
            TaxCond = " "
        End If

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1.
    Function WriteZero(ByVal cnt As Integer)
        Dim Str As String
        Str = ""
        For i As Integer = 1 To cnt
            Str = Str & "0"
        Next
        Return Str
    End Function
End Class
