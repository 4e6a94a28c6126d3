' Builds a provident-fund contribution worksheet in memory, saves it as a timestamped .xlsx under
' the application folder and opens it. WriteToExcelNew reads the people already loaded in
' dsPersonCode and runs two summing queries per person, one for IncomeAuto 'E8' and one for 'A22'.
' It writes one detail row per person and calls SaveLogPF for each. The form-level fields EmpCode,
' EmpPF, ComPF and sqlStr are overwritten on every iteration. getTempPF_Log is called once before
' the loop reaches its first SaveLogPF call.
Option Compare Text
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ClosedXML.Excel
Imports Newtonsoft.Json
Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    Private Sub WriteToExcelNew()

        ' The workbook exists only in memory until SaveAs near the end, so an error inside the
        ' first Try still leaves a partial sheet that gets saved.
        Dim book As New XLWorkbook ' สร้าง Excel Workbook
        Dim MyDataUtility As New Mydata(ModulClass.adoConn)

        Dim YY As String
        Dim MM As String
        Dim DD As String
        Dim DateE As String
        Dim dsE As DataSet
        Dim delim As String
        Dim Stdate As String
        Dim FileName As String
        Dim TestRow As DataRow
        Dim start As Integer
        Dim resultCount As Integer

        Dim cellR As Integer
        Dim MyY As String
        Dim XX As Integer
        Dim ResultE As Integer
        Dim Idx As Integer
        Dim resultChk As Integer
        Dim Bank As String

        dsE = New DataSet
        Dim result() As Long = New Long(2) {}
        Bank = ""
        Dim Str As String
        Try

            ' Str is appended to every per-person WHERE clause below. When chkMonth is checked it
            ' omits PayPeriod, so the whole month TM/TY is summed; otherwise only period TP of
            ' that month is summed. Its IncomeAuto OR is ANDed with each query's own single
            ' IncomeAuto test, so each query still keeps only one code.
            If chkMonth.Checked = True Then
                Str = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  "
            Else
                Str = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  "
            End If


            Dim BankTxt As Object = book.Worksheets.Add("sheet1") ' ตั้งชื่อแผ่นงาน

            resultCount = dsPersonCode.Tables("PersonCode").Rows.Count

            ' Runs once, before any SaveLogPF call in the loops.
            Call getTempPF_Log()


            ' The same label is passed to every SaveLogPF call made below.
            Bank = "ธนาคารกสิกรไทย(TFB)"


            ' Row 2 holds the single "A" header record: company code, the two picker dates and the
            ' fund code. Row 1 is left empty.
            BankTxt.Cell(2, 1).SetValue("A")
            BankTxt.Cell(2, 2).SetValue("M")
            BankTxt.Cell(2, 3).SetValue(txtCoCode.Text)
            BankTxt.Cell(2, 4).SetValue(DTP1.Value.Date)
            BankTxt.Cell(2, 5).SetValue(DTP2.Value.Date)
            BankTxt.Cell(2, 6).SetValue(txtFundCode.Text)

            ' Detail rows start at row 3, because start is incremented before each row is written.
            start = 2

            cellR = 1
            result(0) = 0
            result(1) = 0
            result(2) = 0
            ' result(0) is the total row count and result(1) is the running count; both feed the
            ' progress percentage.
            result(0) = dsPersonCode.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True

            XtraProgressBar1.BarValue = 0

            Idx = 0
            ' Both loops are identical except for the name columns in cells 5 to 7: this branch
            ' reads the columns ending in E, the other branch the ones ending in T.
            If ChkInnitalE.Checked = True Then
                For Each TestRow In dsPersonCode.Tables("PersonCode").Rows

                    ' Lets the form repaint the progress bar during the synchronous per-person
                    ' queries.
                    Application.DoEvents()
                    result(1) = result(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' The third of 8 people gives Int(3 / 8 * 100) = 37. Once BarValue reaches
                        ' BarMax, the bar and its text stop updating. With zero rows the loop
                        ' never runs, so no division by zero can occur.
                        XtraProgressBar1.BarValue = Int(result(1) / result(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & TestRow.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    start = start + 1
                    Idx = Idx + 1
                    ' Column 4 identifies the person by PersonCode or by PFID, depending on the
                    ' radio button. A null value becomes "" through the & "" concatenation.
                    If rbEmpCode.Checked = True Then
                        EmpCode = TestRow.Item("PersonCode") & ""
                    Else
                        EmpCode = TestRow.Item("PFID") & ""
                    End If


                    ' Sums this person's 'E8' amounts where ChkPF = 1 and NoTawi50 is 0 or null,
                    ' restricted further by Str. Because PersonID is fixed, the grouping yields at
                    ' most one row per PersonCode, and only Rows(0) is read.
                    sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN " & _
                    "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                    "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & TestRow.Item("Personid") & "  " & Str & "    Group by PRT_Payment.PersonID ,PersonCode "
                    ' On the first iteration the table may not exist yet, so Tables("EmpPF")
                    ' returns Nothing and the exception is swallowed. On later iterations it
                    ' clears the previous person's row.
                    Try
                        dsEmpPF.Tables("EmpPF").Clear()
                    Catch ex As Exception

                    End Try

                    daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                    ' A person with no matching rows is written as 0.00.
                    EmpPF = 0
                    If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                        EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                    End If


                    ' Reset before the query so a person without 'A22' rows does not inherit the
                    ' previous person's value.
                    ComPF = 0

                    ' Same shape as the employee query, but it sums 'A22' amounts into the ComPF
                    ' column.
                    sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN " & _
                    "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                    "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & TestRow.Item("Personid") & "  " & Str & "    Group by PRT_Payment.PersonID , PersonCode  "

                    Try
                        dsComPF.Tables("ComPF").Clear()
                    Catch ex As Exception

                    End Try

                    daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                    If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                        ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                    End If


                    ' Detail record "B". The literal "M" goes in column 11, EmpPF and ComPF go in
                    ' columns 18 and 19, and txtMember goes in column 24. The remaining columns
                    ' are written as empty strings.
                    BankTxt.Cell(start, 1).SetValue("B")
                    BankTxt.Cell(start, 2).SetValue("")
                    BankTxt.Cell(start, 3).SetValue(txtFundCode.Text)
                    BankTxt.Cell(start, 4).SetValue(EmpCode)
                    BankTxt.Cell(start, 5).SetValue(TestRow("InitialE"))
                    BankTxt.Cell(start, 6).SetValue(TestRow("FNameE"))
                    BankTxt.Cell(start, 7).SetValue(TestRow("LNameE"))

                    ' The date cell is skipped, left blank, when StartDate is null or empty.
                    If TestRow("StartDate") & "" <> "" Then

                        ' The date is formatted, then cut into fixed positions and rejoined with
                        ' no separators as ddMMyyyy.
                        DateE = Format(TestRow("StartDate"), "dd/MM/yyyy")
                        DD = Mid(DateE, 1, 2)
                        MM = Mid(DateE, 4, 2)
                        YY = Mid(DateE, 7, 4)
                        ' Years above 2200 are reduced by 543. For example, 05/03/2566 is written
                        ' as "05032023", while a year of 2023 passes through unchanged.
                        If Val(YY) > 2200 Then
                            YY = Val(YY) - 543
                        End If
                        BankTxt.Cell(start, 8).SetValue(DD & MM & YY)
                    End If

                    If TestRow("PFDateStart") & "" <> "" Then
                        DateE = Format(TestRow("PFDateStart"), "dd/MM/yyyy")
                        DD = Mid(DateE, 1, 2)
                        MM = Mid(DateE, 4, 2)
                        YY = Mid(DateE, 7, 4)
                        If Val(YY) > 2200 Then
                            YY = Val(YY) - 543
                        End If
                        BankTxt.Cell(start, 9).SetValue(DD & MM & YY)
                    End If
                    BankTxt.Cell(start, 10).SetValue(TestRow("TaxID") & "")
                    BankTxt.Cell(start, 11).SetValue("M")
                    BankTxt.Cell(start, 12).SetValue("")
                    BankTxt.Cell(start, 13).SetValue("")
                    BankTxt.Cell(start, 14).SetValue("")
                    BankTxt.Cell(start, 15).SetValue("")
                    BankTxt.Cell(start, 16).SetValue("")
                    BankTxt.Cell(start, 17).SetValue("")
                    ' Amounts are stored as text with two decimals. For example, 1250.5 is written
                    ' as "1250.50", and 0 is written as "0.00".
                    BankTxt.Cell(start, 18).SetValue(Format(EmpPF, "#0.00"))
                    BankTxt.Cell(start, 19).SetValue(Format(ComPF, "#0.00"))
                    BankTxt.Cell(start, 20).SetValue("")
                    BankTxt.Cell(start, 21).SetValue("")
                    BankTxt.Cell(start, 22).SetValue("")
                    BankTxt.Cell(start, 23).SetValue("")
                    BankTxt.Cell(start, 24).SetValue(txtMember.Text)

                    ' Logs the same employee and company sums that were written to the sheet, once
                    ' per person.
                    Call SaveLogPF(TestRow("PersonID"), EmpCode, EmpPF, ComPF, Bank)

                Next

            Else
                ' Same steps as the branch above; only the name columns differ.
                For Each TestRow In dsPersonCode.Tables("PersonCode").Rows

                    Application.DoEvents()
                    result(1) = result(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(result(1) / result(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & TestRow.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    start = start + 1
                    Idx = Idx + 1
                    If rbEmpCode.Checked = True Then
                        EmpCode = TestRow.Item("PersonCode") & ""
                    Else
                        EmpCode = TestRow.Item("PFID") & ""
                    End If


                    sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN " & _
                    "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                    "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & TestRow.Item("Personid") & "  " & Str & "    Group by PRT_Payment.PersonID ,PersonCode "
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

                    sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN " & _
                    "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                    "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & TestRow.Item("Personid") & "  " & Str & "    Group by PRT_Payment.PersonID , PersonCode  "

                    Try
                        dsComPF.Tables("ComPF").Clear()
                    Catch ex As Exception

                    End Try

                    daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                    If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                        ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                    End If

                    BankTxt.Cell(start, 1).SetValue("B")
                    BankTxt.Cell(start, 2).SetValue("")
                    BankTxt.Cell(start, 3).SetValue(txtFundCode.Text)
                    BankTxt.Cell(start, 4).SetValue(EmpCode)
                    ' The name columns ending in T are used here instead of the ones ending in E.
                    BankTxt.Cell(start, 5).SetValue(TestRow("InitialT"))
                    BankTxt.Cell(start, 6).SetValue(TestRow("FNameT"))
                    BankTxt.Cell(start, 7).SetValue(TestRow("LNameT"))

                    If TestRow("StartDate") & "" <> "" Then
                        DateE = Format(TestRow("StartDate"), "dd/MM/yyyy")
                        DD = Mid(DateE, 1, 2)
                        MM = Mid(DateE, 4, 2)
                        YY = Mid(DateE, 7, 4)
                        If Val(YY) > 2200 Then
                            YY = Val(YY) - 543
                        End If
                        BankTxt.Cell(start, 8).SetValue(DD & MM & YY)
                    End If

                    If TestRow("PFDateStart") & "" <> "" Then
                        DateE = Format(TestRow("PFDateStart"), "dd/MM/yyyy")
                        DD = Mid(DateE, 1, 2)
                        MM = Mid(DateE, 4, 2)
                        YY = Mid(DateE, 7, 4)
                        If Val(YY) > 2200 Then
                            YY = Val(YY) - 543
                        End If
                        BankTxt.Cell(start, 9).SetValue(DD & MM & YY)
                    End If

                    BankTxt.Cell(start, 10).SetValue(TestRow("TaxID") & "")
                    BankTxt.Cell(start, 11).SetValue("M")
                    BankTxt.Cell(start, 12).SetValue("")
                    BankTxt.Cell(start, 13).SetValue("")
                    BankTxt.Cell(start, 14).SetValue("")
                    BankTxt.Cell(start, 15).SetValue("")
                    BankTxt.Cell(start, 16).SetValue("")
                    BankTxt.Cell(start, 17).SetValue("")
                    BankTxt.Cell(start, 18).SetValue(Format(EmpPF, "#0.00"))
                    BankTxt.Cell(start, 19).SetValue(Format(ComPF, "#0.00"))
                    BankTxt.Cell(start, 20).SetValue("")
                    BankTxt.Cell(start, 21).SetValue("")
                    BankTxt.Cell(start, 22).SetValue("")
                    BankTxt.Cell(start, 23).SetValue("")
                    BankTxt.Cell(start, 24).SetValue(txtMember.Text)

                    Call SaveLogPF(TestRow("PersonID"), EmpCode, EmpPF, ComPF, Bank)

                Next
            End If

            ' This line is skipped if an exception jumps to the Catch, so the bar then stays
            ' visible.
            XtraProgressBar1.Visible = False


        Catch ex As Exception
            ' The user sees the error text, and execution continues to the save below with
            ' whatever rows were already written.
            MsgBox(Err.Description)
        End Try

        'ส่วนการสร้างไฟล์และเปิดไฟล์ Excel'
        'ตั้งชื่อไฟล์ + เวลา  เพื่อป้องกันไฟล์ต้นฉบับถูกเขียนทับ'
        FileName = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        ' The file is named from the current time (HHmmss), so two exports within the same second
        ' produce the same name.
        Dim strPath = ""
        strPath = Application.StartupPath
        Try
            ' MkDir throws when the folder already exists, and that exception is ignored on
            ' purpose.
            MkDir(strPath & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            ' Every .xlsx in tmpExcel is deleted before saving. A file still open elsewhere cannot
            ' be deleted and is silently kept.
            Dim filePaths As String() = IO.Directory.GetFiles(strPath & "\tmpExcel", "*.xlsx")
            For Each filePath As String In filePaths
                Try
                    IO.File.Delete(filePath)
                Catch ex As Exception

                End Try
            Next
            ' A save failure is shown to the user, but the open attempt below still runs.
            book.SaveAs(strPath & "\tmpExcel\" & FileName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' Opens the saved file with the program registered for .xlsx. If the save failed, the
            ' error is swallowed.
            System.Diagnostics.Process.Start(strPath & "\tmpExcel\" & FileName)
        Catch ex As Exception

        End Try
    End Sub
End Class
