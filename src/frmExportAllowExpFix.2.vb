Option Compare Text

#Region "Imports"

Imports System.Threading
Imports System.Globalization

Imports System.Data.SqlClient

#End Region

Partial Public Class frmExportAllowExpFix
    Inherits System.Windows.Forms.Form

#Region "Controls"

    Private daAllwFix As Mydata
    Private dsAllwFix As DataSet

    Private daPersoncode As Mydata
    Private dsPersoncode As DataSet

    Private daAllwName As Mydata
    Private dsAllwName As DataSet

    Private daSPName As Mydata
    Private dsSPName As DataSet

    Private ckExcel As Boolean
    Private WhereStatusShow As String

#End Region

#Region "Private Sub"

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim cultureName As String = System.Globalization.CultureInfo.CurrentCulture.Name
        If cultureName = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If

        ' Ticking the resign box leaves the status condition empty, so resigned staff are
        ' included. Otherwise WherePersonStatus1 is inserted between WhereUser and WhereCompany in
        ' every query below.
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
            SqlStr = ""
            ' This query returns one row per person per fixed income item, so a person with three
            ' allowances gives three rows. Because the joins to PRT_DataPay, TAP_DataTime and
            ' PRT_AmountFix are inner joins, a person missing any of them is left out. Ordering by
            ' PersonCode keeps each person's rows together.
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

            ' Fills table "AmountFix" in dsAllwFix.
            daAllwFix.GetDataset(dsAllwFix, SqlStr, "AmountFix")

            SqlStr = ""
            ' This query adds cost centre and deduction columns but leaves out PassDate.
            ' IncomeAuto and AmountMoney stay in the select list, so DISTINCT removes only
            ' identical rows and still returns one row per income item, not one per person.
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


            ' Fills table "PersonCode" in dsPersoncode.
            daPersoncode.GetDataset(dsPersoncode, SqlStr, "PersonCode")

            SqlStr = ""
            ' This query lists the income items that occur for the filtered staff, ordered by
            ' IncomeAuto. Its joins and filters match the query above, so an item no selected
            ' person has does not appear.
            SqlStr = " SELECT    distinct  IncomeNameE, PR_ConfigIncome.IncomeAuto " & _
"FROM         PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      TAP_DataTime ON PNT_Person.PersonID " & _
"= TAP_DataTime.PersonID INNER JOIN       PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN       PR_ConfigIncome ON " & _
"PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     TAM_SETUPCompany ON PNT_Person.CompanyID = " & _
"TAM_SETUPCompany.ID_Company LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       " & _
"PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT " & _
"OUTER JOIN                  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON " & _
"PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where " & WhereUser & WhereStatusShow & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & "  order by PR_ConfigIncome.IncomeAuto"

            ' Fills table "AllwName" in dsAllwName.
            daAllwName.GetDataset(dsAllwName, SqlStr, "AllwName")

            ' These are the current company's names for Special1 to Special3, read on their own
            ' from TAM_SETUPCompany by CompanyID.
            SqlStr = "" & _
"SELECT     ID_Company, Name_Special1, Name_Special2, Name_Special3        " & _
"FROM TAM_SETUPCompany where id_company = " & CompanyID & " "


            ' Fills table "SPName" in dsSPName.
            daSPName.GetDataset(dsSPName, SqlStr, "SPName")

#End Region
        Else
#Region "Th"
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


            daSPName.GetDataset(dsSPName, SqlStr, "SPName")

#End Region

        End If

        ' Any exception from WriteToExcel, whatever its cause, switches the export to
        ' WriteToExcel_NEW. An exception from WriteToExcel_NEW is not caught here.
        ckExcel = False
        Try
                ' ckExcel was set to False just above, so this test always passes.
                If ckExcel = False Then
                    WriteToExcel()
                End If
        Catch ex As Exception
            ckExcel = True
        End Try
        If ckExcel = True Then
            WriteToExcel_NEW()
        End If
        ' The culture is restored by name, only after both exports have run.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureName)
    End Sub


#End Region

    ' WriteToExcel_NEW's code is not in this source.
    Private Sub WriteToExcel_NEW()
    End Sub
End Class
