' Builds a new Excel workbook with one row per entry in the form's "PersonCode" table, then shows
' Excel to the user. For each row it runs two summing queries against the payment tables, narrowed
' by the caller's TmpYMP text. It writes the person's details and both totals to the sheet and
' passes the totals to SaveLogPF. It expects dsPersonCode to be loaded and calls getTempPF_Log
' first. It overwrites the form-level fields EmpCode, EmpPF, ComPF and sqlStr on every row.
Option Compare Text

Imports Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpYMP is appended straight after the Personid condition and before GROUP BY, so it must be
    ''' empty or begin with a connective such as "and" to keep the SQL valid.
    ''' </summary>
    Private Sub WriteToExcel_New_Mail(ByVal TmpYMP As String)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim dr As DataRow
        Dim dao As Mydata = New Mydata(adoConn)

        Dim ds As DataSet = New DataSet

        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim xlWorkBook As Workbook
        Dim xlWorkSheet1 As Worksheet
        Dim SSN As String
        ' arInt(0) holds the total row count and arInt(1) the running count; together they drive
        ' the progress bar.
        Dim arInt(2) As Long
        Dim PFID As String
        Dim rw As Integer
        Dim iCount As Integer
        Dim SSNStr As String
        Dim ck As Boolean
        Dim AcctType As String
        Dim EmpNameStr As String
        Dim EmpCodeStr As String
        Dim AccNo As String
        Dim CompName As String = ""

        Try
            getTempPF_Log()

            CompName = "บริษัท ตัวอย่าง จำกัด"

            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet1 = xlWorkBook.Worksheets("sheet1")

            Dim iRows As Integer
            Dim iCols As Integer
            iRows = dsPersonCode.Tables("PersonCode").Rows.Count

            ' Cells on a Range is indexed from its top-left and may reach past the range, so the
            ' last data row (iRows + 1, below the header) is still written.
            rng = xlWorkSheet1.Range("A1", "R" & iRows)
            rng.Cells(1, 1).value = "ลำดับที่"
            rng.Cells(1, 2).value = "รหัสสังกัด หรือ รหัสแผนก"
            rng.Cells(1, 3).value = "รหัสสมาชิก"
            rng.Cells(1, 4).value = "คำนำหน้าชื่อ"
            rng.Cells(1, 5).value = "ชื่อสมาชิก"
            rng.Cells(1, 6).value = "ชื่อสกุลสมาชิก"
            rng.Cells(1, 7).value = "เงินสะสม"
            rng.Cells(1, 8).value = "เงินสมทบ"
            rng.Cells(1, 9).value = "วันที่เป็นสมาชิก"
            rng.Cells(1, 10).value = "วันที่เข้างานวันแรก"
            rng.Cells(1, 11).value = "E-MAIL"
            rng.Cells(1, 12).value = "วันเดือนปีเกิด"
            rng.Cells(1, 13).value = "เลขประจำตัวประชาชน"
            rng.Cells(1, 14).value = "นโยบาย(ถ้ามี)"

            Dim i As Integer = 1
            Dim rwIndex As Integer = 1

            arInt(0) = 0
            arInt(1) = 0
            arInt(2) = 0
            arInt((0)) = dsPersonCode.Tables("PersonCode").Rows.Count


            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim iCount2 As Integer
            iCount2 = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar and handle input during the long loop.
                System.Windows.Forms.Application.DoEvents()
                arInt(1) = arInt(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Example: at row 25 of 200, Int(25 / 200 * 100) gives 12. With no rows the
                    ' loop body never runs, so there is no division by zero.
                    XtraProgressBar1.BarValue = Int(arInt(1) / arInt(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                ' rwIndex starts at the header row 1 and is raised before writing, so data starts
                ' at row 2, while iCount2 gives the 1-based sequence number.
                rwIndex += 1
                iCount2 += 1
                If rbEmpCode.Checked = True Then
                    EmpCode = dr.Item("PersonCode") & ""
                Else
                    EmpCode = dr.Item("PFID") & ""
                End If

                ' Sums Amount for this person where ChkPF is 1, NoTawi50 is 0 or null and
                ' IncomeAuto is 'E8'. CInt makes the embedded id numeric.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF  " & _
                "  FROM         PNT_Person INNER JOIN   " & _
                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & _
                " PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and " & _
                " PRT_Payment.Personid  = " & CInt(dr.Item("Personid")) & "  " & TmpYMP & _
                "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "
                ' On the first call the table may not exist yet, so the failure to clear it is
                ' ignored.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try

                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' The reset keeps a person with no matching rows at 0 rather than carrying over
                ' the previous person's sum.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If

                ComPF = 0

                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN   " & _
              " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
              " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  " & _
              "  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and " & _
              "  PRT_Payment.Personid  = " & CInt(dr.Item("Personid")) & "  " & TmpYMP & _
              "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "

                Try

                    dsComPF.Tables("ComPF").Clear()


                Catch ex As Exception

                End Try

                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                ' The leading apostrophe makes Excel keep the value as text, so codes keep leading
                ' zeros and dates are not reinterpreted.
                rng.Cells(rwIndex, 1).value = "'" & iCount2
                rng.Cells(rwIndex, 2).value = dr.Item("Cmb2Code")
                rng.Cells(rwIndex, 3).value = "'" & EmpCode
                rng.Cells(rwIndex, 4).value = dr.Item("InitialT")
                rng.Cells(rwIndex, 5).value = dr.Item("FNameT")
                rng.Cells(rwIndex, 6).value = dr.Item("LNameT")
                ' "#0.00" writes, for example, 1234.5 as "1234.50" and 0 as "0.00".
                rng.Cells(rwIndex, 7).value = Format(EmpPF, "#0.00")
                rng.Cells(rwIndex, 8).value = Format(ComPF, "#0.00")
                rng.Cells(rwIndex, 9).value = "'" & dr.Item("PFDateStart")
                rng.Cells(rwIndex, 10).value = "'" & dr.Item("StartDate")
                rng.Cells(rwIndex, 11).value = "'" & dr.Item("email")
                rng.Cells(rwIndex, 12).value = "'" & dr.Item("BirthDate")
                rng.Cells(rwIndex, 13).value = "'" & dr.Item("IdentityID")
                rng.Cells(rwIndex, 14).value = ""

                SaveLogPF(dr.Item("PersonID"), EmpCode, EmpPF, ComPF, CompName)

            Next



            ' On success the unsaved workbook is left open for the user, and Excel is not quit.
            xlApp.Visible = True
            XtraProgressBar1.Visible = False

        Catch ex As Exception
            ' ckExcel records the failure. Cleanup closes the workbook without saving, and any
            ' error during cleanup is swallowed.
            ckExcel = True
            Try
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            Catch
            End Try
        End Try

    End Sub

End Class
