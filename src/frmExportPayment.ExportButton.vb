' Gathers payroll data for an export and then calls WriteToExcel. The click handler runs a fixed
' sequence of SQL queries, and each one fills a named table in a form-level DataSet through
' Mydata.GetDataset. Every query is built by concatenating the shared filter strings WhereUser,
' WherePersonStatus1 and WhereCompany, plus CompanyID, straight into the SQL text. A Thai current
' culture is swapped for en-US while this runs, and the original is restored in Finally. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Threading
Imports System.Globalization

Partial Public Class frmExportPayment
    Inherits System.Windows.Forms.Form

#Region "Declare Variables"
    ''' <summary>
    ''' Holds the "PersonCode" table of paid people, which is cleared before each reload.
    ''' </summary>
    Dim dsPersonExcel As DataSet
    Dim daPersonExcel As Mydata
    ''' <summary>
    ''' Holds the "IncomeConfig" table of visible income types for the company, which is also
    ''' cleared before each reload.
    ''' </summary>
    Dim dsIncomeConfig As DataSet
    Dim daIncomeConfig As Mydata
#End Region

    ' Declare all DataAdapter and Dataset used in this Form
    Private daAllwFix As Mydata
    ''' <summary>
    ''' Filled with the "AmountFix" table, one row per person per fixed income item.
    ''' </summary>
    Private dsAllwFix As DataSet
    Private daPersoncode As Mydata
    ''' <summary>
    ''' Filled with its own "PersonCode" table, which is separate from the same-named table in
    ''' dsPersonExcel.
    ''' </summary>
    Private dsPersoncode As DataSet

    Private daAllwName As Mydata
    ''' <summary>
    ''' Filled with the "AllwName" table of distinct income names found for the filtered people.
    ''' </summary>
    Private dsAllwName As DataSet
    Private daSPName As Mydata
    ''' <summary>
    ''' Filled with the "SPName" table of the company's special-field captions.
    ''' </summary>
    Private dsSPName As DataSet

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The culture name is captured here so the Finally block can restore it.
        Dim CurrentCulture As String = CultureInfo.CurrentCulture.Name

        ' Only th-TH is switched. Its default Thai Buddhist calendar shows years 543 higher, and
        ' en-US gives Gregorian years and familiar number formats while the data is loaded and
        ' written.
        If CurrentCulture = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If

        ' Try/Finally with no Catch: the culture is always put back, but any query or export error
        ' still reaches the caller.
        Try

        sqlStr = ""
        ' The INNER JOINs drop people who lack PRT_DataPay, TAP_DataTime or PRT_AmountFix rows.
        ' The LEFT JOINs keep people whose position or Cmb lookups are empty, with nulls in those
        ' columns. The three filter strings are appended after "where" with no separator, so
        ' together they must form one valid condition before the company clause.
        sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT," & _
                    " PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, PR_ConfigIncome.IncomeNameT, " & _
                    " PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate ,PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE,  PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, " & _
                    " TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, " & _
                    " PNM_Cmb4.Cmb4ID " & _
                    " FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                    "      TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN" & _
                    "       PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN" & _
                    "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                    "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                    "                 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                    "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                    "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & _
                     WhereUser & WherePersonStatus1 & WhereCompany & _
                     " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode"

        ' No Clear is done on this table beforehand, unlike the PersonCode and IncomeConfig tables
        ' below.
        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
        sqlStr = ""
        ' Uses the same join chain as the first query, but adds the cost centre (LEFT JOIN, so it
        ' may be null) and the deduction/allowance columns, and drops PassDate. DISTINCT only
        ' removes rows whose selected columns all match, so one row per person per income item
        ' normally remains.
        sqlStr = " SELECT DISTINCT  PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT,  " & _
            "  PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT,  " & _
            "      PR_ConfigIncome.IncomeNameT, PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, " & _
            "PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE,  " & _
            " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, " & _
            " TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, " & _
            "  PNM_Cmb4.Cmb4ID , PRM_CostCenter.CostCenterCode  ,  ChildStudy, ChildNOStudy, InsurePerson, Interest, Donate, RMF, LTF, Study, ChkFather, ChkMather " & _
            " FROM         PNT_Person INNER JOIN              " & _
            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    " & _
            " TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN      PRT_AmountFix " & _
            "ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN   " & _
            "PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    " & _
            " TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN" & _
            "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
            "          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
            "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
            "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
            "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN        PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                " where " & _
            WhereUser & _
            WherePersonStatus1 & _
            WhereCompany & _
            " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PersonCode "

        daPersoncode.GetDataset(dsPersoncode, sqlStr, "PersonCode")

        sqlStr = ""
        ' Lists each income item held by at least one filtered person, ordered by IncomeAuto.
        ' IncomeNameT is unqualified and resolves only because one joined table has that column.
        sqlStr = " SELECT    distinct  IncomeNameT, PR_ConfigIncome.IncomeAuto" & _
                 " FROM         PNT_Person INNER JOIN" & _
                 "      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      " & _
                 "TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN       " & _
                 "PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       " & _
                  "PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN      " & _
                 "TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    " & _
                 "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
                 " PNM_EmpType ON PNT_Person.EmpTypeID = " & _
                 "PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                 " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                 "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1" & _
                 " ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                 " where " & _
                 WhereUser & WherePersonStatus1 & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PR_ConfigIncome.IncomeAuto"

        daAllwName.GetDataset(dsAllwName, sqlStr, "AllwName")

        ' Looks up the single company row by CompanyID, giving the captions for Special1 to
        ' Special3.
        sqlStr = "SELECT     ID_Company, Name_Special1, Name_Special2, Name_Special3  " & _
      "      FROM         TAM_SETUPCompany where id_company = " & CompanyID & " "
        daSPName.GetDataset(dsSPName, sqlStr, "SPName")

        ' Selects people who have PRT_Payment rows rather than PRT_AmountFix rows. DISTINCT
        ' collapses several payment rows into one row per person. Unlike the other queries,
        ' WherePersonStatus1 is not applied here.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT" & _
                " , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT " & _
                " ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code   " & _
                "  FROM         PRT_DataPay INNER JOIN    " & _
                " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
                " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
                " PNM_EmpType ON PNT_Person.EmpTypeID =" & _
                " PNM_EmpType.EmpTypeID LEFT OUTER JOIN PRM_BankName ON PRT_DataPay.BankNameID = " & _
                "PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID =" & _
                " PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
            " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  Where " & _
            WhereUser & _
            WhereCompany & _
            "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " "

        ' On the first click the table may not exist yet, and Tables("PersonCode") then returns
        ' Nothing. The resulting exception is swallowed so the fill can proceed. On later clicks
        ' this removes the rows from the previous run.
        Try
            dsPersonExcel.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPersonExcel.GetDataset(dsPersonExcel, sqlStr, "PersonCode")

        ' Only income types flagged IncomeShow = 1 are loaded, ordered by IncomeType and then
        ' IncomeID.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try

        daIncomeConfig.GetDataset(dsIncomeConfig, sqlStr, "IncomeConfig")
        ' Runs only after all five loads have finished; any exception above skips it.
        WriteToExcel()
        Finally
        ' Recreating the culture from its saved name restores the original settings. When the
        ' culture was never switched, this just reassigns an equivalent culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(CurrentCulture)
        End Try
    End Sub

End Class
