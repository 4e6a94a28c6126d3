' Builds a payroll matrix workbook for one Cmb5 group and opens it: one column per cost center,
' one row per account label, and a TOTAL column after the last cost center. galvaro_New first
' turns the form's period controls into a SQL filter. It then runs queries that fill named tables
' in the shared dataset ds, taking each income group in three shapes: distinct labels, sums per
' cost center, and sums across all cost centers. Label rows are laid out first and recorded with
' their sheet row in a temporary table in dsI, and the per-cost-center and total passes find their
' target row by looking the label up there. Option Compare Text makes every string comparison in
' the file ignore case, including those label lookups and the DL check.
Option Compare Text

Imports System
Imports System.IO
Imports System.Diagnostics

Imports itextsharp
Imports DBConnect

Imports iTextSharp.text
Imports iTextSharp.text.pdf


Imports iTextSharp.text.html



Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cmb5 is the group code matched against PNM_Cmb5.Cmb5Code, and it also goes into the title,
    ''' the folder name and the file name. account names a column of the label tables whose value is
    ''' copied into column A beside some labels. incomeST is the name given to the temporary
    ''' label-to-row table. The method reads and writes form members (ds, dsI, adoConn, CompanyID,
    ''' WhereUser, WhereCompany, sqlStr, TmpYMP), and every query table it fills stays in ds after
    ''' it returns.
    ''' </summary>
    Public Sub galvaro_New(ByVal Cmb5 As String, ByVal account As String, ByVal incomeST As String)
        Dim Month As String
        ' Each Mydata wraps adoConn and fills a named table of ds. The A, E, Uni, E1, Z and OT
        ' wrappers are created for the label queries and reused for that group's per-cost-center
        ' and total queries; Mydata1 serves the cost center lookups and MydataNet the A0 query.
        Dim Mydata1, MydataE, MydataE1, MydataUni, MydataNet, MydataOT, MydataA, MydataZ As Mydata

        Dim year21 As Integer

        Dim rowNumber As Integer
        Dim headCol As Integer
        Dim dataCol As Integer
        Dim otIndex As Integer
        Dim tmpAC As String
        Dim TmpcodeCon As String
        Dim tmpInc As String
        Dim tmpTotegeneral As Double
        Dim TmpCmbName As String
        Dim tobudgetuse As String

        Dim TotCash As Double
        Dim TotalTran As Double
        Dim filefunex As String
        Dim revrow1 As String
        Dim revrow2 As String

        ' The whole report is built in memory in this single workbook and reaches disk only at the
        ' SaveAs near the end, so nothing is written if an earlier step throws.
        Dim wbBud As New ClosedXML.Excel.XLWorkbook
        Dim wsBud As ClosedXML.Excel.IXLWorksheet
        Dim acc As String
        ' These grand totals are filled in the cost-center loop and written into the TOTAL column.
        ' TotPerglobal sums the row 6 head counts and TotValueglobal the row 5 figures.
        ' TotoldCashglobal, TotCash and TotalTran start at zero by default and collect income,
        ' deductions and their difference.
        Dim TotPerglobal As Integer
        Dim TotValueglobal As Double
        Dim TotoldCashglobal As Double
        Dim dk As System.Data.DataRow
        Dim dtI As System.Data.DataTable
        ' The year text is converted implicitly. A year above 2500 is reduced by 543, so "2567"
        ' gives 2024, while "2024" is kept as it is. year21 only feeds the sheet title; the SQL
        ' period filters below use ccmYear.Value.Year unchanged.
        If ccmYear.Text > 2500 Then
            year21 = ccmYear.Text - 543
        Else
            year21 = CType(ccmYear.Text, Integer)
        End If

        Dim currentyear As String
        If calenPayDate.Value.Year > 2500 Then
            currentyear = calenPayDate.Value.Year - 543
        Else
            currentyear = calenPayDate.Value.Year
        End If

        ' The label index holds one row per labelled sheet row: the label text in IncomeName and
        ' its sheet row in Row. Both columns are strings, so the row number is turned back into an
        ' integer with CInt wherever a cell is addressed.
        dtI = New DataTable()
        dtI.TableName = incomeST
        dtI.Columns.Add(New System.Data.DataColumn("IncomeName", GetType(System.String)))
        dtI.Columns.Add(New System.Data.DataColumn("Row", GetType(System.String)))

        ' A DataSet rejects a second table with the same name, so this Add relies on
        ' dsI.Tables.Clear at the end of the previous run having removed the table.
        dsI.Tables.Add(dtI)

        Dim Day As String
        Dim Month21 As String
        Day = Trim(calenPayDate.Value.Day).PadLeft(2, "0")
        Month21 = Trim(calenPayDate.Value.Month).PadLeft(2, "0")
        ' Month numbers are padded to two digits, so 3 becomes "03", which is the form the SQL
        ' filters below also build for PayMonth.
        Month = Trim(mccMonth.Value).PadLeft(2, "0")

        ' chkMonth_ALL receives the padded month and tmpAC. tmpAC is then placed in the sheet
        ' title between the fixed text and year21.
        chkMonth_ALL(Month, tmpAC)

        ' Doubling each single quote keeps a quote inside Cmb5 from closing the SQL literal it is
        ' pasted into, so O'K is sent as O''K. The unescaped Cmb5 is still used for the title,
        ' folder and file names.
        Dim sqlCmb5 As String = Replace(Cmb5, "'", "''")

        ' Loads every cost center master row of the current company into ds("PRM_CostCenterCode")
        ' through Mydata1.
        sqlStr = "select * from " & "PRM_CostCenterCode" & " where " & "ID_Company = " & CompanyID

        Try
            ' ds.Tables returns Nothing for a table that does not exist yet, so on the first run
            ' Clear throws and the empty Catch skips it. On later runs the old rows are removed
            ' before the table is filled again. The same pattern comes before every fill below.
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        Mydata1 = New Mydata(adoConn)
        Mydata1.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        ' Selects the distinct cost center codes and descriptions reached through the people of
        ' group Cmb5. These rows, in the order the query returns them, fix the order of the cost
        ' center columns. The value loop later walks the same table in the same order, so figures
        ' land under the right heading.
        sqlStr = "select distinct costcentercode , Description  from PNM_Cmb5 RIGHT OUTER JOIN" _
       & "     PNT_Person ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID RIGHT OUTER JOIN" _
       & "    PRM_CostCenterCode ON PNT_Person.Cmb1ID = PRM_CostCenterCode.Cmb2ID" _
       & "  where " _
       & " ID_Company = " & CompanyID & " and Cmb5Code ='" & sqlCmb5 & "'"
        Try
            ds.Tables("distinctCostCenterCode").Clear()
        Catch ex As Exception
        End Try
        Mydata1.GetDataset(ds, sqlStr, "distinctCostCenterCode")

        ' Payments are limited to a period in one of three ways, kept in TmpYMP and appended to
        ' every payment query. A month range is used when the second month box has text. A whole
        ' month is used when chkmonth is ticked. Otherwise a single pay period within the month is
        ' used.
        If Not MccMonth2.Text = "" Then


            ' PayYear and PayMonth are joined as text and compared as strings, so year 2024 with
            ' months 3 to 6 gives the range '202403' to '202406'. Both ends use the same year, so
            ' the range cannot cross a year boundary.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "

        ElseIf chkmonth.Checked Then
            ' The whole month is matched on PayMonth and PayYear separately, with every pay period
            ' of that month included.
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' The period text is quote-doubled, trimmed and padded, so period 1 is matched as '01'
            ' together with the month and year.
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "'" & _
           "   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  " & _
           "and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If


        Wh = _Wh()

        ' Layout used below. B1 holds the title, row 3 the cost center descriptions and row 4
        ' their codes, with "GL ACCOUNT" in B4. Row 5 holds the net figure and row 6 the head
        ' counts. From row 7 there is one row per label in column B. Cost centers take columns C
        ' onward, and the TOTAL column follows the last one.
        wsBud = wbBud.Worksheets.Add("sheet1")

        Row = 1
        Col = 1

        Dim tmpTXT As String

        Dim tmpAc_2 As String
        Dim tmpAmt As String
        tmpTXT = ""
        tmpAc_2 = ""
        ' The title joins two spaces, the group code, the fixed text, tmpAC and year21 with no
        ' separator added between tmpAC and the year.
        wsBud.Cell(1, 2).Value = "  " & Cmb5 & " SALARY/PAYROLL MATRIX " _
          & tmpAC & year21

        wsBud.Cell(4, 2).Value = "GL ACCOUNT"
        wsBud.Cell(6, 2).Value = "Number of Employees"

        ' Label shape of the A group: IncomeType 'A' rows except A2 to A7, one row per MatGroup,
        ' Remark and Account_2 of non-zero payments with status 'True' in the period, ordered by
        ' MatGroup. PRM_DetailPaymentSeltalix is inner-joined to PR_ConfigIncome and both are
        ' limited to CompanyID, so a payment whose IncomeAuto has no detail row for this company
        ' is dropped. These rows become the income labels.
        sqlStr = "select distinct MatGroup , Remark , Account_2  from        PNM_Cmb4 RIGHT OUTER JOIN" & _
      "      PNM_EmpType RIGHT OUTER JOIN" & _
      "          PNM_Position RIGHT OUTER JOIN" & _
      "        PNM_Cmb2 RIGHT OUTER JOIN" & _
      "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
      "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
      "     PRT_Payment LEFT OUTER JOIN" & _
      "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
      "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
      " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
      "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
      " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
      "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
      " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
      "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
      " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
      "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
      "  PRM_DetailPaymentSeltalix INNER JOIN" & _
      "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
      " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
      "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
      " and PR_ConfigIncome.ID_Company = " & CompanyID & _
      " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' " & _
      "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' " & _
      "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' " & _
      "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' " & _
      "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' " & _
      "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' ) " & _
      "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2  Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixA_1").Clear()
        Catch ex As Exception
        End Try
        MydataA = New Mydata(adoConn)
        ' MydataA is kept and reused for the A group's per-cost-center query and its total query,
        ' each into its own table.
        MydataA.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA_1")


        ' Label shape of the E group: IncomeType 'E' rows except E5 to E8, and except any row
        ' whose Account_2 is 'Uniform'. These rows become the deduction labels that are summed
        ' into Total deduct.
        sqlStr = "select distinct MatGroup , Remark , Account_2 from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5' " & _
    " and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and" & _
    " PRM_DetailPaymentSeltalix.Incomeauto <> 'E8' " & _
    " and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform' " & _
    " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
     "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2  Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE_1").Clear()
        Catch ex As Exception
        End Try
        MydataE = New Mydata(adoConn)
        MydataE.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE_1")

        ''''uniforn
        sqlStr = "select  distinct MatGroup , Remark , Account_2   from        PNM_Cmb4 RIGHT OUTER JOIN" & _
  "      PNM_EmpType RIGHT OUTER JOIN" & _
  "          PNM_Position RIGHT OUTER JOIN" & _
  "        PNM_Cmb2 RIGHT OUTER JOIN" & _
  "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
  "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
  "     PRT_Payment LEFT OUTER JOIN" & _
  "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
  "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
  " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
  "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
  " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
  "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
  " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
  "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
  " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
  "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
  "  PRM_DetailPaymentSeltalix INNER JOIN" & _
  "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
  " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
  "   where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
  " and PR_ConfigIncome.ID_Company = " & CompanyID & _
  " and IncomeType='E'  and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
    " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
     "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"


        Try
            ds.Tables("PRM_DetailPaymentSeltalixUni_1").Clear()
        Catch ex As Exception
        End Try
        MydataUni = New Mydata(adoConn)
        ' Uni group labels: IncomeType 'E' rows whose Account_2 is exactly 'Uniform', the rows the
        ' E group above leaves out.
        MydataUni.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni_1")

        ' E1 group labels: IncomeAuto E5 to E8. There is no IncomeType condition here; the
        ' IncomeAuto list alone selects the rows.
        sqlStr = "select distinct MatGroup , Remark , Account_2  from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  " & _
    "or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or " & _
    "PRM_DetailPaymentSeltalix.Incomeauto = 'E8' ) " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
     "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE1_1").Clear()
        Catch ex As Exception
        End Try
        MydataE1 = New Mydata(adoConn)
        MydataE1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1_1")

        ' Z group labels: IncomeAuto A20, A21 or A22, again with no IncomeType condition.
        sqlStr = "select  distinct MatGroup , Remark , Account_2 from        PNM_Cmb4 RIGHT OUTER JOIN" & _
     "      PNM_EmpType RIGHT OUTER JOIN" & _
     "          PNM_Position RIGHT OUTER JOIN" & _
     "        PNM_Cmb2 RIGHT OUTER JOIN" & _
     "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
     "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
     "     PRT_Payment LEFT OUTER JOIN" & _
     "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
     "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
     " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
     "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
     " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
     "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
     " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
     "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
     " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
     "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
     "  PRM_DetailPaymentSeltalix INNER JOIN" & _
     "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
     " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
     "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
     " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or " & _
        "PRM_DetailPaymentSeltalix.incomeauto='A22') " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
     "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixZ_1").Clear()
        Catch ex As Exception
        End Try
        MydataZ = New Mydata(adoConn)
        MydataZ.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ_1")

        ' OT group labels: IncomeType 'A' rows with IncomeAuto A2 to A7, exactly the rows the A
        ' group excludes.
        sqlStr = "select distinct MatGroup , Remark , Account_2 from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' " & _
    "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' Or " & _
     "PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' or " & _
     "PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' ) " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
     "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2" & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixOT_1").Clear()
        Catch ex As Exception
        End Try
        MydataOT = New Mydata(adoConn)
        MydataOT.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT_1")

        '''''''''''''''''''''''''''''''''''''
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode ,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
   "      PNM_EmpType RIGHT OUTER JOIN" & _
   "          PNM_Position RIGHT OUTER JOIN" & _
   "        PNM_Cmb2 RIGHT OUTER JOIN" & _
   "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
   "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
   "     PRT_Payment LEFT OUTER JOIN" & _
   "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
   "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
   " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
   "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
   " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
   "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
   " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
   "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
   " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
   "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
   "  PRM_DetailPaymentSeltalix INNER JOIN" & _
   "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
   " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
   "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
   " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' " & _
   "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' " & _
   "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' " & _
   "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' " & _
   "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' " & _
   "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' ) " & _
   "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & _
     "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark," & _
     " PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
     "  Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixA").Clear()
        Catch ex As Exception
        End Try

        ' Per-cost-center shape of the A group. The filters are the same as in its label query,
        ' with CostCenterCode added to the select and group by, and sum(Amount) per group. The
        ' value loop picks rows from this table with a CostCenterCode filter.
        MydataA.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA")

        ' Per-cost-center shape of the E group, with the same filters as its label query plus
        ' CostCenterCode and sum(Amount).
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
     "      PNM_EmpType RIGHT OUTER JOIN" & _
     "          PNM_Position RIGHT OUTER JOIN" & _
     "        PNM_Cmb2 RIGHT OUTER JOIN" & _
     "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
     "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
     "     PRT_Payment LEFT OUTER JOIN" & _
     "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
     "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
     " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
     "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
     " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
     "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
     " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
     "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
     " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
     "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
     "  PRM_DetailPaymentSeltalix INNER JOIN" & _
     "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
     " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
     "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
     " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5' " & _
     " and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and" & _
     " PRM_DetailPaymentSeltalix.Incomeauto <> 'E8' " & _
     " and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform' " & _
     " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
     "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE").Clear()
        Catch ex As Exception
        End Try

        MydataE.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE")
        ''''uniforn
        sqlStr = "select  distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
  "      PNM_EmpType RIGHT OUTER JOIN" & _
  "          PNM_Position RIGHT OUTER JOIN" & _
  "        PNM_Cmb2 RIGHT OUTER JOIN" & _
  "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
  "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
  "     PRT_Payment LEFT OUTER JOIN" & _
  "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
  "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
  " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
  "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
  " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
  "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
  " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
  "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
  " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
  "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
  "  PRM_DetailPaymentSeltalix INNER JOIN" & _
  "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
  " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "   where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
     " and PR_ConfigIncome.ID_Company = " & CompanyID & _
  " and IncomeType='E'  and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
    " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
     "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark," & _
     " PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixUni").Clear()
        Catch ex As Exception
        End Try

        ' Per-cost-center Uniform sums. The same Account_2 can return several rows for one cost
        ' center when MatGroup or Remark differ.
        MydataUni.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni")

        ' Per-cost-center shape of the E1 group (E5 to E8).
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount  from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where  " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  " & _
    "or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or " & _
    "PRM_DetailPaymentSeltalix.Incomeauto = 'E8' ) " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
     "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark," & _
     " PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE1").Clear()
        Catch ex As Exception
        End Try
        MydataE1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1")

        ' Per-cost-center shape of the Z group (A20 to A22).
        sqlStr = "select  distinct MatGroup , Remark , Account_2, CostCenterCode,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
     "      PNM_EmpType RIGHT OUTER JOIN" & _
     "          PNM_Position RIGHT OUTER JOIN" & _
     "        PNM_Cmb2 RIGHT OUTER JOIN" & _
     "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
     "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
     "     PRT_Payment LEFT OUTER JOIN" & _
     "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
     "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
     " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
     "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
     " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
     "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
     " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
     "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
     " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
     "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
     "  PRM_DetailPaymentSeltalix INNER JOIN" & _
     "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
     " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
     "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
     " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or " & _
        "PRM_DetailPaymentSeltalix.incomeauto='A22') " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
     "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark," & _
     " PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode " & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixZ").Clear()
        Catch ex As Exception
        End Try
        MydataZ.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ")

        ' Per-cost-center shape of the OT group (A2 to A7). These rows are used twice: written
        ' under their own labels and subtracted from the row 5 figure.
        sqlStr = "select distinct MatGroup , Remark , Account_2 , CostCenterCode,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
   "      PNM_EmpType RIGHT OUTER JOIN" & _
   "          PNM_Position RIGHT OUTER JOIN" & _
   "        PNM_Cmb2 RIGHT OUTER JOIN" & _
   "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
   "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
   "     PRT_Payment LEFT OUTER JOIN" & _
   "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
   "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
   " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
   "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
   " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
   "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
   " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
   "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
   " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
   "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
   "  PRM_DetailPaymentSeltalix INNER JOIN" & _
   "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
   " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
   "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
   " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' " & _
   "or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' Or " & _
    "PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' or " & _
    "PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' ) " & _
   "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
     "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2  , PRM_CostCenterCode.CostCenterCode " & _
     " Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixOT").Clear()
        Catch ex As Exception
        End Try
        MydataOT.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT")

        '''''''''''''''''''''''''''''''''''''
        sqlStr = "select  distinct MatGroup , Remark , Account_2, CostCenterCode,sum(Amount) as Amount , Count(PNT_Person.Personid) as NumPerson from        PNM_Cmb4 RIGHT OUTER JOIN" & _
   "      PNM_EmpType RIGHT OUTER JOIN" & _
   "          PNM_Position RIGHT OUTER JOIN" & _
   "        PNM_Cmb2 RIGHT OUTER JOIN" & _
   "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
   "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
   "     PRT_Payment LEFT OUTER JOIN" & _
   "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
   "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
   " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
   "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
   " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
   "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
   " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
   "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
   " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
   "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
   "  PRM_DetailPaymentSeltalix INNER JOIN" & _
   "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
   " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
        "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
        " and PR_ConfigIncome.ID_Company = " & CompanyID & _
        " and (PRM_DetailPaymentSeltalix.incomeauto='A0') " & _
         "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
         "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2 , PRM_CostCenterCode.CostCenterCode "

        Try
            ds.Tables("PRM_DetailPaymentSeltalixNet").Clear()
        Catch ex As Exception
        End Try
        MydataNet = New Mydata(adoConn)
        ' A0 rows per cost center, with sum(Amount) and Count(PNT_Person.Personid). The count
        ' covers payment rows with a person inside each group, so one person with two A0 payment
        ' rows in the period is counted twice. This query has no ORDER BY.
        MydataNet.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixNet")

        ''''''total

        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto <> 'A2' " & _
    "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A3' " & _
    "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A4' " & _
    "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A5' " & _
    "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A6' " & _
    "and PRM_DetailPaymentSeltalix.IncomeAuto <> 'A7' ) " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True'     and Amount <> 0   " & TmpYMP & _
        "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixA_S").Clear()
        Catch ex As Exception
        End Try
        ' Total shape of the A group: the same filters and grouping as its label query, with
        ' sum(Amount) and no CostCenterCode, so each label gets one amount across all cost centers
        ' of the group.
        MydataA.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixA_S")

        ' Total shape of the E group, written down the TOTAL column beside the deduction labels.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
   "      PNM_EmpType RIGHT OUTER JOIN" & _
   "          PNM_Position RIGHT OUTER JOIN" & _
   "        PNM_Cmb2 RIGHT OUTER JOIN" & _
   "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
   "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
   "     PRT_Payment LEFT OUTER JOIN" & _
   "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
   "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
   " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
   "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
   " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
   "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
   " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
   "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
   " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
   "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
   "  PRM_DetailPaymentSeltalix INNER JOIN" & _
   "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
   " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
   "  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
   " and PR_ConfigIncome.ID_Company = " & CompanyID & _
     " and IncomeType='E' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E5' " & _
   " and PRM_DetailPaymentSeltalix.Incomeauto <> 'E6' and PRM_DetailPaymentSeltalix.Incomeauto <> 'E7' and" & _
   " PRM_DetailPaymentSeltalix.Incomeauto <> 'E8' " & _
   " and PRM_DetailPaymentSeltalix.Account_2 <> 'Uniform' " & _
   " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0      " & TmpYMP & _
     "               group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE_S").Clear()
        Catch ex As Exception
        End Try
        MydataE.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE_S")

        ''''uniforn
        sqlStr = "select  distinct MatGroup , Remark , Account_2 , sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
  "      PNM_EmpType RIGHT OUTER JOIN" & _
  "          PNM_Position RIGHT OUTER JOIN" & _
  "        PNM_Cmb2 RIGHT OUTER JOIN" & _
  "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
  "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
  "     PRT_Payment LEFT OUTER JOIN" & _
  "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
  "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
  " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
  "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
  " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
  "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
  " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
  "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
  " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
  "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
  "  PRM_DetailPaymentSeltalix INNER JOIN" & _
  "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
  " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
  "   where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
  " and PR_ConfigIncome.ID_Company = " & CompanyID & _
  " and IncomeType='E'  and PRM_DetailPaymentSeltalix.Account_2 ='Uniform' " & _
    " and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0          " & TmpYMP & _
     "           group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixUni_S").Clear()
        Catch ex As Exception
        End Try
        ' Total shape of the Uniform rows.
        MydataUni.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixUni_S")

        ' Total shape of the E1 group.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount  from        PNM_Cmb4 RIGHT OUTER JOIN" & _
    "      PNM_EmpType RIGHT OUTER JOIN" & _
    "          PNM_Position RIGHT OUTER JOIN" & _
    "        PNM_Cmb2 RIGHT OUTER JOIN" & _
    "      PRM_CostCenterCode RIGHT OUTER JOIN" & _
    "     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
    "     PRT_Payment LEFT OUTER JOIN" & _
    "        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
    "       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
    " PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
    "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
    " PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
    " PNM_Position.PositionID = PNT_Person.PositionID ON" & _
    "        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
    " PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    "  PRM_DetailPaymentSeltalix INNER JOIN" & _
    "       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
    " PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
    "  where  " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and  (PRM_DetailPaymentSeltalix.Incomeauto = 'E5'  " & _
    "or PRM_DetailPaymentSeltalix.Incomeauto = 'E6' or PRM_DetailPaymentSeltalix.Incomeauto = 'E7' or " & _
    "PRM_DetailPaymentSeltalix.Incomeauto = 'E8' ) " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0     " & TmpYMP & _
     "                group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixE1_S").Clear()
        Catch ex As Exception
        End Try
        MydataE1.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixE1_S")

        ' Total shape of the Z group.
        sqlStr = "select  distinct MatGroup , Remark , Account_2,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
"      PNM_EmpType RIGHT OUTER JOIN" & _
"          PNM_Position RIGHT OUTER JOIN" & _
"        PNM_Cmb2 RIGHT OUTER JOIN" & _
"      PRM_CostCenterCode RIGHT OUTER JOIN" & _
"     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
"     PRT_Payment LEFT OUTER JOIN" & _
"        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
"       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
" PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
"       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
" PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
"  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
" PNM_Position.PositionID = PNT_Person.PositionID ON" & _
"        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
" PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
"     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
"  PRM_DetailPaymentSeltalix INNER JOIN" & _
"       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
" PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
"  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
 " and PR_ConfigIncome.ID_Company = " & CompanyID & _
    " and (PRM_DetailPaymentSeltalix.incomeauto='A20' or PRM_DetailPaymentSeltalix.incomeauto='A21' or " & _
        "PRM_DetailPaymentSeltalix.incomeauto='A22') " & _
    "and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "'  and status = 'True'  and Amount <> 0   " & TmpYMP & _
     "                  group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixZ_S").Clear()
        Catch ex As Exception
        End Try
        MydataZ.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixZ_S")


        ' Total shape of the OT group, the last block written to the TOTAL column.
        sqlStr = "select distinct MatGroup , Remark , Account_2 ,sum(Amount) as Amount from        PNM_Cmb4 RIGHT OUTER JOIN" & _
"      PNM_EmpType RIGHT OUTER JOIN" & _
"          PNM_Position RIGHT OUTER JOIN" & _
"        PNM_Cmb2 RIGHT OUTER JOIN" & _
"      PRM_CostCenterCode RIGHT OUTER JOIN" & _
"     PNM_Cmb1 ON PRM_CostCenterCode.Cmb2ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN" & _
"     PRT_Payment LEFT OUTER JOIN" & _
"        PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
"       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID ON" & _
" PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN" & _
"       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID ON" & _
" PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID LEFT OUTER JOIN" & _
"  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID ON" & _
" PNM_Position.PositionID = PNT_Person.PositionID ON" & _
"        PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID ON" & _
" PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN" & _
"     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
"  PRM_DetailPaymentSeltalix INNER JOIN" & _
"       PR_ConfigIncome ON PRM_DetailPaymentSeltalix.IncomeAuto = PR_ConfigIncome.IncomeAuto ON" & _
" PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
"  where " & WhereUser & WhereCompany & " and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & _
    " and PR_ConfigIncome.ID_Company = " & CompanyID & _
 " and IncomeType='A' and ( PRM_DetailPaymentSeltalix.IncomeAuto = 'A2' " & _
"or PRM_DetailPaymentSeltalix.IncomeAuto = 'A3' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A4' Or " & _
 "PRM_DetailPaymentSeltalix.IncomeAuto = 'A5' or PRM_DetailPaymentSeltalix.IncomeAuto = 'A6' or " & _
 "PRM_DetailPaymentSeltalix.IncomeAuto = 'A7' ) " & _
"and PNM_Cmb5.Cmb5Code ='" & sqlCmb5 & "' and status = 'True' and Amount <> 0       " & TmpYMP & _
 "              group by PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Account_2   Order By PRM_DetailPaymentSeltalix.MatGroup"

        Try
            ds.Tables("PRM_DetailPaymentSeltalixOT_S").Clear()
        Catch ex As Exception
        End Try
        MydataOT.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalixOT_S")


        ''''''''''''''''''''''''''total
        TotPerglobal = 0 : TotValueglobal = 0

        ''''distinct costcentercode
        headCol = 2
        ' headCol places headings and dataCol places values. Both start before column C, so the
        ' first cost center lands in column 3, and 2 + dataCol equals headCol for the same cost
        ' center.
        dataCol = 1

        For Each dr As System.Data.DataRow In ds.Tables("distinctCostCenterCode").Rows
            headCol = headCol + 1
            ' Row 3 takes the description and row 4 the code. Appending an empty string turns a
            ' DBNull code into empty text.
            wsBud.Cell(3, headCol).SetValue(dr("Description"))
            wsBud.Cell(4, headCol).SetValue(dr("CostCenterCode") & "")

        Next

        ''''''''''''''''''''

        headCol = headCol + 1
        ' TOTAL sits right after the last cost center. With three cost centers headCol ends at 5,
        ' and TOTAL goes to column 6.
        wsBud.Cell(3, headCol).SetValue("TOTAL")
        ' Starting at 6 puts the first label on row 7, leaving rows 5 and 6 for the net figure and
        ' the head count.
        rowNumber = 6

        ''account


        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixA_1").Rows
            ' Each A label takes the next row in column B and is recorded in the index with that
            ' row number.
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1

            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))
            ' account names the column read here. The label queries select only MatGroup, Remark
            ' and Account_2, so any other name makes the DataRow indexer throw. After the loop
            ' tmpAc_2 holds the value from the last A row, and it is shown beside SAP ACTUAL.
            tmpAc_2 = dr("" & account & "")

            ' The index stores the label exactly as Account_2, so later lookups match value rows
            ' to this sheet row by that text.
            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next

        ' The Total income row follows the A labels directly. Its cost center cells and its total
        ' cell are filled later by looking up this name.
        dk = dsI.Tables(incomeST).NewRow

        rowNumber = rowNumber + 1

        wsBud.Cell(rowNumber, 2).SetValue("Total income")

        dk("IncomeName") = "Total income"
        dk("Row") = rowNumber

        dsI.Tables(incomeST).Rows.Add(dk)
        ''''Total deduct

        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixE_1").Rows
            ' Each deduction label follows Total income, one sheet row per E row.
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1

            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))
            tmpTXT = dr("" & account & "")

            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next
        ' Total deduct follows the E labels and is filled later with each cost center's
        ' TotalDedcuction.
        dk = dsI.Tables(incomeST).NewRow

        rowNumber = rowNumber + 1

        wsBud.Cell(rowNumber, 2).SetValue("Total deduct")

        dk("IncomeName") = "Total deduct"
        dk("Row") = rowNumber

        dsI.Tables(incomeST).Rows.Add(dk)

        dk = dsI.Tables(incomeST).NewRow

        rowNumber = rowNumber + 1

        ' Column A gets the account value of the last A label row; with no A rows tmpAc_2 is still
        ' the empty text it started with.
        wsBud.Cell(rowNumber, 1).SetValue("" & tmpAc_2)
        wsBud.Cell(rowNumber, 2).SetValue("SAP ACTUAL")

        dk("IncomeName") = "SAP ACTUAL"
        dk("Row") = rowNumber

        dsI.Tables(incomeST).Rows.Add(dk)
        '''''''''''''''''''''''''''''''''uniforn
        Dim tmpaccno As String

        ' Uniform labels come after SAP ACTUAL. Unlike the A and E labels, each row also puts its
        ' own account value in column A.
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixUni_1").Rows
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1
            wsBud.Cell(rowNumber, 1).SetValue(dr("" & account & ""))
            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))

            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next

        ' EMPLOYEE PAY only marks a position in the layout. No value pass looks it up, and the
        ' total pass steps over it, so it has no figures.
        dk = dsI.Tables(incomeST).NewRow

        rowNumber = rowNumber + 1

        wsBud.Cell(rowNumber, 2).SetValue("EMPLOYEE PAY")

        dk("IncomeName") = "EMPLOYEE PAY"
        dk("Row") = rowNumber

        dsI.Tables(incomeST).Rows.Add(dk)

        ' E1 labels follow EMPLOYEE PAY, with their account value in column A.
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixE1_1").Rows
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1
            wsBud.Cell(rowNumber, 1).SetValue(dr("" & account & ""))
            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))

            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next

        ' The company pay row, like EMPLOYEE PAY, gets no figures, and the total pass steps over
        ' it.
        dk = dsI.Tables(incomeST).NewRow

        rowNumber = rowNumber + 1

        wsBud.Cell(rowNumber, 2).SetValue("company pay")

        dk("IncomeName") = "company pay"
        dk("Row") = rowNumber

        dsI.Tables(incomeST).Rows.Add(dk)
        ' Z labels follow company pay, with their account value in column A.
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixZ_1").Rows
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1
            wsBud.Cell(rowNumber, 1).SetValue(dr("" & account & ""))
            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))

            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next

        ' OT labels follow the Z labels directly with no separator row, and the total pass writes
        ' them the same way.
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixOT_1").Rows
            dk = dsI.Tables(incomeST).NewRow

            rowNumber = rowNumber + 1
            wsBud.Cell(rowNumber, 1).SetValue(dr("" & account & ""))
            wsBud.Cell(rowNumber, 2).SetValue(dr("Account_2"))

            dk("IncomeName") = dr("Account_2")
            dk("Row") = rowNumber

            dsI.Tables(incomeST).Rows.Add(dk)
        Next
        Dim TotalIncome As Double
        Dim TotalDedcuction As Double
        ' The value pass walks the cost centers in the same order as the heading pass, so dataCol
        ' starts again at 1 and column 2 + dataCol matches each heading.
        headCol = 2 : dataCol = 1
        TotalIncome = 0
        TotalDedcuction = 0
        For Each dr1 As System.Data.DataRow In ds.Tables("distinctCostCenterCode").Rows
            ' TotalIncome and TotalDedcuction belong to one cost center. They are reset here and
            ' added into the grand totals at the end of each pass.
            TotalIncome = 0
            TotalDedcuction = 0


            headCol = headCol + 1
            rowNumber = 6
            '''from employee pay
            Dim dr1Loop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            ' For each A row of this cost center, every index row whose label equals its Account_2
            ' (ignoring case) gets the amount. The amount is added to TotalIncome once per
            ' matching index row, so a label with no index row adds nothing, and a label listed
            ' twice is written and added twice.
            For i = 0 To dr1Loop.Length - 1                       'Loop through each row in the table.

                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = dr1Loop(i)("Account_2") Then
                        ' CInt turns the index's string row number back into a sheet row, and the
                        ' amount object from the query is passed to SetValue as it is.
                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(dr1Loop(i)("Amount"))
                        TotalIncome = TotalIncome + dr1Loop(i)("Amount")
                    End If

                Next
            Next

            ' The A rows are selected again only to decide whether Total income is written. With
            ' none the cell stays empty; otherwise the finished TotalIncome is written once per A
            ' row, always with the same value.
            dr1Loop = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")

            For i = 0 To dr1Loop.Length - 1                       'Loop through each row in the table.
                If dr1Loop.Length <> 0 Then

                    For Each dr As Object In dsI.Tables(incomeST).Rows
                        If dr("Incomename") = "Total income" Then
                            wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(TotalIncome)
                        End If

                    Next
                End If
            Next

            ' Deductions follow the same pattern: each E row is written under its label and added
            ' into TotalDedcuction for every matching index row.
            Dim drELoop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixE").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            For idxE As Integer = 0 To drELoop.Length - 1                       'Loop through each row in the table.


                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = drELoop(idxE)("Account_2") Then
                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(drELoop(idxE)("Amount"))
                        TotalDedcuction = TotalDedcuction + drELoop(idxE)("Amount")
                    End If

                Next
            Next

            ' Total deduct is written only when this cost center has E rows, so a cost center
            ' without deductions leaves that cell empty.
            drELoop = ds.Tables("PRM_DetailPaymentSeltalixE").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")

            For idxDed As Integer = 0 To drELoop.Length - 1                       'Loop through each row in the table.
                If drELoop.Length <> 0 Then

                    For Each dr As Object In dsI.Tables(incomeST).Rows

                        If dr("Incomename") = "Total deduct" Then
                            wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(TotalDedcuction)
                        End If

                    Next
                End If
            Next
            ' SAP ACTUAL is TotalIncome minus TotalDedcuction; for example, 50000 less 8000 gives
            ' 42000. It is written only when the cost center has A rows, so one with deductions
            ' but no income gets no SAP ACTUAL cell.
            dr1Loop = ds.Tables("PRM_DetailPaymentSeltalixA").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            For i = 0 To dr1Loop.Length - 1                       'Loop through each row in the table.
                If dr1Loop.Length <> 0 Then

                    For Each dr As Object In dsI.Tables(incomeST).Rows
                        If dr("Incomename") = "SAP ACTUAL" Then
                            wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(TotalIncome - TotalDedcuction)
                        End If

                    Next
                End If
            Next

            '''uniform
            Dim drS1() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixUni").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            ' Only the first Uniform row of this cost center is written, and it is not added to
            ' any total.
            If drS1.Length <> 0 Then

                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = drS1(0)("Account_2") Then

                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(drS1(0)("Amount"))

                    End If

                Next

            End If

            ' E1 amounts are written under their labels but are not added to TotalIncome or
            ' TotalDedcuction.
            Dim drE1Loop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixE1").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            For k = 0 To drE1Loop.Length - 1

                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = drE1Loop(k)("Account_2") Then

                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(drE1Loop(k)("Amount"))

                    End If

                Next


            Next

            ' Z amounts are written under their labels and, like E1, stay out of every total.
            Dim drZLoop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixZ").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            For idxZ As Integer = 0 To drZLoop.Length - 1

                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = drZLoop(idxZ)("Account_2") Then

                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(drZLoop(idxZ)("Amount"))

                    End If

                Next


            Next
            ''''''''''tot ot
            Dim drOTLoop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixOT").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            ' A2 to A7 amounts are written under their own labels here and subtracted from the row
            ' 5 figure below.
            For otIndex = 0 To drOTLoop.Length - 1

                For Each dr As Object In dsI.Tables(incomeST).Rows
                    If dr("Incomename") = drOTLoop(otIndex)("Account_2") Then
                        wsBud.Cell(CInt(dr("Row")), 2 + dataCol).SetValue(drOTLoop(otIndex)("Amount"))
                    End If

                Next
            Next

            '''''''''''end ot
            '''''''''number of employee
            Dim drNetLoop() As DataRow = ds.Tables("PRM_DetailPaymentSeltalixNet").Select(" CostCenterCode= '" & dr1("CostCenterCode") & "' ")
            Dim drs2s() As DataRow
            ' Each A0 row of this cost center writes rows 5 and 6 of its column. When there is
            ' more than one such row (differing MatGroup, Remark or Account_2), the last one stays
            ' visible. TotValueglobal and TotPerglobal still add up all of them, and the A2 to A7
            ' sum is subtracted once per A0 row.
            For idxNet As Integer = 0 To drNetLoop.Length - 1


                ' This first write is replaced by the net figure a few lines down.
                wsBud.Cell(5, 2 + dataCol).SetValue(drNetLoop(idxNet)("Amount"))

                ' Selects the same A2 to A7 rows as drOTLoop. Val on the text form gives 0 for an
                ' empty amount, so a null sum subtracts nothing.
                drs2s = ds.Tables("PRM_DetailPaymentSeltalixOT").Select(" CostCenterCode= '" & drNetLoop(idxNet)("CostCenterCode") & "' ")
                If drs2s.Length = 0 Then
                    tmpTotegeneral = 0
                Else
                    tmpTotegeneral = 0
                    For Each drOT As DataRow In drs2s
                        tmpTotegeneral += Val(drOT("Amount") & "")
                    Next
                End If
                ' Row 5 holds the A0 amount less the sum of this cost center's A2–A7 rows, for
                ' example 40000 - 3000 = 37000. When the cost center has no A2–A7 rows nothing is
                ' subtracted. The same difference is added into the grand total for row 5.
                wsBud.Cell(5, 2 + dataCol).SetValue(drNetLoop(idxNet)("Amount") - tmpTotegeneral)
                TotValueglobal = TotValueglobal + (drNetLoop(idxNet)("Amount") - tmpTotegeneral)

                ' Row 6 shows NumPerson from the A0 query, and the same count is added into the
                ' head count for the TOTAL column.
                wsBud.Cell(6, 2 + dataCol).SetValue(drNetLoop(idxNet)("NumPerson"))
                TotPerglobal = TotPerglobal + drNetLoop(idxNet)("NumPerson")
            Next

            '''''''''end number
            dataCol = dataCol + 1

            ' After each cost center the grand totals grow. For example, cost centers with
            ' 50000/8000 and 30000/5000 give 80000 income, 13000 deductions and 67000 difference.
            TotoldCashglobal = TotoldCashglobal + TotalIncome
            TotCash = TotCash + TotalDedcuction
            TotalTran = TotalTran + (TotalIncome - TotalDedcuction)
        Next
        '''''''''''''''''''''''total all'''''''''''''''''''''''''''''''''''''''''''''
        wsBud.Cell(5, 2 + dataCol).SetValue(TotValueglobal)
        wsBud.Cell(6, 2 + dataCol).SetValue(TotPerglobal)

        Dim removeRow As Integer
        ' removeRow walks down the TOTAL column from row 7 and must step exactly as the label
        ' layout did: one row per _S row and one per summary label. Each _S table therefore has to
        ' return the same rows in the same order as the _1 table that laid out its labels. Both
        ' queries share the same filters, grouping and MatGroup ordering.
        removeRow = 7


        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixA_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1

        Next
        ' The Total income total comes from the sum of the per-cost-center TotalIncome values, not
        ' from the _S table.
        wsBud.Cell(removeRow, 2 + dataCol).SetValue(TotoldCashglobal)
        removeRow = removeRow + 1

        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixE_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1

        Next
        ' Total deduct takes the summed deductions, and the next row, SAP ACTUAL, takes the summed
        ' differences.
        wsBud.Cell(removeRow, 2 + dataCol).SetValue(TotCash)
        removeRow = removeRow + 1
        wsBud.Cell(removeRow, 2 + dataCol).SetValue(TotalTran)
        removeRow = removeRow + 1

        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixUni_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1

        Next

        ' Steps over the EMPLOYEE PAY row, which has no total.
        removeRow = removeRow + 1
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixE1_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1
        Next

        ' Steps over the company pay row, which has no total.
        removeRow = removeRow + 1
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixZ_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1
        Next
        ' OT totals follow the Z totals directly, matching the label layout.
        For Each dr As Object In ds.Tables("PRM_DetailPaymentSeltalixOT_S").Rows
            wsBud.Cell(removeRow, 2 + dataCol).SetValue(dr("Amount"))
            removeRow = removeRow + 1
        Next
        ''''''''''total

        If Cmb5 = "DL" Then
            ' Option Compare Text makes this match "dl" too. Whatever text tobudgetuse holds after
            ' SumManhours is placed two rows below the last total row: "DL SC" in column D, then
            ' "Man Hour" in column C and the value in column D on the next row. Appending an empty
            ' string turns Nothing into empty text.
            Call SumManhours(tobudgetuse)
            removeRow = removeRow + 2
            wsBud.Cell(removeRow, 4).SetValue("DL SC")
            wsBud.Cell(removeRow + 1, 3).SetValue("Man Hour")

            wsBud.Cell(removeRow + 1, 4).SetValue(Trim(tobudgetuse) & "")
        End If

        ' Empties the label index and removes it from dsI, so the next run can add a table named
        ' incomeST again.
        dtI.Clear() : dsI.Tables.Clear()
        ' DoEvents lets pending window messages run before the progress bar is hidden and the file
        ' work starts.
        Application.DoEvents()
        XtraProgressBar1.Visible = False
        ' The name carries the group code and the current time as HHmmss; group DL at 14:30:05
        ' gives DL_TmpData143005.xlsx. Two runs in the same second produce the same name.
        filefunex = Cmb5 & "_TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        revrow1 = ""
        revrow1 = Application.StartupPath
        Try

            ' There is one folder per group under the program's startup folder. MkDir throws when
            ' the folder already exists, and the empty Catch ignores that.
            MkDir(revrow1 & "\" & "tmpExcel_" + Cmb5)
        Catch ex As Exception

        End Try
        Dim strAllFile() As String
        Dim StrFilea As String
        Try
            ' Every .xlsx left in the group's folder is deleted first. Each delete has its own
            ' Try, so a file that cannot be removed, such as one still open, is skipped and the
            ' rest continue.
            strAllFile = Directory.GetFiles(revrow1 & "\" & "tmpExcel_" + Cmb5, "*.xlsx")
            For Each StrFilea In strAllFile
                Try
                    File.Delete(StrFilea)
                Catch ex As Exception

                End Try
            Next

            ' If listing the folder or saving fails, Err.Description is shown in a message box.
            ' The open attempt below still runs either way.
            wbBud.SaveAs(revrow1 & "\" & "tmpExcel_" & Cmb5 & "\" & filefunex)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try

            ' Process.Start with a file path hands it to the shell, which opens the workbook in
            ' the program registered for .xlsx; any failure here is ignored.
            Process.Start(revrow1 & "\" & "tmpExcel_" & Cmb5 & "\" & filefunex)
        Catch ex As Exception

        End Try
    End Sub
End Class
