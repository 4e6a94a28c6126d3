' Builds a year-to-date summary for each employee in the tmpSumYTD table, for the selected
' company, year and month, and for most customers also the period. It first deletes the company's
' old summary rows. It then loads the matching employee IDs into the FindP table of the shared
' dataset and prepares one parameterized aggregate query and one parameterized insert, which are
' reused for every employee. For each employee the aggregate rows are read, the money columns are
' summed across them, and one row is inserted while a progress bar advances. Option Compare Text
' makes the comparisons of ChkCust against customer codes ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports PayrollNet.Mydata
Imports PayrollNet.ModulClass
Imports System.Data.Common
Imports System.Math
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' TmpWh is concatenated directly after WhereUser and WhereCompany in the employee query. It is
	''' also handed to sumshare for the transition customer.
	''' </summary>
	Private Sub calYTD_WD(ByVal TmpWh As String)
		Dim dtb As DbDataReader
		Dim ex As Exception
		Dim cExecuteYTD As connExecute
		Dim TmpWhYTD As String
		' Total(0) holds the number of employees and Total(1) the number processed so far, both
		' used for the progress percentage.
		Dim Total(2) As Long
		' Chooses the current-month part of the YTD filter. For the two listed customers every
		' period of the selected month counts. For all others only periods up to the selected one
		' count, through the ? placeholder that is bound later as @p1.
		If ChkCust = "syterel" Or ChkCust = "zalsavex" Then
			' The month is left-padded because PayMonth is compared as text. Month 3 becomes '03',
			' so the later test PayMonth < '03' keeps '01' and '02' and drops '10', whereas '3'
			' would sort after '10'.
			TmpWhYTD = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' )"
		Else
			TmpWhYTD = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and  Prt_payment.PayPeriod <= ? )"
		End If
		' Removes rows from an earlier run for this company so that the inserts below do not pile
		' up. On failure the message is shown, the transaction is rolled back and the method
		' carries on. cExecute is a form-level object and is replaced again before the insert.
		cExecute = New connExecute("")
		Try
			cExecute.BeginTransaction()
			sql = "delete from tmpsumYTD where  ComName = '" & ComName & "'"
			cExecute.sqlStr = sql
			cExecute.cmdConnection()
			cExecute.Transaction()
			cExecute.ExecuteNonQuery("")
			cExecute.Commit()
		Catch ex
			MessageBox.Show(ex.Message)
			cExecute.Rollback()
		End Try
		' Only PersonID is selected. The joined lookup tables make their columns available to
		' conditions inside TmpWh.
		sqlStr = " Select PNT_Person.PersonID "
		sqlStr = sqlStr & " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
		sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"
		' ds.Tables("FindP") returns Nothing before the first load, so Clear throws. The empty
		' Catch lets GetDataset create the table.
		Try
			ds.Tables("FindP").Clear()
		Catch ex
		End Try
		da.GetDataset(ds, sqlStr, "FindP")
		' Prepares the aggregate query once and reruns it for each employee. It covers all earlier
		' months of the selected year plus the current-month filter, skips rows flagged NoTawi50
		' and zero amounts, and is limited to CompanyID's income configuration. Each sum
		' multiplies Amount by the code's IncomeTypeNum; the E5/E6, E7 and E8 sums are negated.
		' Unmatched CASE branches yield NULL, which SUM ignores. Because the timesheet columns are
		' in GROUP BY, one employee can return several rows, one for each distinct timesheet
		' combination.
		cExecuteYTD = New connExecute("")
		With cExecuteYTD
			.sqlStr = " SELECT      PRT_Payment.personid,'" & ComName & "' as ComName , " & _
				" sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as SumYTDInc, " & _
				"sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 when 'E6' " & _
					"then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ) )as SumYTDTax, " & _
				"sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ))" & _
				" as SumYTDSSF, " & _
				"sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End ) )as SumYTDPF, " & _
				"sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDPFCom , " & _
				"sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDA1 , " & _
				"sum((case PRT_Payment.IncomeAuto when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom, " & _
				"sum((case PRT_Payment.IncomeAuto when 'A0' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDIncAcc, " & _
				"sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom , " & _
				" vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, " & _
				"vWTimeSheet.AbsentM,  vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, " & _
				"vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  " & _
				"vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  " & _
				"vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   " & _
				"vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   " & _
				"vWTimeSheet.OT6B  " & _
				"FROM    PRT_Payment Left OUTER JOIN  " & _
				"PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN     " & _
				"vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND " & _
				"    PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
				"WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0") & "') or " & TmpWhYTD & ") AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0) " & _
					" group by PRT_Payment.personid , vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     " & _
					"vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  " & _
					"vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, " & _
					"vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  " & _
					"vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, " & _
					"vWTimeSheet.OT2H, vWTimeSheet.OT2M,  " & _
				"vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   " & _
				"vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   " & _
				"vWTimeSheet.OT6B ;"
			.cmdConnection()
			' Only the period-filtered form contains this extra placeholder, and it appears in the
			' text before the PersonID placeholder. Binding @p1 here, ahead of @p2 in the loop,
			' keeps the values in placeholder order.
			If Not (ChkCust = "syterel" Or ChkCust = "zalsavex") Then
				.sqlParameter_Value("@p1", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
			End If
		End With


		' The insert has 48 placeholders matching the 48 listed columns in order. @p1 to @p48
		' below are bound in that same order.
		cExecute = New connExecute("")
		cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax,SumYTDSSF," & _
												"SumYTDPF,SumYTDPFcom,SumYTDSSFcom,SumYTDA1,SumYTDTaxCom,Workd, WorkH, WorkM, WorkHoliday, " & _
																					" HolidayPay, HolidayNoPay, AbsentD, AbsentH, AbsentM, " & _
																					" WorkDec, " & _
																					" LeaveDD, LeaveDH, LeaveDM,LeaveID,  " & _
																					" LeaveIH,LeaveIM, EarlyH, EarlyM,  LateH, " & _
																					" LateM, OT1H, OT1M, OT1B, OT2H, OT2M, " & _
																					" OT2B,OT3H, OT3M, OT3B, OT4H, OT4M, OT4B, " & _
																					"OT5H, OT5M, OT5B, OT6H, OT6M,   OT6B " & _
																					") " & _
																					"VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
		cExecute.sqlStr = cmdsqlStr

		cExecute.cmdConnection()


		' When no employee matches, Total(0) is zero, but the loop body then never runs, so the
		' percentage below never divides by zero.
		Total(0) = ds.Tables("FindP").Rows.Count
		Total(1) = 0
		XtraProgressBar1.Visible = True
		XtraProgressBar1.BarValue = 0
		For Each drw As DataRow In ds.Tables("FindP").Rows

			With cExecuteYTD
				' Rebinds only the PersonID placeholder. The period value bound before the loop
				' stays in place.
				.sqlParameter_Value("@p2", "NM", drw("PersonID"))
			End With
			' The query first runs as a scalar to test for any result and only then runs again as
			' a reader. An employee with no payments in range gets no tmpSumYTD row.
			If cExecuteYTD.ExecuteScalar <> "" Then
				dtb = cExecuteYTD.ExecuteReader(CommandBehavior.Default)
				Try
					If dtb.Read Then
						' Val(x & "") turns a NULL column into an empty string and then into 0, so
						' missing sums or timesheet values are stored as zero. The timesheet
						' parameters @p11 to @p48 are taken from the first row only.
						cExecute.sqlParameter_Value("@p1", "NM", Val(dtb("PersonID") & ""))
						cExecute.sqlParameter_Value("@p2", "NV", dtb("ComName") & "")
						cExecute.sqlParameter_Value("@p3", "DO", Val(dtb("SumYTDInc") & ""))
						cExecute.sqlParameter_Value("@p4", "DO", Val(dtb("SumYTDTax") & ""))
						cExecute.sqlParameter_Value("@p5", "DO", Val(dtb("SumYTDSSF") & ""))
						cExecute.sqlParameter_Value("@p6", "DO", Val(dtb("SumYTDPF") & ""))
						cExecute.sqlParameter_Value("@p7", "DO", Val(dtb("SumYTDPFCom") & ""))
						cExecute.sqlParameter_Value("@p8", "DO", Val(dtb("SumYTDSSFCom") & ""))
						cExecute.sqlParameter_Value("@p9", "DO", Val(dtb("SumYTDA1") & ""))
						cExecute.sqlParameter_Value("@p10", "DO", Val(dtb("SumYTDTaxCom") & ""))
						cExecute.sqlParameter_Value("@p11", "I", Val(dtb("Workd") & ""))
						cExecute.sqlParameter_Value("@p12", "I", Val(dtb("WorkH") & ""))
						cExecute.sqlParameter_Value("@p13", "I", Val(dtb("WorkM") & ""))
						cExecute.sqlParameter_Value("@p14", "I", Val(dtb("WorkHoliday") & ""))
						cExecute.sqlParameter_Value("@p15", "I", Val(dtb("HolidayPay") & ""))
						cExecute.sqlParameter_Value("@p16", "I", Val(dtb("HolidayNoPay") & ""))
						cExecute.sqlParameter_Value("@p17", "I", Val(dtb("AbsentD") & ""))
						cExecute.sqlParameter_Value("@p18", "I", Val(dtb("AbsentH") & ""))
						cExecute.sqlParameter_Value("@p19", "I", Val(dtb("AbsentM") & ""))
						cExecute.sqlParameter_Value("@p20", "I", Val(dtb("WorkDec") & ""))
						cExecute.sqlParameter_Value("@p21", "I", Val(dtb("LeaveDD") & ""))
						cExecute.sqlParameter_Value("@p22", "I", Val(dtb("LeaveDH") & ""))
						cExecute.sqlParameter_Value("@p23", "I", Val(dtb("LeaveDM") & ""))
						cExecute.sqlParameter_Value("@p24", "I", Val(dtb("LeaveID") & ""))
						cExecute.sqlParameter_Value("@p25", "I", Val(dtb("LeaveIH") & ""))
						cExecute.sqlParameter_Value("@p26", "I", Val(dtb("LeaveIM") & ""))
						cExecute.sqlParameter_Value("@p27", "I", Val(dtb("EarlyH") & ""))
						cExecute.sqlParameter_Value("@p28", "I", Val(dtb("EarlyM") & ""))
						cExecute.sqlParameter_Value("@p29", "I", Val(dtb("LateH") & ""))
						cExecute.sqlParameter_Value("@p30", "I", Val(dtb("LateM") & ""))
						cExecute.sqlParameter_Value("@p31", "I", Val(dtb("OT1H") & ""))
						cExecute.sqlParameter_Value("@p32", "I", Val(dtb("OT1M") & ""))
						cExecute.sqlParameter_Value("@p33", "DO", Val(dtb("OT1B") & ""))
						cExecute.sqlParameter_Value("@p34", "I", Val(dtb("OT2H") & ""))
						cExecute.sqlParameter_Value("@p35", "I", Val(dtb("OT2M") & ""))
						cExecute.sqlParameter_Value("@p36", "DO", Val(dtb("OT2B") & ""))
						cExecute.sqlParameter_Value("@p37", "I", Val(dtb("OT3H") & ""))
						cExecute.sqlParameter_Value("@p38", "I", Val(dtb("OT3M") & ""))
						cExecute.sqlParameter_Value("@p39", "DO", Val(dtb("OT3B") & ""))
						cExecute.sqlParameter_Value("@p40", "I", Val(dtb("OT4H") & ""))
						cExecute.sqlParameter_Value("@p41", "I", Val(dtb("OT4M") & ""))
						cExecute.sqlParameter_Value("@p42", "DO", Val(dtb("OT4B") & ""))
						cExecute.sqlParameter_Value("@p43", "I", Val(dtb("OT5H") & ""))
						cExecute.sqlParameter_Value("@p44", "I", Val(dtb("OT5M") & ""))
						cExecute.sqlParameter_Value("@p45", "DO", Val(dtb("OT5B") & ""))
						cExecute.sqlParameter_Value("@p46", "I", Val(dtb("OT6H") & ""))
						cExecute.sqlParameter_Value("@p47", "I", Val(dtb("OT6M") & ""))
						cExecute.sqlParameter_Value("@p48", "DO", Val(dtb("OT6B") & ""))
						' YTDCol lists the eight money columns in insert order, so index r maps to
						' parameter @p(r+3): SumYTDInc goes to @p3 and SumYTDTaxCom goes to @p10.
						Dim YTDCol() As String = {"SumYTDInc", "SumYTDTax", "SumYTDSSF", "SumYTDPF", "SumYTDPFCom", "SumYTDSSFCom", "SumYTDA1", "SumYTDTaxCom"}
						Dim YTD(7) As Double
						For r As Integer = 0 To 7
							YTD(r) = Val(dtb(YTDCol(r)) & "")
						Next
						' Adds up the remaining rows for this employee. For example, rows with
						' SumYTDInc of 30000 and 15000 give a total of 45000.
						While dtb.Read
							For r As Integer = 0 To 7
								YTD(r) += Val(dtb(YTDCol(r)) & "")
							Next
						End While
						' Replaces the first-row money values bound above with the totals across
						' all rows.
						For r As Integer = 0 To 7
							cExecute.sqlParameter_Value("@p" & (r + 3), "DO", YTD(r))
						Next
						' A failed insert for one employee is shown, and the loop moves on to the
						' next employee.
						Try
							cExecute.ExecuteNonQuery("")
						Catch ex
							MessageBox.Show(ex.Message)
						End Try
					End If
				Finally
					' Runs in Finally, so the reader is disposed whether or not binding and insert
					' succeeded.
					If Not dtb Is Nothing Then
						dtb.Dispose()
					End If
				End Try
			End If
			' Lets the form repaint and the progress bar update between employees.
			Application.DoEvents()

			Total(1) += 1
			If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
				' Gives the truncated percentage of employees processed; for example, 3 of 8 gives
				' Int(37.5) = 37. Updates stop once BarValue reaches BarMax.
				XtraProgressBar1.BarValue = Int((Total(1) / Total(0)) * 100)
				XtraProgressBar1.TextBegin = ""
				XtraProgressBar1.BarPerformStep(False)
			End If
		Next
		XtraProgressBar1.Visible = False
		' For the transition customer, sumshare runs with the same filter after tmpSumYTD has been
		' filled.
		If ChkCust = "transition" Then
			Call sumshare(TmpWh) 'หา YTD
		End If
	End Sub
End Class
