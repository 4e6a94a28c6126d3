' Builds a bank payment file for one pay period from the form's selections. btnOK_Click checks
' month, period and year, loads the record types of the chosen format, and writes one text file by
' walking them in order. For each record type it loads that type's field layout (GetFormatBank)
' and data rows (GetRecordBank), bumps the form-level counters SEQ, SEQB and SEQD, calls GetLine,
' and writes the text then held in Line. The encoding, path and line-splitting rules depend on the
' bank code in Column1, the format in Column4 of mccBankName's selected row, and several check
' boxes. Afterwards it shows totals, may run an external program on the file, and writes log and
' period-close rows for some customer codes. GetWhGroup builds the shared filter fragment used
' while reading, and getTMP_PayrollPelteno loads report status rows after the file is made.
Option Compare Text

Imports System.Globalization
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel

Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the OK button in three stages: checks the inputs, writes the file through one of
    ''' several branches chosen by bank code, format and check boxes, then runs the shared
    ''' after-steps. Every early exit leaves txtCnt and txtAmount blank, because both are cleared
    ''' before any check. Records are written with Write and line breaks come before the next
    ''' record, so lineStarted tells each detail line whether the current physical line already
    ''' holds text.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer
        Dim TabSelect As Boolean = False
        ' Stays empty until a header or batch line has been written in this run, then holds "A".
        ' Detail lines test it to decide whether to end the current line first.
        Dim lineStarted As String = ""

        ' Line is a form field that GetLine fills. Clearing it here keeps text left from an
        ' earlier click out of the first record.
        Line = ""
        txtCnt.Text = ""
        txtAmount.Text = ""
        ' The month is checked first, so when month and period are both missing the month message
        ' is the one shown.
        If cmbMonth.Text = "" Then
            ' The message is built from Tmsg fields and names the missing item. Exit Sub stops
            ' before any data is read or any file is opened.
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Option Compare Text makes every = on strings in this file case-insensitive, so
        ' "Symemex" also matches "symemex". These customers pick periods by ticking rows in
        ' GridEX3 instead of cmbPeriod.
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" _
        Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            ' From the first row, reads column 0 of each row in turn. The scan stops at the first
            ' ticked row, and at least one must be ticked.
            GridEX3.MoveFirst()
            For i = 0 To GridEX3.RowCount - 1
                If GridEX3.GetValue(0) = True Then
                    TabSelect = True
                    Exit For
                End If
                GridEX3.MoveNext()
            Next
            ' No ticked row gives the same missing-period message that an empty cmbPeriod gives
            ' for the other customers.
            If Not TabSelect Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else
            ' All other customers choose a single period in cmbPeriod, and empty text stops the
            ' run here.
            If cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' The year is required for every customer. It is checked after the period, so its message
        ' comes last.
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' SelectedIndex is zero-based: the first month gives "01" and the twelfth "12". Trim turns
        ' the integer into text and PadLeft adds the leading zero. If text was typed with no
        ' selection, SelectedIndex is -1 and TM becomes "00".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' Customers that tick periods in GridEX3 get an empty TP, because their periods come from
        ' the grid. Everyone else gets the cmbPeriod text padded to two digits, so "3" becomes
        ' "03".
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" _
           Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            TP = ""
        Else
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        End If
        TY = Trim(cmbYear.Text)

        ' ChkEmpType runs before EmpTypeID is read a few lines below. TmpEmpType is reset so that
        ' no clause from an earlier click survives.
        ChkEmpType()
        TmpEmpType = ""
        '--กรอง สถานะ รูปแบงการจ้าง
        If ChkCust = "quaranex" Then
            ' One customer code also reads a second month, period and year (TM2, TP2, TY2), padded
            ' the same way as the first set.
            TM2 = Trim(cmbMonth2.SelectedIndex + 1).PadLeft(2, "0")
            TP2 = Trim(cmbPeriod2.Text).PadLeft(2, "0")
            TY2 = Trim(cmbYear2.Text)
        End If
        ' A list such as "1,3" in EmpTypeID makes TmpEmpType " and PNT_Person.EmpTypeID IN(1,3)",
        ' a clause ready to append to a query. An empty list adds no filter at all.
        If Not (EmpTypeID = "") Then
            TmpEmpType = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
        End If
        ' This call runs under the same customer-and-chkobvetia condition that later picks the
        ' split-row loops of the detail case. Those loops filter dsPercent's Percent_Acc table by
        ' PersonID.
        If ChkCust = "elvivik" And chkobvetia.Checked Then
            Call getPRM_Percent_Acc()
        End If
        ' ModulClass.WhGroup is rebuilt from the group and person-code options before any record
        ' data is read.
        GetWhGroup() 'ดึงสิทธิ์ User Share Data
        ' For two customer codes the run ends here with no message when PeriodStr is empty, before
        ' any file is opened.
        If PeriodStr = "" And (ChkCust = "ixvibex" Or ChkCust = "fenbenix") Then
            Exit Sub
        End If
        ' The counters restart at zero on every click. SEQ runs across the whole file, SEQB
        ' follows batch headers and SEQD detail rows. Each is changed before the GetLine call that
        ' follows it.
        SEQ = 0 : SEQB = 0 : SEQD = 0           'นับจำนวนคนในไฟล์
        ' CompanyCode and BranchCode are copied trimmed. The ADV-split formats below set
        ' CompanyCode again only after checking that txtComCode is not empty.
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        ' All three data sets are emptied so that the Merge calls in GetPosRecord and
        ' GetFormatBank append to empty tables. Without this, a second click could list each
        ' record type twice and write it twice.
        dsRecordBank.Clear()
        dsFormatBank.Clear()
        dsPosRecord.Clear()

        ' The two Column4 formats whose detail lines are split at "ADV" need four more text boxes.
        ' Each is checked in turn and stored trimmed. Appending "" to GetValue turns a Nothing
        ' cell into an empty string, so the comparison never sees Nothing.
        If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
            If txtHexagon.Text = "" Then
                MsgBox("กรุณาใส่รหัสบริษัท")
                Exit Sub
            Else
                Hexagon = Trim(txtHexagon.Text)
            End If
            If txtHSBCnet.Text = "" Then
                MsgBox("กรุณาใส่ข้อมูล")
                Exit Sub
            Else
                Hsbcnet = Trim(txtHSBCnet.Text)
            End If
            If txtAuthorization.Text = "" Then
                MsgBox("กรุณาใส่ข้อมูล")
                Exit Sub
            Else
                Authorization = Trim(txtAuthorization.Text)
            End If

            If txtComCode.Text = "" Then
                MsgBox("กรุณาใส่ข้อมูลรหัสบริษัท")
                Exit Sub
            Else
                CompanyCode = Trim(txtComCode.Text)
            End If
        End If

        ' Bank "004" with the Column4 format tested here needs txtBranchCode to be exactly 12
        ' characters. For example, an 11-character value stops the run with a message.
        If (mccBankName.DropDownList.GetValue("Column1") = "004") And (mccBankName.DropDownList.GetValue("Column4") = "Promptpay") Then
            If txtBranchCode.Text.Length <> 12 Or txtBranchCode.Text = "" Then
                MsgBox("กรุณาใส่ Cust ID 12 หลัก")
                Exit Sub
            End If
        End If

        ' For two customer codes with chkobvetia ticked, IncomeAuto is rebuilt as a quoted,
        ' comma-separated list of the IncomeAuto values from PR_ConfigIncome rows with IncomeCode
        ' 'Oth'. Rows "A1" and "B2" give 'A1','B2', ready for an SQL IN list. When no such row
        ' exists, the user is asked to set up the code and the run stops with TotalAmount at 0.
        If (ChkCust = "obvetia" And chkobvetia.Checked) Or (ChkCust = "galvevex" And chkobvetia.Checked) Then
            Dim ix As Integer = 0
            IncomeAuto = ""

            ' The Incomeauto table does not exist before the first GetDataset call, so Tables
            ' returns Nothing and Clear throws. The empty Catch lets the first run go on.
            Try : dsIncomeauto.Tables("Incomeauto").Clear() : Catch ex As Exception : End Try
            sqlStr = " select * FROM  PR_ConfigIncome  where  PR_ConfigIncome.ID_Company = " & CompanyID & " and PR_ConfigIncome.IncomeCode = 'Oth'  "

            daIncomeauto.GetDataset(dsIncomeauto, sqlStr, "Incomeauto")
            If dsIncomeauto.Tables("Incomeauto").Rows.Count <> 0 Then
                ix = 0
                ' ix marks the first row, which gets no leading comma.
                For Each drI In dsIncomeauto.Tables("Incomeauto").Rows
                    If ix <> 0 Then
                        IncomeAuto &= ",'" & drI("IncomeAuto") & "'"
                    Else
                        IncomeAuto &= "'" & drI("IncomeAuto") & "'"
                    End If
                    ix += 1
                Next
            Else
                MsgBox("กรุณาตั้งค่ารหัสรายการได้ เงินจูงใจ 2 ให้เป็น Inc2")
                TotalAmount = 0
                Exit Sub
            End If
        End If

        ' GetRecordBank is called once here only to learn whether any data exists. Its rows are
        ' cleared again before the file loop, which reloads them for each record type.
        Call GetRecordBank()
        If (mccBankName.DropDownList.GetValue("Column1") = "002") And (mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
            ' For one customer code on bank "002" with this format, the run ends silently unless
            ' chkStringfuji holds exactly the Thai text in the comparison. That field is read
            ' right after GetRecordBank.
            If ChkCust = "dorvovel" And chkStringfuji <> "เลขที่บัญชีไม่ตรงกัน" Then Exit Sub
        End If
        ' With no rows there is nothing to pay, and the run stops before any output file is
        ' created or overwritten.
        If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
            MsgBox("ไม่มีข้อมูล")
            Exit Sub
        End If

        ' Bank "070" with this Column4 format is produced by spreadsheet export instead of the
        ' text loop. This branch ends with Exit Sub, so checkBank, the period-close insert and
        ' SaveLogFile further down are never reached for it.
        If mccBankName.DropDownList.GetValue("Column1") = "070" And mccBankName.DropDownList.GetValue("Column4") = "Batch Tranfersfer" Then
            Dim CheckX As Boolean = False
            Try
                ' CheckX is always False at this point, so ExportExcel_ICBC is always tried.
                ' ExportExcel_ICBC_New runs only when that first call throws.
                If CheckX = False Then Call ExportExcel_ICBC()
            Catch ex As Exception
                CheckX = True
            End Try
            If CheckX = True Then Call ExportExcel_ICBC_New()

            ' When a report configuration is chosen in MccConfigReport, GetsumSelect runs;
            ' otherwise GetSum runs. TotalEmp and TotalAmount are read right after.
            If Trim(MccConfigReport.Text) <> "" Then
                GetsumSelect()
            Else
                GetSum()
            End If
            txtCnt.Text = TotalEmp

            ' Amounts below 1000 keep at least three integer digits, so 50 gives "050.00". From
            ' 1000 up a group separator is added, so 1234.5 gives "1,234.50". A third decimal
            ' appears only when the value has one. The length test routes short values to the same
            ' pattern as values below 1000.
            If TotalAmount.ToString.Length > 3 Then
                If TotalAmount < 1000 Then
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                Else
                    txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                End If
            Else
                txtAmount.Text = Format(TotalAmount, "#000.00#")
            End If
            ' The success message and the enabled Button8 come only after the export and the
            ' totals have both finished.
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Button8.Enabled = True
            Exit Sub
        Else

            ' The rows loaded by the existence check are dropped, and GetPosRecord then loads the
            ' record types of the format in BankID.
            dsRecordBank.Clear()
            Call GetPosRecord()
            ' Two customer codes use their own sum routine when a report configuration is chosen.
            ' The totals are computed before any file is written and shown after it is closed.
            If Trim(MccConfigReport.Text) <> "" Then
                If ChkCust = "elnevio" Or ChkCust = "telleFen" Then
                    GetsumSelectelnevio()
                Else
                    GetsumSelect()
                End If
            Else
                GetSum()
            End If
            ' For bank "067" the file name is built from the send date. Under th-TH the default
            ' calendar is the Thai Buddhist one, so the culture is switched to en-US while ddMMyy
            ' is formatted, then restored. The name is BSDCR, the company code, an underscore, the
            ' ddMMyy date, then "_1.txt".
            If mccBankName.DropDownList.GetValue("Column1") & "" = "067" Then
                Dim cultureName = CultureInfo.CurrentCulture.Name
                If cultureName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US") 'วันที่ 
                Me.txtFileName.Text = "BSDCR" & txtComCode.Text & "_" & Format(cldSent.Value, "ddMMyy") & "_" & "1.txt"
                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(cultureName) 'วันที่
            End If
            ' This branch serves one customer code on bank "002" with this Column4 format. The
            ' file is UTF-8 with a byte-order mark and is handed to a batch program afterwards.
            ' Here SEQB and SEQD are never reset per batch or detail group, and chkStringfuji is
            ' checked after each GetRecordBank.
            If ChkCust = "dorvovel" And (mccBankName.DropDownList.GetValue("Column1") = "002") And (mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
                Dim objWriter_A As New System.IO.StreamWriter(Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text), False, New System.Text.UTF8Encoding(True))

                Dim F2 As String
                Dim m2 As Integer
                ' There is one pass for each record type in dsPosRecord. i only counts the passes;
                ' the current type comes from daPosRecord's position, which DS_MoveNext advances
                ' at the end of each pass.
                For i = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count

                    ' F2 is the PosRecord code: A, B, D or T. A code that matches none of the Case
                    ' labels still loads layout and data but writes nothing.
                    F2 = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                    ' Layout and data are reloaded for each record type, so the following GetLine
                    ' calls see only the fields and rows of this type.
                    GetFormatBank(F2)
                    Call GetRecordBank()
                    ' The run stops when chkStringfuji holds any text other than the mismatch
                    ' message, and the file is closed as written so far. VB compares a string with
                    ' Nothing as equal to "", so both Nothing and an empty value let the loop
                    ' continue.
                    If Not (chkStringfuji = "เลขที่บัญชีไม่ตรงกัน") And Not (chkStringfuji = Nothing) Then
                        objWriter_A.Close()
                        Exit Sub
                    End If
                    ' If any record type finds no rows, the file is closed holding only the lines
                    ' written for earlier types, and the totals are not shown.
                    If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                        MsgBox("ไม่มีข้อมูล")
                        objWriter_A.Close()
                        Exit Sub
                    End If
                    Select Case F2
                        Case "A"

                            ' After the header, SEQ is 0 for banks "067" and "073" and 1 for all
                            ' others. So, without a batch header, the first detail row sees SEQ 1
                            ' or 2 respectively.
                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "067") Or (mccBankName.DropDownList.GetValue("Column1") & "" = "073") Then
                                SEQ = 0
                            Else
                                SEQ += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_A.Write(Line)
                            ' A header whose whole text is "F2" is followed by three line breaks.
                            ' The first ends that line and the next two leave blank lines. Because
                            ' lineStarted is then set, the first detail line adds one more break.
                            If Line = "F2" Then
                                Line = ""
                                For m2 = 1 To 3
                                    objWriter_A.WriteLine(Line)
                                Next
                            End If
                            Line = ""
                            lineStarted = "A"
                        ' In this branch SEQB counts batch headers across the whole file, and SEQ
                        ' keeps counting through them.
                        Case "B"
                            SEQ += 1
                            SEQB += 1
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            ' The batch header starts a new physical line and sets lineStarted, so the
                            ' first detail line is also preceded by a break.
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                            lineStarted = "A"
                        Case "D"
                            ' When Column4 is "1" and Column3 matches the code tested here, a
                            ' fixed CSV title row is written and SEQ is set to 1, so the first
                            ' data row sees SEQ 2.
                            If ((mccBankName.DropDownList.GetValue("Column4") & "" = "1") And (mccBankName.DropDownList.GetValue("Column3") & "" = "BTMU")) Then
                                objWriter_A.WriteLine("BENE NAME,A/C NO.,BANK CODE,BRANCH CODE,LESS CHARGE,SERVICE TYPE,GROSS AMOUNT,ADVISED METHOD,FAX NO.,MESSAGE TO BENE.")
                                SEQ = 1
                            End If

                            ' For each data row, SEQ and SEQD rise and TmpAmount is zeroed before
                            ' GetLine. A row is written only when GetLine leaves a positive
                            ' TmpAmount.
                            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                                SEQ += 1
                                SEQD += 1
                                TmpAmount = 0
                                Call GetLine()

                                If TmpAmount > 0 Then
                                    ' Records are written with Write, and the line break is
                                    ' emitted before the next record rather than after it. lineStarted =
                                    ' "A" means text is already on the current line, so this
                                    ' WriteLine ends that line first. While lineStarted is still empty, as
                                    ' set at the top of the method, nothing is written before the
                                    ' first detail line.
                                    If lineStarted = "A" Then objWriter_A.WriteLine("")
                                    ' Each line of the two ADV formats is cut before the first
                                    ' "ADV". For example, "H1 9 ADV 7" is written as "H1 9 ", a
                                    ' line break, then "ADV 7".
                                    If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                        If Line.IndexOf("ADV") > -1 Then
                                            objWriter_A.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                            objWriter_A.WriteLine("")
                                            objWriter_A.Write(Line.Substring(Line.IndexOf("ADV")))
                                        End If
                                    Else

                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                            ' BCM layouts split the generated line at the first
                                            ' "00400000001", and Business Anywhere layouts at the
                                            ' first "30100". As with the iFile split, a line
                                            ' lacking the marker is not written, and lineStarted is left
                                            ' unchanged.
                                            If Line.IndexOf("00400000001") > -1 Then
                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                objWriter_A.WriteLine("")
                                                objWriter_A.Write(Line.Substring(Line.IndexOf("00400000001")))
                                            End If
                                        ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                            If Line.IndexOf("30100") > -1 Then
                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                objWriter_A.WriteLine("")
                                                objWriter_A.Write(Line.Substring(Line.IndexOf("30100")))
                                            End If
                                        Else
                                            ' Bank "045" with Column4 "Payroll" gets a suffix on
                                            ' each detail line: ";PAYR" when RBNext is ticked,
                                            ' otherwise ";PAYR_UGRM".
                                            If (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column2") = "Payroll") Then
                                                If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                            End If
                                            objWriter_A.Write(Line)
                                            lineStarted = "A"
                                        End If

                                    End If
                                Else
                                    ' A row with no amount gives its sequence number back, so the
                                    ' written rows are numbered without gaps. With amounts 100, 0
                                    ' and 50 after a header at SEQ 1, the written rows get 2 and
                                    ' 3. SEQD is not lowered, so it counts every row read.
                                    SEQ = SEQ - 1
                                End If
                                Line = ""

                                ' This advances daRecordBank's position once per row, in step with
                                ' the For Each.
                                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                            Next
                            ' Layout and rows are cleared once the detail group is written, so the
                            ' next record type starts from empty tables.
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                        ' The trailer raises SEQ once more before GetLine. With a header at 1 and
                        ' two written detail rows at 2 and 3, the trailer sees 4. It always starts
                        ' on a new line.
                        Case "T"
                            SEQ += 1
                            GetLine()
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                    End Select


                    daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
                Next

                ' The file ends with a line break except for the three Column4 formats tested
                ' here, one of them only on bank "004". Those files end right after the last
                ' record's text.
                If (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Then
                Else
                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "004") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Encript")) Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then

                    Else
                        objWriter_A.WriteLine("")
                    End If

                End If
                ' Closing flushes and releases the file; it must be complete before the batch
                ' program below reads it.
                objWriter_A.Close()

                ' The totals shown are those computed before writing, not a count of the lines
                ' written.
                txtCnt.Text = TotalEmp

                If TotalAmount.ToString.Length > 3 Then
                    If TotalAmount < 1000 Then
                        txtAmount.Text = Format(TotalAmount, "#000.00#")
                    Else
                        txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                    End If
                Else
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                End If

                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button8.Enabled = True

                If ChkCust = "dorvovel" And (mccBankName.DropDownList.GetValue("Column1") = "002") And (mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
                    Try
                        Dim objProcess As Object
                        ' The batch file is started and awaited before the generated file is
                        ' deleted. If the start or the wait fails, the outer Catch skips the
                        ' delete, so the file stays in txtDrive. The failure is reported to the
                        ' user.
                        objProcess = System.Diagnostics.Process.Start("C:\UTF\BBL.BAT") 'แยกภาคไฟล์ Batch
                        objProcess.WaitForExit()
                        Try
                            ' The inner Try ignores a failed delete, so a locked file simply stays
                            ' in place with no message.
                            System.IO.File.Delete(Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text)) ' ลบไฟล์ input
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If

            ElseIf ((mccBankName.DropDownList.GetValue("Column1") = "002") And (mccBankName.DropDownList.GetValue("Column4") = "SMART") And CheckBox3.Checked = True) Then
                ' Bank "002" with this Column4 format and CheckBox3 ticked writes the same UTF-8
                ' file with a byte-order mark. Compared with the branch above, it has no
                ' chkStringfuji check and no batch program, and it resets the batch and detail
                ' counters per group.
                Dim objWriter_A As New System.IO.StreamWriter(Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text), False, New System.Text.UTF8Encoding(True))

                Dim F2 As String
                Dim m2 As Integer
                ' This uses the same pass per record type as above, reading F2 from daPosRecord's
                ' position.
                For i = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count


                    F2 = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                    GetFormatBank(F2)
                    Call GetRecordBank()
                    ' As in every branch, a record type with no rows stops the run and leaves in
                    ' the file what was written so far.
                    If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                        MsgBox("ไม่มีข้อมูล")
                        objWriter_A.Close()
                        Exit Sub
                    End If
                    Select Case F2
                        Case "A"

                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "067") Or (mccBankName.DropDownList.GetValue("Column1") & "" = "073") Then
                                SEQ = 0
                            Else
                                SEQ += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_A.Write(Line)
                            If Line = "F2" Then
                                Line = ""
                                For m2 = 1 To 3
                                    objWriter_A.WriteLine(Line)
                                Next
                            End If
                            Line = ""
                            lineStarted = "A"
                        Case "B"
                            ' SEQB is reset for each batch header. For bank "014" with the four
                            ' formats tested, SEQ restarts at 1 and SEQB becomes 1. So every batch
                            ' header sees SEQ 1 and SEQB 1, and the detail rows after it count
                            ' from 2.
                            SEQ += 1 : SEQB = 0
                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "014") And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                SEQ = 1 : SEQB += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                            lineStarted = "A"
                        Case "D"
                            ' SEQD restarts for each detail group, so it counts the rows read
                            ' since that group began.
                            SEQD = 0
                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "1") And (mccBankName.DropDownList.GetValue("Column3") & "" = "BTMU") Then
                                objWriter_A.WriteLine("BENE NAME,A/C NO.,BANK CODE,BRANCH CODE,LESS CHARGE,SERVICE TYPE,GROSS AMOUNT,ADVISED METHOD,FAX NO.,MESSAGE TO BENE.")
                                SEQ = 1
                            End If

                            ' The detail loop matches the first branch, without the bank "045"
                            ' suffix step.
                            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                                SEQ += 1
                                SEQD += 1
                                TmpAmount = 0
                                Call GetLine()
                                If TmpAmount > 0 Then

                                    If lineStarted = "A" Then objWriter_A.WriteLine("")
                                    If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                        If Line.IndexOf("ADV") > -1 Then
                                            objWriter_A.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                            objWriter_A.WriteLine("")
                                            objWriter_A.Write(Line.Substring(Line.IndexOf("ADV")))
                                        End If
                                    Else

                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                            If Line.IndexOf("00400000001") > -1 Then
                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                objWriter_A.WriteLine("")
                                                objWriter_A.Write(Line.Substring(Line.IndexOf("00400000001")))
                                            End If
                                        ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                            If Line.IndexOf("30100") > -1 Then
                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                objWriter_A.WriteLine("")
                                                objWriter_A.Write(Line.Substring(Line.IndexOf("30100")))
                                            End If
                                        Else
                                            objWriter_A.Write(Line)
                                            lineStarted = "A"
                                        End If

                                    End If
                                Else
                                    ' A row with no amount lowers SEQ again, so numbering stays
                                    ' contiguous across the written lines only.
                                    SEQ = SEQ - 1
                                End If
                                Line = ""

                                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")

                            Next
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()

                        Case "T"
                            SEQ += 1
                            GetLine()
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                    End Select


                    daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
                Next

                ' This applies the same rule for the final line break as the first branch.
                If (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Then
                Else
                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "004") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Encript")) Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then

                    Else
                        objWriter_A.WriteLine("")
                    End If

                End If
                ' The file is closed before the totals and the message are shown.
                objWriter_A.Close()

                txtCnt.Text = TotalEmp

                If TotalAmount.ToString.Length > 3 Then
                    If TotalAmount < 1000 Then
                        txtAmount.Text = Format(TotalAmount, "#000.00#")
                    Else
                        txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                    End If
                Else
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                End If

                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button8.Enabled = True
            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "014") And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") And chkMedia.Checked = True Then
                ' Bank "014" with the two formats split at "00400000001" and chkMedia ticked takes
                ' this branch. The file is first written to TIS-620.txt in the application folder,
                ' then encoded by Sha.exe, and both files are copied to txtDrive.
                Dim FileName As String
                FileName = Application.StartupPath & "\TIS-620.txt"

                ' Encoding.Default is the system's ANSI code page, so the bytes depend on the
                ' machine's regional settings.
                Dim objWriter_A As New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
                ' FileName_D holds the path being written and is set before getTaxniti runs.
                FileName_D = FileName

                ' Right after getTaxniti the thread culture becomes en-US, and this method does
                ' not switch it back. GetLine, the amount text below and later formatting on this
                ' thread therefore use en-US.
                Call getTaxniti()
                'วันที่ 
                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                Dim F2 As String
                Dim m2 As Integer
                ' This runs the same record-type loop as the branches above, writing to the
                ' temporary file.
                For i = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count

                    F2 = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                    GetFormatBank(F2)
                    Call GetRecordBank()
                    ' An early stop here leaves a partial TIS-620.txt in the application folder,
                    ' and nothing is copied to txtDrive.
                    If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                        MsgBox("ไม่มีข้อมูล")
                        objWriter_A.Close()
                        Exit Sub
                    End If
                    Select Case F2
                        Case "A"

                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "067") Or (mccBankName.DropDownList.GetValue("Column1") & "" = "073") Then
                                SEQ = 0
                            Else
                                SEQ += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_A.Write(Line)
                            If Line = "F2" Then
                                Line = ""
                                For m2 = 1 To 3
                                    objWriter_A.WriteLine(Line)
                                Next
                            End If
                            Line = ""
                            lineStarted = "A"
                        Case "B"
                            ' Batch counters follow the rule of the second branch: for bank "014"
                            ' and these formats each batch header sees SEQ 1 and SEQB 1.
                            SEQ += 1 : SEQB = 0
                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "014") And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                SEQ = 1 : SEQB += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                            lineStarted = "A"
                        Case "D"
                            ' SEQD restarts for each detail group.
                            SEQD = 0
                            If ((mccBankName.DropDownList.GetValue("Column4") & "" = "1") And (mccBankName.DropDownList.GetValue("Column3") & "" = "BTMU")) Then
                                objWriter_A.WriteLine("BENE NAME,A/C NO.,BANK CODE,BRANCH CODE,LESS CHARGE,SERVICE TYPE,GROSS AMOUNT,ADVISED METHOD,FAX NO.,MESSAGE TO BENE.")
                                SEQ = 1
                            End If
                            ' drs holds the current person's split-account rows when the split
                            ' mode is on.
                            Dim drs As DataRow()
                            ' For one customer code with chkobvetia ticked, a person may be paid
                            ' into more than one account. Each used Percent_Acc row for that
                            ' PersonID gives one line through GetLine_Payacc.
                            If ChkCust = "elvivik" And chkobvetia.Checked Then
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                                    ' The filter is built from the PersonID value as text, for
                                    ' example "PersonID = 125". A person with no rows takes the
                                    ' ordinary GetLine path below.
                                    drs = dsPercent.Tables("Percent_Acc").Select("PersonID = " & drRecord("PersonID"))

                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    If drs.Length <> 0 Then
                                        ' Only cx 0 and 1 are used, so a person with three split
                                        ' rows gets two lines. The cursor moves at cx = Min(Length
                                        ' - 1, 1): at 0 for one row and at 1 for two or more,
                                        ' giving one DS_MoveNext per person.
                                        For cx = 0 To drs.Length - 1
                                            If cx <= 1 Then
                                                ' GetLine_Payacc gets the split row directly, and
                                                ' TmpAmount is tested after it in the same way as
                                                ' after GetLine.
                                                Call GetLine_Payacc(drs(cx))

                                                If TmpAmount > 0 Then
                                                    If lineStarted = "A" Then objWriter_A.WriteLine("")
                                                    If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                        If Line.IndexOf("ADV") > -1 Then
                                                            objWriter_A.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                            objWriter_A.WriteLine("")
                                                            objWriter_A.Write(Line.Substring(Line.IndexOf("ADV")))
                                                        End If
                                                    Else

                                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                            If Line.IndexOf("00400000001") > -1 Then
                                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                                objWriter_A.WriteLine("")
                                                                objWriter_A.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                            End If
                                                        ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                            If Line.IndexOf("30100") > -1 Then
                                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                                objWriter_A.WriteLine("")
                                                                objWriter_A.Write(Line.Substring(Line.IndexOf("30100")))
                                                            End If
                                                        Else
                                                            ' Bank "020" with this Column4 format pads the line
                                                            ' with a long run of empty comma fields ending in
                                                            ' "ND" when CheckBox4 is ticked, or in "PM" when
                                                            ' only CheckBox3 is. CheckBox4 takes precedence when
                                                            ' both are ticked.
                                                            If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                                If CheckBox4.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                                    objWriter_A.Write(Line)
                                                                    lineStarted = "A"
                                                                ElseIf CheckBox3.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                                    objWriter_A.Write(Line)
                                                                    lineStarted = "A"
                                                                Else
                                                                    objWriter_A.Write(Line)
                                                                    lineStarted = "A"
                                                                End If
                                                            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                                If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                                objWriter_A.Write(Line)
                                                                lineStarted = "A"
                                                            Else
                                                                objWriter_A.Write(Line)
                                                                lineStarted = "A"
                                                            End If

                                                        End If

                                                    End If
                                                Else
                                                    ' SEQ was raised once for the person before the
                                                    ' split rows, and each split line without an amount
                                                    ' takes one off.
                                                    SEQ = SEQ - 1
                                                End If
                                                Line = ""
                                                ' The second split row (cx = 1) adds another SEQD
                                                ' count. The record cursor moves one row after the
                                                ' last split row used for this person.
                                                If cx <> 0 Then
                                                    SEQD = SEQD + 1
                                                End If
                                                If cx = Math.Min(drs.Length - 1, 1) Then
                                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                                End If

                                            End If

                                        Next
                                    Else
                                        ' With no split rows, the person's record is written from
                                        ' GetLine exactly as in the ordinary loop.
                                        Call GetLine()
                                        If TmpAmount > 0 Then
                                            If lineStarted = "A" Then objWriter_A.WriteLine("")
                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                If Line.IndexOf("ADV") > -1 Then
                                                    objWriter_A.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                    objWriter_A.WriteLine("")
                                                    objWriter_A.Write(Line.Substring(Line.IndexOf("ADV")))
                                                End If
                                            Else

                                                If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                    If Line.IndexOf("00400000001") > -1 Then
                                                        objWriter_A.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                        objWriter_A.WriteLine("")
                                                        objWriter_A.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                    If Line.IndexOf("30100") > -1 Then
                                                        objWriter_A.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                        objWriter_A.WriteLine("")
                                                        objWriter_A.Write(Line.Substring(Line.IndexOf("30100")))
                                                    End If
                                                Else
                                                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                        If CheckBox4.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                            objWriter_A.Write(Line)
                                                            lineStarted = "A"
                                                        ElseIf CheckBox3.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                            objWriter_A.Write(Line)
                                                            lineStarted = "A"
                                                        Else
                                                            objWriter_A.Write(Line)
                                                            lineStarted = "A"
                                                        End If
                                                    ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                        If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                        objWriter_A.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_A.Write(Line)
                                                        lineStarted = "A"
                                                    End If

                                                End If
                                            End If
                                        Else
                                            SEQ = SEQ - 1
                                        End If
                                        Line = ""
                                        ' The cursor moves once for a person with no split rows,
                                        ' matching the single move in the split path.
                                        daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                    End If
                                Next
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            Else
                                ' Without the split mode, each detail row goes through GetLine
                                ' alone, with the same splitting and suffix rules.
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    Call GetLine()
                                    If TmpAmount > 0 Then
                                        If lineStarted = "A" Then objWriter_A.WriteLine("")
                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                            If Line.IndexOf("ADV") > -1 Then
                                                objWriter_A.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                objWriter_A.WriteLine("")
                                                objWriter_A.Write(Line.Substring(Line.IndexOf("ADV")))
                                            End If
                                        Else

                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                If Line.IndexOf("00400000001") > -1 Then
                                                    objWriter_A.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                    objWriter_A.WriteLine("")
                                                    objWriter_A.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                End If
                                            ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                If Line.IndexOf("30100") > -1 Then
                                                    objWriter_A.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                    objWriter_A.WriteLine("")
                                                    objWriter_A.Write(Line.Substring(Line.IndexOf("30100")))
                                                End If
                                            Else
                                                If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                    If CheckBox4.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                        objWriter_A.Write(Line)
                                                        lineStarted = "A"
                                                    ElseIf CheckBox3.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                        objWriter_A.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_A.Write(Line)
                                                        lineStarted = "A"
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                    If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                    objWriter_A.Write(Line)
                                                    lineStarted = "A"
                                                Else
                                                    objWriter_A.Write(Line)
                                                    lineStarted = "A"
                                                End If

                                            End If
                                        End If
                                    Else
                                        SEQ = SEQ - 1
                                    End If
                                    Line = ""
                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                Next
                                ' The layout and row tables are emptied before the trailer or the
                                ' next record type loads.
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            End If


                        ' The trailer raises SEQ, calls GetLine and starts on its own line, as in
                        ' the other branches.
                        Case "T"
                            SEQ += 1
                            GetLine()
                            objWriter_A.WriteLine("")
                            objWriter_A.Write(Line)
                            Line = ""
                    End Select


                    daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
                Next

                ' This applies the same final line-break rule before the temporary file is closed.
                If (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Then
                Else
                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "004") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Encript")) Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then

                    Else
                        objWriter_A.WriteLine("")
                    End If

                End If
                ' The temporary file must be closed before Sha.exe opens it.
                objWriter_A.Close()

                ' Totals and the success message are shown before the encoding step, so they
                ' appear even if Sha.exe or the copies fail.
                txtCnt.Text = TotalEmp

                If TotalAmount.ToString.Length > 3 Then
                    If TotalAmount < 1000 Then
                        txtAmount.Text = Format(TotalAmount, "#000.00#")
                    Else
                        txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                    End If
                Else
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                End If

                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button8.Enabled = True
                ' Any failure in starting Sha.exe, waiting for it or copying is absorbed by the
                ' empty Catch blocks, and no message is shown.
                Try
                    Dim x As Object
                    ' Sha.exe gets bare file names, which resolve against its working directory.
                    ' That directory is set to Application.StartupPath, where the copies below
                    ' read from.
                    Dim psiSha As New System.Diagnostics.ProcessStartInfo(Application.StartupPath & "\Sha.exe", "tis-620.txt tis-620enc.txt")
                    psiSha.WorkingDirectory = Application.StartupPath
                    x = System.Diagnostics.Process.Start(psiSha)
                    ' The copies start only after Sha.exe has exited, so the encoded file is
                    ' complete when it is copied.
                    x.WaitForExit()

                    ' TIS-620.txt written above and tis-620.txt copied here are the same file,
                    ' since Windows file names ignore case.
                    Try
                        ' File.Copy with the overwrite flag replaces an existing file of that
                        ' name in txtDrive. If the first copy fails, the second is never
                        ' attempted.
                        System.IO.File.Copy(Application.StartupPath & "\tis-620.txt", "" & Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text), True) ' เปลี่ยนชื่อไฟล์
                        System.IO.File.Copy(Application.StartupPath & "\tis-620enc.txt", "" & Trim(txtDrive.Text) & "\" & "tis-620enc.txt", True)  ' เปลี่ยนชื่อไฟล์

                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

            ElseIf (mccBankName.DropDownList.GetValue("Column1") & "" = "014") And ((mccBankName.DropDownList.GetValue("Column4") & "" = "New_SMART_Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "New_PAY_Anywhere")) And CheckBox3.Checked = True Then
                ' Bank "014" with the two Column4 formats tested here and CheckBox3 ticked writes
                ' straight to txtDrive, as UTF-8 without a byte-order mark (UTF8Encoding(False)).
                Dim wtAlt As String = Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text)
                Dim encoding = New System.Text.UTF8Encoding(False)
                ' The writer truncates any existing file of that name as soon as it is created.
                Dim objWriter_N As New System.IO.StreamWriter(wtAlt, False, encoding)
                If (ChkCust = "Pelteno" Or ChkCust = "outsource") And (mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H") Then
                    FileName_D = wtAlt
                    Call getTaxniti()
                    'วันที่ 
                    Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    ' FileName_W is the company's EntityID, an underscore, the current time as
                    ' yyyyMMddHHmmss, then "_.txt". It is formatted after the switch to en-US, so
                    ' the year is Gregorian.
                    FileName_W = ds1.Tables("PR_ConfigCompany").Rows(0)("EntityID") & "_" & Format(Now, "yyyyMMddHHmmss") & "_.txt"
                Else
                    FileName_D = wtAlt
                    Call getTaxniti()
                    'วันที่ 
                    Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                End If

                Dim F2 As String
                Dim m2 As Integer
                ' This is the record-type loop, writing through objWriter_N.
                For i = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count

                    F2 = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                    GetFormatBank(F2)
                    Call GetRecordBank()
                    ' A record type with no rows closes the file part-written and ends the run.
                    If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                        MsgBox("ไม่มีข้อมูล")
                        objWriter_N.Close()
                        Exit Sub
                    End If
                    Select Case F2
                        Case "A"

                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "067") Or (mccBankName.DropDownList.GetValue("Column1") & "" = "073") Then
                                SEQ = 0
                            Else
                                SEQ += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_N.Write(Line)
                            If Line = "F2" Then
                                Line = ""
                                For m2 = 1 To 3
                                    objWriter_N.WriteLine(Line)
                                Next
                            End If
                            Line = ""
                            lineStarted = "A"
                        Case "B"
                            ' Batch counters reset per header, with the bank "014" rule that sets
                            ' SEQ and SEQB to 1.
                            SEQ += 1 : SEQB = 0
                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "014") And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                SEQ = 1 : SEQB += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_N.WriteLine("")
                            objWriter_N.Write(Line)
                            Line = ""
                            lineStarted = "A"
                        Case "D"
                            ' SEQD restarts for each detail group.
                            SEQD = 0
                            If ((mccBankName.DropDownList.GetValue("Column4") & "" = "1") And (mccBankName.DropDownList.GetValue("Column3") & "" = "BTMU")) Then
                                objWriter_N.WriteLine("BENE NAME,A/C NO.,BANK CODE,BRANCH CODE,LESS CHARGE,SERVICE TYPE,GROSS AMOUNT,ADVISED METHOD,FAX NO.,MESSAGE TO BENE.")
                                SEQ = 1
                            End If
                            Dim drs As DataRow()
                            ' The split-account mode for one customer code is handled the same way
                            ' as in the temporary-file branch.
                            If ChkCust = "elvivik" And chkobvetia.Checked Then
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                                    drs = dsPercent.Tables("Percent_Acc").Select("PersonID = " & drRecord("PersonID"))

                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    If drs.Length <> 0 Then
                                        For cx = 0 To drs.Length - 1
                                            If cx <= 1 Then
                                                ' Each of the first two split rows gives its own
                                                ' line. A row whose line has no amount lowers SEQ.
                                                Call GetLine_Payacc(drs(cx))

                                                If TmpAmount > 0 Then
                                                    If lineStarted = "A" Then objWriter_N.WriteLine("")
                                                    If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                        If Line.IndexOf("ADV") > -1 Then
                                                            objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                            objWriter_N.WriteLine("")
                                                            objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                                        End If
                                                    Else

                                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                            If Line.IndexOf("00400000001") > -1 Then
                                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                                objWriter_N.WriteLine("")
                                                                objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                            End If
                                                        ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                            If Line.IndexOf("30100") > -1 Then
                                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                                objWriter_N.WriteLine("")
                                                                objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                            End If
                                                        Else
                                                            If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                                If CheckBox4.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                ElseIf CheckBox3.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                Else
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                End If
                                                            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                                If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                                objWriter_N.Write(Line)
                                                                lineStarted = "A"
                                                            Else
                                                                objWriter_N.Write(Line)
                                                                lineStarted = "A"
                                                            End If

                                                        End If

                                                    End If
                                                Else
                                                    SEQ = SEQ - 1
                                                End If
                                                Line = ""
                                                If cx <> 0 Then
                                                    SEQD = SEQD + 1
                                                End If
                                                ' One cursor move per person, after the last split
                                                ' row used.
                                                If cx = Math.Min(drs.Length - 1, 1) Then
                                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                                End If

                                            End If

                                        Next
                                    Else
                                        ' A person without split rows falls back to GetLine.
                                        Call GetLine()
                                        If TmpAmount > 0 Then
                                            If lineStarted = "A" Then objWriter_N.WriteLine("")
                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                If Line.IndexOf("ADV") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                                End If
                                            Else

                                                If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                    If Line.IndexOf("00400000001") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                    If Line.IndexOf("30100") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                    End If
                                                Else
                                                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                        If CheckBox4.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        ElseIf CheckBox3.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        Else
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        End If
                                                    ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                        If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    End If

                                                End If
                                            End If
                                        Else
                                            SEQ = SEQ - 1
                                        End If
                                        Line = ""
                                        daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                    End If
                                Next
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            Else
                                ' The ordinary detail loop, which differs from the split path in
                                ' how the two ADV formats are handled.
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    Call GetLine()
                                    If TmpAmount > 0 Then
                                        If lineStarted = "A" Then objWriter_N.WriteLine("")
                                        ' Only the first of the two ADV formats is cut at "ADV"
                                        ' here. The second is cut at "SECPTY" for bank "031" and
                                        ' otherwise falls to the last Else and is written whole.
                                        If mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Then
                                            If Line.IndexOf("ADV") > -1 Then
                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                objWriter_N.WriteLine("")
                                                objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                            End If
                                        Else

                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                If Line.IndexOf("00400000001") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                End If
                                            ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                If Line.IndexOf("30100") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                End If
                                            Else
                                                If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                    If CheckBox4.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    ElseIf CheckBox3.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column1") & "" = "031") And (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                    ' As with the other split markers, a line without
                                                    ' "SECPTY" is not written and lineStarted is
                                                    ' unchanged.
                                                    If Line.IndexOf("SECPTY") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("SECPTY")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("SECPTY")))
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                    If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                    objWriter_N.Write(Line)
                                                    lineStarted = "A"
                                                Else
                                                    objWriter_N.Write(Line)
                                                    lineStarted = "A"
                                                End If

                                            End If
                                        End If
                                    Else
                                        SEQ = SEQ - 1
                                    End If
                                    Line = ""
                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                Next
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            End If


                        ' The trailer is written on its own line with SEQ raised once more.
                        Case "T"
                            SEQ += 1
                            GetLine()
                            objWriter_N.WriteLine("")
                            objWriter_N.Write(Line)
                            Line = ""
                    End Select


                    daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
                Next

                If (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Then
                Else
                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "004") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Encript")) Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then

                    Else
                        objWriter_N.WriteLine("")
                    End If

                End If

                ' The file is closed after the final line-break rule, which here also covers the
                ' three formats that end without a break.
                objWriter_N.Close()

                txtCnt.Text = TotalEmp

                If TotalAmount.ToString.Length > 3 Then
                    If TotalAmount < 1000 Then
                        txtAmount.Text = Format(TotalAmount, "#000.00#")
                    Else
                        txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                    End If
                Else
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                End If

                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button8.Enabled = True

            Else
                ' Every other bank and format writes straight to txtDrive in Encoding.Default, the
                ' system's ANSI code page. Record handling matches the branch above.
                Dim objWriter_N As New System.IO.StreamWriter(Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text), False, System.Text.Encoding.Default)
                ' For two customer codes with Column4 "SAPH2H", FileName_W is also set. Both paths
                ' set FileName_D to the output path, call getTaxniti, and switch the thread
                ' culture to en-US without restoring it.
                If (ChkCust = "Pelteno" Or ChkCust = "outsource") And (mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H") Then
                    FileName_D = Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text)
                    Call getTaxniti()
                    'วันที่ 
                    Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    ' For example, EntityID "E01" gives "E01_" followed by the 14-digit timestamp
                    ' and "_.txt".
                    FileName_W = ds1.Tables("PR_ConfigCompany").Rows(0)("EntityID") & "_" & Format(Now, "yyyyMMddHHmmss") & "_.txt"
                Else
                    FileName_D = Trim(txtDrive.Text) & "\" & Trim(txtFileName.Text)
                    Call getTaxniti()
                    'วันที่ 
                    Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                End If

                Dim F2 As String
                Dim m2 As Integer
                ' There is one pass per record type, in the order GetPosRecord returned.
                For i = 1 To dsPosRecord.Tables("TPosRecord").Rows.Count

                    F2 = daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord")
                    GetFormatBank(F2)
                    Call GetRecordBank()
                    ' As in the other branches, missing rows for any record type end the run with
                    ' the file part-written.
                    If dsRecordBank.Tables("TRecordBank").Rows.Count = 0 Then
                        MsgBox("ไม่มีข้อมูล")
                        objWriter_N.Close()
                        Exit Sub
                    End If
                    Select Case F2
                        Case "A"

                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "067") Or (mccBankName.DropDownList.GetValue("Column1") & "" = "073") Then
                                SEQ = 0
                            Else
                                SEQ += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_N.Write(Line)
                            If Line = "F2" Then
                                Line = ""
                                For m2 = 1 To 3
                                    objWriter_N.WriteLine(Line)
                                Next
                            End If
                            Line = ""
                            lineStarted = "A"
                        Case "B"
                            ' SEQB resets per batch header. For bank "014" with the four listed
                            ' formats, SEQ and SEQB become 1 for each batch.
                            SEQ += 1 : SEQB = 0
                            If (mccBankName.DropDownList.GetValue("Column1") & "" = "014") And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                SEQ = 1 : SEQB += 1
                            End If
                            GetLine()
                            dsFormatBank.Clear()
                            dsRecordBank.Clear()
                            objWriter_N.WriteLine("")
                            objWriter_N.Write(Line)
                            Line = ""
                            lineStarted = "A"
                        Case "D"
                            ' SEQD restarts for each detail group.
                            SEQD = 0
                            If ((mccBankName.DropDownList.GetValue("Column4") & "" = "1") And (mccBankName.DropDownList.GetValue("Column3") & "" = "BTMU")) Then
                                objWriter_N.WriteLine("BENE NAME,A/C NO.,BANK CODE,BRANCH CODE,LESS CHARGE,SERVICE TYPE,GROSS AMOUNT,ADVISED METHOD,FAX NO.,MESSAGE TO BENE.")
                                SEQ = 1
                            End If
                            Dim drs As DataRow()
                            ' Split-account mode for one customer code: up to two lines per person
                            ' from Percent_Acc rows.
                            If ChkCust = "elvivik" And chkobvetia.Checked Then
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                                    drs = dsPercent.Tables("Percent_Acc").Select("PersonID = " & drRecord("PersonID"))

                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    If drs.Length <> 0 Then
                                        ' cx runs over all split rows, but only cx 0 and 1 produce
                                        ' lines or move the cursor.
                                        For cx = 0 To drs.Length - 1
                                            If cx <= 1 Then
                                                Call GetLine_Payacc(drs(cx))

                                                If TmpAmount > 0 Then
                                                    If lineStarted = "A" Then objWriter_N.WriteLine("")
                                                    If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                        If Line.IndexOf("ADV") > -1 Then
                                                            objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                            objWriter_N.WriteLine("")
                                                            objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                                        End If
                                                    Else

                                                        If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                            If Line.IndexOf("00400000001") > -1 Then
                                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                                objWriter_N.WriteLine("")
                                                                objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                            End If
                                                        ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                            If Line.IndexOf("30100") > -1 Then
                                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                                objWriter_N.WriteLine("")
                                                                objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                            End If
                                                        Else
                                                            If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                                If CheckBox4.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                ElseIf CheckBox3.Checked = True Then
                                                                    Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                Else
                                                                    objWriter_N.Write(Line)
                                                                    lineStarted = "A"
                                                                End If
                                                            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                                If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                                objWriter_N.Write(Line)
                                                                lineStarted = "A"
                                                            Else
                                                                objWriter_N.Write(Line)
                                                                lineStarted = "A"
                                                            End If

                                                        End If

                                                    End If
                                                Else
                                                    SEQ = SEQ - 1
                                                End If
                                                Line = ""
                                                If cx <> 0 Then
                                                    SEQD = SEQD + 1
                                                End If
                                                ' The record cursor moves after the last split row
                                                ' used, so each person advances it once.
                                                If cx = Math.Min(drs.Length - 1, 1) Then
                                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                                End If

                                            End If

                                        Next
                                    Else
                                        ' With no split rows, the person's line comes from
                                        ' GetLine.
                                        Call GetLine()
                                        If TmpAmount > 0 Then
                                            If lineStarted = "A" Then objWriter_N.WriteLine("")
                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                If Line.IndexOf("ADV") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                                End If
                                            Else

                                                If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                    If Line.IndexOf("00400000001") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                    If Line.IndexOf("30100") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                    End If
                                                Else
                                                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                        If CheckBox4.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        ElseIf CheckBox3.Checked = True Then
                                                            Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        Else
                                                            objWriter_N.Write(Line)
                                                            lineStarted = "A"
                                                        End If
                                                    ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                        If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    End If

                                                End If
                                            End If
                                        Else
                                            SEQ = SEQ - 1
                                        End If
                                        Line = ""
                                        daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                    End If
                                Next
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            Else
                                ' The ordinary detail loop: the "ADV" cut for the first ADV
                                ' format, "SECPTY" for bank "031" with the second, and the suffix
                                ' rules for banks "020" and "045".
                                For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows
                                    SEQ += 1
                                    SEQD += 1
                                    TmpAmount = 0
                                    Call GetLine()
                                    If TmpAmount > 0 Then
                                        If lineStarted = "A" Then objWriter_N.WriteLine("")
                                        ' Only the first ADV format is cut at "ADV" in this loop.
                                        If mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Then
                                            If Line.IndexOf("ADV") > -1 Then
                                                objWriter_N.Write(Line.Substring(0, Line.IndexOf("ADV")))
                                                objWriter_N.WriteLine("")
                                                objWriter_N.Write(Line.Substring(Line.IndexOf("ADV")))
                                            End If
                                        Else

                                            If (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                                                If Line.IndexOf("00400000001") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("00400000001")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("00400000001")))
                                                End If
                                            ElseIf (mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                                                If Line.IndexOf("30100") > -1 Then
                                                    objWriter_N.Write(Line.Substring(0, Line.IndexOf("30100")))
                                                    objWriter_N.WriteLine("")
                                                    objWriter_N.Write(Line.Substring(Line.IndexOf("30100")))
                                                End If
                                            Else
                                                If ((mccBankName.DropDownList.GetValue("Column1") & "" = "020") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media(TH)")) Then
                                                    If CheckBox4.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,ND"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    ElseIf CheckBox3.Checked = True Then
                                                        Line += ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,PM"
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    Else
                                                        objWriter_N.Write(Line)
                                                        lineStarted = "A"
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column1") & "" = "031") And (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                                    ' A bank "031" line is cut before the first
                                                    ' "SECPTY"; a line without it is not written.
                                                    If Line.IndexOf("SECPTY") > -1 Then
                                                        objWriter_N.Write(Line.Substring(0, Line.IndexOf("SECPTY")))
                                                        objWriter_N.WriteLine("")
                                                        objWriter_N.Write(Line.Substring(Line.IndexOf("SECPTY")))
                                                    End If
                                                ElseIf (mccBankName.DropDownList.GetValue("Column1") = "045") And (mccBankName.DropDownList.GetValue("Column4") = "Payroll") Then
                                                    If RBNext.Checked = True Then Line += ";PAYR" Else Line += ";PAYR_UGRM"
                                                    objWriter_N.Write(Line)
                                                    lineStarted = "A"
                                                Else
                                                    objWriter_N.Write(Line)
                                                    lineStarted = "A"
                                                End If

                                            End If
                                        End If
                                    Else
                                        ' A row with no amount gives back its SEQ number.
                                        SEQ = SEQ - 1
                                    End If
                                    Line = ""
                                    daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                                Next
                                dsFormatBank.Clear()
                                dsRecordBank.Clear()
                            End If


                        Case "T"
                            SEQ += 1
                            GetLine()
                            objWriter_N.WriteLine("")
                            objWriter_N.Write(Line)
                            Line = ""
                    End Select


                    daPosRecord.DS_MoveNext(Me, dsPosRecord, "TPosRecord")
                Next

                ' The final line break is left out for the same three formats as in the other
                ' branches.
                If (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Then
                Else
                    If ((mccBankName.DropDownList.GetValue("Column1") & "" = "004") And (mccBankName.DropDownList.GetValue("Column4") & "" = "Encript")) Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then

                    Else
                        objWriter_N.WriteLine("")
                    End If

                End If

                ' Closing flushes the file before the totals are shown.
                objWriter_N.Close()

                txtCnt.Text = TotalEmp

                If TotalAmount.ToString.Length > 3 Then
                    If TotalAmount < 1000 Then
                        txtAmount.Text = Format(TotalAmount, "#000.00#")
                    Else
                        txtAmount.Text = Format(TotalAmount, "#0,000.00#")
                    End If
                Else
                    txtAmount.Text = Format(TotalAmount, "#000.00#")
                End If

                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button8.Enabled = True

            End If

            ' The steps from here run after every text-file branch. checkBank always runs; check0
            ' runs only with CheckBox1 ticked.
            Call checkBank()

            If CheckBox1.Checked = True Then
                Call check0()
            End If

            ' For two customer codes the period is marked closed by inserting a PRT_ClosePeriod
            ' row with CloseM = 1. ChkForm is set first, before CheckLog1 runs.
            If ChkCust = "zenritra" Or ChkCust = "jalnoro" Then
                ChkForm = "closemonth"

                ' Text values have single quotes doubled, the month is padded as TM is, and the
                ' period is padded to two digits. The timestamp comes from ConvertDate(Now).
                sqlStr = " insert into PRT_ClosePeriod (Yr , MM, PP , CloseM , Companyid,UID , PWS,DT ) values ('" _
               & Replace(Trim(cmbYear.Text), "'", "''") & "' ,  '" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,'" _
               & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' ,  1 , " & CompanyID & " , '" _
               & Replace(UserID, "'", "''") & "' , '" & Replace(UserPWS, "'", "''") & "' , '" & ConvertDate(Now) & "') "
                ' The insert runs before CheckLog1, which follows it directly.
                cmdExecute(sqlStr)
                CheckLog1()

            End If

            'เพิ่มการเก็บเขียน Lockเฉพาะไฟล์
            Call SaveLogFile("-", 0, "Pack Disk ส่ง ธนาคาร", "-", "-", "Pack Disk ส่ง ธนาคาร")


            ' One customer code gets the mail buttons once a file has been written.
            If ChkCust = "interface" Then
                btnSendMail.Visible = True
                btnEmailConfig.Visible = True
            End If

            ' For two customer codes, report state is prepared. GroupBox12 is shown at (235, 238),
            ' chkRPT_Code becomes "Bank", GroupBox13 is shown, and chkY gets the year that the
            ' report queries use.
            If (ChkCust = "Pelteno" Or ChkCust = "outsource") Then

                GetCom()
                GroupBox12.Visible = True
                GroupBox12.Location = New Point(235, 238)

                chkRPT_Code = ""
                chkRPT_Code = "Bank"
                GroupBox13.Visible = True
                chkY = ""
                ' cmbYear.Text is compared as text, which matches numeric order for four-digit
                ' years. A year below "2400" is kept as it is; otherwise 543 is subtracted, so
                ' "2566" gives 2023 and "2023" stays 2023.
                If cmbYear.Text < "2400" Then
                    chkY = cmbYear.Text

                Else
                    chkY = cmbYear.Text - 543
                End If
                getMonth()
                ' getMonth runs before the loaders. One customer code uses the _O variant, the
                ' other the plain one.
                If ChkCust = "outsource" Then
                    GetTMP_RptPelteno_O()
                Else
                    GetTMP_RptPelteno()
                End If

                ' getTMP_PayrollPelteno reads chkY and txtMonth, so it must run after both are set
                ' above.
                getTMP_PayrollPelteno()
            End If
            ' Bank logging runs for three customer codes, in this order: GetLogBank,
            ' GetdataFormatebankLog, getdataforsavelog, SaveLogBank.
            If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
                GetLogBank()
                GetdataFormatebankLog()
                getdataforsavelog()
                SaveLogBank()
            End If
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, frmDiskBankRet, frmDiskPFAIA.
    Dim Line As String
    ''' <summary>
    ''' SEQ is form-level so that routines called during writing can read it. It is reset to 0 at
    ''' the start of every run.
    ''' </summary>
    Dim SEQ As Integer
    ''' <summary>
    ''' Loads status rows from TMP_PayrollPelteno for the current report ID, the year chkY, the
    ''' month txtMonth, the period in ccmPeriod and the company. If FINAL rows exist and rpt_Name is
    ''' one of the two report names in the Case list, the user is told sending is refused, and the
    ''' method returns without loading anything more. Otherwise the rows with status SND are loaded
    ''' into their own table.
    ''' </summary>
    Public Sub getTMP_PayrollPelteno()

        ' lblNum is cleared before Num runs.
        lblNum.Text = ""
        Num()
        Try
            ' Clearing a table that does not exist yet throws on the first call, and the empty
            ' Catch absorbs it. Later calls start from an empty table before GetDataset fills it.
            dsName2.Tables("chkFINAL").Clear()
        Catch ex As Exception

        End Try

        ' The period is trimmed, padded to two digits, and has its quotes doubled, so "3" becomes
        ' "03". chkY must be set before this call.
        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'FINAL' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "chkFINAL")


        ' Any FINAL row for the period triggers the report-name check below.
        If dsName2.Tables("chkFINAL").Rows.Count <> 0 Then

            ' Only the two report names listed block the load. Any other name falls through to the
            ' SND load, even when FINAL rows exist.
            Select Case rpt_Name

                Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร กองทุนสำรองเลี้ยงชีพ ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub

                Case "รายงานการจ่ายเงินเดือนสร้างเอง"

                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร การจ่ายเงินเดือนสร้างเอง ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub


            End Select

        End If

        ' The SND rows go into a separate table, emptied the same way as chkFINAL.
        Try
            dsName2.Tables("TMP_PayrollPelteno").Clear()
        Catch ex As Exception

        End Try

        ' This query matches the one above except that it selects status 'SND'.
        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID

        daName2.GetDataset(dsName2, sql2, "TMP_PayrollPelteno")

    End Sub
    ''' <summary>
    ''' Rebuilds ModulClass.WhGroup, a condition fragment of "and" clauses, from the range filters
    ''' on the form. With rdiGroup ticked, cmbGroup's value "1" to "11" picks the column, bounded
    ''' inclusively by cmbLimit1 and cmbLimit2; any other value adds nothing. For example, group "7"
    ''' with limits "A01" and "A05" gives " and PositionCode &gt;= 'A01' and PositionCode  &lt;=
    ''' 'A05' ".
    ''' </summary>
    Private Sub GetWhGroup()
        ' The fragment starts empty, so filters from an earlier click never carry over, and no
        ' ticked option leaves it empty.
        ModulClass.WhGroup = ""
        If rdiGroup.Checked = True Then
            ' Values "1" to "6" range over the cmb1Code to cmb6Code columns of the matching
            ' PNM_Cmb table. Values "7" to "11" range over single columns.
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
        ' The person-code range is independent of the group range, and both apply when both are
        ' ticked. This clause starts with "and" and no leading space, so it relies on the text
        ' before it ending in a space.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskSSF.
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' SEQD counts detail rows and SEQB batch headers. Both are reset with SEQ at the start of each
    ''' run, and some branches also reset them per group.
    ''' </summary>
    Dim SEQD, SEQB As Integer
    ''' <summary>
    ''' TPosRecord in this set is filled by GetPosRecord and walked through daPosRecord.
    ''' </summary>
    Dim dsPosRecord As New DataSet
    ''' <summary>
    ''' Its position supplies the record type for each pass of the writer loop, and DS_MoveNext
    ''' advances it at the end of each pass.
    ''' </summary>
    Dim daPosRecord As New Mydata(adoConn)
    ''' <summary>
    ''' These hold form values for the ADV-split formats, set only after each box is checked
    ''' non-empty.
    ''' </summary>
    Dim Hexagon, Hsbcnet, Authorization As String
    ''' <summary>
    ''' Holds the PR_ConfigIncome rows from which IncomeAuto is built, loaded through daIncomeauto.
    ''' </summary>
    Dim dsIncomeauto As New DataSet
    Dim daIncomeauto As New Mydata(adoConn)
    ' The record types of the chosen format (BankID), A header, B batch, D detail, T trailer, in that order.
    Private Sub GetPosRecord()
        ' distinct gives one row per record type even though each type has many field rows.
        ' Ordering by the one-letter codes gives A, B, D, T, so a type missing from the format is
        ' simply never written.
        sqlStr = "select distinct PosRecord from PRM_FormatBankDetail where FormatBankID = @FormatBankID order by PosRecord"
        ' The format is passed as a parameter rather than joined into the SQL text.
        Dim t As DataTable = QueryTable(sqlStr, "@FormatBankID", BankID)
        t.TableName = "TPosRecord"
        ' Merge appends to TPosRecord. The caller's Clear of dsPosRecord at the start of each run
        ' keeps the list from growing across clicks.
        dsPosRecord.Merge(t)
    End Sub
    ' The field rows of record type F2 of the chosen format, in their order on the line.
    Private Sub GetFormatBank(ByVal F2 As String)
        ' The field rows come back ordered by Ord.
        sqlStr = "select PRM_FormatBankDetail.* from PRM_FormatBankDetail where FormatBankID = @FormatBankID and PosRecord = @PosRecord order by Ord"
        Try
            ' Clear throws while TFormatBank does not exist yet on the first call; the empty Catch
            ' lets Merge create the table then.
            dsFormatBank.Tables("TFormatBank").Clear()
        Catch
        End Try
        ' Both values go in as parameters. F2 is the record-type code read from dsPosRecord.
        Dim t As DataTable = QueryTable(sqlStr, "@FormatBankID", BankID, "@PosRecord", F2)
        t.TableName = "TFormatBank"
        dsFormatBank.Merge(t)
    End Sub
    ' The code of this member is not in this source.
    Private Sub GetTMP_RptPelteno_O()
    End Sub
End Class
