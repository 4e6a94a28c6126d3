' Builds a payroll export workbook with ClosedXML: one row per employee, with personal and
' organisation details, and one amount column for each income column configured in the selected
' payroll report. lorneto_NEW first loads the report configuration. It writes the title and header
' rows and turns each filled ColumnNN slot into an income filter. It then runs one aggregate SQL
' query per income and fills that income's column down the sheet. The form's Lang/_TorE setting
' picks the English or Thai column set throughout. QuoteSqlList turns the stored income list into
' a SQL IN list, and ChangeMonthName gives the English month names used on the sheet. With Option
' Compare Text, every string comparison below ignores case, so "e" counts as "E" and "a41p"
' matches "A41P".
Option Compare Text

Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ClosedXML.Excel
Imports System.IO.File
Imports System.Net.Mail
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the export and opens it. It relies on form-level state, such as ds, da, sqlStr,
    ''' WhereUser, WhereCompany, CompanyID and the filter controls, being ready when it is called.
    ''' It also expects ds to already hold a PRT_ConfigPayrollReport table with at least one row,
    ''' because the column slots are read from Rows(0) of that table and nothing in this method
    ''' loads it.
    ''' </summary>
    Sub lorneto_NEW()
        ' The workbook exists only in memory until the SaveAs near the end; an early Exit Sub
        ' leaves nothing on disk.
        Dim xlBook As New XLWorkbook()

        ' These lists are reset, and count_ is set back to 0, so each run numbers the configured
        ' columns again from 1 and no entries from an earlier run are left over.
        IncomeList.Clear()
        captionListT.Clear()
        captionListE.Clear()
        incomenot.Clear()
        count_ = 0

        dsConfigReportPR.Clear()
        ' The report ID is concatenated straight into the SQL text, so MccConfigReport.Value has
        ' to hold a numeric ID for this query to parse.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        ' On the first run the ConfigReportPR table does not exist yet, so Clear throws; the
        ' exception is ignored because the table only needs emptying when it is already there.
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try

        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        ' With no configuration row for this report the method shows a message and stops before
        ' any sheet is built.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        ' Only the first configuration row is used, even if the ReportID matches several rows.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        ' Appending "" turns a DBNull field into an empty string, so these assignments do not
        ' throw on null columns.
        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""

        ReportType = drConfigReportPR("ReportType") & ""

        GetFileExcel()

        Dim HeaderText As String
        ' English wording is used when either Lang or _TorE is "E"; any other value falls through
        ' to the Thai wording.
        If Lang = "E" Or _TorE = "E" Then
            ' An empty second month gives a single-month caption. For example, month 3, year 2024
            ' and pay date 25 Mar 2024 give " of March  2024  ( PayDate  25/Mar/2024 ) ". A filled
            ' second month gives a "March   -  June" range instead.
            If Trim(MccMonth2.Text) = "" Then
                HeaderText = " of " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                HeaderText = " of " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If
        Else
            If Trim(MccMonth2.Text) = "" Then
                HeaderText = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                HeaderText = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If
        End If

        ' Sheet layout: row 2 holds the company name in column 10, row 3 holds the date/month/year
        ' labels, and row 4 holds column captions. Employee rows start at row 5, with details in
        ' columns 1 to 11 and amounts from column 12 onward.
        Dim ws1 = xlBook.Worksheets.Add("sheet1")
        Row = 1
        Col = 1

        ' The two branches differ only in the company name and the month/year labels; both write
        ' the pay date as dd/MMM/yyyy and the month as an English name from ChangeMonthName.
        If Lang = "E" Or _TorE = "E" Then
            ws1.Cell(2, 10).SetValue(CompanyNameE)
            ws1.Cell(3, 1).SetValue("FTE")
            ws1.Cell(3, 2).SetValue("Date")
            ws1.Cell(3, 3).SetValue(Format(calenPayDate.Value, "dd/MMM/yyyy"))
            ws1.Cell(3, 4).SetValue("Month")
            ws1.Cell(3, 5).SetValue(ChangeMonthName(mccMonth.Value))
            ws1.Cell(3, 6).SetValue("Year")
            ws1.Cell(3, 7).SetValue(Year(ccmYear.Value))
        Else
            ws1.Cell(2, 10).SetValue(CompanyNameT)
            ws1.Cell(3, 1).SetValue("FTE")
            ws1.Cell(3, 2).SetValue("Date")
            ws1.Cell(3, 3).SetValue(Format(calenPayDate.Value, "dd/MMM/yyyy"))
            ws1.Cell(3, 4).SetValue("เดือน")
            ws1.Cell(3, 5).SetValue(ChangeMonthName(mccMonth.Value))
            ws1.Cell(3, 6).SetValue("ปี")
            ws1.Cell(3, 7).SetValue(Year(ccmYear.Value))
        End If

        ' The returned paper/layout code decides whether any income columns are built at all.
        Dim paperrr = GetFileExcel()



        ' Only these six layout codes build income columns. For any other code the lists stay
        ' empty and both export loops run zero times. The saved sheet then has only the title
        ' rows, plus row 4 if it was written here.
        If paperrr = "Letter1P" Or paperrr = "Letter2P" Or paperrr = "A41P" Or paperrr = "A42P" Or paperrr = "Legal1P" Or paperrr = "Legal2P" Then
            ' Each ColumnNN slot is used only when its Thai name is non-empty. In that case count_
            ' advances, so entry k of the caption and income lists always refers to the k-th
            ' filled slot, not to slot number k.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameE") & "")

                ' The income codes come from ColumnNNField when it has a value; otherwise they
                ' come from ColumnNNFieldE. The header row is written the same way in both
                ' branches.
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "" <> "" Then
                    ' IncomeList keeps the code list with single quotes removed and is used only
                    ' for its count below. incomenot keeps the raw text, which QuoteSqlList later
                    ' normalises for the SQL IN clause.
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "")

                    If Lang = "E" Or _TorE = "E" Then

                        ' The eleven fixed detail captions are written only inside the Column11
                        ' block. If Column11NameT is empty, row 4 keeps only the income captions,
                        ' and columns 1 to 11 stay unlabelled.
                        ws1.Cell(4, 1).SetValue("Company")
                        ws1.Cell(4, 2).SetValue("Division")
                        ws1.Cell(4, 3).SetValue("Costcenter")
                        ws1.Cell(4, 4).SetValue("Department")
                        ws1.Cell(4, 5).SetValue("Position")
                        ws1.Cell(4, 6).SetValue("NameTitle")
                        ws1.Cell(4, 7).SetValue("FirstName LastName")
                        ws1.Cell(4, 8).SetValue("Personnel Number")
                        ws1.Cell(4, 9).SetValue("Date of Birth")
                        ws1.Cell(4, 10).SetValue("Entry Date")
                        ws1.Cell(4, 11).SetValue("Leaving Date")
                        ' Column11 always maps to sheet column 12, which is the column where
                        ' colAmount starts in the export loop.
                        ws1.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameE"))
                    Else
                        ws1.Cell(4, 1).SetValue("บริษัท")
                        ws1.Cell(4, 2).SetValue("ฝ่าย")
                        ws1.Cell(4, 3).SetValue("แผนก")
                        ws1.Cell(4, 4).SetValue("แผนก")
                        ws1.Cell(4, 5).SetValue("ตำแหน่ง")
                        ws1.Cell(4, 6).SetValue("คำนำหน้า")
                        ws1.Cell(4, 7).SetValue("ชื่อนามสกุล")
                        ws1.Cell(4, 8).SetValue("รหัสพนักงาน")
                        ws1.Cell(4, 9).SetValue("วันเดือนปีเกิด")
                        ws1.Cell(4, 10).SetValue("วันเริ่มงาน")
                        ws1.Cell(4, 11).SetValue("วันลาออก")
                        ws1.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))

                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 1).SetValue("Company")
                        ws1.Cell(4, 2).SetValue("Division")
                        ws1.Cell(4, 3).SetValue("Costcenter")
                        ws1.Cell(4, 4).SetValue("Department")
                        ws1.Cell(4, 5).SetValue("Position")
                        ws1.Cell(4, 6).SetValue("NameTitle")
                        ws1.Cell(4, 7).SetValue("FirstName LastName")
                        ws1.Cell(4, 8).SetValue("Personnel Number")
                        ws1.Cell(4, 9).SetValue("Date of Birth")
                        ws1.Cell(4, 10).SetValue("Entry Date")
                        ws1.Cell(4, 11).SetValue("Leaving Date")
                        ws1.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameE"))
                    Else
                        ws1.Cell(4, 1).SetValue("บริษัท")
                        ws1.Cell(4, 2).SetValue("ฝ่าย")
                        ws1.Cell(4, 3).SetValue("แผนก")
                        ws1.Cell(4, 4).SetValue("แผนก")
                        ws1.Cell(4, 5).SetValue("ตำแหน่ง")
                        ws1.Cell(4, 6).SetValue("คำนำหน้า")
                        ws1.Cell(4, 7).SetValue("ชื่อนามสกุล")
                        ws1.Cell(4, 8).SetValue("รหัสพนักงาน")
                        ws1.Cell(4, 9).SetValue("วันเดือนปีเกิด")
                        ws1.Cell(4, 10).SetValue("วันเริ่มงาน")
                        ws1.Cell(4, 11).SetValue("วันลาออก")
                        ws1.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
                    End If
                End If
            End If

            ' Each later slot has a fixed sheet column: Column12 maps to 13, and so on up to
            ' Column19 at 20. An empty slot therefore leaves a blank caption cell in row 4, which
            ' the export loop detects to keep columns and incomes aligned.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameE"))
                    Else
                        ws1.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameE"))
                    Else
                        ws1.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
                    End If
                End If
            End If

            ' Column13 maps to sheet column 14.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameE"))
                    Else
                        ws1.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameE"))
                    Else
                        ws1.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
                    End If
                End If
            End If


            ' Column14 maps to sheet column 15.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameE"))
                    Else
                        ws1.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameE"))
                    Else
                        ws1.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
                    End If
                End If
            End If

            ' Column15 maps to sheet column 16.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameE"))
                    Else
                        ws1.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
                    End If

                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameE"))
                    Else
                        ws1.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
                    End If
                End If
            End If

            ' Column16 maps to sheet column 17.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "" <> "" Then

                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameE"))
                    Else
                        ws1.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameE"))
                    Else
                        ws1.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
                    End If
                End If
            End If

            ' Column17 maps to sheet column 18.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameE"))
                    Else
                        ws1.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameE"))
                    Else
                        ws1.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
                    End If
                End If
            End If

            ' Column18 maps to sheet column 19.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "" <> "" Then
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameE"))
                    Else
                        ws1.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameE"))
                    Else
                        ws1.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
                    End If
                End If
            End If


            ' Column19 maps to sheet column 20, the last income column this layout supports.
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "" <> "" Then
                count_ = count_ + 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameE") & "")

                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "" <> "" Then

                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameE"))
                    Else
                        ws1.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
                    End If
                Else
                    IncomeList.Add(count_, CStr(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "")

                    If Lang = "E" Or _TorE = "E" Then
                        ws1.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameE"))
                    Else
                        ws1.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
                    End If
                End If
            End If

        End If


        ' When checked, payment rows with a zero amount are dropped before summing. An employee
        ' with only zero payments still gets a row through the outer person list, showing 0.
        Dim WhereZero As String = ""
        If chkAmountZero.Checked = True Then
            WhereZero = " and amount <> 0 "
        End If

        ' With a second month, payments are limited to a range on year followed by a two-digit
        ' month. For example, year 2024 with months 3 and 6 gives the bounds '202403' and
        ' '202406'. Padding the month to two digits keeps the bounds the same width.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            ' A single month, ignoring the pay period, is used when chkmonth is ticked; otherwise
            ' the month, year and pay period must all match.
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                ' The period text has any single quote doubled and is padded to two characters, so
                ' "1" is matched as '01'.
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If
        ' Wh holds the extra filter text appended to the aggregate query's WHERE clause; it is not
        ' applied to the outer person list.
        Wh = _Wh()

        ' The grouping formula for the chosen Group1 is lower-cased. A "|" anywhere after its
        ' first character stops the export with a message before any query runs.
        Dim strformatmustbe As String = _getGroupFomulareportExcel(mcc_GroupReport.DropDownList.GetValue("Group1"))
        strformatmustbe = strformatmustbe.ToLower

        If strformatmustbe.IndexOf("|") > 0 Then
            MsgBox("ไม่สามารถส่งออกได้เนื่องจากการจัดกลุ่มไม่ถูกต้อง")
            Exit Sub
        End If

        ' groupA stays empty here, so the aggregate query is rebuilt on every pass of the loops.
        Dim groupA As String = ""
        Dim j_ As Integer = 0
        Dim jj As Integer = 0
        Dim countAo As Integer = 0

        ' colAmount is the sheet column for the current income. It starts at 12, Column11's
        ' caption column, and moves right by one on every pass, including skipped passes.
        Dim colAmount As Integer = 12
        Dim colFirst As Integer = 1

        ' countperRow restarts at 0 for each income and gives the sheet row of each result row.
        ' countA counts the detail rows written during the first pass that returned data.
        Dim countperRow As Integer = 0
        Dim countA As Integer = 0

        ' PgBar(0) holds the number of incomes and PgBar(1) the passes done so far. They drive the
        ' percentage shown on the progress bar.
        PgBar(0) = IncomeList.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        If Lang = "E" Or _TorE = "E" Then
            ' One pass per configured income. When caption cells are blank, k is held back, so the
            ' loop runs past IncomeList.Count in sheet columns but never in incomes.
            For k As Integer = 1 To IncomeList.Count
                ' A blank caption means the slot for this column was empty. Decrementing k before
                ' Next retries the same income against the next column. For example, with Column12
                ' empty and Column13 filled, income 2 is skipped at column 13 and then written at
                ' column 14, where its caption is.
                If ws1.Cell(4, colAmount).Value = "" Then
                    k = k - 1
                    GoTo ff1
                End If
                ' incomenot(k) holds the comma-separated codes for income k; a Nothing entry is
                ' replaced with '0'.
                Dim incomeE = incomenot(k)
                If incomeE = Nothing Then
                    incomeE = "'0'"
                End If


                ' The Export table does not exist before the first query, so Clear may throw; the
                ' error is ignored.
                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try

                If groupA = "" Then
                    ' The outer part lists every distinct employee who has any payment in the
                    ' chosen period, under the user and company filters. Because the join to the
                    ' totals below is a LEFT JOIN, every pass returns the same employees whether
                    ' or not they have the current income.
                    sqlStr = " select * from ( select DISTINCT PNT_Person.personcode,pnt_person.fnamee,pnt_person.lnamee  from PNT_Person LEFT OUTER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & TmpYMP & ") as PNT_Person left join "

                    ' The inner part sums PRT_Payment.Amount per employee for the current income
                    ' codes, along with the English detail fields. It is grouped on those fields
                    ' so there is one total per person.
                    sqlStr = sqlStr & "  ( SELECT    PNT_Person.personcode ,PNM_Initial.InitialE , pnt_person.fnameE,pnt_person.lnameE , PNT_Person.Birthdate  , PNT_Person.StartDate  , PNT_Person.EndDate , COM_Company.Company_NameE , PNM_Cmb1.Cmb1NameE , PNM_Cmb2.Cmb2NameE , PNM_Cmb3.Cmb3NameE , PNM_Position.PositionNameE ,SUM(PRT_Payment.Amount) AS amount  "
                    sqlStr = sqlStr & " FROM  PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr = sqlStr & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                    sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr = sqlStr & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                    sqlStr = sqlStr & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                    sqlStr = sqlStr & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                    ' The company filter, period, extra filter and grouping text all narrow the
                    ' totals. The income configuration must belong to CompanyID.
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1) & ""
                    ' Only income types A, E and Z are summed. The IN list comes from
                    ' QuoteSqlList, so stray quotes or spaces in the stored codes do not change
                    ' the SQL.
                    sqlStr += " and incometype in('A','E','Z')  " & WhereZero & " and PR_ConfigIncome.incomeauto in (" & QuoteSqlList(incomeE & "") & ") "
                    sqlStr += " group by  PNT_Person.personcode ,PNM_Initial.InitialE , pnt_person.fnameE,pnt_person.lnameE "
                    sqlStr += " , PNT_Person.personcode  , PNT_Person.Birthdate  , PNT_Person.StartDate  , PNT_Person.EndDate , COM_Company.Company_NameE "
                    sqlStr += " , PNM_Cmb1.Cmb1NameE , PNM_Cmb2.Cmb2NameE , PNM_Cmb3.Cmb3NameE , PNM_Position.PositionNameE  ) as b on PNT_Person.personcode = b.personcode "
                    ' Ordering by person code and name gives every pass the same row order. The
                    ' amounts written by row position in later passes depend on this to line up
                    ' with the detail rows from the first pass.
                    sqlStr += " order by  PNT_Person.personcode  , pnt_person.fnameE,pnt_person.lnameE  "
                End If

                da.GetDataset(ds, sqlStr, "Export")

                Dim capE = captionListT(k) & ""

                If ds.Tables("Export").Rows.Count = 0 Then
                Else

                    ' Each result row is one employee, and its position in the result gives its
                    ' sheet row: 4 + countperRow.
                    For Each drfix In ds.Tables("Export").Rows
                        countAo = countAo + 1

                        countperRow = countperRow + 1

                        ' Details are written only during the first income pass that returns rows.
                        ' Later passes add amounts only, so an employee whose totals are missing
                        ' in that pass keeps blank detail cells.
                        If j_ = 0 Then
                            countA = countA + 1
                            ws1.Cell(4 + countA, colFirst).SetValue("" & drfix("Company_NameE"))
                            ws1.Cell(4 + countA, colFirst + 1).SetValue("" & drfix("Cmb1NameE"))
                            ws1.Cell(4 + countA, colFirst + 2).SetValue("" & drfix("Cmb2NameE"))
                            ws1.Cell(4 + countA, colFirst + 3).SetValue("" & drfix("Cmb3NameE"))
                            ws1.Cell(4 + countA, colFirst + 4).SetValue("" & drfix("PositionNameE"))
                            ws1.Cell(4 + countA, colFirst + 5).SetValue("" & drfix("InitialE"))
                            ws1.Cell(4 + countA, colFirst + 6).SetValue("" & drfix("fnamee") & " " & drfix("Lnamee"))
                            ws1.Cell(4 + countA, colFirst + 7).SetValue("" & drfix("personcode"))
                            ' Dates are written as text built from the values returned, so their
                            ' format follows the machine's culture.
                            ws1.Cell(4 + countA, colFirst + 8).SetValue("" & drfix("Birthdate"))
                            ws1.Cell(4 + countA, colFirst + 9).SetValue("" & drfix("StartDate"))
                            ws1.Cell(4 + countA, colFirst + 10).SetValue("" & drfix("EndDate"))

                        End If

                        ' An employee with no matching payments has a NULL amount. NULL & "" is
                        ' "", and Val("") gives 0, so the cell shows 0 rather than staying empty.
                        If ws1.Cell(4, colAmount).Value <> "" Then
                            ws1.Cell(4 + countperRow, colAmount).SetValue(Val(drfix("amount") & ""))
                        Else

                        End If
                    Next
                    ' j_ advances only when the query returned rows, so an income with no data
                    ' does not stop details from being written by the next income.
                    j_ = j_ + 1
                End If

' Jump target for skipped columns: the column still advances and the pass still counts toward
' progress.
ff1:
                colAmount = colAmount + 1
                countperRow = 0
                ' DoEvents lets the form repaint the progress bar between queries.
                System.Windows.Forms.Application.DoEvents()


                PgBar(1) = PgBar(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The bar shows the share of passes done; for example, 3 of 9 incomes gives
                    ' Int(33.33) = 33. Once BarValue reaches BarMax, further updates are skipped.
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
        Else

            ' Thai branch: the same passes, skipping rules and row alignment as the English
            ' branch, using the Thai name and description columns.
            For k As Integer = 1 To IncomeList.Count
                If ws1.Cell(4, colAmount).Value = "" Then
                    k = k - 1
                    GoTo ff
                End If

                Dim incomeT = incomenot(k)
                If incomeT = Nothing Then
                    incomeT = "'0'"
                End If


                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try

                If groupA = "" Then

                    ' Same outer person list as the English query, selecting Thai first and last
                    ' names.
                    sqlStr = " select * from ( select DISTINCT PNT_Person.personcode,pnt_person.fnamet,pnt_person.lnamet  from PNT_Person LEFT OUTER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & TmpYMP & ") as PNT_Person left join "

                    ' Thai detail fields are summed and grouped exactly as in the English query.
                    sqlStr = sqlStr & "  ( SELECT   PNT_Person.personcode ,PNM_Initial.InitialT , pnt_person.fnamet,pnt_person.lnamet , PNT_Person.Birthdate  , PNT_Person.StartDate  , PNT_Person.EndDate , COM_Company.Company_NameT , PNM_Cmb1.Cmb1NameT , PNM_Cmb2.Cmb2NameT , PNM_Cmb3.Cmb3NameT , PNM_Position.PositionNameT ,SUM(PRT_Payment.Amount) AS amount  "
                    sqlStr = sqlStr & " FROM  PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr = sqlStr & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                    sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr = sqlStr & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                    sqlStr = sqlStr & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                    sqlStr = sqlStr & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1) & ""
                    ' Same income-type, zero-amount and IN-list filtering as the English query.
                    sqlStr += " and incometype in('A','E','Z')  " & WhereZero & " and PR_ConfigIncome.incomeauto in (" & QuoteSqlList(incomeT & "") & ") "
                    sqlStr += " group by   PNT_Person.personcode ,PNM_Initial.InitialT , pnt_person.fnamet,pnt_person.lnamet "
                    sqlStr += " , PNT_Person.Birthdate  , PNT_Person.StartDate  , PNT_Person.EndDate , COM_Company.Company_NameT"
                    sqlStr += " , PNM_Cmb1.Cmb1NameT , PNM_Cmb2.Cmb2NameT , PNM_Cmb3.Cmb3NameT , PNM_Position.PositionNameT ) as b on PNT_Person.personcode = b.personcode "
                    ' Same ordering rule as above, so the amounts line up with the detail rows by
                    ' position.
                    sqlStr += " order by   PNT_Person.personcode  , pnt_person.fnamet,pnt_person.lnamet "

                End If

                da.GetDataset(ds, sqlStr, "Export")

                Dim capE = captionListT(k) & ""

                If ds.Tables("Export").Rows.Count = 0 Then
                Else

                    For Each drfix In ds.Tables("Export").Rows
                        countAo = countAo + 1

                        countperRow = countperRow + 1

                        ' Thai details are written only during the first income pass that returns
                        ' rows, as in the English branch.
                        If j_ = 0 Then
                            countA = countA + 1
                            ws1.Cell(4 + countA, colFirst).SetValue("" & drfix("Company_NameT"))
                            ws1.Cell(4 + countA, colFirst + 1).SetValue("" & drfix("Cmb1NameT"))
                            ws1.Cell(4 + countA, colFirst + 2).SetValue("" & drfix("Cmb2NameT"))
                            ws1.Cell(4 + countA, colFirst + 3).SetValue("" & drfix("Cmb3NameT"))
                            ws1.Cell(4 + countA, colFirst + 4).SetValue("" & drfix("PositionNameT"))
                            ws1.Cell(4 + countA, colFirst + 5).SetValue("" & drfix("InitialT"))
                            ws1.Cell(4 + countA, colFirst + 6).SetValue("" & drfix("fnamet") & " " & drfix("Lnamet"))
                            ws1.Cell(4 + countA, colFirst + 7).SetValue("" & drfix("personcode"))
                            ws1.Cell(4 + countA, colFirst + 8).SetValue("" & drfix("Birthdate"))
                            ws1.Cell(4 + countA, colFirst + 9).SetValue("" & drfix("StartDate"))
                            ws1.Cell(4 + countA, colFirst + 10).SetValue("" & drfix("EndDate"))


                        End If

                        ' A NULL total becomes 0 through Val, as above.
                        If ws1.Cell(4, colAmount).Value <> "" Then
                            ws1.Cell(4 + countperRow, colAmount).SetValue(Val(drfix("amount") & ""))
                        Else

                        End If
                    Next
                    j_ = j_ + 1
                End If

' Jump target for skipped Thai columns; column and progress advance as in the English branch.
ff:
                colAmount = colAmount + 1
                countperRow = 0
                System.Windows.Forms.Application.DoEvents()


                PgBar(1) = PgBar(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)

                End If

            Next
        End If
        ' The bar is hidden before saving, whether or not any rows were exported.
        XtraProgressBar1.Visible = False

        Dim fileName As String = "TmpData"
        ' The file name carries the save time. For example, 14:05:09 gives TmpData140509.xlsx; two
        ' exports in the same second would get the same name.
        Dim TmpSaveName As String = fileName & Now.ToString("HHmmss") & ".xlsx"
        Dim pathData As String = ""
        pathData = Application.StartupPath

        Try
            ' MkDir throws when tmpExcel already exists, and that error is ignored, so the folder
            ' is simply created on first use.
            MkDir(pathData & "\tmpExcel")
        Catch ex As Exception
        End Try
        ' ประกาศตัวแปร fileSource , file เพื่อเอาไว้ใช้ในการวนลูป
        Try
            ' Every .xlsx file in tmpExcel is deleted before saving, so the folder holds only the
            ' latest export. A file that cannot be deleted, for example because it is still open,
            ' is skipped by the inner Try.
            Dim fileSource() As String = System.IO.Directory.GetFiles(pathData & "\tmpExcel", "*.xlsx") ' เก็บค่า array ของไฟล์ในพาท
            ' ทำการลบไฟล์ทีละตัว จน array หมดสมาชิกแล้วจะออกจาก loop โดยอัตโนมัติ
            For Each fileSources In fileSource
                Try
                    ' ลบไฟล์
                    System.IO.File.Delete(fileSources)
                Catch ex As Exception

                End Try
            Next
            ' A save failure is reported with a message box, and the open step below then fails
            ' quietly because the file does not exist.
            xlBook.SaveAs(pathData & "\tmpExcel\" & TmpSaveName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' The saved workbook is opened with the program registered for .xlsx; if that fails,
            ' nothing is reported.
            System.Diagnostics.Process.Start(pathData & "\tmpExcel\" & TmpSaveName)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Normalises a comma-separated list of codes into quoted SQL literals. For example, "'A01',
    ''' B02 ,''" becomes "'A01','B02'". An empty or all-blank list returns "'0'", so the IN clause
    ''' is never empty.
    ''' </summary>
    Private Function QuoteSqlList(ByVal list As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        For Each item As String In list.Split(","c)
            ' Surrounding spaces are trimmed first and then surrounding quotes, so codes that were
            ' stored quoted or unquoted give the same result.
            Dim value As String = item.Trim().Trim("'"c)
            If value <> "" Then
                ' Any quote left inside a code is doubled, so the value stays a single SQL string
                ' literal.
                items.Add("'" & value.Replace("'", "''") & "'")
            End If
        Next
        If items.Count = 0 Then
            Return "'0'"
        End If
        Return String.Join(",", items)
    End Function


    ''' <summary>
    ''' Returns the English month name for a month number, whatever the report language. The value
    ''' may be a number or text, because it goes through Val.
    ''' </summary>
    Function ChangeMonthName(ByVal TmpMonth As Object) As String
        ' Val("3") gives 3, which returns "March". A value that does not parse gives 0, and
        ' GetMonthName throws for anything outside 1 to 13.
        Return New System.Globalization.CultureInfo("en-US").DateTimeFormat.GetMonthName(CInt(Val(TmpMonth & "")))
    End Function
End Class
