Option Compare Text
Imports System.IO
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ClosedXML.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReportPayroll
    Inherits Form

    Sub appa()
        Dim strNameIncome As String
        Dim objrowCA() As DataRow
        Dim ArrIncome() As DataRow
        Dim workbook As New ClosedXML.Excel.XLWorkbook
        Dim strTmp As String
        IncomeList.Clear()
        Dim TmpStatic As String

        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""

        Call GetFileExcelAppa()

        If Lang = "E" Or _TorE = "E" Then
            If Trim(MccMonth2.Text) = "" Then
                strTmp = " of " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                strTmp = " of " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If
        Else
            If Trim(MccMonth2.Text) = "" Then
                strTmp = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                strTmp = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If
        End If


        Dim wsheet As ClosedXML.Excel.IXLWorksheet = workbook.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        If Lang = "E" Or _TorE = "E" Then
            wsheet.Cell(2, 10).SetValue(CompanyNameT)
            wsheet.Cell(3, 10).SetValue("รายงานสรุป เงินเดือน-ค่าแรง ประจำงวด " & strTmp)
            wsheet.Cell(3, 20).SetValue("ณ." & ccmYear.Value.Year & "/" & mccMonth.Value & "/" & Trim(ccmPeriod.Text).PadLeft(2, "0"))
        Else
            wsheet.Cell(2, 10).SetValue(CompanyNameT)
            wsheet.Cell(3, 10).SetValue("รายงานสรุป เงินเดือน-ค่าแรง ประจำงวด " & strTmp)
            wsheet.Cell(3, 20).SetValue("ณ." & ccmYear.Value.Year & "/" & mccMonth.Value & "/" & Trim(ccmPeriod.Text).PadLeft(2, "0"))
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "")
                wsheet.Cell(4, 1).SetValue("")
                wsheet.Cell(4, 2).SetValue("")
                wsheet.Cell(4, 3).SetValue("รายละเอียด")
                wsheet.Cell(4, 4).SetValue("ป.ค่าแรง")
                wsheet.Cell(4, 5).SetValue("รหัสระดับพนง.")
                wsheet.Cell(4, 6).SetValue("")
                wsheet.Cell(4, 7).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
                wsheet.Cell(4, 8).SetValue("")
                wsheet.Cell(5, 6).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 8).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "")
                    wsheet.Cell(4, 1).SetValue("")
                    wsheet.Cell(4, 2).SetValue("")
                    wsheet.Cell(4, 3).SetValue("รายละเอียด")
                    wsheet.Cell(4, 4).SetValue("ป.ค่าแรง")
                    wsheet.Cell(4, 5).SetValue("รหัสระดับพนง.")
                    wsheet.Cell(4, 6).SetValue("")
                    wsheet.Cell(4, 7).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
                    wsheet.Cell(4, 8).SetValue("")
                    wsheet.Cell(5, 6).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 8).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "")
                    wsheet.Cell(4, 1).SetValue("")
                    wsheet.Cell(4, 2).SetValue("")
                    wsheet.Cell(4, 3).SetValue("รายละเอียด")
                    wsheet.Cell(4, 4).SetValue("ป.ค่าแรง")
                    wsheet.Cell(4, 5).SetValue("รหัสระดับพนง.")
                    wsheet.Cell(4, 6).SetValue("")
                    wsheet.Cell(4, 7).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
                    wsheet.Cell(4, 8).SetValue("")
                    wsheet.Cell(5, 6).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 8).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "")
                wsheet.Cell(4, 10).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
                wsheet.Cell(5, 9).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 11).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "")
                    wsheet.Cell(4, 10).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
                    wsheet.Cell(5, 9).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 11).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "")
                    wsheet.Cell(4, 10).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
                    wsheet.Cell(5, 9).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 11).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "")
                wsheet.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
                wsheet.Cell(5, 12).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 14).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "")
                    wsheet.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
                    wsheet.Cell(5, 12).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 14).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "")
                    wsheet.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
                    wsheet.Cell(5, 12).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 14).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "")
                wsheet.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
                wsheet.Cell(5, 15).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 17).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "")
                    wsheet.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
                    wsheet.Cell(5, 15).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 17).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "")
                    wsheet.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
                    wsheet.Cell(5, 15).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 17).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "")
                wsheet.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
                wsheet.Cell(5, 18).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 20).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "")
                    wsheet.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
                    wsheet.Cell(5, 18).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 20).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "")
                    wsheet.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
                    wsheet.Cell(5, 18).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 20).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "")
                wsheet.Cell(4, 22).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
                wsheet.Cell(5, 21).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 23).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "")
                    wsheet.Cell(4, 22).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
                    wsheet.Cell(5, 21).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 23).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "")
                    wsheet.Cell(4, 22).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
                    wsheet.Cell(5, 21).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 23).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "")
                wsheet.Cell(4, 25).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
                wsheet.Cell(5, 24).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 26).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "")
                    wsheet.Cell(4, 25).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
                    wsheet.Cell(5, 24).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 26).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "")
                    wsheet.Cell(4, 25).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
                    wsheet.Cell(5, 24).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 26).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "")
                wsheet.Cell(4, 28).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
                wsheet.Cell(5, 27).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 29).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "")
                    wsheet.Cell(4, 28).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
                    wsheet.Cell(5, 27).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 29).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "")
                    wsheet.Cell(4, 28).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
                    wsheet.Cell(5, 27).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 29).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "")
                wsheet.Cell(4, 31).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
                wsheet.Cell(5, 30).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 32).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "")
                    wsheet.Cell(4, 31).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
                    wsheet.Cell(5, 30).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 32).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "")
                    wsheet.Cell(4, 31).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
                    wsheet.Cell(5, 30).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 32).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "")
                wsheet.Cell(4, 34).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT"))
                wsheet.Cell(5, 33).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 35).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "")
                    wsheet.Cell(4, 34).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT"))
                    wsheet.Cell(5, 33).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 35).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "")
                    wsheet.Cell(4, 34).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT"))
                    wsheet.Cell(5, 33).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 35).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "")
                wsheet.Cell(4, 37).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT"))
                wsheet.Cell(5, 36).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 38).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "")
                    wsheet.Cell(4, 37).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT"))
                    wsheet.Cell(5, 36).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 38).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "")
                    wsheet.Cell(4, 37).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT"))
                    wsheet.Cell(5, 36).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 38).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "")
                wsheet.Cell(4, 40).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT"))
                wsheet.Cell(5, 39).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 41).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "")
                    wsheet.Cell(4, 40).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT"))
                    wsheet.Cell(5, 39).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 41).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "")
                    wsheet.Cell(4, 40).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT"))
                    wsheet.Cell(5, 39).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 41).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "")
                wsheet.Cell(4, 43).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT"))
                wsheet.Cell(5, 42).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 44).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "")
                    wsheet.Cell(4, 43).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT"))
                    wsheet.Cell(5, 42).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 44).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "")
                    wsheet.Cell(4, 43).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT"))
                    wsheet.Cell(5, 42).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 44).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "")
                wsheet.Cell(4, 46).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT"))
                wsheet.Cell(5, 45).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 47).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "")
                    wsheet.Cell(4, 46).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT"))
                    wsheet.Cell(5, 45).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 47).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "")
                    wsheet.Cell(4, 46).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT"))
                    wsheet.Cell(5, 45).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 47).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "")
                wsheet.Cell(4, 49).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT"))
                wsheet.Cell(5, 48).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 50).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "")
                    wsheet.Cell(4, 49).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT"))
                    wsheet.Cell(5, 48).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 50).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "")
                    wsheet.Cell(4, 49).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT"))
                    wsheet.Cell(5, 48).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 50).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "")
                wsheet.Cell(4, 52).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT"))
                wsheet.Cell(5, 51).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 53).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "")
                    wsheet.Cell(4, 52).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT"))
                    wsheet.Cell(5, 51).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 53).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "")
                    wsheet.Cell(4, 52).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT"))
                    wsheet.Cell(5, 51).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 53).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "")
                wsheet.Cell(4, 55).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT"))
                wsheet.Cell(5, 54).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 56).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "")
                    wsheet.Cell(4, 55).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT"))
                    wsheet.Cell(5, 54).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 56).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "")
                    wsheet.Cell(4, 55).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT"))
                    wsheet.Cell(5, 54).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 56).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT") & "" <> "" Then

            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "")
                wsheet.Cell(4, 58).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT"))
                wsheet.Cell(5, 57).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 59).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "")
                    wsheet.Cell(4, 58).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT"))
                    wsheet.Cell(5, 57).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 59).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "")
                    wsheet.Cell(4, 58).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT"))
                    wsheet.Cell(5, 57).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 59).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "")
                wsheet.Cell(4, 61).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT"))
                wsheet.Cell(5, 60).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 62).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "")
                    wsheet.Cell(4, 61).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT"))
                    wsheet.Cell(5, 60).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 62).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "")
                    wsheet.Cell(4, 61).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT"))
                    wsheet.Cell(5, 60).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 62).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "")
                wsheet.Cell(4, 64).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT"))
                wsheet.Cell(5, 63).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 65).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "")
                    wsheet.Cell(4, 64).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT"))
                    wsheet.Cell(5, 63).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 65).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "")
                    wsheet.Cell(4, 64).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT"))
                    wsheet.Cell(5, 63).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 65).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "")
                wsheet.Cell(4, 67).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT"))
                wsheet.Cell(5, 66).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 68).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "")
                    wsheet.Cell(4, 67).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT"))
                    wsheet.Cell(5, 66).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 68).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "")
                    wsheet.Cell(4, 67).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT"))
                    wsheet.Cell(5, 66).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 68).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "")
                wsheet.Cell(4, 70).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT"))
                wsheet.Cell(5, 69).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 71).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "")
                    wsheet.Cell(4, 70).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT"))
                    wsheet.Cell(5, 69).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 71).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "")
                    wsheet.Cell(4, 70).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT"))
                    wsheet.Cell(5, 69).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 71).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "")
                wsheet.Cell(4, 73).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT"))
                wsheet.Cell(5, 72).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 74).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "")
                    wsheet.Cell(4, 73).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT"))
                    wsheet.Cell(5, 72).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 74).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "")
                    wsheet.Cell(4, 73).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT"))
                    wsheet.Cell(5, 72).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 74).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "")
                wsheet.Cell(4, 76).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT"))
                wsheet.Cell(5, 75).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 77).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "")
                    wsheet.Cell(4, 76).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT"))
                    wsheet.Cell(5, 75).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 77).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "")
                    wsheet.Cell(4, 76).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT"))
                    wsheet.Cell(5, 75).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 77).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "")
                wsheet.Cell(4, 79).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT"))
                wsheet.Cell(5, 78).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 80).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "")
                    wsheet.Cell(4, 79).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT"))
                    wsheet.Cell(5, 78).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 80).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "")
                    wsheet.Cell(4, 79).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT"))
                    wsheet.Cell(5, 78).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 80).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "")
                wsheet.Cell(4, 82).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT"))
                wsheet.Cell(5, 81).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 83).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "")
                    wsheet.Cell(4, 82).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT"))
                    wsheet.Cell(5, 81).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 83).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "")
                    wsheet.Cell(4, 82).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT"))
                    wsheet.Cell(5, 81).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 83).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "")
                wsheet.Cell(4, 85).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT"))
                wsheet.Cell(5, 84).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 86).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "")
                    wsheet.Cell(4, 85).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT"))
                    wsheet.Cell(5, 84).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 86).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "")
                    wsheet.Cell(4, 85).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT"))
                    wsheet.Cell(5, 84).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 86).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "")
                wsheet.Cell(4, 88).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT"))
                wsheet.Cell(5, 87).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 89).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "")
                    wsheet.Cell(4, 88).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT"))
                    wsheet.Cell(5, 87).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 89).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "")
                    wsheet.Cell(4, 88).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT"))
                    wsheet.Cell(5, 87).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 89).SetValue("จำนวนเงิน")
                End If
            End If
        End If
        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "")
                wsheet.Cell(4, 91).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT"))
                wsheet.Cell(5, 90).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 92).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "")
                    wsheet.Cell(4, 91).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT"))
                    wsheet.Cell(5, 90).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 92).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "")
                    wsheet.Cell(4, 91).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT"))
                    wsheet.Cell(5, 90).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 92).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT") & "" <> "" Then
            count_ += 1
            captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT") & "")
            captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameE") & "")
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "" <> "" _
                And ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "" <> "" Then
                IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "").Replace("'", ",") & (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "").Replace("'", ""))
                incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "," & ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "")
                wsheet.Cell(4, 94).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT"))
                wsheet.Cell(5, 93).SetValue("รหัสบ/ช")
                wsheet.Cell(5, 95).SetValue("จำนวนเงิน")
            Else
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "")
                    wsheet.Cell(4, 94).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT"))
                    wsheet.Cell(5, 93).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 95).SetValue("จำนวนเงิน")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "")
                    wsheet.Cell(4, 94).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT"))
                    wsheet.Cell(5, 93).SetValue("รหัสบ/ช")
                    wsheet.Cell(5, 95).SetValue("จำนวนเงิน")
                End If
            End If
        End If

        TmpStatic = ""
        If chkAmountZero.Checked = True Then
            TmpStatic = " and amount <> 0 "
        End If
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        Wh = _Wh

        Dim SelectField As String = "  PRM_Costcenter.Costcenterid,  PRM_Costcenter.CostcenterCode,PRM_Costcenter.CostcenterNameT ,PNM_Cmb6.Cmb6ID,PNM_Cmb6.Cmb6Code,PNM_Cmb6.Cmb6NameT "

        SelectField = SelectField.ToLower
        If SelectField.IndexOf("|") > 0 Then
            MsgBox("ไม่สามารถส่งออกได้เนื่องจากการจัดกลุ่มไม่ถูกต้อง")
            Exit Sub
        End If

        Dim GroupBy As String = "costcenter"
        Dim nRowF4 As Integer = 0
        Dim nRowEx As Integer = 0
        Dim totalnRow As Integer = 0
        Dim nRow As Integer = 0
        Dim nColIncome As Integer = 0
        Dim ColIncome As Integer = 6
        Dim ColDetail As Integer = 1
        Dim nIncome As Integer = 0
        Dim TmpName As String
        Dim ConditionGrid As String = ""
        Dim CurrGroup As String = ""
        Dim CurrGroupCC As String = ""
        Dim CurrGroupFaculty As String = ""
        Dim CurrGroupDept As String = ""
        Dim I11 As String = "Y"
        Dim TamAmount As Double = 0.0
        Dim Tamount As Double = 0.0
        Dim Tamount2 As Double = 0.0
        Dim n2 As Integer = 0
        PgBar(0) = IncomeList.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        sqlStr = " select distinct cmb6Code , CostCenterCode FROM  PRT_DataPay "
        sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
        sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  LEFT OUTER JOIN "
        sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
        sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
        sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
        sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
        sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
        sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
        sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
        sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
        sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr &= " Where " & WhereUser & WhereCompany & Wh & " and PRM_CostCenter.CostCenterCode <> '-' and PNT_Person.CompanyID  = " & CompanyID & ""
        Try
            ds.Tables("DetailPerson").Clear()
        Catch ex As Exception

        End Try


        da.GetDataset(ds, sqlStr, "DetailPerson")


        sqlStr = " select  * FROM   PRM_DetailPaymentSeltalix "
        sqlStr &= " where Status = 1 and ID_company= " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPayment").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PRM_DetailPayment")

        sqlStr = " select  * FROM   PRM_CostAccountCode  where  ID_company= " & CompanyID & ""

        Try
            ds.Tables("PRM_CostAccountCode").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PRM_CostAccountCode")
        Try
            ds.Tables("Export").Clear()
        Catch ex As Exception

        End Try

        Dim stIncome As Object
        If GroupBy = "" Then
        Else
            stIncome = incomenot.Item(1)

            sqlStr = " select * from ("
            sqlStr &= " select * from PRM_" & GroupBy & " where PRM_CostCenter.CostCenterNameT <> '-') as PRM_" & GroupBy
            sqlStr &= " left join ("
            sqlStr &= "  SELECT  " & SelectField & " ,SUM(PRT_Payment.Amount * Pr_ConfigIncome.incomeTypenum) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
            sqlStr &= " FROM  PRT_DataPay "
            sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
            sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
            sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
            sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
            sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
            sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
            sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
            sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
            sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
            sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
            sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
            sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
            sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

            sqlStr += " and incometype in('A','E','Z')  and PR_ConfigIncome.incomeauto in (" & stIncome & ") "

            sqlStr &= " group by " & SelectField & " "
            sqlStr &= " ) as b on PRM_" & GroupBy & "." & GroupBy & "ID = b." & GroupBy & "ID "

            sqlStr &= " order by PRM_CostCenter.CostCenterCode "
        End If

        da.GetDataset(ds, sqlStr, "Export")


        For py = 1 To IncomeList.Count  'loop Income Master'

            stIncome = incomenot.Item(py)
            If stIncome = Nothing Then stIncome = "'0'"
            TamAmount = 0
            Tamount = 0
            Tamount2 = 0
            n2 = 0
            Dim ObjIncome As String = stIncome.ToString
            Dim incomeS() As String = ObjIncome.Split(",")
            If incomeS.Length <> 0 Then strNameIncome = incomeS(0)
            If nIncome = 0 Then

                Try
                    ds.Tables("Level").Clear()
                Catch ex As Exception

                End Try
                sqlStr = "  SELECT  " & SelectField & " ,pnm_Level.Levelcode "
                sqlStr &= " FROM  PRT_DataPay "
                sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                sqlStr &= "  LEFT OUTER JOIN    PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr + " and incometype in('A','E','Z')  " & TmpStatic & " and PR_ConfigIncome.incomeauto in (" & stIncome & ") and PRM_CostCenter.CostCenterCode <> '-' "
                sqlStr &= " group by " & SelectField & " ,pnm_Level.Levelcode  "
                da.GetDataset(ds, sqlStr, "Level")
            End If

            Dim TamCaption As Object
            TamCaption = captionListT.Item(py) & ""
            If ds.Tables("Export").Rows.Count = 0 Then  ' condition else
            Else

                For Each row As DataRow In ds.Tables("Export").Rows
                    nColIncome = nColIncome + 1
                    totalnRow = totalnRow + 1
                    ConditionGrid = ""


                    If nIncome = 0 Then

                        If GroupBy = "costcenter" _
                       Then

                            I11 = "Y"
                            If CurrGroup <> Trim(row("CostcenterNameT") & "").ToString() Then

                                If Trim(row("CostcenterCode")).ToString() = "IL" Then
                                    TamAmount = 0
                                End If

                                If CurrGroupCC <> Trim(row("CostcenterCode") & "") And CurrGroupCC <> "" Then

                                    nRowF4 += 1
                                    totalnRow += 1

                                    wsheet.Cell(5 + nRowF4, ColDetail).SetValue("รวม เงินเดือน-ค่าแรง" & CurrGroup)

                                    wsheet.Cell(5 + nRowF4, ColDetail + 7).SetValue(Tamount)
                                    I11 = "N"
                                    TamAmount = 0
                                    Tamount = 0
                                End If

                                nRowF4 += 1
                                totalnRow += 1

                                wsheet.Cell(5 + nRowF4, ColDetail).SetValue("เงิน" & "เดือน" & "-ค่าแรง" & row("CostcenterNameT"))
                            End If

                            If I11 = "Y" Then
                                If CurrGroupCC <> Trim(row("CostcenterCode") & "") And CurrGroupCC <> "" Then
                                    nRowF4 += 1
                                    totalnRow += 1

                                    wsheet.Cell(5 + nRowF4, ColDetail).SetValue("รวม เงินเดือน-ค่าแรง" & CurrGroup & "_" & CurrGroupCC.Substring(0, 2))

                                    wsheet.Cell(5 + nRowF4, ColDetail + 7).SetValue(TamAmount)
                                    TamAmount = 0
                                End If
                            End If


                            nRowF4 += 1

                            wsheet.Cell(5 + nRowF4, ColDetail).SetValue(row("Cmb6NameT"))
                            wsheet.Cell(5 + nRowF4, ColDetail + 3).SetValue(row("CostcenterCode").ToString.Substring(0, 2))
                            Dim objrow() As DataRow = ds.Tables("Level").Select(" CostcenterID= " & Val(row("CostcenterID") & "") & "  and Cmb6ID = " & Val(row("Cmb6ID") & ""))
                            If objrow.Length <> 0 Then
                                For mm As Integer = 0 To objrow.Length - 1 Step 1

                                    ConditionGrid = ConditionGrid & Trim(objrow(mm)("LevelCode") & "") & ","

                                Next
                                wsheet.Cell(5 + nRowF4, ColDetail + 4).SetValue(row("Cmb6Code") & ConditionGrid)
                            Else
                                wsheet.Cell(5 + nRowF4, ColDetail + 4).SetValue("")
                            End If


                            CurrGroup = Trim(row("CostcenterNameT") & "").ToString()

                            CurrGroupFaculty = Trim(row("CostcenterCode") & "").ToString.PadRight(2).Substring(0, 1)

                            CurrGroupDept = Trim(row("CostcenterCode") & "").ToString.PadRight(2).Substring(1, 1)

                            CurrGroupCC = Trim(row("CostcenterCode") & "").ToString

                        End If

                        If wsheet.Cell(4, ColIncome + 1).Value <> "" Then

                            ArrIncome = ds.Tables("PRM_DetailPayment").Select(" incomeAuto= " & strNameIncome & "")
                            If ArrIncome.Length <> 0 Then
                                objrowCA = ds.Tables("PRM_CostAccountCode").Select(" CmbColID= " & Val(row("CostcenterID") & "") & "  and CmbID = " & Val(row("Cmb6ID") & ""))


                                If objrowCA.Length <> 0 Then
                                    If wsheet.Cell(5 + totalnRow, ColIncome).Value = "" Then
                                        If Trim(row("CostCenterCode") & "") = "ML" Then
                                            wsheet.Cell(5 + totalnRow, ColIncome).SetValue(Trim(ArrIncome(0)("Remark") & " " & objrowCA(0)("CostAccCode")))
                                        Else
                                            wsheet.Cell(5 + totalnRow, ColIncome).SetValue(Trim(ArrIncome(0)("MatGroup") & " " & objrowCA(0)("CostAccCode")))

                                        End If

                                    End If
                                Else
                                    If wsheet.Cell(5 + totalnRow, ColIncome).Value = "" Then
                                        If Trim(row("CostCenterCode") & "") = "ML" Then
                                            wsheet.Cell(5 + totalnRow, ColIncome).SetValue(Trim(ArrIncome(0)("Remark") & " "))
                                        Else
                                            wsheet.Cell(5 + totalnRow, ColIncome).SetValue(Trim(ArrIncome(0)("MatGroup") & " "))

                                        End If

                                    End If
                                End If

                            Else
                                wsheet.Cell(5 + totalnRow, ColIncome).SetValue("")
                            End If


                            wsheet.Cell(5 + totalnRow, ColIncome + 2).SetValue(Val(row("amount") & ""))

                            TamAmount = TamAmount + Val(row("amount") & "")
                            Tamount = Tamount + Val(row("amount") & "")
                            Tamount2 = Tamount2 + Val(row("amount") & "")
                        Else

                        End If

                        nRowEx = totalnRow
                    Else
                        sqlStr = " select * from ("
                        sqlStr &= " select * from PRM_" & GroupBy & " where PRM_CostCenter.CostCenterNameT <> '-') as PRM_" & GroupBy
                        sqlStr &= " left join ("
                        sqlStr &= "  SELECT  " & SelectField & " ,SUM(PRT_Payment.Amount * Pr_ConfigIncome.incomeTypenum) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                        sqlStr &= " FROM  PRT_DataPay "
                        sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                        sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                        sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                        sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                        sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                        sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                        sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                        sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                        sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                        sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                        sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                        sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                        sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                        sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                        sqlStr += " and incometype in('A','E','Z')  " & TmpStatic & " and PR_ConfigIncome.incomeauto in (" & stIncome & ") "
                        sqlStr &= " group by " & SelectField & " "
                        sqlStr &= " ) as b on PRM_" & GroupBy & "." & GroupBy & "ID = b." & GroupBy & "ID "
                        sqlStr &= " order by PRM_CostCenter.CostCenterCode "
                        Try
                            ds.Tables("Export_D").Clear()
                        Catch ex As Exception

                        End Try
                        da.GetDataset(ds, sqlStr, "Export_D")

                        For i = 0 To nRowEx
                            If wsheet.Cell(6 + i, 1).Value.ToString.IndexOf("รวม เงินเดือน") >= 0 Then
                            Else
                                If wsheet.Cell(6 + i, 1).Value.ToString.IndexOf("เงินเดือน") >= 0 Then Continue For
                                If wsheet.Cell(6 + i, 1).Value = Trim(row("Cmb6NameT") & "") And wsheet.Cell(6 + i, 4).Value = Trim(row("CostcenterCode") & "") Then
                                    ArrIncome = ds.Tables("PRM_DetailPayment").Select(" incomeAuto= " & strNameIncome & "")
                                    If ArrIncome.Length <> 0 Then
                                        If wsheet.Cell(6 + i, ColIncome).Value = "" Then
                                            objrowCA = ds.Tables("PRM_CostAccountCode").Select(" CmbColID= " & Val(row("CostcenterID") & "") & "  and CmbID = " & Val(row("Cmb6ID") & ""))
                                            If Trim(row("CostCenterCode") & "") = "ML" Then
                                                Try
                                                    wsheet.Cell(6 + i, ColIncome).SetValue(Trim(ArrIncome(0)("Remark") & "") & " " & objrowCA(0)("CostAccCode"))
                                                Catch ex As Exception
                                                    wsheet.Cell(6 + i, ColIncome).SetValue(Trim(ArrIncome(0)("Remark") & ""))
                                                End Try
                                            Else
                                                Try
                                                    wsheet.Cell(6 + i, ColIncome).SetValue(Trim(ArrIncome(0)("MatGroup") & "") & " " & objrowCA(0)("CostAccCode"))
                                                Catch ex As Exception
                                                    wsheet.Cell(6 + i, ColIncome).SetValue(Trim(ArrIncome(0)("MatGroup") & ""))
                                                End Try
                                            End If
                                            Dim objrowD() As DataRow = ds.Tables("Export_D").Select(" Cmb6NameT= '" & Trim(row("Cmb6NameT") & "").Replace("'", "''") & "' and CostCenterCode = '" & Trim(row("CostCenterCode") & "").Replace("'", "''") & "'")
                                            If objrowD.Length <> 0 Then
                                                wsheet.Cell(6 + i, ColIncome + 2).SetValue(Val(objrowD(0)("amount") & ""))
                                                TamAmount += Val(objrowD(0)("amount") & "")
                                                Tamount += Val(objrowD(0)("amount") & "")
                                                Tamount2 += Val(objrowD(0)("amount") & "")
                                            Else
                                                wsheet.Cell(6 + i, ColIncome + 2).SetValue(0)
                                            End If
                                        End If
                                    End If
                                    If wsheet.Cell(6 + i + 1, 1).Value.ToString.IndexOf("รวม เงินเดือน") >= 0 Then
                                        wsheet.Cell(6 + i + 1, ColIncome + 2).SetValue(Tamount)
                                        Tamount = 0
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
                If nIncome = 0 Then


                    nRowF4 += 1
                    wsheet.Cell(5 + nRowF4, ColDetail).SetValue("รวม เงินเดือน-ค่าแรง" & CurrGroup)

                    wsheet.Cell(5 + nRowF4, ColDetail + 7).SetValue(Tamount)
                    nRowF4 += 1
                    wsheet.Cell(5 + nRowF4, ColDetail).SetValue("รวม เงินเดือน-ค่าแรงทั้งสิ้น")

                    wsheet.Cell(5 + nRowF4, ColDetail + 7).SetValue(Tamount2)
                    I11 = "N"
                    TamAmount = 0
                    Tamount = 0
                    Tamount2 = 0
                Else
                    wsheet.Cell(5 + nRowF4, ColIncome + 2).SetValue(Tamount2)
                End If


                nIncome = nIncome + 1
                CurrGroupFaculty = ""
            End If
            ColIncome = ColIncome + 3
            totalnRow = 0

            System.Windows.Forms.Application.DoEvents()
            PgBar(1) = PgBar(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next  ':LOOP IncomeList


        XtraProgressBar1.Visible = False
        TmpName = "TmpData" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"
        Dim FilePath As String = ""
        FilePath = System.Windows.Forms.Application.StartupPath

        Try
            MkDir(FilePath & "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            Dim FileNames As String() = System.IO.Directory.GetFiles(FilePath & "\tmpExcel", "*.xlsx")

            For Each MyFile In FileNames
                Try
                    System.IO.File.Delete(MyFile)
                Catch ex As Exception

                End Try
            Next

            workbook.SaveAs(FilePath & "\tmpExcel\" & TmpName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            Process.Start(FilePath & "\tmpExcel\" & TmpName)
        Catch ex As Exception

        End Try

    End Sub


    ' The code of this member is not in this source.
    Private Sub GetFileExcelAppa()
    End Sub
End Class
