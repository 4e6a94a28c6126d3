' Builds a payroll posting voucher for each cost center and writes it at once into an Excel
' worksheet and a PDF table, both with the same seven columns: type, voucher number, date,
' account, description, debit and credit. It picks a pay-period filter from the form's month,
' range and period controls, then loads the company's cost centers and its income-to-account
' mappings into the shared dataset. For each cost center and each income group from incomenot, a
' summed payment query fills the Export table, and each result row becomes one voucher line. The
' line's account and description come from the first mapping row for that group. The form fields
' sqlStr, ds, da, TmpYMP, Wh and PgBar carry state between these steps. At the end the PDF is
' written to a temporary file and opened, and the Excel instance is told to quit with no save call
' made.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "SPC"

    Public Sub SPCPDF()
        Dim Mmonth As String
        Dim ichk2 As String
        ' A new Excel instance is started; the worksheet gets the same cells as the PDF table but
        ' is never saved in this method.
        Dim myexcel As New Microsoft.Office.Interop.Excel.Application


        Dim book As Microsoft.Office.Interop.Excel.Workbook
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        book = myexcel.Workbooks.Add
        sheet = book.Worksheets("sheet1")

        Dim doc As New iTextSharp.text.Document
        Dim strFilename As String
        Dim writer As iTextSharp.text.pdf.PdfWriter
        ' GetTempFileName creates an empty .tmp file, so it is deleted and only its unique name is
        ' reused with a .pdf extension; FileMode.Create below then makes the real file.
        strFilename = My.Computer.FileSystem.GetTempFileName
        File.Delete(strFilename)
        strFilename = System.IO.Path.ChangeExtension(strFilename, ".pdf")

        writer = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New FileStream(strFilename, FileMode.Create))
        doc.Open()


        ' Tahoma with Identity-H encoding lets the PDF show Thai text such as the month names and
        ' remarks. The font is read from the fixed Windows fonts path.
        Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\WINDOWS\Fonts\tahoma.ttf", "Identity-H", False)

        Dim normalFont As New iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.NORMAL)
        Dim boldFont As New iTextSharp.text.Font(bf, 9, iTextSharp.text.Font.NORMAL)
        ' Seven columns means every data line must add exactly seven cells, or later rows shift
        ' into the wrong columns.
        Dim table As New iTextSharp.text.pdf.PdfPTable(7)
        Row = 1
        Col = 1

        Dim oRng As Microsoft.Office.Interop.Excel.Range
        oRng = sheet.Range("A1", "E5")

        ' Cells are addressed relative to the range's top-left cell A1, so columns 6 and 7 and
        ' rows past 5 still land on the sheet outside A1:E5. Row 1 holds the headers.
        oRng.Cells(1, 1).value = "Type"
        Dim cell As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    Type    ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 2).value = "J/V#"
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    J/V#    ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 3).value = "Date"
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    Date    ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 4).value = "A/C No"
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    A/C No     ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 5).value = "Description."
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    Description.    ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 6).value = "Dr."
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    Dr. ", boldFont))
        table.AddCell(cell)

        oRng.Cells(1, 7).value = "Cr."
        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("    Cr.     ", boldFont))
        table.AddCell(cell)


        ' A second month turns the filter into a month range, a checked month box selects a whole
        ' month, and otherwise one pay period within the month is used.
        If MccMonth2.Text <> "" Then
            ' Year and month are joined as text so the range compares as strings. For example,
            ' year 2024 with months 1 to 3 gives '202401' to '202403'; the two-digit padding keeps
            ' '202410' from sorting before '202402'.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' The period and month values are padded to two characters to match the stored text;
            ' for example "3" becomes "03".
            TmpYMP = " and PRT_Payment.PayPeriod='" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()

        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID & " and CostCenterCode <> '000'"
        ' Clear fails while the table is not yet in the dataset, because the lookup then returns
        ' Nothing. The empty Catch lets the first run go on.
        Try : ds.Tables("PRM_CostCenterCode").Clear() : Catch ex As Exception : End Try
        Dim da3 As Mydata = New Mydata(adoConn)
        da3.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        sqlStr = "select * from PRM_DetailPaymentSeltalix where ID_Company = " & CompanyID & " and MatGroup <> '' "
        ' The table named PRM_DetailPaymentSPC holds rows from PRM_DetailPaymentSeltalix.
        Try : ds.Tables("PRM_DetailPaymentSPC").Clear() : Catch ex As Exception : End Try
        Dim da2 As Mydata = New Mydata(adoConn)
        da2.GetDataset(ds, sqlStr, "PRM_DetailPaymentSPC")
        ' Reused for every output line; its RowFilter is reset per income group to find the
        ' account mapping.
        Dim dv As DataView = New DataView(ds.Tables("PRM_DetailPaymentSPC"))

        Dim i As Integer
        Dim Seq As Integer = 0
        Dim SeqStart As Integer = 0
        Dim summ As Integer = 0
        Dim FoundData As String
        Dim Ichk As Integer
        Dim Fyear As Integer

        Ichk = 0
        Seq = 0
        FoundData = "N"
        ' PgBar(0) holds the total number of cost centers and PgBar(1) the number done. If there
        ' are none, the loop does not run, so the division by PgBar(0) below never sees zero.
        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dr As DataRow In ds.Tables("PRM_CostCenterCode").Rows
            SeqStart = Seq
            Ichk = Ichk + 1
            ' Ichk counts only cost centers that produced lines and is padded to two digits; for
            ' example, 5 becomes "05".
            If Ichk.ToString.Length < 2 Then
                ichk2 = "0" & Ichk
            Else
                ichk2 = Ichk.ToString
            End If
            ' Each income group from incomenot(i) is a comma-separated list of IncomeAuto values
            ' that is pasted into the SQL IN clauses below.
            For i = 1 To IncomeList.Count
                Dim LstTmpInc As Object = incomenot(i)
                sqlStr = "  SELECT  PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, SUM(PRT_Payment.Amount) AS amount, " _
                       & " PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeType AS Expr1, PRM_DetailPaymentSeltalix.MatGroup, " _
                       & " PRM_DetailPaymentSeltalix.Status, PR_ConfigIncome.IncomeAuto  "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                sqlStr &= " LEFT OUTER JOIN PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                sqlStr &= " LEFT OUTER JOIN PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "

                sqlStr = sqlStr & " Where " & WhereUser _
                    & WhereCompany _
                    & TmpYMP _
                    & Wh _
                    & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " _
                    & GroupOrderby(1)
                ' Only income types A, E and Z with a non-zero amount are summed. Type A later
                ' goes to the debit column, and the others go to credit.
                sqlStr += " and incometype in('A','E','Z') and amount <> 0" & " and PR_ConfigIncome.incomeauto in (" & LstTmpInc & ") "
                ' Ties the query to the current cost center by matching the person's Cmb3ID to the
                ' cost center row's Cmb2ID.
                sqlStr += " and PNM_Cmb3.cmb3id = " & dr("Cmb2ID") & " and MatGroup <> '' "
                sqlStr &= " group by PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameT, " _
                    & " PR_ConfigIncome.IncomeType, PRM_DetailPaymentSeltalix.MatGroup, " _
                    & " PRM_DetailPaymentSeltalix.Status , PR_ConfigIncome.IncomeAuto "
                sqlStr &= " order by PNM_Cmb3.Cmb3ID"
                Try : ds.Tables("Export").Clear() : Catch ex As Exception : End Try
                ' Each query overwrites Export, so the rows must be written out before the next
                ' income group runs.
                da.GetDataset(ds, sqlStr, "Export")

                ' Option Compare Text makes these matches case-insensitive. Both Thai and English
                ' month names map to a two-digit month; an unmatched name leaves Mmonth unchanged
                ' from the last pass.
                Select Case mccMonth.Text
                    Case "มกราคม", "Janury"
                        Mmonth = "01"
                    Case "กุมภาพันธ์", "Febury"
                        Mmonth = "02"
                    Case "มีนาคม", "March"
                        Mmonth = "03"
                    Case "เมษายน", "Apirl"
                        Mmonth = "04"
                    Case "พฤษภาคม", "May"
                        Mmonth = "05"
                    Case "มิถุนายน", "June"
                        Mmonth = "06"
                    Case "กรกฎาคม", "July"
                        Mmonth = "07"
                    Case "สิงหาคม", "Auguest"
                        Mmonth = "08"
                    Case "กันยายน", "September"
                        Mmonth = "09"
                    Case "ตุลาคม", "October"
                        Mmonth = "10"
                    Case "พฤศจิกายน", "November"
                        Mmonth = "11"
                    Case "ธันวาคม", "December"
                        Mmonth = "12"
                End Select

                ' Years above 2500 are taken as Buddhist era and converted by subtracting 543; for
                ' example, 2567 becomes 2024.
                If ccmYear.Text > 2500 Then
                    Fyear = CInt(ccmYear.Text - 543)
                Else
                    Fyear = CInt(ccmYear.Text)
                End If

                If ds.Tables("Export").Rows.Count = 0 Then
                    FoundData = "N"
                Else

                    For Each dr2 As Object In ds.Tables("Export").Rows
                        summ = summ + 1
                        Seq = Seq + 1
                        ' Every row in this group gets the same mapping row, dv(0), which is the
                        ' first mapping whose IncomeAuto is in the group. If no mapping matches,
                        ' dv(0) has no row to return.
                        dv.RowFilter = " incomeauto in (" & LstTmpInc & ")"


                        ' Seq runs across all cost centers, so Excel row 1+Seq follows the header
                        ' and previous lines without gaps.
                        oRng.Cells(1 + Seq, 1).value = txtvoucher.Text & "   "
                        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(txtvoucher.Text, normalFont))
                        table.AddCell(cell)

                        ' The voucher number is the two-digit year, month and cost center counter;
                        ' for example, 2024, "03" and "05" give "240305".
                        oRng.Cells(1 + Seq, 2).value = (Fyear Mod 100).ToString("00") & Mmonth & ichk2 & "   "
                        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase((Fyear Mod 100).ToString("00") & Mmonth & ichk2, normalFont))
                        table.AddCell(cell)

                        ' Only the day is taken from the pay date, and the month and year come
                        ' from the selectors; for example, the 15th with "03" and 2024 gives
                        ' "15/03/2024". The leading apostrophe keeps Excel from turning it into a
                        ' date.
                        oRng.Cells(1 + Seq, 3).value = "'" & Format(calenPayDate.Value, "dd") & "/" & Mmonth & "/" & Fyear & "   "
                        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(Format(calenPayDate.Value, "dd") & "/" & Mmonth & "/" & Fyear, normalFont))
                        table.AddCell(cell)


                        ' When Status is True, the account is the MatGroup followed by the cost
                        ' center code; for example, "5100" and "12" give "510012". Otherwise it is
                        ' the MatGroup alone.
                        If dv(0).Item("Status") = True Then
                            oRng.Cells(1 + Seq, 4).value = "'" & dv(0).Item("MatGroup") & dr("Costcentercode") & "   "
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(dv(0).Item("MatGroup") & dr("Costcentercode"), normalFont))
                            table.AddCell(cell)
                        Else
                            oRng.Cells(1 + Seq, 4).value = "'" & dv(0).Item("MatGroup") & "   "
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(dv(0).Item("MatGroup"), normalFont))
                            table.AddCell(cell)
                        End If

                        oRng.Cells(1 + Seq, 5).value = Trim(dv(0).Item("Remark") & "")
                        cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(Trim(dv(0).Item("Remark") & ""), normalFont))
                        table.AddCell(cell)

                        ' Type A amounts go to Dr with an empty Cr cell after them, and other
                        ' types go to Cr with an empty Dr cell before them. Either way each line
                        ' adds seven PDF cells.
                        If dr2("incometype") & "" = "A" Then
                            oRng.Cells(1 + Seq, 6).value = Val(dr2("amount") & "")
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(CStr(Val(dr2("amount") & "")), normalFont))
                            table.AddCell(cell)
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("", normalFont))
                            table.AddCell(cell)
                        Else
                            oRng.Cells(1 + Seq, 7).value = Val(dr2("amount") & "")
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase("", normalFont))
                            table.AddCell(cell)
                            cell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(CStr(Val(dr2("amount") & "")), normalFont))
                            table.AddCell(cell)
                        End If

                        FoundData = "Y"
                    Next
                End If
            Next

            ' Gives the number back to the next cost center when none of its income groups wrote a
            ' row.
            If Seq = SeqStart Then
                Ichk -= 1
            End If
            Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The progress value is the percentage of cost centers done, truncated; for
                ' example, 3 of 8 gives Int(37.5) = 37.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next
        ' The whole table is added only after all cost centers are processed. Closing the document
        ' then completes the PDF file before it is opened.
        doc.Add(table)

        doc.Close()
        ' Opens the PDF with whatever program the system associates with .pdf files.
        System.Diagnostics.Process.Start(strFilename)
        XtraProgressBar1.Visible = False
        ' AutoFit runs on the application's active sheet columns just before Quit.
        myexcel.Columns.AutoFit()
        myexcel.Quit()

    End Sub

#End Region

End Class
