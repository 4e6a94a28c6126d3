' Builds an Excel journal sheet from payroll payments for the chosen year and month or period. It
' writes a 13-column header, then loops over every cost-center row and, inside that, over each
' income entry. For each pair it runs a grouped payment query and writes one line per result row.
' Entries "'A21'" and "'A22'" also get a paired credit line. The method reads form controls and
' form-level state (ds, sqlStr, TmpYMP, PgBar), and Option Compare Text makes its string tests
' case-insensitive.
Option Compare Text
#Region " Imports "
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word

#End Region

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaves the workbook open and unsaved in a visible Excel window; nothing is written to disk
    ''' except the optional text file at the end.
    ''' </summary>
    Sub ICS()
        Dim montheng As String
        Dim xlApp As Excel.Application = New Excel.ApplicationClass
        Dim sB As New System.Text.StringBuilder
        Dim xlbook As Excel.Workbook = xlApp.Workbooks.Add()
        Dim xlSheet = CType(xlbook.Worksheets("sheet1"), Excel.Worksheet)
        Dim Num As Integer

        Row = 1
        Col = 1

        ' Cells are addressed relative to A1, so RT.Cells(r, c) can reach past E5; column 13 lands
        ' in column M and later rows go below row 5.
        Dim RT As Excel.Range = xlSheet.Range("A1", "E5")

        ' Row 1 holds the headers, and data lines start at row 2 because each line is written at 1
        ' + Row1.
        RT.Cells(1, 1).value = ("LineNum")
        RT.Cells(1, 2).value = ("AccountType")
        RT.Cells(1, 3).value = ("AccountNum")
        RT.Cells(1, 4).value = ("Txt")
        RT.Cells(1, 5).value = ("AmountCurDebit")

        RT.Cells(1, 6).value = ("CurrencyCode")
        RT.Cells(1, 7).value = ("ExchRate")
        RT.Cells(1, 8).value = ("Dimension[1]")
        RT.Cells(1, 9).value = ("Dimension[2]")
        RT.Cells(1, 10).value = ("Dimension[3]")
        RT.Cells(1, 11).value = ("Voucher")
        RT.Cells(1, 12).value = ("AmountCurCredit")

        RT.Cells(1, 13).value = ("TransDate")


        ' Picks one of three period filters. A filled second month gives a month range within one
        ' year. The checkbox gives a whole month over all pay periods. Otherwise the filter is a
        ' single period of a single month.
        If MccMonth2.Text <> "" Then
            ' Year and zero-padded month are compared as one text value. For year Y and months 3
            ' to 6 this becomes '<Y>03' to '<Y>06', which orders correctly only because both
            ' months are padded to two digits.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'" & _
                    "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' Single quotes in the period text are doubled before it goes into the SQL literal,
            ' and "1" is padded to "01".
            TmpYMP = " and PRT_Payment.PayPeriod='" & Microsoft.VisualBasic.Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'  " & _
                  " and PRT_Payment.PayMonth='" & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        Wh = _Wh()
        ' Cost centers with code '000' are excluded, so they get neither journal lines nor a
        ' progress step.
        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID & " and CostCenterCode <> '000'"
        Try
            ' Empties the table before it is refilled. On the first run the table does not exist
            ' yet, and the resulting exception is swallowed.
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch es As Exception
        End Try
        Dim da1 As New MyData(adoConn)
        da1.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        ' The active detail rows are loaded under the name PRM_DetailPaymentICS, which is the name
        ' the DataView below reads.
        sqlStr = "select * from PRM_DetailPaymentUttc where ID_Company = " & CompanyID & " and Status = 1"
        Try
            ds.Tables("PRM_DetailPaymentICS").Clear()
        Catch et As Exception
        End Try
        Dim da2 As New MyData(adoConn)
        da2.GetDataset(ds, sqlStr, "PRM_DetailPaymentICS")

        ' The view is re-filtered for each result row to look up the MatGroup of the current
        ' income entry.
        Dim dvICS As DataView = New DataView(ds.Tables("PRM_DetailPaymentICS"))
        ' Row1 and num1 run across all cost centers and entries, so LineNum keeps counting through
        ' the whole sheet. Every written line advances both.
        Dim Row1 As Integer = 0
        Dim num1 As Integer = 0
        Dim numperson As Integer = 0
        ' PgBar(0) is the total number of cost centers and PgBar(1) counts finished ones, which
        ' drives the percentage below.
        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dr As DataRow In ds.Tables("PRM_CostCenterCode").Rows
            ' incomenot and captionListT are read at the same 1-based positions as IncomeList, so
            ' they need at least IncomeList.Count items.
            For Num = 1 To IncomeList.Count
                ' i is placed verbatim inside an SQL IN list, so it must already be quoted text,
                ' as the "'A21'" comparisons below show.
                Dim i As Object = incomenot.Item(Num)
                sqlStr = "  SELECT  PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4ID, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT,PNM_Cmb6.Cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT,SUM(PRT_Payment.Amount) AS amount, " & _
                          " PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeType AS Expr1, PRM_DetailPaymentUttc.MatGroup,  PRM_DetailPaymentUttc.Status, PR_ConfigIncome.IncomeAuto  "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                sqlStr &= " LEFT OUTER JOIN PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                sqlStr &= " LEFT OUTER JOIN PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
                sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                ' Only income types A, E and Z with a nonzero amount are kept, and only for the
                ' current income entry.
                sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in " & _
                          "(" & i & ") "
                ' Ties the query to the current cost-center row: persons whose Cmb3ID equals that
                ' row's Cmb2ID, the same pairing used by the join above.
                sqlStr += " and PNM_Cmb3.cmb3id = " & dr("Cmb2ID") & " and PRM_DetailPaymentUttc.Status = 'True' "

                ' Amounts are summed per Cmb3/Cmb4/Cmb6 combination and income entry, so each
                ' result row becomes one journal line.
                sqlStr &= " group by PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4ID, PNM_Cmb4.Cmb4Code,PNM_Cmb4.Cmb4NameT,PNM_Cmb6.Cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT,  PR_ConfigIncome.IncomeType, PRM_DetailPaymentUttc.MatGroup,  PRM_DetailPaymentUttc.Status , PR_ConfigIncome.IncomeAuto "
                sqlStr &= " order by PNM_Cmb3.Cmb3ID"

                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Export")
                Dim txtincome = captionListT.Item(Num) & ""

                Dim mon As String
                ' Matches the displayed Thai month name to an English name for the Txt column. If
                ' nothing matches, mon stays Nothing and the text reads "Payroll for " followed by
                ' the year.
                Select Case mccMonth.Text
                    Case "มกราคม"
                        mon = "January"
                    Case "กุมภาพันธ์"
                        mon = "February"
                    Case "มีนาคม"
                        mon = "March"
                    Case "เมษายน"
                        mon = "April"
                    Case "พฤษภาคม"
                        mon = "May"
                    Case "มิถุนายน"
                        mon = "June"
                    Case "กรกฎาคม"
                        mon = "July"
                    Case "สิงหาคม"
                        mon = "August"
                    Case "กันยายน"
                        mon = "September"
                    Case "ตุลาคม"
                        mon = "October"
                    Case "พฤศจิกายน"
                        mon = "November"
                    Case "ธันวาคม"
                        mon = "December"
                End Select

                ' With no result rows, the jump skips to the next income entry.
                If ds.Tables("Export").Rows.Count = 0 Then
                    GoTo Make
                End If


                For Each dro As Object In ds.Tables("Export").Rows
                    num1 = num1 + 1
                    Row1 = Row1 + 1
                    ' dvICS(0) below takes the first match, so each income entry needs at least
                    ' one active detail row.
                    dvICS.RowFilter = " incomeauto in (" & i & ")"
                    ' The leading apostrophe on the text values below makes Excel store them as
                    ' text, which keeps leading zeros such as "0" or "0.00".
                    RT.Cells(1 + Row1, 1).value = num1
                    RT.Cells(1 + Row1, 2).value = "'0"
                    RT.Cells(1 + Row1, 3).value = "'" & dvICS(0).Item("MatGroup")
                    RT.Cells(1 + Row1, 4).value = "Payroll for " & mon & " " & ccmYear.Value.Year

                    ' Type A rows and entries "'A21'" and "'A22'" put the amount in the debit
                    ' column with "0.00" as credit. Types E and Z of other entries go the other
                    ' way round.
                    If dro("incometype") & "" = "A" Then
                        RT.Cells(1 + Row1, 5).value = Val(dro("amount") & "")
                        RT.Cells(1 + Row1, 12).value = "'0.00"
                    ElseIf i = "'A21'" Then
                        RT.Cells(1 + Row1, 5).value = Val(dro("amount") & "")
                        RT.Cells(1 + Row1, 12).value = "'0.00"
                    ElseIf i = "'A22'" Then
                        RT.Cells(1 + Row1, 5).value = Val(dro("amount") & "")
                        RT.Cells(1 + Row1, 12).value = "'0.00"
                    Else
                        RT.Cells(1 + Row1, 5).value = "'0.00"
                        RT.Cells(1 + Row1, 12).value = Val(dro("amount") & "")
                    End If
                    RT.Cells(1 + Row1, 6).value = "THB"
                    RT.Cells(1 + Row1, 7).value = "100.00"
                    ' The three Dimension columns take the grouped Cmb3, Cmb4 and Cmb6 codes of
                    ' the current result row.
                    RT.Cells(1 + Row1, 8).value = "'" & dro("Cmb3Code")
                    RT.Cells(1 + Row1, 9).value = "'" & dro("Cmb4Code")
                    RT.Cells(1 + Row1, 10).value = "'" & dro("Cmb6Code")
                    RT.Cells(1 + Row1, 11).value = "'" & txtvoucher.Text

                    ' TransDate is the first two characters of the pay date, the two-digit month,
                    ' and Mid(year text, 3, 4). For a four-character year text that is its last
                    ' two characters, giving six characters such as "15" + "03" + two year digits.
                    RT.Cells(1 + Row1, 13).value = "'" & calenPayDate.Text.Substring(0, 2) & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & Mid(ccmYear.Text, 3, 4)
                    ' For these two entries a second line follows with a fixed account and the
                    ' same amount as credit, so the debit line above is balanced within the sheet.
                    If i = "'A21'" Then
                        num1 = num1 + 1
                        Row1 = Row1 + 1
                        dvICS.RowFilter = " incomeauto in (" & i & ")"

                        RT.Cells(1 + Row1, 1).value = num1
                        RT.Cells(1 + Row1, 2).value = "'0"
                        RT.Cells(1 + Row1, 3).value = "'21803"
                        RT.Cells(1 + Row1, 4).value = "Payroll for " & mon & " " & ccmYear.Value.Year
                        RT.Cells(1 + Row1, 5).value = "'0.00"

                        RT.Cells(1 + Row1, 12).value = Val(dro("amount") & "")

                        RT.Cells(1 + Row1, 6).value = "THB"
                        RT.Cells(1 + Row1, 7).value = "100.00"
                        RT.Cells(1 + Row1, 8).value = "'" & dro("Cmb3Code")
                        RT.Cells(1 + Row1, 9).value = "'" & dro("Cmb4Code")
                        RT.Cells(1 + Row1, 10).value = "'" & dro("Cmb6Code")
                        RT.Cells(1 + Row1, 11).value = "'" & txtvoucher.Text


                        RT.Cells(1 + Row1, 13).value = "'" & calenPayDate.Text.Substring(0, 2) & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & Mid(ccmYear.Text, 3, 4)

                    ElseIf i = "'A22'" Then
                        num1 = num1 + 1
                        Row1 = Row1 + 1
                        dvICS.RowFilter = " incomeauto in (" & i & ")"

                        RT.Cells(1 + Row1, 1).value = num1
                        RT.Cells(1 + Row1, 2).value = "'0"
                        RT.Cells(1 + Row1, 3).value = "'21804"
                        RT.Cells(1 + Row1, 4).value = "Payroll for " & mon & " " & ccmYear.Value.Year
                        RT.Cells(1 + Row1, 5).value = "'0.00"

                        RT.Cells(1 + Row1, 12).value = Val(dro("amount") & "")

                        RT.Cells(1 + Row1, 6).value = "THB"
                        RT.Cells(1 + Row1, 7).value = "100.00"
                        RT.Cells(1 + Row1, 8).value = "'" & dro("Cmb3Code")
                        RT.Cells(1 + Row1, 9).value = "'" & dro("Cmb4Code")
                        RT.Cells(1 + Row1, 10).value = "'" & dro("Cmb6Code")
                        RT.Cells(1 + Row1, 11).value = "'" & txtvoucher.Text

                        RT.Cells(1 + Row1, 13).value = "'" & calenPayDate.Text.Substring(0, 2) & Microsoft.VisualBasic.Trim(mccMonth.Value).PadLeft(2, "0") & Mid(ccmYear.Text, 3, 4)

                    End If

                Next
Make:

            Next

            ' Lets the form repaint and the progress bar update while the long loop runs.
            System.Windows.Forms.Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Integer percentage of finished cost centers; 3 of 8 gives Int(37.5) = 37. With
                ' no cost centers the loop never runs, so there is no division by zero.
                XtraProgressBar1.BarValue = CInt(Int(PgBar(1) / PgBar(0) * 100))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If


        Next
        ' When sB holds text, it is written as UTF-8 to a temporary .txt file, and that file is
        ' opened with its associated program.
        If sB.Length <> 0 Then
            Dim fileName As String = System.IO.Path.ChangeExtension(System.IO.Path.GetTempFileName(), ".txt")
            My.Computer.FileSystem.WriteAllText(fileName, sB.ToString(), False, System.Text.Encoding.UTF8)
            System.Diagnostics.Process.Start(fileName)
        End If

        XtraProgressBar1.Visible = False

        ' Column widths are fitted only after all rows are written, so they reflect the full data
        ' before Excel is shown.
        xlApp.Columns.AutoFit()
        xlApp.Visible = True
    End Sub

End Class
