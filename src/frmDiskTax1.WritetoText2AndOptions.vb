' Writes one pipe-delimited text record per row of the PersonCode table to a file, then shows the
' totals of records, income and tax written, and handles the form controls that choose the record
' layout. WritetoText2 filters three tax DataViews by each row's PersonID, calls
' PrepareDetailData, and then reads the record fields (IncomeCode, Payment, Tax and others) to
' build the line. The rbDisk choice decides whether SEQ appears in the line. The chkniti and
' chkType handlers fill TextBox1 and txtTaxIDCom from PR_ConfigCompany, and WritetoText2 writes
' those values into each line.
Option Compare Text
Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on chkniti_CheckedChanged can attach to its
    ''' CheckedChanged event.
    ''' </summary>
    Friend WithEvents chkniti As System.Windows.Forms.CheckBox

    Private Sub WritetoText2(ByVal Tmpsql As String)
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            Dim Complete As String
            Dim FileName As String = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            Dim NextEmp As String
            Dim SumNextEmp As String
            ' Passing False overwrites any existing file at that path instead of appending to it.
            objWriter = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If
            TranNo = 0

            Dim dvEmpTax As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvEmpTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            ' PgBar(0) holds the row count and PgBar(1) the rows done so far, so each run restarts
            ' the count at zero.
            PgBar(0) = 0 : PgBar(1) = 0 : PgBar(2) = 0

            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            SumNextEmp = 0 : NextEmp = ""
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percent done, rounded down: row 3 of 12 gives Int(3 / 12 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' The PersonID value is pasted straight into the filter text, so each view keeps
                ' only this person's rows.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""

                ' NextEmp holds the previous row's PersonCode, so it equals EmpCode only when two
                ' rows in a row belong to the same person.
                If NextEmp <> EmpCode Then NextEmp = ""

                TranNo = TranNo + 1

                If dvEmpTax.Count > 0 And drWrite("IDAllwSect") = "4010" Then
                    EmpTax = 0
                    EmpTax = Val(dvEmpTax(0).Row("SumTax") & "")
                Else
                    ' Outside section 4010, tax is taken only for a repeated person whose earlier
                    ' row left SumNextEmp at zero. In every other case EmpTax is 0, so the tax is
                    ' not counted twice.
                    If dvEmpTax.Count > 0 And NextEmp = EmpCode And SumNextEmp = 0 Then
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

                ' EmpTax and EmpTaxCPS are set before this call, and the record fields used below
                ' are read only after it.
                PrepareDetailData()

                '***รวมภาษีเงินเดือนกรณีที่อยู่ในเขต Customs แต่เงินได้ ไม่อยู่ในเขต Customs
                If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                    TmpTaxCom = 0
                    TmpTaxCom = Val(dvEmpTaxCom(0).Row("SumTax")) & ""
                    ' Adds the extra tax to the payment and keeps two decimals: Payment "1000.00"
                    ' plus 250 gives "1250.00".
                    Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                End If
                ' Income code 3 with a zero payment writes no line, and TranNo is moved back so
                ' the skipped row is not counted.
                If IncomeCode = "3" And Payment = "0.00" Then
                    TranNo = TranNo - 1
                    Complete = ""
                Else
                    If rbDisk.Checked = True Then
                        ' The disk layout has no SEQ field, so every field after TextBox1 sits one
                        ' position earlier than in the other layout.
                        Complete = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" _
                                    & CardID & "|" & TaxID & "|" & NT & "|" _
                                    & FName & "|" & LName & "|" _
                                    & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" _
                                    & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" _
                                    & PayDate & "|" & TaxRate & "|" _
                                    & Payment & "|" & Tax & "|" & TaxCond & ""
                    Else
                        Complete = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" _
                                    & CardID & "|" & TaxID & "|" & NT & "|" _
                                    & FName & "|" & LName & "|" _
                                    & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" _
                                    & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" _
                                    & PayDate & "|" & TaxRate & "|" _
                                    & Payment & "|" & Tax & "|" & TaxCond & ""
                    End If
                    ' When chkNoZero is ticked, zero-payment rows are left out of the file and the
                    ' totals, and TranNo is moved back.
                    If chkNoZero.Checked = True Then
                        If Payment = 0 Then
                            TranNo = TranNo - 1
                        Else
                            objWriter.WriteLine(Complete)
                            TotalEmpShow = TotalEmpShow + 1
                            TotalIncShow = TotalIncShow + CDbl(Payment)
                            TotalTaxShow = TotalTaxShow + CDbl(Tax)
                        End If
                    Else
                        objWriter.WriteLine(Complete)
                        TotalEmpShow = TotalEmpShow + 1
                        TotalIncShow = TotalIncShow + CDbl(Payment)
                        TotalTaxShow = TotalTaxShow + CDbl(Tax)
                    End If
                End If
                ' Rows in section 4012 leave SumNextEmp unchanged, so the next row of the same
                ' person still sees the payment from before them.
                If drWrite("IDAllwSect") <> "4012" Then
                    SumNextEmp = Payment
                End If

                NextEmp = drWrite("PersonCode")
            Next
            XtraProgressBar1.Visible = False

            ' The writer is closed before the message box, so the file is complete on disk once
            ' the message appears.
            objWriter.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
            txtCnt.Text = TotalEmpShow
            txtTax.Text = TotalTaxShow
            txtTotalWage.Text = TotalIncShow
        Catch ex As Exception
            ' On any error the file is closed, keeping what was written so far, and the error text
            ' is shown.
            If objWriter IsNot Nothing Then objWriter.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub chkniti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkniti.CheckedChanged
        If chkniti.Checked = True Then
            Try
                ' The Try discards any error from clearing the Entity table, for example when it
                ' has not been loaded yet.
                ds.Tables("Entity").Clear()
            Catch ex As Exception
            End Try


            sqlStr = " Select ID_Company , EntityID   FROM   PR_ConfigCompany   where  ID_Company = " & CompanyID

            da.GetDataset(ds, sqlStr, "Entity")

            ' Reads the first row only, so the query must return a row for the company. A null
            ' EntityID falls back to thirteen zeros.
            If Not IsDBNull(ds.Tables("Entity").Rows(0)("EntityID")) Then
                TextBox1.Text = ds.Tables("Entity").Rows(0)("EntityID")
            Else
                TextBox1.Text = "0000000000000"
            End If
        Else
            TextBox1.Text = "0000000000000"
        End If
    End Sub

    Private Sub rbDisk_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbDisk.CheckedChanged
        chkType()
    End Sub
    Private Sub chkType()
        ' With the disk layout, txtTaxIDCom gets CompanyTaxID. Otherwise it gets the company's
        ' EntityID, and TextBox1 is reset to zeros.
        If rbDisk.Checked = True Then
            chkniti.Visible = True
            txtTaxIDCom.Text = CompanyTaxID
        Else
            chkniti.Visible = False
            TextBox1.Text = "0000000000000"

            Try
                ds.Tables("Entity").Clear()
            Catch ex As Exception
            End Try
            'To get TaxIDCom 13 DIGIT
            sqlStr = " Select ID_Company , EntityID   FROM   PR_ConfigCompany   where  ID_Company = " & CompanyID

            da.GetDataset(ds, sqlStr, "Entity")

            If Not IsDBNull(ds.Tables("Entity").Rows(0)("EntityID")) Then
                txtTaxIDCom.Text = ds.Tables("Entity").Rows(0)("EntityID")
            Else
                ' This branch runs only when EntityID is null. Null joined with "" gives an empty
                ' string, whose Val is 0, so the prompt to enter the 13-digit company registration
                ' number is shown.
                If Val(ds.Tables("Entity").Rows(0)("EntityID") & "") = 0 Then
                    MsgBox("กรุณาใส่เลขทะเบียนนิติบุคคล13หลักที่หน้าตั้งค่าบริษัท")
                Else

                End If
            End If
        End If
    End Sub

    Private Sub SaveLog(ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String)
        ' Single quotes are doubled in each value so that they stay inside the SQL string
        ' literals. PersonCode is always written as '-'.
        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP) values ('-' , '" _
                & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , '" _
                & Replace(UserName, "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  )  "
        cmdExecute(sqlStr)
    End Sub
    Private Sub btnTELRELOR_Click(sender As System.Object, e As System.EventArgs) Handles btnTELRELOR.Click
        ' Both branches open the same form. Only the mode passed through ChkFormTELRELOR differs.
        If ChkForm = "tax1a" Then
            Dim frm As New frmDiskTax1_TELRELOR()
            ' The mode is stored before Show, so it is already set when the new form opens.
            ChkFormTELRELOR = "tax1a"
            frm.MdiParent = FMain
            frm.Show()
        Else
            Dim frm As New frmDiskTax1_TELRELOR()
            ChkFormTELRELOR = "tax1"
            frm.MdiParent = FMain
            frm.Show()
        End If
    End Sub

    Private Sub Label14_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Label14.DoubleClick
        ' The chkSumTaxEmp option is revealed only by a double-click, and only in tax1a mode with
        ' rbNet selected.
        If ChkForm = "tax1a" And rbNet.Checked = True Then
            chkSumTaxEmp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' chkType copies this value into txtTaxIDCom when the disk layout is selected.
    ''' </summary>
    Dim CompanyTaxID As String
End Class
