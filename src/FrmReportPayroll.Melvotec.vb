' Builds an Excel journal-upload sheet of summed payroll amounts for the selected pay period and
' leaves it open in Excel. melvotec writes 42 header titles in row 1, then derives three values
' from calenPayDate: the date text, a period number and a month label. It loads lookup tables into
' the shared DataSet ds, walks the employee-type rows and, for each of the five known types, runs
' one grouped query per IncomeList entry into the reused Export table. Each result row becomes one
' sheet row. Every query shares the same filter state: the month and period controls, the _Wh
' result, WhereUser, WhereCompany, CompanyID and GroupOrderby(1).
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the calling thread and returns nothing; its only result is the visible Excel
    ''' workbook. Its steps must run in this order: headers, filter text, date values, lookup
    ''' tables, and then the type and income loops.
    ''' </summary>
    Public Sub melvotec()
        Dim ita As Integer
        ' Creating the Application starts a new Excel instance through COM interop. It stays
        ' invisible until the final lines make it visible, so the user sees nothing while rows are
        ' written.
        Dim objApp As New Excel.Application
        Dim tmpAccount As String
        Dim TmpAccountHead As String

        Dim TmpCharSplit As String

        Dim TitleEng As Object

        Dim tmp As Object

        ' strMYE first holds the two-digit calendar month and is later overwritten by the period
        ' number. strDate must therefore be built from it before the Select Case that remaps it.
        Dim strDay As String
        Dim strMYE As String
        Dim strDate As String

        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet

        Dim rng As Excel.Range
        ' Holds the AccountCode rows that match one Cmb1/Cmb2 pair. Only the first element is ever
        ' read.
        Dim SrowSelect As DataRow()

        ' Each Mydata is created on adoConn and used only to fill one lookup table into ds. The
        ' per-income Export queries go through da instead.
        Dim AccCodede As Mydata
        Dim EmpTypede As Mydata
        Dim Costde As Mydata

        Dim strYear As String

        ' Three-letter month name of the pay date. The Text column uses it for every data row of
        ' the run.
        Dim addd As String
        Dim mCount As Integer
        Dim strCode As String
        ' Number of data rows written so far across all types and income entries. Data row n lands
        ' on sheet row 1 + n, directly under the header row.
        Dim PCount As Integer

        Dim strCode1 As String
        Dim tmpNumber As Integer

        Dim TmpData As String


        Dim myExcel As New System.Text.StringBuilder

        ' Workbooks.Add creates a new workbook with Excel's default sheets, and nothing is written
        ' to any other workbook.
        objWorkBook = objApp.Workbooks.Add
        ' Worksheets picks the sheet by name, and Excel matches sheet names without regard to
        ' letter case.
        objWorkSheet = objWorkBook.Worksheets("sheet1")


        Row = 1 : Col = 1
        ' rng is anchored at A1. Range.Cells indexes relative to the range's top-left cell and may
        ' reach past the A1:E5 bounds, so Cells(r, c) addresses sheet row r and column c anywhere,
        ' e.g. Cells(1, 42) is cell AP1.
        rng = objWorkSheet.Range("A1", "E5")

        ' Row 1 holds 42 titles in a fixed order. Every row writer below uses the same column
        ' numbers, so adding or moving a column means changing the header and all five row writers
        ' together.
        rng.Cells(1, 1).value = "*Document Id"
        rng.Cells(1, 2).value = "Com Code"
        rng.Cells(1, 3).value = "Doc. Type"
        rng.Cells(1, 4).value = "Doc Date"
        rng.Cells(1, 5).value = "Posting Date"
        rng.Cells(1, 6).value = "Period"

        rng.Cells(1, 7).value = "Branch"
        rng.Cells(1, 8).value = "Reference"
        rng.Cells(1, 9).value = "Doc Header Text"
        rng.Cells(1, 10).value = "Currency"
        rng.Cells(1, 11).value = "Exchange rate"
        rng.Cells(1, 12).value = "Reverse Date"
        rng.Cells(1, 13).value = "Reverse Reason"

        rng.Cells(1, 14).value = "Posting Key"
        rng.Cells(1, 15).value = "GL Account"
        rng.Cells(1, 16).value = "Vendor Code"
        rng.Cells(1, 17).value = "Customer Code"
        rng.Cells(1, 18).value = "Amount in DC"
        rng.Cells(1, 19).value = "Amount in LC"
        rng.Cells(1, 20).value = "Base line date"
        rng.Cells(1, 21).value = "Payment Term"

        rng.Cells(1, 22).value = "Pmt Method"
        rng.Cells(1, 23).value = "Business Place"
        rng.Cells(1, 24).value = "Vendor/Customer Branch code"
        rng.Cells(1, 25).value = "Tax Code"
        rng.Cells(1, 26).value = "Tax Base Amount"
        rng.Cells(1, 27).value = "Tax Amount"

        rng.Cells(1, 28).value = "Assignment"
        rng.Cells(1, 29).value = "Ref 1"
        rng.Cells(1, 30).value = "Ref 2"
        rng.Cells(1, 31).value = "Ref 3"
        rng.Cells(1, 32).value = "Text"
        rng.Cells(1, 33).value = "Cost Center"
        rng.Cells(1, 34).value = "Profit Center"
        rng.Cells(1, 35).value = "IO Number"
        rng.Cells(1, 36).value = "Product Group"

        rng.Cells(1, 37).value = "WHT code(1)"
        rng.Cells(1, 38).value = "WHT base amount DC (1)"
        rng.Cells(1, 39).value = "WHT amount DC(1)"
        rng.Cells(1, 40).value = "WHT code(2)"
        rng.Cells(1, 41).value = "WHT base amount DC(2)"
        rng.Cells(1, 42).value = "WHT amount DC(2)"


        ' TmpYMP is a fragment that starts with " and" and is appended to each Export query's
        ' WHERE clause. A filled second month selects a range: year 2024 with months 1 and 3
        ' compares PayYear + PayMonth against '202401' through '202403'. The padding keeps both
        ' bounds six characters long, so a text comparison follows month order within one year.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "

        ElseIf chkmonth.Checked = True Then
            ' With the month box ticked and no second month, only month and year are matched, so
            ' every pay period of that month is included. Otherwise, as on the next line, the
            ' ccmPeriod text is matched as well: its quotes are doubled and it is padded to two
            ' characters, so "1" becomes '01'.
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else : TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If


        ' _Wh() is called once per run. Its text is appended unchanged to every Export query,
        ' right after TmpYMP.
        Wh = _Wh()

        ' The counters are reset on each call. They then accumulate across every type and income
        ' entry, so rows from different queries follow one another without gaps.
        PCount = 0
        mCount = 0
        tmpNumber = 0


        ' Years above 2500 are reduced by 543, e.g. 2567 becomes 2024; other years are used as
        ' they are. PadLeft(2) leaves a four-digit year unchanged, so TmpData ends up equal to
        ' strYear in both branches.
        If calenPayDate.Value.Year > 2500 Then
            strYear = calenPayDate.Value.Year - 543
            TmpData = Trim(strYear).PadLeft(2, "0")
        Else
            strYear = calenPayDate.Value.Year
            TmpData = Trim(strYear).PadLeft(2, "0")
        End If


        ' Day and month are padded to two digits for the dd.mm.yyyy text used as Doc Date and
        ' Posting Date. For example, 5 January 2024 gives "05.01.2024".
        strDay = Trim(calenPayDate.Value.Day).PadLeft(2, "0")
        strMYE = Trim(calenPayDate.Value.Month).PadLeft(2, "0")
        strDate = strDay + "." + strMYE + "." + strYear


        ' Maps the calendar month to the Period value and the month label. Periods count from
        ' April: April gives "01", May "2" and so on to December "9", then January "10" to March
        ' "12". Only April and January to March come out as two characters, e.g. an August pay
        ' date writes Period 5 with label Aug.
        Select Case strMYE
            Case "01" : strMYE = "10" : addd = "Jan"
            Case "02" : strMYE = "11" : addd = "Feb"
            Case "03" : strMYE = "12" : addd = "Mar"

            Case "04" : strMYE = "01" : addd = "Apr"
            Case "05" : strMYE = "2" : addd = "May"
            Case "06" : strMYE = "3" : addd = "Jun"

            Case "07" : strMYE = "4" : addd = "Jul"
            Case "08" : strMYE = "5" : addd = "Aug"
            Case "09" : strMYE = "6" : addd = "Sep"

            Case "10" : strMYE = "7" : addd = "Oct"
            Case "11" : strMYE = "8" : addd = "Nov"
            Case "12" : strMYE = "9" : addd = "Dec"
        End Select


        ' AccountCode maps a Cmb1/Cmb2 pair, stored as "code-name" text in CmbColCode and CmbCode,
        ' to the CostAccCode written as Cost Center. Rows without a CostAccCode are excluded, so
        ' any match carries a value.
        sqlStr = "select * from PRM_CostAccountCode where CostAccCode  is not null  and ID_Company = " & CompanyID

        ' ds.Tables(name) returns Nothing when the table has not been created yet. On a first run,
        ' Clear throws and the empty Catch lets the fill create the table; on later runs, it
        ' empties the rows left from the previous call before reloading.
        Try

            ds.Tables("AccountCode").Clear()
        Catch ex As Exception
        End Try

        ' GetDataset fills the named table of ds from sqlStr over adoConn. The same
        ' clear-then-fill pattern repeats for the other two lookup tables.
        AccCodede = New Mydata(adoConn)
        Call AccCodede.GetDataset(ds, sqlStr, "AccountCode")

        ' Only these five type names are loaded, and each has its own Case in the branch below, so
        ' the list and the Case labels must change together. The query has no company filter, so
        ' every row with one of these names is processed, and a name stored twice produces its
        ' rows twice.
        sqlStr = "select * from PNM_EmpType where  EmpTypeNameE ='Admin Cost' or  EmpTypeNameE ='Fix Cost' or EmpTypeNameE ='Variable-Di' or  EmpTypeNameE ='Variable-In' or EmpTypeNameE ='Prepare' "
        Try
            ds.Tables("PNM_EmpType").Clear()

        Catch ex As Exception
        End Try

        ' EmpTypede fills PNM_EmpType, the table that drives the outer loop. If it comes back
        ' empty, the sheet keeps only its header row.
        EmpTypede = New Mydata(adoConn)

        Call EmpTypede.GetDataset(ds, sqlStr, "PNM_EmpType")

        ' Loads this company's PRM_DetailPaymentSeltalix rows into ds. The Export queries below
        ' join the same table inside SQL rather than reading these loaded rows.
        sqlStr = "select * from PRM_DetailPaymentSeltalix  where ID_Company = " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPaymentSeltalix").Clear()

        Catch ex As Exception
        End Try

        Costde = New Mydata(adoConn)

        ' The fill replaces the rows cleared just above. As with the other lookups, a failure in
        ' GetDataset leaves melvotec with whatever rows were already written.
        Call Costde.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalix")

        Dim dv0 As New DataView(ds.Tables("PRM_DetailPaymentSeltalix"))

        ' Outer loop: one pass per employee-type row, in the order the query returned them. That
        ' order decides the order of the type blocks in the sheet.
        For Each row0 As DataRow In ds.Tables("PNM_EmpType").Rows

            ' PgBar(0) is set to the number of type rows and PgBar(1) to zero. The bar is shown at
            ' value 0, and this reset repeats at the start of every type row.
            PgBar(0) = ds.Tables("PNM_EmpType").Rows.Count

            PgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0


            ' Option Compare Text makes this Select Case ignore letter case, so a stored name that
            ' differs only in case still picks its branch. The five branches differ only in which
            ' PRM_DetailPaymentSeltalix column is selected, grouped on, used as GL Account, and
            ' tested for the cost-centre rule: MatGroup, Remark, CodeFunds, NameFunds or
            ' CC_SeparationCode.
            Select Case row0("EmpTypeNameE")
                ' Admin Cost reads MatGroup. Its rows come first in the sheet only if its type row
                ' is returned first.
                Case "Admin Cost"
                    ' Inner loop: one query per IncomeList entry, numbered from 1. With an empty
                    ' IncomeList no query runs and the type adds no rows. incomenot(ita) supplies
                    ' the text placed verbatim inside IN (...), so it must be a list that SQL
                    ' accepts there.
                    For ita = 1 To IncomeList.Count
                        tmp = incomenot(ita)


                        ' Sums PRT_Payment.Amount per Cmb1, Cmb2, income type, MatGroup, Account_1
                        ' and Status, so each Export row is one total. For example, payments of
                        ' 1000 and 500 that agree on all six columns come back as one row of 1500.
                        sqlStr = "  SELECT  PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status  "
                        sqlStr += " FROM PRT_DataPay "
                        ' These six tables are inner-joined: PRT_DataPay, PNT_Person, PRT_Payment,
                        ' PRM_PayType, PR_ConfigIncome and COM_Company. A payment is summed only
                        ' when every one of them has a matching row.
                        sqlStr += " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr += " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr += " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr += " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr += " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr += " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        ' PNM_Cmb1 and PNM_Cmb2 are outer joins. A person without them still
                        ' counts, but with null codes and names, which then find no AccountCode
                        ' entry.
                        sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr += " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                        ' The WHERE clause filters on PNM_EmpType.EmpTypeNameE and on
                        ' PRM_DetailPaymentSeltalix.ID_Company. This drops every row those LEFT
                        ' OUTER JOINs would have left unmatched, so persons without an employee
                        ' type and incomes without a detail row for this company never appear.
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)


                        ' Keeps income types A, E and Z, leaves out zero amounts and counts only
                        ' incomes of this IncomeList entry. These conditions come after
                        ' GroupOrderby(1), so its text must leave the WHERE clause open for
                        ' further and-conditions.
                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & tmp & ") "
                        ' Restricts the sums to persons of the current type row, using the name
                        ' exactly as it is stored in PNM_EmpType.
                        sqlStr += " and PNM_EmpType.EmpTypeNameE ='" & row0("EmpTypeNameE") & "'"
                        ' The group by lists exactly the non-aggregated select columns. Any column
                        ' added to the select must also be added here, or the query fails.
                        sqlStr += " group by PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status "
                        ' Orders rows by CMB1Code only within this one query. Rows are not sorted
                        ' across income entries or types.
                        sqlStr += " order by PNM_Cmb1.CMB1Code "

                        Try
                            ' Export is shared by every query in every branch. Clearing it first
                            ' keeps the previous query's rows out of this result, and the Catch
                            ' covers the very first query, before Export exists.
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try


                        ' Export is filled through da, unlike the lookup tables, which each use
                        ' their own Mydata on adoConn.
                        da.GetDataset(ds, sqlStr, "Export")

                        TitleEng = captionListT(ita) & ""

                        ' An empty result writes nothing and leaves PCount as it is, so the next
                        ' query continues on the next free row.
                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else


                            For Each row3 As Object In ds.Tables("Export").Rows


                                TmpCharSplit = ""
                                tmpAccount = ""
                                ' Takes the first character of the trimmed MatGroup text. A null
                                ' column joined with "" gives an empty string, and PadRight(1)
                                ' turns that into one space so Substring(0, 1) cannot fail. Val of
                                ' a space or a letter is 0.
                                TmpAccountHead = Trim(row3("MatGroup") & "").ToString.PadRight(1).Substring(0, 1)

                                ' Accounts whose first character is a digit from 5 to 9 get the
                                ' cost-centre lookup and Product Group 900. Anything else leaves
                                ' both blank. For example, "610000" reads 6 and qualifies, while
                                ' "210000" reads 2 and does not.
                                If Val(TmpAccountHead) >= 5 Then

                                    ' Builds the lookup key as "code-name" for both levels, e.g.
                                    ' CMB1Code "10" with Cmb1NameE "Plant" gives "10-Plant". The
                                    ' key must match the stored text, though DataTable.Select
                                    ' ignores case by default.
                                    strCode = row3("CMB1Code") & "-" & row3("Cmb1NameE")
                                    strCode1 = row3("CMB2Code") & "-" & row3("Cmb2NameE")

                                    ' Quotes inside the names are doubled so the filter expression
                                    ' stays valid, e.g. a name such as Line 'A' is searched as
                                    ' Line ''A''.
                                    SrowSelect = ds.Tables("AccountCode").Select(" CmbColCode= '" & strCode.Replace("'", "''") & "' and CmbCode = '" & strCode1.Replace("'", "''") & "' ")

                                    If SrowSelect.Length <> 0 Then
                                        ' When several AccountCode rows share the pair, the first
                                        ' in table order wins.
                                        tmpAccount = SrowSelect(0)("CostAccCode")
                                    Else
                                        tmpAccount = ""
                                    End If

                                    TmpCharSplit = "900"
                                Else
                                    tmpAccount = ""
                                    TmpCharSplit = ""
                                End If

                                tmpNumber = tmpNumber + 1
                                ' PCount is raised before any cell is written, so it always names
                                ' the sheet row of the row being built, minus the header.
                                PCount = PCount + 1
                                ' A leading apostrophe makes Excel store the value as text, which
                                ' keeps leading zeros in values such as "0000" and "01". Every
                                ' data row gets Document Id 1, company code J614 and type SA.
                                rng.Cells(1 + PCount, 1).value = "'1"
                                rng.Cells(1 + PCount, 2).value = "'J614"
                                rng.Cells(1 + PCount, 3).value = "'SA"
                                ' Doc Date and Posting Date both take the pay date text, and
                                ' Period takes the mapped month number. These are identical for
                                ' every row of the run.
                                rng.Cells(1 + PCount, 4).value = "'" & strDate
                                rng.Cells(1 + PCount, 5).value = "'" & strDate
                                rng.Cells(1 + PCount, 6).value = "'" & strMYE
                                rng.Cells(1 + PCount, 7).value = "'" & "0000"

                                ' Reference and Doc Header Text both carry Account_1 without an
                                ' apostrophe, so Excel applies its own type detection to these two
                                ' cells.
                                rng.Cells(1 + PCount, 8).value = row3("Account_1")
                                rng.Cells(1 + PCount, 9).value = row3("Account_1")
                                rng.Cells(1 + PCount, 10).value = "'" & "THB"
                                rng.Cells(1 + PCount, 11).value = ""

                                rng.Cells(1 + PCount, 12).value = ""
                                rng.Cells(1 + PCount, 13).value = ""

                                ' Posting key: income type A posts with 40, and type E with 50
                                ' except the SSF account, which takes 40. Type Z, and any other
                                ' type, leaves the key blank. The type is read from the current row
                                ' of the current Export result.
                                Select Case row3("incometype") & ""
                                    Case "A"
                                        rng.Cells(1 + PCount, 14).value = "'" & "40"
                                    Case "E"
                                        rng.Cells(1 + PCount, 14).value = "'" & "50"
                                        ' This comparison follows Option Compare Text, so "ssf"
                                        ' also matches and switches the key to 40.
                                        If row3("Account_1") = "SSF" Then
                                            rng.Cells(1 + PCount, 14).value = "'" & "40"
                                        End If
                                    Case Else
                                        rng.Cells(1 + PCount, 14).value = ""
                                End Select

                                ' GL Account takes the MatGroup value itself, the same column
                                ' whose first character decided the cost-centre rule above.
                                rng.Cells(1 + PCount, 15).value = row3("MatGroup")
                                ' Customer Code, column 17, is never written for data rows, so it
                                ' stays empty like the other blank columns.
                                rng.Cells(1 + PCount, 16).value = ""

                                ' Amount in DC is written as text with two decimals. Val reads the
                                ' sum, so 1500.5 becomes "1500.50" and a null sum becomes "0.00".
                                ' Negative sums keep their sign, e.g. "-20.00".
                                rng.Cells(1 + PCount, 18).value = "'" & Format((Val(row3("amount") & "")), "#0.00")
                                rng.Cells(1 + PCount, 19).value = ""

                                rng.Cells(1 + PCount, 20).value = ""
                                rng.Cells(1 + PCount, 21).value = ""
                                rng.Cells(1 + PCount, 22).value = ""

                                ' Business Place repeats the fixed "0000" also written as Branch
                                ' in column 7.
                                rng.Cells(1 + PCount, 23).value = "'" & "0000"

                                rng.Cells(1 + PCount, 24).value = ""
                                rng.Cells(1 + PCount, 25).value = ""
                                rng.Cells(1 + PCount, 26).value = ""

                                rng.Cells(1 + PCount, 27).value = ""


                                rng.Cells(1 + PCount, 28).value = ""
                                rng.Cells(1 + PCount, 29).value = ""
                                rng.Cells(1 + PCount, 30).value = ""
                                rng.Cells(1 + PCount, 31).value = ""

                                ' The Text column joins Account_1, an underscore, the month label,
                                ' an apostrophe and the year, e.g. "SSF_Aug'2024" for an August
                                ' 2024 pay date. The apostrophe here is mid-string, so it stays
                                ' visible in the cell.
                                rng.Cells(1 + PCount, 32).value = row3("Account_1") & "_" & addd & "'" & TmpData

                                ' Cost Center is always written as text. When the rule above did
                                ' not apply or found no match, only the apostrophe is written and
                                ' the cell shows empty.
                                rng.Cells(1 + PCount, 33).value = "'" & tmpAccount

                                rng.Cells(1 + PCount, 34).value = ""
                                rng.Cells(1 + PCount, 35).value = ""

                                ' Product Group is 900 for every row that took the cost-centre
                                ' path, whether or not a cost centre was found.
                                rng.Cells(1 + PCount, 36).value = TmpCharSplit

                                rng.Cells(1 + PCount, 37).value = ""
                                rng.Cells(1 + PCount, 38).value = ""

                                rng.Cells(1 + PCount, 39).value = ""
                                rng.Cells(1 + PCount, 40).value = ""
                                rng.Cells(1 + PCount, 41).value = ""

                                rng.Cells(1 + PCount, 42).value = ""


                            Next

                        End If


                    Next
                Case "Fix Cost"

                    ' IncomeList is walked again from entry 1 for this type, so every income entry
                    ' yields one query per type row.
                    For ita = 1 To IncomeList.Count
                        tmp = incomenot(ita)


                        sqlStr = "  SELECT  PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status  "
                        sqlStr += " FROM PRT_DataPay "
                        sqlStr += " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr += " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr += " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr += " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr += " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr += " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr += " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                        ' Both ID_Company conditions use the same CompanyID, so income
                        ' configuration and detail rows come only from the current company.
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)

                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & tmp & ") "
                        sqlStr += " and PNM_EmpType.EmpTypeNameE ='" & row0("EmpTypeNameE") & "'"
                        sqlStr += " group by PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status "
                        sqlStr += " order by PNM_Cmb1.CMB1Code "

                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try

                        ' This fill replaces the Export rows cleared just above. A result from an
                        ' earlier type never mixes into this one.
                        da.GetDataset(ds, sqlStr, "Export")

                        TitleEng = captionListT(ita) & ""

                        If ds.Tables("Export").Rows.Count = 0 Then


                        Else

                            For Each row3 As Object In ds.Tables("Export").Rows

                                TmpCharSplit = ""
                                tmpAccount = ""
                                ' Remark supplies the first character for the cost-centre rule on
                                ' Fix Cost rows; for example, a Remark beginning with "7"
                                ' qualifies and one beginning with "1" does not.
                                TmpAccountHead = Trim(row3("Remark") & "").ToString.PadRight(1).Substring(0, 1)

                                If Val(TmpAccountHead) >= 5 Then

                                    strCode = row3("CMB1Code") & "-" & row3("Cmb1NameE")
                                    strCode1 = row3("CMB2Code") & "-" & row3("Cmb2NameE")

                                    ' The same AccountCode table, loaded once before the loops,
                                    ' serves every type and income entry. Changes made to the
                                    ' database during the run are not seen.
                                    SrowSelect = ds.Tables("AccountCode").Select(" CmbColCode= '" & strCode.Replace("'", "''") & "' and CmbCode = '" & strCode1.Replace("'", "''") & "' ")

                                    If SrowSelect.Length <> 0 Then
                                        tmpAccount = SrowSelect(0)("CostAccCode")
                                    Else
                                        tmpAccount = ""
                                    End If

                                    TmpCharSplit = "900"
                                Else
                                    tmpAccount = ""
                                    TmpCharSplit = ""
                                End If

                                tmpNumber = tmpNumber + 1
                                PCount = PCount + 1
                                ' Fix Cost rows continue from the current PCount, directly below
                                ' whatever the earlier type rows wrote.
                                rng.Cells(1 + PCount, 1).value = "'1"
                                rng.Cells(1 + PCount, 2).value = "'J614"
                                rng.Cells(1 + PCount, 3).value = "'SA"
                                rng.Cells(1 + PCount, 4).value = "'" & strDate
                                rng.Cells(1 + PCount, 5).value = "'" & strDate
                                rng.Cells(1 + PCount, 6).value = "'" & strMYE
                                rng.Cells(1 + PCount, 7).value = "'" & "0000"

                                rng.Cells(1 + PCount, 8).value = row3("Account_1")
                                rng.Cells(1 + PCount, 9).value = row3("Account_1")
                                rng.Cells(1 + PCount, 10).value = "'" & "THB"
                                rng.Cells(1 + PCount, 11).value = ""

                                rng.Cells(1 + PCount, 12).value = ""
                                rng.Cells(1 + PCount, 13).value = ""

                                ' Z income rows still get their amount and other columns, but with
                                ' an empty Posting Key.
                                Select Case row3("incometype") & ""
                                    Case "A"
                                        rng.Cells(1 + PCount, 14).value = "'" & "40"
                                    Case "E"
                                        rng.Cells(1 + PCount, 14).value = "'" & "50"

                                        If row3("Account_1") = "SSF" Then
                                            rng.Cells(1 + PCount, 14).value = "'" & "40"
                                        End If
                                    Case Else
                                        rng.Cells(1 + PCount, 14).value = ""
                                End Select

                                ' GL Account for Fix Cost comes from Remark.
                                rng.Cells(1 + PCount, 15).value = row3("Remark")
                                rng.Cells(1 + PCount, 16).value = ""

                                rng.Cells(1 + PCount, 18).value = "'" & Format((Val(row3("amount") & "")), "#0.00")

                                rng.Cells(1 + PCount, 19).value = ""

                                rng.Cells(1 + PCount, 20).value = ""
                                rng.Cells(1 + PCount, 21).value = ""
                                rng.Cells(1 + PCount, 22).value = ""

                                rng.Cells(1 + PCount, 23).value = "'" & "0000"

                                rng.Cells(1 + PCount, 24).value = ""
                                rng.Cells(1 + PCount, 25).value = ""
                                rng.Cells(1 + PCount, 26).value = ""

                                rng.Cells(1 + PCount, 27).value = ""


                                rng.Cells(1 + PCount, 28).value = ""
                                rng.Cells(1 + PCount, 29).value = ""
                                rng.Cells(1 + PCount, 30).value = ""
                                rng.Cells(1 + PCount, 31).value = ""

                                ' Text and Cost Center follow the same rules as every other type:
                                ' Account_1 plus month and year, and the looked-up cost centre or
                                ' an empty text cell.
                                rng.Cells(1 + PCount, 32).value = row3("Account_1") & "_" & addd & "'" & TmpData
                                rng.Cells(1 + PCount, 33).value = "'" & tmpAccount

                                rng.Cells(1 + PCount, 34).value = ""
                                rng.Cells(1 + PCount, 35).value = ""
                                rng.Cells(1 + PCount, 36).value = TmpCharSplit
                                rng.Cells(1 + PCount, 37).value = ""
                                rng.Cells(1 + PCount, 38).value = ""
                                rng.Cells(1 + PCount, 39).value = ""
                                rng.Cells(1 + PCount, 40).value = ""
                                rng.Cells(1 + PCount, 41).value = ""

                                rng.Cells(1 + PCount, 42).value = ""

                            Next
                        End If

                    Next


                Case "Variable-Di"

                    ' For Variable-Di, as for every type, the number of queries equals
                    ' IncomeList.Count, whatever the results contain.
                    For ita = 1 To IncomeList.Count
                        tmp = incomenot(ita)


                        sqlStr = "  SELECT  PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status  "
                        sqlStr += " FROM PRT_DataPay "
                        sqlStr += " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr += " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr += " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr += " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr += " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr += " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr += " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                        ' The WHERE text combines WhereUser, WhereCompany, TmpYMP and Wh in this
                        ' order. A change to one of these fragments affects all five branches
                        ' alike.
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)

                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & tmp & ") "
                        sqlStr += " and PNM_EmpType.EmpTypeNameE ='" & row0("EmpTypeNameE") & "'"
                        sqlStr += " group by PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status "
                        sqlStr += " order by PNM_Cmb1.CMB1Code "

                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try


                        da.GetDataset(ds, sqlStr, "Export")
                        TitleEng = captionListT(ita) & ""

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else


                            For Each row3 As Object In ds.Tables("Export").Rows



                                TmpCharSplit = ""
                                tmpAccount = ""
                                ' CodeFunds supplies the first character for the cost-centre rule
                                ' on Variable-Di rows. A null CodeFunds counts as 0 and leaves the
                                ' cost centre blank.
                                TmpAccountHead = Trim(row3("CodeFunds") & "").ToString.PadRight(1).Substring(0, 1)

                                If Val(TmpAccountHead) >= 5 Then

                                    strCode = row3("CMB1Code") & "-" & row3("Cmb1NameE")
                                    strCode1 = row3("CMB2Code") & "-" & row3("Cmb2NameE")

                                    ' A pair missing from AccountCode still produces a row, with
                                    ' Product Group 900 and an empty Cost Center.
                                    SrowSelect = ds.Tables("AccountCode").Select(" CmbColCode= '" & strCode.Replace("'", "''") & "' and CmbCode = '" & strCode1.Replace("'", "''") & "' ")

                                    If SrowSelect.Length <> 0 Then
                                        tmpAccount = SrowSelect(0)("CostAccCode")
                                    Else
                                        tmpAccount = ""
                                    End If
                                    TmpCharSplit = "900"
                                Else
                                    tmpAccount = ""
                                    TmpCharSplit = ""
                                End If

                                tmpNumber = tmpNumber + 1
                                PCount = PCount + 1
                                rng.Cells(1 + PCount, 1).value = "'1"
                                rng.Cells(1 + PCount, 2).value = "'J614"
                                rng.Cells(1 + PCount, 3).value = "'SA"
                                rng.Cells(1 + PCount, 4).value = "'" & strDate
                                rng.Cells(1 + PCount, 5).value = "'" & strDate
                                rng.Cells(1 + PCount, 6).value = "'" & strMYE
                                rng.Cells(1 + PCount, 7).value = "'" & "0000"

                                rng.Cells(1 + PCount, 8).value = row3("Account_1")
                                rng.Cells(1 + PCount, 9).value = row3("Account_1")
                                rng.Cells(1 + PCount, 10).value = "'" & "THB"
                                rng.Cells(1 + PCount, 11).value = ""

                                rng.Cells(1 + PCount, 12).value = ""
                                rng.Cells(1 + PCount, 13).value = ""

                                Select Case row3("incometype") & ""
                                    Case "A"
                                        rng.Cells(1 + PCount, 14).value = "'" & "40"
                                    Case "E"
                                        rng.Cells(1 + PCount, 14).value = "'" & "50"

                                        If row3("Account_1") = "SSF" Then
                                            rng.Cells(1 + PCount, 14).value = "'" & "40"
                                        End If
                                    Case Else
                                        rng.Cells(1 + PCount, 14).value = ""
                                End Select

                                ' GL Account for Variable-Di comes from CodeFunds.
                                rng.Cells(1 + PCount, 15).value = row3("CodeFunds")
                                rng.Cells(1 + PCount, 16).value = ""

                                ' The amount always comes from this query's SUM, so the sheet
                                ' never shows single payments, only totals per group.
                                rng.Cells(1 + PCount, 18).value = "'" & Format((Val(row3("amount") & "")), "#0.00")

                                rng.Cells(1 + PCount, 19).value = ""

                                rng.Cells(1 + PCount, 20).value = ""
                                rng.Cells(1 + PCount, 21).value = ""
                                rng.Cells(1 + PCount, 22).value = ""

                                rng.Cells(1 + PCount, 23).value = "'" & "0000"

                                rng.Cells(1 + PCount, 24).value = ""
                                rng.Cells(1 + PCount, 25).value = ""
                                rng.Cells(1 + PCount, 26).value = ""

                                rng.Cells(1 + PCount, 27).value = ""


                                rng.Cells(1 + PCount, 28).value = ""
                                rng.Cells(1 + PCount, 29).value = ""
                                rng.Cells(1 + PCount, 30).value = ""
                                rng.Cells(1 + PCount, 31).value = ""

                                rng.Cells(1 + PCount, 32).value = row3("Account_1") & "_" & addd & "'" & TmpData

                                rng.Cells(1 + PCount, 33).value = "'" & tmpAccount

                                rng.Cells(1 + PCount, 34).value = ""
                                rng.Cells(1 + PCount, 35).value = ""

                                rng.Cells(1 + PCount, 36).value = TmpCharSplit

                                rng.Cells(1 + PCount, 37).value = ""
                                rng.Cells(1 + PCount, 38).value = ""

                                rng.Cells(1 + PCount, 39).value = ""
                                rng.Cells(1 + PCount, 40).value = ""
                                rng.Cells(1 + PCount, 41).value = ""

                                rng.Cells(1 + PCount, 42).value = ""

                            Next

                        End If

                    Next

                Case "Variable-In"


                    ' For Variable-In, IncomeList again drives one query per entry, numbered from
                    ' 1 to Count.
                    For ita = 1 To IncomeList.Count
                        tmp = incomenot(ita)


                        sqlStr = "  SELECT  PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.NameFunds, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status  "
                        sqlStr += " FROM PRT_DataPay "
                        sqlStr += " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr += " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr += " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr += " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr += " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr += " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr += " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                        ' The company and period conditions here match the other branches exactly;
                        ' only the selected detail column differs in this query.
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)
                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & tmp & ") "
                        sqlStr += " and PNM_EmpType.EmpTypeNameE ='" & row0("EmpTypeNameE") & "'"
                        sqlStr += " group by PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.NameFunds, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status "
                        sqlStr += " order by PNM_Cmb1.CMB1Code "

                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try


                        da.GetDataset(ds, sqlStr, "Export")

                        TitleEng = captionListT(ita) & ""

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else


                            For Each row3 As Object In ds.Tables("Export").Rows


                                TmpCharSplit = ""
                                tmpAccount = ""
                                ' NameFunds supplies the first character for the cost-centre rule
                                ' on Variable-In rows. Text that begins with a letter reads as 0
                                ' and never qualifies.
                                TmpAccountHead = Trim(row3("NameFunds") & "").ToString.PadRight(1).Substring(0, 1)

                                If Val(TmpAccountHead) >= 5 Then

                                    strCode = row3("CMB1Code") & "-" & row3("Cmb1NameE")
                                    strCode1 = row3("CMB2Code") & "-" & row3("Cmb2NameE")

                                    ' The lookup key uses the Cmb1 and Cmb2 values of this Export
                                    ' row, not those of the person's cost centre record.
                                    SrowSelect = ds.Tables("AccountCode").Select(" CmbColCode= '" & strCode.Replace("'", "''") & "' and CmbCode = '" & strCode1.Replace("'", "''") & "' ")

                                    If SrowSelect.Length <> 0 Then
                                        tmpAccount = SrowSelect(0)("CostAccCode")
                                    Else
                                        tmpAccount = ""
                                    End If
                                    TmpCharSplit = "900"
                                Else
                                    tmpAccount = ""
                                    TmpCharSplit = ""
                                End If

                                tmpNumber = tmpNumber + 1
                                PCount = PCount + 1
                                rng.Cells(1 + PCount, 1).value = "'1"
                                rng.Cells(1 + PCount, 2).value = "'J614"
                                rng.Cells(1 + PCount, 3).value = "'SA"
                                rng.Cells(1 + PCount, 4).value = "'" & strDate
                                rng.Cells(1 + PCount, 5).value = "'" & strDate
                                rng.Cells(1 + PCount, 6).value = "'" & strMYE
                                rng.Cells(1 + PCount, 7).value = "'" & "0000"

                                rng.Cells(1 + PCount, 8).value = row3("Account_1")
                                rng.Cells(1 + PCount, 9).value = row3("Account_1")
                                rng.Cells(1 + PCount, 10).value = "'" & "THB"
                                rng.Cells(1 + PCount, 11).value = ""

                                rng.Cells(1 + PCount, 12).value = ""
                                rng.Cells(1 + PCount, 13).value = ""

                                Select Case row3("incometype") & ""
                                    Case "A"
                                        rng.Cells(1 + PCount, 14).value = "'" & "40"
                                    Case "E"
                                        rng.Cells(1 + PCount, 14).value = "'" & "50"

                                        If row3("Account_1") = "SSF" Then
                                            rng.Cells(1 + PCount, 14).value = "'" & "40"
                                        End If
                                    Case Else
                                        rng.Cells(1 + PCount, 14).value = ""
                                End Select

                                ' GL Account for Variable-In comes from NameFunds.
                                rng.Cells(1 + PCount, 15).value = row3("NameFunds")
                                rng.Cells(1 + PCount, 16).value = ""

                                rng.Cells(1 + PCount, 18).value = "'" & Format((Val(row3("amount") & "")), "#0.00")

                                rng.Cells(1 + PCount, 19).value = ""

                                rng.Cells(1 + PCount, 20).value = ""
                                rng.Cells(1 + PCount, 21).value = ""
                                rng.Cells(1 + PCount, 22).value = ""

                                rng.Cells(1 + PCount, 23).value = "'" & "0000"

                                rng.Cells(1 + PCount, 24).value = ""
                                rng.Cells(1 + PCount, 25).value = ""
                                rng.Cells(1 + PCount, 26).value = ""

                                rng.Cells(1 + PCount, 27).value = ""


                                rng.Cells(1 + PCount, 28).value = ""
                                rng.Cells(1 + PCount, 29).value = ""
                                rng.Cells(1 + PCount, 30).value = ""
                                rng.Cells(1 + PCount, 31).value = ""

                                ' The year in this text is taken from the pay date after the
                                ' over-2500 reduction, so it matches the year in Doc Date.
                                rng.Cells(1 + PCount, 32).value = row3("Account_1") & "_" & addd & "'" & TmpData

                                rng.Cells(1 + PCount, 33).value = "'" & tmpAccount

                                rng.Cells(1 + PCount, 34).value = ""
                                rng.Cells(1 + PCount, 35).value = ""

                                rng.Cells(1 + PCount, 36).value = TmpCharSplit

                                rng.Cells(1 + PCount, 37).value = ""
                                rng.Cells(1 + PCount, 38).value = ""

                                rng.Cells(1 + PCount, 39).value = ""
                                rng.Cells(1 + PCount, 40).value = ""
                                rng.Cells(1 + PCount, 41).value = ""

                                rng.Cells(1 + PCount, 42).value = ""

                            Next
                        End If


                    Next


                Case "Prepare"

                    ' For Prepare, IncomeList again drives one query per entry. Its rows are
                    ' appended after whatever the earlier types produced.
                    For ita = 1 To IncomeList.Count
                        tmp = incomenot(ita)

                        sqlStr = "  SELECT  PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.CC_SeparationCode, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status  "
                        sqlStr += " FROM PRT_DataPay "
                        sqlStr += " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr += " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr += " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr += " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                        sqlStr += " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr += " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr += " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "


                        ' GroupOrderby(1) sits inside the WHERE text here too, followed by the
                        ' income-type and employee-type conditions.
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)


                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & tmp & ") "

                        sqlStr += " and PNM_EmpType.EmpTypeNameE ='" & row0("EmpTypeNameE") & "'"
                        sqlStr += " group by PNM_Cmb1.CMB1Code ,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.CMB2Code ,PNM_Cmb2.Cmb2NameE,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.CC_SeparationCode, PRM_DetailPaymentSeltalix.Account_1, PRM_DetailPaymentSeltalix.Status "
                        sqlStr += " order by PNM_Cmb1.CMB1Code "

                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try

                        da.GetDataset(ds, sqlStr, "Export")

                        TitleEng = captionListT(ita) & ""

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else

                            For Each row3 As Object In ds.Tables("Export").Rows

                                TmpCharSplit = ""
                                tmpAccount = ""
                                ' CC_SeparationCode supplies the first character for the
                                ' cost-centre rule on Prepare rows. For example, "5..." qualifies
                                ' and "4..." does not.
                                TmpAccountHead = Trim(row3("CC_SeparationCode") & "").ToString.PadRight(1).Substring(0, 1)

                                If Val(TmpAccountHead) >= 5 Then

                                    strCode = row3("CMB1Code") & "-" & row3("Cmb1NameE")
                                    strCode1 = row3("CMB2Code") & "-" & row3("Cmb2NameE")

                                    ' The same doubled-quote filter is used as in the other
                                    ' branches, so names containing quotes still find their
                                    ' AccountCode rows.
                                    SrowSelect = ds.Tables("AccountCode").Select(" CmbColCode= '" & strCode.Replace("'", "''") & "' and CmbCode = '" & strCode1.Replace("'", "''") & "' ")

                                    If SrowSelect.Length <> 0 Then
                                        tmpAccount = SrowSelect(0)("CostAccCode")
                                    Else
                                        tmpAccount = ""
                                    End If

                                    TmpCharSplit = "900"
                                Else
                                    tmpAccount = ""
                                    TmpCharSplit = ""
                                End If

                                tmpNumber = tmpNumber + 1
                                PCount = PCount + 1
                                rng.Cells(1 + PCount, 1).value = "'1"
                                rng.Cells(1 + PCount, 2).value = "'J614"
                                rng.Cells(1 + PCount, 3).value = "'SA"
                                rng.Cells(1 + PCount, 4).value = "'" & strDate
                                rng.Cells(1 + PCount, 5).value = "'" & strDate
                                rng.Cells(1 + PCount, 6).value = "'" & strMYE
                                rng.Cells(1 + PCount, 7).value = "'" & "0000"

                                rng.Cells(1 + PCount, 8).value = row3("Account_1")
                                rng.Cells(1 + PCount, 9).value = row3("Account_1")
                                rng.Cells(1 + PCount, 10).value = "'" & "THB"
                                rng.Cells(1 + PCount, 11).value = ""

                                rng.Cells(1 + PCount, 12).value = ""
                                rng.Cells(1 + PCount, 13).value = ""

                                Select Case row3("incometype") & ""
                                    Case "A"
                                        rng.Cells(1 + PCount, 14).value = "'" & "40"
                                    Case "E"
                                        rng.Cells(1 + PCount, 14).value = "'" & "50"

                                        If row3("Account_1") = "SSF" Then
                                            rng.Cells(1 + PCount, 14).value = "'" & "40"
                                        End If
                                    Case Else
                                        rng.Cells(1 + PCount, 14).value = ""
                                End Select

                                ' GL Account for Prepare comes from CC_SeparationCode.
                                rng.Cells(1 + PCount, 15).value = row3("CC_SeparationCode")
                                rng.Cells(1 + PCount, 16).value = ""


                                ' The same two-decimal text format applies, so a sum of 75 is
                                ' written as "75.00".
                                rng.Cells(1 + PCount, 18).value = "'" & Format((Val(row3("amount") & "")), "#0.00")
                                rng.Cells(1 + PCount, 19).value = ""

                                rng.Cells(1 + PCount, 20).value = ""
                                rng.Cells(1 + PCount, 21).value = ""
                                rng.Cells(1 + PCount, 22).value = ""

                                rng.Cells(1 + PCount, 23).value = "'" & "0000"

                                rng.Cells(1 + PCount, 24).value = ""
                                rng.Cells(1 + PCount, 25).value = ""
                                rng.Cells(1 + PCount, 26).value = ""

                                rng.Cells(1 + PCount, 27).value = ""


                                rng.Cells(1 + PCount, 28).value = ""
                                rng.Cells(1 + PCount, 29).value = ""
                                rng.Cells(1 + PCount, 30).value = ""
                                rng.Cells(1 + PCount, 31).value = ""

                                rng.Cells(1 + PCount, 32).value = row3("Account_1") & "_" & addd & "'" & TmpData

                                rng.Cells(1 + PCount, 33).value = "'" & tmpAccount

                                rng.Cells(1 + PCount, 34).value = ""
                                rng.Cells(1 + PCount, 35).value = ""
                                rng.Cells(1 + PCount, 36).value = TmpCharSplit
                                rng.Cells(1 + PCount, 37).value = ""
                                rng.Cells(1 + PCount, 38).value = ""
                                rng.Cells(1 + PCount, 39).value = ""
                                rng.Cells(1 + PCount, 40).value = ""
                                rng.Cells(1 + PCount, 41).value = ""

                                rng.Cells(1 + PCount, 42).value = ""
                            Next

                        End If
                    Next
            End Select


        Next


        ' Hides the progress bar, then sizes every column of the active sheet to its content and
        ' shows Excel. The workbook is left open and unsaved for the user to review or save.
        XtraProgressBar1.Visible = False
        objApp.Columns.AutoFit()
        objApp.Visible = True

    End Sub

End Class
