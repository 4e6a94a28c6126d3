' Writes a pipe-delimited text file with one "00|..." line per income row of the person data set,
' then shows the count, total income and total tax on the form. WritetoText walks the "PersonCode"
' rows of dsPersonCode and narrows three tax views to the current person. It sets form fields such
' as EmpTax and EmpTaxCPS, then calls PrepareDetailData, or PrepareDetailData_NewALL for rows
' summed by IdentityID. After that call it builds each line from form fields such as Payment,
' IncomeCode and Tax. All state passes between these methods through form fields, chiefly drWrite,
' so the helper must put drWrite back before it returns.
Option Compare Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Text

Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Private Sub WritetoText(ByVal Tmpsql As String)
        ' Declared outside the Try so the Catch can close the file when any later step throws.
        Dim sw As System.IO.StreamWriter = Nothing
        Try

            ' The drive text is joined directly to the file name, so the drive box must end in a
            ' path separator, e.g. "C:\temp\" plus "tax.txt". False overwrites an existing file
            ' instead of appending, and Encoding.Default writes in the system ANSI code page.
            Dim myPath As String = Trim(txtDrive.Text) & Trim(txtFileName.Text)  ' "C:\temp\test.txt"
            sw = New System.IO.StreamWriter(myPath, False, System.Text.Encoding.Default)

            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If

            ' TranNo counts rows from zero for this run. It is raised once per PersonCode row and
            ' lowered again for rows dropped by the income-code-3 or no-zero rules below.
            TranNo = 0
            Dim dv, dv_CPS, dvCom As DataView
            dv = New DataView(dsEmpTax.Tables("EmpTax"))
            dv_CPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            ' PgBar(0) holds the row total and PgBar(1) the rows visited so far; their ratio
            ' drives the percentage on the progress bar.
            PgBar(0) = 0
            PgBar(1) = 0
            PgBar(2) = 0
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim Tmpcode As String = ""
            ' Holds the Payment of the previous non-4012 row as text. With Tmpcode, it lets a
            ' follow-on row of the same person pick up the tax when that earlier row paid nothing.
            Dim TmpNetSum As String = 0

            ' Summed mode applies when the form is "tax1a" and both the sum option and rbNet are
            ' set. PersonCode rows are then one per IdentityID, and detail fields come from
            ' PersonCode_D through PrepareDetailData_NewALL. Otherwise each row is one PersonID
            ' handled by PrepareDetailData.
            If ModulClass.ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
                ' Built once before the loop. The loop only changes its RowFilter, and
                ' PrepareDetailData_NewALL reads the first row that the filter leaves visible.
                dvPersonCode_D = New DataView(dsPersonCode.Tables("PersonCode_D"))


                For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                    ' Lets the form repaint the progress bar and keep responding during a long
                    ' export; other UI events can also run mid-loop.
                    System.Windows.Forms.Application.DoEvents()
                    PgBar(1) = PgBar(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' Percentage of rows done, truncated: e.g. 10 of 50 rows gives Int(10 / 50
                        ' * 100) = 20. Updates stop once BarValue reaches BarMax.
                        XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0) * 100))
                        XtraProgressBar1.TextBegin = drWrite("IdentityID") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' IdentityID is text, so its value is quoted in the filter. Every view is
                    ' narrowed to this one person before any (0) row is read.
                    dv.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dv_CPS.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dvCom.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dvPersonCode_D.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    EmpCode = drWrite("IdentityID") & ""
                    ' Tmpcode still holds the previous row's code here. It is kept only when this
                    ' row belongs to the same person; for a new person it is cleared, so the
                    ' carry-over tax case below cannot fire.
                    If Tmpcode <> EmpCode Then
                        Tmpcode = ""

                    End If

                    TranNo += 1
                    ' The person's SumTax goes on the 4010 row. Any other row gets it only when it
                    ' follows a row of the same person whose remembered Payment was zero. Example:
                    ' the previous row paid "0.00", so this row takes SumTax; in every other case
                    ' EmpTax is 0.
                    If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                        EmpTax = 0
                        EmpTax = Val(dv(0).Item("SumTax") & "")

                    ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                        EmpTax = Val(dv(0).Item("SumTax") & "")
                    Else
                        EmpTax = 0
                    End If

                    ' CPS tax comes from its own view and is set on every row where the person has
                    ' a match, whatever the income section.
                    If dv_CPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = Val(dv_CPS(0).Item("SumTax") & "")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' Everything from Payment to TaxCond used below is read after this call, and
                    ' the tax fields above are set before it.
                    PrepareDetailData_NewALL()
                    ' With CheckBox1 set, a row with a negative Payment produces no line and
                    ' leaves Tmpcode and TmpNetSum unchanged. Without it, every row goes through
                    ' the same steps with no sign check.
                    If CheckBox1.Checked = True Then
                        If CDbl(Payment) >= 0 Then
                            ' For income code 1, tax borne by the company is added to the payment:
                            ' Payment "15000" with SumTax 750 becomes "15750.00". Payment is first
                            ' reformatted to two decimals, and the sum is formatted again.
                            If dvCom.Count > 0 And IncomeCode = "1" Then
                                TmpTaxCom = 0
                                TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                                Payment = Format(Val(Payment), "#0.00")
                                Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                            End If

                            ' An income code 3 row whose payment is exactly the text "0.00" is
                            ' dropped: the counter is stepped back and no line is written.
                            If IncomeCode = "3" And Payment = "0.00" Then
                                TranNo -= 1
                                myText = ""

                            Else
                                ' rbDisk lines have no SEQ field. The other layout puts SEQ in
                                ' second place, so the two outputs differ by one field.
                                If rbDisk.Checked = True Then
                                    myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                                ' With chkNoZero set, a zero payment is neither written nor
                                ' counted; without it, the row is written like any other. The
                                ' three totals include only lines actually written.
                                If chkNoZero.Checked Then
                                    If CDbl(Payment) = 0 Then
                                        TranNo -= 1
                                    Else
                                        sw.WriteLine(myText)
                                        TotalEmpShow += 1
                                        TotalIncShow += CDbl(Payment)
                                        TotalTaxShow += CDbl(Tax)
                                    End If
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            End If

                            ' 4012 rows do not replace the remembered payment, so a later row
                            ' compares against the person's last non-4012 payment.
                            If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                                TmpNetSum = Payment
                            End If
                            ' Recorded after the line is handled, so the next row's Tmpcode test
                            ' compares against this row's person.
                            Tmpcode = CStr(drWrite("IdentityID"))
                        End If
                    Else
                        If dvCom.Count > 0 And IncomeCode = "1" Then
                            TmpTaxCom = 0
                            TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                            Payment = Format(Val(Payment), "#0.00")
                            Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                        End If

                        If IncomeCode = "3" And Payment = "0.00" Then
                            TranNo -= 1
                            myText = ""

                        Else
                            If rbDisk.Checked = True Then
                                myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                            Else
                                ' For form "tax1a", the second address is written as three fields
                                ' (Addr3, Addr4, Addr5), giving two more fields than the other
                                ' layouts.
                                If ModulClass.ChkForm = "tax1a" Then
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr3 & "|" & Addr4 & "|" & Addr5 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                            End If
                            If chkNoZero.Checked Then
                                If CDbl(Payment) = 0 Then
                                    TranNo -= 1
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            Else
                                sw.WriteLine(myText)
                                TotalEmpShow += 1
                                TotalIncShow += CDbl(Payment)
                                TotalTaxShow += CDbl(Tax)
                            End If
                        End If
                        If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                            TmpNetSum = Payment
                        End If
                        Tmpcode = CStr(drWrite("IdentityID"))
                    End If
                Next

            Else
                ' Per-person mode has one row per PersonID, and the progress bar's leading text
                ' shows PersonCode.
                For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()
                    PgBar(1) = PgBar(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0) * 100))
                        XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' PersonID is numeric here, so the filter value is unquoted, unlike the
                    ' IdentityID filter in the summed branch.
                    dv.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    dv_CPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    dvCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    EmpCode = drWrite("PersonCode") & ""
                    If Tmpcode <> EmpCode Then
                        Tmpcode = ""
                    End If

                    TranNo += 1
                    ' chk4020 adds section 4020 as a second section that takes SumTax directly,
                    ' alongside 4010.
                    If chk4020.Checked Then
                        If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4020" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        Else
                            EmpTax = 0
                        End If
                    Else
                        If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        Else
                            EmpTax = 0
                        End If
                    End If
                    If dv_CPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = Val(dv_CPS(0).Item("SumTax") & "")
                    Else
                        EmpTaxCPS = 0
                    End If


                    ' Same order as the summed branch: tax fields are set before this call and
                    ' output fields are read after it.
                    PrepareDetailData()
                    If CheckBox1.Checked = True Then
                        If CDbl(Payment) >= 0 Then
                            If dvCom.Count > 0 And IncomeCode = "1" Then
                                TmpTaxCom = 0
                                TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                                Payment = Format(Val(Payment), "#0.00")
                                Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                            End If

                            If IncomeCode = "3" And Payment = "0.00" Then
                                TranNo -= 1
                                myText = ""

                            Else
                                If rbDisk.Checked = True Then
                                    myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                                If chkNoZero.Checked Then
                                    If CDbl(Payment) = 0 Then
                                        TranNo -= 1
                                    Else
                                        sw.WriteLine(myText)
                                        TotalEmpShow += 1
                                        TotalIncShow += CDbl(Payment)
                                        TotalTaxShow += CDbl(Tax)
                                    End If
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            End If
                            If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                                TmpNetSum = Payment
                            End If
                            ' Tmpcode stores PersonCode in this branch to match EmpCode, which
                            ' also comes from PersonCode here.
                            Tmpcode = CStr(drWrite("PersonCode"))
                        End If
                    Else
                        If dvCom.Count > 0 And IncomeCode = "1" Then
                            TmpTaxCom = 0
                            TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                            Payment = Format(Val(Payment), "#0.00")
                            Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                        End If

                        If IncomeCode = "3" And Payment = "0.00" Then
                            TranNo -= 1
                            myText = ""

                        Else
                            If rbDisk.Checked = True Then
                                myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                            Else
                                If ModulClass.ChkForm = "tax1a" Then
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr3 & "|" & Addr4 & "|" & Addr5 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                            End If
                            If chkNoZero.Checked Then
                                If CDbl(Payment) = 0 Then
                                    TranNo -= 1
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            Else
                                sw.WriteLine(myText)
                                TotalEmpShow += 1
                                TotalIncShow += CDbl(Payment)
                                TotalTaxShow += CDbl(Tax)
                            End If
                        End If
                        If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                            TmpNetSum = Payment
                        End If
                        Tmpcode = CStr(drWrite("PersonCode"))
                    End If

                Next
            End If
            XtraProgressBar1.Visible = False
            ' Closing flushes the buffered lines to disk. The message and the totals follow only
            ' after the loop finishes without an exception.
            sw.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
            ' The three totals are not reset in this method, so they show whatever they held
            ' before the call plus this run's written lines.
            txtCnt.Text = TotalEmpShow
            txtTax.Text = Format(TotalTaxShow, "#0.00")
            txtTotalWage.Text = Format(TotalIncShow, "#0.00")
        Catch ex As Exception
            ' Closes the partly written file so its handle is released. The message shows the text
            ' of the VB Err object, which the runtime sets from the caught exception.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Last record line built; it is set to empty when an income code 3 row with a "0.00" payment
    ''' is dropped.
    ''' </summary>
    Dim myText As String
    ''' <summary>
    ''' Address parts written only in the tax1a layout that splits the address into three fields.
    ''' </summary>
    Dim Addr3, Addr4, Addr5 As String
    ''' <summary>
    ''' View over PersonCode_D, created in WritetoText and filtered there to one IdentityID per loop
    ''' row.
    ''' </summary>
    Dim dvPersonCode_D As DataView
    ''' <summary>
    ''' PrepareDetailData for a PersonCode row summed by IdentityID. That row holds only the sums,
    ''' section, names and TaxID; nationality, address and TaxMode come from dvPersonCode_D(0), the
    ''' highest PersonID with this IdentityID (PersonCode_D is filled ordered by PersonID Desc).
    ''' </summary>
    Private Sub PrepareDetailData_NewALL()
        ' Keeps the summed loop row so it can be restored after the call.
        Dim drSum As DataRow = drWrite
        ' NewRow takes PersonCode_D's schema, but the row is never added to the table, so the copy
        ' below leaves the data set unchanged.
        drWrite = dvPersonCode_D.Table.NewRow()
        ' If no detail row matches the filter, dvPersonCode_D(0) throws and the whole export ends
        ' in WritetoText's Catch.
        drWrite.ItemArray = dvPersonCode_D(0).Row.ItemArray
        ' These columns come from the summed row, so PrepareDetailData sees the group's totals,
        ' section and names; all other columns keep the detail row's values. Each listed name must
        ' exist in both tables.
        For Each TmpCol As String In New String() {"IncTax", "IDAllwSect", "IdentityID", "InitialT", "FnameT", "LnameT", "InitialE", "FnameE", "LnameE", "TaxID"}
            drWrite(TmpCol) = drSum(TmpCol)
        Next
        PrepareDetailData()
        ' Restored so that WritetoText reads IDAllwSect and IdentityID from the summed row after
        ' the call.
        drWrite = drSum
    End Sub
End Class
