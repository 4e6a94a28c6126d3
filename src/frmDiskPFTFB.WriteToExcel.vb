' Exports provident fund contributions to a new Excel workbook that is left open for the user. It
' writes one "A" header record and then one "B" record per row of the PersonCode table in
' dsPersonCode. For each person, two payroll queries sum the employee (E8) and company (A22)
' amounts, and both are written to the sheet and passed to SaveLogPF. The two loops below are
' identical except for the name columns, so any change must be made in both. Option Compare Text
' makes this file's string comparisons case-insensitive.
Option Compare Text

Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the sheet row by row from dsPersonCode, running two aggregate queries per person, and
    ''' finally makes Excel visible whether the export finished or failed.
    ''' </summary>
    Private Sub WriteToExcel()
        Dim Myapp As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim DR As DataRow
        Dim db As Mydata = New Mydata(adoConn)
        Dim Mo, Yr As String
        Dim ds As New DataSet
        Dim Bkk As String
        Dim LastID As Integer
        Dim RecOK(2) As Long
        Dim BankName As String = ""
        Dim DateCut As String
        Dim BranchCode As String
        Dim BCod As String

        Try
            Dim EmpCond As String

            ' EmpCond is appended to both per-person queries. A checked chkMonth selects the whole
            ' month by PayMonth and PayYear; otherwise PayPeriod TP also has to match. Quotes are
            ' doubled so the values stay inside SQL string literals, and amount > 0 drops zero and
            ' negative payments.
            If chkMonth.Checked = True Then
                EmpCond = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & Replace(TM, "'", "''") & "' and PayYear = '" & Replace(TY, "'", "''") & "'  "
            Else
                EmpCond = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & Replace(TP, "'", "''") & "' and PayMonth = '" & Replace(TM, "'", "''") & "' and PayYear = '" & Replace(TY, "'", "''") & "'  "
            End If
            Dim ExcelBook As Microsoft.Office.Interop.Excel.Workbook
            Dim ExcelWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
            ExcelBook = Myapp.Workbooks.Add
            ExcelWorkSheet = ExcelBook.Worksheets("sheet1")
            Dim ExRange As Microsoft.Office.Interop.Excel.Range
            Dim CellRow As Integer
            CellRow = dsPersonCode.Tables("PersonCode").Rows.Count

            ' Math.Max keeps the range valid ("A1:R1") when the table is empty. Cells(row, col) is
            ' indexed from A1 and may reach past column R, which is how columns S to X and rows
            ' beyond the count get written.
            ExRange = ExcelWorkSheet.Range("A1", "R" & Math.Max(CellRow, 1))
            getTempPF_Log()
            ' This label is passed unchanged to every SaveLogPF call.
            BankName = "ธนาคารกสิกรไทย(TFB)"

            ' Row 1 stays empty. The header record sits in row 2, with "A" as record type, then
            ' "M", the company code, the two picker dates (time dropped), and the fund code.
            ExRange.Cells(2, 1).value = "A"

            ExRange.Cells(2, 2).value = "M"
            ExRange.Cells(2, 3).value = txtCoCode.Text

            ExRange.Cells(2, 4).value = DTP1.Value.Date
            ExRange.Cells(2, 5).value = DTP2.Value.Date
            ExRange.Cells(2, 6).value = txtFundCode.Text

            Dim avv As String
            Dim Nr As Integer
            ' Detail rows start at row 3, because CellRow is incremented before each write.
            CellRow = 2
            Nr = 1
            Dim k As Integer
            RecOK(0) = 0
            RecOK(1) = 0
            RecOK(2) = 0
            ' RecOK(0) holds the total row count used as the progress denominator. When it is
            ' zero, neither loop runs, so the division never sees zero.
            RecOK(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            k = 0

            ' ChkInnitalE chooses English name fields (InitialE, FNameE, LNameE). The Else loop
            ' writes the Thai ones (InitialT, FNameT, LNameT).
            If ChkInnitalE.Checked = True Then
                For Each DR In dsPersonCode.Tables("PersonCode").Rows
                    ' Lets the form repaint and respond while the per-person queries run.
                    Application.DoEvents()
                    RecOK(1) = RecOK(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' The bar value is the integer percent of rows processed. For example, row
                        ' 3 of 12 gives Int(3 / 12 * 100) = 25. The bar stops updating once it
                        ' reaches BarMax.
                        XtraProgressBar1.BarValue = Int(RecOK(1) / RecOK(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & DR("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)

                    End If

                    CellRow = CellRow + 1
                    k = k + 1

                    ' rbEmpCode picks PersonCode or PFID as the member identifier written to
                    ' column D and logged. Appending "" turns DBNull into an empty string.
                    If rbEmpCode.Checked = True Then
                        EmpCode = DR("PersonCode") & ""
                    Else
                        EmpCode = DR("PFID") & ""
                    End If
                    ' ค้นหาข้อมูลแจ้งข้อมูลยอดเงินสะะสมของสมาชิก ที่ได้จากการจ่ายเงินเดือน.
                    sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & EmpCond & "    Group by PRT_Payment.PersonID ,PersonCode "
                    ' The query just built narrows EmpCond to E8 only, where ChkPF = 1 and
                    ' NoTawi50 is 0 or null. The table is cleared so a previous person's sum is
                    ' not read again. The empty Catch covers the first pass, when Tables("EmpPF")
                    ' returns Nothing before GetDataset has created it.
                    Try
                        dsEmpPF.Tables("EmpPF").Clear()
                    Catch ex As Exception
                    End Try

                    daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                    ' A person with no matching payments still gets a row, with 0.00.
                    EmpPF = 0
                    If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                        EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                    End If
                    ComPF = 0
                    sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & EmpCond & "    Group by PRT_Payment.PersonID , PersonCode  "
                    ' Same pattern as the employee sum, but restricted to IncomeAuto A22 and read
                    ' from the ComPF column.
                    Try
                        dsComPF.Tables("ComPF").Clear()
                    Catch ex As Exception
                    End Try
                    daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                    If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                        ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                    End If
                    ' Each detail record is marked "B".
                    ExRange.Cells(CellRow, 1).value = "B"

                    ExRange.Cells(CellRow, 2).value = ""
                    ' The leading apostrophe makes Excel store the value as text, so leading zeros
                    ' in codes survive.
                    ExRange.Cells(CellRow, 3).value = "'" & txtFundCode.Text

                    ExRange.Cells(CellRow, 4).value = "'" & EmpCode
                    ExRange.Cells(CellRow, 5).value = DR("InitialE")
                    ExRange.Cells(CellRow, 6).value = DR("FNameE")
                    ExRange.Cells(CellRow, 7).value = DR("LNameE")
                    ' A null StartDate leaves column H blank. Otherwise the date is cut from
                    ' dd/MM/yyyy into ddMMyyyy, and any year above 2200 is reduced by 543. For
                    ' example, 05/06/2562 becomes 05062019.
                    If DR("StartDate") & "" <> "" Then
                        DateCut = Format(DR("StartDate"), "dd/MM/yyyy")
                        Dim vDay As String = Mid(DateCut, 1, 2)
                        Dim vMonth As String = Mid(DateCut, 4, 2)
                        Dim vYear As String = Mid(DateCut, 7, 4)
                        If Val(vYear) > 2200 Then vYear = Val(vYear) - 543
                        ExRange.Cells(CellRow, 8).Value = "'" & vDay & vMonth & vYear
                    End If
                    '*** ตรวจสอบ เดือน / ปี ที่สมทบ
                    If DR("PFDateStart") & "" <> "" Then
                        DateCut = Format(DR("PFDateStart"), "dd/MM/yyyy")
                        Dim fDay As String = Mid(DateCut, 1, 2)
                        Dim fMonth As String = Mid(DateCut, 4, 2)
                        Dim fYear As String = Mid(DateCut, 7, 4)
                        If Val(fYear) > 2200 Then fYear = Val(fYear) - 543
                        ExRange.Cells(CellRow, 9).value = "'" & fDay & fMonth & fYear
                    End If
                    ' The tax ID is written as text for the same leading-zero reason, and a null
                    ' value becomes empty.
                    ExRange.Cells(CellRow, 10).value = "'" & DR("TaxID") & ""
                    ExRange.Cells(CellRow, 11).value = "M"
                    ExRange.Cells(CellRow, 12).value = ""
                    ExRange.Cells(CellRow, 13).value = ""
                    ExRange.Cells(CellRow, 14).value = ""
                    ExRange.Cells(CellRow, 15).value = ""
                    ExRange.Cells(CellRow, 16).value = ""
                    ExRange.Cells(CellRow, 17).value = ""
                    ' Format returns text with two decimals, so 1234.5 is written as "1234.50" in
                    ' column R. The company sum goes to column S.
                    ExRange.Cells(CellRow, 18).value = Format(EmpPF, "#0.00")
                    ExRange.Cells(CellRow, 19).value = Format(ComPF, "#0.00")
                    ExRange.Cells(CellRow, 20).value = ""
                    ExRange.Cells(CellRow, 21).value = ""
                    ExRange.Cells(CellRow, 22).value = ""
                    ExRange.Cells(CellRow, 23).value = ""
                    ' Column X carries the member text box value on every detail row.
                    ExRange.Cells(CellRow, 24).value = txtMember.Text


                    ' The log entry uses the same identifier and sums that were just written to
                    ' the sheet.
                    Call SaveLogPF(DR("PersonID"), EmpCode, EmpPF, ComPF, BankName)

                Next

            Else
                ' Mirror of the English-name loop. Only columns E to G differ.
                For Each DR In dsPersonCode.Tables("PersonCode").Rows
                    Application.DoEvents()
                    RecOK(1) = RecOK(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(RecOK(1) / RecOK(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & DR("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)

                    End If

                    CellRow = CellRow + 1
                    k = k + 1

                    If rbEmpCode.Checked = True Then
                        EmpCode = DR("PersonCode") & ""
                    Else
                        EmpCode = DR("PFID") & ""
                    End If
                    ' ค้นหาข้อมูลแจ้งข้อมูลยอดเงินสะะสมของสมาชิก ที่ได้จากการจ่ายเงินเดือน.
                    sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & EmpCond & "    Group by PRT_Payment.PersonID ,PersonCode "
                    Try
                        dsEmpPF.Tables("EmpPF").Clear()
                    Catch ex As Exception
                    End Try

                    daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                    EmpPF = 0
                    If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                        EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                    End If
                    ComPF = 0
                    sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & EmpCond & "    Group by PRT_Payment.PersonID , PersonCode  "
                    Try
                        dsComPF.Tables("ComPF").Clear()
                    Catch ex As Exception
                    End Try
                    daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                    If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                        ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                    End If
                    ExRange.Cells(CellRow, 1).value = "B"

                    ExRange.Cells(CellRow, 2).value = ""
                    ExRange.Cells(CellRow, 3).value = "'" & txtFundCode.Text

                    ExRange.Cells(CellRow, 4).value = "'" & EmpCode
                    ' Thai initial, first name and last name fill columns E to G.
                    ExRange.Cells(CellRow, 5).value = DR("InitialT")
                    ExRange.Cells(CellRow, 6).value = DR("FNameT")
                    ExRange.Cells(CellRow, 7).value = DR("LNameT")
                    If DR("StartDate") & "" <> "" Then
                        DateCut = Format(DR("StartDate"), "dd/MM/yyyy")
                        Dim vDay As String = Mid(DateCut, 1, 2)
                        Dim vMonth As String = Mid(DateCut, 4, 2)
                        Dim vYear As String = Mid(DateCut, 7, 4)
                        If Val(vYear) > 2200 Then vYear = Val(vYear) - 543
                        ExRange.Cells(CellRow, 8).Value = "'" & vDay & vMonth & vYear
                    End If
                    '*** ตรวจสอบ เดือน / ปี ที่สมทบ
                    If DR("PFDateStart") & "" <> "" Then
                        DateCut = Format(DR("PFDateStart"), "dd/MM/yyyy")
                        Dim fDay As String = Mid(DateCut, 1, 2)
                        Dim fMonth As String = Mid(DateCut, 4, 2)
                        Dim fYear As String = Mid(DateCut, 7, 4)
                        If Val(fYear) > 2200 Then fYear = Val(fYear) - 543
                        ExRange.Cells(CellRow, 9).value = "'" & fDay & fMonth & fYear
                    End If
                    ExRange.Cells(CellRow, 10).value = "'" & DR("TaxID") & ""
                    ExRange.Cells(CellRow, 11).value = "M"
                    ExRange.Cells(CellRow, 12).value = ""
                    ExRange.Cells(CellRow, 13).value = ""
                    ExRange.Cells(CellRow, 14).value = ""
                    ExRange.Cells(CellRow, 15).value = ""
                    ExRange.Cells(CellRow, 16).value = ""
                    ExRange.Cells(CellRow, 17).value = ""
                    ExRange.Cells(CellRow, 18).value = Format(EmpPF, "#0.00")
                    ExRange.Cells(CellRow, 19).value = Format(ComPF, "#0.00")
                    ExRange.Cells(CellRow, 20).value = ""
                    ExRange.Cells(CellRow, 21).value = ""
                    ExRange.Cells(CellRow, 22).value = ""
                    ExRange.Cells(CellRow, 23).value = ""
                    ExRange.Cells(CellRow, 24).value = txtMember.Text


                    Call SaveLogPF(DR("PersonID"), EmpCode, EmpPF, ComPF, BankName)

                Next

            End If

            ' The workbook is shown unsaved, and the user saves it. Excel is made visible here
            ' when the loop finishes, or in the Catch below when an error stops the export.
            Myapp.Visible = True

            ' The progress bar is hidden only on this path. The Catch leaves it as it is.
            XtraProgressBar1.Visible = False

        Catch ex As Exception
            ' ckExcel records that the export stopped with an error. Excel is still shown so that
            ' any rows already written can be seen. The inner Try ignores a failure if Excel
            ' itself can no longer be reached.
            ckExcel = True
            Try
                Myapp.Visible = True
            Catch
            End Try
        End Try
    End Sub

End Class
