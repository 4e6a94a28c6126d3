' Builds an Excel payroll matrix for one Cmb5 group, with one column per cost center, one row per
' payroll account label, and a final TOTAL column. The method first loads a batch of tables into
' the shared DataSet ds. The SQL queries behind them all share one join chain and the
' payment-period filter held in TmpYMP. It then writes the row labels in column B and records each
' label's sheet row in a DataTable kept in dsI. A fill pass looks each cost center's amounts up by
' label name in that map and writes them into the cost center's column. The TOTAL column is filled
' by position from separate summary queries, so it depends on those queries returning rows in the
' same order as the label queries. Option Compare Text makes the string comparisons in this file
' case-insensitive, including the label matching and the "DL" test.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the matrix for employees whose Cmb5 code equals Cmb5. account names the column of the
    ''' label queries (MatGroup, Remark or Account_2) whose value is written into column A, and
    ''' incomeST names the temporary label-to-row table. On success Excel is left open and visible
    ''' with the new workbook. On any failure Excel is closed and the exception is passed on.
    ''' </summary>
    Public Sub galvaro(ByVal Cmb5 As String, ByVal account As String, ByVal incomeST As String)
        Dim SAPp As String
        Dim E1 As String

        ' Total_A, Total_E and Total_Net add up, per cost center, the income sum, the deduction
        ' sum and their difference; after the fill pass they go into the TOTAL column.
        Dim Total_A As Double
        Dim Total_E As Double
        Dim Total_Net As Double
        Dim Acc As String
        Dim countrow As Integer
        ' The Excel instance is created before the Try so that the Catch block can still reach it
        ' and quit it. A new Application starts hidden, so the sheet is built out of sight until
        ' Visible is set at the end.
        Dim xlapp As New Excel.Application
        ' Everything from here down runs inside this Try, so a failure at any step, whether a
        ' query, a missing column or an Excel call, reaches the Catch that closes Excel.
        Try
        Dim tmpSTR As String
        Dim TmpMonth As String
        Dim MYD As String
        Dim MYD2 As String
        ' One Mydata object per amount category: each is created for that category's label query
        ' and reused for its per-cost-center and summary queries.
        Dim adoData1 As Mydata
        Dim adoData2 As Mydata
        Dim adoData3 As Mydata
        Dim adoData4 As Mydata
        Dim adoData5 As Mydata
        Dim adoData6 As Mydata
        Dim adoData7 As Mydata
        Dim Name1Str As String
        Dim Name2Str As String
        Dim CostCenterCode1 As String
        Dim j As Integer
        Dim RowI As DataRow
        Dim DT As DataTable
        Dim strFind As String
        Dim StrFind2 As String
        Dim NewYear As Integer, NewYear2 As String
        Dim MonthText As String
        Dim manhours As String
        ' Years above 2500 are reduced by 543 before being used in the title, so 2566 becomes
        ' 2023, while 2023 passes through unchanged. Comparing ccmYear.Text with a number converts
        ' the text, so non-numeric text throws and ends in the Catch below.
        If ccmYear.Text > 2500 Then
            NewYear = (ccmYear.Text - 543)
        Else
            NewYear = (ccmYear.Text)
        End If
        ' The same 543 rule is applied to the pay date's year, and the result is kept as text.
        If (calenPayDate.Value.Year > 2500) Then
            NewYear2 = (calenPayDate.Value.Year - 543).ToString
        Else
            NewYear2 = (calenPayDate.Value.Year).ToString
        End If
        ' DT maps each label written in column B to its sheet row. The fill pass later finds a
        ' cell by matching an amount's Account_2 against IncomeName and reading Row. Row is stored
        ' as a string and is used as a row index through late binding.
        DT = New DataTable
        DT.TableName = incomeST
        DT.Columns.Add(New DataColumn("IncomeName", GetType(System.String)))
        DT.Columns.Add(New DataColumn("Row", GetType(System.String)))
        ' DT is added to dsI under the name incomeST and is reached through dsI.Tables(incomeST)
        ' from here on. dsI.Tables.Clear() at the end removes it again, which lets the next call
        ' add a table with the same name without a duplicate-name error.
        dsI.Tables.Add(DT)
        Dim DD1 As String
        Dim MM1 As String
        DD1 = Trim(calenPayDate.Value.Day).PadLeft(2, "0")
        MM1 = Trim(calenPayDate.Value.Month).PadLeft(2, "0")
        ' The month is padded to two digits, so 3 becomes "03", and is handed to chkMonth_ALL
        ' together with MonthText. MonthText is then used in the sheet title.
        TmpMonth = Trim(mccMonth.Value).PadLeft(2, "0")
        chkMonth_ALL(TmpMonth, MonthText)

        ' Reloads the company's rows of PRM_CostCenterCode into ds.
        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID
        ' Clearing inside an empty Try removes rows left from an earlier run so they do not stay
        ' in the table. When the table does not exist yet, ds.Tables returns Nothing, and the
        ' exception this causes is ignored. Every query below uses the same pattern before filling
        ' its table.
        Try : ds.Tables("PRM_CostCenterCode").Clear() : Catch ex As Exception : End Try
        Dim adoData As New Mydata(adoConn)
        adoData.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        ' Single quotes in Cmb5 are doubled so that the value stays inside the quoted SQL literal
        ' it is placed in; A'B becomes A''B. Every query below uses SafeCmb5 rather than Cmb5.
        Dim SafeCmb5 As String = Replace(Cmb5, "'", "''")
        ' Lists each distinct cost-center code and description reached through persons in the
        ' requested Cmb5 group. Each row of this table becomes one sheet column, in the order the
        ' database returns the rows. The same table drives the fill pass later, so headers and
        ' amounts line up column by column.
        sqlStr = "select distinct costcentercode , Description  " & _
                 "from PNM_Cmb5 RIGHT OUTER JOIN " & _
                 "    PNT_Person ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID RIGHT OUTER JOIN " & _
                 "   PRM_CostCenterCode ON PNT_Person.Cmb1ID = PRM_CostCenterCode.Cmb2ID " & _
                 " where  ID_Company = " & CompanyID & " and Cmb5Code ='" & SafeCmb5 & "'"
        Try : ds.Tables("distinctCostCenterCode").Clear() : Catch ex As Exception : End Try
        adoData.GetDataset(ds, sqlStr, "distinctCostCenterCode")

        ' TmpYMP is the period filter appended to every payment query below. When a second month
        ' is given, the filter compares the concatenation PayYear + PayMonth as text, so both
        ' bounds are padded: year 2023 with months 1 and 6 gives '202301' to '202306'. Otherwise a
        ' checked chkmonth selects a single month of the year, and the default case also requires
        ' the pay period.
        If (MccMonth2.Text <> "") Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim((mccMonth.Value)).PadLeft(2, "0") & "' " + _
                       " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim((MccMonth2.Value)).PadLeft(2, "0") & "' "
        ElseIf (chkmonth.Checked) Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim((mccMonth.Value)).PadLeft(2, "0") & "' " + _
            " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' The period text is escaped like Cmb5 and padded to two digits, so an entered 1
            ' matches a stored '01'.
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'  " + _
             " and PRT_Payment.PayMonth='" & Trim((mccMonth.Value)).PadLeft(2, "0") & "' " + _
            " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()

        ' Workbooks.Add creates a new workbook. Nothing here saves it, so the result exists only
        ' in the Excel window shown at the end.
        Dim xlBook As Excel.Workbook = xlapp.Workbooks.Add

        ' The sheet is looked up by name, so the new workbook must contain a sheet called sheet1.
        ' Excel matches sheet names without regard to case.
        Dim xlSheet As Excel.Worksheet = xlBook.Worksheets("sheet1")
        Row = 1
        Col = 1
        E1 = ""
        Acc = ""
        E1 = ""

        ' Cells on a range counts from the range's top-left cell. Since that cell is A1, the
        ' indices used throughout are ordinary sheet row and column numbers, and cells outside
        ' A1:E5 are reachable this way. Row 1, column B holds the title, built from Cmb5,
        ' MonthText and the converted year.
        With xlSheet.Range("A1", "E5")
            .Cells(1, 2).value = "  " & Cmb5 & " SALARY/PAYROLL MATRIX " & MonthText & NewYear
        End With


        ' Column B of rows 4 and 6 carries fixed captions. Further down, row 4 receives the
        ' cost-center codes, row 5 the net figures and row 6 the head counts.
        With xlSheet.Range("A1", "E5")
            .Cells(4, 2).value = "GL ACCOUNT"
        End With
        With xlSheet.Range("A1", "E5")
            .Cells(6, 2).value = "Number of Employees"
        End With

        ' All label queries share one join chain, from payments to persons, their lookup tables
        ' and the configured income lines. They also share one filter: the user and company
        ' conditions, the company on both configuration tables, the Cmb5 group, status 'True',
        ' non-zero amounts and TmpYMP. This first query returns the distinct label rows for
        ' IncomeType 'A', leaving out IncomeAuto A2 to A7. Its Account_2 values become the income
        ' rows of the sheet.
        sqlStr = "select distinct MatGroup , Remark , Account_2  from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' and " & _
                 "PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2  " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixA_1").Clear() : Catch ex As Exception : End Try
        ' The Mydata object created here serves this category's three queries.
        adoData1 = New Mydata(adoConn)
        adoData1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA_1")

        ' Deduction labels: IncomeType 'E' without E5 to E8, and without the Account_2 value
        ' 'Uniform', which gets a section of its own.
        sqlStr = "select distinct MatGroup , Remark , Account_2 from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5'  and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and " + _
                 "PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E8'  and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform'  and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 " & _
                 " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try : ds.Tables("PRM_DetailPaymentSeltalixE_1").Clear() : Catch ex As Exception : End Try
        adoData2 = New Mydata(adoConn)
        adoData2.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE_1")
        ' Only the 'E' lines whose Account_2 is exactly 'Uniform'. These rows are listed after SAP
        ' ACTUAL.
        sqlStr = "select  distinct MatGroup , Remark , Account_2  " & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' " & _
                 " and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
                 "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try : ds.Tables("PRM_DetailPaymentSeltalixUni_1").Clear() : Catch ex As Exception : End Try
        adoData3 = New Mydata(adoConn)
        adoData3.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni_1")
        ' Labels for IncomeAuto E5 to E8, whatever their IncomeType. These rows follow the
        ' EMPLOYEE PAY caption.
        sqlStr = "select distinct MatGroup , Remark , Account_2  from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or PRM_DetailPaymentSeltalix.Incomeauto = 'E8' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
                 "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixE1_1").Clear() : Catch ex As Exception : End Try
        adoData4 = New Mydata(adoConn)
        adoData4.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1_1")
        ' Labels for IncomeAuto A20, A21 and A22, with no IncomeType condition. These rows follow
        ' the company pay caption.
        sqlStr = "select  distinct MatGroup , Remark , Account_2" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or PRM_DetailPaymentSeltalix.incomeauto='A22')" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
                 "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixZ_1").Clear() : Catch ex As Exception : End Try
        adoData5 = New Mydata(adoConn)
        adoData5.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ_1")
        ' Labels for IncomeType 'A' with IncomeAuto A2 to A7, the set that the income query leaves
        ' out. They are written last, straight after the company pay rows.
        sqlStr = "select distinct MatGroup , Remark , Account_2 from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' " & _
                 "Or PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
                 "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixOT_1").Clear() : Catch ex As Exception : End Try
        adoData6 = New Mydata(adoConn)
        adoData6.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT_1")

        ' The per-cost-center queries repeat each label query with CostCenterCode added to the
        ' select list and the group by, and with the amounts summed. This gives one amount per
        ' label and cost center, which the fill pass picks out by CostCenterCode. This one covers
        ' the income lines and feeds both their cells and the Total income figure.
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode ,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' and " & _
                 "PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixA").Clear() : Catch ex As Exception : End Try
        adoData1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA")


        ' Deduction amounts per cost center, feeding both the deduction cells and the Total deduct
        ' figure.
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5'  and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and " & _
                 "PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E8'  and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform'  and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
                 " Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixE").Clear() : Catch ex As Exception : End Try
        adoData2.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE")

        ' Uniform amounts per cost center. The fill pass places only the first row it finds for a
        ' cost center.
        sqlStr = "select  distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' " & _
                 " and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
                 "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode  " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixUni").Clear() : Catch ex As Exception : End Try
        adoData3.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni")

        ' E5 to E8 amounts per cost center.
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount  from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where  " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or PRM_DetailPaymentSeltalix.Incomeauto = 'E8' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
                 "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode  " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixE1").Clear() : Catch ex As Exception : End Try
        adoData4.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1")
        ' A20 to A22 amounts per cost center.
        sqlStr = "select  distinct MatGroup , Remark , Account_2, CostCenterCode,sum(Amount) as Amount" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or PRM_DetailPaymentSeltalix.incomeauto='A22')" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
                 "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode  " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixZ").Clear() : Catch ex As Exception : End Try
        adoData5.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ")

        ' A2 to A7 amounts per cost center. Besides filling their own rows, they are subtracted
        ' from the net figure in row 5.
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' " & _
                 "Or PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
                 "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2  , PRM_CostCenterCode.CostCenterCode  " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixOT").Clear() : Catch ex As Exception : End Try
        adoData6.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT")

        ' Source of rows 5 and 6: only IncomeAuto A0, summed per label and cost center. NumPerson
        ' counts the joined payment rows that have a person, not distinct persons. With a month
        ' range, a person is therefore counted once per matching payment row; 10 people paid in
        ' each of 3 months give 30.
        sqlStr = "select  distinct MatGroup , Remark , Account_2, CostCenterCode,sum(Amount) as Amount , Count(PNT_Person.Personid) as NumPerson" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and (PRM_DetailPaymentSeltalix.incomeauto='A0') and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
                 "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode "
        Try : ds.Tables("PRM_DetailPaymentSeltalixNet").Clear() : Catch ex As Exception : End Try
        adoData7 = New Mydata(adoConn)
        adoData7.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixNet")


        ' The summary queries sum each label across all cost centers of the group and feed the
        ' TOTAL column. They are read by position, so each must return the same rows in the same
        ' order as its label query. Both group by the same three columns and order only by
        ' MatGroup. This one holds the income totals.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' and " & _
                 "PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixA_S").Clear() : Catch ex As Exception : End Try
        adoData1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA_S")


        ' Deduction totals, matched by position to the deduction label rows.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5'  and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and " & _
                 "PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E8'  and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform'  and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
                 "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixE_S").Clear() : Catch ex As Exception : End Try
        adoData2.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE_S")

        ' Uniform totals, placed after SAP ACTUAL.
        sqlStr = "select  distinct MatGroup , Remark , Account_2 , sum(Amount) as Amount" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='E' " & _
                 " and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
                 "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixUni_S").Clear() : Catch ex As Exception : End Try
        adoData3.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni_S")

        ' E5 to E8 totals, placed after the EMPLOYEE PAY caption row.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount " & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where  " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or PRM_DetailPaymentSeltalix.Incomeauto = 'E8' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
                 "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixE1_S").Clear() : Catch ex As Exception : End Try
        adoData4.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1_S")
        ' A20 to A22 totals, placed after the company pay caption row.
        sqlStr = "select  distinct MatGroup , Remark , Account_2,sum(Amount) as Amount" & _
                 " from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or PRM_DetailPaymentSeltalix.incomeauto='A22')" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
                 "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixZ_S").Clear() : Catch ex As Exception : End Try
        adoData5.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ_S")
        ' A2 to A7 totals, the last block of the TOTAL column.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from " & _
                 "       PNM_Cmb4 RIGHT OUTER JOIN " & _
                 "     PNM_EmpType RIGHT OUTER JOIN " & _
                 "         PNM_Position RIGHT OUTER JOIN " & _
                 "       PNM_Cmb2 RIGHT OUTER JOIN " & _
                 "     PRM_CostCenterCode RIGHT OUTER JOIN " & _
                 "    PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN " & _
                 "    PRT_Payment LEFT OUTER JOIN " & _
                 "       PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                 "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN " & _
                 "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN " & _
                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON PNM_Position.PositionID = PNT_Person.PositionID ON " & _
                 "       PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN " & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 " PRM_DetailPaymentSeltalix INNER JOIN " & _
                 "      PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                 " where " & WhereUser & WhereCompany & _
                 " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " and PR_ConfigIncome.ID_Company = " & CompanyID & _
                 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' " & _
                 "Or PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' " & _
                 "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' )" & _
                 " and PNM_Cmb5.Cmb5Code ='" & SafeCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
                 "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   " & _
                 "Order By PRM_DetailPaymentSeltalix.MatGroup"
        Try : ds.Tables("PRM_DetailPaymentSeltalixOT_S").Clear() : Catch ex As Exception : End Try
        adoData6.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT_S")

        ' SAP_A and TotalaPerson collect the row 5 and row 6 figures across all cost centers for
        ' the TOTAL column.
        Dim TotalaPerson As Integer = 0
        Dim SAP_A As Double = 0
        Dim countcol As Integer = 2
        Dim count2 As Integer = 1
        Dim Row2 As DataRow
        ' Headers start in column C: each cost center puts its description in row 3 and its code
        ' in row 4, so the nth cost center lands in column n + 2.
        For Each Row2 In ds.Tables("distinctCostCenterCode").Rows
            countcol += 1
            With xlSheet.Range("A1", "E5")
                .Cells(3, countcol).value = Row2("Description")
                ' The leading apostrophe makes Excel store the code as text, which keeps leading
                ' zeros such as 0123 instead of turning the code into a number.
                .Cells(4, countcol).value = "'" & Row2("CostCenterCode")
            End With
        Next

        ' TOTAL goes one column after the last cost center; with four cost centers that is column
        ' 7.
        countcol += 1
        With xlSheet.Range("A1", "E5")
            .Cells(3, countcol).value = "TOTAL"
        End With


        Dim r As DataRow
        ' Label rows start at row 7, below header rows 1 to 6. countrow is incremented before each
        ' write, so it always holds the row just written.
        countrow = 6
        For Each r In ds.Tables("PRM_DetailPaymentSeltalixA_1").Rows
            RowI = DT.NewRow
            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r("Account_2")
            End With
            ' account must name a column of the label query, that is MatGroup, Remark or
            ' Account_2, or the lookup throws. E1 is overwritten on each row, so after the loop it
            ' holds the value of the last income label, or stays empty when there is none. It is
            ' written beside SAP ACTUAL.
            E1 = r("" & account & "")
            RowI("IncomeName") = r("Account_2")
            RowI("Row") = countrow
            ' Each written label is recorded with its row so the fill pass can find the row by
            ' name.
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next

        ' Total income sits directly after the last income label. The fill pass finds its row
        ' again by this caption, so the caption text and the one it searches for must stay
        ' identical.
        RowI = DT.NewRow
        countrow += 1
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 2).value = "Total income"
        End With
        RowI("IncomeName") = "Total income"
        RowI("Row") = countrow
        dsI.Tables(incomeST).Rows.Add(RowI)


        Dim r1 As DataRow
        ' Deduction labels follow Total income.
        For Each r1 In ds.Tables("PRM_DetailPaymentSeltalixE_1").Rows
            RowI = DT.NewRow
            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r1("Account_2")
            End With
            ' Acc takes the account value of each deduction label in turn, with the same
            ' precondition on account.
            Acc = r1("" & account & "")
            RowI("IncomeName") = r1("Account_2")
            RowI("Row") = countrow
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next

        RowI = DT.NewRow
        countrow += 1
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 2).value = "Total deduct"
        End With
        RowI("IncomeName") = "Total deduct"
        RowI("Row") = countrow
        dsI.Tables(incomeST).Rows.Add(RowI)

        ' SAP ACTUAL follows Total deduct, with the last income label's account value (E1) in
        ' column A.
        RowI = DT.NewRow
        countrow += 1
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 1).value = "" & E1
        End With
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 2).value = "SAP ACTUAL"
        End With
        RowI("IncomeName") = "SAP ACTUAL"
        RowI("Row") = countrow
        dsI.Tables(incomeST).Rows.Add(RowI)
        Dim r2 As DataRow
        ' From here on, each label row also shows its own account value in column A.
        For Each r2 In ds.Tables("PRM_DetailPaymentSeltalixUni_1").Rows
            RowI = DT.NewRow
            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 1).value = r2("" & account & "")
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r2("Account_2")
            End With
            RowI("IncomeName") = r2("Account_2")
            RowI("Row") = countrow
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next

        ' Caption row for the E5 to E8 block. The fill pass places no amounts on it, and the TOTAL
        ' pass skips it with a single step.
        RowI = DT.NewRow
        countrow += 1
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 2).value = "EMPLOYEE PAY"
        End With
        RowI("IncomeName") = "EMPLOYEE PAY"
        RowI("Row") = countrow
        dsI.Tables(incomeST).Rows.Add(RowI)
        Dim r5 As DataRow
        For Each r5 In ds.Tables("PRM_DetailPaymentSeltalixE1_1").Rows
            RowI = DT.NewRow
            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 1).value = r5("" & account & "")
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r5("Account_2")
            End With
            RowI("IncomeName") = r5("Account_2")
            RowI("Row") = countrow
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next
        ' Caption row for the A20 to A22 block. Like EMPLOYEE PAY, it gets no amounts.
        RowI = DT.NewRow
        countrow += 1
        With xlSheet.Range("A1", "E5")
            .Cells(countrow, 2).value = "company pay"
        End With
        RowI("IncomeName") = "company pay"
        RowI("Row") = countrow
        dsI.Tables(incomeST).Rows.Add(RowI)
        Dim r4 As DataRow
        For Each r4 In ds.Tables("PRM_DetailPaymentSeltalixZ_1").Rows
            RowI = DT.NewRow
            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 1).value = r4("" & account & "")
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r4("Account_2")
            End With
            RowI("IncomeName") = r4("Account_2")
            RowI("Row") = countrow
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next
        Dim r3 As DataRow
        ' The A2 to A7 labels continue right after the company pay block, with no caption row of
        ' their own.
        For Each r3 In ds.Tables("PRM_DetailPaymentSeltalixOT_1").Rows
            RowI = DT.NewRow

            countrow += 1
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 1).value = r3("" & account & "")
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(countrow, 2).value = r3("Account_2")
            End With
            RowI("IncomeName") = r3("Account_2")
            RowI("Row") = countrow
            dsI.Tables(incomeST).Rows.Add(RowI)
        Next
        ' Resets the counters for the fill pass. count2 = 1 makes 2 + count2 point at column C,
        ' the first cost-center column.
        countcol = 2
        count2 = 1
        Dim amountE1 As Double = 0
        Dim amountE As Double = 0
        ' The fill pass walks the cost centers in the same order as the header loop, so the kth
        ' cost center's amounts go into the column that carries its code in row 4. amountE and
        ' amountE1 restart at zero for each cost center.
        For Each Row2 In ds.Tables("distinctCostCenterCode").Rows
            amountE1 = 0
            amountE = 0
            countcol += 1
            countrow = 6
            ' Each income amount for this cost center is written to every label row whose name
            ' matches its Account_2.
            Dim matchdata() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For i = 0 To matchdata.Length - 1
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    ' IncomeName and Account_2 are compared as objects. Under Option Compare Text
                    ' the match ignores case, so "Bonus" and "BONUS" are treated as the same
                    ' label.
                    If RowI1("Incomename") = matchdata(i)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(i)("Amount")
                        End With
                        ' amountE grows once for each matching label row, so a label name that
                        ' appears in two rows of the map is written to both rows and counted
                        ' twice. When several amount rows share an Account_2, the cell keeps the
                        ' last one written while all of them are summed.
                        amountE += matchdata(i)("Amount")
                    End If
                Next
            Next
            ' Total income is written once per income row, always with the same amountE. The
            ' effect is a single write when the cost center has any income rows, and an empty cell
            ' when it has none.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For i = 0 To matchdata.Length - 1
                If matchdata.Length <> 0 Then
                    For Each RowI1 In dsI.Tables(incomeST).Rows
                        If RowI1("Incomename") = "Total income" Then
                            With xlSheet.Range("A1", "E5")
                                .Cells(RowI1("Row"), 2 + count2).value = amountE
                            End With
                        End If
                    Next
                End If
            Next
            ' Deductions are placed the same way as income and summed into amountE1.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixE").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For iDeduct = 0 To matchdata.Length - 1
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    If RowI1("Incomename") = matchdata(iDeduct)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(iDeduct)("Amount")
                        End With
                        amountE1 += matchdata(iDeduct)("Amount")
                    End If
                Next
            Next
            ' Total deduct is written only when the cost center has deduction rows.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixE").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For iDeductTotal = 0 To matchdata.Length - 1
                If matchdata.Length <> 0 Then
                    For Each RowI1 In dsI.Tables(incomeST).Rows
                        If RowI1("Incomename") = "Total deduct" Then
                            With xlSheet.Range("A1", "E5")
                                .Cells(RowI1("Row"), 2 + count2).value = amountE1
                            End With
                        End If
                    Next
                End If
            Next
            ' SAP ACTUAL is income minus deductions, for example 50000 - 8000 = 42000. It is
            ' written only when the cost center has income rows, so a cost center with deductions
            ' but no income shows no SAP ACTUAL.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For i = 0 To matchdata.Length - 1
                If matchdata.Length <> 0 Then
                    For Each RowI1 In dsI.Tables(incomeST).Rows
                        If RowI1("Incomename") = "SAP ACTUAL" Then
                            With xlSheet.Range("A1", "E5")
                                .Cells(RowI1("Row"), 2 + count2).value = amountE - amountE1
                            End With
                        End If
                    Next
                End If
            Next
            ' Only the first Uniform row for this cost center is placed, and it is not added to
            ' any total.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixUni").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            If matchdata.Length <> 0 Then
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    If RowI1("Incomename") = matchdata(0)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(0)("Amount")
                        End With
                    End If
                Next
            End If
            ' E5 to E8 amounts are placed but not added to any total.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixE1").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For k = 0 To matchdata.Length - 1
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    If RowI1("Incomename") = matchdata(k)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(k)("Amount")
                        End With
                    End If
                Next
            Next
            ' A20 to A22 amounts are placed only.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixZ").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For iCompany = 0 To matchdata.Length - 1
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    If RowI1("Incomename") = matchdata(iCompany)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(iCompany)("Amount")
                        End With
                    End If
                Next
            Next
            ' A2 to A7 amounts are placed only. They come back below as the amount taken off the
            ' net figure.
            matchdata = ds.Tables("PRM_DetailPaymentSeltalixOT").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For iOT = 0 To matchdata.Length - 1
                For Each RowI1 In dsI.Tables(incomeST).Rows
                    If RowI1("Incomename") = matchdata(iOT)("Account_2") Then
                        With xlSheet.Range("A1", "E5")
                            .Cells(RowI1("Row"), 2 + count2).value = matchdata(iOT)("Amount")
                        End With
                    End If
                Next
            Next
            ' nettotal is recomputed for each A0 row of this cost center.
            Dim nettotal As Double
            Dim matchnet() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixNet").Select(" CostCenterCode= '" & Row2("CostCenterCode") & "' ")
            For J = 0 To matchnet.Length - 1
                ' The filter uses the A0 row's cost center, which equals the current one. Every A0
                ' row therefore subtracts the full A2 to A7 sum for this cost center, and nettotal
                ' stays 0 when there are no such rows.
                Dim MatchOT() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixOT").Select(" CostCenterCode= '" & matchnet(J)("CostCenterCode") & "' ")
                If MatchOT.Length = 0 Then
                    nettotal = 0
                Else
                    nettotal = 0
                    For Each otRow As DataRow In MatchOT
                        ' Appending an empty string turns a DBNull amount into text that Val reads
                        ' as 0.
                        nettotal += Val(otRow("Amount") & "")
                    Next
                End If
                With xlSheet.Range("A1", "E5")
                    ' Row 5 gets the A0 amount minus the A2 to A7 sum, for example 100000 - 12000
                    ' = 88000. When one cost center has several A0 rows, each overwrites the cell
                    ' while SAP_A adds all of them.
                    .Cells(5, 2 + count2).value = matchnet(J)("Amount") - nettotal
                End With
                SAP_A = SAP_A + (matchnet(J)("Amount") - nettotal)
                With xlSheet.Range("A1", "E5")
                    ' Row 6 gets the A0 row count. Again the last row wins in the cell, while
                    ' TotalaPerson adds them all.
                    .Cells(6, 2 + count2).value = matchnet(J)("NumPerson")
                End With
                TotalaPerson = TotalaPerson + matchnet(J)("NumPerson")
            Next
            ' count2 moves to the next cost-center column. After the loop, 2 + count2 is the TOTAL
            ' column.
            count2 = count2 + 1
            ' Grand totals for the TOTAL column's Total income, Total deduct and SAP ACTUAL rows.
            Total_A += amountE
            Total_E += amountE1
            Total_Net += (amountE - amountE1)
        Next
        ' With four cost centers, count2 ends at 5, so these land in column 7, the TOTAL header's
        ' column. With no cost centers, both land in column 3.
        With xlSheet.Range("A1", "E5")
            .Cells(5, 2 + count2).value = SAP_A
        End With
        With xlSheet.Range("A1", "E5")
            .Cells(6, 2 + count2).value = TotalaPerson
        End With
        ' The TOTAL column is filled by position from row 7 down, stepping count3 in the order the
        ' labels were written. A summary query that returns more or fewer rows than its label
        ' query shifts every later figure.
        Dim count3 As Integer = 7
        Dim r6 As DataRow
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixA_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next
        ' Total_A lands on the Total income row, straight after the income totals.
        With xlSheet.Range("A1", "E5")
            .Cells(count3, 2 + count2).value = Total_A
        End With
        count3 += 1

        ' Deduction totals come next, followed by Total_E on the Total deduct row and Total_Net on
        ' the SAP ACTUAL row.
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixE_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next
        With xlSheet.Range("A1", "E5")
            .Cells(count3, 2 + count2).value = Total_E
        End With
        count3 += 1
        With xlSheet.Range("A1", "E5")
            .Cells(count3, 2 + count2).value = Total_Net
        End With
        count3 += 1
        ' Uniform totals follow SAP ACTUAL.
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixUni_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next
        ' Skips the EMPLOYEE PAY caption row.
        count3 += 1
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixE1_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next
        ' Skips the company pay caption row.
        count3 += 1
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixZ_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next

        ' The A2 to A7 totals follow directly, matching the label block that had no caption.
        For Each r6 In ds.Tables("PRM_DetailPaymentSeltalixOT_S").Rows
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 2 + count2).value = r6("Amount")
            End With
            count3 += 1
        Next
        ' Under Option Compare Text this also matches "dl". manhours is handed to SumManhours, and
        ' its value is then written below the table.
        If Cmb5 = "DL" Then
            SumManhours(manhours)
            ' count3 already points at the first row after the last total, so adding 2 leaves one
            ' blank row before the DL SC caption. The man-hour caption and value go on the row
            ' beneath it.
            count3 = count3 + 2
            With xlSheet.Range("A1", "E5")
                .Cells(count3, 4).value = "DL SC"
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(count3 + 1, 3).value = "Man Hour"
            End With
            With xlSheet.Range("A1", "E5")
                .Cells(count3 + 1, 4).value = Trim(manhours) & ""
            End With
        End If
        ' Clearing DT and dropping every table from dsI removes the incomeST table, so the next
        ' run can add a table with that name again.
        DT.Clear()
        dsI.Tables.Clear()
        ' DoEvents lets pending UI messages run before the progress bar is hidden.
        Application.DoEvents()
        XtraProgressBar1.Visible = False
        ' AutoFit is applied through the Application's Columns, which refers to the active sheet.
        xlapp.Columns.AutoFit()
        ' Making Excel visible hands the unsaved workbook to the user. On this path the method
        ' does not close Excel.
        xlapp.Visible = True
        Catch exReport As Exception
            ' On any failure, alerts are turned off so that Quit does not stop on a save prompt
            ' for the unsaved workbook. The hidden Excel instance is then closed and the exception
            ' is passed on to the caller.
            xlapp.DisplayAlerts = False
            xlapp.Quit()
            ' Throw without an argument keeps the original exception and its stack trace.
            Throw
        End Try

    End Sub
End Class
