' Builds a new Excel workbook that lists every person in the PersonCode table of dsPersonCode, one
' row each, with two summed amounts taken from payroll payments. For each person, two grouped
' queries sum Amount over PRT_Payment joined with PNT_Person and PRT_DataPay, one for IncomeAuto
' 'E8' (column 7) and one for 'A22' (column 8), each narrowed by the caller's TmpYMP clause. The
' results pass through the form-level fields EmpCode, EmpPF and ComPF, are written to the sheet,
' and are then logged through SaveLogPF. getTempPF_Log runs once before the workbook is built. On
' success Excel is shown; on any exception ckExcel is set and Excel is closed.
Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpYMP is appended verbatim after the person filter and before GROUP BY, so it must be
    ''' either empty or a fragment that continues the WHERE clause.
    ''' </summary>
    Private Sub WriteToExcel_New(ByVal TmpYMP As String)
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim daTb As New Mydata(adoConn)
        Dim dsTb As New DataSet
        Dim dtTextOK As Boolean
        Dim datetext As String
        ' Result(0) holds the total row count and Result(1) the rows processed so far; Result(2)
        ' is only reset.
        Dim Result() As Long = New Long(2) {}
        Dim txtHead2 As String
        Dim txtHead3 As String
        Dim txtHead4 As String
        Dim i, j, k As Integer
        Dim txtHead5 As String
        Dim LogMessage As String = ""
        Try

            Call getTempPF_Log()

            ' This single message is passed unchanged to SaveLogPF for every person.
            LogMessage = "ศูนย์รับฝากหลักทรัพย์"


            Dim objWB_r As Microsoft.Office.Interop.Excel.Workbook
            Dim objWS_r As Microsoft.Office.Interop.Excel.Worksheet

            objWB_r = oExcel.Workbooks.Add()

            objWS_r = objWB_r.Worksheets("sheet1")
            Dim CountRowC As Integer = dsPersonCode.Tables("PersonCode").Rows.Count
            ' Cells on this range are relative to A1, so Cells(r, c) addresses sheet row r, column
            ' c.
            Dim Rangec As Microsoft.Office.Interop.Excel.Range = objWS_r.Range("A1", "R" & CountRowC)

            ' Row 1 holds the 14 column headers; columns 13 and 14 are left empty for every
            ' person.
            Rangec.Cells(1, 1).value = "ลำดับที่"
            Rangec.Cells(1, 2).value = "รหัสสังกัด หรือ รหัสแผนก"
            Rangec.Cells(1, 3).value = "รหัสสมาชิก"
            Rangec.Cells(1, 4).value = "คำนำหน้าชื่อ"
            Rangec.Cells(1, 5).value = "ชื่อสมาชิก"
            Rangec.Cells(1, 6).value = "ชื่อสกุลสมาชิก"
            Rangec.Cells(1, 7).value = "เงินสะสม"
            Rangec.Cells(1, 8).value = "เงินสมทบ"
            Rangec.Cells(1, 9).value = "วันที่เป็นสมาชิก"
            Rangec.Cells(1, 10).value = "วันที่เข้างานวันแรก"
            Rangec.Cells(1, 11).value = "วันเดือนปีเกิด"
            Rangec.Cells(1, 12).value = "เลขประจำตัวประชาชน"
            Rangec.Cells(1, 13).value = "เงินเดือน(ถ้ามี)"
            Rangec.Cells(1, 14).value = "นโยบาย(ถ้ามี)"


            '-------------------------------------begin Write to Excel


            Dim RowTotal, CountRow As Integer

            ' CountRow starts on the header row and is incremented before each write, so the first
            ' person lands on row 2.
            CountRow = 1
            RowTotal = 1

            Result(0) = 0
            Result(1) = 0
            Result(2) = 0

            Result(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim CountC As Integer = 0
            For Each rowt As DataRow In dsPersonCode.Tables("PersonCode").Rows
                ' Pumping messages here lets the progress bar repaint during the long per-person
                ' query loop.
                System.Windows.Forms.Application.DoEvents()
                Result(1) += 1


                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                    ' Example: after 3 of 8 rows, Int(3 / 8 * 100) gives 37; the guard above stops
                    ' updates once BarMax is reached.
                    XtraProgressBar1.BarValue = Int((Result(1) / Result(0)) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & rowt.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                CountRow += 1
                CountC += 1

                ' Column 3 shows either PersonCode or PFID, depending on the radio button;
                ' appending "" turns DBNull into an empty string.
                If rbEmpCode.Checked = True Then
                    EmpCode = rowt.Item("PersonCode") & ""
                Else
                    EmpCode = rowt.Item("PFID") & ""
                End If

                ' Only rows with ChkPF = 1 and NoTawi50 equal to 0 or null are summed; only the
                ' first result row is read below.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    " & _
                              "FROM         PNT_Person INNER JOIN    " & _
                              "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                              "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & _
                              " PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                              "(IncomeAuto = 'E8' ) and  " & _
                              " PRT_Payment.Personid  = " & rowt.Item("Personid") & _
                              "  " & TmpYMP & _
                              "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "

                ' The empty Catch lets the loop continue when the table does not exist yet;
                ' GetDataset then refills it.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' The reset keeps a person with no matching rows at 0.00 instead of carrying over
                ' the previous person's sum.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If

                ComPF = 0
                ' This query has the same shape as the one above, but for IncomeAuto 'A22',
                ' aliased as ComPF.
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    " & _
                            "FROM         PNT_Person INNER JOIN    " & _
                            "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                            "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & _
                            " PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                            "(IncomeAuto = 'A22' ) and  " & _
                            " PRT_Payment.Personid  = " & rowt.Item("Personid") & _
                            "  " & TmpYMP & _
                            "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "

                Try

                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                ' The leading apostrophe makes Excel store the value as text, so leading zeros in
                ' codes survive and dates and ID numbers are not converted.
                Rangec.Cells(CountRow, 1).value = "'" & CountC
                Rangec.Cells(CountRow, 2).value = rowt.Item("Cmb2Code")
                Rangec.Cells(CountRow, 3).value = "'" & EmpCode
                Rangec.Cells(CountRow, 4).value = rowt.Item("InitialT")
                Rangec.Cells(CountRow, 5).value = rowt.Item("FNameT")
                Rangec.Cells(CountRow, 6).value = rowt.Item("LNameT")
                ' "#0.00" turns 1234.5 into "1234.50" and 0 into "0.00"; the cell receives a
                ' string.
                Rangec.Cells(CountRow, 7).value = Format(EmpPF, "#0.00")
                Rangec.Cells(CountRow, 8).value = Format(ComPF, "#0.00")
                Rangec.Cells(CountRow, 9).value = "'" & rowt.Item("PFDateStart")
                Rangec.Cells(CountRow, 10).value = "'" & rowt.Item("StartDate")
                Rangec.Cells(CountRow, 11).value = "'" & rowt.Item("BirthDate")
                Rangec.Cells(CountRow, 12).value = "'" & rowt.Item("IdentityID")
                Rangec.Cells(CountRow, 13).value = ""
                Rangec.Cells(CountRow, 14).value = ""
                ' The log receives exactly the code and amounts that were written to this row.
                SaveLogPF(rowt.Item("PersonID"), EmpCode, EmpPF, ComPF, LogMessage)

            Next

            ' Excel becomes visible only after all rows are written, and the workbook is left
            ' unsaved for the user.
            oExcel.Visible = True

            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' ckExcel signals the failure to the rest of the form; Quit runs inside its own Try
            ' with alerts off, so no save prompt or second exception escapes the handler.
            ckExcel = True
            Try
                oExcel.DisplayAlerts = False
                oExcel.Quit()
            Catch
            End Try
        End Try

    End Sub

End Class
