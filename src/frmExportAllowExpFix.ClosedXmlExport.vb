' Exports each person's fixed income and deduction amounts to a spreadsheet, with one row per
' person and one column per income item. The button handler builds the person filter and fills
' four datasets in English or Thai: fixed amounts, person codes, distinct item names ordered by
' IncomeAuto, and the company's three special-field captions. It then tries WriteToExcel and runs
' WriteToExcel_NEW only if that throws. WriteToExcel_NEW depends on the item names and captions
' the handler filled, so the handler must run first; it then re-queries dsAllwFix one person at a
' time for each row of the shared ds table Write. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case codes and the IncomeAuto match, and
' the thread culture is switched from th-TH to en-US for the whole run and restored afterwards.
Option Compare Text

#Region "Imports"

Imports System.Threading
Imports System.Globalization

Imports System.Data.SqlClient

#End Region

Partial Public Class frmExportAllowExpFix
    Inherits System.Windows.Forms.Form

#Region "Controls"

    ''' <summary>
    ''' Each da/ds pair below fills one named table. This pair holds "AmountFix": the handler fills
    ''' it for all filtered persons, and WriteToExcel_NEW then clears and refills it one person at a
    ''' time, so after an export it holds the rows of the last person fetched.
    ''' </summary>
    Private daAllwFix As Mydata
    Private dsAllwFix As DataSet

    ''' <summary>
    ''' Holds table "PersonCode", filled by the handler's DISTINCT query with one row per person and
    ''' item; WriteToExcel_NEW reads only its row count.
    ''' </summary>
    Private daPersoncode As Mydata
    Private dsPersoncode As DataSet

    ''' <summary>
    ''' Holds table "AllwName", the distinct item names with their IncomeAuto, ordered by
    ''' IncomeAuto. Row i of this table becomes spreadsheet column 45 + i, both for the header and
    ''' for placing amounts, so the order of this table is the order of the item columns.
    ''' </summary>
    Private daAllwName As Mydata
    Private dsAllwName As DataSet

    ''' <summary>
    ''' Holds table "SPName", the company's three special-field captions, which are read from row 0
    ''' for header columns 20 to 22. If the company has no TAM_SETUPCompany row, row 0 is missing
    ''' and that header write throws inside the exporter's Try.
    ''' </summary>
    Private daSPName As Mydata
    Private dsSPName As DataSet

    ''' <summary>
    ''' Set to True only when WriteToExcel throws, and that flag alone decides whether
    ''' WriteToExcel_NEW runs afterwards.
    ''' </summary>
    Private ckExcel As Boolean
    ''' <summary>
    ''' The person-status fragment placed between WhereUser and WhereCompany in every query of this
    ''' file. The three fragments are joined with nothing between them, so each one must bring its
    ''' own spacing and connectors for the combined text to be valid SQL.
    ''' </summary>
    Private WhereStatusShow As String

#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Runs the whole export: it picks the status filter, fills the four datasets in the language
    ''' set by Lang, and then writes the sheet, all under en-US when the current culture is th-TH. A
    ''' query that throws is not caught here, so the exception leaves the handler after the Finally
    ''' has restored the culture.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim cultureName As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Only th-TH is switched; any other culture is left alone, and the Finally just re-creates
        ' it from its own name. With Option Compare Text, this name match ignores case.
        If cultureName = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If
        Try

        ' A checked box keeps resigned persons, so no status condition is added; an unchecked box
        ' applies WherePersonStatus1.
        If chkResign.Checked = True Then
            WhereStatusShow = ""
        Else
            WhereStatusShow = WherePersonStatus1
        End If

        ' Only "E" selects English person and income names. Any other Lang value falls through to
        ' the Thai queries. The item names of an earlier export are cleared first, so a second
        ' export from this window has each item column once.
        dsAllwName.Clear()
        If Lang = "E" Then
#Region "En"
            ' Returns one row per person per fixed item, because PRT_AmountFix and PR_ConfigIncome
            ' are inner-joined, and only for items configured for CompanyID, ordered by
            ' PersonCode. A person with no fixed item does not appear in this result.
            SqlStr = ""
            SqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Position.PositionNameT, " & _
"PNM_Cmb3.Cmb3NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, " & _
"PNM_Cmb4.Cmb4NameT, PR_ConfigIncome.IncomeNameT, PRT_AmountFix.IncomeAuto, " & _
"PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate ,PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, " & _
"PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
"TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3,  TAM_SETUPCompany.Name_Special1, " & _
"TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary,  PNM_Cmb4.Cmb4ID  " & _
"FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      TAP_DataTime ON PNT_Person.PersonID " & _
"= TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       PR_ConfigIncome ON " & _
"PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = " & _
"TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
"PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT " & _
"OUTER JOIN                  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON " & _
"PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode"

            ' Fills "AmountFix" for all filtered persons; the per-person loop in WriteToExcel_NEW
            ' later clears this table and reloads it person by person.
            daAllwFix.GetDataset(dsAllwFix, SqlStr, "AmountFix")

            SqlStr = ""
            ' Uses the same joins and filter as the query above, with DISTINCT and extra columns
            ' for the cost center code and the DataPay deduction fields; PassDate is not selected
            ' here. Because IncomeAuto and AmountMoney are in the select list, DISTINCT still
            ' leaves one row per person and item.
            SqlStr = " SELECT DISTINCT  PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT,   " & _
"PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT,       " & _
" PR_ConfigIncome.IncomeNameT, PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PR_ConfigIncome.IncomeNameE, " & _
"PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE,   PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
"TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3,  TAM_SETUPCompany.Name_Special1, " & _
"TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary,   PNM_Cmb4.Cmb4ID , PRM_CostCenter.CostCenterCode " & _
" ,  ChildStudy, ChildNOStudy, InsurePerson, Interest, Donate, RMF, LTF, Study, ChkFather, ChkMather " & _
" FROM         PNT_Person INNER JOIN               PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN      PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN    " & _
"PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company " & _
"LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN         " & _
"  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
"LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
"       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON " & _
"PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode "


            daPersoncode.GetDataset(dsPersoncode, SqlStr, "PersonCode")

            SqlStr = ""
            ' Lists each item held by at least one filtered person, once per IncomeNameE and
            ' IncomeAuto pair, ordered by IncomeAuto, and this ordering sets the item column order
            ' in the sheet. Example: if persons hold items 7, 3 and 9, the rows come back as 3, 7,
            ' 9 and head columns 45, 46 and 47.
            SqlStr = " SELECT    distinct  IncomeNameE, PR_ConfigIncome.IncomeAuto " & _
"FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      TAP_DataTime ON PNT_Person.PersonID " & _
"= TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       PR_ConfigIncome ON " & _
"PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = " & _
"TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
"PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT " & _
"OUTER JOIN                  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON " & _
"PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PR_ConfigIncome.IncomeAuto"

            daAllwName.GetDataset(dsAllwName, SqlStr, "AllwName")

            ' Selects the company's special-field captions; the exporter reads only row 0 of the
            ' result.
            SqlStr = "" & _
"SELECT     ID_Company, Name_Special1, Name_Special2, Name_Special3        " & _
"FROM TAM_SETUPCompany where id_company = " & CompanyID & " "


            ' All four tables are filled before any export starts, because both export paths read
            ' them.
            daSPName.GetDataset(dsSPName, SqlStr, "SPName")

#End Region
        Else
#Region "Th"
            ' Runs the same four queries as the English branch. Only the person names (FnameT,
            ' LnameT) and the item-name column (IncomeNameT) differ, so any change to a join or
            ' filter has to be made in both branches.
            SqlStr = ""

            SqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, " & _
"PNM_Cmb3.Cmb3NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, " & _
"PNM_Cmb4.Cmb4NameT, PR_ConfigIncome.IncomeNameT, PRT_AmountFix.IncomeAuto, " & _
"PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate ,PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, " & _
"PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
"TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3,  TAM_SETUPCompany.Name_Special1, " & _
"TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary,  PNM_Cmb4.Cmb4ID  " & _
"FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      TAP_DataTime ON PNT_Person.PersonID " & _
"= TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       PR_ConfigIncome ON " & _
"PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = " & _
"TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
"PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT " & _
"OUTER JOIN                  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON " & _
"PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode"

            ' Fills "AmountFix" with Thai person names, one row per person and item.
            daAllwFix.GetDataset(dsAllwFix, SqlStr, "AmountFix")


            SqlStr = ""
            SqlStr = " SELECT DISTINCT  PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT,   " & _
"PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT,       " & _
" PR_ConfigIncome.IncomeNameT, PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PR_ConfigIncome.IncomeNameE, " & _
"PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE,   PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
"TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3,  TAM_SETUPCompany.Name_Special1, " & _
"TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary,   PNM_Cmb4.Cmb4ID , PRM_CostCenter.CostCenterCode " & _
" ,  ChildStudy, ChildNOStudy, InsurePerson, Interest, Donate, RMF, LTF, Study, ChkFather, ChkMather " & _
" FROM         PNT_Person INNER JOIN               PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN      PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN    " & _
"PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company " & _
"LEFT OUTER JOIN PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN         " & _
"  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
"LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
"       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON " & _
"PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode "


            daPersoncode.GetDataset(dsPersoncode, SqlStr, "PersonCode")

            SqlStr = ""
            ' Selects IncomeNameT instead of IncomeNameE. The Thai branch of WriteToExcel_NEW
            ' reads this column by name, so the column name and Lang must stay in step.
            SqlStr = " SELECT    distinct  IncomeNameT, PR_ConfigIncome.IncomeAuto " & _
"FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      TAP_DataTime ON PNT_Person.PersonID " & _
"= TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       PR_ConfigIncome ON " & _
"PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = " & _
"TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
"PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT " & _
"OUTER JOIN                  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON " & _
"PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PR_ConfigIncome.IncomeAuto"

            daAllwName.GetDataset(dsAllwName, SqlStr, "AllwName")

            SqlStr = "" & _
"SELECT     ID_Company, Name_Special1, Name_Special2, Name_Special3        " & _
"FROM TAM_SETUPCompany where id_company = " & CompanyID & " "


            ' The caption query is the same in both languages, because the company row holds only
            ' one set of special names.
            daSPName.GetDataset(dsSPName, SqlStr, "SPName")

#End Region

        End If

        ' Reset on every click, so a failure remembered from an earlier export does not force the
        ' fallback; this also means the inner If is always taken.
        ckExcel = False
        Try
                If ckExcel = False Then
                    ' An exception thrown anywhere inside WriteToExcel is swallowed here and turns
                    ' on the fallback, so the fallback can run after WriteToExcel has already done
                    ' part of its work.
                    WriteToExcel()
                End If
        Catch ex As Exception
            ckExcel = True
        End Try
        If ckExcel = True Then
            ' Runs outside the inner Try, so any exception it does not catch itself leaves through
            ' the Finally below.
            WriteToExcel_NEW()
        End If
        Finally
        ' The culture is restored by name once the queries and exports have finished or thrown.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureName)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' The export when Excel fails (WriteToExcel ended in its Catch): the same sheet as WriteToExcel,
    ''' written with ClosedXML to tmpExcel beside the program and opened, as the sibling
    ''' frmExportAllowExpEmp does; a failure here is shown in a message.
    ''' </summary>
    Private Sub WriteToExcel_NEW()
        ' The workbook is built in memory and saved after the language branch ends. This happens
        ' even when that branch stopped early in its Catch, so whatever rows were written before a
        ' failure are still saved and opened.
        Dim wb As New ClosedXML.Excel.XLWorkbook
        Dim d As Mydata
        Dim rs As New DataSet
        Dim irow As Integer
        Dim icol As Integer
        d = New Mydata(adoConn)
        Dim i As Integer
        ' Typed Object, so Cell and SetValue are bound at run time on the worksheet that
        ' Worksheets.Add returns. A misspelt member name still compiles and fails only when that
        ' line runs.
        Dim xlrange As Object
        Dim codeName As DataRow
        Dim txtCode As String
        Dim ben As Double
        Dim k, c As Integer
        ' LbyTime(0) holds the total row count of ds table Write, and LbyTime(1) counts the rows
        ' handled so far; together they drive the progress bar.
        Dim LbyTime(2) As Long
        Dim nb As Integer
        Dim foot As DataSet
        Dim footer As DataRow
        Dim myArray As Array
        ' Called before any header is written; the headers for columns 41 to 44 then read table
        ' ConfigReduceFestival from the class-level ds.
        getfestivalRe()
        If Lang = "E" Then
            Try
                Dim num As Integer
                ' num records the PersonCode row count, but the persons actually exported are the
                ' rows of ds table Write, not those of dsPersoncode.
                num = dsPersoncode.Tables("PersonCode").Rows.Count
                xlrange = wb.Worksheets.Add("sheet1")
                ' Row 1 is the header row. Because irow is raised before each person is written,
                ' the first person lands on row 2.
                irow = 1
                icol = 1

                ' Columns 1 to 7 hold the person fields. Columns 8 to 19 hold six pairs of code
                ' and name, one pair per level, captioned LabelE(0) to LabelE(5), with "Code "
                ' appended to the caption of each code column.
                xlrange.Cell(irow, 1).SetValue("EmpCode.")
                xlrange.Cell(irow, 2).SetValue("Name-SurName")
                xlrange.Cell(irow, 3).SetValue("StartDate")
                xlrange.Cell(irow, 4).SetValue("PassDate")
                xlrange.Cell(irow, 5).SetValue("Salary")
                xlrange.Cell(irow, 6).SetValue("Cost Center")
                xlrange.Cell(irow, 7).SetValue("Position")
                xlrange.Cell(irow, 8).SetValue(LabelE(0) & "Code ")
                xlrange.Cell(irow, 9).SetValue(LabelE(0))
                xlrange.Cell(irow, 10).SetValue(LabelE(1) & "Code ")
                xlrange.Cell(irow, 11).SetValue(LabelE(1))
                xlrange.Cell(irow, 12).SetValue(LabelE(2) & "Code ")
                xlrange.Cell(irow, 13).SetValue(LabelE(2))
                xlrange.Cell(irow, 14).SetValue(LabelE(3) & "Code ")
                xlrange.Cell(irow, 15).SetValue(LabelE(3))
                xlrange.Cell(irow, 16).SetValue(LabelE(4) & "Code ")
                xlrange.Cell(irow, 17).SetValue(LabelE(4))
                xlrange.Cell(irow, 18).SetValue(LabelE(5) & "Code ")
                xlrange.Cell(irow, 19).SetValue(LabelE(5))

                ' The three special-field captions come from the company row; & "" turns a DBNull
                ' caption into an empty header instead of an error.
                xlrange.Cell(irow, 20).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & "")
                xlrange.Cell(irow, 21).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & "")
                xlrange.Cell(irow, 22).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & "")
                ' Columns 23 to 40 carry fixed deduction captions. Both the headers and the data
                ' writes further down use hard-coded column numbers, so the two must match column
                ' for column.
                xlrange.Cell(irow, 23).SetValue("FamilyStatus")
                xlrange.Cell(irow, 24).SetValue("Spouse working status")
                xlrange.Cell(irow, 25).SetValue("Spouse tax calculation")
                xlrange.Cell(irow, 26).SetValue("No. of children 30000")
                xlrange.Cell(irow, 27).SetValue("No. of children 60000")
                xlrange.Cell(irow, 28).SetValue("Life insurance")
                xlrange.Cell(irow, 29).SetValue("Home mortgage interest")
                xlrange.Cell(irow, 30).SetValue("Donation")
                xlrange.Cell(irow, 31).SetValue("SSF")
                xlrange.Cell(irow, 32).SetValue("RMF")
                xlrange.Cell(irow, 33).SetValue("Charitable contributions for education")
                xlrange.Cell(irow, 34).SetValue("Father allowance")
                xlrange.Cell(irow, 35).SetValue("Mather allowance")
                xlrange.Cell(irow, 36).SetValue("Disabled")
                xlrange.Cell(irow, 37).SetValue("Health insurance")
                xlrange.Cell(irow, 38).SetValue("ANC")
                xlrange.Cell(irow, 39).SetValue("Confined")
                xlrange.Cell(irow, 40).SetValue("National Savings Fund")
                ' If at least one festival configuration row exists, its four trimmed labels head
                ' columns 41 to 44. If there is none, four placeholder captions are used instead,
                ' so those columns are always headed.
                If ds.Tables("ConfigReduceFestival").Rows.Count <> 0 Then
                    xlrange.Cell(irow, 41).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_Label") & "")))
                    xlrange.Cell(irow, 42).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_1_Label") & "")))
                    xlrange.Cell(irow, 43).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_2_Label") & "")))
                    xlrange.Cell(irow, 44).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Shopping_Label") & "")))
                Else
                    xlrange.Cell(irow, 41).SetValue("Specific year_1")
                    xlrange.Cell(irow, 42).SetValue("Specific year_2")
                    xlrange.Cell(irow, 43).SetValue("Specific year_3")
                    xlrange.Cell(irow, 44).SetValue("Specific year_4")
                End If
                ' Item columns start after the fixed 44, and nb goes up by one per AllwName row.
                ' Example: with 3 item rows, the headers go to columns 45, 46 and 47, and nb ends
                ' at 47.
                nb = 44
                For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nb = nb + 1
                    xlrange.Cell(irow, nb).SetValue(dsAllwName.Tables("AllwName").Rows(i).Item("IncomeNameE"))
                Next
                LbyTime(0) = 0
                LbyTime(1) = 0
                LbyTime(2) = 0

                ' This count is the denominator of the progress ratio. When table Write has no
                ' rows, the loop below never runs, so the division is never reached with a zero
                ' count.
                LbyTime(0) = ds.Tables("Write").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                For Each r As DataRow In ds.Tables("Write").Rows
                    ' Lets the form repaint and handle input between persons, so user events are
                    ' processed in the middle of this loop.
                    Application.DoEvents()
                    LbyTime(1) = LbyTime(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' Percent done, truncated by Int. Example: the 3rd of 8 rows gives Int(3 /
                        ' 8 * 100) = Int(37.5) = 37. Updates stop once BarValue reaches BarMax.
                        XtraProgressBar1.BarValue = Int(LbyTime(1) / LbyTime(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & r.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    sqlStr = ""
                    ' Left-joins PRT_AmountFix and PR_ConfigIncome, but inner-joins
                    ' PR_ConfigReduce on PR_ConfigIncome.ID_Company. For a person with no fixed
                    ' item that company id is NULL, so the inner join drops the person and no rows
                    ' come back; otherwise there is one row per item. Unlike the item-name query,
                    ' this one has no CompanyID condition on PR_ConfigIncome.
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
                    ' Removes the previous person's rows. If the AmountFix table does not exist,
                    ' Tables returns Nothing and the call throws; that error is ignored.
                    Try
                        dsAllwFix.Tables("AmountFix").Clear()
                    Catch ex As Exception
                    End Try

                    ' Fills the table for the current person only. The query doubles every
                    ' apostrophe in the PersonCode, so a code such as A'1 becomes the literal
                    ' 'A''1'.
                    daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    ' Zero rows means the person has no fixed item, or the where fragments exclude
                    ' them. The fallback query drops the AmountFix and ConfigIncome joins and
                    ' joins PR_ConfigReduce on the person's own company, so a person without items
                    ' still returns the person and deduction fields.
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
                            dsAllwFix.Tables("AmountFix").Clear()
                        Catch ex As Exception
                        End Try
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    End If
                    ' If the fallback also returns nothing, Rows(0) below throws. The outer Catch
                    ' then hides the progress bar, shows the message and skips every remaining
                    ' person, but the rows already written are still saved.
                    irow = irow + 1
                    ' All person fields come from row 0. The rows of one person repeat these
                    ' fields and differ only in IncomeAuto and AmountMoney.
                    xlrange.Cell(irow, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")
                    xlrange.Cell(irow, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE"))
                    xlrange.Cell(irow, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))
                    xlrange.Cell(irow, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))
                    ' The salary is written only when Module1.CkVSalary is set; otherwise the
                    ' column gets 0.
                    If Module1.CkVSalary Then

                        xlrange.Cell(irow, 5).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary"))
                    Else
                        xlrange.Cell(irow, 5).SetValue(0)
                    End If
                    xlrange.Cell(irow, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE"))
                    xlrange.Cell(irow, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE"))
                    xlrange.Cell(irow, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1Code") & "")
                    xlrange.Cell(irow, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE") & "")
                    xlrange.Cell(irow, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2Code") & "")
                    xlrange.Cell(irow, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE") & "")
                    xlrange.Cell(irow, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3Code") & "")
                    xlrange.Cell(irow, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE") & "")
                    xlrange.Cell(irow, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4Code") & "")
                    xlrange.Cell(irow, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE") & "")
                    xlrange.Cell(irow, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5Code") & "")
                    xlrange.Cell(irow, 17).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE") & "")
                    xlrange.Cell(irow, 18).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6Code") & "")
                    xlrange.Cell(irow, 19).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE") & "")
                    xlrange.Cell(irow, 20).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                    xlrange.Cell(irow, 21).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                    xlrange.Cell(irow, 22).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                    ' Val turns an empty or non-numeric MaritalID into 0, which matches no case
                    ' and leaves column 23 blank; only the codes 1 to 4 get a label.
                    Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0).Item("MaritalID") & "")
                        Case 1
                            xlrange.Cell(irow, 23).SetValue("Single")
                        Case 2
                            xlrange.Cell(irow, 23).SetValue("Marry")
                        Case 3
                            xlrange.Cell(irow, 23).SetValue("Divorced")
                        Case 4
                            xlrange.Cell(irow, 23).SetValue("Widow")
                    End Select
                    ' Option Compare Text makes these matches case-insensitive, so "y" and "n" are
                    ' labelled too. Any other code, including the empty string that comes from
                    ' DBNull, leaves the cell blank.
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("WorkSpouseID") & ""
                        Case "Y"
                            xlrange.Cell(irow, 24).SetValue("Spouses work")
                        Case "N"
                            xlrange.Cell(irow, 24).SetValue("Non-working spouse")
                    End Select
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("SpouseTaxTypeID") & ""
                        Case "C"
                            xlrange.Cell(irow, 25).SetValue("Combined")
                        Case "S"
                            xlrange.Cell(irow, 25).SetValue("Seperately Computed")
                    End Select
                    ' Each amount is passed through & "", so a DBNull becomes an empty string
                    ' rather than an error. Column 31 takes SSFPay under the SSF header.
                    xlrange.Cell(irow, 26).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildStudy") & ""))
                    xlrange.Cell(irow, 27).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildNoStudy") & ""))
                    xlrange.Cell(irow, 28).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("InsurePerson") & ""))
                    xlrange.Cell(irow, 29).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Interest") & ""))
                    xlrange.Cell(irow, 30).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Donate") & ""))
                    xlrange.Cell(irow, 31).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("SSFPay") & ""))
                    xlrange.Cell(irow, 32).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("RMF") & ""))
                    xlrange.Cell(irow, 33).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Study") & ""))

                    ' AndAlso stops at a DBNull flag before any conversion is tried. The flag text
                    ' is then converted to Boolean for the comparison with True, so a value of
                    ' "True" writes the company's Family amount and "False" writes 0.
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather") & "") = True Then
                        xlrange.Cell(irow, 34).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""))
                    Else
                        xlrange.Cell(irow, 34).SetValue(0)
                    End If
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather") & "") = True Then
                        xlrange.Cell(irow, 35).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""))
                    Else
                        xlrange.Cell(irow, 35).SetValue(0)
                    End If
                    xlrange.Cell(irow, 36).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Disabled") & ""))
                    xlrange.Cell(irow, 37).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Health") & ""))
                    xlrange.Cell(irow, 38).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ANC") & ""))
                    xlrange.Cell(irow, 39).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Confined") & ""))
                    xlrange.Cell(irow, 40).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("PFSavingnation") & ""))
                    xlrange.Cell(irow, 41).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival") & ""))
                    xlrange.Cell(irow, 42).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_1") & ""))
                    xlrange.Cell(irow, 43).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_2") & ""))
                    xlrange.Cell(irow, 44).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Shopping") & ""))

                    ' Each fetched row is one item of the person, matched to its column by
                    ' IncomeAuto compared as text. Example: with AllwName IncomeAuto values 3, 7,
                    ' 9 and a row whose IncomeAuto is 7, the match comes on the second pass with
                    ' nb = 46, and AmountMoney goes there. An IncomeAuto that is not in AllwName
                    ' matches no column and is not written.
                    For Each rw As DataRow In dsAllwFix.Tables("AmountFix").Rows
                        ' nb is reset to 44 for every row, so each scan starts at the first item
                        ' column.
                        nb = 44
                        For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                            nb = nb + 1
                            If (rw.Item("IncomeAuto") & "") = (dsAllwName.Tables("AllwName").Rows(i).Item("IncomeAuto") & "") Then
                                xlrange.Cell(irow, nb).SetValue(rw.Item("AmountMoney"))
                                Exit For
                            End If
                        Next
                    Next
                    ' Writes one log entry per exported person, keyed by the PersonCode of row 0.
                    SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหักประจำ(Excel)", "-", "-", "Export รายได้/รายหักประจำ(Excel)")
                Next
                ' Reached only when every person was written; the error path hides the bar in the
                ' Catch instead.
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                XtraProgressBar1.Visible = False
                ' Err.Description holds the message of the exception just caught, and execution
                ' then continues to the save step below.
                MsgBox(Err.Description)
            End Try
        Else
            ' Repeats the English branch column for column, with Thai captions, LabelT level names
            ' and the T columns. A column added in one branch must be added in the other at the
            ' same number.
            Try
                Dim num As Integer
                num = dsPersoncode.Tables("PersonCode").Rows.Count
                xlrange = wb.Worksheets.Add("sheet1")
                irow = 1
                icol = 1

                xlrange.Cell(irow, 1).SetValue("รหัสพนักงาน.")
                xlrange.Cell(irow, 2).SetValue("ชื่อ-นามสกุล")
                xlrange.Cell(irow, 3).SetValue("วันที่เริ่มงาน")
                xlrange.Cell(irow, 4).SetValue("วันที่บรรจุ")
                xlrange.Cell(irow, 5).SetValue("เงินเดือน")
                xlrange.Cell(irow, 6).SetValue("Cost Center")
                xlrange.Cell(irow, 7).SetValue("ตำแหน่ง")
                ' In the Thai captions, a fixed prefix is placed before LabelT in each code
                ' column, instead of text appended after the name.
                xlrange.Cell(irow, 8).SetValue("รหัส " & LabelT(0))
                xlrange.Cell(irow, 9).SetValue(LabelT(0))
                xlrange.Cell(irow, 10).SetValue("รหัส " & LabelT(1))
                xlrange.Cell(irow, 11).SetValue(LabelT(1))
                xlrange.Cell(irow, 12).SetValue("รหัส " & LabelT(2))
                xlrange.Cell(irow, 13).SetValue(LabelT(2))
                xlrange.Cell(irow, 14).SetValue("รหัส " & LabelT(3))
                xlrange.Cell(irow, 15).SetValue(LabelT(3))
                xlrange.Cell(irow, 16).SetValue("รหัส " & LabelT(4))
                xlrange.Cell(irow, 17).SetValue(LabelT(4))
                xlrange.Cell(irow, 18).SetValue("รหัส " & LabelT(5))
                xlrange.Cell(irow, 19).SetValue(LabelT(5))

                xlrange.Cell(irow, 20).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & "")
                xlrange.Cell(irow, 21).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & "")
                xlrange.Cell(irow, 22).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & "")
                xlrange.Cell(irow, 23).SetValue("สถานะครอบครัว")
                xlrange.Cell(irow, 24).SetValue("การทำงานคู่สมรส")
                xlrange.Cell(irow, 25).SetValue("การคำนวณภาษีคู่สมรส")
                xlrange.Cell(irow, 26).SetValue("บุตรลดหย่อน 30000")
                xlrange.Cell(irow, 27).SetValue("บุตรลดหย่อน 60000")
                xlrange.Cell(irow, 28).SetValue("ประกันชีวิต")
                xlrange.Cell(irow, 29).SetValue("ดอกเบี้ยกู้ยืมเพื่อที่อยู่อาศัย")
                xlrange.Cell(irow, 30).SetValue("เงินบริจาค")
                xlrange.Cell(irow, 31).SetValue("SSF")
                xlrange.Cell(irow, 32).SetValue("RMF")
                xlrange.Cell(irow, 33).SetValue("เงินสนับสนุนเพื่อการศึกษา")
                xlrange.Cell(irow, 34).SetValue("อุปการะบิดา")
                xlrange.Cell(irow, 35).SetValue("อุปการะมารดา")
                xlrange.Cell(irow, 36).SetValue("อุปการะคนพิการ หรือ ทุพพลภาพ")
                xlrange.Cell(irow, 37).SetValue("ประกันสุขภาพ")
                xlrange.Cell(irow, 38).SetValue("ค่าฝากครรภ์")
                xlrange.Cell(irow, 39).SetValue("ค่าคลอดบุตร")
                xlrange.Cell(irow, 40).SetValue("กองทุนการออมแห่งชาติ (กอช.)")
                ' Same festival label rule as the English branch, with Thai placeholder captions
                ' when no configuration row exists.
                If ds.Tables("ConfigReduceFestival").Rows.Count <> 0 Then
                    xlrange.Cell(irow, 41).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_Label") & "")))
                    xlrange.Cell(irow, 42).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_1_Label") & "")))
                    xlrange.Cell(irow, 43).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Festival_2_Label") & "")))
                    xlrange.Cell(irow, 44).SetValue(Trim((ds.Tables("ConfigReduceFestival").Rows(0).Item("Shopping_Label") & "")))
                Else
                    xlrange.Cell(irow, 41).SetValue("เฉพาะปี_1")
                    xlrange.Cell(irow, 42).SetValue("เฉพาะปี_2")
                    xlrange.Cell(irow, 43).SetValue("เฉพาะปี_3")
                    xlrange.Cell(irow, 44).SetValue("เฉพาะปี_4")
                End If
                nb = 44
                For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nb = nb + 1
                    ' The headers read IncomeNameT, which is the column the handler's Thai item
                    ' query selects.
                    xlrange.Cell(irow, nb).SetValue(dsAllwName.Tables("AllwName").Rows(i).Item("IncomeNameT"))
                Next
                LbyTime(0) = 0
                LbyTime(1) = 0
                LbyTime(2) = 0

                LbyTime(0) = ds.Tables("Write").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' Again iterates ds table Write, with the same progress arithmetic as the English
                ' branch.
                For Each r As DataRow In ds.Tables("Write").Rows
                    Application.DoEvents()
                    LbyTime(1) = LbyTime(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(LbyTime(1) / LbyTime(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & r.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    sqlStr = ""
                    ' Same per-person query as in English, but with T columns. The inner join of
                    ' PR_ConfigReduce on PR_ConfigIncome.ID_Company again returns no row for a
                    ' person without items.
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
                        dsAllwFix.Tables("AmountFix").Clear()
                    Catch ex As Exception
                    End Try

                    daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                    ' Same fallback as in the English branch: the person and deduction fields are
                    ' still fetched when no fixed item exists.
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
                    ' One sheet row per entry in Write, in the order of that table.
                    irow = irow + 1
                    xlrange.Cell(irow, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")
                    xlrange.Cell(irow, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT"))
                    xlrange.Cell(irow, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))
                    xlrange.Cell(irow, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))
                    If Module1.CkVSalary Then
                        xlrange.Cell(irow, 5).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary"))
                    Else
                        xlrange.Cell(irow, 5).SetValue(0)
                    End If
                    ' Cost center and position come from their T columns, which the per-person
                    ' query selects for this branch.
                    xlrange.Cell(irow, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT"))
                    xlrange.Cell(irow, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT"))
                    xlrange.Cell(irow, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1Code") & "")
                    xlrange.Cell(irow, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT") & "")
                    xlrange.Cell(irow, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2Code") & "")
                    xlrange.Cell(irow, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT") & "")
                    xlrange.Cell(irow, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3Code") & "")
                    xlrange.Cell(irow, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT") & "")
                    xlrange.Cell(irow, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4Code") & "")
                    xlrange.Cell(irow, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT") & "")
                    xlrange.Cell(irow, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5Code") & "")
                    xlrange.Cell(irow, 17).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT") & "")
                    xlrange.Cell(irow, 18).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6Code") & "")
                    xlrange.Cell(irow, 19).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT") & "")
                    xlrange.Cell(irow, 20).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                    xlrange.Cell(irow, 21).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                    xlrange.Cell(irow, 22).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                    ' Same marital codes 1 to 4 as the English branch, captioned in Thai; any
                    ' other value leaves the cell blank.
                    Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0).Item("MaritalID") & "")
                        Case 1
                            xlrange.Cell(irow, 23).SetValue("โสด")
                        Case 2
                            xlrange.Cell(irow, 23).SetValue("สมรส")
                        Case 3
                            xlrange.Cell(irow, 23).SetValue("หย่า")
                        Case 4
                            xlrange.Cell(irow, 23).SetValue("หม้าย")
                    End Select
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("WorkSpouseID") & ""
                        Case "Y"
                            xlrange.Cell(irow, 24).SetValue("คู่สมรสทำงาน")
                        Case "N"
                            xlrange.Cell(irow, 24).SetValue("คู่สมรสไม่ทำงาน")
                    End Select
                    Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("SpouseTaxTypeID") & ""
                        Case "C"
                            xlrange.Cell(irow, 25).SetValue("คำนวณรวม")
                        Case "S"
                            xlrange.Cell(irow, 25).SetValue("คำนวณแยก")
                    End Select
                    xlrange.Cell(irow, 26).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildStudy") & ""))
                    xlrange.Cell(irow, 27).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildNoStudy") & ""))
                    xlrange.Cell(irow, 28).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("InsurePerson") & ""))
                    xlrange.Cell(irow, 29).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Interest") & ""))
                    xlrange.Cell(irow, 30).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Donate") & ""))
                    xlrange.Cell(irow, 31).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("SSFPay") & ""))
                    xlrange.Cell(irow, 32).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("RMF") & ""))
                    xlrange.Cell(irow, 33).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Study") & ""))

                    ' Same DBNull guard and Boolean conversion as the English branch: the Family
                    ' amount is written only when the flag converts to True.
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather") & "") = True Then
                        xlrange.Cell(irow, 34).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""))
                    Else
                        xlrange.Cell(irow, 34).SetValue(0)
                    End If
                    If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather")) AndAlso (dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather") & "") = True Then
                        xlrange.Cell(irow, 35).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""))
                    Else
                        xlrange.Cell(irow, 35).SetValue(0)
                    End If
                    xlrange.Cell(irow, 36).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Disabled") & ""))
                    xlrange.Cell(irow, 37).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Health") & ""))
                    xlrange.Cell(irow, 38).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("ANC") & ""))
                    xlrange.Cell(irow, 39).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Confined") & ""))
                    xlrange.Cell(irow, 40).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("PFSavingnation") & ""))
                    xlrange.Cell(irow, 41).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival") & ""))
                    xlrange.Cell(irow, 42).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_1") & ""))
                    xlrange.Cell(irow, 43).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Festival_2") & ""))
                    xlrange.Cell(irow, 44).SetValue((dsAllwFix.Tables("AmountFix").Rows(0).Item("Shopping") & ""))

                    ' Same IncomeAuto-to-column matching as the English branch, scanning from
                    ' column 45 for each row.
                    For Each rw As DataRow In dsAllwFix.Tables("AmountFix").Rows
                        nb = 44
                        For i = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                            nb = nb + 1
                            If (rw.Item("IncomeAuto") & "") = (dsAllwName.Tables("AllwName").Rows(i).Item("IncomeAuto") & "") Then
                                xlrange.Cell(irow, nb).SetValue(rw.Item("AmountMoney"))
                                Exit For
                            End If
                        Next
                    Next
                    ' One log entry per person, exactly as in the English branch.
                    SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหักประจำ(Excel)", "-", "-", "Export รายได้/รายหักประจำ(Excel)")

                Next
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                XtraProgressBar1.Visible = False
                MsgBox(Err.Description)
            End Try
        End If
        ' The save step below runs for both languages and after either branch's Catch.
        Dim MyFolder As String = Application.StartupPath
        ' Example: an export at 14:05:09 is named TmpData140509.xlsx. The folder is emptied of
        ' .xlsx files before saving, so a repeated name within the same second does not meet an
        ' older file unless that file could not be deleted.
        Dim filename As String = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
        Try
            ' MkDir throws when the folder already exists; that error, and any other raised while
            ' creating it, is ignored.
            MkDir(MyFolder & "\tmpExcel")
        Catch ex As Exception
        End Try
        Try
            ' Every .xlsx file in the folder is deleted before saving, so only the newest export
            ' remains. A file that cannot be deleted, for example one that is still open, is
            ' skipped silently.
            For Each strFileName As String In System.IO.Directory.GetFiles(MyFolder & "\tmpExcel", "*.xlsx")
                Try
                    System.IO.File.Delete(strFileName)
                Catch ex As Exception
                End Try
            Next
            ' A save failure is reported by message, but the open step below still runs.
            wb.SaveAs(MyFolder & "\tmpExcel\" & filename)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the saved file by its path; any error, such as a missing file or no associated
            ' program, is swallowed.
            System.Diagnostics.Process.Start(MyFolder & "\tmpExcel\" & filename)
        Catch ex As Exception
        End Try
    End Sub
End Class
