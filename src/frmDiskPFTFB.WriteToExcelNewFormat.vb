' Exports PF figures for each person in dsPersonCode's PersonCode table to a new Excel workbook
' and logs each exported row. WriteToExcel_New writes a header row in English or Thai. For every
' person it then runs three SQL sums, each narrowed by the caller's TmpYMP fragment: employee
' contribution, company contribution and a weighted total of PF-flagged payments. It writes one
' sheet row and makes one SaveLogPF call per person. The form-level adapters and datasets are
' reused for every person, so each result table is cleared before it is refilled. Option Compare
' Text makes string comparisons here, such as Lang = "E", ignore case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents txtCoCode As System.Windows.Forms.TextBox
    Friend WithEvents DTP1 As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Holds the PersonCode table that drives the export, with one row per person. It supplies the
    ''' PersonID, PersonCode, PFID, Cmb2Code, InitialT, FNameT, LNameT and IdentityID columns, and
    ''' it must be filled before WriteToExcel_New runs.
    ''' </summary>
    Dim dsPersonCode As New DataSet

    ''' <summary>
    ''' Each per-person query has its own adapter and dataset pair: EmpPF and ComPF here, and
    ''' SumAllAmountPF in da and ds below.
    ''' </summary>
    Private daEmpPF As New Mydata(adoConn)
    Private dsEmpPF As New DataSet
    Private daComPF As New Mydata(adoConn)
    Private dsComPF As New DataSet

    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Dim EmpCode As String
    Dim DeptCode As String
    ''' <summary>
    ''' These per-person results are overwritten on each loop pass. The Str versions hold the
    ''' "#0.00" text passed to SaveLogPF.
    ''' </summary>
    Dim EmpPF As Double
    Dim ComPF As Double
    Dim EmpPFstr As String
    Dim ComPFstr As String
    ''' <summary>
    ''' WriteToExcel_New sets this to True when the export fails and never resets it.
    ''' </summary>
    Dim ckExcel As Boolean
    Dim EffDate As String
    Dim SumAllAmountPF As Double

    ''' <summary>
    ''' TmpYMP is appended verbatim after the PersonID condition in all three queries. It must
    ''' therefore be empty or a fragment that continues the WHERE clause before GROUP BY.
    ''' </summary>
    Private Sub WriteToExcel_New(ByVal TmpYMP As String)
        Dim daTmp As Mydata
        daTmp = New Mydata(adoConn)
        Dim dsTmp As DataSet
        dsTmp = New DataSet
        Dim RowDetail As DataRow


        Dim myExcel As Microsoft.Office.Interop.Excel.Application
        Dim newWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim newSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim RangeSelect As Microsoft.Office.Interop.Excel.Range
        myExcel = New Microsoft.Office.Interop.Excel.Application
        Dim EffDay As String
        Dim EndMonth As String
        Dim EndYear As String

        Dim rowID, row As Integer
        Dim Per(2) As Long
        Dim MyBank As String
        MyBank = ""
        Try

            ' This runs before the workbook is created, ahead of any of the per-person SaveLogPF
            ' calls.
            getTempPF_Log()


            MyBank = "ธนาคารกสิกรไทย(TFB)"
            newWorkBook = myExcel.Workbooks.Add
            newSheet = newWorkBook.Worksheets("sheet1")

            Dim Tcount As Integer
            Tcount = dsPersonCode.Tables("PersonCode").Rows.Count
            ' Cells on this range are indexed from A1, so Cells(r, c) is sheet row r, column c.
            ' Row 1 holds the headers and person n goes on row n + 1.
            RangeSelect = newSheet.Range("A1", "R" & Tcount)
            ' Any Lang other than E, in either case, gets the Thai headers.
            If Lang = "E" Then
                RangeSelect.Cells(1, 1).value = "CompanyID"
                RangeSelect.Cells(1, 2).value = "EmployeeID"
                RangeSelect.Cells(1, 3).value = "DeptCode"
                RangeSelect.Cells(1, 4).value = "TitleName"
                RangeSelect.Cells(1, 5).value = "FirstName"
                RangeSelect.Cells(1, 6).value = "LastName"
                RangeSelect.Cells(1, 7).value = "IdentityID"
                RangeSelect.Cells(1, 8).value = "DataDate"
                RangeSelect.Cells(1, 9).value = "ForwAmt"
                RangeSelect.Cells(1, 10).value = "EmpAmt"
                RangeSelect.Cells(1, 11).value = "CompAmt"
                RangeSelect.Cells(1, 12).value = "Remark"
            Else
                RangeSelect.Cells(1, 1).value = "รหัสบริษัท"
                RangeSelect.Cells(1, 2).value = "รหัสพนักงาน"
                RangeSelect.Cells(1, 3).value = "รหัสสังกัด"
                RangeSelect.Cells(1, 4).value = "คำนำหน้าชื่อ"
                RangeSelect.Cells(1, 5).value = "ชื่อ"
                RangeSelect.Cells(1, 6).value = "นามสกุล"
                RangeSelect.Cells(1, 7).value = "เลขบัตรประชาชน"
                RangeSelect.Cells(1, 8).value = "วันที่ข้อมูล"
                RangeSelect.Cells(1, 9).value = "ยอดเงินคำนวณ"
                RangeSelect.Cells(1, 10).value = "เงินสะสม"
                RangeSelect.Cells(1, 11).value = "เงินสมทบ"
                RangeSelect.Cells(1, 12).value = "หมายเหตุ"


            End If


            rowID = 1
            row = 1
            Per(0) = 0
            Per(1) = 0
            Per(2) = 0
            ' Per(0) is the total and Per(1) the count done so far. With 8 people, the third gives
            ' Int(3 / 8 * 100) = 37. An empty table skips the loop, so the division never sees a
            ' zero total.
            Per(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim xNumber As Integer
            xNumber = 0
            For Each RowDetail In dsPersonCode.Tables("PersonCode").Rows

                ' This lets the form repaint the progress bar between the blocking database and
                ' Excel calls.
                Application.DoEvents()
                Per(1) = Per(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(Per(1) / Per(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & RowDetail.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                rowID = rowID + 1
                xNumber = xNumber + 1

                ' The employee ID column shows PersonCode or PFID depending on the radio button.
                ' Appending "" turns a DBNull into an empty string.
                If rbEmpCode.Checked = True Then
                    EmpCode = RowDetail.Item("PersonCode") & ""
                Else
                    EmpCode = RowDetail.Item("PFID") & ""
                End If

                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF  " _
                & "  FROM         PNT_Person INNER JOIN  " _
                & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where" _
                    & "  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & RowDetail.Item("Personid") & "  " _
                & TmpYMP & "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "

                ' On the first pass the table does not exist yet, so Clear throws and the error is
                ' ignored. Later passes drop the previous person's row so that Rows(0) is not read
                ' from it.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")


                ' EmpPF is reset first so that a person with no E8 payments in the period exports
                ' 0.00.
                EmpPF = 0.0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0)("SumPF")
                End If


                ComPF = 0.0
                ' This query has the same shape as the EmpPF query but sums IncomeAuto A22
                ' payments instead.
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF  " _
                 & "  FROM         PNT_Person INNER JOIN  " _
                 & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                 & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where" _
                     & "  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & RowDetail.Item("Personid") & "  " _
                 & TmpYMP & "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0)("ComPF")
                End If

                SumAllAmountPF = 0.0
                ' This sums every PF-flagged payment for this company, each weighted by its income
                ' type's IncomeTypeNum. For example, amounts 20000 and 500 with multipliers 1 and
                ' -1 give 19500.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount * PR_ConfigIncome.IncomeTypeNum) as SumAllAmountPF  " _
                         & "  FROM         PNT_Person INNER JOIN  " _
                         & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                         & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN  " _
                         & "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where" _
                         & "  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (PRT_Payment.chkPF  =1 ) and  PRT_Payment.Personid  = " & RowDetail.Item("Personid") & "  " _
                         & TmpYMP & "   and  PR_ConfigIncome.ID_Company = " & CompanyID _
                         & "     Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "
                Try
                    ds.Tables("SumAllAmountPF").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "SumAllAmountPF")
                If ds.Tables("SumAllAmountPF").Rows.Count > 0 Then
                    SumAllAmountPF = ds.Tables("SumAllAmountPF").Rows(0)("SumAllAmountPF")
                End If


                ' The DTP1 date is the same on every row. EffDate is the day and month as two
                ' digits each, followed by the year, so 5 March starts with 0503.
                EffDay = Format(DTP1.Value.Day, "00")
                EndMonth = Format(DTP1.Value.Month, "00")
                EndYear = Format(DTP1.Value.Year, "00")
                If Val(EndYear < 2500) <> 0 Then
                    EndYear = Val(EndYear) + 543
                End If
                EffDate = EffDay & EndMonth & EndYear


                ' A leading apostrophe makes Excel keep the value as text, so codes and the date
                ' keep leading zeros such as 007.
                RangeSelect.Cells(rowID, 1).value = "'" & txtCoCode.Text
                RangeSelect.Cells(rowID, 2).value = "'" & EmpCode
                RangeSelect.Cells(rowID, 3).value = RowDetail.Item("Cmb2Code")
                RangeSelect.Cells(rowID, 4).value = RowDetail.Item("InitialT")
                RangeSelect.Cells(rowID, 5).value = RowDetail.Item("FNameT")
                RangeSelect.Cells(rowID, 6).value = RowDetail.Item("LNameT")
                RangeSelect.Cells(rowID, 7).value = RowDetail.Item("IdentityID")

                RangeSelect.Cells(rowID, 8).value = "'" & EffDate
                ' The #0.00 format gives two decimals and at least one integer digit: 1234.5
                ' becomes 1234.50 and 0 becomes 0.00.
                RangeSelect.Cells(rowID, 9).value = Format(SumAllAmountPF, "#0.00")
                RangeSelect.Cells(rowID, 10).value = Format(EmpPF, "#0.00")
                RangeSelect.Cells(rowID, 11).value = Format(ComPF, "#0.00")

                RangeSelect.Cells(rowID, 12).value = ""


                ' The log receives the same formatted strings as the sheet, together with the
                ' fixed MyBank label, once per person.
                EmpPFstr = Format(EmpPF, "#0.00")
                ComPFstr = Format(ComPF, "#0.00")
                SaveLogPF(RowDetail.Item("PersonID"), EmpCode, EmpPFstr, ComPFstr, MyBank)

            Next

            ' The workbook is shown only after every row is written. The catch block tests this
            ' flag to tell a finished export from a failed one.
            myExcel.Visible = True
            XtraProgressBar1.Visible = False
        Catch exp As Exception
            ' Any error ends the export and sets ckExcel. A workbook not yet shown is discarded
            ' and its Excel process closed.
            ckExcel = True
            If Not myExcel.Visible Then
                myExcel.DisplayAlerts = False
                myExcel.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(myExcel)
            End If

        End Try

    End Sub


End Class
