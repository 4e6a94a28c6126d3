' Builds a labour cost workbook with ClosedXML for the chosen pay period, saves it and opens it.
' For each Cmb6 code, and each Cmb2 code inside it, four aggregate queries run per income list
' entry. They give amounts and distinct person counts for the 'Direct' and 'Indirect' cost
' centers, plus separate counts for the ChkNation=1 subset. Indirect figures fill columns 3-8,
' direct figures fill 9-14, and their sum goes in 15. Three tiers of accumulators (per Cmb2
' first-letter group, per Cmb6 code, overall) become Total rows when their key changes and once
' more after the loop. Option Compare Text makes every string = and <> below case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the month, year and period controls and the WhereUser, WhereCompany, CompanyID and
    ''' GroupOrderby(1) values, and must build TmpYMP and the code tables before the main loop uses
    ''' them. Only table clears, folder work, saving and launching are wrapped in Try; any other
    ''' exception propagates to the caller with the progress bar still visible.
    ''' </summary>
    Sub thaicoat()
        ' First character of the current Cmb2 code and of the one seen before it; a change between
        ' them closes the running Cmb2 group with a Total row.
        Dim tmpCmb2Group, tmpCmb2GroupOld As String
        ' Trimmed Cmb6 code of the current outer row and of the previous one; tmpCMb6 stays
        ' Nothing through the first pass, which keeps the group-closing block from running before
        ' any data exists.
        Dim tmpCMb6s, tmpCMb6 As String
        Dim tmppath As String
        ' Both are built on adoConn and serve only the four code-list calls; every per-entry query
        ' below goes through da instead.
        Dim MySql As Mydata
        Dim MySql2 As Mydata

        ' subtotal of a Cmb2 group
        Dim TotalInFog As Integer
        ' Keyed by the first character of Cmb2Code, not the whole code. In* fields take 'Indirect'
        ' cost center results and Direct* fields take 'Direct' ones. *Fog fields hold the
        ' ChkNation=1 counts and *Thai the remaining distinct persons.
        Dim TotalInThai As Integer
        Dim TotalDirectFog As Integer
        Dim TotalDirectThai As Integer
        Dim TotalSalaryIn As Double
        Dim TotalOTIn As Double
        Dim TotalAllowIn As Double
        ' *AllIn and *AllDirect sum salary, overtime and allowance for one cost center, and *Grand
        ' adds both cost centers together.
        Dim TotalAllIn As Double
        Dim TotalSalaryDirect As Double
        Dim TotalOTDirect As Double
        Dim TotalAllowDirect As Double
        Dim TotalAllDirect As Double
        Dim TotalGrand As Double

        ' subtotal of a Cmb6
        Dim Total6InFog As Integer
        ' Cleared only when the Cmb6 code changes, so after the loop they still hold the last Cmb6
        ' code's figures, which the closing Cmb6 total and the BSP summary rows read.
        Dim Total6InThai As Integer
        Dim Total6DirectFog As Integer
        Dim Total6DirectThai As Integer
        Dim Total6SalaryIn As Double
        Dim Total6OTIn As Double
        Dim Total6AllowIn As Double
        Dim Total6AllIn As Double
        Dim Total6SalaryDirect As Double
        Dim Total6OTDirect As Double
        Dim Total6AllowDirect As Double
        Dim Total6AllDirect As Double
        Dim Total6Grand As Double

        ' grand total
        Dim GTotalInFog As Integer
        ' Never cleared inside the loop; they accumulate every Cmb6 code and feed the Grand Total
        ' row and the right-hand TOTAL summary line.
        Dim GTotalInThai As Integer
        Dim GTotalDirectFog As Integer
        Dim GTotalDirectThai As Integer
        Dim GTotalSalaryIn As Double
        Dim GTotalOTIn As Double
        Dim GTotalAllowIn As Double
        Dim GTotalAllIn As Double
        Dim GTotalSalaryDirect As Double
        Dim GTotalOTDirect As Double
        Dim GTotalAllowDirect As Double
        Dim GTotalAllDirect As Double
        Dim GTotalGrand As Double

        ' BKK summary
        Dim BkkThai As Integer
        ' Overwritten, not added to, each time a Cmb6 code is closed inside the loop, so they end
        ' holding the next-to-last Cmb6 code's totals; with a single Cmb6 code they remain 0.
        Dim BkkSalary As Double
        Dim BkkOT As Double
        Dim BkkAllow As Double
        Dim BkkAll As Double

        ' Running amounts for the current Cmb2 code across all its income entries, reset for each
        ' Cmb2 code; they are written to columns 14 and 8, and their sum to column 15.
        Dim RowDirect As Double
        Dim RowIn As Double
        ' ChkNation=1 person counts for the current income entry, taken as 0 when the count query
        ' returns no row.
        Dim TmpDirectFog As Integer
        Dim TmpInFog As Integer
        ' One-based index shared by IncomeList, incomenot and captionListT, so the three lists
        ' must line up entry for entry.
        Dim iPlus As Integer
        ' Spliced verbatim into an IN (...) list of income keys; its first four characters are
        ' also compared with 'A1' and 'A2' to choose the salary, overtime or allowance column.
        Dim sql10 As Object
        Dim tmpIncomeT As Object
        ' Lookup results from PNM_CMB6N and PNM_CMB2N used only to fetch display names; each use
        ' reads element 0 directly.
        Dim Row6 As DataRow()
        Dim Row2t As DataRow()

        ' The workbook lives in memory until SaveAs near the end, so an exception anywhere before
        ' that leaves no file on disk.
        Dim exc As New ClosedXML.Excel.XLWorkbook
        Dim exw As ClosedXML.Excel.IXLWorksheet = exc.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ' The title sits in row 1 at column 7 and the headers in row 2; data writing starts at row
        ' 3, where xCount begins.
        exw.Cell(1, 7).SetValue("LABOUR COST REPORT IN " & mccMonth.Text & " " & ccmYear.Text)
        ' Columns 3-8 are filled from the 'Indirect' queries and 9-14 from the 'Direct' queries;
        ' in each block J receives the ChkNation=1 count and T the remaining distinct persons.
        exw.Cell(2, 1).SetValue("Code")
        exw.Cell(2, 2).SetValue("Department Name")
        exw.Cell(2, 3).SetValue("J")
        exw.Cell(2, 4).SetValue("T")
        exw.Cell(2, 5).SetValue("Salary")
        exw.Cell(2, 6).SetValue("Overtime")
        exw.Cell(2, 7).SetValue("Allowance")
        exw.Cell(2, 8).SetValue("Total")
        exw.Cell(2, 9).SetValue("J")
        exw.Cell(2, 10).SetValue("T")
        exw.Cell(2, 11).SetValue("Salary")
        exw.Cell(2, 12).SetValue("Overtime")
        exw.Cell(2, 13).SetValue("Allowance")
        exw.Cell(2, 14).SetValue("Total")
        exw.Cell(2, 15).SetValue("G-Total")

        ' Three period modes are checked in this order: a month range when MccMonth2 has text, a
        ' whole single month when chkmonth is ticked, and otherwise one pay period of one month.
        ' Only the year part of ccmYear is used.
        If MccMonth2.Text <> "" Then
            ' The range compares the string PayYear + PayMonth, so both months are padded to two
            ' digits. Months 3 to 11 give bounds ending in '03' and '11'. Unpadded, '3' would sort
            ' after '11' and nothing would match. Both bounds use the same year, so a range cannot
            ' span a year change.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' The period text has its single quotes doubled so it stays inside the SQL literal,
            ' then it is trimmed and padded so a typed '1' matches a stored '01'.
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "' " & _
                                  "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  " & _
                                  "and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        ' Wh is appended after TmpYMP in every WHERE clause below, together with WhereUser and
        ' WhereCompany.
        Wh = _Wh()

        ' xCount is the current sheet row; each new row is made by incrementing it before writing,
        ' so every write targets the most recently opened row.
        Dim xCount As Integer = 0
        Dim TmpcountSalary As Integer = 0
        Dim count As Integer = 0
        Dim i As Integer = 0
        Dim xPlus As Integer = 0

        ' This distinct list drives the outer loop. The '-' code is excluded here and from every
        ' lookup table, so persons under it never appear.
        sqlStr = "select distinct (Cmb6Code)  from PNM_CMB6 where Cmb6Code <> '-' Order by PNM_Cmb6.Cmb6Code"
        Try
            ' Wrapped in an empty Try because the named table does not exist in ds on the first
            ' run, where ds.Tables returns Nothing and Clear throws; the same name is then passed
            ' to GetDataset.
            ds.Tables("PNM_CMB6").Clear()
        Catch ex As Exception
        End Try

        MySql = New Mydata(adoConn)
        MySql.GetDataset(ds, sqlStr, "PNM_CMB6")

        ' The full rows are kept apart from the distinct list and serve as the lookup for
        ' Cmb6NameE in the Cmb6 total rows.
        sqlStr = "select *  from PNM_CMB6 where Cmb6Code <> '-' Order by PNM_Cmb6.Cmb6Code"
        Try
            ds.Tables("PNM_CMB6N").Clear()
        Catch ex As Exception
        End Try

        MySql.GetDataset(ds, sqlStr, "PNM_CMB6N")
        '' Common Data Cmb2 
        sqlStr = "  select distinct(Cmb2Code) from PNM_CMB2 where Cmb2Code <> '-' Group by Cmb2Code Order by PNM_Cmb2.Cmb2Code "
        Try
            ds.Tables("PNM_CMB2").Clear()
        Catch ex As Exception
        End Try

        MySql2 = New Mydata(adoConn)
        ' The Cmb2 codes come back sorted, which the first-letter grouping depends on: codes
        ' sharing a first character are adjacent, so a change of letter means the previous group
        ' is complete.
        MySql2.GetDataset(ds, sqlStr, "PNM_CMB2")

        sqlStr = "select * from PNM_CMB2 where Cmb2Code <> '-' Order by PNM_Cmb2.Cmb2Code "
        Try
            ds.Tables("PNM_CMB2N").Clear()
        Catch ex As Exception
        End Try

        ' The full Cmb2 rows supply Cmb2NameT for column 2 of each data row.
        MySql2.GetDataset(ds, sqlStr, "PNM_CMB2N")

        '-------------Showing Bar---------------------------------'
        PgBar(0) = ds.Tables("PNM_CMB6").Rows.Count
        ' PgBar(0) holds the number of Cmb6 codes and PgBar(1) the number finished; with no codes
        ' the loop never runs, so the division in the progress update is never reached.
        PgBar(1) = 0
        Me.XtraProgressBar1.Visible = True
        Me.XtraProgressBar1.BarValue = 0

        ' Starting at 3 puts the first Cmb6 code label directly under the header row; that code's
        ' first data row is then 4.
        xCount = 3
        TotalInThai = 0
        TotalDirectThai = 0
        TotalInFog = 0
        TotalDirectFog = 0
        TotalSalaryIn = 0
        TotalOTIn = 0
        TotalAllowIn = 0
        TotalAllIn = 0
        TotalSalaryDirect = 0
        TotalOTDirect = 0
        TotalAllowDirect = 0
        TotalAllDirect = 0
        TotalGrand = 0
        Total6InThai = 0
        Total6DirectThai = 0
        Total6InFog = 0
        Total6DirectFog = 0
        Total6SalaryIn = 0
        Total6OTIn = 0
        Total6AllowIn = 0
        Total6AllIn = 0
        Total6SalaryDirect = 0
        Total6OTDirect = 0
        Total6AllowDirect = 0
        Total6AllDirect = 0
        Total6Grand = 0
        GTotalInThai = 0
        GTotalInFog = 0
        GTotalDirectThai = 0
        GTotalDirectFog = 0
        GTotalSalaryIn = 0
        GTotalOTIn = 0
        GTotalAllowIn = 0
        GTotalAllIn = 0
        GTotalSalaryDirect = 0
        GTotalOTDirect = 0
        GTotalAllowDirect = 0
        GTotalAllDirect = 0
        GTotalGrand = 0
        BkkThai = 0
        BkkSalary = 0
        BkkOT = 0
        BkkAllow = 0
        BkkAll = 0

        ' Set to 'F' when the current Cmb6 code writes its first data row, which suppresses the
        ' Cmb2 group Total row for that pass. It returns to 'T' at every Cmb2 code.
        Dim tmpSubTotal As String = "T"

        ' Each pass handles one Cmb6 code. The previous code's totals are closed at the start of
        ' the next pass, and the last code's totals after the loop.
        For Each Row0 As DataRow In ds.Tables("PNM_CMB6").Rows
            ' Reset for each Cmb6 code and incremented on every data-bearing entry; only the value
            ' 1 is tested, to place the Cmb6 code label on the row above the code's first data
            ' row.
            TmpcountSalary = 1
            tmpCMb6s = Trim(Row0("Cmb6Code") & "")
            ' tmpCMb6 <> Nothing is false for an empty string too, because VB compares a Nothing
            ' string as ''. With codes X then Y, nothing closes at X; at Y, the group Total and
            ' X's Total are written before any Y data.
            If tmpCMb6s <> tmpCMb6 And tmpCMb6 <> Nothing Then
                ' Looks up the previous code, not the current one, because the rows written here
                ' close the previous code; both lists come from PNM_CMB6 under the same filter.
                Row6 = ds.Tables("PNM_CMB6N").Select("Cmb6Code= '" & tmpCMb6 & "' ")

                ' Closes the Cmb2 group still open from the previous Cmb6 code before that code's
                ' own total, so each Cmb6 block ends with a group Total followed by a named Cmb6
                ' Total.
                xCount = xCount + 1
                exw.Cell(xCount, 1).SetValue("")
                exw.Cell(xCount, 2).SetValue("Total")
                exw.Cell(xCount, 3).SetValue(Val(TotalInFog & ""))
                exw.Cell(xCount, 4).SetValue(Val(TotalInThai & ""))
                exw.Cell(xCount, 5).SetValue(Val(TotalSalaryIn & ""))
                exw.Cell(xCount, 6).SetValue(Val(TotalOTIn & ""))
                exw.Cell(xCount, 7).SetValue(Val(TotalAllowIn & ""))
                exw.Cell(xCount, 8).SetValue(Val(TotalAllIn & ""))
                exw.Cell(xCount, 9).SetValue(Val(TotalDirectFog & ""))
                exw.Cell(xCount, 10).SetValue(Val(TotalDirectThai & ""))
                exw.Cell(xCount, 11).SetValue(Val(TotalSalaryDirect & ""))
                exw.Cell(xCount, 12).SetValue(Val(TotalOTDirect & ""))
                exw.Cell(xCount, 13).SetValue(Val(TotalAllowDirect & ""))
                exw.Cell(xCount, 14).SetValue(Val(TotalAllDirect & ""))
                exw.Cell(xCount, 15).SetValue(Val(TotalGrand & ""))

                TotalInThai = 0
                TotalDirectThai = 0
                TotalInFog = 0
                TotalDirectFog = 0
                TotalSalaryIn = 0
                TotalOTIn = 0
                TotalAllowIn = 0
                TotalAllIn = 0
                TotalSalaryDirect = 0
                TotalOTDirect = 0
                TotalAllowDirect = 0
                TotalAllDirect = 0
                TotalGrand = 0

                ' Together with tmpSubTotal = 'F', this keeps the next Cmb6 code's first data row
                ' from writing a second, empty group Total right after the one just written.
                tmpCmb2GroupOld = tmpCmb2Group

                xCount = xCount + 1
                exw.Cell(xCount, 1).SetValue("")
                ' Column 2 reads the previous code's Cmb6NameE followed by ' Total'; the other
                ' columns mirror the layout of a data row.
                exw.Cell(xCount, 2).SetValue(Trim(Row6(0)("Cmb6NameE") & "") & " Total")
                exw.Cell(xCount, 3).SetValue(Val(Total6InFog & ""))
                exw.Cell(xCount, 4).SetValue(Val(Total6InThai & ""))
                exw.Cell(xCount, 5).SetValue(Val(Total6SalaryIn & ""))
                exw.Cell(xCount, 6).SetValue(Val(Total6OTIn & ""))
                exw.Cell(xCount, 7).SetValue(Val(Total6AllowIn & ""))
                exw.Cell(xCount, 8).SetValue(Val(Total6AllIn & ""))
                exw.Cell(xCount, 9).SetValue(Val(Total6DirectFog & ""))
                exw.Cell(xCount, 10).SetValue(Val(Total6DirectThai & ""))
                exw.Cell(xCount, 11).SetValue(Val(Total6SalaryDirect & ""))
                exw.Cell(xCount, 12).SetValue(Val(Total6OTDirect & ""))
                exw.Cell(xCount, 13).SetValue(Val(Total6AllowDirect & ""))
                exw.Cell(xCount, 14).SetValue(Val(Total6AllDirect & ""))
                exw.Cell(xCount, 15).SetValue(Val(Total6Grand & ""))

                ' If the closing code had 12 indirect and 30 direct non-ChkNation persons, BkkThai
                ' becomes 42; the next code to close replaces these values rather than adding to
                ' them.
                BkkThai = Total6InThai + Total6DirectThai
                BkkSalary = Total6SalaryIn + Total6SalaryDirect
                BkkOT = Total6OTIn + Total6OTDirect
                BkkAllow = Total6AllowIn + Total6AllowDirect
                BkkAll = Total6AllIn + Total6AllDirect

                ' Moves past the Cmb6 total row so the next code's label in column 1 gets a row of
                ' its own before its first data row.
                xCount = xCount + 1
                Total6InThai = 0
                Total6DirectThai = 0
                Total6InFog = 0
                Total6DirectFog = 0
                Total6SalaryIn = 0
                Total6OTIn = 0
                Total6AllowIn = 0
                Total6AllIn = 0
                Total6SalaryDirect = 0
                Total6OTDirect = 0
                Total6AllowDirect = 0
                Total6AllDirect = 0
                Total6Grand = 0
            End If

            ' Every Cmb2 code is queried under every Cmb6 code, so work grows as Cmb6 codes × Cmb2
            ' codes × income entries × 4 queries; 3 × 20 × 3 gives 720 queries. Combinations with
            ' no payments write nothing.
            For Each Row2 As DataRow In ds.Tables("PNM_CMB2").Rows

                ' Cleared per Cmb2 code so columns 8, 14 and 15 show only this code's amounts
                ' summed over its income entries.
                RowDirect = 0
                RowIn = 0

                tmpSubTotal = "T"

                ' A new sheet row is opened only by an entry whose text begins with 'A1'. 'A2'
                ' entries fill overtime and all others fill allowance in that same row. The 'A1'
                ' entry must therefore precede the others for each row to be opened before it is
                ' filled.
                For iPlus = 1 To IncomeList.Count
                    ' The entry's text both restricts the queries below to its income keys and,
                    ' through its prefix, chooses the target column.
                    sql10 = incomenot(iPlus)

                    ' Yields at most one row because the GROUP BY keys are each filtered to one
                    ' value; no matching payments gives zero rows, not a row of zeros. Each amount
                    ' is multiplied by its incomeTypenum before summing, and NPerson counts
                    ' distinct persons, not payments.
                    sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount,Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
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
                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    ' TmpYMP and the literal fragments each begin with ' and ', so they attach to
                    ' whatever condition the preceding text ends with.
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & _
                             "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    ' Codes from the current rows have single quotes doubled before entering the
                    ' literals. The cost center is fixed to 'Direct' here; the next query is
                    ' identical except for 'Indirect'.
                    sqlStr += " and incometype in('A','E','Z')  " & " and PR_ConfigIncome.incomeauto in (" & sql10 & ") and PNM_Cmb6.Cmb6Code= '" & Replace(Row0("Cmb6Code") & "", "'", "''") & "' and  PNM_Cmb2.Cmb2Code= '" & Replace(Row2("Cmb2Code") & "", "'", "''") & "' and PRM_CostCenter.CostCenterCode= 'Direct' "
                    sqlStr += " group by PNM_Cmb6.Cmb6Code, PNM_Cmb2.Cmb2Code "

                    Try
                        ' Cleared before each load so the Rows.Count tests below see only this
                        ' query's result, not one left from an earlier entry or code.
                        ds.Tables("ExportDirect").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportDirect")

                    ' Indirect counterpart of the query above; its row, if any, feeds columns 3-8.
                    sql = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount,Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                    sql = sql & " FROM PRT_DataPay "
                    sql = sql & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sql = sql & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sql = sql & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sql = sql & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sql = sql & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sql = sql & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sql = sql & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sql = sql & " LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sql = sql & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & _
                          "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sql += " and incometype in('A','E','Z')  " & " and PR_ConfigIncome.incomeauto in (" & sql10 & ") and PNM_Cmb6.Cmb6Code= '" & Replace(Row0("Cmb6Code") & "", "'", "''") & "' and  PNM_Cmb2.Cmb2Code= '" & Replace(Row2("Cmb2Code") & "", "'", "''") & "' and PRM_CostCenter.CostCenterCode= 'Indirect'  "
                    sql += " group by PNM_Cmb6.Cmb6Code, PNM_Cmb2.Cmb2Code "

                    Try
                        ds.Tables("ExportIn").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sql, "ExportIn")

                    'Foreigner
                    sqlStr = "  SELECT  Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                    ' Same joins and filters with PNT_Person.ChkNation=1 added, selecting only the
                    ' distinct person count. It is later subtracted from the Direct NPerson to
                    ' give column 10.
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
                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & _
                             "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and PNT_Person.ChkNation=1 " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z')  " & " and PR_ConfigIncome.incomeauto in (" & sql10 & ") and PNM_Cmb6.Cmb6Code= '" & Replace(Row0("Cmb6Code") & "", "'", "''") & "' and  PNM_Cmb2.Cmb2Code= '" & Replace(Row2("Cmb2Code") & "", "'", "''") & "' and PRM_CostCenter.CostCenterCode= 'Direct' "
                    sqlStr += " group by PNM_Cmb6.Cmb6Code, PNM_Cmb2.Cmb2Code "

                    Try
                        ds.Tables("ExportDirectFog").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportDirectFog")
                    If ds.Tables("ExportDirectFog").Rows.Count <> 0 Then
                        ' Item & '' turns DBNull into '' and Val('') is 0, so a null count reads
                        ' as 0, just as a missing row does.
                        TmpDirectFog = Val(ds.Tables("ExportDirectFog").Rows(0).Item("NPerson") & "")
                    Else
                        TmpDirectFog = 0
                    End If

                    'Foreigner
                    sql = "  SELECT  Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                    ' Indirect counterpart of the ChkNation=1 count, subtracted from the Indirect
                    ' NPerson for column 4.
                    sql = sql & " FROM PRT_DataPay "
                    sql = sql & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sql = sql & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sql = sql & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sql = sql & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sql = sql & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sql = sql & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sql = sql & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sql = sql & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sql = sql & " LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sql = sql & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & _
                          "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  and PNT_Person.ChkNation=1 " & GroupOrderby(1)
                    sql += " and incometype in('A','E','Z')  " & " and PR_ConfigIncome.incomeauto in (" & sql10 & ") and PNM_Cmb6.Cmb6Code= '" & Replace(Row0("Cmb6Code") & "", "'", "''") & "' and  PNM_Cmb2.Cmb2Code= '" & Replace(Row2("Cmb2Code") & "", "'", "''") & "' and PRM_CostCenter.CostCenterCode= 'Indirect'  "
                    sql += " group by PNM_Cmb6.Cmb6Code, PNM_Cmb2.Cmb2Code "

                    Try
                        ds.Tables("ExportInFog").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sql, "ExportInFog")
                    If ds.Tables("ExportInFog").Rows.Count <> 0 Then
                        TmpInFog = Val(ds.Tables("ExportInFog").Rows(0).Item("NPerson") & "")
                    Else
                        TmpInFog = 0
                    End If

                    tmpIncomeT = captionListT(iPlus) & ""

                    ' There are four outcomes, depending on which amount query returned a row.
                    ' With neither, nothing is written and no row opens. With only one, zeros go
                    ' into the other block. With both, both blocks are filled.
                    If ds.Tables("ExportIn").Rows.Count = 0 And ds.Tables("ExportDirect").Rows.Count = 0 Then

                    ElseIf ds.Tables("ExportIn").Rows.Count = 0 And ds.Tables("ExportDirect").Rows.Count <> 0 Then
                        ' A returned row with zero persons ends the income loop for this Cmb2
                        ' code, so its remaining income entries are never queried.
                        If ds.Tables("ExportDirect").Rows(0).Item("NPerson") = 0 Then
                            Exit For
                        End If

                        ' The first data-bearing entry of a Cmb6 code writes that code into the
                        ' current row, before any increment; the 'A1' step below then opens a
                        ' fresh row for the data.
                        If TmpcountSalary = 1 Then
                            exw.Cell(xCount, 1).SetValue(Row0("Cmb6Code"))
                            tmpSubTotal = "F"
                        End If
                        TmpcountSalary = TmpcountSalary + 1
                        ' With codes 'A10', 'A20' and 'B05' in order, the change from 'A' to 'B'
                        ' writes one Total row holding A10 plus A20, just before B05's row.
                        tmpCmb2Group = Mid(Row2("Cmb2Code").ToString(), 1, 1)
                        If tmpCmb2Group <> tmpCmb2GroupOld And tmpCmb2GroupOld <> Nothing Then
                            ' Nothing is written when this is the Cmb6 code's first data row,
                            ' because the open group was already closed in the Cmb6 change block.
                            If tmpSubTotal = "F" Then

                            Else
                                ' Incrementing first places the Total row directly after the
                                ' previous group's last data row; the 'A1' step then adds the new
                                ' data row below it.
                                xCount = xCount + 1
                                exw.Cell(xCount, 1).SetValue("")
                                exw.Cell(xCount, 2).SetValue("Total")
                                exw.Cell(xCount, 3).SetValue(Val(TotalInFog & ""))
                                exw.Cell(xCount, 4).SetValue(Val(TotalInThai & ""))
                                exw.Cell(xCount, 5).SetValue(Val(TotalSalaryIn & ""))
                                exw.Cell(xCount, 6).SetValue(Val(TotalOTIn & ""))
                                exw.Cell(xCount, 7).SetValue(Val(TotalAllowIn & ""))
                                exw.Cell(xCount, 8).SetValue(Val(TotalAllIn & ""))
                                exw.Cell(xCount, 9).SetValue(Val(TotalDirectFog & ""))
                                exw.Cell(xCount, 10).SetValue(Val(TotalDirectThai & ""))
                                exw.Cell(xCount, 11).SetValue(Val(TotalSalaryDirect & ""))
                                exw.Cell(xCount, 12).SetValue(Val(TotalOTDirect & ""))
                                exw.Cell(xCount, 13).SetValue(Val(TotalAllowDirect & ""))
                                exw.Cell(xCount, 14).SetValue(Val(TotalAllDirect & ""))
                                exw.Cell(xCount, 15).SetValue(Val(TotalGrand & ""))

                                '--TotalSum--'
                                TotalInThai = 0
                                TotalDirectThai = 0
                                TotalInFog = 0
                                TotalDirectFog = 0
                                TotalSalaryIn = 0
                                TotalOTIn = 0
                                TotalAllowIn = 0
                                TotalAllIn = 0
                                TotalSalaryDirect = 0
                                TotalOTDirect = 0
                                TotalAllowDirect = 0
                                TotalAllDirect = 0
                                TotalGrand = 0
                                ' Updating the old key here stops this Cmb2 code's later income
                                ' entries from writing the same Total again.
                                tmpCmb2GroupOld = tmpCmb2Group
                            End If

                        End If

                        ' With no Indirect row for this entry, only the chosen Indirect column is
                        ' set to 0; the 'A1' check still opens the row, keeping the row rule the
                        ' same in every branch.
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            xCount = xCount + 1
                            exw.Cell(xCount, 5).SetValue(0)
                            RowIn = RowIn + 0
                            TotalSalaryIn = TotalSalaryIn + 0
                            Total6SalaryIn = Total6SalaryIn + 0
                            GTotalSalaryIn = GTotalSalaryIn + 0
                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 6).SetValue(0)
                            RowIn = RowIn + 0
                            TotalOTIn = TotalOTIn + 0
                            Total6OTIn = Total6OTIn + 0
                            GTotalOTIn = GTotalOTIn + 0
                        Else
                            exw.Cell(xCount, 7).SetValue(0)
                            RowIn = RowIn + 0
                            TotalAllowIn = TotalAllowIn + 0
                            Total6AllowIn = Total6AllowIn + 0
                            GTotalAllowIn = GTotalAllowIn + 0
                        End If
                        ' Column 8 shows RowIn as accumulated so far, so it reflects Indirect
                        ' amounts from earlier entries of this Cmb2 code.
                        exw.Cell(xCount, 8).SetValue(RowIn)
                        TotalAllIn = TotalAllIn + 0
                        Total6AllIn = Total6AllIn + 0
                        GTotalAllIn = GTotalAllIn + 0

                        ' Columns 9 and 10 are rewritten by every entry of this Cmb2 code, so the
                        ' row shows the last entry's counts, while the count accumulators add only
                        ' the 'A1' entry's counts.
                        exw.Cell(xCount, 9).SetValue(Val(TmpDirectFog & ""))
                        ' T is the Direct distinct count minus the ChkNation=1 count: 25 persons
                        ' with 4 flagged gives 4 in column 9 and 21 in column 10.
                        exw.Cell(xCount, 10).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))

                        ' 'A1' amounts go to Salary (11), 'A2' to Overtime (12) and anything else
                        ' to Allowance (13); each also adds into the Direct total and the grand
                        ' totals at all three tiers.
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            exw.Cell(xCount, 11).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalSalaryDirect = TotalSalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6SalaryDirect = Total6SalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalSalaryDirect = GTotalSalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")

                            ' Headcounts enter the three count tiers only on the 'A1' entry; other
                            ' entries add amounts only.
                            TotalDirectThai = TotalDirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))
                            Total6DirectThai = Total6DirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))
                            GTotalDirectThai = GTotalDirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))

                            TotalDirectFog = TotalDirectFog + Val(TmpDirectFog & "")
                            Total6DirectFog = Total6DirectFog + Val(TmpDirectFog & "")
                            GTotalDirectFog = GTotalDirectFog + Val(TmpDirectFog & "")

                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")

                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 12).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalOTDirect = TotalOTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6OTDirect = Total6OTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalOTDirect = GTotalOTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")

                        Else
                            exw.Cell(xCount, 13).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllowDirect = TotalAllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllowDirect = Total6AllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllowDirect = GTotalAllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")

                        End If
                        ' Column 15 is recomputed after each entry. After Direct salary 1000 and
                        ' overtime 200 with nothing Indirect, it reads 1200.
                        exw.Cell(xCount, 14).SetValue(RowDirect)
                        exw.Cell(xCount, 15).SetValue(RowIn + RowDirect)

                        ' Column 1 takes the Cmb2 code and column 2 its Cmb2NameT; Row2t(0) reads
                        ' the first PNM_CMB2N row with that code, and both lists come from
                        ' PNM_CMB2 under the same filter.
                        exw.Cell(xCount, 1).SetValue(Row2("Cmb2Code") & "")

                        Row2t = ds.Tables("PNM_CMB2N").Select("Cmb2Code= '" & Row2("Cmb2Code") & "' ")

                        exw.Cell(xCount, 2).SetValue(Trim(Row2t(0)("Cmb2NameT") & ""))
                        ' Both Indirect count columns are written as 0 because this branch had no
                        ' Indirect row.
                        exw.Cell(xCount, 3).SetValue(0)
                        exw.Cell(xCount, 4).SetValue(0)
                        TotalInThai = TotalInThai + 0
                        Total6InThai = Total6InThai + 0
                        GTotalInThai = GTotalInThai + 0
                        TotalInFog = TotalInFog + 0
                        Total6InFog = Total6InFog + 0
                        GTotalInFog = GTotalInFog + 0

                    ElseIf ds.Tables("ExportIn").Rows.Count <> 0 And ds.Tables("ExportDirect").Rows.Count = 0 Then
                        ' Indirect-only counterpart of the zero-person exit above.
                        If ds.Tables("ExportIn").Rows(0).Item("NPerson") = 0 Then
                            Exit For
                        End If

                        ' The label, group-change and Total-row handling repeats the Direct-only
                        ' branch so that the rows come out in the same order whichever block has
                        ' data.
                        If TmpcountSalary = 1 Then
                            exw.Cell(xCount, 1).SetValue(Row0("Cmb6Code"))
                            tmpSubTotal = "F"
                        End If
                        TmpcountSalary = TmpcountSalary + 1
                        tmpCmb2Group = Mid(Row2("Cmb2Code").ToString(), 1, 1)
                        If tmpCmb2Group <> tmpCmb2GroupOld And tmpCmb2GroupOld <> Nothing Then
                            If tmpSubTotal = "F" Then

                            Else
                                xCount = xCount + 1
                                exw.Cell(xCount, 1).SetValue("")
                                exw.Cell(xCount, 2).SetValue("Total")
                                exw.Cell(xCount, 3).SetValue(Val(TotalInFog & ""))
                                exw.Cell(xCount, 4).SetValue(Val(TotalInThai & ""))
                                exw.Cell(xCount, 5).SetValue(Val(TotalSalaryIn & ""))
                                exw.Cell(xCount, 6).SetValue(Val(TotalOTIn & ""))
                                exw.Cell(xCount, 7).SetValue(Val(TotalAllowIn & ""))
                                exw.Cell(xCount, 8).SetValue(Val(TotalAllIn & ""))
                                exw.Cell(xCount, 9).SetValue(Val(TotalDirectFog & ""))
                                exw.Cell(xCount, 10).SetValue(Val(TotalDirectThai & ""))
                                exw.Cell(xCount, 11).SetValue(Val(TotalSalaryDirect & ""))
                                exw.Cell(xCount, 12).SetValue(Val(TotalOTDirect & ""))
                                exw.Cell(xCount, 13).SetValue(Val(TotalAllowDirect & ""))
                                exw.Cell(xCount, 14).SetValue(Val(TotalAllDirect & ""))
                                exw.Cell(xCount, 15).SetValue(Val(TotalGrand & ""))

                                '--TotalSum--'
                                TotalInThai = 0
                                TotalDirectThai = 0
                                TotalInFog = 0
                                TotalDirectFog = 0
                                TotalSalaryIn = 0
                                TotalOTIn = 0
                                TotalAllowIn = 0
                                TotalAllIn = 0
                                TotalSalaryDirect = 0
                                TotalOTDirect = 0
                                TotalAllowDirect = 0
                                TotalAllDirect = 0
                                TotalGrand = 0
                                tmpCmb2GroupOld = tmpCmb2Group
                            End If
                        End If
                        ' Indirect amounts use the same prefix choice as the Direct side, shifted
                        ' to columns 5, 6 and 7, and feed the same three tiers.
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            xCount = xCount + 1
                            exw.Cell(xCount, 5).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalSalaryIn = TotalSalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6SalaryIn = Total6SalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalSalaryIn = GTotalSalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")

                            ' The Indirect T count is NPerson minus TmpInFog, added only on the
                            ' 'A1' entry, matching the Direct side.
                            TotalInThai = TotalInThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            Total6InThai = Total6InThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            GTotalInThai = GTotalInThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            TotalInFog = TotalInFog + Val(TmpInFog & "")
                            Total6InFog = Total6InFog + Val(TmpInFog & "")
                            GTotalInFog = GTotalInFog + Val(TmpInFog & "")

                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")

                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 6).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalOTIn = TotalOTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6OTIn = Total6OTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalOTIn = GTotalOTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")

                        Else
                            exw.Cell(xCount, 7).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllowIn = TotalAllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllowIn = Total6AllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllowIn = GTotalAllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                        End If
                        exw.Cell(xCount, 8).SetValue(RowIn)

                        exw.Cell(xCount, 1).SetValue(Row2("Cmb2Code") & "")
                        Row2t = ds.Tables("PNM_CMB2N").Select("Cmb2Code= '" & Row2("Cmb2Code") & "' ")
                        exw.Cell(xCount, 2).SetValue(Trim(Row2t(0)("Cmb2NameT") & ""))
                        ' Columns 3 and 4 are rewritten by each entry of this Cmb2 code, like
                        ' columns 9 and 10 in the Direct-only branch.
                        exw.Cell(xCount, 3).SetValue(Val(TmpInFog & ""))
                        exw.Cell(xCount, 4).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))

                        ' This branch had no Direct row, so the Direct count columns are written
                        ' as 0.
                        exw.Cell(xCount, 9).SetValue(0)
                        exw.Cell(xCount, 10).SetValue(0)
                        TotalDirectThai = TotalDirectThai + Val(0)
                        Total6DirectThai = Total6DirectThai + Val(0)
                        GTotalDirectThai = GTotalDirectThai + Val(0)
                        TotalDirectFog = TotalDirectFog + Val(0)
                        Total6DirectFog = Total6DirectFog + Val(0)
                        GTotalDirectFog = GTotalDirectFog + Val(0)
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            exw.Cell(xCount, 11).SetValue(0)
                            RowDirect = RowDirect + 0
                            TotalSalaryDirect = TotalSalaryDirect + 0
                            Total6SalaryDirect = Total6SalaryDirect + 0
                            GTotalSalaryDirect = GTotalSalaryDirect + 0
                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 12).SetValue(0)
                            RowDirect = RowDirect + 0
                            TotalOTDirect = TotalOTDirect + 0
                            Total6OTDirect = Total6OTDirect + 0
                            GTotalOTDirect = GTotalOTDirect + 0
                        Else
                            exw.Cell(xCount, 13).SetValue(0)
                            RowDirect = RowDirect + 0
                            TotalAllowDirect = TotalAllowDirect + 0
                            Total6AllowDirect = Total6AllowDirect + 0
                            GTotalAllowDirect = GTotalAllowDirect + 0
                        End If
                        exw.Cell(xCount, 14).SetValue(RowDirect)
                        ' Column 15 here is RowIn plus whatever Direct amount earlier entries of
                        ' this Cmb2 code left in RowDirect.
                        TotalAllDirect = TotalAllDirect + 0
                        Total6AllDirect = Total6AllDirect + 0
                        exw.Cell(xCount, 15).SetValue(RowIn + RowDirect)
                    Else
                        ' Exits only when both rows report zero persons; one zero alongside a
                        ' non-zero count still writes the row.
                        If ds.Tables("ExportIn").Rows(0).Item("NPerson") = 0 And ds.Tables("ExportDirect").Rows(0).Item("NPerson") = 0 Then
                            Exit For
                        End If

                        ' Same label and group-change handling as the single-block branches.
                        If TmpcountSalary = 1 Then
                            exw.Cell(xCount, 1).SetValue(Row0("Cmb6Code"))
                            tmpSubTotal = "F"
                        End If
                        TmpcountSalary = TmpcountSalary + 1
                        tmpCmb2Group = Mid(Row2("Cmb2Code").ToString(), 1, 1)
                        If tmpCmb2Group <> tmpCmb2GroupOld And tmpCmb2GroupOld <> Nothing Then
                            If tmpSubTotal = "F" Then

                            Else
                                xCount = xCount + 1
                                exw.Cell(xCount, 1).SetValue("")
                                exw.Cell(xCount, 2).SetValue("Total")
                                exw.Cell(xCount, 3).SetValue(Val(TotalInFog & ""))
                                exw.Cell(xCount, 4).SetValue(Val(TotalInThai & ""))
                                exw.Cell(xCount, 5).SetValue(Val(TotalSalaryIn & ""))
                                exw.Cell(xCount, 6).SetValue(Val(TotalOTIn & ""))
                                exw.Cell(xCount, 7).SetValue(Val(TotalAllowIn & ""))
                                exw.Cell(xCount, 8).SetValue(Val(TotalAllIn & ""))
                                exw.Cell(xCount, 9).SetValue(Val(TotalDirectFog & ""))
                                exw.Cell(xCount, 10).SetValue(Val(TotalDirectThai & ""))
                                exw.Cell(xCount, 11).SetValue(Val(TotalSalaryDirect & ""))
                                exw.Cell(xCount, 12).SetValue(Val(TotalOTDirect & ""))
                                exw.Cell(xCount, 13).SetValue(Val(TotalAllowDirect & ""))
                                exw.Cell(xCount, 14).SetValue(Val(TotalAllDirect & ""))
                                exw.Cell(xCount, 15).SetValue(Val(TotalGrand & ""))

                                '--TotalSum--'
                                TotalInThai = 0
                                TotalInFog = 0
                                TotalDirectThai = 0
                                TotalDirectFog = 0
                                TotalSalaryIn = 0
                                TotalOTIn = 0
                                TotalAllowIn = 0
                                TotalAllIn = 0
                                TotalSalaryDirect = 0
                                TotalOTDirect = 0
                                TotalAllowDirect = 0
                                TotalAllDirect = 0
                                TotalGrand = 0
                                tmpCmb2GroupOld = tmpCmb2Group
                            End If
                        End If
                        ' The Indirect half is filled as in the Indirect-only branch, and the
                        ' Direct half follows below on the same row.
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            xCount = xCount + 1
                            exw.Cell(xCount, 5).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalSalaryIn = TotalSalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6SalaryIn = Total6SalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalSalaryIn = GTotalSalaryIn + ds.Tables("ExportIn").Rows(0).Item("amount")

                            TotalInThai = TotalInThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            Total6InThai = Total6InThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            GTotalInThai = GTotalInThai + (Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))
                            TotalInFog = TotalInFog + Val(TmpInFog & "")
                            Total6InFog = Total6InFog + Val(TmpInFog & "")
                            GTotalInFog = GTotalInFog + Val(TmpInFog & "")

                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")

                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 6).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalOTIn = TotalOTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6OTIn = Total6OTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalOTIn = GTotalOTIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")

                        Else
                            exw.Cell(xCount, 7).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("amount") & ""))
                            RowIn = RowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllowIn = TotalAllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllowIn = Total6AllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllowIn = GTotalAllowIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalAllIn = TotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6AllIn = Total6AllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalAllIn = GTotalAllIn + ds.Tables("ExportIn").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportIn").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportIn").Rows(0).Item("amount")
                        End If

                        exw.Cell(xCount, 8).SetValue(RowIn)

                        exw.Cell(xCount, 1).SetValue(Row2("Cmb2Code") & "")

                        Row2t = ds.Tables("PNM_CMB2N").Select("Cmb2Code= '" & Row2("Cmb2Code") & "' ")
                        exw.Cell(xCount, 2).SetValue(Trim(Row2t(0)("Cmb2NameT") & ""))
                        exw.Cell(xCount, 3).SetValue(Val(TmpInFog & ""))
                        exw.Cell(xCount, 4).SetValue(Val(ds.Tables("ExportIn").Rows(0).Item("NPerson") & "") - Val(TmpInFog & ""))

                        ' Direct counts on the same row, derived the same way as in the
                        ' Direct-only branch.
                        exw.Cell(xCount, 9).SetValue(Val(TmpDirectFog & ""))
                        exw.Cell(xCount, 10).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))

                        ' The Direct column is chosen by the same prefix test as the Indirect
                        ' column above, so both halves of a row always describe the same income
                        ' entry.
                        If Mid(sql10, 1, 4) = "'A1'" Then
                            exw.Cell(xCount, 11).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalSalaryDirect = TotalSalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6SalaryDirect = Total6SalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalSalaryDirect = GTotalSalaryDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")

                            TotalDirectThai = TotalDirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))
                            Total6DirectThai = Total6DirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))
                            GTotalDirectThai = GTotalDirectThai + (Val(ds.Tables("ExportDirect").Rows(0).Item("NPerson") & "") - Val(TmpDirectFog & ""))
                            TotalDirectFog = TotalDirectFog + Val(TmpDirectFog & "")
                            Total6DirectFog = Total6DirectFog + Val(TmpDirectFog & "")
                            GTotalDirectFog = GTotalDirectFog + Val(TmpDirectFog & "")

                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                        ElseIf Mid(sql10, 1, 4) = "'A2'" Then
                            exw.Cell(xCount, 12).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalOTDirect = TotalOTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6OTDirect = Total6OTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalOTDirect = GTotalOTDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                        Else
                            exw.Cell(xCount, 13).SetValue(Val(ds.Tables("ExportDirect").Rows(0).Item("amount") & ""))
                            RowDirect = RowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllowDirect = TotalAllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllowDirect = Total6AllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllowDirect = GTotalAllowDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalAllDirect = TotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6AllDirect = Total6AllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalAllDirect = GTotalAllDirect + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            TotalGrand = TotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            Total6Grand = Total6Grand + ds.Tables("ExportDirect").Rows(0).Item("amount")
                            GTotalGrand = GTotalGrand + ds.Tables("ExportDirect").Rows(0).Item("amount")

                        End If
                        exw.Cell(xCount, 14).SetValue(RowDirect)
                        ' Column 15 adds both halves, e.g. Indirect 700 and Direct 1200 give 1900.
                        exw.Cell(xCount, 15).SetValue(RowIn + RowDirect)

                    End If

                    xPlus = xPlus + 1
                Next
                ' Runs after every Cmb2 code, even one that wrote nothing, in which case
                ' tmpCmb2Group still holds the last code that did write, so empty codes leave the
                ' grouping unchanged.
                tmpCmb2GroupOld = tmpCmb2Group
            Next
            ' Recorded after all Cmb2 codes so the next pass can detect a code change; after the
            ' loop tmpCMb6s keeps the last code for the closing Cmb6 total.
            tmpCMb6 = tmpCMb6s
            ' Processes pending window messages once per Cmb6 code so the progress bar repaints
            ' during the long query loop.
            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                ' After 3 of 4 codes, Int(3 / 4 * 100) gives 75. Updates stop once BarValue
                ' reaches BarMax.
                Me.XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                Me.XtraProgressBar1.TextBegin = ""
                Me.XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        ' The loop closes a Cmb6 code only when the next one arrives, so the last Cmb2 group and
        ' the last Cmb6 code are closed here.
        xCount = xCount + 1
        exw.Cell(xCount, 1).SetValue("")
        exw.Cell(xCount, 2).SetValue("Total")
        exw.Cell(xCount, 3).SetValue(Val(TotalInFog & ""))
        exw.Cell(xCount, 4).SetValue(Val(TotalInThai & ""))
        exw.Cell(xCount, 5).SetValue(Val(TotalSalaryIn & ""))
        exw.Cell(xCount, 6).SetValue(Val(TotalOTIn & ""))
        exw.Cell(xCount, 7).SetValue(Val(TotalAllowIn & ""))
        exw.Cell(xCount, 8).SetValue(Val(TotalAllIn & ""))
        exw.Cell(xCount, 9).SetValue(Val(TotalDirectFog & ""))
        exw.Cell(xCount, 10).SetValue(Val(TotalDirectThai & ""))
        exw.Cell(xCount, 11).SetValue(Val(TotalSalaryDirect & ""))
        exw.Cell(xCount, 12).SetValue(Val(TotalOTDirect & ""))
        exw.Cell(xCount, 13).SetValue(Val(TotalAllowDirect & ""))
        exw.Cell(xCount, 14).SetValue(Val(TotalAllDirect & ""))
        exw.Cell(xCount, 15).SetValue(Val(TotalGrand & ""))
        tmpCmb2GroupOld = tmpCmb2Group

        ' tmpCMb6s is the last code read, and Row6(0) needs PNM_CMB6N to hold it, so this step
        ' expects at least one Cmb6 code.
        Row6 = ds.Tables("PNM_CMB6N").Select("Cmb6Code= '" & tmpCMb6s & "' ")
        xCount = xCount + 1
        exw.Cell(xCount, 1).SetValue("")
        exw.Cell(xCount, 2).SetValue(Trim(Row6(0)("Cmb6NameE") & "") & " Total")
        exw.Cell(xCount, 3).SetValue(Val(Total6InFog & ""))
        exw.Cell(xCount, 4).SetValue(Val(Total6InThai & ""))
        exw.Cell(xCount, 5).SetValue(Val(Total6SalaryIn & ""))
        exw.Cell(xCount, 6).SetValue(Val(Total6OTIn & ""))
        exw.Cell(xCount, 7).SetValue(Val(Total6AllowIn & ""))
        exw.Cell(xCount, 8).SetValue(Val(Total6AllIn & ""))
        exw.Cell(xCount, 9).SetValue(Val(Total6DirectFog & ""))
        exw.Cell(xCount, 10).SetValue(Val(Total6DirectThai & ""))
        exw.Cell(xCount, 11).SetValue(Val(Total6SalaryDirect & ""))
        exw.Cell(xCount, 12).SetValue(Val(Total6OTDirect & ""))
        exw.Cell(xCount, 13).SetValue(Val(Total6AllowDirect & ""))
        exw.Cell(xCount, 14).SetValue(Val(Total6AllDirect & ""))
        exw.Cell(xCount, 15).SetValue(Val(Total6Grand & ""))

        ' The Grand Total row reads the GTotal tier, which summed every data row across all Cmb6
        ' codes.
        xCount = xCount + 1
        exw.Cell(xCount, 1).SetValue("")
        exw.Cell(xCount, 2).SetValue("Grand Total")
        exw.Cell(xCount, 3).SetValue(Val(GTotalInFog & ""))
        exw.Cell(xCount, 4).SetValue(Val(GTotalInThai & ""))
        exw.Cell(xCount, 5).SetValue(Val(GTotalSalaryIn & ""))
        exw.Cell(xCount, 6).SetValue(Val(GTotalOTIn & ""))
        exw.Cell(xCount, 7).SetValue(Val(GTotalAllowIn & ""))
        exw.Cell(xCount, 8).SetValue(Val(GTotalAllIn & ""))
        exw.Cell(xCount, 9).SetValue(Val(GTotalDirectFog & ""))
        exw.Cell(xCount, 10).SetValue(Val(GTotalDirectThai & ""))
        exw.Cell(xCount, 11).SetValue(Val(GTotalSalaryDirect & ""))
        exw.Cell(xCount, 12).SetValue(Val(GTotalOTDirect & ""))
        exw.Cell(xCount, 13).SetValue(Val(GTotalAllowDirect & ""))
        exw.Cell(xCount, 14).SetValue(Val(GTotalAllDirect & ""))
        exw.Cell(xCount, 15).SetValue(Val(GTotalGrand & ""))

        ' Leaves one empty row before the remark lines.
        xCount = xCount + 2
        exw.Cell(xCount, 1).SetValue("Remark :")
        xCount = xCount + 1
        exw.Cell(xCount, 2).SetValue("1) ALLOWANCE = SPECIALIST,BSP.ALL,SPC.ALL,SHIFT ALLOW,ATTENDANCE ALLOW AND OTHER ")
        xCount = xCount + 1
        exw.Cell(xCount, 2).SetValue("2) SSO = SOCIAL SECURITY OFFICE,WORKMEN'S = WORKMEN COMPENSATION FUND,GH INSUR = GROUP ACCIDENT&HEALTH INSURANCE AND PERSONAK INSURANCE,PF = PROVIDENT FUND")

        ' Summary block. BKK uses values captured when the next-to-last Cmb6 code closed, BSP uses
        ' Total6 values still holding the last code, and TOTAL adds the two. Columns 9-14 split
        ' the same figures by cost center.
        xCount = xCount + 1
        exw.Cell(xCount, 2).SetValue("BKK")
        exw.Cell(xCount, 4).SetValue(BkkThai)
        exw.Cell(xCount, 5).SetValue(BkkSalary)
        exw.Cell(xCount, 6).SetValue(BkkOT)
        exw.Cell(xCount, 7).SetValue(BkkAllow)
        exw.Cell(xCount, 8).SetValue(BkkAll)
        exw.Cell(xCount, 11).SetValue("Salary")
        exw.Cell(xCount, 12).SetValue("Overtime")
        exw.Cell(xCount, 13).SetValue("Allowance")
        exw.Cell(xCount, 14).SetValue("Total")

        xCount = xCount + 1
        exw.Cell(xCount, 2).SetValue("BSP")
        ' Total6SalaryIn 5000 and Total6SalaryDirect 8000 give 13000 in column 5 of the BSP row.
        exw.Cell(xCount, 4).SetValue(Total6InThai + Total6DirectThai)
        exw.Cell(xCount, 5).SetValue(Total6SalaryIn + Total6SalaryDirect)
        exw.Cell(xCount, 6).SetValue(Total6OTIn + Total6OTDirect)
        exw.Cell(xCount, 7).SetValue(Total6AllowIn + Total6AllowDirect)
        exw.Cell(xCount, 8).SetValue(Total6AllIn + Total6AllDirect)
        ' The Direct row on the right shows only the last Cmb6 code's Direct amounts, under the
        ' column headings written one row above.
        exw.Cell(xCount, 9).SetValue("Direct")
        exw.Cell(xCount, 11).SetValue(Total6SalaryDirect)
        exw.Cell(xCount, 12).SetValue(Total6OTDirect)
        exw.Cell(xCount, 13).SetValue(Total6AllowDirect)
        exw.Cell(xCount, 14).SetValue(Total6AllDirect)

        xCount = xCount + 1
        exw.Cell(xCount, 2).SetValue("TOTAL")
        ' BkkThai 42 plus Total6InThai 10 and Total6DirectThai 15 gives 67 in column 4.
        exw.Cell(xCount, 4).SetValue(BkkThai + Total6InThai + Total6DirectThai)
        exw.Cell(xCount, 5).SetValue(BkkSalary + Total6SalaryIn + Total6SalaryDirect)
        exw.Cell(xCount, 6).SetValue(BkkOT + Total6OTIn + Total6OTDirect)
        exw.Cell(xCount, 7).SetValue(BkkAllow + Total6AllowIn + Total6AllowDirect)
        exw.Cell(xCount, 8).SetValue(BkkAll + Total6AllIn + Total6AllDirect)
        ' The Indirect row on the right shows the last Cmb6 code's Indirect amounts from Total6.
        exw.Cell(xCount, 9).SetValue("Indirect")
        exw.Cell(xCount, 11).SetValue(Total6SalaryIn)
        exw.Cell(xCount, 12).SetValue(Total6OTIn)
        exw.Cell(xCount, 13).SetValue(Total6AllowIn)
        exw.Cell(xCount, 14).SetValue(Total6AllIn)

        xCount = xCount + 1
        exw.Cell(xCount, 9).SetValue("Indirect Adm.")
        exw.Cell(xCount, 11).SetValue("Salary")
        exw.Cell(xCount, 12).SetValue("Overtime")
        exw.Cell(xCount, 13).SetValue("Allowance")
        exw.Cell(xCount, 14).SetValue("Total")

        xCount = xCount + 1
        ' Repeats the BKK amounts under the 'Indirect Adm.' headings written one row above.
        exw.Cell(xCount, 9).SetValue("BKK")
        exw.Cell(xCount, 11).SetValue(BkkSalary)
        exw.Cell(xCount, 12).SetValue(BkkOT)
        exw.Cell(xCount, 13).SetValue(BkkAllow)
        exw.Cell(xCount, 14).SetValue(BkkAll)

        xCount = xCount + 1
        exw.Cell(xCount, 9).SetValue("TOTAL")
        ' This TOTAL uses the GTotal tier, covering all Cmb6 codes, whereas the left-hand TOTAL
        ' adds only the BKK and BSP figures.
        exw.Cell(xCount, 11).SetValue(GTotalSalaryIn + GTotalSalaryDirect)
        exw.Cell(xCount, 12).SetValue(GTotalOTIn + GTotalOTDirect)
        exw.Cell(xCount, 13).SetValue(GTotalAllowIn + GTotalAllowDirect)
        exw.Cell(xCount, 14).SetValue(GTotalAllIn + GTotalAllDirect)

        ' Hidden only on the normal path; an exception earlier in the method leaves it visible.
        Me.XtraProgressBar1.Visible = False

        ' The name carries hour, minute and second as six digits after 'TmpData', so runs in
        ' different seconds get different names.
        Dim namefile As String = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
        Dim filena() As String
        Dim fileName As String
        tmppath = ""
        ' The output folder is tmpExcel under the application's startup folder.
        tmppath = System.Windows.Forms.Application.StartupPath
        Try

            ' MkDir throws when the folder already exists; the empty Catch lets every run after
            ' the first continue.
            MkDir(tmppath + "\tmpExcel")

        Catch ex1 As Exception

        End Try

        Try
            ' Every .xlsx already in tmpExcel is deleted before saving, one at a time; a file that
            ' cannot be deleted is skipped and the others still go.
            filena = System.IO.Directory.GetFiles(tmppath + "\tmpExcel", "*.xlsx")
            For Each fileName In filena
                Try
                    File.Delete(fileName)
                Catch ex As Exception

                End Try

            Next
            ' A failure while listing files or saving is shown with Err.Description, and the
            ' launch below is still attempted.
            exc.SaveAs(tmppath + "\tmpExcel\" & namefile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try

            ' Opens the saved file with the program associated with .xlsx; any failure, including
            ' a save that did not happen, is discarded silently.
            System.Diagnostics.Process.Start(tmppath + "\tmpExcel\" & namefile)

        Catch ex As Exception

        End Try
    End Sub

End Class
