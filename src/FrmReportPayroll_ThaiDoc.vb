' Builds a payroll journal export, a spreadsheet of debit and credit lines per cost center. For
' each cost center and each income group, it sums the period's payments per account mapping. It
' writes one line per mapping both to an Excel sheet and, through one parameterized insert, to
' tmpExcelralvinex inside a single transaction, then saves the workbook and calls the
' payment-document, withholding-tax and security-fund exports. Every query depends on the
' form-level filters TmpYMP, Wh, WhereUser and WhereCompany and on IncomeList, incomeNot and
' captionListT. The shared ds holds the cost-center list, the account mapping and each group's
' result. Option Compare Text makes tests such as str_R = "True" and objIncome = "'A0'" ignore
' case.
Option Compare Text

Imports ClosedXML.Excel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the period's journal lines per cost center, writes each line to the sheet and to
    ''' tmpExcelralvinex, then saves the workbook. It then runs the payment, withholding-tax and
    ''' security-fund exports and opens all four files.
    ''' </summary>
    Sub calvavik()
        ' The workbook stays in memory until SaveAs near the end, and sheet1 is its only
        ' worksheet.
        Dim xlBook As New ClosedXML.Excel.XLWorkbook
        Dim sheet1 As IXLWorksheet
        Dim dr2 As System.Data.DataRow()
        Dim RemarkSte() As String
        Dim RemarkSte2() As String
        Dim Account_R() As String
        Dim Account_R2() As String
        Dim Account_Rec2 As String

        sheet1 = xlBook.Worksheets.Add("sheet1")

        Row = 1
        Col = 1
        ' Row 1 is the header for the eleven columns each journal line fills; column 10 has no
        ' header but receives the pay date on lines that carry a bank code.
        sheet1.Cell(1, 1).SetValue("DocId")
        sheet1.Cell(1, 2).SetValue("LineNumber")
        sheet1.Cell(1, 3).SetValue("AcctCode")
        sheet1.Cell(1, 4).SetValue("AcctName")
        sheet1.Cell(1, 5).SetValue("Description")
        sheet1.Cell(1, 6).SetValue("Dr")
        sheet1.Cell(1, 7).SetValue("Cr")
        sheet1.Cell(1, 8).SetValue("OrgCode")
        sheet1.Cell(1, 9).SetValue("BankAcctCode")
        sheet1.Cell(1, 10).SetValue("")
        sheet1.Cell(1, 11).SetValue("PayType")

        ' A second month gives a range compared as the joined year and month text: months 3 and 11
        ' of year Y give Y03 to Y11, and without PadLeft "Y3" would sort after "Y11" and drop the
        ' range.
        If mccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(mccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            ' Month mode filters only by month and year, so every period of that month is summed.
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' Otherwise the filter narrows to one period, and quotes in the period text are
            ' doubled before it enters the SQL string.
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        ' The filter returned by _Wh is appended to every journal query below.
        Wh = _Wh()


        Dim iRow As Integer = 0
        Dim iCol As Integer = 0
        Dim RowCol As Integer = 0

        ' Cost centers whose code is '-' are excluded, and each remaining row becomes one pass of
        ' the outer loop.
        sqlStr = "select * from PRM_CostCenterCode where CostCenterCode <> '-' and ID_Company = " & CompanyID

        Try
            ' Clearing throws when the table doesn't exist yet, and the empty Catch lets
            ' GetDataset create it.
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        Dim daCostCenter As New Mydata(adoConn)
        daCostCenter.GetDataset(ds, sqlStr, "CostCenterCode")

        ' The mapping is loaded once per run and later searched in memory by IncomeAuto when the
        ' extra pair of lines is written.
        sqlStr = "select * from  PRM_DetailPaymentSeltalix where ID_Company = " & CompanyID & " Order by MatGroup"

        Try
            ds.Tables("PaymentSeltalix").Clear()
        Catch ex As Exception
        End Try
        Dim daSeltalix As New Mydata(adoConn)
        daSeltalix.GetDataset(ds, sqlStr, "PaymentSeltalix")

        ' PgBar(0) holds the number of cost centers and PgBar(1) the number done, which gives the
        ' percentage shown at the end of each pass.
        PgBar(0) = ds.Tables("CostCenterCode").Rows.Count
        PgBar(1) = 0

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        iRow = 2

        ' intNum is the DocId written to column 1. It rises once at the end of each cost center
        ' and once more for each extra pair, and it drops by one when the 'A0' group returns no
        ' rows, cancelling one of those increments.
        Dim intNum As Integer = 1
        Dim str_R As String = ""
        Dim sumamount As Double = 0
        Dim sumamountR As Double = 0
        Dim sumamountSp As Double = 0
        Dim sTmpExecute As String = ""
        Dim RemarkR As String = ""
        Dim Remark_Rec As String = ""
        Dim Account_Rec As String = ""
        Dim Description1 As Object

        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ' Earlier rows for the same year, month and period are deleted in their own
            ' transaction before new lines are inserted. The key always uses the month and period
            ' fields, even when a month range was chosen above, and on failure the message is
            ' shown, the delete is rolled back and the export still goes on.
            sql = "delete from tmpExcelralvinex where Payyear='" & ccmYear.Value.Year & "' and Paymonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and Payperiod= '" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()

            cExecute.ExecuteNonQuery("")

            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        Dim cnt As New connExecute("")
        cnt.cmdConnection()
        cExecute = New connExecute("")
        ' The insert is prepared once, and each journal line sets @p1 to @p17 in the order of the
        ' seventeen listed columns and executes it. All inserts share one transaction that is
        ' committed only after every cost center has been processed.
        cmdsqlStr = " INSERT INTO tmpExcelralvinex(Payyear,Paymonth,Payperiod,DocId,LineNumber,AcctCode,AcctName,Description,Dr,Cr,OrgCode,BankAcctCode,Date_Pay,PayType,username,comname,DateSave) " _
                      & "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()

        For Each drd As DataRow In ds.Tables("CostCenterCode").Rows

            Dim nCol As Integer = 0
            Dim nLine As Integer = 0

            ' The totals restart for each cost center: sumamount collects debits, sumamountR
            ' credits, and sumamountSp the credits of groups whose MatGroup contains "12418" or
            ' whose Remark contains "51901".
            sumamount = 0
            sumamountR = 0
            sumamountSp = 0

            Try
                ' chkStatus selects Remark as the code source when it reads "True"; a null value
                ' or a missing column leaves str_R empty, which selects MatGroup.
                str_R = Trim(drd("chkStatus") & "")
            Catch ex As Exception
                str_R = ""
            End Try
            ' Each income group gets its own query, with incomeNot supplying the IncomeAuto list
            ' for the IN clause and captionListT its caption. The order of IncomeList matters,
            ' because sumamountSp only holds the credits of groups handled before the 'A0' group.
            For nIncome = 1 To IncomeList.Count
                Dim objIncome As Object = incomeNot(nIncome)

                ' Each payment is weighted by incomeTypenum before summing, so the sign of a
                ' group's total follows that factor, and one row comes back per distinct mapping
                ' of MatGroup, Remark, Account_2 and Status.
                sqlStr = "  SELECT PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount  * PR_ConfigIncome.incomeTypenum ) AS amount,  PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_2," _
                        & " PRM_DetailPaymentSeltalix.Status  "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                sqlStr &= " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                sqlStr &= " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                sqlStr &= " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                ' Although these are left joins, the WHERE conditions on PRM_CostCenterCode and
                ' PRM_DetailPaymentSeltalix drop any row that finds no match in either table.
                sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID"
                sqlStr &= " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)
                ' Only income types A, E and Z with a nonzero amount are included, so no zero line
                ' ever reaches the debit and credit split below.
                sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & objIncome & ") "
                sqlStr += "  and PRM_CostCenterCode.CostCenterCode ='" & drd("CostCenterCode").ToString.Replace("'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID
                sqlStr &= " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description ,  PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_2 , PRM_DetailPaymentSeltalix.Status"
                sqlStr &= " order by PRM_CostCenterCode.CostCenterCode "
                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "Export")

                Description1 = captionListT(nIncome) & ""

                If ds.Tables("Export").Rows.Count = 0 Then
                    If objIncome = "'A0'" Then
                        intNum -= 1
                    End If
                Else


                    ' nLine numbers the rows of the current document and restarts at 1 with each
                    ' extra special-income document.
                    For Each exportRow As DataRow In ds.Tables("Export").Rows
                        nLine += 1

                        ' These values go in as parameters, so the period text is not
                        ' quote-doubled here as it is in the SQL strings.
                        cExecute.sqlParameter_Value("@p1", "NV", ccmYear.Value.Year)
                        cExecute.sqlParameter_Value("@p2", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))

                        ' DocId and line number go to both the table and the sheet, keeping the
                        ' two outputs numbered alike.
                        cExecute.sqlParameter_Value("@p4", "NM", intNum)
                        sheet1.Cell(iRow, 1).SetValue(intNum)
                        cExecute.sqlParameter_Value("@p5", "NM", nLine)
                        sheet1.Cell(iRow, 2).SetValue(nLine)

                        ' For the 'A0' group the table stores only the text before the first
                        ' hyphen, so a Remark of "ABC-DEF" is stored as "ABC". The sheet first
                        ' gets the full text, and the prefix overwrites it after the insert.
                        If objIncome = "'A0'" Then

                            If str_R = "True" Then


                                RemarkSte = exportRow("Remark").ToString.Split("-")
                                Remark_Rec = RemarkSte(0)

                                cExecute.sqlParameter_Value("@p6", "NV", Remark_Rec)
                                sheet1.Cell(iRow, 3).SetValue(exportRow("Remark"))

                            Else

                                RemarkSte = exportRow("MatGroup").ToString.Split("-")
                                Remark_Rec = RemarkSte(0)

                                cExecute.sqlParameter_Value("@p6", "NV", Remark_Rec)
                                sheet1.Cell(iRow, 3).SetValue(exportRow("MatGroup"))

                            End If

                            Account_R = exportRow("Account_2").ToString.Split("-")
                            Account_Rec = Account_R(0)

                            cExecute.sqlParameter_Value("@p7", "NV", Account_Rec)
                            sheet1.Cell(iRow, 4).SetValue(exportRow("Account_2"))
                        Else

                            ' Other groups store Remark or MatGroup and Account_2 whole, with no
                            ' split.
                            If str_R = "True" Then
                                cExecute.sqlParameter_Value("@p6", "NV", exportRow("Remark"))
                                sheet1.Cell(iRow, 3).SetValue(exportRow("Remark"))
                            Else
                                cExecute.sqlParameter_Value("@p6", "NV", exportRow("MatGroup"))
                                sheet1.Cell(iRow, 3).SetValue(exportRow("MatGroup"))
                            End If


                            cExecute.sqlParameter_Value("@p7", "NV", exportRow("Account_2"))
                            sheet1.Cell(iRow, 4).SetValue(exportRow("Account_2"))
                        End If

                        cExecute.sqlParameter_Value("@p8", "NV", "")
                        sheet1.Cell(iRow, 5).SetValue("")

                        ' The 'A0' total always goes to the credit side as it is, with debit 0.
                        If objIncome = "'A0'" Then
                            cExecute.sqlParameter_Value("@p9", "DO", 0)
                            sheet1.Cell(iRow, 6).SetValue("")

                            cExecute.sqlParameter_Value("@p10", "DO", exportRow("amount"))
                            sheet1.Cell(iRow, 7).SetValue(exportRow("amount"))

                        Else
                            ' For other groups a positive total becomes a debit added to
                            ' sumamount, and any other total becomes a credit with its sign
                            ' flipped, so -1500 is credited as 1500 and added to sumamountR.
                            If Val(exportRow("amount") & "") > 0 Then
                                cExecute.sqlParameter_Value("@p9", "DO", exportRow("amount"))
                                sheet1.Cell(iRow, 6).SetValue(exportRow("amount"))

                                cExecute.sqlParameter_Value("@p10", "DO", 0)
                                sheet1.Cell(iRow, 7).SetValue("")
                                sumamount += exportRow("amount")
                            Else
                                cExecute.sqlParameter_Value("@p9", "DO", 0)
                                sheet1.Cell(iRow, 6).SetValue("")

                                cExecute.sqlParameter_Value("@p10", "DO", exportRow("amount") * -1)
                                sheet1.Cell(iRow, 7).SetValue(exportRow("amount") * -1)
                                sumamountR += exportRow("amount") * -1

                                ' A credit whose MatGroup contains "12418" or whose Remark
                                ' contains "51901" is also added to sumamountSp, which later
                                ' decides whether the extra pair is written.
                                If exportRow("MatGroup").ToString.IndexOf("12418") >= 0 Or exportRow("Remark").ToString.IndexOf("51901") >= 0 Then
                                    sumamountSp += exportRow("amount") * -1
                                End If

                            End If
                        End If

                        cExecute.sqlParameter_Value("@p11", "NV", exportRow("CostCenterCode"))
                        sheet1.Cell(iRow, 8).SetValue(exportRow("CostCenterCode"))

                        ' A line whose MatGroup or Remark contains "10214" gets bank code B03, the
                        ' pay date and pay type BankAccount. Other lines store empty values in the
                        ' table and leave columns 9 to 11 blank on the sheet.
                        If exportRow("MatGroup").ToString.IndexOf("10214") >= 0 Or exportRow("Remark").ToString.IndexOf("10214") >= 0 Then

                            cExecute.sqlParameter_Value("@p12", "NV", "B03")
                            sheet1.Cell(iRow, 9).SetValue("B03")

                            ' The "MMM" part uses the current culture's month abbreviation, so the
                            ' text depends on the machine's regional settings.
                            cExecute.sqlParameter_Value("@p13", "NV", Format(calenPayDate.Value, "dd/MMM/yyyy"))
                            sheet1.Cell(iRow, 10).SetValue(Format(calenPayDate.Value, "dd/MMM/yyyy"))

                            cExecute.sqlParameter_Value("@p14", "NV", "BankAccount")
                            sheet1.Cell(iRow, 11).SetValue("BankAccount")

                            ' User, computer name and save time are recorded on every inserted
                            ' line.
                            cExecute.sqlParameter_Value("@p15", "NV", UserName)
                            cExecute.sqlParameter_Value("@p16", "NV", ComName)
                            cExecute.sqlParameter_Value("@p17", "D", Now)

                        Else


                            cExecute.sqlParameter_Value("@p12", "NV", "")
                            cExecute.sqlParameter_Value("@p13", "NV", "")
                            cExecute.sqlParameter_Value("@p14", "NV", "")

                            cExecute.sqlParameter_Value("@p15", "NV", UserName)
                            cExecute.sqlParameter_Value("@p16", "NV", ComName)
                            cExecute.sqlParameter_Value("@p17", "D", Now)

                        End If

                        ' iRow moves past the line before the insert, so from here on iRow - 1 is
                        ' the line just written.
                        iRow += 1
                        cExecute.ExecuteNonQuery("")

                        ' After the insert, the 'A0' line's sheet columns 3 and 4 are overwritten
                        ' with the hyphen prefixes, matching what went into the table.
                        If objIncome = "'A0'" Then
                            If str_R = "True" Then


                                RemarkSte = exportRow("Remark").ToString.Split("-")


                            Else

                                RemarkSte = exportRow("MatGroup").ToString.Split("-")


                            End If
                            Remark_Rec = RemarkSte(0)

                            sheet1.Cell(iRow - 1, 3).SetValue(Remark_Rec)

                            Account_R = exportRow("Account_2").ToString.Split("-")
                            Account_Rec = Account_R(0)
                            sheet1.Cell(iRow - 1, 4).SetValue(Account_Rec)

                            If sumamountSp <> 0 Then

                                intNum += 1
                                sheet1.Cell(iRow, 1).SetValue(intNum)

                                nLine = 1
                                sheet1.Cell(iRow, 2).SetValue(nLine)

                                ' The mapping row with IncomeAuto 'A22' supplies both codes: the
                                ' part before the hyphen goes on the debit line and the part after
                                ' it on the credit line, so "P-Q" gives P and then Q.
                                dr2 = ds.Tables("PaymentSeltalix").Select(" IncomeAuto= 'A22'")

                                If dr2.Length <> 0 Then

                                    If str_R = "True" Then

                                        RemarkSte2 = dr2(0)("Remark").ToString.Split("-")

                                        Try
                                            sheet1.Cell(iRow, 3).SetValue(RemarkSte2(0))
                                        Catch ex As Exception
                                            sheet1.Cell(iRow, 3).SetValue("")
                                        End Try

                                    Else

                                        RemarkSte2 = dr2(0)("MatGroup").ToString.Split("-")
                                        Try
                                            sheet1.Cell(iRow, 3).SetValue(RemarkSte2(0))
                                        Catch ex As Exception
                                            sheet1.Cell(iRow, 3).SetValue("")
                                        End Try

                                    End If

                                End If

                                ' With no 'A22' row, splitting an empty string yields one empty
                                ' element, so Account_Rec2 becomes "" here and the index 1 lookup
                                ' further on falls into its Catch.
                                Account_R2 = If(dr2.Length <> 0, dr2(0)("Account_2").ToString, "").Split("-")
                                Try
                                    Account_Rec2 = Account_R2(0)
                                Catch ex As Exception
                                    Account_Rec2 = ""
                                End Try

                                sheet1.Cell(iRow, 4).SetValue(Account_Rec2)

                                sheet1.Cell(iRow, 5).SetValue("")
                                ' The debit amount for the extra document is twice the collected
                                ' special credits.
                                sheet1.Cell(iRow, 6).SetValue(sumamountSp * 2)

                                sheet1.Cell(iRow, 7).SetValue("")
                                sheet1.Cell(iRow, 8).SetValue(exportRow("CostCenterCode"))

                                iRow += 1

                                cExecute.sqlParameter_Value("@p1", "NV", ccmYear.Value.Year)
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))

                                cExecute.sqlParameter_Value("@p4", "NM", intNum)
                                sheet1.Cell(iRow, 1).SetValue(intNum)
                                nLine += 1
                                cExecute.sqlParameter_Value("@p5", "NM", nLine)
                                sheet1.Cell(iRow, 2).SetValue(nLine)
                                ' A code with no hyphen has no second part, so the IndexOutOfRange
                                ' is caught and an empty code is written.
                                If str_R = "True" Then
                                    Try
                                        RemarkR = RemarkSte2(1)
                                    Catch ex As Exception
                                        RemarkR = ""
                                    End Try
                                    Try
                                        Account_Rec2 = Account_R2(1)
                                    Catch ex As Exception
                                        Account_Rec2 = ""
                                    End Try
                                Else

                                    Try
                                        RemarkR = RemarkSte2(1)
                                    Catch ex As Exception
                                        RemarkR = ""
                                    End Try

                                    Try
                                        Account_Rec2 = Account_R2(1)
                                    Catch ex As Exception
                                        Account_Rec2 = ""
                                    End Try

                                End If
                                cExecute.sqlParameter_Value("@p6", "NV", RemarkR)
                                sheet1.Cell(iRow, 3).SetValue(RemarkR)

                                cExecute.sqlParameter_Value("@p7", "NV", Account_Rec2)
                                sheet1.Cell(iRow, 4).SetValue(Account_Rec2)

                                cExecute.sqlParameter_Value("@p8", "NV", "")
                                sheet1.Cell(iRow, 5).SetValue("")

                                cExecute.sqlParameter_Value("@p9", "DO", 0)
                                sheet1.Cell(iRow, 6).SetValue("")

                                cExecute.sqlParameter_Value("@p10", "DO", sumamountSp * 2)
                                sheet1.Cell(iRow, 7).SetValue(sumamountSp * 2)

                                cExecute.sqlParameter_Value("@p11", "NV", exportRow("CostCenterCode"))
                                sheet1.Cell(iRow, 8).SetValue(exportRow("CostCenterCode"))

                                ' The credit line of the pair carries bank code B04, the pay date
                                ' and pay type AccCheckPay.
                                cExecute.sqlParameter_Value("@p12", "NV", "B04")
                                sheet1.Cell(iRow, 9).SetValue("B04")

                                cExecute.sqlParameter_Value("@p13", "NV", Format(calenPayDate.Value, "dd/MMM/yyyy"))
                                sheet1.Cell(iRow, 10).SetValue(Format(calenPayDate.Value, "dd/MMM/yyyy"))

                                cExecute.sqlParameter_Value("@p14", "NV", "AccCheckPay")
                                sheet1.Cell(iRow, 11).SetValue("AccCheckPay")

                                cExecute.sqlParameter_Value("@p15", "NV", UserName)
                                cExecute.sqlParameter_Value("@p16", "NV", ComName)
                                cExecute.sqlParameter_Value("@p17", "D", Now)
                                cExecute.ExecuteNonQuery("")

                                iRow += 1

                            End If


                        End If

                    Next
                End If
            Next
            ' The next cost center starts a new DocId.
            intNum += 1
            ' DoEvents lets the form repaint the progress bar during the long loop.
            Application.DoEvents()
            PgBar(1) += 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Int truncates the percentage, so 3 of 12 cost centers done gives 25. With no
                ' cost centers the loop never runs, so this division is never reached.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        ' This single commit covers every insert from all cost centers.
        cExecute.Commit()
        XtraProgressBar1.Visible = False
        Dim filename As String
        ' The HHmmss time stamp keeps the file name different between runs on the same day.
        filename = "OPLine" & Date.Now.ToString("HHmmss") + ".xlsx"

        Dim strpath As String = ""

        strpath = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists, and the empty Catch ignores that.
            MkDir(strpath + "\tmpExcel\OPLine")

        Catch ex As Exception
        End Try
        Dim fileEntries As String()
        Try
            ' Every older .xlsx in the folder is deleted first, and a file that can't be deleted
            ' is skipped. If listing fails, SaveAs is skipped too and only the error text is
            ' shown.
            fileEntries = IO.Directory.GetFiles(strpath + "\tmpExcel\OPLine", "*.xlsx")
            ' Process the list of . files found in the directory.
            Dim oldFile As String
            For Each oldFile In fileEntries

                Try
                    System.IO.File.Delete(oldFile)

                Catch ex As Exception

                End Try

            Next

            xlBook.SaveAs(strpath + "\tmpExcel\OPLine\" & filename)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try


        Dim nameFile As String
        Dim nameFile2 As String
        Dim nameFile3 As String


        ' The other three exports run only after the journal workbook has been saved.
        calvavik_OPDoc(nameFile)
        calvavik_WHT(nameFile2)
        calvavik_SecurityFund(nameFile3)

        Try
            ' Each file opens with its associated program; the first failure ends the block, so
            ' the files after it are not opened.
            System.Diagnostics.Process.Start(strpath + "\tmpExcel\OPLine\" & filename)
            System.Diagnostics.Process.Start(strpath + "\tmpExcel\OPDoc\" & nameFile)
            System.Diagnostics.Process.Start(strpath + "\tmpExcel\WHT\" & nameFile2)
            System.Diagnostics.Process.Start(strpath + "\tmpExcel\SecurityFund\" & nameFile3)

        Catch ex As Exception
        End Try

    End Sub

End Class
