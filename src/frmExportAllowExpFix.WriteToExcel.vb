' Builds an Excel workbook with one row per employee listed in ds.Tables("Write"), covering
' personal details, organisation codes, tax-reduction fields and fixed income or deduction
' amounts, with headings in English when Lang is "E" and in Thai otherwise. Both branches follow
' the same path: write the heading row, then for each employee run a query that joins the person
' with fixed amounts, retry with a query that drops the amount join when no rows come back, fill
' one sheet row from the first result row, spread the amounts into the columns after column 44,
' and log the export. Excel stays hidden while rows are written and is shown only after every
' employee has been processed. An exception stops the loop, sets ckExcel, discards the workbook
' and quits Excel. Option Compare Text makes the string comparisons here case-insensitive,
' including the Lang test, the Select Case codes and the income id matching.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Partial Public Class frmExportAllowExpFix
    Inherits System.Windows.Forms.Form

    Private Sub WriteToExcel()
        ' Each call starts its own Excel instance, owned by this method: the success path shows it
        ' to the user at the end and the Catch quits it.
        Dim xlApp As New Excel.Application
        Dim d As Mydata
        Dim xlbook As Excel.Workbook
        Dim xlsheet As Excel.Worksheet
        Dim rs As New DataSet
        Dim irow As Integer
        Dim icol As Integer
        d = New Mydata(adoConn)
        Dim i As Integer
        Dim xlrange As Excel.Range
        Dim codeName As DataRow
        Dim txtCode As String
        Dim ben As Double
        Dim k, c As Integer
        Dim LbyTime(2) As Long
        Dim nb As Integer
        Dim foot As DataSet
        Dim footer As DataRow
        Dim myArray As Array
        ' getfestivalRe runs once, before the language choice; both branches then read
        ' ds.Tables("ConfigReduceFestival") for the headings of columns 41 to 44.
        getfestivalRe()
        ' Because of Option Compare Text, "e" also selects the English layout; any other value,
        ' including an empty one, gives the Thai layout.
        If Lang = "E" Then
            Try
                ' The workbook is added to the hidden Excel instance, and the worksheet named
                ' sheet1 receives both the heading row and every data row.
                xlbook = xlApp.Workbooks.Add
                xlsheet = xlbook.Worksheets("sheet1")
                Dim num As Integer
                num = dsPersoncode.Tables("PersonCode").Rows.Count
                ' The range starts at A1, so Cells(row, column) on it addresses the sheet's own
                ' rows and columns. Excel lets Cells reach past the range's Z corner, and the
                ' writes below depend on that for columns after 26 and rows after num.
                xlrange = xlsheet.Range("A1", "Z" & num)
                irow = 1
                icol = 1

                ' Row 1 holds the headings. Columns 1 to 44 are fixed, and from column 45 there is
                ' one heading per allowance row. The data writes below use the same column
                ' numbers, so a column added here must be added there too.
                xlrange.Cells(irow, 1).value = "EmpCode."
                xlrange.Cells(irow, 2).value = "Name-SurName"
                xlrange.Cells(irow, 3).value = "StartDate"
                xlrange.Cells(irow, 4).value = "PassDate"
                xlrange.Cells(irow, 5).value = "Salary"
                xlrange.Cells(irow, 6).value = "Cost Center"
                xlrange.Cells(irow, 7).value = "Position"
                ' Columns 8 to 19 come in pairs, code and then name, for the six levels labelled
                ' LabelE(0) to LabelE(5). The data rows fill them from Cmb1 to Cmb6 in the same
                ' order.
                xlrange.Cells(irow, 8).value = LabelE(0) & "Code "
                xlrange.Cells(irow, 9).value = LabelE(0)
                xlrange.Cells(irow, 10).value = LabelE(1) & "Code "
                xlrange.Cells(irow, 11).value = LabelE(1)
                xlrange.Cells(irow, 12).value = LabelE(2) & "Code "
                xlrange.Cells(irow, 13).value = LabelE(2)
                xlrange.Cells(irow, 14).value = LabelE(3) & "Code "
                xlrange.Cells(irow, 15).value = LabelE(3)
                xlrange.Cells(irow, 16).value = LabelE(4) & "Code "
                xlrange.Cells(irow, 17).value = LabelE(4)
                xlrange.Cells(irow, 18).value = LabelE(5) & "Code "
                xlrange.Cells(irow, 19).value = LabelE(5)

                ' The three special headings come from the first row of dsSPName, so that table
                ' must hold at least one row. A DBNull name becomes an empty heading through the &
                ' "" concatenation.
                xlrange.Cells(irow, 20).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & ""
                xlrange.Cells(irow, 21).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & ""
                xlrange.Cells(irow, 22).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & ""
                xlrange.Cells(irow, 23).value = "FamilyStatus"
                xlrange.Cells(irow, 24).value = "Spouse working status"
                xlrange.Cells(irow, 25).value = "Spouse tax calculation"
                xlrange.Cells(irow, 26).value = "No. of children 30000"
                xlrange.Cells(irow, 27).value = "No. of children 60000"
                xlrange.Cells(irow, 28).value = "Life insurance"
                xlrange.Cells(irow, 29).value = "Home mortgage interest"
                xlrange.Cells(irow, 30).value = "Donation"
                xlrange.Cells(irow, 31).value = "SSF"
                xlrange.Cells(irow, 32).value = "RMF"
                xlrange.Cells(irow, 33).value = "Charitable contributions for education"
                xlrange.Cells(irow, 34).value = "Father allowance"
                xlrange.Cells(irow, 35).value = "Mather allowance"
                xlrange.Cells(irow, 36).value = "Disabled"
                xlrange.Cells(irow, 37).value = "Health insurance"
                xlrange.Cells(irow, 38).value = "ANC"
                xlrange.Cells(irow, 39).value = "Confined"
                xlrange.Cells(irow, 40).value = "National Savings Fund"
                ' When a festival configuration row exists, its four labels, trimmed, head columns
                ' 41 to 44. With no row, fixed placeholder headings are used instead. The data
                ' cells under these headings are filled either way.
                If ds.Tables("ConfigReduceFestival").Rows.Count <> 0 Then
                    xlrange.Cells(irow, 41).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_Label") & ""))
                    xlrange.Cells(irow, 42).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_1_Label") & ""))
                    xlrange.Cells(irow, 43).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_2_Label") & ""))
                    xlrange.Cells(irow, 44).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Shopping_Label") & ""))
                Else
                    xlrange.Cells(irow, 41).value = "Specific year_1"
                    xlrange.Cells(irow, 42).value = "Specific year_2"
                    xlrange.Cells(irow, 43).value = "Specific year_3"
                    xlrange.Cells(irow, 44).value = "Specific year_4"
                End If
                ' Allowance headings start after the fixed block: the dsAllwName row at index i
                ' goes to column 45 + i, so index 0 lands in column 45 and index 3 in column 48.
                ' The per-person amount loop rebuilds this mapping, so both loops must walk the
                ' table in the same order.
                nb = 44
                For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nb = nb + 1
                    xlrange.Cells(irow, nb).value = dsAllwName.Tables("AllwName").Rows(i).Item("IncomeNameE")
                Next
                LbyTime(0) = 0
                LbyTime(1) = 0
                LbyTime(2) = 0

                ' LbyTime(0) holds the total employee count and LbyTime(1) the running count, and
                ' together they give the progress percentage.
                LbyTime(0) = ds.Tables("Write").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                For Each r As DataRow In ds.Tables("Write").Rows
                    ' DoEvents lets the form repaint the progress bar and handle input while the
                    ' long Excel and database work runs on the UI thread.
                    Application.DoEvents()
                    LbyTime(1) = LbyTime(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' The "/" operator divides in floating point. With 8 employees, the third
                        ' one gives 3 / 8 * 100 = 37.5, which Int turns into 37, and the last one
                        ' gives 100. When the count is zero the loop body never runs, so there is
                        ' no division by zero.
                        XtraProgressBar1.BarValue = Int(LbyTime(1) / LbyTime(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & r.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    sqlStr = ""
                    ' The query returns one row per fixed amount record of the person, and each of
                    ' those rows repeats the personal columns. PR_ConfigReduce is inner-joined
                    ' through PR_ConfigIncome.ID_Company, which is filled only when a
                    ' PRT_AmountFix row matched, so a person with no fixed amounts yields no rows
                    ' at all. The user, status and company filters are appended verbatim before "
                    ' and Personcode", so together they must form a complete condition. Doubling
                    ' single quotes keeps a code that contains an apostrophe inside the SQL string
                    ' literal.
                    sqlStr = " SELECT   Cmb1Code , Cmb2Code ,Cmb3Code ,Cmb4Code ,Cmb5Code , Cmb6Code , " _
                    & "    PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " _
                    & "                     PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameE, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " _
                    & "                     PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " _
                    & "                     PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " _
                    & "                     TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " _
                    & "                     TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, " _
                    & "                     PRM_CostCenter.CostCenterNameE, PNM_Initial.InitialE, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, " _
                    & "                     PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.Study, PRT_DataPay.ChkFather, " _
                    & "                     PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, " _
                    & "                PR_ConfigReduce.Family , PRT_DataPay.Disabled, PRT_DataPay.Health, PRT_DataPay.ANC, PRT_DataPay.Confined, PRT_DataPay.PFSavingnation ,PRT_DataPay.SSFPay,PRT_DataPay.Festival,PRT_DataPay.Festival_1,PRT_DataPay.Festival_2,PRT_DataPay.Shopping" _
                    & " FROM         PNT_Person INNER JOIN " _
                    & "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                    & "                     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " _
                    & "                     PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID LEFT OUTER JOIN " _
                    & "                     PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " _
                    & "                     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN " _
                    & "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                    & "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID INNER JOIN " _
                    & "                     PR_ConfigReduce ON PR_ConfigIncome.ID_Company = PR_ConfigReduce.ID_Company LEFT OUTER JOIN " _
                    & "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                    & "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                    & "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and Personcode  = '" & Replace(r.Item("PersonCode") & "", "'", "''") & "'  "
                    Try
                        ' If the AmountFix table has not been created yet, Tables("AmountFix")
                        ' returns Nothing, Clear fails and the empty Catch ignores it. Otherwise
                        ' it removes the previous person's rows before the next fill.
                        dsAllwFix.Tables("AmountFix").Clear()
                    Catch ex As Exception
                    End Try

                    ' GetDataset runs the query into the AmountFix table of dsAllwFix, and every
                    ' write for this employee reads from that table.
                    daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    ' No rows means that the person has no fixed amount record or that one of the
                    ' inner joins found no match. The second query leaves out PRT_AmountFix and
                    ' PR_ConfigIncome and joins PR_ConfigReduce on the person's CompanyID, so it
                    ' can still return the person's details.
                    If dsAllwFix.Tables("AmountFix").Rows.Count = 0 Then
                        sqlStr = " SELECT     Cmb1Code , Cmb2Code ,Cmb3Code ,Cmb4Code ,Cmb5Code , Cmb6Code , " _
                        & "    PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Position.PositionNameE, PNM_Cmb3.Cmb3NameE, " _
                        & "                     PNM_Cmb2.Cmb2NameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb6.Cmb6NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb4.Cmb4NameE, " _
                        & "                     PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, " _
                        & "                     PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, " _
                        & "                     TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, " _
                        & "                     PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameE, PNM_Initial.InitialE, PRT_DataPay.ChildStudy, " _
                        & "                     PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, " _
                        & "                     PRT_DataPay.Study, PRT_DataPay.ChkFather, PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, " _
                        & "                   PRT_DataPay.SpouseTaxTypeID , PR_ConfigReduce.Family , PRT_DataPay.Disabled, PRT_DataPay.Health, PRT_DataPay.ANC, PRT_DataPay.Confined, PRT_DataPay.PFSavingnation ,PRT_DataPay.SSFPay,PRT_DataPay.Festival,PRT_DataPay.Festival_1,PRT_DataPay.Festival_2,PRT_DataPay.Shopping" _
                        & " FROM         PNT_Person INNER JOIN " _
                        & "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                        & "                     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " _
                        & "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                        & "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID INNER JOIN " _
                        & "                     PR_ConfigReduce ON PNT_Person.CompanyID = PR_ConfigReduce.ID_Company LEFT OUTER JOIN " _
                        & "                     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " _
                        & "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                        & "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                        & "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and Personcode  = '" & Replace(r.Item("PersonCode") & "", "'", "''") & "'  "
                        Try
                            ' The first fill left the table without rows. Clearing it again before
                            ' the refill keeps only the fallback result in it.
                            dsAllwFix.Tables("AmountFix").Clear()
                        Catch ex As Exception
                        End Try
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    End If
                    ' Each employee takes the next sheet row, so the n-th row of the Write table
                    ' lands on sheet row n + 1, below the headings. Only the first result row is
                    ' read for the personal columns. If both queries returned nothing, Rows(0)
                    ' throws and the outer Catch ends the export.
                    irow = irow + 1
                    ' A leading apostrophe makes Excel store the value as text, so a code such as
                    ' 00123 keeps its leading zeros and is not turned into a number.
                    xlrange.Cells(irow, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                    ' The display name is built from the initial, two spaces, the first name, one
                    ' space and the last name.
                    xlrange.Cells(irow, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE")
                    xlrange.Cells(irow, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                    xlrange.Cells(irow, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                    ' The salary column shows the stored salary only when Module1.CkVSalary is
                    ' set. Otherwise 0 is written, so the column is filled in both cases.
                    If Module1.CkVSalary Then

                        xlrange.Cells(irow, 5).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary")
                    Else
                        xlrange.Cells(irow, 5).value = 0
                    End If
                    xlrange.Cells(irow, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE")
                    xlrange.Cells(irow, 7).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE")
                    ' The six code and name pairs are written as text, with the same apostrophe
                    ' prefix and in Cmb1 to Cmb6 order, to match the paired headings of columns 8
                    ' to 19.
                    xlrange.Cells(irow, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1Code")
                    xlrange.Cells(irow, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE")
                    xlrange.Cells(irow, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2Code")
                    xlrange.Cells(irow, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE")
                    xlrange.Cells(irow, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3Code")
                    xlrange.Cells(irow, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE")
                    xlrange.Cells(irow, 14).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4Code")
                    xlrange.Cells(irow, 15).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE")
                    xlrange.Cells(irow, 16).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5Code")
                    xlrange.Cells(irow, 17).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE")
                    xlrange.Cells(irow, 18).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6Code")
                    xlrange.Cells(irow, 19).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE")
                    ' Columns 20 to 22 take the person's Special1 to Special3 values, under the
                    ' company names written in the heading row.
                    xlrange.Cells(irow, 20).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                    xlrange.Cells(irow, 21).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                    xlrange.Cells(irow, 22).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")

                    ' The code is compared with the numbers 1 to 4. Any other number, or none, leaves
                    ' column 23 blank.
                    Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0).Item("MaritalID") & "")
                        Case 1
                            xlrange.Cells(irow, 23).value = "Single"
                        Case 2
                            xlrange.Cells(irow, 23).value = "Marry"
                        Case 3
                            xlrange.Cells(irow, 23).value = "Divorced"
                        Case 4
                            xlrange.Cells(irow, 23).value = "Widow"
                    End Select
                    ' Under Option Compare Text, "y" and "n" match as well, and any other value
                    ' leaves column 24 blank. The same holds for "C" and "S" in column 25.
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("WorkSpouseID") & ""
                        Case "Y"
                            xlrange.Cells(irow, 24).value = "Spouses work"
                        Case "N"
                            xlrange.Cells(irow, 24).value = "Non-working spouse"
                    End Select
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("SpouseTaxTypeID") & ""
                        Case "C"
                            xlrange.Cells(irow, 25).value = "Combined"
                        Case "S"
                            xlrange.Cells(irow, 25).value = "Seperately Computed"
                    End Select
                    ' The values for columns 26 to 44 are concatenated with "", so a DBNull field
                    ' gives an empty cell instead of raising an error.
                    xlrange.Cells(irow, 26).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildStudy") & "")
                    xlrange.Cells(irow, 27).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildNoStudy") & "")
                    xlrange.Cells(irow, 28).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("InsurePerson") & "")
                    xlrange.Cells(irow, 29).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Interest") & "")
                    xlrange.Cells(irow, 30).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Donate") & "")
                    xlrange.Cells(irow, 31).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("SSFPay") & "")
                    xlrange.Cells(irow, 32).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("RMF") & "")
                    xlrange.Cells(irow, 33).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Study") & "")

                    ' The father column takes the Family amount from PR_ConfigReduce, joined by
                    ' company and not per person, and only when the flag is true. IsDBNull is
                    ' tested first and AndAlso stops there, so a null flag gives 0. Otherwise the
                    ' flag is turned into a string and compared with True, which converts it back
                    ' to Boolean for the test.
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather") & "") = True Then
                        xlrange.Cells(irow, 34).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & "")
                    Else
                        xlrange.Cells(irow, 34).value = 0
                    End If
                    ' The mother column follows the same rule: the Family amount when ChkMather is
                    ' true, otherwise 0 in column 35.
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather") & "") = True Then
                        xlrange.Cells(irow, 35).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & "")
                    Else
                        xlrange.Cells(irow, 35).value = 0
                    End If
                    xlrange.Cells(irow, 36).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Disabled") & "")
                    xlrange.Cells(irow, 37).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Health") & "")
                    xlrange.Cells(irow, 38).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ANC") & "")
                    xlrange.Cells(irow, 39).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Confined") & "")
                    xlrange.Cells(irow, 40).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("PFSavingnation") & "")
                    ' Columns 41 to 44 take the person's Festival, Festival_1, Festival_2 and
                    ' Shopping values, whichever headings were chosen above.
                    xlrange.Cells(irow, 41).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival") & "")
                    xlrange.Cells(irow, 42).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_1") & "")
                    xlrange.Cells(irow, 43).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_2") & "")
                    xlrange.Cells(irow, 44).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Shopping") & "")


                    ' Each result row carries one fixed amount. Its IncomeAuto is compared as text
                    ' with each allowance in dsAllwName. On the first match, AmountMoney goes to
                    ' column 45 + i, the column whose heading came from that same allowance row.
                    ' For example, an IncomeAuto equal to that of the allowance at index 2 lands
                    ' in column 47. An amount that matches no allowance is not written, and an
                    ' allowance with no amount leaves its cell blank.
                    For Each rw As DataRow In dsAllwFix.Tables("AmountFix").Rows
                        ' nb is reset for each amount row because the search restarts at the first
                        ' allowance column.
                        nb = 44
                        For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                            nb = nb + 1
                            If (rw.Item("IncomeAuto") & "") = (dsAllwName.Tables("AllwName").Rows(i).Item("IncomeAuto") & "") Then
                                xlrange.Cells(irow, nb).value = rw.Item("AmountMoney")
                                Exit For
                            End If
                        Next
                    Next
                    ' One log entry is saved for each employee exported. It is keyed by the person
                    ' code from the first result row and carries a fixed description text.
                    SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหักประจำ(Excel)", "-", "-", "Export รายได้/รายหักประจำ(Excel)")
                Next
                ' Excel becomes visible only after every employee has been written. The workbook
                ' is left open and unsaved for the user, and then the progress bar is hidden.
                xlApp.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' Any failure, from Excel or the database, ends the whole export here, sets
                ' ckExcel and closes the hidden workbook and Excel.
                ckExcel = True
                ' xlbook is Nothing when the failure came before Workbooks.Add returned, and the
                ' check avoids a second error in that case. Close(False) discards the partial
                ' workbook without a save prompt.
                If xlbook IsNot Nothing Then xlbook.Close(False)
                ' Quit ends the Excel instance that was started at the top of the method, so no
                ' hidden Excel process is left behind by this path.
                xlApp.Quit()
            End Try
        Else
            ' The Thai branch follows the same flow as the English one, with Thai headings, the
            ' T-suffixed name columns and IncomeNameT for the allowance headings.
            Try
                xlbook = xlApp.Workbooks.Add
                xlsheet = xlbook.Worksheets("sheet1")
                Dim num As Integer
                num = dsPersoncode.Tables("PersonCode").Rows.Count
                ' The range is anchored at A1 as in the English branch, so the same column numbers
                ' apply and Cells may go past column Z.
                xlrange = xlsheet.Range("A1", "Z" & num)
                irow = 1
                icol = 1

                ' The Thai headings use the same column numbers as the English ones, so the data
                ' writes below line up with them in either layout.
                xlrange.Cells(irow, 1).value = "รหัสพนักงาน."
                xlrange.Cells(irow, 2).value = "ชื่อ-นามสกุล"
                xlrange.Cells(irow, 3).value = "วันที่เริ่มงาน"
                xlrange.Cells(irow, 4).value = "วันที่บรรจุ"
                xlrange.Cells(irow, 5).value = "เงินเดือน"
                xlrange.Cells(irow, 6).value = "Cost Center"
                xlrange.Cells(irow, 7).value = "ตำแหน่ง"
                ' The paired code and name headings here use LabelT(0) to LabelT(5) in the same
                ' Cmb1 to Cmb6 order.
                xlrange.Cells(irow, 8).value = "รหัส " & LabelT(0)
                xlrange.Cells(irow, 9).value = LabelT(0)
                xlrange.Cells(irow, 10).value = "รหัส " & LabelT(1)
                xlrange.Cells(irow, 11).value = LabelT(1)
                xlrange.Cells(irow, 12).value = "รหัส " & LabelT(2)
                xlrange.Cells(irow, 13).value = LabelT(2)
                xlrange.Cells(irow, 14).value = "รหัส " & LabelT(3)
                xlrange.Cells(irow, 15).value = LabelT(3)
                xlrange.Cells(irow, 16).value = "รหัส " & LabelT(4)
                xlrange.Cells(irow, 17).value = LabelT(4)
                xlrange.Cells(irow, 18).value = "รหัส " & LabelT(5)
                xlrange.Cells(irow, 19).value = LabelT(5)

                xlrange.Cells(irow, 20).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & ""
                xlrange.Cells(irow, 21).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & ""
                xlrange.Cells(irow, 22).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & ""
                xlrange.Cells(irow, 23).value = "สถานะครอบครัว"
                xlrange.Cells(irow, 24).value = "การทำงานคู่สมรส"
                xlrange.Cells(irow, 25).value = "การคำนวณภาษีคู่สมรส"
                xlrange.Cells(irow, 26).value = "บุตรลดหย่อน 30000"
                xlrange.Cells(irow, 27).value = "บุตรลดหย่อน 60000"
                xlrange.Cells(irow, 28).value = "ประกันชีวิต"
                xlrange.Cells(irow, 29).value = "ดอกเบี้ยกู้ยืมเพื่อที่อยู่อาศัย"
                xlrange.Cells(irow, 30).value = "เงินบริจาค"
                xlrange.Cells(irow, 31).value = "SSF"
                xlrange.Cells(irow, 32).value = "RMF"
                xlrange.Cells(irow, 33).value = "เงินสนับสนุนเพื่อการศึกษา"
                xlrange.Cells(irow, 34).value = "อุปการะบิดา"
                xlrange.Cells(irow, 35).value = "อุปการะมารดา"
                xlrange.Cells(irow, 36).value = "อุปการะคนพิการ หรือ ทุพพลภาพ"
                xlrange.Cells(irow, 37).value = "ประกันสุขภาพ"
                xlrange.Cells(irow, 38).value = "ค่าฝากครรภ์"
                xlrange.Cells(irow, 39).value = "ค่าคลอดบุตร"
                xlrange.Cells(irow, 40).value = "กองทุนการออมแห่งชาติ (กอช.)"
                ' Festival labels follow the same rule as in the English branch: configured labels
                ' when a row exists, placeholder headings otherwise.
                If ds.Tables("ConfigReduceFestival").Rows.Count <> 0 Then
                    xlrange.Cells(irow, 41).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_Label") & ""))
                    xlrange.Cells(irow, 42).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_1_Label") & ""))
                    xlrange.Cells(irow, 43).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_2_Label") & ""))
                    xlrange.Cells(irow, 44).value = Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Shopping_Label") & ""))
                Else
                    xlrange.Cells(irow, 41).value = "เฉพาะปี_1"
                    xlrange.Cells(irow, 42).value = "เฉพาะปี_2"
                    xlrange.Cells(irow, 43).value = "เฉพาะปี_3"
                    xlrange.Cells(irow, 44).value = "เฉพาะปี_4"
                End If
                nb = 44
                ' The allowance headings take the Thai names but keep the placement at column 45 +
                ' i that the amount loop below depends on.
                For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nb = nb + 1
                    xlrange.Cells(irow, nb).value = dsAllwName.Tables("AllwName").Rows(i).Item("IncomeNameT")
                Next
                LbyTime(0) = 0
                LbyTime(1) = 0
                LbyTime(2) = 0

                LbyTime(0) = ds.Tables("Write").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' The progress percentage is computed the same way, from the running count divided
                ' by the total number of employees.
                For Each r As DataRow In ds.Tables("Write").Rows
                    Application.DoEvents()
                    LbyTime(1) = LbyTime(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(LbyTime(1) / LbyTime(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & r.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    sqlStr = ""
                    ' This query selects the Thai name columns (FnameT, InitialT, CostCenterNameT
                    ' and the CmbN NameT columns) and has the same join shape as the English
                    ' query. A person without fixed amount records yields no rows because of the
                    ' inner join to PR_ConfigReduce through PR_ConfigIncome.
                    sqlStr = " SELECT   Cmb1Code , Cmb2Code ,Cmb3Code ,Cmb4Code ,Cmb5Code , Cmb6Code , " _
                    & "    PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " _
                    & "                     PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " _
                    & "                     PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " _
                    & "                     PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " _
                    & "                     TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " _
                    & "                     TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, " _
                    & "                     PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, " _
                    & "                     PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.Study, PRT_DataPay.ChkFather, " _
                    & "                     PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, " _
                    & "                PR_ConfigReduce.Family, PRT_DataPay.Disabled, PRT_DataPay.Health, PRT_DataPay.ANC, PRT_DataPay.Confined, PRT_DataPay.PFSavingnation ,PRT_DataPay.SSFPay,PRT_DataPay.Festival,PRT_DataPay.Festival_1,PRT_DataPay.Festival_2,PRT_DataPay.Shopping " _
                    & " FROM         PNT_Person INNER JOIN " _
                    & "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                    & "                     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " _
                    & "                     PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID LEFT OUTER JOIN " _
                    & "                     PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " _
                    & "                     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN " _
                    & "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                    & "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID INNER JOIN " _
                    & "                     PR_ConfigReduce ON PR_ConfigIncome.ID_Company = PR_ConfigReduce.ID_Company LEFT OUTER JOIN " _
                    & "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                    & "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                    & "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                    & "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and Personcode  = '" & Replace(r.Item("PersonCode") & "", "'", "''") & "'  "
                    Try
                        ' Clearing follows the same pattern as above: if the table is absent the
                        ' error is ignored, otherwise the previous person's rows are removed.
                        dsAllwFix.Tables("AmountFix").Clear()
                    Catch ex As Exception
                    End Try

                    daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    ' The fallback query joins PR_ConfigReduce on CompanyID and omits the fixed
                    ' amount tables, so a person with no amounts can still fill the personal
                    ' columns.
                    If dsAllwFix.Tables("AmountFix").Rows.Count = 0 Then
                        sqlStr = " SELECT     Cmb1Code , Cmb2Code ,Cmb3Code ,Cmb4Code ,Cmb5Code , Cmb6Code , " _
                        & "    PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " _
                        & "                     PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " _
                        & "                     PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, " _
                        & "                     PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, " _
                        & "                     TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, " _
                        & "                     PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PRT_DataPay.ChildStudy, " _
                        & "                     PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, " _
                        & "                     PRT_DataPay.Study, PRT_DataPay.ChkFather, PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, " _
                        & "                    PRT_DataPay.SpouseTaxTypeID , PR_ConfigReduce.Family , PRT_DataPay.Disabled, PRT_DataPay.Health, PRT_DataPay.ANC, PRT_DataPay.Confined, PRT_DataPay.PFSavingnation ,PRT_DataPay.SSFPay,PRT_DataPay.Festival,PRT_DataPay.Festival_1,PRT_DataPay.Festival_2,PRT_DataPay.Shopping" _
                        & " FROM         PNT_Person INNER JOIN " _
                        & "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                        & "                     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " _
                        & "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                        & "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID INNER JOIN " _
                        & "                     PR_ConfigReduce ON PNT_Person.CompanyID = PR_ConfigReduce.ID_Company LEFT OUTER JOIN " _
                        & "                     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " _
                        & "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                        & "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                        & "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                        & "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and Personcode  = '" & Replace(r.Item("PersonCode") & "", "'", "''") & "'  "
                        Try
                            dsAllwFix.Tables("AmountFix").Clear()
                        Catch ex As Exception
                        End Try

                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    End If
                    ' The sheet row advances once per employee, and only the first result row
                    ' supplies the personal values.
                    irow = irow + 1
                    xlrange.Cells(irow, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                    ' The Thai display name uses the same layout as the English one: initial, two
                    ' spaces, first name, one space, last name.
                    xlrange.Cells(irow, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT")
                    xlrange.Cells(irow, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                    xlrange.Cells(irow, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                    ' The salary is gated by Module1.CkVSalary exactly as in the English branch,
                    ' with 0 written when it is off.
                    If Module1.CkVSalary Then
                        xlrange.Cells(irow, 5).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary")
                    Else
                        xlrange.Cells(irow, 5).value = 0
                    End If
                    xlrange.Cells(irow, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT")
                    xlrange.Cells(irow, 7).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT")
                    xlrange.Cells(irow, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1Code")
                    xlrange.Cells(irow, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT")
                    xlrange.Cells(irow, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2Code")
                    xlrange.Cells(irow, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT")
                    xlrange.Cells(irow, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3Code")
                    xlrange.Cells(irow, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT")
                    xlrange.Cells(irow, 14).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4Code")
                    xlrange.Cells(irow, 15).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT")
                    xlrange.Cells(irow, 16).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5Code")
                    xlrange.Cells(irow, 17).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT")
                    xlrange.Cells(irow, 18).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6Code")
                    xlrange.Cells(irow, 19).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT")
                    xlrange.Cells(irow, 20).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                    xlrange.Cells(irow, 21).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                    xlrange.Cells(irow, 22).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")

                    ' The code is compared with the numbers 1 to 4. Any other number, or none, leaves
                    ' column 23 blank.
                    Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0).Item("MaritalID") & "")
                        Case 1
                            xlrange.Cells(irow, 23).value = "โสด"
                        Case 2
                            xlrange.Cells(irow, 23).value = "สมรส"
                        Case 3
                            xlrange.Cells(irow, 23).value = "หย่า"
                        Case 4
                            xlrange.Cells(irow, 23).value = "หม้าย"
                    End Select
                    ' The codes are matched case-insensitively here as well, and values other than
                    ' Y/N or C/S leave columns 24 and 25 blank.
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("WorkSpouseID") & ""
                        Case "Y"
                            xlrange.Cells(irow, 24).value = "คู่สมรสทำงาน"
                        Case "N"
                            xlrange.Cells(irow, 24).value = "คู่สมรสไม่ทำงาน"
                    End Select
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("SpouseTaxTypeID") & ""
                        Case "C"
                            xlrange.Cells(irow, 25).value = "คำนวณรวม"
                        Case "S"
                            xlrange.Cells(irow, 25).value = "คำนวณแยก"
                    End Select
                    xlrange.Cells(irow, 26).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildStudy") & "")
                    xlrange.Cells(irow, 27).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildNoStudy") & "")
                    xlrange.Cells(irow, 28).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("InsurePerson") & "")
                    xlrange.Cells(irow, 29).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Interest") & "")
                    xlrange.Cells(irow, 30).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Donate") & "")
                    xlrange.Cells(irow, 31).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("SSFPay") & "")
                    xlrange.Cells(irow, 32).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("RMF") & "")
                    xlrange.Cells(irow, 33).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Study") & "")

                    ' As above, a true ChkFather or ChkMather flag writes the company Family
                    ' amount and anything else writes 0.
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather") & "") = True Then
                        xlrange.Cells(irow, 34).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & "")
                    Else
                        xlrange.Cells(irow, 34).value = 0
                    End If
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather") & "") = True Then
                        xlrange.Cells(irow, 35).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & "")
                    Else
                        xlrange.Cells(irow, 35).value = 0
                    End If
                    xlrange.Cells(irow, 36).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Disabled") & "")
                    xlrange.Cells(irow, 37).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Health") & "")
                    xlrange.Cells(irow, 38).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("ANC") & "")
                    xlrange.Cells(irow, 39).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Confined") & "")
                    xlrange.Cells(irow, 40).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("PFSavingnation") & "")
                    xlrange.Cells(irow, 41).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival") & "")
                    xlrange.Cells(irow, 42).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_1") & "")
                    xlrange.Cells(irow, 43).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_2") & "")
                    xlrange.Cells(irow, 44).value = (dsAllwFix.Tables("AmountFix").Rows(0).Item("Shopping") & "")



                    ' Amounts go to column 45 + i of the matching allowance, by the same text
                    ' comparison of IncomeAuto used in the English branch.
                    For Each rw As DataRow In dsAllwFix.Tables("AmountFix").Rows
                        nb = 44
                        For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                            nb = nb + 1
                            If (rw.Item("IncomeAuto") & "") = (dsAllwName.Tables("AllwName").Rows(i).Item("IncomeAuto") & "") Then
                                xlrange.Cells(irow, nb).value = rw.Item("AmountMoney")
                                Exit For
                            End If
                        Next
                    Next
                    ' The log entry is written once per exported employee, with the same fixed
                    ' description as the English branch.
                    SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหักประจำ(Excel)", "-", "-", "Export รายได้/รายหักประจำ(Excel)")

                Next
                ' Excel is shown only when the whole loop has finished without an exception.
                xlApp.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' Any failure ends the whole export here, sets ckExcel and closes Excel.
                ckExcel = True
                ' On failure, the partial workbook is closed without saving and the Excel instance
                ' is quit, as in the English branch.
                If xlbook IsNot Nothing Then xlbook.Close(False)
                xlApp.Quit()
            End Try
        End If
    End Sub
End Class
