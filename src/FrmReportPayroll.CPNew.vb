' Builds a payroll cost summary with one row per cost center from PNM_CMB5 and writes it twice: as
' a pipe-delimited text file in the payer folder, and as an Excel workbook that is then opened.
' For each cost center, a first pass over the summary income groups decides whether the row is
' kept, and a second pass runs one aggregate query per income group and fills columns from 7
' onward in IncomeList order. The period filter TmpYMP and the extra filter Wh are built once
' before the loop and reused by every query. The row counter i is shared by both passes and the
' final TOTAL line, so it must step back whenever a cost center is dropped.
Option Compare Text

Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports System.IO

Partial Public Class FrmReportPayroll
	''' <summary>
	''' Takes no arguments. Every input comes from form controls and form-level fields, and the
	''' shared DataSet ds is refilled table by table as the loop runs.
	''' </summary>
	Public Sub CP_New()
		Dim xlBook As New XLWorkbook

		Dim xlSheet As IXLWorksheet
		Dim RowPersonID, Lrow, Wheres As String
		Dim findField, showField, Step2, Step3(), CmBwhere, ArrSumNet(,), CmBwhere2 As String
		Dim i, line, ii, NumperPerson, l, iRow, iCol As Int32
		Dim val9, val25() As Object
		Dim ArrStr(), sumNet As String
		Dim k As Integer
		Dim sumIn, tmp, sumF As Double
		Dim fileExcel, CostCenterCode As String
		Dim PEOPLE2 As Boolean
		Dim dirPath As String
		Dim fileName As String
		Dim oPath As String
		Dim xlFILE As String
		Dim files As String()

		Dim oSw As StreamWriter
		Dim NewL, OldL, tmpCOm As String

		Dim Srow, Erow, mArr() As Int32
		Dim s As Char
		Dim TmpSt, Text As String
		Dim companyCode As String

		Dim IncomeComFull As Object
		' The text file goes into the folder typed in txtPayer and is named after the start and
		' end dates, both as yyyyMMdd. An existing file with the same name is overwritten because
		' the append flag is False.
		fileName = Trim(txtPayer.Text) + "\GALRADOR_" + Format(Me.ccbstartPeriod.Value, "yyyyMMdd") + "_" + Format(Me.ccbendPeriod.Value, "yyyyMMdd") + ".txt"

		' Encoding.Default is the system ANSI code page, so the Thai headers are written in that
		' encoding. The writer is created before the Try, and the Finally below closes it on every
		' path after that point.
		oSw = New StreamWriter(fileName, False, System.Text.Encoding.Default)
		Try

		xlSheet = xlBook.Worksheets.Add("sheet1")
		Row = 1
		Col = 1

		xlSheet.Cell(1, 1).SetValue("1.Company Code")
		xlSheet.Cell(1, 2).SetValue("2.Begin Date")
		xlSheet.Cell(1, 3).SetValue("3.End Date")
		xlSheet.Cell(1, 4).SetValue("4.Type")
		xlSheet.Cell(1, 5).SetValue("5.Cost Center")
		xlSheet.Cell(1, 6).SetValue("6.Cost Center Name")
		xlSheet.Cell(1, 7).SetValue("7.เงินเดือน(GL 6800-1000)")
		xlSheet.Cell(1, 8).SetValue("8.เบี้ยเลี้ยง(GL 6800-1001)")
		xlSheet.Cell(1, 9).SetValue("9.OT(GL 6800-3001)")
		xlSheet.Cell(1, 10).SetValue("10.เบี้ยขยัน(GL 6800-1003)")
		xlSheet.Cell(1, 11).SetValue("11.ค่ากะ(GL 6800-1004)")
		xlSheet.Cell(1, 12).SetValue("12.ร้อน เย็น แป้ง(GL 6800-1004)")
		xlSheet.Cell(1, 13).SetValue("13.skill/แรงจูงใจ/QC/QA(GL 6800-1005)")
		xlSheet.Cell(1, 14).SetValue("14.Kaizen/คปอ./ฉฉ(GL 6800-1005)")
		xlSheet.Cell(1, 15).SetValue("15.ค่าธรรมเนียม(GL 6850-6000)")
		xlSheet.Cell(1, 16).SetValue("16.เงินพิเศษ(GL 6800-1005)")
		xlSheet.Cell(1, 17).SetValue("17.ค่าหอพัก(GL 6800-1006)")
		xlSheet.Cell(1, 18).SetValue("18.ค่ารถ(GL 6800-1009)")
		xlSheet.Cell(1, 19).SetValue("19.ค่าเหมา(GL 6800-1009)")
		xlSheet.Cell(1, 20).SetValue("20.ค่าเที่ยว(GL 6800-1009)")
		xlSheet.Cell(1, 21).SetValue("21.ค่าแรงอื่น(GL 6800-1009)")
		xlSheet.Cell(1, 22).SetValue("22.ค่าเบี้ยกันดาร(GL 6800-1009)")

		xlSheet.Cell(1, 23).SetValue("23.เงินตรวจสุขภาพ(GL 6801-1000)")
		xlSheet.Cell(1, 24).SetValue("24.เงินเกษียณอายุ(GL 6801-6000)")
		xlSheet.Cell(1, 25).SetValue("25.รวมรายได้(ยอดรวมต้องตรงกับ Col.No. 7 - 24)")
		xlSheet.Cell(1, 26).SetValue("26.ค่าหอพัก(GL 6800-1006)")
		xlSheet.Cell(1, 27).SetValue("27.ประกันสังคม(GL 6811-6000 (Dr.))")
		xlSheet.Cell(1, 28).SetValue("28.ภาษี(GL 2315-1000)")
		xlSheet.Cell(1, 29).SetValue("29.ค่าน้ำ-ค่าไฟ(GL 2305-1010)")
		xlSheet.Cell(1, 30).SetValue("30.ค่าบัตร SCB(GL 1175-2400)")
		xlSheet.Cell(1, 31).SetValue("31.ค่าเสียหายหอพัก(GL 2305-1010)")
		xlSheet.Cell(1, 32).SetValue("32.เงินอายัดกรมบังคับคดี(GL 2310-3000)")
		xlSheet.Cell(1, 33).SetValue("33.กยศ(GL 2310-3000)")
		xlSheet.Cell(1, 34).SetValue("34.หักอื่น ๆ(GL 2310-3000)")
		xlSheet.Cell(1, 35).SetValue("35.เงินสมทบประกันสังคม (บริษัทจ่าย)(GL 2300-1300 / 6130-1000)")
		xlSheet.Cell(1, 36).SetValue("36.รวมรายหัก (Col.No. 26-35)")
		xlSheet.Cell(1, 37).SetValue("37.รายได้สุทธิ (ยอด net Col.No.25 - Col.No.36)")

		' Three period modes. A month range compares the year and month as one concatenated
		' string, and padding makes this order correctly: months 3 to 5 become YYYY03 to YYYY05.
		' Otherwise the filter is either the whole month or a single pay period within the month.
		If MccMonth2.Text <> "" Then
			TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.MccMonth2.Value).PadLeft(2, "0") & "' "
		Else
			If chkmonth.Checked = True Then
				TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
			Else
				TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
			End If
		End If
		Wh = _Wh()

		Srow = 0
		Erow = 0
		l = 0
		line = 0
		NumperPerson = 0
		sumIn = 0.0

		sqlStr = "select * from PNM_CMB5 where Cmb5Code <> '-' "

		' Clearing fails when the table does not exist yet, on the first run, and that error is
		' ignored. The same pattern recurs before each fill below.
		Try
			ds.Tables("PNM_CMB5").Clear()
		Catch ex As Exception

		End Try
		Dim Mydata As Mydata = New Mydata(adoConn)
		Mydata.GetDataset(ds, sqlStr, "PNM_CMB5")


		' Maps the selected company ID to a code for field 4. Any other ID leaves the field empty
		' rather than failing.
		Select Case mcc_Company.Value
			Case 1
				companyCode = "001"
			Case 4
				companyCode = "002"
			Case 9
				companyCode = "004"
			Case 24
				companyCode = "003"
			Case 27
				companyCode = "005"
			Case Else
				companyCode = ""
		End Select

		' PgBar(0) holds the number of cost centers and PgBar(1) counts those processed, which
		' drives the percentage shown.
		PgBar(0) = ds.Tables("PNM_CMB5").Rows.Count
		PgBar(1) = 0
		XtraProgressBar1.Visible = True
		XtraProgressBar1.BarValue = 0


		Dim HEAD As String

		' i is the worksheet row, and row 1 holds the headers. It is bumped once per cost center
		' and stepped back when one is dropped, so kept rows stay contiguous and i - 1 ends as the
		' number of data rows.
		i = 1
		Dim chk As String = "Y"
		' Text header with the same 37 columns in the same order as the sheet headers, separated
		' by pipes.
		HEAD = "1.Company Code" & "|" & "2.Begin Date" & "|" & "3.End Date" & "|" & "4.Type" & "|" & "5.Cost Center" & "|" & "6.Cost Center Name" & "|" & "7.เงินเดือน(GL 6800-1000)" & "|" & "8.เบี้ยเลี้ยง(GL 6800-1001)" & "|" & "9.OT(GL 6800-3001)" & "|" & "10.เบี้ยขยัน(GL 6800-1003)" & "|" & "11.ค่ากะ(GL 6800-1004)" & "|" & "12.ร้อน เย็น แป้ง(GL 6800-1004)" & "|" & "13.skill/แรงจูงใจ/QC/QA(GL 6800-1005)" & "|" & "14.Kaizen/คปอ./ฉฉ(GL 6800-1005)" & "|" & "15.ค่าธรรมเนียม(GL 6850-6000)" & "|" & "16.เงินพิเศษ(GL 6800-1005)" & "|" & "17.ค่าหอพัก(GL 6800-1006)" & "|" & "18.ค่ารถ(GL 6800-1009)" & "|" & "19.ค่าเหมา(GL 6800-1009)" & "|" & "20.ค่าเที่ยว(GL 6800-1009)" & "|"
		HEAD &= "21.ค่าแรงอื่น(GL 6800-1009)" & "|" & "22.ค่าเบี้ยกันดาร(GL 6800-1009)" & "|"

		HEAD &= "23.เงินตรวจสุขภาพ(GL 6801-1000)" & "|" & "24.เงินเกษียณอายุ(GL 6801-6000)" & "|" & "25.รวมรายได้(ยอดรวมต้องตรงกับ Col.No. 7 - 24)" & "|" & "26.ค่าหอพัก(GL 6800-1006)" & "|" & "27.ประกันสังคม(GL 6811-6000 (Dr.))" & "|" & "28.ภาษี(GL 2315-1000)" & "|" & "29.ค่าน้ำ-ค่าไฟ(GL 2305-1010)" & "|" & "30.ค่าบัตร SCB(GL 1175-2400)" & "|" & "31.ค่าเสียหายหอพัก(GL 2305-1010)" & "|" & "32.เงินอายัดกรมบังคับคดี(GL 2310-3000)" & "|" & "33.กยศ(GL 2310-3000)" & "|" & "34.หักอื่น ๆ(GL 2310-3000)" & "|"
		HEAD &= "35.เงินสมทบประกันสังคม (บริษัทจ่าย)(GL 2300-1300 / 6130-1000)" & "|" & "36.รวมรายหัก (ยอดรวมต้องตรงกับ Col.No. 26-35)" & "|" & "37.รายได้สุทธิ (ยอด net Col.No.25 - Col.No.36)"

		oSw.WriteLine(HEAD)
		For Each row2 As DataRow In ds.Tables("PNM_CMB5").Rows
			Text = ""
			i = i + 1
			l = 0
			line = 0
			sumIn = 0.0
			chk = "Y"
			' First pass, looking only at the two summary captions. A non-zero sum for the first
			' caption keeps the row at once. Trace with both captions summing to zero, first
			' caption met first: chk becomes N, and then the second caption takes the Else path,
			' which steps i back and ends the pass.
			For z = 1 To IncomeList.Count
				If captionListT(z) = "รวมรายได้" Or captionListT(z) = "รวมรายหัก" Then
					IncomeComFull = incomenot(z)
					sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount,Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
					sqlStr &= " FROM PRT_DataPay "
					sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
					sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
					sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
					sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
					sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
					sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
					sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
					sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
					sqlStr &= " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
					' IncomeComFull goes straight into an IN list, so incomenot(z) must already
					' hold quoted codes such as 'A1'. The amount is the signed total Amount *
					' incomeTypenum, and NPerson counts distinct people.
					sqlStr &= " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeComFull & ") and  PNM_Cmb5.Cmb5id= " & row2("Cmb5id")
					Try
						ds.Tables("ExportI_Zero").Clear()
					Catch ex As Exception

					End Try
					da.GetDataset(ds, sqlStr, "ExportI_Zero")
					' Appending an empty string turns a NULL SUM, where no payment matched, into 0
					' through Val instead of raising an error.
					If Val(ds.Tables("ExportI_Zero").Rows(0)("amount") & "") = 0 Then
						IncomeComFull = incomenot(z)
						sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount,Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
						sqlStr &= " FROM PRT_DataPay "
						sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
						sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
						sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
						sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
						sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
						sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
						sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
						sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
						sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
						sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
						sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
						sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
						sqlStr &= " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
						sqlStr &= " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeComFull & ") and  PNM_Cmb5.Cmb5id= " & row2("Cmb5id")
						Try
							ds.Tables("ExportD_Zero").Clear()
						Catch ex As Exception
						End Try

						' Re-runs the same query into a separate table before deciding between the
						' caption cases below.
						da.GetDataset(ds, sqlStr, "ExportD_Zero")
						If Val(ds.Tables("ExportD_Zero").Rows(0)("amount") & "") = 0 Then
							If captionListT(z) = "รวมรายหัก" And chk = "Y" Then

								chk = "Y"
							ElseIf captionListT(z) = "รวมรายได้" Then

								chk = "N"
							Else
								chk = "N"
								i = i - 1
								Exit For
							End If
						Else
							chk = "Y"
						End If
					Else
						chk = "Y"
						Exit For

					End If

				End If

			Next
			If chk = "Y" Then

				' Second pass, which runs only for kept cost centers. l is the column offset, so
				' the first income group lands in column 7. l advances even when a query returns
				' no rows, keeping each group in its fixed column.
				For z = 1 To IncomeList.Count
					IncomeComFull = incomenot(z)
					sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount,Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
					sqlStr &= " FROM PRT_DataPay "
					sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
					sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
					sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
					sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
					sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
					sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
					sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
					sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
					sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
					sqlStr &= " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
					sqlStr &= " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeComFull & ") and  PNM_Cmb5.Cmb5id= " & row2("Cmb5id")
					Try
						ds.Tables("Export").Clear()
					Catch ex As Exception
					End Try
					da.GetDataset(ds, sqlStr, "Export")
					tmpCOm = captionListT.Item(z) & ""
					If ds.Tables("Export").Rows.Count <> 0 Then
						' If nobody was paid the 'A1' group, the cost center is dropped: i is
						' stepped back so the next cost center reuses this sheet row.
						If ds.Tables("Export").Rows(0)("NPerson") = 0 And IncomeComFull = "'A1'" Then
							i = i - 1
							Exit For
						ElseIf l = 0 Then
							Text = "0004" & "|" & Format(Me.ccbstartPeriod.Value, "yyyyMMdd") & "|" & Format(Me.ccbendPeriod.Value, "yyyyMMdd") & "|" & companyCode & "|" & row2("Cmb5Code") & "|" & row2("Cmb5NameT")
							xlSheet.Cell(i, 1).SetValue("0004")
							xlSheet.Cell(i, 2).SetValue(Format(Me.ccbstartPeriod.Value, "yyyyMMdd"))
							xlSheet.Cell(i, 3).SetValue(Format(Me.ccbendPeriod.Value, "yyyyMMdd"))
							xlSheet.Cell(i, 4).SetValue(companyCode)
							xlSheet.Cell(i, 5).SetValue(row2("Cmb5Code") & "")
							xlSheet.Cell(i, 6).SetValue(row2("Cmb5NameT") & "")

						End If
						' The 'A21' amount is kept in sumIn, which is reset per cost center, for
						' the 'A0' column. This only takes effect when 'A21' comes before 'A0' in
						' IncomeList.
						If IncomeComFull = "'A21'" Then
							sumIn = Val(ds.Tables("Export").Rows(0)("amount") & "")
							' Format turns the amount into a string, so the sheet cells hold text
							' rather than numbers.
							xlSheet.Cell(i, l + 7).SetValue(Format(sumIn, "#0.00"))
							Text &= "|" & Format(sumIn, "#0.00")
						ElseIf IncomeComFull = "'A0'" Then

							' The sheet shows the 'A0' amount less half of sumIn, while the text
							' file keeps the full amount. With 'A21' = 1000 and 'A0' = 5000, the
							' sheet shows 4500.00 and the text shows 5000.00.
							xlSheet.Cell(i, l + 7).SetValue(Format(Val(ds.Tables("Export").Rows(0)("amount") & "") - (sumIn / 2), "#0.00"))
							Text &= "|" & Format(Val(ds.Tables("Export").Rows(0)("amount") & ""), "#0.00")
						Else
							If tmpCOm = "รวมรายหัก" Then
								xlSheet.Cell(i, l + 7).SetValue(Format(Val(ds.Tables("Export").Rows(0)("amount") & ""), "#0.00"))
								Text &= "|" & Format(Val(ds.Tables("Export").Rows(0)("amount") & ""), "#0.00")
							Else
								xlSheet.Cell(i, l + 7).SetValue(Format(Val(ds.Tables("Export").Rows(0)("amount") & ""), "#0.00"))
								Text &= "|" & Format(Val(ds.Tables("Export").Rows(0)("amount") & ""), "#0.00")
							End If

						End If

					End If
					l = l + 1
					line = line + 1
				Next
			End If
			' A cost center dropped before its header was built leaves Text empty and writes no
			' line.
			If Text <> "" Then oSw.WriteLine(Text)


			' DoEvents lets the progress bar repaint during the long loop. With 3 of 12 cost
			' centers done, the bar value is Int(0.25 * 100) = 25.
			Application.DoEvents()
			PgBar(1) = PgBar(1) + 1
			If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
				XtraProgressBar1.BarValue = CInt(Int((PgBar(1)) / (PgBar(0)) * 100))
				XtraProgressBar1.TextBegin = ""
				XtraProgressBar1.BarPerformStep(False)
			End If

		Next

		' The TOTAL line goes just below the last used row and carries the kept-row count. With 3
		' cost centers kept, i is 4, so row 5 shows 3.
		xlSheet.Cell(i + 1, 1).SetValue("TOTAL")
		xlSheet.Cell(i + 1, 2).SetValue(CStr(i - 1))
		Text = "TOTAL" & "|" & i - 1
		oSw.WriteLine(Text)

		Finally
			' Any query error still propagates after the writer closes, so the workbook is then
			' never saved or opened.
			oSw.Close()
		End Try

		XtraProgressBar1.Visible = False

		' The time-of-day suffix varies the file name between runs.
		Dim fName As String = "TmpData" + Now.ToString("HHmmss") + ".xlsx"
		fileExcel = ""
		dirPath = Application.StartupPath
		Try
			' MkDir throws when the folder already exists, and that error is ignored.
			MkDir(dirPath + "\tmpExcel")
		Catch ex As Exception

		End Try


		Try
			' Removes earlier temporary workbooks first. A file that cannot be deleted, for
			' example one still open, is skipped by the inner Catch.
			files = Directory.GetFiles(dirPath + "\tmpExcel", "*.xlsx")
			For Each xlFILE In files
				Try
					File.Delete(xlFILE)
				Catch ex As Exception

				End Try
			Next

			xlBook.SaveAs(dirPath + "\tmpExcel\" + fName)
		Catch ex As Exception
			' A save failure is shown to the user, and the open attempt below then fails silently.
			MsgBox(Err.Description)
		End Try


		Try

			' Opens the workbook with whichever program is associated with .xlsx. Any failure to
			' launch it is swallowed.
			System.Diagnostics.Process.Start(dirPath + "\tmpExcel\" + fName)

		Catch ex As Exception

		End Try
	End Sub

End Class
