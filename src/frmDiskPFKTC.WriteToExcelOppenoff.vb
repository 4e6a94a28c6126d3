' Builds one worksheet with one row per record in the PersonCode table, logs each person, then
' saves and opens the workbook. For each person, two summing queries read the payment tables:
' IncomeAuto 'E8' fills the EmpAmt column and 'A22' fills CompAmt. The caller's TmpYMP fragment is
' appended to both WHERE clauses. The method depends on form-level state it shares with other
' members: dsPersonCode, sqlStr, EmpCode, EmpPF, ComPF and EffDate. After the loop, old .xlsx
' files are removed from a tmpExcel folder under the startup path, and the new file is saved there
' with a time-stamped name.
Option Compare Text

Imports System.IO
Imports ClosedXML
Imports ClosedXML.Excel
Imports GotXtraCC

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpYMP is concatenated straight after the PersonID filter, so it must be a valid
    ''' continuation of the WHERE clause, such as one beginning with "and".
    ''' </summary>
    Private Sub WriteToExcel_Oppenoff(ByVal TmpYMP As String)
        Dim xlsCrPath As String
        Dim thaimonth, thaiDate As String
        Dim xlWorkBook As New ClosedXML.Excel.XLWorkbook
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim tmpStr As String
        Dim bWait As Integer
        Dim bWaitmax As Integer
        Dim bWaitStep As Integer

        Dim ProgressStep As Integer
        Dim Str_TextEnd As String
        Dim Str_TextBegin As String
        Dim tmpDay, tmpMonth, tmpYear As String
        Dim BarMax(2) As Long
        Dim Sys_PayPeriod As String
        Sys_PayPeriod = ""
        Dim AttpathFiles() As String
        Dim PathFiles As String
        Dim BranchName As String
        Dim intCont As Integer
        Dim intCont2 As Integer
        Dim CompNameS As String

        Try
            Dim ws = xlWorkBook.Worksheets.Add("sheet1")
            intCont = dsPersonCode.Tables("PersonCode").Rows.Count

            ' Runs before any SaveLogPF call in the loop below.
            Call getTempPF_Log()
            BranchName = "ศูนย์รับฝากหลักทรัพย์"


            ws.Cell(1, 1).SetValue("CompanyID")
            ws.Cell(1, 2).SetValue("EmployeeID")
            ws.Cell(1, 3).SetValue("DeptCode")
            ws.Cell(1, 4).SetValue("TitleName")
            ws.Cell(1, 5).SetValue("FirstName")
            ws.Cell(1, 6).SetValue("LastName")
            ws.Cell(1, 7).SetValue("DataDate")
            ws.Cell(1, 8).SetValue("EmpAmt")
            ws.Cell(1, 9).SetValue("CompAmt")
            ws.Cell(1, 10).SetValue("ForwAmt")
            ws.Cell(1, 11).SetValue("Remark")

            ' Starts at 1 and is incremented before each write, so the first person lands on row 2
            ' under the header row.
            intCont2 = 1

            ProgressStep = 1

            BarMax(0) = 0
            BarMax(1) = 0
            BarMax(2) = 0
            ' BarMax(0) holds the total row count and BarMax(1) the running count. With an empty
            ' table the loop never runs, so the division below cannot see a zero total.
            BarMax(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim intcount As Integer
            intcount = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar and stay responsive during the per-person
                ' queries.
                System.Windows.Forms.Application.DoEvents()
                BarMax(1) = BarMax(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Converts progress to a percentage: row 3 of 12 gives Int(0.25 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(BarMax(1) / BarMax(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                intCont2 = intCont2 + 1

                intcount = intcount + 1
                ' The radio button chooses which identifier goes into the EmployeeID column and
                ' the log. Appending "" turns a DBNull field into an empty string.
                If rbEmpCode.Checked Then
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If

                '+++++++++++++ คำนวณเงินสะสม และนาย จ่าย ++++++++++++++ 
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF " & _
                        "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                        " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                        " and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & dr("Personid") & "  " & TmpYMP & "   " & _
                        " Group by PRT_Payment.PersonID ,PersonCode" & _
                        " Order by PersonCode "

                ' Clearing throws if the table does not exist yet, for example on the first pass;
                ' that error is ignored.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception
                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' Reset before each lookup so a person with no matching rows gets 0 rather than
                ' the previous person's sum.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If

                ' Reset for the same reason as EmpPF, before the company-amount query.
                ComPF = 0

                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF " & _
                        "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                        " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                        " and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & dr("Personid") & "  " & TmpYMP & "   " & _
                        " Group by PRT_Payment.PersonID , PersonCode " & _
                        " Order by PersonCode "


                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception
                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then 'ไม่มีข้อมูล บริษัท ไม่ส่งเงินสมทบ


                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")

                End If

                ' Day and month are zero-padded, and a Gregorian year below 2500 is shifted by
                ' 543. For example, 5 March 2024 becomes "05", "03" and 2567, giving "05032567".
                tmpDay = Format(Me.DTPEffDate.Value.Day, "00")
                tmpMonth = Format(Me.DTPEffDate.Value.Month, "00")
                tmpYear = Format(Me.DTPEffDate.Value.Year, "00")
                If Val(tmpYear) < 2500 Then
                    tmpYear = Val(tmpYear) + 543
                End If

                EffDate = tmpDay & tmpMonth & tmpYear

                ws.Cell(intCont2, 1).SetValue(txtComCode.Text)
                ws.Cell(intCont2, 2).SetValue(EmpCode)
                ws.Cell(intCont2, 3).SetValue(dr("Cmb2Code"))
                ws.Cell(intCont2, 4).SetValue(dr("InitialT"))
                ws.Cell(intCont2, 5).SetValue(dr("FNameT"))
                ws.Cell(intCont2, 6).SetValue(dr("LNameT"))
                ws.Cell(intCont2, 7).SetValue(EffDate)
                ' The amounts are written as two-decimal text, so 1250.5 becomes "1250.50".
                ws.Cell(intCont2, 8).SetValue(Format(EmpPF, "#0.00"))
                ws.Cell(intCont2, 9).SetValue(Format(ComPF, "#0.00"))
                ws.Cell(intCont2, 10).SetValue("")
                ws.Cell(intCont2, 11).SetValue("")

                SaveLogPF(dr("PersonID"), EmpCode, EmpPF, ComPF, BranchName)

            Next

            XtraProgressBar1.Visible = False

        Catch ex As Exception
            ' An exception ends the loop early, but the rows written so far are still saved below.
            MsgBox(Err.Description)
        End Try

        ' The name comes from the current time, so 14:05:09 gives TmpData140509.xlsx.
        tmpStr = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        PathFiles = ""
        PathFiles = System.Windows.Forms.Application.StartupPath
        Try
            ' MkDir raises an error when the folder already exists, and that error is ignored.
            MkDir(PathFiles + "\tmpExcel")
        Catch ex As Exception
        End Try

        Try
            ' Each existing .xlsx in the folder is deleted first. A file that cannot be deleted,
            ' such as one still open, is skipped silently.
            Dim Files As String() = Directory.GetFiles(PathFiles + "\tmpExcel", "*.xlsx")
            For Each f As String In Files
                Try
                    File.Delete(f)
                Catch ex As Exception
                End Try
            Next

            xlWorkBook.SaveAs(PathFiles + "\tmpExcel\" & tmpStr)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' Opens the saved file with its associated application; any failure is ignored.
            Process.Start(PathFiles + "\tmpExcel\" & tmpStr)
        Catch ex As Exception

        End Try

    End Sub

End Class
