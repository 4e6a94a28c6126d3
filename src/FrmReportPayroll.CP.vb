' Exports a payroll cost summary for one company to both a new Excel worksheet and a
' pipe-delimited text file, with one row per cost center taken from PNM_CMB5. The period filter is
' built once from the month, year and period controls and appended to every aggregate query along
' with WhereUser, WhereCompany, Wh and the selected company. Each cost center is first screened
' with one or two queries on the total captions and skipped when both come back zero; otherwise
' one SUM query per IncomeList entry fills consecutive columns starting at column 7. Option
' Compare Text makes every caption and income-code string comparison here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the sheet and the text file together, row by row, so sheet row NRow and each text
    ''' line hold the same cost center, apart from the 'A0' column noted below. The text writer is
    ''' closed in Finally even when a query throws, while the Excel instance stays open and is only
    ''' made visible once the loop ends normally.
    ''' </summary>
    Public Sub CP()


        'Open Excel Application

        Dim AppExc As Excel.Application = New Excel.ApplicationClass
        ' A new workbook starts with a sheet named "sheet1", which the cast below expects to
        ' exist.
        Dim Bk As Excel.Workbook = AppExc.Workbooks.Add
        Dim ShtExc As Excel.Worksheet = CType(Bk.Worksheets("sheet1"), Excel.Worksheet)
        Dim R As Excel.Range
        '************************************

        Dim myMsSql As Mydata

        ' Holds the caption of the current column so the deduction-total case can be recognised
        ' further down.
        Dim TmpIn As Object   'เพื่อเก็บค่าแถว หัวคอลัมล์ ระบบตกลงมา

        '*************************************************

        '----------------------------------------------

        Dim j As Integer

        'Path&Filename 
        Dim strFile As String = Trim(txtPayer.Text) & "\GALRADOR_" & Format(ccbstartPeriod.Value, "yyyyMMdd") & "_" & Format(ccbendPeriod.Value, "yyyyMMdd") & ".txt"

        'ดักเคส...หรือกรณีไม่มี path&filename ให้เขียนไฟล์ไว้ก่อน

        Dim objWriter As New System.IO.StreamWriter(strFile, False, System.Text.Encoding.Default)
        ' Finally guarantees the file handle is released; the file is opened with append set to
        ' False, so an earlier export for the same folder and dates is overwritten.
        Try
        '----------------------------------------------
        Row = 1
        Col = 1
        'Colum  E5
        Dim strLine As String
        Dim TypeCompany As String

        'ค่าหัว "1.Company Code|2.Begin Date|3.End Date|4.Type|5.Cost Center|6.Cost Center Name|7.เงินเดือน(GL 6800-1000)|8.เบี้ยเลี้ยง(GL 6800-1001)|9.OT(GL 6800-3001)|10.เบี้ยขยัน(GL 6800-1003)|11.ค่ากะ(GL 6800-1004)|12.ร้อน เย็น แป้ง(GL 6800-1004)|13.skill/แรงจูงใจ/QC/QA(GL 6800-1005)|14.Kaizen/คปอ./ฉฉ(GL 6800-1005)|15.งินรางวัลจากการขาย(GL 6800-1005)|16.เงินพิเศษ(GL 6800-1005)|17.ค่าหอพัก(GL 6800-1006)|18.ค่ารถ(GL 6800-1009)|19.ค่าเหมา(GL 6800-1009)|20.ค่าเที่ยว(GL 6800-1009)|21.ค่าแรงอื่น(GL 6800-1009)|22.ค่าเบี้ยกันดาร(GL 6800-4005)|23.เงินตรวจสุขภาพ(GL 6800-1000)|24.เงินเกษียณอายุ(GL 6800-6000)|25.รวมรายได้(ยอดรวมต้องตรงกับ Col.No. 7 - 24)|26.ค่าหอพัก(GL 6800-1006)|27.ประกันสังคม(GL 6811-6000 (Dr.))|28.ภาษี(GL 2315-1000)|29.ค่าน้ำ-ค่าไฟ(GL 2305-1010)|30.ค่าบัตร SCB(GL 1175-2400)|31.ค่าเสียหายหอพัก(GL 2305-1010)|32.เงินอายัดกรมบังคับคดี(GL 2310-3000)|33.กยศ(GL 2310-3000)|34.หักอื่น ๆ(GL 2310-3000)|35.เงินสมทบประกันสังคม (บริษัทจ่าย)(GL 2300-1300 / 6130-1000)|36.รวมรายหัก (ยอดรวมต้องตรงกับ Col.No. 26-35)|37.รายได้สุทธิ (ยอด net Col.No.25 - Col.No.36)"

        R = ShtExc.Range("A1", "E5")
        ' R starts at A1, and Excel resolves Cells(row, col) relative to that corner even outside
        ' A1:E5, so R.Cells addresses the whole sheet; row 1 holds the 37 column headers.
        R.Cells(1, 1).value = "1.Company Code"
        R.Cells(1, 2).value = "2.Begin Date"
        R.Cells(1, 3).value = "3.End Date"
        R.Cells(1, 4).value = "4.Type"
        R.Cells(1, 5).value = "5.Cost Center"
        R.Cells(1, 6).value = "6.Cost Center Name"
        R.Cells(1, 7).value = "7.เงินเดือน(GL 6800-1000)"
        R.Cells(1, 8).value = "8.เบี้ยเลี้ยง(GL 6800-1001)"
        R.Cells(1, 9).value = "9.OT(GL 6800-3001)"
        R.Cells(1, 10).value = "10.เบี้ยขยัน(GL 6800-1003)"
        R.Cells(1, 11).value = "11.ค่ากะ(GL 6800-1004)"
        R.Cells(1, 12).value = "12.ร้อน เย็น แป้ง(GL 6800-1004)"
        R.Cells(1, 13).value = "13.skill/แรงจูงใจ/QC/QA(GL 6800-1005)"
        R.Cells(1, 14).value = "14.Kaizen/คปอ./ฉฉ(GL 6800-1005)"
        R.Cells(1, 15).value = "15.งินรางวัลจากการขาย(GL 6800-1005)"
        R.Cells(1, 16).value = "16.เงินพิเศษ(GL 6800-1005)"
        R.Cells(1, 17).value = "17.ค่าหอพัก(GL 6800-1006)"
        R.Cells(1, 18).value = "18.ค่ารถ(GL 6800-1009)"
        R.Cells(1, 19).value = "19.ค่าเหมา(GL 6800-1009)"
        R.Cells(1, 20).value = "20.ค่าเที่ยว(GL 6800-1009)"
        R.Cells(1, 21).value = "21.ค่าแรงอื่น(GL 6800-1009)"
        R.Cells(1, 22).value = "22.ค่าเบี้ยกันดาร(GL 6800-4005)"
        R.Cells(1, 23).value = "23.เงินตรวจสุขภาพ(GL 6800-1000)"
        R.Cells(1, 24).value = "24.เงินเกษียณอายุ(GL 6800-6000)"
        R.Cells(1, 25).value = "25.รวมรายได้(ยอดรวมต้องตรงกับ Col.No. 7 - 24)"
        R.Cells(1, 26).value = "26.ค่าหอพัก(GL 6800-1006)"
        R.Cells(1, 27).value = "27.ประกันสังคม(GL 6811-6000 (Dr.))"
        R.Cells(1, 28).value = "28.ภาษี(GL 2315-1000)"
        R.Cells(1, 29).value = "29.ค่าน้ำ-ค่าไฟ(GL 2305-1010)"
        R.Cells(1, 30).value = "30.ค่าบัตร SCB(GL 1175-2400)"
        R.Cells(1, 31).value = "31.ค่าเสียหายหอพัก(GL 2305-1010)"
        R.Cells(1, 32).value = "32.เงินอายัดกรมบังคับคดี(GL 2310-3000)"
        R.Cells(1, 33).value = "33.กยศ(GL 2310-3000)"
        R.Cells(1, 34).value = "34.หักอื่น ๆ(GL 2310-3000)"
        R.Cells(1, 35).value = "35.เงินสมทบประกันสังคม (บริษัทจ่าย)(GL 2300-1300 / 6130-1000)"
        R.Cells(1, 36).value = "36.รวมรายหัก (Col.No. 26-35)"
        R.Cells(1, 37).value = "37.รายได้สุทธิ (ยอด net Col.No.25 - Col.No.36)"


        'Fixed/ดักเคส เลือก Month/Year  For each Mcc Year ในหน้า Report
        If MccMonth2.Text <> "" Then
            ' With a second month chosen, the filter compares the year and month concatenated as
            ' text; padding the month to two digits keeps the order right, so months 3 and 7 of
            ' year Y give the range "Y03" to "Y07", while an unpadded "Y3" would not compare
            ' correctly against "Y10".
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'" & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlText(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "

        Else
            ' Without a month range, the checkbox picks a whole-month filter; otherwise the
            ' payroll period is matched as well, padded to two digits the same way.
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'" & "  "
            Else

                TmpYMP = " and PRT_Payment.PayPeriod='" & SqlText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' " & "  and PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'" & "  "

            End If
        End If

        ' Wh is filled before any query is built, and every query in the loops below reuses it
        ' together with TmpYMP.
        Wh = _Wh()

        ' NRow is the current sheet row, ColOffset shifts each income column right from column 7,
        ' Netacc counts columns already written in the row, and amtTotal carries the 'A21' amount
        ' to later columns; the last three are reset for every cost center.
        Dim NRow As Integer = 0
        Dim NCol As Integer = 0
        Dim NRR As Integer = 0
        Dim ColOffset As Integer = 0
        Dim Netacc As Integer = 0
        Dim amtTotal As Double = 0
        '------------------


        sqlStr = "select * from PNM_CMB5 where Cmb5Code <> '-' "
        ' Clearing fails when the table does not exist yet on a first run, so the error is ignored
        ' and the fill below creates it.
        Try
            ds.Tables("PNM_CMB5").Clear()
        Catch ex As Exception

        End Try

        ' Every cost center except the one coded "-" becomes a candidate output row.
        myMsSql = New Mydata(adoConn)
        myMsSql.GetDataset(ds, sqlStr, "PNM_CMB5")


        ' Maps the selected company to the value written into the Type column; any company not
        ' listed gets an empty string.
        Select Case mcc_Company.Value
            Case 1
                TypeCompany = "001"
            Case 4
                TypeCompany = "002"
            Case 9
                TypeCompany = "004"
            Case 24
                TypeCompany = "003"
            Case 27
                TypeCompany = "005"
            Case Else
                TypeCompany = ""
        End Select

        ' PgBar(0) is the total number of cost centers and PgBar(1) the number processed so far,
        ' which together drive the percentage shown below.
        PgBar(0) = ds.Tables("PNM_CMB5").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0


        '-------------------------
        '*************************


        NRow = 1
        ' Tam decides whether the current cost center is written ("Y") or skipped ("N"); each pass
        ' of the screening loop sets it again.
        Dim Tam As String = "Y"
        Dim dr As DataRow
        Dim k As Integer
        ' IncomeCode holds a comma list of quoted income codes from incomenot, pasted directly
        ' into the SQL IN clause, which is why it is compared with values such as "'A21'"
        ' including the quotes.
        Dim IncomeCode As Object

        ' The text file's header row mirrors the sheet headers in the same order and with the same
        ' pipe positions as the data lines.
        strLine = "1.Company Code|2.Begin Date|3.End Date|4.Type|5.Cost Center|6.Cost Center Name|7.เงินเดือน(GL 6800-1000)|8.เบี้ยเลี้ยง(GL 6800-1001)|9.OT(GL 6800-3001)|10.เบี้ยขยัน(GL 6800-1003)|11.ค่ากะ(GL 6800-1004)|12.ร้อน เย็น แป้ง(GL 6800-1004)|13.skill/แรงจูงใจ/QC/QA(GL 6800-1005)|14.Kaizen/คปอ./ฉฉ(GL 6800-1005)|15.งินรางวัลจากการขาย(GL 6800-1005)|16.เงินพิเศษ(GL 6800-1005)|17.ค่าหอพัก(GL 6800-1006)|18.ค่ารถ(GL 6800-1009)|19.ค่าเหมา(GL 6800-1009)|20.ค่าเที่ยว(GL 6800-1009)|"
        strLine = strLine & "21.ค่าแรงอื่น(GL 6800-1009)|22.ค่าเบี้ยกันดาร(GL 6800-4005)|23.เงินตรวจสุขภาพ(GL 6800-1000)|24.เงินเกษียณอายุ(GL 6800-6000)|25.รวมรายได้(ยอดรวมต้องตรงกับ Col.No. 7 - 24)|26.ค่าหอพัก(GL 6800-1006)|27.ประกันสังคม(GL 6811-6000 (Dr.))|28.ภาษี(GL 2315-1000)|29.ค่าน้ำ-ค่าไฟ(GL 2305-1010)|30.ค่าบัตร SCB(GL 1175-2400)|31.ค่าเสียหายหอพัก(GL 2305-1010)|32.เงินอายัดกรมบังคับคดี(GL 2310-3000)|33.กยศ(GL 2310-3000)|34.หักอื่น ๆ(GL 2310-3000)|"
        strLine = strLine & "35.เงินสมทบประกันสังคม (บริษัทจ่าย)(GL 2300-1300 / 6130-1000)|36.รวมรายหัก (ยอดรวมต้องตรงกับ Col.No. 26-35)|37.รายได้สุทธิ (ยอด net Col.No.25 - Col.No.36)"
        objWriter.WriteLine(strLine)
        For Each dr In ds.Tables("PNM_CMB5").Rows
            strLine = ""
            'Increment Excel NRow
            NRow = NRow + 1
            ' Netacc = 0 marks that the six leading fields have not yet been written for this cost
            ' center.
            Netacc = 0
            ColOffset = 0
            amtTotal = 0


            ' Screening pass: only the two total captions (the headers of columns 25 and 36) are
            ' queried here; every other caption just keeps Tam at "Y".
            For j = 1 To IncomeList.Count
                If captionListT(j) = "รวมรายได้" Or captionListT(j) = "รวมรายหัก" Then
                    IncomeCode = incomenot(j)
                    ' Multiplying by incomeTypenum lets the configuration set the sign or weight
                    ' of each income code in the sum; NPerson counts distinct people with matching
                    ' payments.
                    sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount," & "Count(distinct (PRT_Payment.PersonID)) AS NPerson  "


                    sqlStr = sqlStr & " FROM PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr = sqlStr & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr = sqlStr & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
                    ' All filters are concatenated in order: user, company, period, the Wh
                    ' conditions, then the company's income configuration and whatever
                    ' GroupOrderby(1) returns.
                    sqlStr += " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
                    ' Restricts the totals to income types A, E and Z, to the codes of this column
                    ' and to the cost center of the current row.
                    sqlStr += " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeCode & ") and  PNM_Cmb5.Cmb5id= " & dr("Cmb5id")

                    Try
                        ds.Tables("ExportI_Zero").Clear()
                    Catch ex As Exception
                    End Try
                    ' da and myMsSql both fill ds through GetDataset; this result lands in its own
                    ' table so it does not disturb "Export".
                    da.GetDataset(ds, sqlStr, "ExportI_Zero")
                    ' Appending "" turns a NULL sum, which SUM returns when no rows match, into an
                    ' empty string that Val reads as 0, so "no payments" and "payments summing to
                    ' zero" are treated alike.
                    If Val(ds.Tables("ExportI_Zero").Rows(0).Item("amount") & "") = 0 Then


                        ' When this total is zero, the codes of the other total caption are looked
                        ' up; if several captions match, the last one in the list wins.
                        IncomeCode = incomenot(j)
                        For k = 1 To IncomeList.Count
                            If captionListT(k) <> captionListT(j) And (captionListT(k) = "รวมรายได้" Or captionListT(k) = "รวมรายหัก") Then
                                IncomeCode = incomenot(k)
                            End If
                        Next
                        sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount," & "Count(distinct (PRT_Payment.PersonID)) AS NPerson  "


                        sqlStr = sqlStr & " FROM PRT_DataPay "
                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                        sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                        sqlStr = sqlStr & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                        sqlStr = sqlStr & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr += " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
                        sqlStr += " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeCode & ") and  PNM_Cmb5.Cmb5id= " & dr("Cmb5id")


                        Try
                            ds.Tables("ExportD_Zero").Clear()
                        Catch ex As Exception
                        End Try
                        da.GetDataset(ds, sqlStr, "ExportD_Zero")
                        ' The cost center is dropped only when both totals are zero; NRow is
                        ' stepped back to undo the increment above so the next cost center reuses
                        ' the row, and Exit For skips any remaining screening.
                        If Val(ds.Tables("ExportD_Zero").Rows(0).Item("amount") & "") = 0 Then
                            Tam = "N"
                            NRow = NRow - 1
                            Exit For
                        End If
                        Tam = "Y"
                    Else

                        ' A nonzero total keeps the row, but the loop continues, so a later total
                        ' caption is checked again the same way.
                        Tam = "Y"
                    End If
                Else
                    Tam = "Y"
                End If


            Next
            ' Output pass: one query per IncomeList entry, and entry k lands in column 6 + k
            ' because ColOffset grows by one per entry.
            If Tam = "Y" Then
                '******************************'

                For k = 1 To IncomeList.Count


                    IncomeCode = incomenot(k)
                    sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount," & "Count(distinct (PRT_Payment.PersonID)) AS NPerson  "


                    sqlStr = sqlStr & " FROM PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr = sqlStr & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr = sqlStr & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
                    sqlStr += " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & mcc_Company.Value & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z')   and PR_ConfigIncome.incomeauto in (" & IncomeCode & ") and  PNM_Cmb5.Cmb5id= " & dr("Cmb5id")


                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    ' Caption text of the current column, used below to recognise the deduction
                    ' total.
                    TmpIn = captionListT(k) & "" ' หัวข้อ คอลัมล์


                    If ds.Tables("Export").Rows.Count <> Nothing Then
                        ' When the 'A1' column finds nobody paid, the row is abandoned and NRow
                        ' stepped back; cells and text written for earlier columns of this row
                        ' remain, and strLine is still written out below if it is not empty.
                        If ds.Tables("Export").Rows(0).Item("NPerson") = 0 And IncomeCode = "'A1'" Then
                            NRow = NRow - 1
                            Exit For
                        Else
                            ' The identifying fields are written once per row, before the first
                            ' amount; the leading apostrophe makes Excel store them as text,
                            ' keeping leading zeros such as those in "0004".
                            If Netacc = 0 Then

                                R.Cells(NRow, 1).value = "'" & "0004"
                                R.Cells(NRow, 2).value = "'" & Format(ccbstartPeriod.Value, "yyyyMMdd")
                                R.Cells(NRow, 3).value = "'" & Format(ccbendPeriod.Value, "yyyyMMdd")
                                R.Cells(NRow, 4).value = "'" & TypeCompany
                                R.Cells(NRow, 5).value = "'" & dr("Cmb5Code")
                                R.Cells(NRow, 6).value = "'" & dr("Cmb5NameT")
                                strLine = "0004" & "|" & Format(ccbstartPeriod.Value, "yyyyMMdd") & "|" & Format(ccbendPeriod.Value, "yyyyMMdd") & "|" & TypeCompany & "|" & dr("Cmb5Code") & "|" & dr("Cmb5NameT")

                            End If

                            ' The 'A21' amount is remembered in amtTotal for use by later columns;
                            ' it stays 0 unless that column comes earlier in IncomeList than the
                            ' ones that read it.
                            If IncomeCode = "'A21'" Then
                                amtTotal = Val(ds.Tables("Export").Rows(0).Item("amount") & "")
                                R.Cells(NRow, 7 + ColOffset).value = "'" & Format(amtTotal, "#0.00")
                                strLine = strLine & "|" & Format(amtTotal, "#0.00")
                            ElseIf IncomeCode = "'A0'" Then
                                ' For 'A0' the sheet cell shows the amount minus half of amtTotal,
                                ' while the text line keeps the raw amount: with amount 1000 and
                                ' amtTotal 200 the cell reads 900.00 and the file 1000.00.
                                R.Cells(NRow, 7 + ColOffset).value = "'" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & "") - (amtTotal / 2), "#0.00")
                                strLine = strLine & "|" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & ""), "#0.00")
                            ElseIf TmpIn = "รวมรายหัก" Then
                                ' The deduction total has amtTotal added in both outputs, so 500
                                ' with amtTotal 200 gives 700.00; "#0.00" always prints two
                                ' decimals, as in 1234.5 to "1234.50".
                                R.Cells(NRow, 7 + ColOffset).value = "'" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & "") + amtTotal, "#0.00")
                                strLine = strLine & "|" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & "") + amtTotal, "#0.00")
                            Else
                                R.Cells(NRow, 7 + ColOffset).value = "'" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & ""), "#0.00")
                                strLine = strLine & "|" & Format(Val(ds.Tables("Export").Rows(0).Item("amount") & ""), "#0.00")
                            End If

                        End If
                    End If
                    ' Both counters advance even when a column writes nothing, which keeps later
                    ' amounts in their own header's column.
                    Netacc = Netacc + 1
                    ColOffset = ColOffset + 1
                Next

            End If

            ' A skipped cost center leaves strLine empty, so no blank line goes to the file.
            If strLine <> "" Then
                objWriter.WriteLine(strLine)
            End If

            ' ความเร็ว Process bar
            Application.DoEvents()
            ' With 40 cost centers, after the 10th the bar gets Int(10 / 40 * 100) = 25; DoEvents
            ' above lets the form repaint during the long loop, and the guard stops updates once
            ' BarMax is reached.
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False) 'ตัวที่ทำให้วิ่ง
            End If

            '----------------------
        Next

        'For TOTAL in Last row Report CSV
        R.Cells(NRow + 1, 1).value = "TOTAL"
        ' Data rows start at sheet row 2, so NRow - 1 is the number of cost centers written: after
        ' three rows NRow is 4 and the TOTAL line at row 5 reports 3.
        R.Cells(NRow + 1, 2).value = "'" & CStr(NRow - 1)
        strLine = "TOTAL" & "|" & CStr(NRow - 1)
        objWriter.WriteLine(strLine)
        '--End TOTAL----

        Finally
            ' Closing flushes the buffered text; without it the last lines could be lost.
            objWriter.Close()
        End Try

        ' This and the Excel steps below run only when the loop finished without an exception,
        ' since the Try block has no Catch.
        XtraProgressBar1.Visible = False

        ' Column widths are fitted to the finished data before the workbook is shown, and the
        ' Excel instance is left open for the user.
        AppExc.Columns.AutoFit()
        AppExc.Visible = True
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, turning "a'b" into
    ''' "a''b"; Nothing becomes an empty string rather than throwing.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
