' Exports provident fund contributions to a new Excel workbook, one row per person in the
' PersonCode table of dsPersonCode. For each person it runs two sum queries through the shared
' adapters, one for employee amounts coded E8 and one for company amounts coded A22. It then
' writes the row and passes both sums to SaveLogPF. The caller's TmpYMP text is spliced into both
' WHERE clauses, and ckExcel is set when the export fails.
#Region "Imports"
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
#End Region

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source of the export rows; its PersonCode table must supply PersonCode, PFID, Personid,
    ''' Cmb2Code, InitialT, FNameT and LNameT by the time the loop starts.
    ''' </summary>
    Dim dsPersonCode As New DataSet 'แฟ้มข้อมูลพนักงาน
    ''' <summary>
    ''' Reused for every person, so each query loads into the same fixed table name, EmpPF here and
    ''' ComPF below.
    ''' </summary>
    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet
    Private daComPF As New Mydata(adoConn)
    Private dsComPF As New DataSet
    Dim EmpCode, DeptCode, EmpPFstr, ComPFstr, EffDate, TmpYMP As String
    Dim EmpPF As Double
    Dim ComPF As Double
    ''' <summary>
    ''' Set True in the catch block of WriteToExcel; the success path never resets it.
    ''' </summary>
    Private ckExcel As Boolean

    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents DTPEffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    Private Sub WriteToExcel(ByVal TmpYMP As String)
        Dim ExcelApp As New Excel.Application() 'Application ของ EXCEL
        Dim daPerson As Mydata = New Mydata(adoConn)
        Dim dsPerson As DataSet = New DataSet
        Dim dr As DataRow
        Dim Day, Month, Year As String
        Dim ExcelRange As Excel.Range
        Dim ExcelWorkBook As Excel.Workbook
        Dim ExcelWorkSheet As Excel.Worksheet
        Dim ComName As String = ""

        Dim Count1, Count2 As Integer
        Dim CountData(2) As Long
        Dim tmp As Integer
        Dim CountCode As Integer

        Try


            ' Runs before the workbook exists; an exception here jumps to the catch block, which
            ' closes the still-hidden Excel instance.
            getTempPF_Log()


            ComName = "ศูนย์รับฝากหลักทรัพย์"
            ExcelWorkBook = ExcelApp.Workbooks.Add()
            ExcelWorkSheet = ExcelWorkBook.Worksheets("sheet1")

            CountCode = dsPersonCode.Tables("PersonCode").Rows.Count
            ' The range is anchored at A1, so Cells(row, column) below counts from sheet row 1,
            ' column A.
            ExcelRange = ExcelWorkSheet.Range("A1", "R" & CountCode)

            ' หัวตารางตั้งแต่ A1 - K1
            ExcelRange.Cells(1, 1).value = "CompanyID"
            ExcelRange.Cells(1, 2).value = "EmployeeID"
            ExcelRange.Cells(1, 3).value = "DeptCode"
            ExcelRange.Cells(1, 4).value = "TitleName"
            ExcelRange.Cells(1, 5).value = "FirstName"
            ExcelRange.Cells(1, 6).value = "LastName"
            ExcelRange.Cells(1, 7).value = "DataDate"
            ExcelRange.Cells(1, 8).value = "EmpAmt"
            ExcelRange.Cells(1, 9).value = "CompAmt"
            ExcelRange.Cells(1, 10).value = "ForwAmt"
            ExcelRange.Cells(1, 11).value = "Remark"

            ' Count2 is the sheet row; it is incremented before each write, so the first person
            ' lands on row 2 under the header.
            Count2 = 1
            Count1 = 1
            CountData(0) = 0
            CountData(1) = 0
            CountData(2) = 0

            CountData(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            tmp = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                CountData(1) = CountData(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage of rows done, for example the 3rd of 12 rows gives Int(3 / 12 *
                    ' 100) = 25; updates stop once BarValue reaches BarMax.
                    XtraProgressBar1.BarValue = Int(CountData(1) / CountData(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                Count2 = Count2 + 1

                tmp = tmp + 1
                ' The employee column shows either the person code or the PFID, depending on the
                ' radio button.
                If rbEmpCode.Checked = True Then
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If
                ' TmpYMP is appended after the person filter, so it must read as a continuation of
                ' the WHERE clause.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & dr("Personid") & "  " & TmpYMP & "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "

                ' On the first pass the table doesn't exist yet and the error is ignored; on later
                ' passes this empties the previous person's rows before the new result loads.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception
                End Try

                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' A person with no matching E8 rows is exported as 0.00; ComPF gets the same
                ' default for A22.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If

                ComPF = 0
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & dr("Personid") & "  " & TmpYMP & "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception
                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                ' EffDate is DDMM followed by the year, for example 5 March gives "0503" before
                ' the year.
                Day = Format(DTPEffDate.Value.Day, "00")
                Month = Format(DTPEffDate.Value.Month, "00")
                Year = Format(DTPEffDate.Value.Year, "00")


                If Val(Year < 2500) <> 0 Then
                    Year = Val(Year) + 543
                End If
                EffDate = Day & Month & Year

                ' The leading apostrophe makes Excel store the company code, employee code and
                ' date as text, keeping leading zeros.
                ExcelRange.Cells(Count2, 1).value = "'" & txtComCode.Text
                ExcelRange.Cells(Count2, 2).value = "'" & EmpCode
                ExcelRange.Cells(Count2, 3).value = dr("Cmb2Code")
                ExcelRange.Cells(Count2, 4).value = dr("InitialT")
                ExcelRange.Cells(Count2, 5).value = dr("FNameT")
                ExcelRange.Cells(Count2, 6).value = dr("LNameT")
                ExcelRange.Cells(Count2, 7).value = "'" & EffDate
                ExcelRange.Cells(Count2, 8).value = Format(EmpPF, "#0.00")
                ExcelRange.Cells(Count2, 9).value = Format(ComPF, "#0.00")
                ExcelRange.Cells(Count2, 10).value = ""
                ExcelRange.Cells(Count2, 11).value = ""

                ' Logs the same amounts that were written to the sheet, once per person.
                SaveLogPF(dr("PersonID"), EmpCode, EmpPF, ComPF, ComName)

            Next
            ' On success Excel is left open and visible for the user, with the workbook unsaved.
            ExcelApp.Visible = True
            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ckExcel = True
            Try
                ' Only an instance that was never shown is closed, without save prompts, and its
                ' COM object is released; cleanup errors are ignored.
                If Not ExcelApp.Visible Then
                    ExcelApp.DisplayAlerts = False
                    ExcelApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                End If
            Catch
            End Try
        End Try

    End Sub

End Class
