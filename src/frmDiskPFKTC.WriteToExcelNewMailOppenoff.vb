' Exports one row per person in dsPersonCode to a new ClosedXML workbook: identity fields, plus
' employee and company provident-fund totals summed from payment records. The caller's TmpYMP
' filter narrows those totals. Each exported row is also logged through SaveLogPF, after
' getTempPF_Log has run once beforehand. The file is saved under a time-stamped name in a tmpExcel
' folder beside the executable, replacing any earlier exports there, and is then opened with the
' associated program.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.MessageBox
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    Private Sub WriteToExcel_New_Mail_Oppenoff(ByVal TmpYMP As String) 'ขอ email,ที่ไม่มีจะโหลดเป็นช่องเปล่าๆ


        Dim xlWorkBook As New ClosedXML.Excel.XLWorkbook
        Dim xlWorkSheet1 As Object
        Dim chkL As Boolean
        Dim daSearchCode As New Mydata(adoConn)
        Dim dsSearchCode As New DataSet
        Dim strTawiCode As String
        Dim rowsmax As Integer
        Dim ISRec() As Long = New Long(2) {0, 0, 0}
        Dim ComName As String = ""


        Dim ss As String

        Dim tmpcol As String
        Dim DeptNoRpt As String
        Dim DeptNameRpt As String
        Dim DeptNameRpt1 As String

        Try
            xlWorkSheet1 = xlWorkBook.Worksheets.Add("sheet1")

            ' dsPersonCode must already be filled with a PersonCode table that has the columns
            ' read below; an empty table gives a header-only sheet.
            rowsmax = dsPersonCode.Tables("PersonCode").Rows.Count


            getTempPF_Log()

            ComName = "บริษัท ตัวอย่าง จำกัด"

            xlWorkSheet1.Cell(1, 1).SetValue("ลำดับที่")
            xlWorkSheet1.Cell(1, 2).SetValue("รหัสสังกัด หรือ รหัสแผนก")
            xlWorkSheet1.Cell(1, 3).SetValue("รหัสสมาชิก")
            xlWorkSheet1.Cell(1, 4).SetValue("คำนำหน้าชื่อ")
            xlWorkSheet1.Cell(1, 5).SetValue("ชื่อสมาชิก")
            xlWorkSheet1.Cell(1, 6).SetValue("ชื่อสกุลสมาชิก")
            xlWorkSheet1.Cell(1, 7).SetValue("เงินสะสม")
            xlWorkSheet1.Cell(1, 8).SetValue("เงินสมทบ")
            xlWorkSheet1.Cell(1, 9).SetValue("วันที่เป็นสมาชิก")
            xlWorkSheet1.Cell(1, 10).SetValue("วันที่เข้างานวันแรก")
            xlWorkSheet1.Cell(1, 11).SetValue("E-MAIL")
            xlWorkSheet1.Cell(1, 12).SetValue("วันเดือนปีเกิด")
            xlWorkSheet1.Cell(1, 13).SetValue("เลขประจำตัวประชาชน")
            xlWorkSheet1.Cell(1, 14).SetValue("นโยบาย(ถ้ามี)")


            Dim rowstmp As Integer
            Dim TmpMonth As Integer
            Dim tmpaddrow As Integer
            Dim i, n, rows1 As Integer
            n = 1
            rows1 = 1

            ISRec(0) = 0
            ISRec(1) = 0
            ISRec(2) = 0
            ' ISRec(0) holds the total row count and ISRec(1) the rows done so far; with 3 of 8
            ' done, the bar shows Int(3 / 8 * 100) = 37. The loop does not run on an empty table,
            ' so a zero total is never divided by.
            ISRec(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            i = 0
            For Each DR As DataRow In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                ISRec(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(ISRec(1) / ISRec(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & DR("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' Data rows start at sheet row 2 because n starts at 1 and is increased first; i
                ' is the sequence number written in column 1.
                n = n + 1
                i = i + 1
                ' The member code written to column 3 and to the log comes from PersonCode or
                ' PFID, depending on the radio button.
                If rbEmpCode.Checked = True Then
                    EmpCode = DR("PersonCode") & ""
                Else
                    EmpCode = DR("PFID") & ""
                End If


                ' TmpYMP is appended directly after the person condition, so it must be an empty
                ' string or start with a connective such as "and"; only payments coded E8 go into
                ' this total.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF " & _
                    "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & TmpYMP & "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "


                Try
                    ' Clear is wrapped in a Try so the first call, before the table exists in the
                    ' dataset, does not abort the export.
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' EmpPF is reset for each person, so someone with no matching payments gets 0
                ' rather than the previous person's total.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0)("SumPF")
                End If
                ComPF = 0

                ' The same query shape is used as for the employee total, but it sums payments
                ' coded A22.
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF " & _
                    "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & DR("Personid") & "  " & TmpYMP & " " & _
                    "   Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0)("ComPF")
                End If

                xlWorkSheet1.Cell(n, 1).SetValue(CStr(i))
                xlWorkSheet1.Cell(n, 2).SetValue(DR("Cmb2Code"))
                xlWorkSheet1.Cell(n, 3).SetValue(EmpCode)
                xlWorkSheet1.Cell(n, 4).SetValue(DR("InitialT"))
                xlWorkSheet1.Cell(n, 5).SetValue(DR("FNameT"))
                xlWorkSheet1.Cell(n, 6).SetValue(DR("LNameT"))
                ' "#0.00" writes fixed two-decimal text, for example 1234.5 becomes "1234.50" and
                ' 0 becomes "0.00".
                xlWorkSheet1.Cell(n, 7).SetValue(Format(EmpPF, "#0.00"))
                xlWorkSheet1.Cell(n, 8).SetValue(Format(ComPF, "#0.00"))
                ' Appending "" turns DBNull into an empty cell instead of throwing; a person
                ' without an email gets a blank column 11.
                xlWorkSheet1.Cell(n, 9).SetValue(DR("PFDateStart") & "")
                xlWorkSheet1.Cell(n, 10).SetValue(DR("StartDate") & "")
                xlWorkSheet1.Cell(n, 11).SetValue(DR("email") & "")
                xlWorkSheet1.Cell(n, 12).SetValue(DR("BirthDate") & "")
                xlWorkSheet1.Cell(n, 13).SetValue(DR("IdentityID") & "")
                xlWorkSheet1.Cell(n, 14).SetValue("")

                ' The log call runs once per exported row, using the same code and totals that
                ' were written to the sheet.
                Call SaveLogPF(CInt(DR("PersonID")), EmpCode, EmpPF, ComPF, ComName)

            Next

            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' Any failure in the loop only shows a message; the code below still saves whatever
            ' rows were written.
            MsgBox(Err.Description)
        End Try

        ' The name contains only the time of day, so two exports in the same second would produce
        ' the same name.
        Dim MyDirectory As String = "TmpData" & Now.ToString("HHmmss") & ".xlsx"


        Dim TxtFind As String = ""
        TxtFind = Application.StartupPath
        Try
            ' MkDir fails if the folder already exists, so the error is ignored.
            MkDir(TxtFind & "\tmpExcel")
        Catch ex As Exception
        End Try

        Try
            ' Every older .xlsx in the folder is deleted first, so normally only the latest export
            ' remains; files that cannot be deleted, for example because they are open, are
            ' skipped.
            Dim ImportexcelFiles As String() = Directory.GetFiles(TxtFind & "\tmpExcel", "*.xlsx")
            For Each strFilename As String In ImportexcelFiles
                Try
                    System.IO.File.Delete(strFilename)
                Catch ex As Exception
                End Try
            Next

            xlWorkBook.SaveAs(TxtFind & "\tmpExcel\" & MyDirectory)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try


        Try
            ' Opens the saved file with the program Windows associates with .xlsx; if saving
            ' failed, the error here is ignored.
            System.Diagnostics.Process.Start(TxtFind & "\tmpExcel\" & MyDirectory)
        Catch ex As Exception

        End Try
    End Sub

End Class ' ปิด ฟอร์ม
