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
    Dim drWrite As DataRow
    Dim TranNo As Integer
    Dim EmpCode As String
    Dim TaxIDCom As String
    Dim CardID As String
    Dim NT As String
    Dim FName, LName, Addr1, Addr2, ZipCode As String, TaxMonth, TaxYear As String
    Dim IncomeCode, PayDate, TaxRate, Payment, Tax, TaxCond As String, BranchCom As String

    ''' <summary>
    ''' Writes one line per PersonCode row. The shown totals are fields that are added to here and
    ''' never reset.
    ''' </summary>
    Private Sub WritetoText2(ByVal Tmpsql As String)
        Try
            Dim dvEmpTax, dvEmpTaxCPS, dvEmpTaxCom As DataView
            Dim strLineWrite As String
            Dim fname1 As String
            fname1 = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' False overwrites an existing file. Encoding.Default is the system ANSI code page.
            Dim objWriter As New System.IO.StreamWriter(fname1, False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If
            TranNo = 0
            dvEmpTax = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvEmpTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            PgBar(0) = 0 : PgBar(1) = 0 : PgBar(2) = 0
            ' With no rows the loop never runs, so the percent calculation never divides by zero.
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim TotalWage As String = 0
            Dim PreviousEmpCode As String = ""
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Whole-number percent of rows processed, e.g. the 3rd of 12 rows gives
                    ' Int(0.25 * 100) = 25.
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                ' Clearing this when the employee changes means the carry-over test below only
                ' matches consecutive rows of the same employee.
                If PreviousEmpCode <> EmpCode Then
                    PreviousEmpCode = ""
                End If
                TranNo = TranNo + 1
                If dvEmpTax.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                Else
                    ' A later row of the same employee takes the tax only when the previous row's
                    ' payment was zero.
                    If PreviousEmpCode = EmpCode And TotalWage = 0 Then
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
                Call PrepareDetailData()
                If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                    TmpTaxCom = 0
                    TmpTaxCom = Val(dvEmpTaxCom(0).Row("SumTax")) & ""
                    ' Company-paid tax is added to the payment and reformatted, e.g. 15000 + 450
                    ' gives "15450.00".
                    Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                End If
                ' Income code 3 rows with no payment are not written and give back their
                ' transaction number.
                If IncomeCode = "3" And Payment = "0.00" Then
                    TranNo = TranNo - 1
                    strLineWrite = ""
                Else
                    ' The rbDisk layout has no SEQ field. The other layout puts SEQ straight after
                    ' "00", shifting every later field by one.
                    If rbDisk.Checked Then
                        strLineWrite = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    Else
                        strLineWrite = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                    End If
                    ' With chkNoZero ticked, zero-payment rows are dropped and TranNo is stepped
                    ' back so numbering stays consecutive.
                    If chkNoZero.Checked Then
                        If Payment = 0 Then
                            TranNo = TranNo - 1
                        Else
                            objWriter.WriteLine(strLineWrite)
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
                ' Section 4012 rows leave TotalWage unchanged, so the next row is compared with
                ' the last payment from another section.
                If drWrite("IDAllwSect") <> "4012" Then
                    TotalWage = Payment
                End If
                ' Set after the row is handled so the next row can compare against it.
                PreviousEmpCode = drWrite("PersonCode")
            Next
            XtraProgressBar1.Visible = False
            objWriter.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
            txtCnt.Text = TotalEmpShow
            txtTax.Text = TotalTaxShow
            txtTotalWage.Text = TotalIncShow

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
