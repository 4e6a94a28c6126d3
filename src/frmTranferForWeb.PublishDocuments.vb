' Publishes payroll documents for a chosen pay month, period and year to a separate web database
' when Button3 is clicked. The handler builds the web connection string from registry values and
' runs the transfer steps. It then builds one SQL query, picked by the customer setting and the
' three document checkboxes, to get an ordered list of PersonIDs into the "Load" table of a
' DataSet. For each PersonID it sets properties on one shared ClassC_Slip instance and calls
' processSlip or processSlipPriviod, processTax91 and processTawi50 in the combination the
' checkboxes select, passing sqlweb each time. The form-level fields TYY, TMM, TPP, TYY1,
' Headcolumn and CntOrd carry the period and running counters across those calls, so they must be
' set before the loop starts.
Option Compare Text

Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One ClassC_Slip instance kept for the life of the form and reused for every person. The
    ''' handler sets TYY, TMM, TPP and ReportWeb once before the loop and PersonidWeb once per row.
    ''' </summary>
    Dim TmpWebEn_PersonID As New ClassC_Slip
    ''' <summary>
    ''' Thai culture used to format the certificate date parts given to processTawi50. The default
    ''' calendar of th-TH is the Thai Buddhist calendar, so "yyyy" gives the Buddhist-era year; a
    ''' date in 2024 is formatted as "2567". "dd" and "MM" stay two-digit day and month.
    ''' </summary>
    Dim CIth As New System.Globalization.CultureInfo("th-TH")
    ''' <summary>
    ''' Running row count. It is reset to 0 at the start of each click and raised before the row's
    ''' document calls, so processTawi50 gets 1 for the first person, 2 for the second, and so on.
    ''' </summary>
    Dim CntOrd As Integer
    ''' <summary>
    ''' Raised by one after every processSlip or processSlipPriviod call and passed into the next
    ''' one. It is never reset in this handler, so it keeps growing across clicks for as long as the
    ''' form is open.
    ''' </summary>
    Dim Headcolumn As Integer
    ''' <summary>
    ''' Assigned "T" only when Previod is checked. As a form field it keeps that value into later
    ''' clicks.
    ''' </summary>
    Dim Priviod As String
    ''' <summary>
    ''' Assigned "T" only when both Previod and Previod_PaySPBefore are checked. Like Priviod, it
    ''' keeps its value between clicks.
    ''' </summary>
    Dim Priviod_SP As String
    ''' <summary>
    ''' The pay month as two characters, zero-padded from mccMonth; month 3 becomes "03".
    ''' </summary>
    Dim TMM As String
    ''' <summary>
    ''' The pay period from ccmPeriod as two characters, zero-padded; "1" becomes "01".
    ''' </summary>
    Dim TPP As String
    ''' <summary>
    ''' The year from ccmYear, converted to a string; it is used for the slip calls.
    ''' </summary>
    Dim TYY As String
    ''' <summary>
    ''' The year from the second picker, ccmYear1. The Tax91 and Tawi50 calls use it in place of
    ''' TYY.
    ''' </summary>
    Dim TYY1 As String
    ''' <summary>
    ''' Appended as it stands into the WHERE clause of the non-slip-only queries; a Nothing value
    ''' adds an empty string when concatenated.
    ''' </summary>
    Dim TmpNation As String
    ''' <summary>
    ''' Appended as it stands inside each WhCoSolrario subquery after WhereUser and WhereCompany; a
    ''' Nothing value adds an empty string.
    ''' </summary>
    Dim Wh As String

    ''' <summary>
    ''' Runs the whole publish in order: connection string, transfers, person-list query, then the
    ''' per-person document loop, and finally a completion message.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim I As Integer
        Dim PayData As Mydata
        Dim DS As New DataSet
        Dim DR As DataRow
        Dim A(2) As Long
        ' The person-list query runs through adoConn. The per-document calls get the web
        ' connection string sqlweb instead.
        PayData = New Mydata(adoConn)
        ' Restarting at 0 makes the order numbers passed to processTawi50 start from 1 on every
        ' click.
        CntOrd = 0
        Dim RegistryKey As Microsoft.Win32.RegistryKey
        ' Reads the web server, database, user and password values from this HKLM subkey. A
        ' missing value is Nothing and concatenates as an empty string in the connection string.
        RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Tiger\HR")
        ' sqlweb is assigned here, before any transfer step runs, and is then passed to every
        ' ClassC_Slip call in the loop. The Application Name entry labels the connection on the
        ' server side.
        sqlweb = "Application Name=TigerPayroll;server=" & RegistryKey.GetValue("ServerNameweb") & ";database=" & RegistryKey.GetValue("DatabaseNameweb") & ";uid=" & RegistryKey.GetValue("UserIDweb") & ";pwd=" & RegistryKey.GetValue("Passwordweb")
        RegistryKey.Close()


        ' Tranfersit always runs first. The person transfer and SaveTxt2 follow it in that order,
        ' all before the person list is queried.
        Tranfersit()
        ' Person data is transferred only when chkperson is checked; chkAD then chooses between
        ' the AD variant and the plain one.
        If chkperson.Checked = True Then
            If chkAD.Checked = True Then
                TranferPersonAD()

            Else

                TranferPerson()
            End If

        End If

        ' SaveTxt2 runs on every click, whatever the person checkbox states.
        SaveTxt2()
        Dim WhCoLoad, orderbyp, SQlPay, WhCoSolrario, TmpSql, WhCoCustomer As String
        WhCoLoad = " and PRT_Payment.Personid  in ( select Personid From Prt_payment where PayMonth = '" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  " & "and PayPeriod  = '" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' and PayYear  = '" & ccmYear.Value.Year & "'  )"
        ' Leaves out payment rows with a zero amount. Only the slip-only query uses this filter.
        WhCoCustomer = " And Amount <> 0 "
        ' A blank placeholder put between the joins and the WHERE clause of the non-slip-only
        ' queries.
        TmpSql = "  "
        ' Option Compare Text makes these comparisons case-insensitive, so "Solrario" or "SOLRARIO"
        ' also selects this ordering.
        If ChkCust = "solrario" Then
            ' Groups by Cmb3Code first, then PersonCode, with PersonID as the final tie-breaker.
            orderbyp = " Order by PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
        ElseIf ChkCust = "mideno" Then
            ' Same pattern as solrario, but grouped by Cmb5Code.
            orderbyp = " Order by PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
        Else
            ' Any other customer value sorts by PersonCode only. PersonCode is in the select list
            ' of both Tax91-branch queries, so DISTINCT accepts it.
            orderbyp = " Order by PNT_Person.PersonCode "

        End If
        ' These four values are worked out once, before the loop, and passed unchanged to every
        ' document call.
        TYY = ccmYear.Value.Year
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        ' Tax91 and Tawi50 take their year from this second picker, so it can differ from the slip
        ' year in TYY.
        TYY1 = ccmYear1.Value.Year
        ' The slip-only combination lists people from actual payment rows of the selected period.
        ' Every other combination, including no checkbox checked, takes the Else path with
        ' PRT_DataPay-based queries.
        If ChkSlip.Checked = True And ChkTax91.Checked = False And Chk50Tawi.Checked = False Then


            ' Returns each PersonID that has a non-zero payment in the selected month, period and
            ' year, under the current company's income configuration, with NoTawi50 equal to 0 or
            ' null, filtered by WhereUser and WhereCompany. The INNER JOINs drop people with no
            ' matching DataPay, Company or Initial row. DISTINCT folds the duplicates made by
            ' multiple payment lines, and this query orders by PersonID instead of orderbyp.
            sqlStr = "Select DISTINCT(PRT_Payment.Personid) " & _
                           "FROM         PRT_DataPay INNER JOIN " & _
                           "                   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                           "                        PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                           "                   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                           "                       COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                           "                   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                           "LEFT OUTER JOIN PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID " & _
                           "LEFT OUTER JOIN      vWTimeSheet ON PRT_Payment.PayYear = vWTimeSheet.TSYear AND  " & _
                                                "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND  " & _
                                                "    PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND" & _
                                                 " PRT_Payment.PersonID = vWTimeSheet.PersonID " & _
                           "LEFT OUTER JOIN     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID " & _
                               "LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                   "LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                           "LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                           "LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                           "LEFT OUTER JOIN                        PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                           "LEFT OUTER JOIN                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                           "LEFT OUTER JOIN                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                           "LEFT OUTER JOIN                       PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
                           "LEFT OUTER JOIN                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                           "LEFT OUTER JOIN                        PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                           "LEFT OUTER JOIN                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
                            " Where " & WhereUser & WhereCompany & " and  (NoTawi50 = 0 or NoTawi50 is null )  and  PayMonth = '" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  " & "and PayPeriod  = '" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' and PayYear  = '" & ccmYear.Value.Year & "' and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & WhCoCustomer & " order by PRT_Payment.Personid"
            ' Every branch fills the same "Load" table, and the loop reads it by that name and by
            ' its PersonID column.
            PayData.GetDataset(DS, sqlStr, "Load")

        Else
            If ChkCust = "solrario" Then
                ' Cmb3Code is in the select list because orderbyp sorts on it. SQL Server requires
                ' ORDER BY columns to appear in the select list of a SELECT DISTINCT.
                SQlPay = " PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                ' Builds an IN-subquery that keeps only people who have PRT_DataPay, PayType and
                ' Company rows and who pass WhereUser, WhereCompany and Wh. The joins to the Cmb,
                ' position and bank tables let those filter strings refer to their columns.
                WhCoSolrario = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
                "FROM         PRT_DataPay INNER JOIN " & _
                                  "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                       "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                   "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                        "LEFT OUTER JOIN " & _
                       "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                 "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                 " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                      "LEFT OUTER JOIN " & _
                       "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                          "LEFT OUTER JOIN " & _
                       " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                           "LEFT OUTER JOIN " & _
                       " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                       "LEFT OUTER JOIN " & _
                       "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                       "LEFT OUTER JOIN " & _
                       "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                "LEFT OUTER JOIN " & _
                       "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  " & WhereUser & WhereCompany & Wh & " ) "

                ' Keeps people of the current company with a non-null IDAllwSect who are also in
                ' PRT_TmpPayment and in the subquery. The Cmb LEFT JOINs supply Cmb3Code or
                ' Cmb5Code for sorting. The join to PR_ConfigIncome on company can repeat each
                ' person, and DISTINCT folds those repeats.
                sqlStr = "  SELECT distinct " & SQlPay & _
                    "   FROM         PNT_Person INNER JOIN  " & _
                    " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN   " & _
                    "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                    "LEFT OUTER JOIN  " & _
                    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                    "LEFT OUTER JOIN     " & _
                    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                    "LEFT OUTER JOIN    " & _
                    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                    "LEFT OUTER JOIN    " & _
                    "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                    "LEFT OUTER JOIN    " & _
                    "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                    "LEFT OUTER JOIN        " & _
                    "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                    TmpSql & "  " & _
                    " WHERE     IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & WhCoSolrario & WhereCompany & TmpNation & orderbyp

                PayData.GetDataset(DS, sqlStr, "Load")


            ElseIf ChkCust = "mideno" Then
                ' Same rule as the solrario branch: Cmb5Code is selected because orderbyp sorts on
                ' it under DISTINCT.
                SQlPay = " PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                ' The same subquery as in the solrario branch. The mideno case changes only the
                ' select list and the ordering.
                WhCoSolrario = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
                "FROM         PRT_DataPay INNER JOIN " & _
                                  "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                       "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                   "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                        "LEFT OUTER JOIN " & _
                       "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                 "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                 " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                      "LEFT OUTER JOIN " & _
                       "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                          "LEFT OUTER JOIN " & _
                       " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                           "LEFT OUTER JOIN " & _
                       " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                       "LEFT OUTER JOIN " & _
                       "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                       "LEFT OUTER JOIN " & _
                       "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                "LEFT OUTER JOIN " & _
                       "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  " & WhereUser & WhereCompany & Wh & " ) "

                ' Identical to the solrario query apart from SQlPay and orderbyp, so the Cmb5 join
                ' supplies the sort column here.
                sqlStr = "  SELECT distinct " & SQlPay & _
                    "   FROM         PNT_Person INNER JOIN  " & _
                    " PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN   " & _
                    "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                    "LEFT OUTER JOIN  " & _
                    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                    "LEFT OUTER JOIN     " & _
                    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                    "LEFT OUTER JOIN    " & _
                    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                    "LEFT OUTER JOIN    " & _
                    "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                    "LEFT OUTER JOIN    " & _
                    "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                    "LEFT OUTER JOIN        " & _
                    "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                    TmpSql & "  " & _
                    " WHERE     IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & WhCoSolrario & WhereCompany & TmpNation & orderbyp

                PayData.GetDataset(DS, sqlStr, "Load")
            Else
                ' With neither customer ordering, the Tax91 checkbox decides whether the list is
                ' limited to people in PRT_TmpPayment.
                If ChkTax91.Checked = True Then

                    ' No Cmb column is selected, because the default orderbyp sorts only on
                    ' PersonCode.
                    SQlPay = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    ' The same person filter subquery as in the customer branches, with its own
                    ' joins for WhereUser, WhereCompany and Wh.
                    WhCoSolrario = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
                    "FROM         PRT_DataPay INNER JOIN " & _
                                      "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                           "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                       "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                      "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                            "LEFT OUTER JOIN " & _
                           "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                     "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                     " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                          "LEFT OUTER JOIN " & _
                           "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                              "LEFT OUTER JOIN " & _
                           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                               "LEFT OUTER JOIN " & _
                           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                           "LEFT OUTER JOIN " & _
                           "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                           "LEFT OUTER JOIN " & _
                           "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                    "LEFT OUTER JOIN " & _
                           "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  " & WhereUser & WhereCompany & Wh & " ) "

                    ' The outer query drops the Cmb joins, since neither its select list nor its
                    ' ordering uses them. The subquery still filters on those tables.
                    sqlStr = "  SELECT distinct " & SQlPay & _
                        "   FROM         PNT_Person INNER JOIN  " & _
                        "                    PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN  " & _
                        "                    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                        TmpSql & "  " & _
                        " WHERE     IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & WhCoSolrario & WhereCompany & TmpNation & orderbyp

                    PayData.GetDataset(DS, sqlStr, "Load")

                Else
                    SQlPay = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    ' The same subquery again; only the outer WHERE below differs from the Tax91
                    ' branch.
                    WhCoSolrario = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
                    "FROM         PRT_DataPay INNER JOIN " & _
                                      "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                           "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                       "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                      "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                            "LEFT OUTER JOIN " & _
                           "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                     "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                     " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                          "LEFT OUTER JOIN " & _
                           "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                              "LEFT OUTER JOIN " & _
                           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                               "LEFT OUTER JOIN " & _
                           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                           "LEFT OUTER JOIN " & _
                           "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                           "LEFT OUTER JOIN " & _
                           "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                    "LEFT OUTER JOIN " & _
                           "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  " & WhereUser & WhereCompany & Wh & " ) "

                    ' Unlike the Tax91 branch, this query has no PRT_TmpPayment condition. The
                    ' list comes from PRT_DataPay and the WhCoSolrario filters alone.
                    sqlStr = "  SELECT distinct " & SQlPay & _
                        "   FROM         PNT_Person INNER JOIN  " & _
                        "                    PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN  " & _
                        "                    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                        TmpSql & "  " & _
                        " WHERE     IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & WhCoSolrario & WhereCompany & TmpNation & orderbyp

                    ' This is also the path taken when no checkbox is checked; the list is loaded
                    ' but the loop then calls no document method.
                    PayData.GetDataset(DS, sqlStr, "Load")


                End If

            End If

        End If
        ' These properties are set once for the whole run; only PersonidWeb changes per row.
        TmpWebEn_PersonID.TYY = TYY
        TmpWebEn_PersonID.TMM = TMM
        TmpWebEn_PersonID.TPP = TPP
        ' The value chosen in MccConfigReport is passed to every slip call as the report layout.
        TmpWebEn_PersonID.ReportWeb = MccConfigReport.Value

        ' A(0) holds the total row count and A(1) the rows processed so far; together they drive
        ' the progress bar.
        A(0) = 0
        A(1) = 0
        A(2) = 0
        A(0) = DS.Tables("Load").Rows.Count
        P1.Visible = True
        P2.Visible = True
        XtraProgressBar1.BarValue = 0
        ' With an empty "Load" table the loop body never runs, and the completion message is still
        ' shown.
        For I = 0 To DS.Tables("Load").Rows.Count - 1
            ' Lets the form repaint and handle input between people, so the progress bar visibly
            ' moves during a long run.
            Application.DoEvents()
            A(1) = A(1) + 1
            ' Once the bar reaches BarMax it is no longer updated, though the remaining rows are
            ' still processed.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' "/" on two Longs gives a Double, and Int truncates it. After 3 of 8 rows the bar
                ' shows Int(37.5) = 37, and the last row gives 100.
                XtraProgressBar1.BarValue = Int((A(1) / A(0)) * 100)
                XtraProgressBar1.TextBegin = DS.Tables("Load").Rows.Item(I).Item("Personid") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            ' The current person's ID is stored on the shared instance and read back as the
            ' argument of each call below.
            TmpWebEn_PersonID.PersonidWeb = DS.Tables("Load").Rows.Item(I).Item("PersonID")
            CntOrd = CntOrd + 1

            ' Exactly one branch runs per row, chosen by the three checkboxes; when none is
            ' checked, no branch matches. The checks do not depend on the row, so a failing one
            ' stops on the first row before any document call. By then the transfer steps have
            ' already run.
            If ChkSlip.Checked = True And ChkTax91.Checked = True And Chk50Tawi.Checked = True Then
                If mccMonth.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "เดือน" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If ccmPeriod.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "งวด" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If MccConfigReport.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "รูปแบบรายงาน Slip แบบพิเศษ" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If txtPayer.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "ชื่อผู้จ่ายเงิน" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If calen1.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "วันที่ออกหนังสือรับรอง" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                ' Previod chooses processSlipPriviod, which also takes the two flag fields, over
                ' plain processSlip.
                If Previod.Checked = True Then
                    Priviod = "T"
                    If Previod_PaySPBefore.Checked = True Then Priviod_SP = "T"

                    ' CalendarCombo2's value goes to both slip methods. Headcolumn is passed first
                    ' and only raised afterwards, so the first slip of a fresh form gets 0.
                    TmpWebEn_PersonID.processSlipPriviod(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value, Priviod, Priviod_SP)
                    Headcolumn = Headcolumn + 1
                Else
                    TmpWebEn_PersonID.processSlip(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value)
                    Headcolumn = Headcolumn + 1

                End If

                ' Takes TYY1 and the month only; the period is not passed.
                TmpWebEn_PersonID.processTax91(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, sqlweb)

                ' The certificate date is split into Thai-culture day, month and Buddhist-era year
                ' strings. CntOrd gives this person's 1-based position in the list.
                TmpWebEn_PersonID.processTawi50(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, txtPayer.Text, calen1.Value.ToString("dd", CIth), calen1.Value.ToString("MM", CIth), calen1.Value.ToString("yyyy", CIth), sqlweb, CntOrd)


            ElseIf ChkSlip.Checked = True And ChkTax91.Checked = False And Chk50Tawi.Checked = False Then

                If mccMonth.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "เดือน" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If ccmPeriod.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "งวด" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If MccConfigReport.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "รูปแบบรายงาน Slip แบบพิเศษ" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                If Previod.Checked = True Then
                    Priviod = "T"
                    If Previod_PaySPBefore.Checked = True Then Priviod_SP = "T"

                    TmpWebEn_PersonID.processSlipPriviod(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value, Priviod, Priviod_SP)
                    Headcolumn = Headcolumn + 1
                Else
                    TmpWebEn_PersonID.processSlip(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value)
                    Headcolumn = Headcolumn + 1

                End If

            ElseIf ChkSlip.Checked = False And ChkTax91.Checked = True And Chk50Tawi.Checked = False Then

                ' Tax91 only. No field is validated, because processTax91 takes only the year,
                ' month, person and connection.
                TmpWebEn_PersonID.processTax91(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, sqlweb)

            ElseIf ChkSlip.Checked = False And ChkTax91.Checked = False And Chk50Tawi.Checked = True Then
                ' Tawi50 only. It needs the payer name and certificate date, but not the slip
                ' inputs.
                If txtPayer.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "ชื่อผู้จ่ายเงิน" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If calen1.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "วันที่ออกหนังสือรับรอง" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                TmpWebEn_PersonID.processTawi50(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, txtPayer.Text, calen1.Value.ToString("dd", CIth), calen1.Value.ToString("MM", CIth), calen1.Value.ToString("yyyy", CIth), sqlweb, CntOrd)

            ElseIf ChkSlip.Checked = True And ChkTax91.Checked = True And Chk50Tawi.Checked = False Then
                ' Slip and Tax91 together. Only the slip inputs are validated, since Tax91 needs
                ' none of its own.
                If mccMonth.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "เดือน" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If ccmPeriod.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "งวด" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If MccConfigReport.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "รูปแบบรายงาน Slip แบบพิเศษ" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                If Previod.Checked = True Then
                    Priviod = "T"
                    If Previod_PaySPBefore.Checked = True Then Priviod_SP = "T"

                    TmpWebEn_PersonID.processSlipPriviod(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value, Priviod, Priviod_SP)
                    Headcolumn = Headcolumn + 1
                Else
                    TmpWebEn_PersonID.processSlip(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value)
                    Headcolumn = Headcolumn + 1

                End If

                TmpWebEn_PersonID.processTax91(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, sqlweb)

            ElseIf ChkSlip.Checked = True And ChkTax91.Checked = False And Chk50Tawi.Checked = True Then
                ' Slip and Tawi50 together, so both the slip inputs and the certificate inputs are
                ' required.
                If mccMonth.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "เดือน" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If ccmPeriod.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "งวด" + "  " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If MccConfigReport.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + "รูปแบบรายงาน Slip แบบพิเศษ" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If txtPayer.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "ชื่อผู้จ่ายเงิน" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If calen1.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "วันที่ออกหนังสือรับรอง" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                If Previod.Checked = True Then
                    Priviod = "T"
                    If Previod_PaySPBefore.Checked = True Then Priviod_SP = "T"

                    TmpWebEn_PersonID.processSlipPriviod(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value, Priviod, Priviod_SP)
                    Headcolumn = Headcolumn + 1
                Else
                    TmpWebEn_PersonID.processSlip(TYY, TMM, TPP, TmpWebEn_PersonID.PersonidWeb, TmpWebEn_PersonID.ReportWeb, Headcolumn, sqlweb, CalendarCombo2.Value)
                    Headcolumn = Headcolumn + 1

                End If

                TmpWebEn_PersonID.processTawi50(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, txtPayer.Text, calen1.Value.ToString("dd", CIth), calen1.Value.ToString("MM", CIth), calen1.Value.ToString("yyyy", CIth), sqlweb, CntOrd)

            ElseIf ChkSlip.Checked = False And ChkTax91.Checked = True And Chk50Tawi.Checked = True Then
                ' Tax91 and Tawi50 together. Only the Tawi50 inputs are validated, and Tax91 runs
                ' first for each person.
                If txtPayer.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "ชื่อผู้จ่ายเงิน" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                If calen1.Text = "" Then MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + " " + "วันที่ออกหนังสือรับรอง" + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                TmpWebEn_PersonID.processTax91(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, sqlweb)
                TmpWebEn_PersonID.processTawi50(TYY1, TMM, TmpWebEn_PersonID.PersonidWeb, txtPayer.Text, calen1.Value.ToString("dd", CIth), calen1.Value.ToString("MM", CIth), calen1.Value.ToString("yyyy", CIth), sqlweb, CntOrd)

            End If

        Next
        ' Shown after the loop finishes, whether or not any document call was made.
        MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
        P1.Visible = False
        P2.Visible = False


    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the value stays inside a single-quoted SQL literal; O'Neil
    ''' becomes O''Neil. Nothing becomes an empty string. In this file it is applied to the month
    ''' and period text only.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
