' Rebuilds the PRT_TmpReportTax rows for the current company and month from payroll payments, one
' row per allowance section and either per person or per IdentityID. It first empties the
' company's report rows, then builds filter fragments from form fields and shared values such as
' CompanyID, TMM, TYY, TPP and WhereCompany. Next it refills PRT_TmpPayment through
' InsertTmpPayment and lists the section and person (or IdentityID) keys to report. A first pass
' over that list queries the A-type totals and the E5 and E6 totals into three tables. A second
' pass reads those tables through DataViews, subtracts an E-type total fetched per row, and
' inserts one report row when the checkbox rules allow. Option Compare Text makes this file's
' string comparisons, such as the section code tests, case-insensitive.
Option Compare Text

#Region "Imports"
Imports Microsoft.Office.Interop.Excel
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.SqlClient
Imports System.Linq
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX


#End Region

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both passes walk the same list P in the same order, and the second pass depends on the
    ''' tables filled by the first. As a result the progress bar runs from 0 to 100 twice.
    ''' </summary>
    Public Sub InsertReportTax3()

        Dim dr As DataRow
        Dim cmd0, cmd As Mydata
        cmd0 = New Mydata(adoConn)
        Dim ds As New DataSet
        cmd = New Mydata(adoConn)
        Dim dsTmp, dsA, dsE, dsT1, dsT2, ds1 As DataSet
        Dim drL As DataRow
        dsTmp = New DataSet
        Dim cmdA, cmdE, cmdT1, cmdT2 As Mydata
        cmdA = New Mydata(adoConn)
        dsA = New DataSet
        cmdE = New Mydata(adoConn)
        dsE = New DataSet
        cmdT1 = New Mydata(adoConn)
        dsT1 = New DataSet
        cmdT2 = New Mydata(adoConn)
        dsT2 = New DataSet

        Dim dvA, dvE, dvT1, dvT2 As DataView
        Dim drA, drE, drT1, drT2 As DataRow
        Dim I As Integer
        Dim cntAllw1, cntAllw2 As Double
        Dim arrlng(2) As Long
        Dim condiN As Boolean
        Dim Con, Con2 As String
        Dim tmpOrderBy, tmpOrderSql, tmpSelectSect, TmpAllwSect2, TmppReportTax As String
        Dim tmpCmb1 As String
        ' Picks one representative PersonID per IdentityID within a company: the smallest among
        ' that identity's persons that appear in PRT_TmpPayment. For persons 15 and 9 sharing an
        ' identity, both in PRT_TmpPayment, it yields 9. That ID is the one the second pass uses
        ' for the E-type query and the inserted row. It only gives a meaningful result after
        ' PRT_TmpPayment has been refilled below.
        Dim tmpIdentPerson As String = " (select min(P2.PersonID) from PNT_Person P2 where P2.IdentityID = PNT_Person.IdentityID and P2.CompanyID = PNT_Person.CompanyID and P2.PersonID in (select PersonID from PRT_TmpPayment)) as PersonID "
        Dim WPerson As String = ""
        Dim WhPerson As String = ""
        ' The delete runs in its own transaction and is committed before any reading starts, so
        ' the emptied state is settled before rows are rebuilt. Only rows of persons whose
        ' CompanyID is the current company are removed.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax  where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        tmpCmb1 = ""
        ' Optional branch filter. Single quotes in the combo text are doubled so the value stays
        ' one SQL literal. It is used only inside Con2's subquery.
        If MultiColumnCombo1.Text <> "" Then tmpCmb1 = " and PRT_DataPay.BranchTaxID ='" & MultiColumnCombo1.Text.Replace("'", "''") & "'"


        Dim TmpPeriod As String = ""
        Dim TmpPeriod2 As String = ""
        ' TPP is left-padded to two digits, so "3" becomes "03". TmpPeriod targets the PayPeriod
        ' column of payment queries, and TmpPeriod2 targets the PPeriod column of PRT_ChkPayment.
        If Trim(TPP) <> "" Then
            TmpPeriod = " and PayPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
            TmpPeriod2 = " and PPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
        End If

        ' Period picked on the form. WhPerson filters PRT_Payment, while WPerson is a prefix
        ' ending in "and" that goes straight after WHERE in the PRT_ChkPayment subqueries. Both
        ' stay empty when nothing is chosen.
        If ccmPeriod.Text <> "" Then
            WhPerson = " and PRT_Payment.PayPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "'"
            WPerson = " PPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and "
        End If
        ' Excludes persons already marked ChkTax = 1 in PRT_ChkPayment for this month, year and
        ' period. The first pass resets Con to a blank.
        Con = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  " & WPerson & _
           "  PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1 " & TmpPeriod2 & " ) "


        ' Eligibility filter: only persons with a PRT_DataPay row where ChkTax = 1 and TaxEmp3 = 1
        ' that also pass WhereUser, WhereCompany, Wh and the branch filter. The LEFT OUTER joins
        ' keep persons with no matching lookup row. Con2 is used by the list query and then
        ' reassigned per row in the first pass.
        Con2 = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID" & _
" FROM         PRT_DataPay INNER JOIN" & _
"                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
"    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
"  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
"     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
"   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
"        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
"  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
"  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
"     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
"  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
"     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
"   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
"   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
" Where  PRT_Datapay.ChkTax = 1 and TaxEmp3 = 1  and  " & WhereUser & WhereCompany & Wh & tmpCmb1 & " ) "


        Dim cmd2 As Mydata

        cmd2 = New Mydata(adoConn)
        ds1 = New DataSet
        ' With an ordering chosen, five fragments are set together. tmpOrderBy and tmpSelectSect
        ' shape the A-type totals, TmpAllwSect2 shapes the list of keys, tmpOrderSql orders both,
        ' and TmppReportTax adds the join a Cmb code column needs. They name the same key columns
        ' because the second pass filters the A totals by the list's keys.
        If cmbOrd.Text <> "" Then
            ' Identity mode groups by IdentityID rather than by person, so persons sharing one
            ' IdentityID are summed into one row. The list gets its PersonID from tmpIdentPerson.
            If chkIdentity.Checked = True Then
                Select Case cmbOrd.SelectedIndex
                    ' In identity mode, cases 0 and 1 build the same fragments, with no extra
                    ' join.
                    Case 0
                        tmpOrderBy = " Group by  IdentityID , IDAllwSect  "
                        tmpSelectSect = " sum(Amount) as AmountA ,IdentityID ,IDAllwSect  "
                        TmpAllwSect2 = " IDAllwSect,IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by IDAllwSect , IdentityID "
                        TmppReportTax = "  "
                    Case 1
                        tmpOrderBy = " Group by  IdentityID , IDAllwSect   "
                        tmpSelectSect = " sum(Amount) as AmountA  ,IdentityID ,IDAllwSect  "
                        TmpAllwSect2 = " IDAllwSect,IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by  IDAllwSect , IdentityID  "
                        TmppReportTax = "  "
                    Case 2
                        ' Cases 2 to 7 add one Cmb code column, Cmb1 through Cmb6 in that order,
                        ' with the matching LEFT OUTER JOIN in TmppReportTax.
                        tmpOrderBy = " Group by  PNM_Cmb1.Cmb1Code,  IdentityID , IDAllwSect  "
                        tmpSelectSect = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,IdentityID ,IDAllwSect "
                        TmpAllwSect2 = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code, IdentityID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        tmpOrderBy = " Group by  PNM_Cmb2.Cmb2Code, IdentityID , IDAllwSect  "
                        tmpSelectSect = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,IdentityID ,IDAllwSect "
                        TmpAllwSect2 = " IDAllwSect , PNM_Cmb2.Cmb2Code,IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  IdentityID "

                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "

                    Case 4
                        tmpOrderBy = " Group by  PNM_Cmb3.Cmb3Code,IdentityID  , IDAllwSect  "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,IdentityID ,IDAllwSect "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        tmpOrderBy = " Group by  PNM_Cmb4.Cmb4Code,  IdentityID, IDAllwSect  "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,IdentityID ,IDAllwSect "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  IdentityID  "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        tmpOrderBy = " Group by  PNM_Cmb5.Cmb5Code,  IdentityID , IDAllwSect  "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,IdentityID  ,IDAllwSect  "
                        TmpAllwSect2 = "  IDAllwSect , PNM_Cmb5.Cmb5Code, IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  IdentityID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        tmpOrderBy = " Group by  PNM_Cmb6.Cmb6Code,   IdentityID , IDAllwSect  "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code, IdentityID ,IDAllwSect "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb6.Cmb6Code, IdentityID , " & tmpIdentPerson
                        tmpOrderSql = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  IdentityID  "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select
            Else
                ' Per-person mode keeps PersonCode and PersonID in every grouping, so each person
                ' gets its own row even when persons share an IdentityID. Case 1 also groups by
                ' IdentityID.
                Select Case cmbOrd.SelectedIndex
                    Case 0
                        tmpOrderBy = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                        TmpAllwSect2 = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                        tmpOrderSql = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "  "
                    Case 1
                        tmpOrderBy = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = " IDAllwSect,IdentityID ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        tmpOrderSql = " Order by  IDAllwSect , IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "  "
                    Case 2
                        tmpOrderBy = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode , PNT_Person.PersonID "
                        tmpOrderSql = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        tmpOrderBy = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = " IDAllwSect , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        tmpOrderSql = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                    Case 4
                        tmpOrderBy = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        tmpOrderSql = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        tmpOrderBy = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        tmpOrderSql = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        tmpOrderBy = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = "  IDAllwSect , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        tmpOrderSql = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        tmpOrderBy = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        tmpSelectSect = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpAllwSect2 = "  IDAllwSect ,PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        tmpOrderSql = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        TmppReportTax = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select
            End If

        Else
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
               "FROM         PRT_Payment INNER JOIN" & _
                       "         PR_ConfigIncome ON " & _
                    "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                  "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                  "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                  "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                   "where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Con2 & WhereCompany & Con & _
                   "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
              "FROM         PRT_Payment INNER JOIN" & _
                      "         PR_ConfigIncome ON " & _
                   "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                 "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                   "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                  "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                   "where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Con2 & WhereCompany & Con & _
                   "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
             "FROM         PRT_Payment INNER JOIN" & _
                     "         PR_ConfigIncome ON " & _
                  "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                  "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
               "where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & "  and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & Con2 & WhereCompany & Con & _
               "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder


                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
              "FROM         PRT_Payment INNER JOIN" & _
                      "         PR_ConfigIncome ON " & _
                   "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                 "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                   "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                 "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                "where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & "  and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Con2 & WhereCompany & Con & _
                "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                "FROM         PRT_Payment INNER JOIN" & _
                        "         PR_ConfigIncome ON " & _
                     "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                   "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                     "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                    "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                    " PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & "  and   PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Con2 & Con & _
                    "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder

            End Select
        End If
        ' A freshly created DataSet holds none of these tables, so Tables(name) gives Nothing.
        ' Each Clear is therefore wrapped in a Try that swallows the resulting exception.
        Try
            dsA.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        Try
            dsT1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        Try
            dsT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try
        Try
            ds1.Tables("P").Clear()
        Catch ex As Exception
        End Try

        Dim TmpPerson2 As String = ""

        TmpPerson2 = "   PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where   " & WPerson & " PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1)  and "


        ' Excludes persons already tax-checked in PRT_ChkPayment for the month, year and chosen
        ' period. It becomes part of the criteria handed to InsertTmpPayment.
        Dim TmpperiodPay As String = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where  " & WPerson & " PMonth = '" & TMM & "' and PYear = '" & TYY & "' and ChkTax = 1 " & TmpPeriod & " )   "

        ' PRT_TmpPayment is emptied before refilling, because the list query and tmpIdentPerson
        ' both read it as the set of persons to consider.
        sqlStr = " delete PRT_TmpPayment "
        cmdExecute(sqlStr)
        ' Criteria for the payments to load: this month and year, IncomeAuto 'A0', notawi50 not 1,
        ' not already checked, plus the optional periods. The string begins with its own "where".
        sqlStr = " where   " & _
               "PRT_payment.PayMonth  = '" & TMM & "' " & _
               "     and PRT_payment.PayYear = '" & TYY & "'" & WhPerson & " and incomeauto ='A0'  and  notawi50 <> 1 " & TmpperiodPay & TmpPeriod
        ' InsertTmpPayment receives the criteria together with TmpPeriod. It must run before the
        ' list query below, which reads PRT_TmpPayment.
        InsertTmpPayment(sqlStr, TmpPeriod)
        ' Lists the distinct keys to report: one row per section and person, or per section and
        ' IdentityID in identity mode. It draws from PRT_TmpPayment persons whose PRT_DataPay has
        ' ChkTax = 1 and a non-null IDAllwSect, filtered by Con2, WhereCompany and TmpAllwSect.
        ' Rows come sorted by section first, because every tmpOrderSql starts with IDAllwSect.
        TmpPerson2 = " SELECT distinct " & TmpAllwSect2 & "   FROM         PNT_Person INNER JOIN" & _
                                               "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN" & _
                                               "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & TmppReportTax & "   WHERE     " & _
                                               "PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & _
                                               Con2 & WhereCompany & TmpAllwSect & tmpOrderSql

        cmd2.GetDataset(ds1, TmpPerson2, "P")


        ' Nothing to report. The method returns with PRT_TmpReportTax already emptied for the
        ' company and the progress bar never shown.
        If ds1.Tables("P").Rows.Count <= 0 Then
            Exit Sub
        End If

        arrlng(0) = 0
        arrlng(1) = 0
        arrlng(2) = 0

        ' arrlng(0) holds the total row count of P and arrlng(1) counts processed rows for the
        ' progress bar.
        arrlng(0) = ds1.Tables("P").Rows.Count()

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each drL In ds1.Tables("P").Rows
            ' DoEvents keeps the form repainting during the query loop, and it also lets other
            ' form events run before the loop ends.
            System.Windows.Forms.Application.DoEvents()
            arrlng(1) = arrlng(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage done, floored by Int: row 3 of 8 gives Int(37.5) = 37. The bar and
                ' its caption are only updated while the value is below BarMax.
                XtraProgressBar1.BarValue = Int(arrlng(1) / arrlng(0) * 100)
                If chkIdentity.Checked = True Then
                    XtraProgressBar1.TextBegin = drL.Item("IdentityID") & "  "

                Else
                    XtraProgressBar1.TextBegin = drL.Item("PersonCode") & "  "

                End If

                XtraProgressBar1.BarPerformStep(False)
            End If

            ' Con is blanked, so the per-row queries are narrowed by Con2 alone.
            Con = " "

            ' Con2 now narrows each query to the current key: every person carrying this
            ' IdentityID, or the single PersonID, plus the row's section. The IdentityID is
            ' quote-escaped, while the section and PersonID are inserted as they come from the
            ' list.
            If chkIdentity.Checked = True Then
                Con2 = " And PRT_Payment.PersonID in ( select PersonID from PNT_Person where  PNT_Person.IdentityID  = '" & (drL.Item("IdentityID") & "").Replace("'", "''") & "'  )  And PR_ConfigIncome.IDAllwSect = " & drL.Item("IDAllwSect")
            Else
                Con2 = " And PRT_Payment.PersonID = " & drL.Item("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & drL.Item("IDAllwSect")
            End If


            ' A-type totals for the key, using the same grouping and select columns as the list.
            ' Only payments with ChkTax = 1 or IncomeAuto A18, A19 or A20 count, with a nonzero
            ' amount and NoTawi50 0 or null. In identity mode the sum covers all persons sharing
            ' that IdentityID.
            sqlStr = " SELECT " & tmpSelectSect & "   FROM    " & _
                "PRT_Payment INNER JOIN" & _
                    "     PR_ConfigIncome ON " & _
                 "PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
               "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & TmppReportTax & _
                           "             where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & TmpPeriod & Con2 _
                              & Con & WhereCompany & tmpOrderBy & tmpOrderSql

            ' All three results go into fixed table names, which the second pass reads through
            ' DataViews after this loop ends.
            cmdA.GetDataset(dsA, sqlStr, "PaymentTaxA")


            ' E5 totals per person and section for the key, with the NoTawi50 condition. The
            ' second pass reads these as the tax for section 4010.
            sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & Con2 & Con & TmpPeriod & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
            cmdT1.GetDataset(dsT1, sqlStr, "PaymentTaxT1")
            ' E6 totals built the same way but without the NoTawi50 condition. The second pass
            ' reads these as the tax for section 4012.
            sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & " and PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & Con2 & Con & TmpPeriod & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
            cmdT2.GetDataset(dsT2, sqlStr, "PaymentTaxT2")
        Next

        ' Views are created once over the filled tables; the second pass only changes their
        ' RowFilter.
        dvA = New DataView(dsA.Tables("PaymentTaxA"))
        dvT1 = New DataView(dsT1.Tables("PaymentTaxT1"))
        dvT2 = New DataView(dsT2.Tables("PaymentTaxT2"))

        cntAllw1 = 0
        cntAllw2 = 0
        arrlng(0) = 0
        arrlng(1) = 0
        arrlng(2) = 0

        ' Counters restart so the progress bar runs again from 0 for the second pass over the same
        ' list.
        arrlng(0) = Val(ds1.Tables("P").Rows.Count() & "")

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' Second pass: each key of P is looked up in the first pass's results, and at most one
        ' report row is written for it.
        For Each drA In ds1.Tables("P").Rows
            System.Windows.Forms.Application.DoEvents()
            arrlng(1) = arrlng(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(arrlng(1) / arrlng(0) * 100)
                If chkIdentity.Checked = True Then


                    XtraProgressBar1.TextBegin = drA.Item("IdentityID") & "  "

                Else
                    XtraProgressBar1.TextBegin = drA.Item("PersonCode") & "  "

                End If


                XtraProgressBar1.BarPerformStep(False)
            End If

            ' cntAllw1 ends as the A-type total minus the E-type total for this key, and cntAllw2
            ' ends as the tax figure.
            cntAllw1 = 0
            If chkIdentity.Checked = True Then


                ' In identity mode the section and the identity are filtered.
                dvA.RowFilter = "IDAllwSect = '" & drA.Item("IDAllwSect") & "' and IdentityID = '" & (drA.Item("IdentityID") & "").Replace("'", "''") & "'  "
            Else
                ' Per-person mode matches the A total by section and PersonID. In either mode only
                ' the first matching row is read below.
                dvA.RowFilter = "IDAllwSect = '" & drA.Item("IDAllwSect") & "' and Personid = " & drA.Item("PersonID") & "  "

            End If


            ' A key with no A total counts as zero.
            If dvA.Count <> 0 Then
                cntAllw1 = Val(dvA(0).Row("AmountA") & "")
            Else
                cntAllw1 = 0
            End If


            ' E-type total for the row's PersonID and section, counting only ChkTax = 1, NoTawi50
            ' 0 or null and nonzero amounts. In identity mode PersonID is the representative from
            ' tmpIdentPerson, so only that person's E-type payments are subtracted.
            sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & (drA.Item("IDAllwSect") & "").Replace("'", "''") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & WhPerson & " and  PRT_payment.PayMonth  = '" & TMM & "'      and PRT_payment.PayYear = '" & TYY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & drA.Item("PersonID") & TmpPeriod & " Group by IDAllwSect   ,PRT_Payment.PersonId " & _
                " order by PRT_Payment.PersonId "

            ' The table is cleared before each fill so the view below sees only this row's result.
            ' The Try covers the first row, when the table does not exist yet.
            Try
                dsE.Tables("PaymentTaxE").Clear()
            Catch ex As Exception

            End Try

            cmdE.GetDataset(dsE, sqlStr, "PaymentTaxE")


            dvE = New DataView(dsE.Tables("PaymentTaxE"))

            dvE.RowFilter = "IDAllwSect = '" & drA.Item("IDAllwSect") & "' "

            ' Net amount: with an A total of 50000 and an E total of 2000, cntAllw1 becomes 48000.
            If dvE.Count <> 0 Then cntAllw1 = cntAllw1 - Val(dvE(0).Row("AmountE") & "")

            cntAllw2 = 0

            ' Tax depends on the section: 4012 takes the E6 total, 4010 takes the E5 total, and
            ' any other section ends with zero. The views are filtered by PersonID only, and the
            ' first matching row is used.
            If drA.Item("IDAllwSect") & "" = "4012" Then
                dvT2.RowFilter = "PersonID= '" & drA.Item("PersonID") & "' "
                If dvT2.Count <> 0 Then cntAllw2 = Val(dvT2(0).Row("IncTax") & "")
            Else
                dvT1.RowFilter = "PersonID = '" & drA.Item("PersonID") & "' "
                If dvT1.Count <> 0 Then cntAllw2 = Val(dvT1(0).Row("IncTax") & "")
                ' The E5 figure is read first and then discarded for any section other than 4010.
                If drA.Item("IDAllwSect") & "" <> "4010" Then cntAllw2 = 0
            End If


            ' Section 4012 with a zero net amount is skipped outright, even if it has tax.
            If drA.Item("IDAllwSect") = "4012" And cntAllw1 = 0 Then
            Else
                condiN = True

                ' Sections other than 4010 also need a nonzero net amount. A 4010 row with net 0
                ' and tax 300 is still written unless ChkNoZero is ticked.
                If drA.Item("IDAllwSect") & "" <> "4010" Then
                    If cntAllw1 = 0 Then condiN = False
                End If


                ' Each checkbox can drop a row: chkNoZeroTax when the tax is zero, ChkNoZero when
                ' the net amount is zero.
                If chkNoZeroTax.Checked = True And cntAllw2 = 0 Then condiN = False
                If ChkNoZero.Checked = True And cntAllw1 = 0 Then condiN = False

                If condiN = False Then
                Else
                    ' The net amount goes into AllwType1A, the other three allowance columns get
                    ' 0, and the tax goes into IncTax. The section is quote-escaped, while
                    ' PersonID and both amounts are written as bare numbers.
                    sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & cntAllw1 & ", 0,0,0," & drA.Item("PersonID") & " , '" & (drA.Item("IDAllwSect") & "").Replace("'", "''") & "' , " & cntAllw2 & "   )"
                    cmdExecute(sqlStr)

                End If

            End If

            cntAllw1 = 0
        Next
        ' The bar is hidden once the second pass completes.
        XtraProgressBar1.Visible = False

    End Sub

End Class
