Option Compare Text

Imports System.IO

Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Dim TmpTaxCom As Double
    Dim drWrite As DataRow
    Dim TranNo As Integer ' ลำดับการทำงาน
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

    ''' <summary>
    ''' Writes one pipe-delimited line per PersonCode row. dsPersonCode, dsEmpTax, dsEmpTaxCPS and
    ''' dsEmpTaxCom must be filled, and PgBar sized to at least three entries, before this runs.
    ''' </summary>
    Private Sub WritetoTextNew(ByVal Tmpsql As String)
        Dim Sql As String
        Try
            Dim FileName As String
            FileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' False overwrites any existing file; Encoding.Default writes in the system ANSI code
            ' page.
            Dim fs As New StreamWriter(FileName, False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If

            Dim TmpDitail As String
            Dim TmpPersonCodeOld As String
            Dim TmpMnyNew As String
            TranNo = 0
            Dim dvEmpTax As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvEmpTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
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
                    ' Percentage of rows done, e.g. row 3 of 8 gives Int(37.5) = 37. The loop runs
                    ' only when rows exist, so PgBar(0) is never zero here.
                    XtraProgressBar1.BarValue = CInt(Int(PgBar(1) / PgBar(0) * 100))
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' PersonID is joined in unquoted, so the filter compares it as a number.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                ' Clearing the previous code here means the ElseIf below matches only when
                ' consecutive rows share a PersonCode.
                If TmpPersonCodeOld <> EmpCode Then
                    TmpPersonCodeOld = ""
                End If
                TranNo += 1

                ' Withheld tax is taken from the 4010 row, or from a following row of the same
                ' person when the last recorded payment was zero.
                If dvEmpTax.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                ElseIf TmpPersonCodeOld = EmpCode And TmpMnyNew = 0 Then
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

                ' Payment, Tax and IncomeCode are read after this call, so it must come before the
                ' company-tax and skip checks.
                PrepareDetailData()

                ' For IncomeCode 1, tax paid by the company is added to the reported income.
                If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then  '1=เงินได้พึ่งประเมิน vs เงินได้ดอกเบี้ยเงินกู้
                    TmpTaxCom = 0
                    TmpTaxCom = Val(dvEmpTaxCom(0).Row("SumTax")) & ""
                    Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                End If

                If IncomeCode = "3" And Payment = "0.00" Then   'ไม่เอาเงินที่เสียภาษีไว้ครบแล้ว
                    ' Undoing the count keeps TranNo equal to the number of lines written.
                    TranNo = TranNo - 1
                    TmpDitail = ""
                Else
                    If rbDisk.Checked = True Then
                        ' This layout leaves out the SEQ field.
                        TmpDitail = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    Else
                        TmpDitail = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    End If

                    If chkNoZero.Checked = True Then
                        If Payment = 0 Then
                            TranNo = TranNo - 1
                        Else
                            fs.WriteLine(TmpDitail)
                            TotalEmpShow += 1
                            ' Format rounds each record to two decimals before summing, e.g.
                            ' 1234.567 adds 1234.57.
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

                ' 4012 rows leave TmpMnyNew unchanged, so the zero check above refers to the last
                ' taxable row.
                If drWrite("IDAllwSect") <> "4012" Then '4012=เงินค่าตอบแทนอื่นๆที่ไม่ต้องเสียภาษี
                    TmpMnyNew = Payment
                End If

                TmpPersonCodeOld = drWrite("PersonCode")
            Next
            XtraProgressBar1.Visible = False
            fs.Close()
            MsgBox("บันทึกเรียบร้อย")
            txtCnt.Text = TotalEmpShow
            txtTax.Text = TotalTaxShow
            txtTotalWage.Text = TotalIncShow

        Catch myException As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
