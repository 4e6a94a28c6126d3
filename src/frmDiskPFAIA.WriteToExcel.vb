' Builds a provident-fund contribution sheet in a new Excel workbook through COM automation, with
' one row for each row of the PersonCode table. The title block and the column layout depend on
' ChkCust, then on the chkper and chkExcelCodePF boxes. For each person, the employee and company
' amounts come from dvEmpPF and dvComPF, and a positive ModulClass.FindPF result overrides them.
' The row is then written, added to running totals and logged through SaveLogPF. After the loop
' come an optional totals row, an optional text export and the display of Excel; on any error
' Excel is quit and released and the exception is rethrown. Option Compare Text makes every string
' comparison in this file case-insensitive, including the ChkCust tests and ConvM's language flag.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Data.DataRow
Imports ClosedXML.Excel


Partial Public Class frmDiskPFAIA
#Region "WriteToExcel"


    ''' <summary>
    ''' Fills rows 1 to 5 with the title block and row 6 with column headers. Each person then goes
    ''' on the next row from row 7 down. Position always holds the row being written, so header,
    ''' data and totals stay aligned only while each layout branch uses the same column numbers in
    ''' all three places.
    ''' </summary>
    Private Sub WriteToExcel()
        ' Starts a separate Excel instance on every call. On success the instance is left running
        ' and visible for the user, with the workbook unsaved. Only the Catch block quits it.
        Dim xlApp As New Excel.Application
        Dim dr As DataRow
        Dim Position As Integer
        Dim xlSheet As Excel.Worksheet
        Dim xlRng As Excel.Range
        Dim xlBook As Excel.Workbook
        Dim pfData As New Mydata(adoConn)
        Dim RptName As String
        Dim strID As String
        Dim intI, intJ, ColI As Integer
        Dim dsPartTime As New DataSet
        ' Index 0 holds the number of persons and index 1 the number processed so far; the
        ' progress bar percentage is built from these two.
        Dim arTot(2) As Long
        Dim strCheckTra As String = ""
        Dim strOrderBy As String
        Dim StartDate, StrDay, StrMonth, StrYear As String
        Dim i As Integer
        ''''''''''' Temp PF Log '''''''''
        Dim totEmpPF, totComPF As Double
        ''''''''''''''''''''''''''''''''''''
        Try
        ' Workbooks.Add creates a new workbook, and the sheet is then looked up by name, so the
        ' new workbook must contain a sheet called Sheet1. If it does not, the error goes to the
        ' Catch block.
        xlBook = xlApp.Workbooks.Add
        xlSheet = CType(xlBook.Worksheets("sheet1"), Excel.Worksheet)
        ' The person count is used only to size xlRng below.
        intI = Me.dsPersonCode.Tables("PersonCode").Rows.Count

        ' Math.Max keeps the address valid (R1 instead of R0) when there are no persons. Because
        ' the range starts at A1, xlRng.Cells(r, c) addresses sheet row r and column c. Excel lets
        ' Cells reach past the range's own bounds, which is why rows after R-count and columns S
        ' to U can still be written.
        xlRng = xlSheet.Range("A1", "R" & CStr(Math.Max(intI, 1)))
        ' Running totals of the written employee and company amounts, used only by the optional
        ' totals row.
        totEmpPF = 0
        totComPF = 0
        ' Runs once before any person row is read; dvEmpPF and dvComPF are filtered per person
        ' inside the loop.
        getTempPF_Log()
        Dim logstr As String
        ' The same tag is passed to SaveLogPF for every row.
        logstr = "AIA"
        ' Four header layouts are possible. Because ChkCust is tested first, chkper and
        ' chkExcelCodePF change nothing for the two named customer codes.
        If ChkCust = "bramerio" Then
            xlRng.Cells(1, 1).value = "Provident Fund : " & txtFundCode.Text
            ' ConvM gets a 1-based month: SelectedIndex 0 gives 1 and "January". With no selection
            ' the index is -1, giving 0, ConvM returns Nothing, and the title shows no month name.
            xlRng.Cells(2, 1).value = "Contributions Of : " & ConvM(cmbMonth.SelectedIndex + 1, "E") & " " & cmbYear.Text
            xlRng.Cells(3, 1).value = "Company Code : " & txtCoCode.Text
            xlRng.Cells(4, 1).value = "Company Name : " & txtCoName.Text
            ' Row 5 holds the DOE and DOP labels above the two day/month/year date groups.
            xlRng.Cells(5, 6).value = "DOE"
            xlRng.Cells(5, 9).value = "DOP"

            ' When the policy box is ticked, the policy text from txtpolicy and the company's
            ' DocPF value go in columns 8 and 9 of rows 1 and 2, after Thai labels in column 8.
            If chkpolicy.Checked = True Then
                ' CompanyID is joined into the query text as it stands.
                sqlStr = " SELECT  *  FROM  PR_ConfigCompany  where   ID_company  = " & CompanyID
                Try
                    ' Clearing removes rows from an earlier run, so Rows(0) below belongs to this
                    ' company. On the first run the table does not exist yet, the lookup returns
                    ' Nothing, and the empty Catch ignores the resulting error.
                    ds.Tables("PF_com_id").Clear()
                Catch ex As Exception

                End Try
                ' Loads the PR_ConfigCompany rows for this company into the PF_com_id table of the
                ' shared dataset ds.
                da.GetDataset(ds, sqlStr, "PF_com_id")
                xlRng.Cells(1, 8).value = "นโยบายการลงทุน :"
                xlRng.Cells(2, 8).value = "เลขที่กองทุน :"
                xlRng.Cells(1, 9).value = txtpolicy.Text
                ' Requires at least one matching company row; an empty result raises an error that
                ' ends the export through the outer Catch. Appending "" turns a DBNull DocPF into
                ' an empty string before Trim.
                xlRng.Cells(2, 9).value = Trim(ds.Tables("PF_com_id").Rows(0).Item("DocPF") & "")
            End If

            ' Row 6 is the header row. The loop increments Position before writing, so the first
            ' person lands on row 7.
            Position = 6
            ColI = 1
            ' This layout has 19 columns: INV Plan in column 2, the DOE date split into columns 7
            ' to 9, and the DOP date in columns 10 to 12.
            xlRng.Cells(Position, 1).value = "NO"
            xlRng.Cells(Position, 2).value = "INV Plan"
            xlRng.Cells(Position, 3).value = "MEM_NO"
            xlRng.Cells(Position, 4).value = "TITLE"
            xlRng.Cells(Position, 5).value = "FIRST NAME"
            xlRng.Cells(Position, 6).value = "LAST NAME"
            xlRng.Cells(Position, 7).value = "dd"
            xlRng.Cells(Position, 8).value = "mm"
            xlRng.Cells(Position, 9).value = "yyyy"
            xlRng.Cells(Position, 10).value = "dd"
            xlRng.Cells(Position, 11).value = "mm"
            xlRng.Cells(Position, 12).value = "yyyy"
            xlRng.Cells(Position, 13).value = "ID CARD NO."
            xlRng.Cells(Position, 14).value = "TAX_ID"
            xlRng.Cells(Position, 15).value = "EE_CON"
            xlRng.Cells(Position, 16).value = "ER_CON"
            xlRng.Cells(Position, 17).value = "SALARY"
            xlRng.Cells(Position, 18).value = "DEPT_NAME"
            xlRng.Cells(Position, 19).value = "SEX"
        ElseIf ChkCust = "solneren" Then
            ' Same title block as the first customer code, but the DOE and DOP labels sit over
            ' columns 7 and 10.
            xlRng.Cells(1, 1).value = "Provident Fund : " & txtFundCode.Text
            xlRng.Cells(2, 1).value = "Contributions Of : " & ConvM(cmbMonth.SelectedIndex + 1, "E") & " " & cmbYear.Text
            xlRng.Cells(3, 1).value = "Company Code : " & txtCoCode.Text
            xlRng.Cells(4, 1).value = "Company Name : " & txtCoName.Text
            xlRng.Cells(5, 7).value = "DOE"
            xlRng.Cells(5, 10).value = "DOP"
            If chkpolicy.Checked = True Then
                sqlStr = " SELECT  *  FROM  PR_ConfigCompany  where   ID_company  = " & CompanyID
                Try
                    ds.Tables("PF_com_id").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "PF_com_id")
                xlRng.Cells(1, 8).value = "นโยบายการลงทุน :"
                xlRng.Cells(2, 8).value = "เลขที่กองทุน :"
                xlRng.Cells(1, 9).value = txtpolicy.Text
                xlRng.Cells(2, 9).value = Trim(ds.Tables("PF_com_id").Rows(0).Item("DocPF") & "")
            End If

            Position = 6
            ColI = 1
            ' Same 19 columns as the first layout, plus EE% and ER% in columns 20 and 21.
            xlRng.Cells(Position, 1).value = "NO"
            xlRng.Cells(Position, 2).value = "INV Plan"
            xlRng.Cells(Position, 3).value = "MEM_NO"
            xlRng.Cells(Position, 4).value = "TITLE"
            xlRng.Cells(Position, 5).value = "FIRST NAME"
            xlRng.Cells(Position, 6).value = "LAST NAME"
            xlRng.Cells(Position, 7).value = "dd"
            xlRng.Cells(Position, 8).value = "mm"
            xlRng.Cells(Position, 9).value = "yyyy"
            xlRng.Cells(Position, 10).value = "dd"
            xlRng.Cells(Position, 11).value = "mm"
            xlRng.Cells(Position, 12).value = "yyyy"
            xlRng.Cells(Position, 13).value = "ID CARD NO."
            xlRng.Cells(Position, 14).value = "TAX_ID"
            xlRng.Cells(Position, 15).value = "EE_CON"
            xlRng.Cells(Position, 16).value = "ER_CON"
            xlRng.Cells(Position, 17).value = "SALARY"
            xlRng.Cells(Position, 18).value = "DEPT_NAME"
            xlRng.Cells(Position, 19).value = "SEX"
            xlRng.Cells(Position, 20).value = "EE%"
            xlRng.Cells(Position, 21).value = "ER%"
        ElseIf chkper.Checked = True Then
            ' Used when no customer code matched and chkper is ticked; the percentage columns are
            ' always present here.
            xlRng.Cells(1, 1).value = "Provident Fund : " & txtFundCode.Text
            xlRng.Cells(2, 1).value = "Contributions Of : " & ConvM(cmbMonth.SelectedIndex + 1, "E") & " " & cmbYear.Text
            xlRng.Cells(3, 1).value = "Company Code : " & txtCoCode.Text
            xlRng.Cells(4, 1).value = "Company Name : " & txtCoName.Text
            xlRng.Cells(5, 6).value = "DOE"
            xlRng.Cells(5, 9).value = "DOP"
            If chkpolicy.Checked = True Then
                sqlStr = " SELECT  *  FROM  PR_ConfigCompany  where   ID_company  = " & CompanyID
                Try
                    ds.Tables("PF_com_id").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "PF_com_id")
                xlRng.Cells(1, 8).value = "นโยบายการลงทุน :"
                xlRng.Cells(2, 8).value = "เลขที่กองทุน :"
                xlRng.Cells(1, 9).value = txtpolicy.Text
                xlRng.Cells(2, 9).value = Trim(ds.Tables("PF_com_id").Rows(0).Item("DocPF") & "")
            End If

            Position = 6
            ColI = 1
            ' The box decides whether an INV_Plan column is included. Without it, every later
            ' column moves one place to the left.
            If chkExcelCodePF.Checked = True Then
                ' 21 columns, the same order as the second customer layout.
                xlRng.Cells(Position, 1).value = "NO"
                xlRng.Cells(Position, 2).value = "INV_Plan"
                xlRng.Cells(Position, 3).value = "MEM_NO"
                xlRng.Cells(Position, 4).value = "TITLE"
                xlRng.Cells(Position, 5).value = "FIRST NAME"
                xlRng.Cells(Position, 6).value = "LAST NAME"
                xlRng.Cells(Position, 7).value = "dd"
                xlRng.Cells(Position, 8).value = "mm"
                xlRng.Cells(Position, 9).value = "yyyy"
                xlRng.Cells(Position, 10).value = "dd"
                xlRng.Cells(Position, 11).value = "mm"
                xlRng.Cells(Position, 12).value = "yyyy"
                xlRng.Cells(Position, 13).value = "ID CARD NO."
                xlRng.Cells(Position, 14).value = "TAX_ID"
                xlRng.Cells(Position, 15).value = "EE_CON"
                xlRng.Cells(Position, 16).value = "ER_CON"
                xlRng.Cells(Position, 17).value = "SALARY"
                xlRng.Cells(Position, 18).value = "DEPT_NAME"
                xlRng.Cells(Position, 19).value = "SEX"
                xlRng.Cells(Position, 20).value = "EE%"
                xlRng.Cells(Position, 21).value = "ER%"
            Else
                ' 20 columns. MEM_NO is in column 2, the dates are in 6 to 8 and 9 to 11, EE_CON
                ' and ER_CON are in 14 and 15, and EE% and ER% are in 19 and 20.
                xlRng.Cells(Position, 1).value = "NO"
                xlRng.Cells(Position, 2).value = "MEM_NO"
                xlRng.Cells(Position, 3).value = "TITLE"
                xlRng.Cells(Position, 4).value = "FIRST NAME"
                xlRng.Cells(Position, 5).value = "LAST NAME"
                xlRng.Cells(Position, 6).value = "dd"
                xlRng.Cells(Position, 7).value = "mm"
                xlRng.Cells(Position, 8).value = "yyyy"
                xlRng.Cells(Position, 9).value = "dd"
                xlRng.Cells(Position, 10).value = "mm"
                xlRng.Cells(Position, 11).value = "yyyy"
                xlRng.Cells(Position, 12).value = "ID CARD NO."
                xlRng.Cells(Position, 13).value = "TAX_ID"
                xlRng.Cells(Position, 14).value = "EE_CON"
                xlRng.Cells(Position, 15).value = "ER_CON"
                xlRng.Cells(Position, 16).value = "SALARY"
                xlRng.Cells(Position, 17).value = "DEPT_NAME"
                xlRng.Cells(Position, 18).value = "SEX"
                xlRng.Cells(Position, 19).value = "EE%"
                xlRng.Cells(Position, 20).value = "ER%"
            End If
        Else
            ' Fallback layout when no customer code matched and chkper is not ticked; it has no
            ' percentage columns.
            xlRng.Cells(1, 1).value = "Provident Fund : " & txtFundCode.Text
            xlRng.Cells(2, 1).value = "Contributions Of : " & ConvM(cmbMonth.SelectedIndex + 1, "E") & " " & cmbYear.Text
            xlRng.Cells(3, 1).value = "Company Code : " & txtCoCode.Text
            xlRng.Cells(4, 1).value = "Company Name : " & txtCoName.Text
            xlRng.Cells(5, 6).value = "DOE"
            xlRng.Cells(5, 9).value = "DOP"
            If chkpolicy.Checked = True Then
                sqlStr = " SELECT  *  FROM  PR_ConfigCompany  where   ID_company  = " & CompanyID
                Try
                    ds.Tables("PF_com_id").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "PF_com_id")
                xlRng.Cells(1, 8).value = "นโยบายการลงทุน :"
                xlRng.Cells(2, 8).value = "เลขที่กองทุน :"
                xlRng.Cells(1, 9).value = txtpolicy.Text
                xlRng.Cells(2, 9).value = Trim(ds.Tables("PF_com_id").Rows(0).Item("DocPF") & "")
            End If

            Position = 6
            ColI = 1
            If chkExcelCodePF.Checked = True Then
                ' 19 columns, identical to the first customer layout.
                xlRng.Cells(Position, 1).value = "NO"
                xlRng.Cells(Position, 2).value = "INV_Plan"
                xlRng.Cells(Position, 3).value = "MEM_NO"
                xlRng.Cells(Position, 4).value = "TITLE"
                xlRng.Cells(Position, 5).value = "FIRST NAME"
                xlRng.Cells(Position, 6).value = "LAST NAME"
                xlRng.Cells(Position, 7).value = "dd"
                xlRng.Cells(Position, 8).value = "mm"
                xlRng.Cells(Position, 9).value = "yyyy"
                xlRng.Cells(Position, 10).value = "dd"
                xlRng.Cells(Position, 11).value = "mm"
                xlRng.Cells(Position, 12).value = "yyyy"
                xlRng.Cells(Position, 13).value = "ID CARD NO."
                xlRng.Cells(Position, 14).value = "TAX_ID"
                xlRng.Cells(Position, 15).value = "EE_CON"
                xlRng.Cells(Position, 16).value = "ER_CON"
                xlRng.Cells(Position, 17).value = "SALARY"
                xlRng.Cells(Position, 18).value = "DEPT_NAME"
                xlRng.Cells(Position, 19).value = "SEX"
            Else
                ' 18 columns, ending with SEX in column 18; EE_CON and ER_CON are in 14 and 15.
                xlRng.Cells(Position, 1).value = "NO"
                xlRng.Cells(Position, 2).value = "MEM_NO"
                xlRng.Cells(Position, 3).value = "TITLE"
                xlRng.Cells(Position, 4).value = "FIRST NAME"
                xlRng.Cells(Position, 5).value = "LAST NAME"
                xlRng.Cells(Position, 6).value = "dd"
                xlRng.Cells(Position, 7).value = "mm"
                xlRng.Cells(Position, 8).value = "yyyy"
                xlRng.Cells(Position, 9).value = "dd"
                xlRng.Cells(Position, 10).value = "mm"
                xlRng.Cells(Position, 11).value = "yyyy"
                xlRng.Cells(Position, 12).value = "ID CARD NO."
                xlRng.Cells(Position, 13).value = "TAX_ID"
                xlRng.Cells(Position, 14).value = "EE_CON"
                xlRng.Cells(Position, 15).value = "ER_CON"
                xlRng.Cells(Position, 16).value = "SALARY"
                xlRng.Cells(Position, 17).value = "DEPT_NAME"
                xlRng.Cells(Position, 18).value = "SEX"
            End If
        End If

        ' arTot(0) is never zero inside the loop, because the loop only runs when the table has
        ' rows, so the percentage below cannot divide by zero.
        arTot(0) = 0
        arTot(1) = 0
        arTot(2) = 0
        arTot(0) = Me.dsPersonCode.Tables("PersonCode").Rows.Count
        ' The progress bar is shown for the whole loop and hidden only on the success path.
        Me.XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        i = 0
        ' Each PersonCode row becomes exactly one sheet row, one log entry and one contribution to
        ' the totals.
        For Each dr In Me.dsPersonCode.Tables("PersonCode").Rows
            ' Lets the form repaint the progress bar. Other UI events can also run between rows
            ' while the export is in progress.
            System.Windows.Forms.Application.DoEvents()
            arTot(1) = arTot(1) + 1
            ' Example: on the 3rd of 8 persons, 3 / 8 * 100 = 37.5, and Int gives 37. Once
            ' BarValue reaches BarMax, the bar and its text stop updating.
            If XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                Me.XtraProgressBar1.BarValue = CInt(Int((arTot(1) / arTot(0) * 100)))
                ' The bar text names the person now being written.
                XtraProgressBar1.TextBegin = "Sheet1  " & dr("PersonCode") & "  "
                Me.XtraProgressBar1.BarPerformStep(False)
            End If

            ' Advance to this person's row before any cell is written.
            Position = Position + 1
            ' i is the running number shown in the NO column, starting at 1.
            i = i + 1
            ' EmpCode, EmpPF and ComPF are not declared in this method, so they are class state
            ' set for each person. With PFID chosen, a leading apostrophe makes Excel store the
            ' value as text and keep leading zeros. SaveLogPF receives the same
            ' apostrophe-prefixed code.
            If rbEmpCode.Checked = True Then
                EmpCode = dr("PersonCode") & ""
            Else
                EmpCode = "'" & dr("PFID") & ""
            End If
            ''''''''''' Temp PF Log '''''''''
            EmpPF = 0
            ' The filter compares PersonID as a number; only the first matching row is used. With
            ' no match, EmpPF stays 0.
            dvEmpPF.RowFilter = "PersonID = " & dr("PersonID") & " "
            If dvEmpPF.Count > 0 Then
                EmpPF = dvEmpPF(0).Row("EmpPF")
            End If
            ' FindPF is called twice with the same arguments. Only a result above zero replaces
            ' the amount from the view; zero or a negative result keeps it.
            If ModulClass.FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E") > 0 Then
                EmpPF = ModulClass.FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "E")
            End If

            ' Company amount: reset, take the first row of dvComPF for this person, then let a
            ' positive FindPF result with "C" replace it.
            ComPF = 0
            dvComPF.RowFilter = "PersonID = " & dr("PersonID") & " "
            If dvComPF.Count > 0 Then
                ComPF = dvComPF(0).Row("ComPF")
            End If

            If ModulClass.FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "C") > 0 Then
                ComPF = ModulClass.FindPF(EmpPF, dr("PersonID"), mccBankName.Value, "C")
            End If

            ' This branch must mirror the header branch above, column for column. Any column added
            ' or moved in a header layout needs the same change here and in the totals row.
            If ChkCust = "bramerio" Then
                xlRng.Cells(Position, 1).value = i
                ' Prefixing "" turns a DBNull BranchPFID into an empty string.
                xlRng.Cells(Position, 2).value = "" & dr("BranchPFID")
                xlRng.Cells(Position, 3).value = "" & EmpCode
                xlRng.Cells(Position, 4).value = dr("InitialT")
                xlRng.Cells(Position, 5).value = dr("FNameT")
                xlRng.Cells(Position, 6).value = dr("LNameT")
                ' A DBNull or empty StartDate leaves the three date cells blank.
                If dr("StartDate") & "" <> "" Then
                    ' The date is formatted as dd/MM/yyyy and then cut by position: characters 1
                    ' to 2 are the day, 4 to 5 the month and 7 to 10 the year. The slash is the
                    ' current culture's date separator and the year follows the culture's
                    ' calendar. The cuts hold only while the separator is one character.
                    StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                    StrDay = Mid(StartDate, 1, 2)
                    StrMonth = Mid(StartDate, 4, 2)
                    StrYear = Mid(StartDate, 7, 4)
                    xlRng.Cells(Position, 7).Value = StrDay
                    xlRng.Cells(Position, 8).value = StrMonth
                    xlRng.Cells(Position, 9).value = StrYear
                End If

                ' Same split for PFDateStart into columns 10 to 12.
                If dr("PFDateStart") & "" <> "" Then
                    StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                    StrDay = Mid(StartDate, 1, 2)
                    StrMonth = Mid(StartDate, 4, 2)
                    StrYear = Mid(StartDate, 7, 4)
                    xlRng.Cells(Position, 10).value = StrDay
                    xlRng.Cells(Position, 11).value = StrMonth
                    xlRng.Cells(Position, 12).value = StrYear
                End If

                ' The leading apostrophe keeps the ID and tax numbers as text, so Excel does not
                ' drop leading zeros or switch to scientific notation.
                xlRng.Cells(Position, 13).value = "'" & dr("IdentityID") & ""
                xlRng.Cells(Position, 14).value = "'" & dr("TaxID") & ""
                ''''''''''''''''''' Temp PF Log ''''''''''''''
                xlRng.Cells(Position, 15).value = EmpPF
                ' The amounts written here are the same EmpPF and ComPF values that go into the
                ' totals and into SaveLogPF.
                xlRng.Cells(Position, 16).value = ComPF
                xlRng.Cells(Position, 17).value = dr("Salary")
                ' Cmb1Code fills the column headed DEPT_NAME.
                xlRng.Cells(Position, 18).value = dr("Cmb1Code")
                ' A SexID of 1 gives M; any other value gives F.
                If dr("SexID") = 1 Then
                    xlRng.Cells(Position, 19).value = "M"
                Else
                    xlRng.Cells(Position, 19).value = "F"
                End If
                ' The totals add exactly the amounts written in this row.
                totEmpPF = totEmpPF + EmpPF
                totComPF = totComPF + ComPF
            ElseIf ChkCust = "solneren" Then
                ' Same cells as the first customer layout, plus PFPay and PFCPay under EE% and
                ' ER%, written as stored.
                xlRng.Cells(Position, 1).value = i
                xlRng.Cells(Position, 2).value = "" & dr("BranchPFID")
                xlRng.Cells(Position, 3).value = "" & EmpCode
                xlRng.Cells(Position, 4).value = dr("InitialT")
                xlRng.Cells(Position, 5).value = dr("FNameT")
                xlRng.Cells(Position, 6).value = dr("LNameT")
                If dr("StartDate") & "" <> "" Then
                    StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                    StrDay = Mid(StartDate, 1, 2)
                    StrMonth = Mid(StartDate, 4, 2)
                    StrYear = Mid(StartDate, 7, 4)
                    xlRng.Cells(Position, 7).Value = StrDay
                    xlRng.Cells(Position, 8).value = StrMonth
                    xlRng.Cells(Position, 9).value = StrYear
                End If

                If dr("PFDateStart") & "" <> "" Then
                    StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                    StrDay = Mid(StartDate, 1, 2)
                    StrMonth = Mid(StartDate, 4, 2)
                    StrYear = Mid(StartDate, 7, 4)
                    xlRng.Cells(Position, 10).value = StrDay
                    xlRng.Cells(Position, 11).value = StrMonth
                    xlRng.Cells(Position, 12).value = StrYear
                End If

                xlRng.Cells(Position, 13).value = "'" & dr("IdentityID") & ""
                xlRng.Cells(Position, 14).value = "'" & dr("TaxID") & ""
                ''''''''''''''''''' Temp PF Log ''''''''''''''
                xlRng.Cells(Position, 15).value = EmpPF
                xlRng.Cells(Position, 16).value = ComPF
                xlRng.Cells(Position, 17).value = dr("Salary")
                xlRng.Cells(Position, 18).value = dr("Cmb1Code")
                If dr("SexID") = 1 Then
                    xlRng.Cells(Position, 19).value = "M"
                Else
                    xlRng.Cells(Position, 19).value = "F"
                End If
                ' The percentage columns are filled only in layouts whose header row has EE% and
                ' ER%.
                xlRng.Cells(Position, 20).value = dr("PFPay")
                xlRng.Cells(Position, 21).value = dr("PFCPay")
                totEmpPF = totEmpPF + EmpPF
                totComPF = totComPF + ComPF
            Else
                ' The two nested tests here must match the chkper and chkExcelCodePF tests used
                ' for the headers.
                If chkper.Checked = True Then
                    If chkExcelCodePF.Checked = True Then
                        ' 21-column row with the INV_Plan column, matching the chkper header with
                        ' chkExcelCodePF ticked.
                        xlRng.Cells(Position, 1).value = i
                        xlRng.Cells(Position, 2).value = "" & dr("BranchPFID")
                        xlRng.Cells(Position, 3).value = "" & EmpCode
                        xlRng.Cells(Position, 4).value = dr("InitialT")
                        xlRng.Cells(Position, 5).value = dr("FNameT")
                        xlRng.Cells(Position, 6).value = dr("LNameT")
                        If dr("StartDate") & "" <> "" Then
                            StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 7).Value = StrDay
                            xlRng.Cells(Position, 8).value = StrMonth
                            xlRng.Cells(Position, 9).value = StrYear
                        End If

                        If dr("PFDateStart") & "" <> "" Then
                            StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 10).value = StrDay
                            xlRng.Cells(Position, 11).value = StrMonth
                            xlRng.Cells(Position, 12).value = StrYear
                        End If

                        xlRng.Cells(Position, 13).value = "'" & dr("IdentityID") & ""
                        xlRng.Cells(Position, 14).value = "'" & dr("TaxID") & ""
                        ''''''''''''''''''' Temp PF Log ''''''''''''''
                        xlRng.Cells(Position, 15).value = EmpPF
                        xlRng.Cells(Position, 16).value = ComPF
                        xlRng.Cells(Position, 17).value = dr("Salary")
                        xlRng.Cells(Position, 18).value = dr("Cmb1Code")
                        If dr("SexID") = 1 Then
                            xlRng.Cells(Position, 19).value = "M"
                        Else
                            xlRng.Cells(Position, 19).value = "F"
                        End If
                        xlRng.Cells(Position, 20).value = dr("PFPay")
                        xlRng.Cells(Position, 21).value = dr("PFCPay")
                        totEmpPF = totEmpPF + EmpPF
                        totComPF = totComPF + ComPF
                    Else
                        ' Shifted row without BranchPFID. Each field sits one column left of the
                        ' INV_Plan layout, so the amounts go in 14 and 15 and the percentages in
                        ' 19 and 20.
                        xlRng.Cells(Position, 1).value = i
                        xlRng.Cells(Position, 2).value = "" & EmpCode
                        xlRng.Cells(Position, 3).value = dr("InitialT")
                        xlRng.Cells(Position, 4).value = dr("FNameT")
                        xlRng.Cells(Position, 5).value = dr("LNameT")
                        If dr("StartDate") & "" <> "" Then
                            StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 6).Value = StrDay
                            xlRng.Cells(Position, 7).value = StrMonth
                            xlRng.Cells(Position, 8).value = StrYear
                        End If

                        If dr("PFDateStart") & "" <> "" Then
                            StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 9).value = StrDay
                            xlRng.Cells(Position, 10).value = StrMonth
                            xlRng.Cells(Position, 11).value = StrYear
                        End If

                        xlRng.Cells(Position, 12).value = "'" & dr("IdentityID") & ""
                        xlRng.Cells(Position, 13).value = "'" & dr("TaxID") & ""
                        ''''''''''''''''''' Temp PF Log ''''''''''''''
                        xlRng.Cells(Position, 14).value = EmpPF
                        xlRng.Cells(Position, 15).value = ComPF
                        xlRng.Cells(Position, 16).value = dr("Salary")
                        xlRng.Cells(Position, 17).value = dr("Cmb1Code")
                        If dr("SexID") = 1 Then
                            xlRng.Cells(Position, 18).value = "M"
                        Else
                            xlRng.Cells(Position, 18).value = "F"
                        End If
                        ' PFPay and PFCPay go under the shifted EE% and ER% headers in columns 19
                        ' and 20.
                        xlRng.Cells(Position, 19).value = dr("PFPay")
                        xlRng.Cells(Position, 20).value = dr("PFCPay")
                        totEmpPF = totEmpPF + EmpPF
                        totComPF = totComPF + ComPF
                    End If
                Else
                    If chkExcelCodePF.Checked = True Then
                        ' Fallback 19-column row; it ends at SEX and writes no percentages.
                        xlRng.Cells(Position, 1).value = i
                        xlRng.Cells(Position, 2).value = "" & dr("BranchPFID")
                        xlRng.Cells(Position, 3).value = "" & EmpCode
                        xlRng.Cells(Position, 4).value = dr("InitialT")
                        xlRng.Cells(Position, 5).value = dr("FNameT")
                        xlRng.Cells(Position, 6).value = dr("LNameT")
                        If dr("StartDate") & "" <> "" Then
                            StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 7).Value = StrDay
                            xlRng.Cells(Position, 8).value = StrMonth
                            xlRng.Cells(Position, 9).value = StrYear
                        End If

                        If dr("PFDateStart") & "" <> "" Then
                            StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 10).value = StrDay
                            xlRng.Cells(Position, 11).value = StrMonth
                            xlRng.Cells(Position, 12).value = StrYear
                        End If

                        xlRng.Cells(Position, 13).value = "'" & dr("IdentityID") & ""
                        xlRng.Cells(Position, 14).value = "'" & dr("TaxID") & ""
                        ''''''''''''''''''' Temp PF Log ''''''''''''''
                        xlRng.Cells(Position, 15).value = EmpPF
                        xlRng.Cells(Position, 16).value = ComPF
                        xlRng.Cells(Position, 17).value = dr("Salary")
                        xlRng.Cells(Position, 18).value = dr("Cmb1Code")
                        If dr("SexID") = 1 Then
                            xlRng.Cells(Position, 19).value = "M"
                        Else
                            xlRng.Cells(Position, 19).value = "F"
                        End If
                        totEmpPF = totEmpPF + EmpPF
                        totComPF = totComPF + ComPF
                    Else
                        ' Fallback 18-column row, shifted left, with the amounts in 14 and 15.
                        xlRng.Cells(Position, 1).value = i
                        xlRng.Cells(Position, 2).value = "" & EmpCode
                        xlRng.Cells(Position, 3).value = dr("InitialT")
                        xlRng.Cells(Position, 4).value = dr("FNameT")
                        xlRng.Cells(Position, 5).value = dr("LNameT")
                        If dr("StartDate") & "" <> "" Then
                            StartDate = Format(dr("StartDate"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 6).Value = StrDay
                            xlRng.Cells(Position, 7).value = StrMonth
                            xlRng.Cells(Position, 8).value = StrYear
                        End If

                        If dr("PFDateStart") & "" <> "" Then
                            StartDate = Format(dr("PFDateStart"), "dd/MM/yyyy")
                            StrDay = Mid(StartDate, 1, 2)
                            StrMonth = Mid(StartDate, 4, 2)
                            StrYear = Mid(StartDate, 7, 4)
                            xlRng.Cells(Position, 9).value = StrDay
                            xlRng.Cells(Position, 10).value = StrMonth
                            xlRng.Cells(Position, 11).value = StrYear
                        End If

                        xlRng.Cells(Position, 12).value = "'" & dr("IdentityID") & ""
                        xlRng.Cells(Position, 13).value = "'" & dr("TaxID") & ""
                        ''''''''''''''''''' Temp PF Log ''''''''''''''
                        xlRng.Cells(Position, 14).value = EmpPF
                        xlRng.Cells(Position, 15).value = ComPF
                        xlRng.Cells(Position, 16).value = dr("Salary")
                        xlRng.Cells(Position, 17).value = dr("Cmb1Code")
                        If dr("SexID") = 1 Then
                            xlRng.Cells(Position, 18).value = "M"
                        Else
                            xlRng.Cells(Position, 18).value = "F"
                        End If
                        totEmpPF = totEmpPF + EmpPF
                        totComPF = totComPF + ComPF
                    End If
                End If
            End If
            ' Logs each person after the sheet row is written, using the final amounts after any
            ' FindPF override and the "AIA" tag.
            SaveLogPF(dr("PersonID"), EmpCode, EmpPF, ComPF, logstr)
        Next
        ' The totals row goes one row below the last person. Example: 10 persons fill rows 7 to
        ' 16, so the totals go on row 17. With no persons it lands on row 7.
        If ChkTotal.Checked = True Then
            Position = Position + 1
            ' The totals sit under EE_CON and ER_CON, which are in columns 15 and 16 when the INV
            ' Plan column is present.
            If ChkCust = "bramerio" Then
                xlRng.Cells(Position, 15).value = totEmpPF
                xlRng.Cells(Position, 16).value = totComPF
            ElseIf ChkCust = "solneren" Then
                xlRng.Cells(Position, 15).value = totEmpPF
                xlRng.Cells(Position, 16).value = totComPF
            Else
                If chkExcelCodePF.Checked = True Then
                    xlRng.Cells(Position, 15).value = totEmpPF
                    xlRng.Cells(Position, 16).value = totComPF
                Else
                    ' Without the INV_Plan column, EE_CON and ER_CON are in 14 and 15, and this
                    ' holds whether or not chkper is ticked.
                    xlRng.Cells(Position, 14).value = totEmpPF
                    xlRng.Cells(Position, 15).value = totComPF
                End If
            End If
        End If

        ' If both text options are ticked, only WritetoText_New62 runs. The export happens after
        ' the sheet is filled and before Excel is shown, so an error there also quits Excel
        ' through the Catch.
        If chktxt62.Checked = True Then
            Call WritetoText_New62()
        ElseIf chkTxt.Checked = True Then
            WritetoText()
        End If
        ' Excel becomes visible only after every row is written; saving the workbook is left to
        ' the user.
        xlApp.Visible = True
        Me.XtraProgressBar1.Visible = False
        Catch
            ' Turning alerts off lets Quit close the unsaved workbook without a save prompt.
            xlApp.DisplayAlerts = False
            xlApp.Quit()
            ' Releases the COM reference so the Excel process is not held open by this program.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            ' Rethrows the original exception, so the caller still sees the failure after cleanup.
            Throw
        End Try
    End Sub


#End Region


    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Function ConvM(ByVal m1 As Int32, ByVal L As String) As String

        ' Returns the name for month m1 in Thai when L is "T" (or "t", because of Option Compare
        ' Text), and in English for any other L. When m1 is outside 1 to 12, neither Select Case
        ' matches and the function returns Nothing.
        If L = "T" Then
            Select Case m1
                Case 1
                    Return "มกราคม"
                Case 2
                    Return "กุมภาพันธ์"
                Case 3
                    Return "มีนาคม"
                Case 4
                    Return "เมษายน"
                Case 5
                    Return "พฤษภาคม"
                Case 6
                    Return "มิถุนายน"
                Case 7
                    Return "กรกฏาคม"
                Case 8
                    Return "สิงหาคม"
                Case 9
                    Return "กันยายน"
                Case 10
                    Return "ตุลาคม"
                Case 11
                    Return "พฤศจิกายน"
                Case 12
                    Return "ธันวาคม"
            End Select
        Else
            ' This method calls ConvM with "E", so the sheet title always gets the English name.
            Select Case m1
                Case 1
                    Return "January"
                Case 2
                    Return "February"
                Case 3
                    Return "March"
                Case 4
                    Return "April"
                Case 5
                    Return "May"
                Case 6
                    Return "June"
                Case 7
                    Return "July"
                Case 8
                    Return "August"
                Case 9
                    Return "September"
                Case 10
                    Return "October"
                Case 11
                    Return "November"
                Case 12
                    Return "December"
            End Select

        End If

    End Function
End Class
