' Builds a tax-summary Excel sheet from the PRT_TmpReportTax rows of the current CompanyID, then
' saves it under the program folder and opens it. The one method picks one of two near-identical
' branches from chkna, reads every row into a DataSet, writes a header and one sheet row per
' person, and drives XtraProgressBar1 while it does so. The branch chosen, ChkCurrent, ChkResign,
' ChkCust and the Type_Process setting decide which rows appear and what goes in the ID, tax and
' section columns. Option Compare Text makes string comparisons case-insensitive, so the ChkCust
' and section-code tests ignore letter case.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel
Imports System.Globalization
Imports System.Threading
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches follow the same order: query, switch culture, check for empty data, write the
    ''' header, fill the rows, save, open, close the form and restore culture. The chkna branch also
    ''' selects TaxID and ChkNation and lets ChkResign force the plain tax value. Only the SQL text
    ''' is built from CompanyID; the rest of the state comes from form controls and fields.
    ''' </summary>
    Private Sub ExportExcelTax_New()
        Dim ds1 As New DataSet
        Dim da As Mydata = New Mydata(adoConn)
        Dim ds As New DataSet
        Dim DA_OutEXcel As New Mydata(adoConn)
        Dim DA_DS As New DataSet
        Dim DA_OutEXcel_tem As New Mydata(adoConn)
        Dim DS_OutEXcel_tem As New DataSet
        Dim da1 As New Mydata(adoConn)
        Dim dr As DataRow, dr1 As DataRow
        Dim dv As DataView, dv1 As DataView, drr As DataView
        Dim Workbook1 As XLWorkbook = New XLWorkbook()
        Dim Perc(2) As Long ' ตัวแปรเก็บเปอร์เซ็น
        Dim p As String = ""
        Dim row, col As Integer

        Dim da2 As Mydata, ds2 As DataSet, PathProcess As String
        Dim FileNames As String
        Dim BeginRow As Integer
        Dim Expr As System.Exception
        Dim Excels As String
        Dim files() As String
        Dim values As Object
        Dim ColumnRemark As String

        Dim ColumnTextFormat As String
        Dim _FullName, strWait As String
        Dim ErrorMessage As Exception
        Dim fileName As String
        Dim cultureNow As String
        Dim DA_ConfigProgramTime As Mydata
        Dim DS_ConfigProgramTime As DataSet
        Dim strProgramTime As String

        ' chkna chooses which query and column rules apply. The Else branch repeats this flow
        ' without the nationality and resignation handling.
        If chkna.Checked = True Then
            ' Rows are ordered by TmpReportTaxID, so sheet rows come out in that order. ChkNation
            ' and TaxID are selected here because column 5 depends on them.
            sqlStr = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpReportTax.AllwType1A, " &
                      " PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " &
                      "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS, PNT_Person.IdentityID, PNM_Initial.InitialT, PNT_Person.TaxID , PNT_Person.ChkNation  " &
                      "FROM         PRT_TmpReportTax INNER JOIN " &
                      "                      PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID INNER JOIN " &
                      "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " &
                      "where companyid = " & CompanyID & "   " &
                      "Order by TmpReportTaxID "

            ' On this freshly created DataSet the table does not exist yet, so the lookup fails
            ' and the Try swallows the error.
            Try
                ds1.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            ' Fills table "PersonCode", which the rest of this branch reads by that name.
            da.GetDataset(ds1, sqlStr, "PersonCode")
            ' The culture name is saved first so both exits from this branch can put it back.
            cultureNow = CultureInfo.CurrentCulture.Name
            ' Only a th-TH culture is replaced, with en-US, while the sheet is built and saved.
            ' Any other culture is left as it is.
            If cultureNow = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim DefaultSheet1 = Workbook1.Worksheets.Add("sheet1")
            ' col is borrowed here as the row count. The empty check must happen before Perc(0)
            ' becomes a divisor below.
            col = ds1.Tables("PersonCode").Rows.Count
            ' With no rows, a message is shown, the saved culture is restored and nothing is
            ' written or saved.
            If col = 0 Then
                MsgBox("ไม่มีข้อมูลส่งออก")
                Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureNow)
                Exit Sub
            End If

            row = 1
            col = 6
            ' Header captions sit in row 1, columns 1 to 8, matching the eight cells written for
            ' each data row.
            DefaultSheet1.Cell(1, 1).SetValue("รหัสพนักงาน")
            DefaultSheet1.Cell(1, 2).SetValue("คำนำหน้าชื่อ")
            DefaultSheet1.Cell(1, 3).SetValue("ชื่อ")
            DefaultSheet1.Cell(1, 4).SetValue("นามสกุล")
            DefaultSheet1.Cell(1, 5).SetValue("เลขที่บัตรประชาชน")
            DefaultSheet1.Cell(1, 6).SetValue("ยอดรวมรายได้คิดภาษี")
            DefaultSheet1.Cell(1, 7).SetValue("จำนวนภาษี")
            DefaultSheet1.Cell(1, 8).SetValue("มาตรา")
            ' row starts at the header row and col at 0 because each data row raises row once and
            ' raises col before every cell write. The first person lands in row 2, columns 1 to 8.
            row = 1
            col = 0
            Perc(0) = 0
            Perc(1) = 0
            Perc(2) = 0
            ' Perc(0) holds the total row count and Perc(1) counts rows handled, for the
            ' percentage below.
            Perc(0) = ds1.Tables("PersonCode").Rows().Count



            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim DA_ProgramTime As New Mydata(adoConn)
            Dim DS_ProgramTime As New DataSet

            Try
                DS_ProgramTime.Tables("TAM_ConfigProgramTime").Clear()
            Catch ex As Exception
            End Try

            ' Only the first row's Type_Process is used later, and that read needs the table to
            ' hold at least one row.
            strProgramTime = "SELECT  Type_Process FROM TAM_ConfigProgramTime "
            DA_ProgramTime.GetDataset(DS_ProgramTime, strProgramTime, "TAM_ConfigProgramTime")


            ' Each loop pass handles one person and writes at most one sheet row.
            For Each dr In ds1.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar and handle messages while the loop runs
                ' on the UI thread.
                Application.DoEvents()
                Perc(1) = Perc(1) + 1
                ' Once BarValue reaches BarMax the bar stops updating, but rows are still written.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage of rows done, truncated: for example, 3 of 8 rows gives Int(37.5)
                    ' = 37.
                    XtraProgressBar1.BarValue = Int(Perc(1) / Perc(0) * 100)
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' With ChkCurrent checked, a row is written only when its four allowance amounts
                ' add up to zero or more. Without it, every row is written.
                If ChkCurrent.Checked Then
                    ' Appending "" turns a DBNull into an empty string, and Val of that is 0, so
                    ' null amounts count as zero. A row whose sum is negative is skipped without
                    ' advancing row, so it leaves no gap in the sheet.
                    If Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & "") >= 0 Then
                        ' row moves to the next sheet row and col to column 1 for the employee
                        ' code.
                        row = row + 1
                        col = col + 1

                        '2021/03/30
                        If ChkCust = "evterio" Then
                            Try
                                ' For customer "evterio", only codes starting with "0" get the
                                ' apostrophe prefix and all other codes are written as plain text.
                                ' If PersonCode cannot be read as a string, the catch falls back
                                ' to the apostrophe form. Every other customer gets the code as
                                ' plain text.
                                If Mid(dr("PersonCode"), 1, 1) = "0" Then
                                    DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                                Else
                                    DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                                End If
                            Catch ex As Exception
                                DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                            End Try
                        Else
                            DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                        End If


                        '2021/03/30
                        col = col + 1
                        ' Columns 2 to 4 hold the title, first name and last name as text. The &
                        ' "" keeps a null from reaching SetValue.
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("InitialT") & "")
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("FNAmeT") & "")
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("LNAmeT") & "")

                        ' Column 5 shows TaxID when chkNation is True and IdentityID otherwise,
                        ' both as plain text. The header text stays the same in both
                        ' cases.
                        If dr("chkNation") = True Then
                            col = col + 1
                            DefaultSheet1.Cell(row, col).SetValue(dr("TaxID") & "")
                        Else
                            col = col + 1
                            DefaultSheet1.Cell(row, col).SetValue(dr("IdentityID") & "")
                        End If

                        col = col + 1
                        ' Column 6 is the sum of the four allowances. For example, 1000, 250.5,
                        ' null and 0 give 1250.5, written as a number.
                        DefaultSheet1.Cell(row, col).SetValue(Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & ""))

                        col = col + 1

                        ' When the first config row's Type_Process is 188, or ChkResign is
                        ' checked, column 7 always gets IncTax. In this case the section code is
                        ' written without Trim.
                        If (Val(DS_ProgramTime.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Or ChkResign.Checked = True) Then
                            '2021/03/30
                            DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                            col = col + 1
                            DefaultSheet1.Cell(row, col).SetValue("" & dr("IDAllwSect") & "")
                        Else
                            ' Otherwise the tax cell is left blank when AllwType1A is nonzero and
                            ' the trimmed section is 4020 or 4021. For example, AllwType1A 5000
                            ' with section " 4020 " gives a blank cell, while AllwType1A 0 gives
                            ' IncTax.
                            If (Val(dr("AllwType1A") & "") <> 0 And (Trim(dr("IDAllwSect") & "") = "4020" Or Trim(dr("IDAllwSect") & "") = "4021")) Then
                                DefaultSheet1.Cell(row, col).SetValue("")
                            Else
                                DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                            End If

                            col = col + 1
                            ' Column 8 gets the trimmed section code in this case.
                            DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                        End If


                        ' col goes back to 0 so the next person's cells start again at column 1.
                        col = 0

                        '2021/03/30
                    End If
                Else
                    ' This Else path writes every row, whatever its sum, with the same
                    ' eight-column layout as the filtered path above.
                    row = row + 1
                    col = col + 1
                    '2021/03/30
                    If ChkCust = "evterio" Then
                        Try
                            If Mid(dr("PersonCode"), 1, 1) = "0" Then
                                DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                            Else
                                DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                            End If
                        Catch ex As Exception
                            DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                        End Try
                    Else
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                    End If
                    '2021/03/30
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("InitialT") & "")
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("FNAmeT") & "")
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("LNAmeT") & "")

                    ' Same column 5 rule as the filtered path: TaxID when chkNation is True,
                    ' IdentityID otherwise.
                    If dr("chkNation") = True Then
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue(dr("TaxID") & "")
                    Else
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue(dr("IdentityID") & "")
                    End If

                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue(Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & ""))
                    col = col + 1
                    ' Same tax-column rule as above: IncTax when the value is 188 or ChkResign is
                    ' checked, else a blank for 4020 and 4021 when AllwType1A is nonzero.
                    If (Val(DS_ProgramTime.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Or ChkResign.Checked = True) Then
                        '2021/03/30
                        DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("IDAllwSect") & "")
                    Else
                        If (Val(dr("AllwType1A") & "") <> 0 And (Trim(dr("IDAllwSect") & "") = "4020" Or Trim(dr("IDAllwSect") & "") = "4021")) Then
                            DefaultSheet1.Cell(row, col).SetValue("")
                        Else
                            DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                        End If

                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                    End If
                    col = 0

                    ''2021/03/30
                End If
            Next
            ' The file name below uses the hour, minute and second, for example TmpData140509.xlsx
            ' at 14:05:09.
            XtraProgressBar1.Visible = False
            '2021/04/12
            fileName = "TmpData" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"
            '2021/04/12
            p = Application.StartupPath

            ' MkDir raises an error when tmpExcel already exists, and the empty Catch lets the
            ' export go on.
            Try
                MkDir(p & "\" & "tmpExcel")
            Catch ex As Exception
            End Try

            Try
                ' Every existing .xlsx in tmpExcel is removed first, so the folder keeps only the
                ' latest export.
                Dim Files1 As String() = Directory.GetFiles(p & "\" & "tmpExcel", "*.xlsx")
                For Each oldFile As String In Files1
                    Try
                        ' A file that cannot be deleted, such as one still open, is skipped
                        ' silently and the loop continues.
                        File.Delete(oldFile)
                    Catch ex As Exception
                    End Try
                Next
                ' The workbook is written only here, after all rows are filled.
                Workbook1.SaveAs(p & "\" & "tmpExcel" & "\" & fileName)
            Catch ex As Exception
                ' A failure in listing files or saving is shown as a message. The code then still
                ' tries to open the file and closes the form.
                MsgBox(Err.Description)
            End Try
            Try
                ' Opens the saved workbook through the shell. If it fails, for example because
                ' saving failed, nothing is reported.
                System.Diagnostics.Process.Start(p & "\" & "tmpExcel\" & fileName)
            Catch ex As Exception
            End Try
            ' The form closes before the culture is restored on the next line.
            Me.Close()
            ' Puts back the culture saved at the start of the branch.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureNow)
        Else
            ' Same query without TaxID and ChkNation, so this branch always writes IdentityID in
            ' column 5.
            sqlStr = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpReportTax.AllwType1A, " &
                     " PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " &
                     "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS, PNT_Person.IdentityID, PNM_Initial.InitialT " &
                     "FROM         PRT_TmpReportTax INNER JOIN " &
                     "                      PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID INNER JOIN " &
                     "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " &
                     "where companyid = " & CompanyID & "   " &
                     "Order by TmpReportTaxID "

            ' As above, the table is absent in the new DataSet, and the Try absorbs the failed
            ' lookup.
            Try
                ds1.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds1, sqlStr, "PersonCode")

            cultureNow = CultureInfo.CurrentCulture.Name
            ' Same th-TH to en-US swap as the other branch. It is undone on the empty exit and at
            ' the end.
            If cultureNow = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim DefaultSheet1 = Workbook1.Worksheets.Add("sheet1")
            ' The row count is checked before Perc(0) is used as a divisor in the progress
            ' formula.
            col = ds1.Tables("PersonCode").Rows.Count
            If col = 0 Then
                MsgBox("ไม่มีข้อมูลส่งออก")
                Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureNow)
                Exit Sub
            End If

            row = 1
            col = 6
            DefaultSheet1.Cell(1, 1).SetValue("รหัสพนักงาน")
            DefaultSheet1.Cell(1, 2).SetValue("คำนำหน้าชื่อ")
            DefaultSheet1.Cell(1, 3).SetValue("ชื่อ")
            DefaultSheet1.Cell(1, 4).SetValue("นามสกุล")
            DefaultSheet1.Cell(1, 5).SetValue("เลขที่บัตรประชาชน")
            DefaultSheet1.Cell(1, 6).SetValue("ยอดรวมรายได้คิดภาษี")
            DefaultSheet1.Cell(1, 7).SetValue("จำนวนภาษี")
            DefaultSheet1.Cell(1, 8).SetValue("มาตรา")
            row = 1
            col = 0
            Perc(0) = 0
            Perc(1) = 0
            Perc(2) = 0
            ' Perc(0) is nonzero here because the empty case has already returned.
            Perc(0) = ds1.Tables("PersonCode").Rows().Count



            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim DA_ProgramTime As New Mydata(adoConn)
            Dim DS_ProgramTime As New DataSet

            Try
                DS_ProgramTime.Tables("TAM_ConfigProgramTime").Clear()
            Catch ex As Exception
            End Try

            strProgramTime = "SELECT  Type_Process FROM TAM_ConfigProgramTime "
            ' This branch reads Type_Process the same way, from row 0 only.
            DA_ProgramTime.GetDataset(DS_ProgramTime, strProgramTime, "TAM_ConfigProgramTime")


            For Each dr In ds1.Tables("PersonCode").Rows
                Application.DoEvents()
                Perc(1) = Perc(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Same truncated percentage: 1 of 3 rows gives Int(33.33) = 33.
                    XtraProgressBar1.BarValue = Int(Perc(1) / Perc(0) * 100)
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                If ChkCurrent.Checked Then
                    ' Same ChkCurrent filter: a negative allowance sum skips the row without using
                    ' up a sheet row.
                    If Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & "") >= 0 Then
                        row = row + 1
                        col = col + 1

                        '2021/03/30
                        If ChkCust = "evterio" Then
                            Try
                                If Mid(dr("PersonCode"), 1, 1) = "0" Then
                                    DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                                Else
                                    DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                                End If
                            Catch ex As Exception
                                DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                            End Try
                        Else
                            DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                        End If


                        '2021/03/30
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("InitialT") & "")
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("FNAmeT") & "")
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("LNAmeT") & "")

                        col = col + 1
                        ' Column 5 is always IdentityID in this branch, with null written as an
                        ' empty string.
                        DefaultSheet1.Cell(row, col).SetValue(dr("IdentityID") & "")

                        col = col + 1
                        ' Column 6 is the same null-as-zero sum of the four allowance amounts.
                        DefaultSheet1.Cell(row, col).SetValue(Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & ""))

                        col = col + 1

                        ' In this branch only Type_Process 188 forces IncTax. ChkResign is not
                        ' checked, and the section code is trimmed in both cases.
                        If (Val(DS_ProgramTime.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188) Then
                            '2021/03/30
                            DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                            col = col + 1
                            DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                        Else
                            ' The same blank-tax rule for sections 4020 and 4021 when AllwType1A
                            ' is nonzero applies here.
                            If (Val(dr("AllwType1A") & "") <> 0 And (Trim(dr("IDAllwSect") & "") = "4020" Or Trim(dr("IDAllwSect") & "") = "4021")) Then
                                DefaultSheet1.Cell(row, col).SetValue("")
                            Else
                                DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                            End If

                            col = col + 1
                            DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                        End If


                        ' Resetting col keeps the next row aligned at column 1.
                        col = 0

                        '2021/03/30
                    End If
                Else
                    ' The unfiltered path writes every row in order, including those with a
                    ' negative allowance sum.
                    row = row + 1
                    col = col + 1
                    '2021/03/30
                    If ChkCust = "evterio" Then
                        Try
                            ' Mid takes the first character of the code, and only a leading "0"
                            ' gets the apostrophe prefix for the special ChkCust value.
                            If Mid(dr("PersonCode"), 1, 1) = "0" Then
                                DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                            Else
                                DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                            End If
                        Catch ex As Exception
                            DefaultSheet1.Cell(row, col).SetValue("'" & dr("PersonCode"))
                        End Try
                    Else
                        DefaultSheet1.Cell(row, col).SetValue("" & dr("PersonCode"))
                    End If
                    '2021/03/30
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("InitialT") & "")
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("FNAmeT") & "")
                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue("" & dr("LNAmeT") & "")

                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue(dr("IdentityID") & "")

                    col = col + 1
                    DefaultSheet1.Cell(row, col).SetValue(Val(dr("AllwType1A") & "") + Val(dr("AllwType2A") & "") + Val(dr("AllwType3A") & "") + Val(dr("AllwType4A") & ""))
                    col = col + 1
                    ' Same Type_Process 188 test as the filtered path in this branch, with no
                    ' ChkResign override.
                    If (Val(DS_ProgramTime.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188) Then
                        '2021/03/30
                        DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                    Else
                        If (Val(dr("AllwType1A") & "") <> 0 And (Trim(dr("IDAllwSect") & "") = "4020" Or Trim(dr("IDAllwSect") & "") = "4021")) Then
                            DefaultSheet1.Cell(row, col).SetValue("")
                        Else
                            DefaultSheet1.Cell(row, col).SetValue(Val(dr("IncTax") & ""))
                        End If

                        col = col + 1
                        DefaultSheet1.Cell(row, col).SetValue(Trim(dr("IDAllwSect") & ""))
                    End If
                    col = 0

                    ''2021/03/30
                End If
            Next
            ' Saving, cleanup, opening and restoring the culture below are the same as at the end
            ' of the chkna branch.
            XtraProgressBar1.Visible = False
            '2021/04/12
            fileName = "TmpData" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"
            '2021/04/12
            p = Application.StartupPath

            Try
                ' An existing folder makes MkDir fail, and the failure is ignored.
                MkDir(p & "\" & "tmpExcel")
            Catch ex As Exception
            End Try

            Try
                ' Old .xlsx exports are deleted before saving. Files that cannot be deleted are
                ' left in place.
                Dim Files1 As String() = Directory.GetFiles(p & "\" & "tmpExcel", "*.xlsx")
                For Each oldFile As String In Files1
                    Try
                        File.Delete(oldFile)
                    Catch ex As Exception
                    End Try
                Next
                ' Save errors go to the Catch below, which shows Err.Description.
                Workbook1.SaveAs(p & "\" & "tmpExcel" & "\" & fileName)
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try
            Try
                ' A failed open is ignored, so the user gets no message if the file did not open.
                System.Diagnostics.Process.Start(p & "\" & "tmpExcel\" & fileName)
            Catch ex As Exception
            End Try
            ' The form closes, then the culture saved at the start is restored.
            Me.Close()
            Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureNow)
        End If

    End Sub


End Class
