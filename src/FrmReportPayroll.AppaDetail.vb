Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Imports ClosedXML
Imports ClosedXML.Excel
Imports ClosedXML.Excel.XLHelper

Partial Public Class FrmReportPayroll
	Inherits System.Windows.Forms.Form

	Sub appa_Detail()
		Dim wb As New XLWorkbook
		Dim workSheet As IXLWorksheet
		Dim T, T1, SumTy As String
		Dim SumT As Object
		Dim SN As String
		Dim FirstCol As Integer
		Dim ColNo As Integer
		Dim ColWith As Integer

		Dim NMonth As Integer
		Dim I, J, ChildCount As Integer
		Dim Num As Integer
		Dim a, ap, NameInitial As String
		Dim Mo, NA As Integer
		Dim CNo, CA As Integer
		Dim CA2, OnceNColumn, FR As Integer
		Dim chkincomenot As Object
		Dim dr() As DataRow
		Dim Constr As String
		Dim CP As Integer
		Dim Fromdate, Todate As Double
		Dim PersonRow As New System.Collections.Generic.Dictionary(Of String, Integer)
		IncomeList.Clear()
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
		PaperSize = (drConfigReportPR("PeperType") & "")
		NColumn = (drConfigReportPR("nLine") & "")
		ReportNameT = drConfigReportPR("ReportNameT") & ""
		ReportNameE = drConfigReportPR("ReportNameE") & ""
		ReportType = drConfigReportPR("ReportType") & ""
		GetFileExcelAppa()
		If Lang = "E" Or _TorE = "E" Then
			If Trim(MccMonth2.Text) = "" Then
				t = " of " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
			Else
				t = " of " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
			End If
		Else
			If Trim(MccMonth2.Text) = "" Then
				t = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
			Else
				t = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
			End If
		End If
		workSheet = wb.Worksheets.Add("sheet1")
		Row = 1
		Col = 1
		If Lang = "E" Or _TorE = "E" Then
			workSheet.Cell(2, 10).SetValue(CompanyNameT)
			workSheet.Cell(3, 10).SetValue(ReportNameT & "  " & T)
			workSheet.Cell(3, 1).SetValue("[PRRYRDEP]")
			workSheet.Cell(3, 20).SetValue("Year " & CStr(ccmYear.Value.Year) & " Period " & Trim(ccmPeriod.Text).PadLeft(2, "0"))
		Else
			workSheet.Cell(2, 10).SetValue(CompanyNameT)
			workSheet.Cell(3, 10).SetValue(ReportNameT & "  " & T)
			workSheet.Cell(3, 1).SetValue("[PRRYRDEP]")
			workSheet.Cell(3, 20).SetValue("ปี " & CStr(ccmYear.Value.Year) & " งวดที่ " & Trim(ccmPeriod.Text).PadLeft(2, "0"))
		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11Field") & "")
				workSheet.Cell(4, 1).SetValue("รหัสพนักงาน")
				workSheet.Cell(4, 2).SetValue("รหัสแผนก")
				workSheet.Cell(4, 3).SetValue("ชื่อพนักงาน")
				workSheet.Cell(4, 4).SetValue("สถานะ")
				workSheet.Cell(4, 5).SetValue("ค่าลดหย่อน")
				workSheet.Cell(4, 6).SetValue("วันที่เริ่มงาน/อายุงาน")
				workSheet.Cell(4, 7).SetValue("TY")
				workSheet.Cell(4, 8).SetValue("เงินได้สะสม")
				workSheet.Cell(4, 9).SetValue("ภาษีสะสม/ปกส.สะสม/กองทุนสะสม")
				workSheet.Cell(4, 10).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11FieldE") & "")
				workSheet.Cell(4, 1).SetValue("รหัสพนักงาน")
				workSheet.Cell(4, 2).SetValue("รหัสแผนก")
				workSheet.Cell(4, 3).SetValue("ชื่อพนักงาน")
				workSheet.Cell(4, 4).SetValue("สถานะ")
				workSheet.Cell(4, 5).SetValue("ค่าลดหย่อน")
				workSheet.Cell(4, 6).SetValue("วันที่เริ่มงาน")
				workSheet.Cell(4, 7).SetValue("TY")
				workSheet.Cell(4, 8).SetValue("เงินได้สะสม")
				workSheet.Cell(4, 9).SetValue("ภาษีสะสม/ปกส.สะสม/กองทุนสะสม")
				workSheet.Cell(4, 10).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column11NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12Field") & "")
				workSheet.Cell(4, 11).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12FieldE") & "")
				workSheet.Cell(4, 11).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column12NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13Field") & "")
				workSheet.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13FieldE") & "")
				workSheet.Cell(4, 12).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column13NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14Field") & "")
				workSheet.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14FieldE") & "")
				workSheet.Cell(4, 13).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column14NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15Field") & "")
				workSheet.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15FieldE") & "")
				workSheet.Cell(4, 14).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column15NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16Field") & "")
				workSheet.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16FieldE") & "")
				workSheet.Cell(4, 15).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column16NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17Field") & "")
				workSheet.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17FieldE") & "")
				workSheet.Cell(4, 16).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column17NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18Field") & "")
				workSheet.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18FieldE") & "")
				workSheet.Cell(4, 17).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column18NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19Field") & "")
				workSheet.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19FieldE") & "")
				workSheet.Cell(4, 18).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column19NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110Field") & "")
				workSheet.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110FieldE") & "")
				workSheet.Cell(4, 19).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column110NameT"))
			End If
		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111Field") & "")
				workSheet.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111FieldE") & "")
				workSheet.Cell(4, 20).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column111NameT"))
			End If
		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112Field") & "")
				workSheet.Cell(4, 21).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112FieldE") & "")
				workSheet.Cell(4, 21).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column112NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113Field") & "")
				workSheet.Cell(4, 22).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113FieldE") & "")
				workSheet.Cell(4, 22).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column113NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114Field") & "")
				workSheet.Cell(4, 23).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114FieldE") & "")
				workSheet.Cell(4, 23).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column114NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115Field") & "")
				workSheet.Cell(4, 24).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115FieldE") & "")
				workSheet.Cell(4, 24).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column115NameT"))
			End If

		End If

		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21Field") & "")
				workSheet.Cell(4, 25).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21FieldE") & "")
				workSheet.Cell(4, 25).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column21NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22Field") & "")
				workSheet.Cell(4, 26).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22FieldE") & "")
				workSheet.Cell(4, 26).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column22NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23Field") & "")
				workSheet.Cell(4, 27).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23FieldE") & "")
				workSheet.Cell(4, 27).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column23NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24Field") & "")
				workSheet.Cell(4, 28).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24FieldE") & "")
				workSheet.Cell(4, 28).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column24NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25Field") & "")
				workSheet.Cell(4, 29).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25FieldE") & "")
				workSheet.Cell(4, 29).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column25NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26Field") & "")
				workSheet.Cell(4, 30).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26FieldE") & "")
				workSheet.Cell(4, 30).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column26NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27Field") & "")
				workSheet.Cell(4, 31).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27FieldE") & "")
				workSheet.Cell(4, 31).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column27NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28Field") & "")
				workSheet.Cell(4, 32).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28FieldE") & "")
				workSheet.Cell(4, 32).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column28NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29Field") & "")
				workSheet.Cell(4, 33).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29FieldE") & "")
				workSheet.Cell(4, 33).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column29NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210Field") & "")
				workSheet.Cell(4, 34).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210FieldE") & "")
				workSheet.Cell(4, 34).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column210NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211Field") & "")
				workSheet.Cell(4, 35).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211FieldE") & "")
				workSheet.Cell(4, 35).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column211NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212Field") & "")
				workSheet.Cell(4, 36).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212FieldE") & "")
				workSheet.Cell(4, 36).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column212NameT"))
			End If
		End If

		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213Field") & "")
				workSheet.Cell(4, 37).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213FieldE") & "")
				workSheet.Cell(4, 37).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column213NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214Field") & "")
				workSheet.Cell(4, 38).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214FieldE") & "")
				workSheet.Cell(4, 38).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column214NameT"))
			End If

		End If
		If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT") & "" <> "" Then
			Count_ = Count_ + 1
			captionListT.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT") & "")
			captionListE.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameE") & "")
			If ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "" <> "" Then
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215Field") & "")
				workSheet.Cell(4, 39).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT"))
			Else
				IncomeList.Add(Count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "").Replace("'", ""))
				incomenot.Add(Count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215FieldE") & "")
				workSheet.Cell(4, 39).SetValue(ds.Tables("PRT_ConfigPayrollReport").Rows(0)("Column215NameT"))
			End If

		End If
		a = ""
		If chkAmountZero.Checked = True Then
			a = " and amount <> 0 "
		End If
		If Not MccMonth2.Text = "" Then
			TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
		Else
			If chkmonth.Checked = True Then
				TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
			Else
				TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
			End If
		End If
		Wh = _Wh()
		SN = " PNT_Person.PersonCode,PNT_Person.FNameT,PNT_Person.LNameT "
		SN = SN.ToLower()
		If SN.IndexOf("|") > 0 Then
			MsgBox("ไม่สามารถส่งออกได้เนื่องจากการจัดกลุ่มไม่ถูกต้อง")
			Exit Sub
		End If
		T = ""
		Num = 0
		NA = 0
		CNo = 0
		CP = 0
		ColNo = 10
		FirstCol = 1
		I = 0
		PgBar(0) = IncomeList.Count
		PgBar(1) = 0
		XtraProgressBar1.Visible = True
		XtraProgressBar1.BarValue = 0
		sqlStr = " select PNT_Person.Personid, cmb1Code , cmb2Code , EmpTypeCode FROM  PRT_DataPay "
		sqlStr += " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
		sqlStr += " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  LEFT OUTER JOIN "
		sqlStr += " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
		sqlStr += "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
		sqlStr += "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
		sqlStr += "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
		sqlStr += "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
		sqlStr += " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
		sqlStr += "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
		sqlStr += "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
		sqlStr += "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
		sqlStr = sqlStr + " Where " & WhereUser & WhereCompany & Wh & "  and PNT_Person.CompanyID  = " & CompanyID
		Try
			ds.Tables("DetailPerson").Clear()
		Catch ex As Exception
		End Try
		da.GetDataset(ds, sqlStr, "DetailPerson")

		sqlStr = " Select SumTaxKH1,SumTaxStudy1,PayDonatePE1,Payyear,Paymonth,PayPeriod,Personid From PRT_TmpTax where Payyear='" & ccmYear.Value.Year & "' and Paymonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and Payperiod ='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'"
		Try
			ds.Tables("tmpTax").Clear()
		Catch ex As Exception
		End Try
		da.GetDataset(ds, sqlStr, "tmpTax")

		sqlStr = " Select workspouseid,ChildStudy,ChildNOStudy,Personid From   PRT_Datapay  "
		Try
			ds.Tables("Child").Clear()
		Catch ex As Exception
		End Try
		da.GetDataset(ds, sqlStr, "Child")
		Dim PayMonthAndPeriod As String = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and  Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "')"
		sql = " SELECT      personid,  sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as SumYTDInc," _
			& " sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ) )as SumYTDTax," _
			& " sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  )) as SumYTDSSF," _
			& " sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End ) )as SumYTDPF," _
			& " sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDPFCom ," _
			& " sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDA1 ," _
			& " sum((case PRT_Payment.IncomeAuto when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom," _
			& " sum((case PRT_Payment.IncomeAuto when 'A0' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDIncAcc," _
			& " sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom  " _
			& " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
			& " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0") & "') or " & PayMonthAndPeriod & ") AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND  (PRT_Payment.Amount <> 0)  group by personid "
		Try
			ds.Tables("TmpSumYTD").Clear()
		Catch ex As Exception
		End Try
		da.GetDataset(ds, sql, "TmpSumYTD")
		For J = 1 To IncomeList.Count
			If workSheet.Cell(4, ColNo).Value = "" Then
				J -= 1
			Else
				chkincomenot = incomenot(J)
				If chkincomenot = Nothing Then
					chkincomenot = "'0'"
				End If
				Try
					ds.Tables("Export").Clear()
				Catch ex As Exception
				End Try
				If T = "" Then
					sqlStr = " select * from ( select DISTINCT PNT_Person.personid,PNT_Person.personcode,pnt_person.fnamet,pnt_person.lnamet,StartDate," & UserFunction & "date1(StartDate, GETDATE()) AS SWorkOld,PNM_Cmb1.Cmb1Code as DivisionCode ,PNM_Cmb2.Cmb2Code as DepartmentCode ,pnt_person.TypeProcesssalary as TypeProcess  from PNT_Person LEFT OUTER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " _
									   & " LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " _
									   & " LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID where " + WhereUser + WhereCompany + TmpYMP + ") as PNT_Person left join "
					sqlStr += "  ( SELECT  PNM_Cmb1.cmb1Code , PNM_Cmb2.cmb2Code, PNT_Person.TypeProcesssalary, PNM_EmpType.EmpTypeCode," & SN & " ,SUM(PRT_Payment.Amount) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
					sqlStr += " FROM  PRT_DataPay "
					sqlStr += " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
					sqlStr += " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
					sqlStr += " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
					sqlStr += " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
					sqlStr += " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
					sqlStr += " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
					sqlStr += "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
					sqlStr += "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
					sqlStr += "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
					sqlStr += "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
					sqlStr += " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
					sqlStr += "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
					sqlStr += "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
					sqlStr += "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
					sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
					sqlStr = sqlStr + " and incometype in('A','E','Z')  " & a & " and PR_ConfigIncome.incomeauto in (" & QuotedCodeList(chkincomenot & "") & ") "
					sqlStr = sqlStr + " group by PNM_Cmb1.cmb1Code , PNM_Cmb2.cmb2Code,PNT_Person.TypeProcesssalary, PNM_EmpType.EmpTypeCode," & SN & "  ) as b on PNT_Person.personcode = b.personcode "
					sqlStr += " where NPerson <> 0 "
					sqlStr = sqlStr + " order by b.Cmb1Code ,b.Cmb2Code ,b.TypeProcesssalary," & SN
				End If
				da.GetDataset(ds, sqlStr, "Export")
				SumT = captionListT(J) & ""
				If ds.Tables("Export").Rows.Count = 0 Then
				Else
					For Each D1 As Object In ds.Tables("Export").Rows
						CP += 1
						Num += 1
						If NA = 0 Then
							If T = "" Then
								CNo += 1
								workSheet.Cell(4 + CNo, FirstCol).SetValue(D1("PersonCode") & "")
								Try
									dr = ds.Tables("DetailPerson").Select(" Personid= " & D1("PersonID") & "")
									workSheet.Cell(4 + CNo, FirstCol + 1).SetValue(Trim(dr(0)("cmb2Code") & ""))
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 1).SetValue(Trim(dr(0)("cmb2Code") & ""))
								End Try
								workSheet.Cell(4 + CNo, FirstCol + 2).SetValue(D1("FNameT") & " " & D1("LNameT"))

								dr = ds.Tables("Child").Select(" Personid= " & D1("PersonID") & "")
								Try
									dr = ds.Tables("Child").Select(" Personid= " & D1("PersonID") & "")
									Dim ChildStudyVal = dr(0)("workspouseid")
									If ChildStudyVal = "-" Then
										workSheet.Cell(4 + CNo, FirstCol + 3).SetValue("S-" & Val((dr(0)("ChildStudy") & "")) & Val((dr(0)("ChildNOStudy") & "")))
									ElseIf ChildStudyVal = "N" Then
										workSheet.Cell(4 + CNo, FirstCol + 3).SetValue("M-" & Val((dr(0)("ChildStudy") & "")) & Val((dr(0)("ChildNOStudy") & "")))
									ElseIf ChildStudyVal = "Y" Then
										workSheet.Cell(4 + CNo, FirstCol + 3).SetValue("H-" & Val((dr(0)("ChildStudy") & "")) & Val((dr(0)("ChildNOStudy") & "")))
									Else
										workSheet.Cell(4 + CNo, FirstCol + 3).SetValue("-" & Val((dr(0)("ChildStudy") & "")) & Val((dr(0)("ChildNOStudy") & "")))
									End If
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 3).SetValue("-" & Val((dr(0)("ChildStudy") & "")) & Val((dr(0)("ChildNOStudy") & "")))
								End Try
								Try
									dr = ds.Tables("tmpTax").Select(" Personid= " & D1("PersonID") & "")
									workSheet.Cell(4 + CNo, FirstCol + 4).SetValue("" & Val((dr(0)("SumTaxKH1") & "")) + Val((dr(0)("SumTaxStudy1") & "")) + Val((dr(0)("PayDonatePE1") & "")))
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 4).SetValue("0")
								End Try
								workSheet.Cell(4 + CNo, FirstCol + 5).SetValue("" & D1("Startdate"))
								workSheet.Cell(4 + CNo + 1, FirstCol + 5).SetValue("" & D1("SWorkOld"))
								Try
									dr = ds.Tables("DetailPerson").Select(" Personid= " & D1("PersonID") & "")
									workSheet.Cell(4 + CNo, FirstCol + 6).SetValue("" & Trim(dr(0)("EmpTypeCode") & ""))
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 6).SetValue("")
								End Try
								Try
									dr = ds.Tables("TmpSumYTD").Select(" Personid= " & D1("PersonID") & "")
									workSheet.Cell(4 + CNo, FirstCol + 7).SetValue("" & Val(dr(0)("SumYTDInc") & ""))
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 7).SetValue("")
								End Try
								Try
									dr = ds.Tables("TmpSumYTD").Select(" Personid= " & D1("PersonID") & "")
									workSheet.Cell(4 + CNo, FirstCol + 8).SetValue("" & Val(dr(0)("SumYTDTax") & ""))
									workSheet.Cell(4 + CNo + 1, FirstCol + 8).SetValue("" & Val(dr(0)("SumYTDSSF") & ""))
									workSheet.Cell(4 + CNo + 2, FirstCol + 8).SetValue("" & Val(dr(0)("SumYTDPF") & ""))
								Catch ex As Exception
									workSheet.Cell(4 + CNo, FirstCol + 8).SetValue("")
									workSheet.Cell(4 + CNo + 1, FirstCol + 8).SetValue("")
									workSheet.Cell(4 + CNo + 2, FirstCol + 8).SetValue("")
								End Try

								CNo += 2
							End If
						End If
						If workSheet.Cell(4, ColNo).Value <> "" Then

							If NA = 0 Then PersonRow(D1("PersonID") & "") = Num
							If PersonRow.ContainsKey(D1("PersonID") & "") Then
								workSheet.Cell(4 + PersonRow(D1("PersonID") & ""), ColNo).SetValue(Val(D1("amount") & ""))
							End If
							Num += 2
						Else
						End If
					Next
					NA += 1
				End If
			End If
			ColNo += 1
			Num = 0
			System.Windows.Forms.Application.DoEvents()
			PgBar(1) += 1
			If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
				XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
				XtraProgressBar1.TextBegin = ""
				XtraProgressBar1.BarPerformStep(False)
			End If
		Next J
		XtraProgressBar1.Visible = False
		T1 = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"

		Dim Path As String = ""
		Path = Application.StartupPath()
		Try
			MkDir(Path & "\" & "tmpExcel")
		Catch ex As Exception

		End Try
		Dim sFiles() As String
		Dim MyFile As String
		Try
			sFiles = Directory.GetFiles(Path & "\tmpExcel", "*.xlsx")
			For Each MyFile In sFiles
				Try
					File.Delete(MyFile)
				Catch ioEx As Exception
				End Try
			Next MyFile

			wb.SaveAs(Path & "\tmpExcel" & "\" & T1)
		Catch ex As Exception
			MsgBox(Err.Description)
		End Try

		Try
			System.Diagnostics.Process.Start(Path & "\tmpExcel" & "\" & T1)
		Catch ex As Exception
		End Try
	End Sub

	Private Function QuotedCodeList(ByVal raw As String) As String
		Dim codes As New System.Collections.Generic.List(Of String)
		For Each part As String In raw.Split(","c)
			Dim code As String = part.Trim()
			If code.Length >= 2 AndAlso code.StartsWith("'") AndAlso code.EndsWith("'") Then
				code = code.Substring(1, code.Length - 2)
			End If
			codes.Add("'" & code.Replace("'", "''") & "'")
		Next
		Return String.Join(",", codes.ToArray())
	End Function
End Class
