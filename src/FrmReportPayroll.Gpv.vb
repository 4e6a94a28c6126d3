' Turns the chosen pay period's payroll into a journal worksheet in a new Excel instance. It
' writes a header row, then journal lines for each configured income item, then fixed summary
' lines under the last line written. Each journal line is one row of a grouped SQL query built
' from shared form fields, and most lines get a second query that spreads the same payments over
' the cost-centre columns from H onward. Running totals build up across all items and are written
' only after the item loop. The rbmac and other branches repeat the same steps but differ in the
' Cmb1Code filter, cost-centre prefix, food lists and one overtime rule.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the payroll journal in a new Excel workbook. It writes one line per income item and
    ''' cost group (account, debit or credit, headcount), spreads each amount over cost-centre
    ''' columns, then adds bank and social-security summary lines. It reads the form's period
    ''' controls, rbmac, txtPayer and txtDateApprove, plus the lists IncomeList, incomenot,
    ''' captionListE and captionListT. It refills the shared ds tables PRM_CostCenterCode,
    ''' distinctCostCenterCode, PRM_DetailPaymentSeltalix, Export, ExportBycost and Personcount, and
    ''' overwrites sqlStr, TmpYMP and Wh. Option Compare Text makes every string = and InStr here
    ''' case-insensitive, so "a" matches incometype "A".
    ''' </summary>
    Public Sub gpv()
        'Variable Decleare
        Dim MinInt As String
        Dim ValueObj As Object
        Dim TmpIncomeString As String
        Dim captionElsCom As Object
        ' Caption written in column D for the two code-less bank-charge items. It stays empty for
        ' every other item, whose column D text comes from the Remark column of the settings row
        ' or from a fixed label.
        Dim captionTh As String
        ' Offset of the last data line below the header. A line is written to sheet row 1 +
        ' rowExcel and rowExcel is raised before each write, so the first line lands in row 2. The
        ' whole summary block is positioned from the final value, so any path that raises rowExcel
        ' without writing still moves the summary down.
        Dim rowExcel As Integer
        Dim colExcel As Integer
        ' Column index of the last cost-centre header. It starts at 7 (column G) and grows by one
        ' for each header written, so every per-cost-centre loop scans columns 8 to j. With no
        ' matching cost-centre codes, j stays 7 and those loops never run, leaving the journal
        ' without any cost-centre breakdown.
        Dim j As Integer
        Dim codeProject As String
        Dim blToExcel As Integer
        Dim daCostCenter, dams As Mydata
        Dim DataAP As DataView

        Dim cmb1name As String

        Dim SumAmount As Double
        Dim SumPerson As Double
        ' Used only as a once-per-item flag for the 3650 bank-charge line. It is reset to 0 for
        ' each key and set to 1 once that line has been written, so later Export rows of the same
        ' item write nothing.
        Dim PersonCount As Integer
        ' Holds the current item's income code list exactly as it is spliced into the SQL IN (...)
        ' clause, for example 'A2','A11'. Equality tests against a single code such as 'E7' or
        ' 'A21' match only when the list holds that one code and nothing else.
        Dim TmpIncomeAuto As Object
        Dim TmpCaptionE As String
        Dim SumAmountDE As Double
        Dim drowsPerson() As DataRow
        Dim CompanyCode, strcompanycode, compcode As String
        ' Set to "1571" or "3650" only when the item has no codes of its own. It then selects the
        ' special bank-charge layouts further down, and stays empty for every other item,
        ' including an item captioned 1571 or 3650 that does carry codes.
        Dim TmpRemark As String
        Dim charge As Double
        ' Total of the Export amounts for an item whose list is exactly 'A21'. Those amounts never
        ' appear as journal lines; they feed only the 1612 debit and the 3715 credit in the second
        ' summary block.
        Dim SumAmountdiff As Double

        Dim Yearx, Month, Day As String
        Dim TmpM, TmpD, TmpY, docnumber As String
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Range A1:E5 serves as the origin for every write. Range.Cells(row, col) counts from the
        ' range's top-left cell and may reach beyond the range, so a1.Cells(r, c) addresses any
        ' cell of the sheet, row r and column c, not just the 5 by 5 block.
        Dim a1 As Microsoft.Office.Interop.Excel.Range
        Dim ExcelElec1, ExcelElec2, ExcelElec3 As String 'เก็บค่า  EC1 EC2 EC3 จาก database
        Dim Ratedate As Double 'เก็บค่าดอลล่า
        Dim TmpRate, TmpNetRate As String
        Dim blAdd As Integer
        ' Running debit total (column E, SumAmount1) and credit total (column F, SumAmount2) over
        ' every journal line, including the computed bank-charge amounts. Both are read only after
        ' the item loop, where SumAmount2 is adjusted to balance against SumAmount1.
        Dim SumAmount1, SumAmount2 As Double
        ' Extra Cmb2Code condition added to the food queries. It is set by each of the three food
        ' passes and is read by no other query.
        Dim gf, gf2 As String
        Dim DataArrays() As Object
        Dim SumEC1, SumEC2, SumEC3, SumTotalele As Double
        Dim checkyearmoth As String
        Dim yearpayment, monthpayment As String

        Dim cmbclaim As String
        Dim Year3 As Integer
        ' Pass index, 0 to 2, of the food loop. It chooses both the Cmb2Code filter of the pass
        ' and the account and caption written to columns C and D for every line that pass
        ' produces.
        Dim blTotalRowsrep As Integer

        Dim costcenter As String
        Dim SumAmounttotal As Double
        Dim SumPersontotal As Double
        Dim SumAmountDEtotal As Double
        Dim sumele As Double
        Dim sumeleall As Double
        Dim sumelePR As Double
        Dim sumeleAD As Double
        Dim sumelePA As Double
        Dim sumSSCpay As Double
        Dim SumSCom As Double
        ' Credit totals of the items whose list is exactly 'E7' (sumele1trans) or exactly 'E8'
        ' (sumele2trans). They are shown again as debits on the 4671 and 4672 summary lines.
        Dim sumele1trans As Double
        Dim sumele2trans As Double
        Dim sumele3trans As Double

        If Me.ccmYear.Text > 2500 Then
            Year3 = Me.ccmYear.Text - 543
        Else
            Year3 = CInt(Me.ccmYear.Text)
        End If

        If calenPayDate.Value.Year > 2500 Then
            checkyearmoth = calenPayDate.Value.Year - 543
        Else
            checkyearmoth = calenPayDate.Value.Year
        End If

        Yearx = "PAY"
        docnumber = "HR"
        costcenter = "Salary"

        Day = Trim(calenPayDate.Value.Day).PadLeft(2, "0")
        Month = Trim(calenPayDate.Value.Month).PadLeft(2, "0")


        TmpY = Day & Month & checkyearmoth

        TmpM = Trim(Me.mccMonth.Value).PadLeft(2, "0")
        checkyearmoth = "0" & TmpM & Year3
        cmbclaim = "THB"
        ' chkMM receives the two-digit month, so month 3 is passed as "03", together with
        ' TmpNetRate. TmpNetRate is assigned nowhere else in this method, so the text it holds
        ' after this call is what labels the debit and credit headers in E and F and the ELEC line
        ' at the bottom.
        Call chkMM(TmpM, TmpNetRate)

        ' Check database Costcenter =======================
        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID
        ' DataSet.Tables(name) returns Nothing while no table of that name exists, so on the first
        ' run Clear throws and the empty Catch lets the load continue. On later runs it empties
        ' the previous rows before the table of the same name is refilled. Every table this method
        ' loads is guarded the same way.
        Try
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex As Exception
        End Try

        ' One Mydata instance on the shared adoConn serves both cost-centre queries.
        daCostCenter = New Mydata(adoConn)
        daCostCenter.GetDataset(ds, sqlStr, "PRM_CostCenterCode")
        '======================================
        sqlStr = "select distinct costcentercode  from PRM_CostCenterCode where ID_Company = " & CompanyID
        Try
            ds.Tables("distinctCostCenterCode").Clear()
        Catch ex As Exception

        End Try

        daCostCenter.GetDataset(ds, sqlStr, "distinctCostCenterCode")
        '=========================

        xlBook = xlApp.Workbooks.Add()
        xlSheet = xlBook.Worksheets("sheet1")
        Row = 1
        Col = 1
        a1 = xlSheet.Range("A1", "E5")
        ' Header row: columns A to G hold fixed labels, with E and F marked as the debit (D) and
        ' credit (C) columns using TmpNetRate. Cost-centre codes follow from column H. The data
        ' lines below keep the same layout, with account in C, caption in D, amounts in E or F and
        ' headcount in G.
        a1.Cells(1, 1).value = ("")
        a1.Cells(1, 2).value = ("CC")
        a1.Cells(1, 3).value = ("A/C")
        a1.Cells(1, 4).value = ("ELEC")
        a1.Cells(1, 5).value = (TmpNetRate & " D")
        a1.Cells(1, 6).value = (TmpNetRate & " C")
        a1.Cells(1, 7).value = ("Total employee")
        '----------------------------
        j = 7
        ' Only cost-centre codes whose first character is "1" get a column in the rbmac layout,
        ' and only codes starting with "2" get one otherwise. For example, codes 1010, 1100 and
        ' 2020 with rbmac checked give H = 1010, I = 1100 and j = 9. Amounts booked to 2020 then
        ' have no column and are not written anywhere on the sheet.
        If rbmac.Checked Then
            For Each drow1 As DataRow In ds.Tables("distinctCostCenterCode").Rows
                If Mid(drow1("CostCenterCode"), 1, 1) = "1" Then
                    j = j + 1
                    ' The leading apostrophe makes Excel store the code as text, so leading zeros
                    ' survive. Excel keeps the apostrophe as a prefix character rather than as
                    ' part of Value, which is why the later lookups compare Cells(1, i).value with
                    ' the plain trimmed code.
                    a1.Cells(1, j).value = ("'" & drow1("CostCenterCode"))
                End If
            Next
        Else
            For Each drow1 As DataRow In ds.Tables("distinctCostCenterCode").Rows
                If Mid(drow1("CostCenterCode"), 1, 1) = "2" Then
                    j = j + 1
                    a1.Cells(1, j).value = ("'" & drow1("CostCenterCode"))
                End If
            Next
        End If

        ' TmpYMP is the period condition shared by every payment query below. A filled MccMonth2
        ' selects a month range compared on the text PayYear + PayMonth: year 2024 with months 1
        ' and 3 gives '202401' to '202403', which sorts correctly only while both columns join
        ' into fixed-width text. Otherwise chkmonth picks the whole month, and without it one
        ' PayPeriod is required as well. Each of the three forms takes the year from
        ' ccmYear.Value.Year.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            Else
                ' The period text is trimmed, padded to two digits and has any single quote
                ' doubled before being quoted, so "1" becomes '01'.
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            End If
        End If
        ' Wh must be set before the item loop. Besides being joined into every query's WHERE
        ' clause, it is searched for the exact text "PNM_EmpType.EmpTypeCode  = '0001'", with two
        ' spaces before the equals sign, to pick the merged A2/A11 query and the account rules. A
        ' filter built with other spacing would not be recognised.
        Wh = _Wh()

        ' Check Database PRM_DetailPaymentSeltalix
        sqlStr = "select * from PRM_DetailPaymentSeltalix  where ID_Company = " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPaymentSeltalix").Clear()
        Catch ex As Exception

        End Try
        dams = New Mydata(adoConn)
        dams.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalix")
        DataAP = New DataView(ds.Tables("PRM_DetailPaymentSeltalix"))

        '--------------Check Database  Fields
        rowExcel = 0
        colExcel = 0

        ' PgBar(0) takes the number of cost-centre rows and PgBar(1) counts steps done. The bar
        ' value is computed from the two only once, after the journal is complete.
        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        ' The bar is shown and reset before the long query loop and is hidden again just before
        ' Excel is made visible.
        Me.XtraProgressBar1.Visible = True
        Me.XtraProgressBar1.BarValue = 0

        ' All totals start at zero here and build up across every item of the loop that follows.
        ' They are written only in the summary block, so resetting any of them inside the loop
        ' would drop earlier lines from the summary.
        SumAmount = 0
        SumPerson = 0
        TmpRemark = ""
        blTotalRowsrep = 0
        SumAmount1 = 0
        SumAmount2 = 0
        SumTotalele = 0
        sumele = 0
        blToExcel = 0
        charge = 0
        sumele1trans = 0
        SumAmountdiff = 0
        sumele2trans = 0

        ' The two branches below repeat the same processing. This one keeps persons whose
        ' PNM_Cmb1.Cmb1Code is '0005' and uses its own food Cmb2Code lists; the other uses '0004'.
        ' A change to the line rules has to be made in both branches to keep the layouts
        ' consistent.
        If rbmac.Checked Then
            ' key starts at 1 because the lists are read with Item(key). incomenot, captionListE
            ' and captionListT must each hold at least IncomeList.Count entries in the same order,
            ' because an item's code list and captions are matched only by position. IncomeList
            ' itself supplies nothing here but the count.
            For key As Integer = 1 To IncomeList.Count
                SumAmount = 0
                TmpRemark = ""
                captionTh = ""
                ' PersonCount is reset for each item, so every 3650 item can write its single line
                ' again.
                PersonCount = 0
                TmpIncomeAuto = incomenot.Item(key)
                captionElsCom = captionListE.Item(key) & "" & " - " & captionListT.Item(key) & ""
                ' An item with no income codes produces lines only as bank charge 1571 or 3650.
                If TmpIncomeAuto <> "" Or captionListE.Item(key) = "1571" Or captionListE.Item(key) = "3650" Then
                    ' Both code-less items get 'A1' so the usual queries still return Export rows,
                    ' one for each cost group with A1 payments. The amounts of those rows are
                    ' never written for these items; the rows only decide which lines appear. An
                    ' item captioned 1571 or 3650 that has codes of its own keeps them and is
                    ' handled as an ordinary item, because TmpRemark stays empty.
                    If (TmpIncomeAuto = "" And captionListE.Item(key) = "1571") Then
                        TmpIncomeAuto = "'A1'"
                        TmpRemark = "1571"
                        captionTh = "Bank charge"

                    ElseIf (TmpIncomeAuto = "" And captionListE.Item(key) = "3650") Then
                        TmpIncomeAuto = "'A1'"
                        TmpRemark = "3650"
                        captionTh = "Sal M-TH & bank charge"
                    End If
                    '-------------- Food------
                    If captionListE.Item(key) = "1225-food" Then
                        For blTotalRowsrep = 0 To 2
                            If blTotalRowsrep = 0 Then
                                gf = " and  PNM_Cmb2.Cmb2Code in  ('0047','0048','0064','0070','0071','0083','0087','0089','0082')"

                            ElseIf blTotalRowsrep = 1 Then
                                gf = " and  PNM_Cmb2.Cmb2Code in ('0072','0075','0076','0077','0078','0079','0081','0084','0086')"

                            ElseIf blTotalRowsrep = 2 Then
                                gf = " and  PNM_Cmb2.Cmb2Code not in ('0072','0075','0076','0077','0078','0079','0081','0084','0086','0047','0048','0064','0070','0071','0082','0083','0087','0089')"

                            End If
                            ' The WHERE conditions on PRM_DetailPaymentSeltalix and PNM_Cmb1 drop
                            ' rows that have no match, so those LEFT JOINs act as inner joins.
                            ' TmpIncomeAuto is spliced in as it stands and must already be a
                            ' quoted, comma-separated list such as 'A2','A11'.
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ")  and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0005' " & gf
                            ' Grouping by employee type, Cmb5Code, the settings columns and income
                            ' type makes each result row one journal line. Ordering by Cmb5Code
                            ' keeps the lines of one cost group next to each other on the sheet.
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception
                            End Try
                            ' Export is refilled for every pass and every item, so its rows are
                            ' read in the loop below before the next query clears them.
                            da.GetDataset(ds, sqlStr, "Export")

                            ' An empty result writes nothing and leaves rowExcel unchanged, so a
                            ' pass without payments leaves no blank line.
                            If ds.Tables("Export").Rows.Count = 0 Then

                            Else

                                For Each drow As DataRow In ds.Tables("Export").Rows
                                    rowExcel = rowExcel + 1
                                    a1.Cells(1 + rowExcel, 1).value = ("")
                                    a1.Cells(1 + rowExcel, 2).value = ("")
                                    ' The pass index alone decides columns C and D. Passes 0 and 2
                                    ' both book to 1225 with different captions and pass 1 books
                                    ' to 1511; the settings columns returned by the query are not
                                    ' used for food lines, and food lines get no headcount in
                                    ' column G.
                                    If blTotalRowsrep = 0 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1225")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)-Production and QC")
                                    ElseIf blTotalRowsrep = 1 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1511")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)")
                                    ElseIf blTotalRowsrep = 2 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1225")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)")
                                    End If

                                    ' Type A amounts go to the debit column E and into SumAmount1,
                                    ' and type E amounts go to the credit column F and into
                                    ' SumAmount2. A Z row, which the query allows, gets no amount
                                    ' on its line and adds to neither total.
                                    If drow("incometype") = "A" Then
                                        a1.Cells(1 + rowExcel, 5).value = (drow("amount"))
                                        SumAmount1 += drow("amount")
                                    ElseIf drow("incometype") = "E" Then
                                        a1.Cells(1 + rowExcel, 6).value = (drow("amount"))
                                        SumAmount2 += drow("amount")
                                    End If
                                    SumAmountDE = 0

                                    '------------------------------ Department ------------
                                    sqlStr = "  select  sum(amount) as amountDE,count(PNT_Person.PersonID) as Personcount, PRM_CostCenterCode.CostCenterCode  "
                                    sqlStr = sqlStr & " FROM PRT_DataPay "
                                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                                    sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                                    sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                                    sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                                    sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                                    ' Cmb5Code is quoted with single quotes doubled. A NULL
                                    ' Cmb5Code turns into an empty string through & "", and
                                    ' Cmb5Code = '' then matches only rows holding an empty code,
                                    ' never NULL ones.
                                    sqlStr = sqlStr + " and PNM_Cmb5.Cmb5Code ='" & (drow("Cmb5Code") & "").Replace("'", "''") & "' " & gf
                                    sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                                    sqlStr = sqlStr & " group by  PRM_CostCenterCode.CostCenterCode   "
                                    sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode  "
                                    Try
                                        ds.Tables("ExportBycost").Clear()
                                    Catch ex As Exception

                                    End Try

                                    da.GetDataset(ds, sqlStr, "ExportBycost")

                                    ' Each cost-centre result is placed by scanning header cells H
                                    ' to j for the same code and writing into the first match. A
                                    ' code with no header column is skipped, and a NULL
                                    ' CostCenterCode becomes "" and matches no header.
                                    For Each drowsDepart As DataRow In ds.Tables("ExportBycost").Rows
                                        For i = 8 To j
                                            If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                a1.Cells(1 + rowExcel, i).value = (drowsDepart("amountDE"))
                                                Exit For
                                            End If
                                        Next
                                    Next
                                Next


                            End If
                        Next

                        ' สุดท้าย
                    Else
                        '------Total Rows in Incom all other
                        sqlStr = "  select  count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                        sqlStr = sqlStr & " FROM PRT_DataPay "
                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                        sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                        sqlStr = sqlStr & " and incometype in('Z')  and PR_ConfigIncome.incomeauto in ('A0')  "

                        sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0005'"
                        sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                        sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                        Try
                            ds.Tables("Personcount").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sqlStr, "Personcount")

                        ' The merged query is used only when Wh carries the employee-type 0001
                        ' filter and the item lists both 'A2' and 'A11'. Because the quotes are
                        ' part of the search text, each code is tested exactly: a list holding
                        ' 'A21' does not contain 'A2', since the character after A2 is 1, not a
                        ' quote.
                        If InStr(Wh, "PNM_EmpType.EmpTypeCode  = '0001'") <> 0 And InStr(TmpIncomeAuto, "'A2'") <> 0 And InStr(TmpIncomeAuto, "'A11'") <> 0 Then
                            'Responblel แล Incharg จะคำนวณตามจำนวนคน
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code, max(PRM_DetailPaymentSeltalix.MatGroup) as MatGroup, max(PRM_DetailPaymentSeltalix.CodeFunds) as CodeFunds, max(PRM_DetailPaymentSeltalix.Remark) as Remark, max(PRM_DetailPaymentSeltalix.Account_1) as Account_1, max(PRM_DetailPaymentSeltalix.Account_2) as Account_2, Pr_ConfigIncome.incometype   "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0005'"
                            ' Grouping without the settings columns merges all A2 and A11 settings
                            ' rows into one sum per employee type, cost group and income type.
                            ' MatGroup, Remark and the Account columns are therefore taken as
                            ' max() over the merged rows.
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(ds, sqlStr, "Export")
                        Else
                            'notResponblel แล Incharg 
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0005'"
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception

                            End Try

                            da.GetDataset(ds, sqlStr, "Export")
                        End If

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else
                            For Each drow As DataRow In ds.Tables("Export").Rows
                                ' A NULL Cmb5Code is replaced by "" in the in-memory row, so the
                                ' string comparisons below compare text with text and the
                                ' cost-group lookups receive a plain empty code.
                                If IsDBNull(drow("Cmb5Code")) Then drow("Cmb5Code") = ""
                                rowExcel = rowExcel + 1
                                ' An 'A21' row leaves columns A and B alone as well. With the
                                ' account and amount writes also skipped below, its sheet row
                                ' stays empty while rowExcel still moves past it.
                                If TmpIncomeAuto = "'A21'" Then

                                Else
                                    a1.Cells(1 + rowExcel, 1).value = ("")
                                    a1.Cells(1 + rowExcel, 2).value = ("")
                                End If

                                ' For the bank-charge line, column E is headcount times the
                                ' per-person charge typed in txtPayer. For example, 12 persons in
                                ' the cost group and "15" give 180, which is also added to
                                ' SumAmount1, while column G shows the 12. Val reads the leading
                                ' number, so an empty box gives 0 and "15abc" still gives 15.
                                ' Without a Personcount row for this Cmb5Code, E and G stay empty.
                                If TmpRemark = "1571" Then
                                    a1.Cells(1 + rowExcel, 3).value = (TmpRemark)
                                    a1.Cells(1 + rowExcel, 4).value = (captionTh)

                                    ' TmpIncomeAuto is 'A1' whenever TmpRemark is "1571", so the
                                    ' first element of the split matches here; the same test is
                                    ' more selective in the general path, where lists vary.
                                    DataArrays = TmpIncomeAuto.ToString.Split(CChar(","))
                                    If DataArrays(0) = "'A1'" Then
                                        ' DataTable.Select can return several rows for one
                                        ' Cmb5Code, for example one per employee type, but only
                                        ' drowsPerson(0) is read.
                                        drowsPerson = ds.Tables("Personcount").Select(" Cmb5Code= '" & (drow("Cmb5Code") & "").Replace("'", "''") & "' ")
                                        If drowsPerson.Length <> 0 Then
                                            a1.Cells(1 + rowExcel, 5).value = (drowsPerson(0).Item("Personcount") * Val(txtPayer.Text))
                                            SumAmount1 += (drowsPerson(0).Item("Personcount") * Val(txtPayer.Text))
                                            a1.Cells(1 + rowExcel, 7).value = (drowsPerson(0).Item("Personcount"))
                                        End If
                                    End If

                                ElseIf TmpRemark = "3650" Then
                                    If PersonCount = 0 Then
                                        a1.Cells(1 + rowExcel, 3).value = (TmpRemark)
                                        a1.Cells(1 + rowExcel, 4).value = (captionTh)
                                        a1.Cells(1 + rowExcel, 5).value = (Val(txtDateApprove.Text))
                                        SumAmount1 = SumAmount1 + (Val(txtDateApprove.Text))
                                        a1.Cells(1 + rowExcel, 7).value = ("")
                                        PersonCount = PersonCount + 1
                                    Else
                                        rowExcel = rowExcel - 1
                                    End If
                                Else
                                    ' An item whose list is exactly 'A21' gets no journal line;
                                    ' its amounts only build SumAmountdiff.
                                    If TmpIncomeAuto = "'A21'" Then
                                        SumAmountdiff = SumAmountdiff + drow("amount")
                                    Else
                                        ' Without the employee-type 0001 filter in Wh, the account
                                        ' in column C is taken from the settings column chosen by
                                        ' Cmb5Code: 0001 uses MatGroup, 0003 CodeFunds, 0002
                                        ' Account_1, and 0004 or 0005 Account_2, with Remark as
                                        ' the text. Any other code, including the "" set for NULL,
                                        ' leaves C and D empty while the amount is still written.
                                        If InStr(Wh, "PNM_EmpType.EmpTypeCode  = '0001'") = 0 Then
                                            If drow("Cmb5Code") = "0001" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("MatGroup"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0003" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("CodeFunds"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0002" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("Account_1"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0004" Or drow("Cmb5Code") = "0005" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("Account_2"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))
                                            End If
                                        Else
                                            '-----Charge-----
                                            If captionListE.Item(key) = "1303" And drow("Cmb5Code") = "0003" Then
                                                a1.Cells(1 + rowExcel, 3).value = ("1608")
                                                a1.Cells(1 + rowExcel, 4).value = ("OVERTIME INDIRECT LABOR")

                                            ElseIf captionListE.Item(key) = "1303" And drow("Cmb5Code") = "0002" Then
                                                a1.Cells(1 + rowExcel, 3).value = ("1304")
                                                a1.Cells(1 + rowExcel, 4).value = ("OVERTIME DIRECT LABOR")

                                            Else
                                                If captionListE.Item(key) = "1303" Then
                                                    a1.Cells(1 + rowExcel, 3).value = ("1303")
                                                    a1.Cells(1 + rowExcel, 4).value = ("OVERTIME DIRECT LABOR")

                                                Else
                                                    If drow("Cmb5Code") = "0001" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("MatGroup"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0003" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("CodeFunds"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0002" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("Account_1"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0004" Or drow("Cmb5Code") = "0005" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("Account_2"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    End If

                                                End If
                                            End If
                                        End If
                                        If drow("incometype") = "A" Then
                                            a1.Cells(1 + rowExcel, 5).value = (drow("amount"))
                                            SumAmount1 += drow("amount")
                                            'Earning
                                        ElseIf drow("incometype") = "E" Then
                                            a1.Cells(1 + rowExcel, 6).value = (drow("amount"))
                                            SumAmount2 += drow("amount")
                                            ' These two tests compare the whole list, so an item
                                            ' listed as "'E7','E8'" adds to neither sumele1trans
                                            ' nor sumele2trans.
                                            If TmpIncomeAuto = "'E7'" Then
                                                sumele1trans += drow("amount")
                                            ElseIf TmpIncomeAuto = "'E8'" Then
                                                sumele2trans += drow("amount")
                                            End If
                                        Else

                                        End If

                                        '------Count Personcount---
                                        DataArrays = TmpIncomeAuto.ToString.Split(CChar(","))
                                        If DataArrays(0) = "'A1'" Then
                                            drowsPerson = ds.Tables("Personcount").Select(" Cmb5Code= '" & (drow("Cmb5Code") & "").Replace("'", "''") & "' ")
                                            If drowsPerson.Length <> 0 Then
                                                a1.Cells(1 + rowExcel, 7).value = (drowsPerson(0).Item("Personcount"))
                                            End If
                                        End If
                                    End If
                                End If
                                ' The 3650 line and 'A21' rows get no cost-centre split. Every
                                ' other line is spread over the header columns by the query below,
                                ' which carries no food-pass filter.
                                If TmpRemark = "3650" Then

                                Else

                                    If TmpIncomeAuto = "'A21'" Then

                                    Else
                                        SumAmountDE = 0
                                        '------------------------------ Department -222-----------

                                        sqlStr = "  select  sum(amount) as amountDE,count(PNT_Person.PersonID) as Personcount, PRM_CostCenterCode.CostCenterCode  "
                                        sqlStr = sqlStr & " FROM PRT_DataPay "
                                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                                        sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                                        sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                                        sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                                        sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                                        sqlStr = sqlStr + " and PNM_Cmb5.Cmb5Code ='" & (drow("Cmb5Code") & "").Replace("'", "''") & "'"
                                        sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                                        sqlStr = sqlStr & " group by  PRM_CostCenterCode.CostCenterCode   "
                                        sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode  "
                                        Try
                                            ds.Tables("ExportBycost").Clear()
                                        Catch ex As Exception

                                        End Try
                                        da.GetDataset(ds, sqlStr, "ExportBycost")
                                        For Each drowsDepart As DataRow In ds.Tables("ExportBycost").Rows
                                            ' For the bank charge each cost-centre cell is that
                                            ' centre's count times txtPayer, for example 5 × 15 =
                                            ' 75. The count comes from this query over A1 payments
                                            ' with a non-zero amount, not from the 'A0'
                                            ' Personcount table behind column E, so the cells need
                                            ' not add up to E.
                                            If TmpRemark = "1571" Then
                                                For i = 8 To j
                                                    If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                        a1.Cells(1 + rowExcel, i).value = (drowsDepart("Personcount") * Val(txtPayer.Text))

                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                For i = 8 To j
                                                    If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                        a1.Cells(1 + rowExcel, i).value = (drowsDepart("amountDE"))
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Else
            ' Same per-item processing as the rbmac branch, for persons whose Cmb1Code is '0004'.
            ' The differences are the Cmb1Code value, the food Cmb2Code lists and the 1303
            ' overtime rule; code-list, caption, headcount and bank-charge handling match.
            For key As Integer = 1 To IncomeList.Count ' แผนกที่ Col

                SumAmount = 0
                TmpRemark = ""
                captionTh = ""
                PersonCount = 0

                TmpIncomeAuto = incomenot.Item(key)
                captionElsCom = captionListE.Item(key) & "" & " - " & captionListT.Item(key) & ""
                If TmpIncomeAuto <> "" Or captionListE.Item(key) = "1571" Or captionListE.Item(key) = "3650" Then
                    If (TmpIncomeAuto = "" And captionListE.Item(key) = "1571") Then
                        TmpIncomeAuto = "'A1'"
                        TmpRemark = "1571"
                        captionTh = "Bank charge"

                    ElseIf (TmpIncomeAuto = "" And captionListE.Item(key) = "3650") Then
                        TmpIncomeAuto = "'A1'"
                        TmpRemark = "3650"
                        captionTh = "Sal M-TH & bank charge"
                    End If
                    '-------------- Food------
                    If captionListE.Item(key) = "1225-food" Then
                        ' As in the rbmac branch, pass 2 excludes exactly the union of the pass 0
                        ' list (13 codes) and the pass 1 list (14 codes), keeping the three passes
                        ' disjoint.
                        For blTotalRowsrep = 0 To 2
                            If blTotalRowsrep = 0 Then
                                gf = " and  PNM_Cmb2.Cmb2Code in  ('0022','0014','0016','0032','0041','0035','0040','0037','0038','0039','0042','0043','0095')"

                            ElseIf blTotalRowsrep = 1 Then
                                gf = " and  PNM_Cmb2.Cmb2Code in ('0009','0010','0023','0024','0025','0026','0027','0028','0029','0030','0031','0033','0034','0044')"

                            ElseIf blTotalRowsrep = 2 Then
                                gf = " and  PNM_Cmb2.Cmb2Code not in ('0022','0014','0016','0032','0041','0035','0040','0037','0038','0039','0042','0043','0095','0009','0010','0023','0024','0025','0026','0027','0028','0029','0030','0031','0033','0034','0044')"

                            End If
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ")  and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            ' Apart from gf, the Cmb1Code value '0004' is the only condition that
                            ' differs from the rbmac food query.
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0004' " & gf
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception
                            End Try
                            da.GetDataset(ds, sqlStr, "Export")

                            If ds.Tables("Export").Rows.Count = 0 Then

                            Else

                                For Each drow As DataRow In ds.Tables("Export").Rows
                                    rowExcel = rowExcel + 1

                                    a1.Cells(1 + rowExcel, 1).value = ("")
                                    a1.Cells(1 + rowExcel, 2).value = ("")
                                    If blTotalRowsrep = 0 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1225")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)-Production and QC")
                                    ElseIf blTotalRowsrep = 1 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1511")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)")
                                    ElseIf blTotalRowsrep = 2 Then
                                        a1.Cells(1 + rowExcel, 3).value = ("1225")
                                        a1.Cells(1 + rowExcel, 4).value = ("Cost of Staff (Food for Staff)")
                                    End If

                                    If drow("incometype") = "A" Then
                                        a1.Cells(1 + rowExcel, 5).value = (drow("amount"))
                                        SumAmount1 += drow("amount")
                                    ElseIf drow("incometype") = "E" Then
                                        a1.Cells(1 + rowExcel, 6).value = (drow("amount"))
                                        SumAmount2 += drow("amount")
                                    End If
                                    SumAmountDE = 0

                                    '------------------------------ Department ------------
                                    sqlStr = "  select  sum(amount) as amountDE,count(PNT_Person.PersonID) as Personcount, PRM_CostCenterCode.CostCenterCode  "
                                    sqlStr = sqlStr & " FROM PRT_DataPay "
                                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                                    sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                                    sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                                    sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                                    sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                                    sqlStr = sqlStr + " and PNM_Cmb5.Cmb5Code ='" & (drow("Cmb5Code") & "").Replace("'", "''") & "' " & gf
                                    sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                                    sqlStr = sqlStr & " group by  PRM_CostCenterCode.CostCenterCode   "
                                    sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode  "
                                    Try
                                        ds.Tables("ExportBycost").Clear()
                                    Catch ex As Exception

                                    End Try

                                    da.GetDataset(ds, sqlStr, "ExportBycost")

                                    For Each drowsDepart As DataRow In ds.Tables("ExportBycost").Rows
                                        For i = 8 To j
                                            If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                a1.Cells(1 + rowExcel, i).value = (drowsDepart("amountDE"))
                                                Exit For
                                            End If
                                        Next

                                    Next
                                Next


                            End If
                        Next

                        ' สุดท้าย
                    Else
                        '------Total Rows in Incom all other
                        sqlStr = "  select  count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                        sqlStr = sqlStr & " FROM PRT_DataPay "
                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                        sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                        sqlStr = sqlStr & " and incometype in('Z')  and PR_ConfigIncome.incomeauto in ('A0')  "

                        sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0004'"
                        sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                        sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                        Try
                            ds.Tables("Personcount").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sqlStr, "Personcount")


                        If InStr(Wh, "PNM_EmpType.EmpTypeCode  = '0001'") <> 0 And InStr(TmpIncomeAuto, "'A2'") <> 0 And InStr(TmpIncomeAuto, "'A11'") <> 0 Then
                            'Responblel แล Incharg จะคำนวณตามจำนวนคน
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , max(PRM_DetailPaymentSeltalix.MatGroup) as MatGroup, max(PRM_DetailPaymentSeltalix.CodeFunds) as CodeFunds, max(PRM_DetailPaymentSeltalix.Remark) as Remark, max(PRM_DetailPaymentSeltalix.Account_1) as Account_1, max(PRM_DetailPaymentSeltalix.Account_2) as Account_2, Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0004'"
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code ,Pr_ConfigIncome.incometype "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(ds, sqlStr, "Export")
                        Else
                            'notResponblel แล Incharg 
                            sqlStr = "  select  sum(amount) as amount, count(PNT_Person.PersonID) as Personcount, PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status , Pr_ConfigIncome.incometype  "
                            sqlStr = sqlStr & " FROM PRT_DataPay "
                            sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                            sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                            sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                            sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID & " and PNM_Cmb1.Cmb1Code='0004'"
                            sqlStr = sqlStr & " group by  PNM_EmpType.EmpTypeCode , PNM_Cmb5.Cmb5Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.Account_1,PRM_DetailPaymentSeltalix.Account_2,  PRM_DetailPaymentSeltalix.Status ,Pr_ConfigIncome.incometype "
                            sqlStr = sqlStr & " order by PNM_Cmb5.Cmb5Code "
                            Try
                                ds.Tables("Export").Clear()
                            Catch ex As Exception

                            End Try

                            da.GetDataset(ds, sqlStr, "Export")
                        End If

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else
                            For Each drow As DataRow In ds.Tables("Export").Rows
                                If IsDBNull(drow("Cmb5Code")) Then drow("Cmb5Code") = ""
                                rowExcel = rowExcel + 1
                                If TmpIncomeAuto = "'A21'" Then

                                Else
                                    a1.Cells(1 + rowExcel, 1).value = ("")
                                    a1.Cells(1 + rowExcel, 2).value = ("")
                                End If

                                If TmpRemark = "1571" Then
                                    a1.Cells(1 + rowExcel, 3).value = (TmpRemark)
                                    a1.Cells(1 + rowExcel, 4).value = (captionTh)

                                    DataArrays = TmpIncomeAuto.ToString.Split(CChar(","))
                                    If DataArrays(0) = "'A1'" Then
                                        drowsPerson = ds.Tables("Personcount").Select(" Cmb5Code= '" & (drow("Cmb5Code") & "").Replace("'", "''") & "' ")
                                        If drowsPerson.Length <> 0 Then
                                            a1.Cells(1 + rowExcel, 5).value = (drowsPerson(0).Item("Personcount") * Val(txtPayer.Text))
                                            SumAmount1 += (drowsPerson(0).Item("Personcount") * Val(txtPayer.Text))
                                            a1.Cells(1 + rowExcel, 7).value = (drowsPerson(0).Item("Personcount"))
                                        End If
                                    End If

                                ElseIf TmpRemark = "3650" Then
                                    If PersonCount = 0 Then
                                        a1.Cells(1 + rowExcel, 3).value = (TmpRemark)
                                        a1.Cells(1 + rowExcel, 4).value = (captionTh)
                                        a1.Cells(1 + rowExcel, 5).value = (Val(txtDateApprove.Text))
                                        SumAmount1 = SumAmount1 + (Val(txtDateApprove.Text))
                                        a1.Cells(1 + rowExcel, 7).value = ("")
                                        PersonCount = PersonCount + 1
                                    Else
                                        rowExcel = rowExcel - 1
                                    End If
                                Else
                                    If TmpIncomeAuto = "'A21'" Then
                                        SumAmountdiff = SumAmountdiff + drow("amount")
                                    Else
                                        If InStr(Wh, "PNM_EmpType.EmpTypeCode  = '0001'") = 0 Then
                                            If drow("Cmb5Code") = "0001" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("MatGroup"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0003" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("CodeFunds"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0002" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("Account_1"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                            ElseIf drow("Cmb5Code") = "0004" Or drow("Cmb5Code") = "0005" Then
                                                a1.Cells(1 + rowExcel, 3).value = (drow("Account_2"))
                                                a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))
                                            End If
                                        Else
                                            '-----Charge-----
                                            If captionListE.Item(key) = "1303" And drow("Cmb5Code") = "0003" Then
                                                a1.Cells(1 + rowExcel, 3).value = ("1608")
                                                a1.Cells(1 + rowExcel, 4).value = ("OVERTIME INDIRECT LABOR")

                                            Else
                                                If captionListE.Item(key) = "1303" Then
                                                    a1.Cells(1 + rowExcel, 3).value = ("1303")
                                                    a1.Cells(1 + rowExcel, 4).value = ("OVERTIME DIRECT LABOR")

                                                Else

                                                    If drow("Cmb5Code") = "0001" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("MatGroup"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0003" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("CodeFunds"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0002" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("Account_1"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    ElseIf drow("Cmb5Code") = "0004" Or drow("Cmb5Code") = "0005" Then
                                                        a1.Cells(1 + rowExcel, 3).value = (drow("Account_2"))
                                                        a1.Cells(1 + rowExcel, 4).value = (drow("Remark"))

                                                    End If

                                                End If
                                            End If
                                        End If

                                        If drow("incometype") = "A" Then
                                            a1.Cells(1 + rowExcel, 5).value = (drow("amount"))
                                            SumAmount1 += drow("amount")
                                            'Earning
                                        ElseIf drow("incometype") = "E" Then
                                            a1.Cells(1 + rowExcel, 6).value = (drow("amount"))
                                            SumAmount2 += drow("amount")
                                            If TmpIncomeAuto = "'E7'" Then
                                                sumele1trans += drow("amount")
                                            ElseIf TmpIncomeAuto = "'E8'" Then
                                                sumele2trans += drow("amount")
                                            End If
                                        Else

                                        End If

                                        '------Count Personcount---
                                        DataArrays = TmpIncomeAuto.ToString.Split(CChar(","))
                                        If DataArrays(0) = "'A1'" Then
                                            drowsPerson = ds.Tables("Personcount").Select(" Cmb5Code= '" & (drow("Cmb5Code") & "").Replace("'", "''") & "' ")
                                            If drowsPerson.Length <> 0 Then
                                                a1.Cells(1 + rowExcel, 7).value = (drowsPerson(0).Item("Personcount"))
                                            End If
                                        End If
                                    End If
                                End If
                                If TmpRemark = "3650" Then

                                Else

                                    If TmpIncomeAuto = "'A21'" Then

                                    Else
                                        SumAmountDE = 0
                                        '------------------------------ Department -222-----------

                                        '------------------------------ Department -------------
                                        sqlStr = "  select  sum(amount) as amountDE,count(PNT_Person.PersonID) as Personcount, PRM_CostCenterCode.CostCenterCode  "
                                        sqlStr = sqlStr & " FROM PRT_DataPay "
                                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                                        sqlStr = sqlStr & " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                                        sqlStr = sqlStr & " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                                        sqlStr = sqlStr & " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                                        sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID
                                        sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & TmpIncomeAuto & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                                        sqlStr = sqlStr + " and PNM_Cmb5.Cmb5Code ='" & (drow("Cmb5Code") & "").Replace("'", "''") & "'"
                                        sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                                        sqlStr = sqlStr & " group by  PRM_CostCenterCode.CostCenterCode   "
                                        sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode  "
                                        Try
                                            ds.Tables("ExportBycost").Clear()
                                        Catch ex As Exception

                                        End Try
                                        da.GetDataset(ds, sqlStr, "ExportBycost")
                                        For Each drowsDepart As DataRow In ds.Tables("ExportBycost").Rows
                                            If TmpRemark = "1571" Then
                                                For i = 8 To j
                                                    If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                        a1.Cells(1 + rowExcel, i).value = (drowsDepart("Personcount") * Val(txtPayer.Text))
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                For i = 8 To j
                                                    If a1.Cells(1, i).value = Trim(drowsDepart("CostCenterCode") & "") Then
                                                        a1.Cells(1 + rowExcel, i).value = (drowsDepart("amountDE"))
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        ' Once every item is done, the bank line balances the journal: SumTotalele is debits minus
        ' credits. For example, 500,000 − 120,000 gives a 380,000 credit to 3715, and SumAmount2
        ' then becomes 500,000, equal to SumAmount1. If credits exceed debits, the bank credit
        ' comes out negative.
        SumTotalele = (SumAmount1 - SumAmount2)
        SumAmount2 = (SumAmount2 + SumTotalele)

        '----bank charge----
        a1.Cells(2 + rowExcel, 1).value = ("")
        a1.Cells(2 + rowExcel, 2).value = ("")
        a1.Cells(2 + rowExcel, 3).value = ("3715")
        a1.Cells(2 + rowExcel, 4).value = ("bbl-checking a/c")
        a1.Cells(2 + rowExcel, 5).value = ("")
        a1.Cells(2 + rowExcel, 6).value = (SumTotalele)
        a1.Cells(2 + rowExcel, 7).value = ("")

        a1.Cells(3 + rowExcel, 1).value = ("")
        a1.Cells(3 + rowExcel, 2).value = ("Record salaries ")
        a1.Cells(3 + rowExcel, 3).value = ("")
        a1.Cells(3 + rowExcel, 4).value = ("")
        ' Columns E and F both show the journal total here, since the adjusted SumAmount2 equals
        ' SumAmount1.
        a1.Cells(3 + rowExcel, 5).value = (SumAmount1)
        a1.Cells(3 + rowExcel, 6).value = (SumAmount2)
        a1.Cells(3 + rowExcel, 7).value = ("")
        '----------------
        a1.Cells(5 + rowExcel, 1).value = ("")
        a1.Cells(5 + rowExcel, 2).value = ("")
        a1.Cells(5 + rowExcel, 3).value = ("")
        a1.Cells(5 + rowExcel, 4).value = ("ELEC")
        ' The ELEC row repeats the TmpNetRate text obtained through chkMM, the same text used in
        ' the E and F headers.
        a1.Cells(5 + rowExcel, 5).value = (TmpNetRate)
        a1.Cells(5 + rowExcel, 6).value = ("")
        a1.Cells(5 + rowExcel, 7).value = ("")

        a1.Cells(7 + rowExcel, 1).value = ("")
        a1.Cells(7 + rowExcel, 2).value = ("Dr")
        a1.Cells(7 + rowExcel, 3).value = ("1612")
        a1.Cells(7 + rowExcel, 4).value = ("ssc (Company pay)")
        ' The second block debits the 'A21' total to 1612, the exact-'E7' total to 4671 and the
        ' exact-'E8' total to 4672. Their sum is then credited to 3715.
        a1.Cells(7 + rowExcel, 5).value = (SumAmountdiff)
        a1.Cells(7 + rowExcel, 6).value = ("")
        a1.Cells(7 + rowExcel, 7).value = ("")

        a1.Cells(8 + rowExcel, 1).value = ("")
        a1.Cells(8 + rowExcel, 2).value = ("")
        a1.Cells(8 + rowExcel, 3).value = ("4671")
        a1.Cells(8 + rowExcel, 4).value = ("ssc (Employee pay)")
        a1.Cells(8 + rowExcel, 5).value = (sumele1trans)
        a1.Cells(8 + rowExcel, 6).value = ("")
        a1.Cells(8 + rowExcel, 7).value = ("")

        a1.Cells(10 + rowExcel, 1).value = ("")
        a1.Cells(10 + rowExcel, 2).value = ("")
        a1.Cells(10 + rowExcel, 3).value = ("4672")
        a1.Cells(10 + rowExcel, 4).value = ("Saving for individual")
        a1.Cells(10 + rowExcel, 5).value = (sumele2trans)
        a1.Cells(10 + rowExcel, 6).value = ("")
        a1.Cells(10 + rowExcel, 7).value = ("")

        a1.Cells(11 + rowExcel, 1).value = ("")
        a1.Cells(11 + rowExcel, 2).value = ("Cr")
        a1.Cells(11 + rowExcel, 3).value = ("3715")
        a1.Cells(11 + rowExcel, 4).value = ("bbl-checking a/c")
        a1.Cells(11 + rowExcel, 5).value = ("")
        ' The credit is the sum of the three debits above, for example 3,000 + 2,500 + 1,000 =
        ' 6,500, so this block balances by construction. The next row repeats that sum in both
        ' columns.
        a1.Cells(11 + rowExcel, 6).value = (SumAmountdiff + sumele1trans + sumele2trans)
        a1.Cells(11 + rowExcel, 7).value = ("")

        a1.Cells(12 + rowExcel, 1).value = ("")
        a1.Cells(12 + rowExcel, 2).value = ("Record pay social security")
        a1.Cells(12 + rowExcel, 3).value = ("")
        a1.Cells(12 + rowExcel, 4).value = ("")
        a1.Cells(12 + rowExcel, 5).value = (SumAmountdiff + sumele1trans + sumele2trans)
        a1.Cells(12 + rowExcel, 6).value = (SumAmountdiff + sumele1trans + sumele2trans)
        a1.Cells(12 + rowExcel, 7).value = ("")

        ' DoEvents lets the form repaint before the bar is touched. The bar moves only once, after
        ' all queries: PgBar(1) goes from 0 to 1, so with 25 cost-centre rows BarValue is Int(1 /
        ' 25 × 100) = 4, and the bar is hidden straight after.
        Application.DoEvents()
        PgBar(1) += 1
        If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
            Me.XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
            Me.XtraProgressBar1.TextBegin = ""
            Me.XtraProgressBar1.BarPerformStep(False)
        End If

        Me.XtraProgressBar1.Visible = False
        ' Columns on the Application object refers to the active sheet, here sheet1 of the new
        ' workbook, so AutoFit sizes every column to the written text. Making Excel visible hands
        ' the workbook to the user; this method does not save it.
        xlApp.Columns.AutoFit()
        xlApp.Visible = True
    End Sub

End Class
