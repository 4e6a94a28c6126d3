' Exports a net-pay list for the chosen pay period to an Excel workbook and then opens it. The
' form's grouping, period and filter controls are first turned into SQL fragments. One of twelve
' person queries is then picked by language, initial setting, the resign option and customer, and
' loaded into a PersonCode table. A second query sums each person's A0 payment lines into an Excel
' table, and every sheet row looks up its person's sum there by PersonID before the workbook is
' saved under a time-stamped name in a tmpExcel folder and handed to the shell. Option Compare
' Text makes the = and <> string tests here, such as the customer and initial checks, ignore case.
Option Compare Text

Imports System.IO
Imports ClosedXML.Excel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one pass. Failures surface only as message boxes or as silently
    ''' skipped steps. It reads form-level values set elsewhere (WhereUser, WhereCompany, CompanyID,
    ''' innital, ChkCust, LabelE, LabelT) and writes form-level sqlStr, Wh and GroupOrderby. After
    ''' it runs, GroupOrderby(1) holds a complete ORDER BY clause rather than a single group key.
    ''' The steps must run in this order: person query, then sum query, then the sum-table check,
    ''' then the person-count check, then the sheet. Either check failing ends the export with no
    ''' file written.
    ''' </summary>
    Private Sub ExportExcel_NetPay()

        Dim DrData As DataRow
        Dim Rec As Integer
        ' MydataDetail fills the person table and MydataList the sum table. Each Mydata here is
        ' built on the shared adoConn connection.
        Dim MydataDetail As New Mydata(adoConn)
        Dim MydataList As New Mydata(adoConn)
        ' DsData ends up holding the person rows and DsList the per-person sums. The two sets stay
        ' separate and are linked only through PersonID inside the writer loops.
        Dim DsData As New DataSet
        Dim DsList As New DataSet
        Dim MydataHead As New Mydata(adoConn)
        Dim DsHead As New DataSet
        Dim xlSheet As IXLWorksheet
        ' Holds the summed A0 amount of the current person as a Double. Val turns a null or
        ' non-numeric sum into 0, which the writers then treat as nothing to show.
        Dim Percent As Double
        Dim Row As Integer
        Dim strNo0 As String
        Dim StrMin0 As String
        Dim strWHmain As String

        ' The ClosedXML workbook lives in memory only. Nothing is written to disk until SaveAs
        ' near the end.
        Dim wb As New XLWorkbook
        ' A three-slot progress counter. Slot 0 gets the person count and slot 1 counts the rows
        ' written, and the ratio of the two drives the progress bar.
        Dim arrdatadup() As Long = New Long(2) {}
        Dim desc As String = ""
        Dim descE As String = ""
        ' Each of the three group dropdowns is mapped by _getGroupOrderby to a sort fragment, and
        ' an empty string means that level adds no sort. Slot 1 is overwritten a few lines below
        ' with the full ORDER BY clause that every person query appends at its end.
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))


        Dim OrderBy As String

        ' Joins the non-empty fragments with commas, in group-level order.
        OrderBy = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then OrderBy = OrderBy & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then OrderBy = OrderBy & "," & GroupOrderby(3) & ""
        ' Removes a leading comma left when the first group is empty but a later one is not. For
        ' example, fragments "", "A" and "" give ",A", which becomes "A". A later empty level adds
        ' nothing, so no trailing comma can appear.
        OrderBy = OrderBy.TrimStart(","c)

        If OrderBy <> "" Then
            ' An unchecked rdoTorE means the English columns are used, so every uppercase T
            ' anywhere in the joined sort text becomes E. That is how a ...NameT sort column turns
            ' into its ...NameE counterpart. String.Replace is ordinal and case-sensitive, and
            ' Option Compare Text does not change that, so a lowercase t is left alone.
            If rdoTorE.Checked = False Then OrderBy = OrderBy.Replace("T", "E")
            ' PersonCode is always the final sort key. People who tie on every chosen group key
            ' therefore come out in code order. The clause starts with a space so it can be glued
            ' straight onto the end of the WHERE text.
            GroupOrderby(1) = " Order by  " & OrderBy & ", Pnt_Person.PersonCode"
        Else
            ' With no group chosen, the person list is sorted by PersonCode alone.
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        Dim StrPaymonth As String

        ' Three period modes are checked in this order. A month range is used when the second
        ' month box has text. A single month is used when chkmonth is checked. Otherwise the
        ' filter is one pay period inside a month. Each fragment begins with " and" so it can
        ' follow WhereUser and WhereCompany directly, and each doubles single quotes in the parts
        ' taken from the controls.
        If MccMonth2.Text <> "" Then

            ' Range mode compares the concatenated PayYear + PayMonth as text, so both months are
            ' padded to two digits. With year Y, months 9 and 12 give the bounds "Y09" and "Y12",
            ' which sort correctly. Unpadded, "Y9" would sort after "Y12". Both bounds use the
            ' same ccmYear year, so a range cannot cross a year end.
            StrPaymonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "

        Else

            If chkmonth.Checked = True Then
                ' Single-month mode matches PayMonth and PayYear exactly and takes every pay
                ' period inside that month.
                StrPaymonth = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "

            Else
                ' Period mode also pins PayPeriod, padded to two digits the same way, so period 1
                ' is matched as "01". PayPeriod comes from ccmPeriod.Text while the month comes
                ' from mccMonth.Value.
                StrPaymonth = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        ' _Wh supplies an extra condition that is added to each person query. The sum query
        ' further down does not include it, so it decides who is listed but not the amount shown.
        Wh = _Wh()

        ' Both amount tests act on the joined payment lines, so a person is listed when at least
        ' one of their lines in the period passes. With both boxes checked the conditions combine
        ' to amount < 0. The writers still print the net amount only when it is positive, so with
        ' chkN checked a listed person can have an empty net cell.
        If chkNoZero.Checked = True Then strNo0 = " and amount <> 0 " Else strNo0 = ""
        If chkN.Checked = True Then StrMin0 = " and amount < 0 " Else StrMin0 = ""

        ' With ChkMZero checked, only people who have an A0 line of amount 0 are kept. Left
        ' unchecked, strWHmain stays Nothing, and the & operator joins Nothing into the query text
        ' as an empty string.
        If ChkMZero.Checked = True Then
            ' The subquery reuses StrPaymonth, so the zero A0 line must fall inside the same
            ' period the report covers.
            strWHmain = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & StrPaymonth & " ) "
        End If
        ' desc adds a select column and descE adds a PRT_DataPay filter, both only for the
        ' zaltanix customer. With chkold checked, PrepaidNo is selected and rows with chkdupacc =
        ' 1 are kept. Otherwise rows with chkdupacc = 0 are kept. For any other customer both stay
        ' empty, which is why the outsource queries can leave them out without changing the
        ' result.
        If ChkCust = "zaltanix" Then
            If chkold.Checked = True Then
                desc = ",PrepaidNo "
                descE = " and PRT_DataPay.chkdupacc = 1 "
            Else
                desc = ""
                descE = " and PRT_DataPay.chkdupacc = 0 "
            End If
        Else
            desc = ""
            descE = ""
        End If

        ' There are twelve person queries, chosen by innital, rdoTorE, chkshowresign and whether
        ' ChkCust is "outsource", and each fills the same PersonCode table. They share all joins
        ' and filters. They differ only in the E or T suffix of the name, combination, bank and
        ' company columns, in whether an initial column is selected, in IdentityID for outsource,
        ' and in the desc and descE pieces.
        If innital = "Y" Then
            ' The T/E choice here mirrors the sort swap above. Unchecked means E columns are
            ' selected and English text is written; checked means T columns and Thai text.
            If rdoTorE.Checked = False Then
                If chkshowresign.Checked Then
                    ' Each person query below must select every column its writer reads by name:
                    ' InitialE or InitialT for chkshowresign and for innital "Y", IdentityID for
                    ' the Thai outsource layout, and PrepaidNo through desc for zaltanix with
                    ' chkold. StrPaymonth starts with " and", so WhereUser and WhereCompany
                    ' together must form a complete condition. PayTypeID 'B' keeps only
                    ' PRT_DataPay rows of that pay type. distinct collapses the
                    ' one-row-per-payment-line join into one row per person. A person with several
                    ' PRT_DataPay rows that differ in bank or account still gives several rows,
                    ' and so several lines in the sheet.
                    sqlStr = " select distinct PNT_Person.Personid, PersonCode ,PNM_Initial.InitialE , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE " & desc & " FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    ' GetDataset runs sqlStr on adoConn and loads the rows into DsData under the
                    ' name PersonCode, the table all three writer loops iterate. Before it, DsData
                    ' was just created in this method. Tables("PersonCode") is therefore Nothing,
                    ' Clear throws, and the empty Catch lets the fill go ahead. The same holds for
                    ' every copy of this step below.
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")

                Else
                    ' The outsource query adds PNT_Person.IdentityID, which only the outsource
                    ' writer reads. It also omits desc and descE, which are empty for this
                    ' customer anyway.
                    If ChkCust = "outsource" Then

                        sqlStr = " select distinct PNT_Person.Personid, PersonCode   ,PNM_Initial.InitialE, FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE  , PNT_Person.IdentityID  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
 " " & GroupOrderby(1)
                    Else

                        ' Default English query for every customer other than outsource. desc and
                        ' descE are its only customer-specific parts.
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode   ,PNM_Initial.InitialE, FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE  " & desc & " FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    End If
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")

                End If
            Else
                ' Thai counterpart of the branch above. It holds the same three queries with the
                ' T-suffixed initial, combination names, bank names and company name.
                If chkshowresign.Checked Then
                    sqlStr = " select distinct PNT_Person.Personid, PersonCode ,PNM_Initial.InitialT , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT  " & desc & "  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")
                Else
                    If ChkCust = "outsource" Then
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode ,PNM_Initial.InitialT , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT , PNT_Person.IdentityID  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
    Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
    " " & GroupOrderby(1)
                    Else
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode  ,PNM_Initial.InitialT, FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT " & desc & "  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    End If
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")
                End If
            End If

        Else
            ' Same set of choices when innital is not "Y". The resign queries are identical to
            ' their innital "Y" counterparts, and the outsource and default queries drop the
            ' initial column.
            If rdoTorE.Checked = False Then
                If chkshowresign.Checked Then

                    sqlStr = " select distinct PNT_Person.Personid, PersonCode ,PNM_Initial.InitialE , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE " & desc & " FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")

                Else
                    If ChkCust = "outsource" Then
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE  , PNT_Person.IdentityID  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
 " " & GroupOrderby(1)
                    Else
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeE , PNM_Cmb2.Cmb2NameE ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameE ,BranchBankNameE   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameE AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameE AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameE AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameE AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameE AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameE AS Expr6  ,COM_Company.Company_NameE " & desc & "  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)

                    End If
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")
                End If
            Else
                If chkshowresign.Checked Then
                    sqlStr = " select distinct PNT_Person.Personid, PersonCode ,PNM_Initial.InitialT , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT " & desc & "  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
 Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & descE & " " & _
GroupOrderby(1)
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")
                Else
                    If ChkCust = "outsource" Then
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT , PNT_Person.IdentityID  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
 " " & GroupOrderby(1)
                    Else
                        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , FNAmeE , LNAmeE , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
" PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
" PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
" PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
" PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
" PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT " & desc & "  FROM         " & _
" PRT_DataPay INNER JOIN    " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & StrPaymonth & _
     Wh & strNo0 & StrMin0 & strWHmain & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
     descE & " " & _
    GroupOrderby(1)
                    End If
                    Try
                        DsData.Tables("PersonCode").Clear()

                    Catch ex As Exception

                    End Try
                    MydataDetail.GetDataset(DsData, sqlStr, "PersonCode")
                End If
            End If
        End If


        ' Net-pay sums, with one row per person and income ID, each summing Amount over that
        ' person's A0 payment lines in the period. The query shares the joins and the WhereUser,
        ' WhereCompany, StrPaymonth and company filters with the person queries. It leaves out Wh,
        ' the amount tests, strWHmain, descE and the PayTypeID 'B' test, so those filters choose
        ' who is listed, never what amount is shown. Rows come back ordered by PersonID, then
        ' IncomeID.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID " & _
" FROM         PRT_DataPay INNER JOIN                      " & _
" PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      " & _
" PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      " & _
" PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      " & _
" PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      " & _
" PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      " & _
" PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      " & _
" PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      " & _
" PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       " & _
 "Where " & WhereUser & WhereCompany & StrPaymonth & _
    "  and PRT_Payment.IncomeAuto = 'A0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
   "   GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"
        Try
            DsList.Tables("Excel").Clear()

        Catch ex As Exception

        End Try


        ' Loaded as table Excel. DsList is also new here, so the Clear above only throws and is
        ' caught.
        MydataList.GetDataset(DsList, sqlStr, "Excel")
        ' A single view over the sum table that every writer loop re-filters per person, instead
        ' of running one query per person.
        Dim DvListS As New DataView(DsList.Tables("Excel"))
        ' When the sum query returns no rows, the export ends with a message box before any sheet
        ' exists, even if the person query found people.
        If DvListS.Count <= 0 Then
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If


        ' The worksheet is added before the person count is checked. If that check fails, the
        ' workbook is simply dropped and nothing is saved.
        xlSheet = wb.Worksheets.Add("sheet1")

        ' Rec is the person count. A non-zero count here also guarantees that the progress-bar
        ' division below never divides by zero.
        Rec = DsData.Tables("PersonCode").Rows.Count

        If Rec = 0 Then
            ' Reached when the sum table has rows but no person passed the extra person-query
            ' filters, so there is nothing to list.
            MsgBox("ไม่มีข้อมูลส่งออก")

            Exit Sub
        End If
        ' The resign layout has three columns only: name, account and net amount. It has no code,
        ' grouping or bank columns, which is why its queries need no IdentityID.
        If chkshowresign.Checked Then


            Dim RowCount As Integer = 1
            Dim colCount As Integer = 1

            ' Row 1 holds the headers. English texts are written when rdoTorE is unchecked,
            ' otherwise Thai-language texts for the same three columns.
            If rdoTorE.Checked = False Then
                xlSheet.Cell(1, 1).SetValue("Name-SurName")

                xlSheet.Cell(1, 2).SetValue("Account No.")
                xlSheet.Cell(1, 3).SetValue("Net Salary")
            Else
                xlSheet.Cell(1, 1).SetValue("ชื่อ-สกุล")
                xlSheet.Cell(1, 2).SetValue("เลขที่บัญชี")
                xlSheet.Cell(1, 3).SetValue("เงินได้สุทธิ")
            End If


            ' RowCount starts on the header row and is raised before each write, so the first
            ' person lands on row 2.
            RowCount = 1
            colCount = 0
            arrdatadup(0) = 0
            arrdatadup(1) = 0
            arrdatadup(2) = 0
            arrdatadup(0) = DsData.Tables("PersonCode").Rows.Count
            ' The bar is shown only while the loop runs and is hidden after the last row.
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            For Each DrData In DsData.Tables("PersonCode").Rows
                ' DoEvents lets the form repaint the progress bar during a long loop. It also lets
                ' any other queued user input run while the export is still in progress.
                System.Windows.Forms.Application.DoEvents()

                arrdatadup(1) = arrdatadup(1) + 1

                ' BarValue is the truncated percent of rows done, so at row 3 of 8 it is Int(37.5)
                ' = 37. Long divided by Long gives a Double in VB, so no integer truncation
                ' happens before the Int. Updates stop once BarValue reaches BarMax. TextBegin
                ' shows the code of the person being written.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(arrdatadup(1) / arrdatadup(0) * 100)
                    XtraProgressBar1.TextBegin = DrData.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' colCount is reset for each person, and every write is preceded by an increment,
                ' so each row starts at column 1.
                colCount = 0

                RowCount = RowCount + 1
                colCount = colCount + 1
                If rdoTorE.Checked = False Then
                    ' The initial is joined to the first name with no space, then a space comes
                    ' before the last name. DataRow lookups ignore case, so LNameE finds the
                    ' selected LNAmeE. A person with no initial row from the left join gets just
                    ' the name, because & turns a database null into an empty string.
                    xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialE") & DrData.Item("FNAmeE") & " " & DrData.Item("LNameE"))
                Else
                    xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialT") & DrData.Item("FNAmeT") & " " & DrData.Item("LNameT"))
                End If

                colCount = colCount + 1
                If ChkCust = "zaltanix" Then
                    If chkold.Checked Then
                        ' PrepaidNo exists only when desc added it, which is for zaltanix with
                        ' chkold, the same condition as here.
                        xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("PrepaidNo") & ""))
                    Else
                        ' & "" turns a null account into an empty string before Trim, so the cell
                        ' is empty rather than an error.
                        xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                    End If
                Else
                    xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                End If

                colCount = colCount + 1

                ' The view is re-filtered for each person. With PersonID 42 the filter text reads
                ' "PersonID = 42". Setting RowFilter rebuilds the view on every call.
                DvListS.RowFilter = "PersonID = " & DrData.Item("PersonID") & ""

                ' Only the first matching row is read. The view keeps the query's PersonID,
                ' IncomeID order, so a person with A0 lines under several income IDs shows the sum
                ' of the first income ID in that order.
                If DvListS.Count > 0 Then
                    Percent = Val(DvListS.Item(0).Row("SumAmount") & "")
                    ' A zero, negative or unreadable sum leaves the net cell empty. A positive sum
                    ' is passed as a Double, so the cell holds a number.
                    If Percent > 0 Then
                        xlSheet.Cell(RowCount, colCount).SetValue((Percent))
                    End If
                End If


            Next
            XtraProgressBar1.Visible = False
        Else

            ' Non-resign layouts run: code, name, the two combination columns, net amount, then
            ' bank details. Outsource adds an identity-number column right after the net amount.
            ' The starting colCount of 4 is overwritten with 0 before any write.
            Dim RowCount As Integer = 1
            Dim colCount As Integer = 4

            If ChkCust = "outsource" Then
                If rdoTorE.Checked = False Then

                    xlSheet.Cell(1, 1).SetValue("Employee Code")


                    xlSheet.Cell(1, 2).SetValue("Name-SurName")
                    ' Columns 3 and 4 take their headers from entries 0 and 1 of LabelE, or of
                    ' LabelT in the Thai layout. The cells below them are filled with Cmb1 and
                    ' Cmb2 code plus name.
                    xlSheet.Cell(1, 3).SetValue(LabelE(0))
                    xlSheet.Cell(1, 4).SetValue(LabelE(1))

                    xlSheet.Cell(1, 5).SetValue("Net Salary")
                    xlSheet.Cell(1, 6).SetValue("IdentityID")
                    xlSheet.Cell(1, 7).SetValue("Account No.")
                    xlSheet.Cell(1, 8).SetValue("Bank Name")
                    xlSheet.Cell(1, 9).SetValue("Branch")

                Else


                    xlSheet.Cell(1, 1).SetValue("รหัสพนักงาน")
                    xlSheet.Cell(1, 2).SetValue("ชื่อ")

                    xlSheet.Cell(1, 3).SetValue(LabelT(0))
                    xlSheet.Cell(1, 4).SetValue(LabelT(1))

                    xlSheet.Cell(1, 5).SetValue("เงินได้สุทธิ")
                    xlSheet.Cell(1, 6).SetValue("เลขที่บัตรประชาชน")

                    xlSheet.Cell(1, 7).SetValue("เลขที่บัญชี")
                    xlSheet.Cell(1, 8).SetValue("ชื่อธนาคาร")
                    xlSheet.Cell(1, 9).SetValue("สาขา")

                End If
                RowCount = 1
                colCount = 0
                arrdatadup(0) = 0
                arrdatadup(1) = 0
                arrdatadup(2) = 0
                arrdatadup(0) = DsData.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' The outsource loop mirrors the resign loop's progress and row handling and
                ' differs only in the columns written.
                For Each DrData In DsData.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()

                    arrdatadup(1) = arrdatadup(1) + 1

                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(arrdatadup(1) / arrdatadup(0) * 100)
                        XtraProgressBar1.TextBegin = DrData.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    colCount = 0

                    RowCount = RowCount + 1

                    colCount = colCount + 1
                    xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData.Item("PersonCode") & ""))


                    colCount = colCount + 1
                    If rdoTorE.Checked = False Then
                        ' The initial is printed only when innital is "Y", the same test that
                        ' decided whether the outsource query selected InitialE.
                        If innital = "Y" Then xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialE") & DrData.Item("FNAmeE") & " " & DrData.Item("LNameE")) Else xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("FNAmeE") & " " & DrData.Item("LNameE"))
                        colCount = colCount + 1
                        ' Code and name are joined with a space. A person with no Cmb1 row gets a
                        ' lone space, since both left-joined values become empty strings.
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb1Code") & " " & DrData.Item("Cmb1NameE"))
                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb2Code") & " " & DrData.Item("Cmb2NameE"))
                        colCount = colCount + 1


                        DvListS.RowFilter = "PersonID = " & DrData.Item("PersonID") & ""

                        If DvListS.Count > 0 Then
                            Percent = Val(DvListS.Item(0).Row("SumAmount") & "")
                            If Percent > 0 Then
                                xlSheet.Cell(RowCount, colCount).SetValue((Percent))
                            End If
                        End If

                        colCount = colCount + 1
                        ' IdentityID is selected only by the outsource queries, so this column
                        ' exists only in this layout.
                        xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("IdentityID") & ""))
                        colCount = colCount + 1
                        ' ChkCust is "outsource" throughout this branch, so this zaltanix test is
                        ' never true here and the account number is always written.
                        If ChkCust = "zaltanix" Then
                            If chkold.Checked Then
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("PrepaidNo") & ""))
                            Else
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                            End If
                        Else
                            xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                        End If

                        colCount = colCount + 1

                        ' Bank and branch come from left joins and are passed to SetValue as raw
                        ' column objects, without the & "" conversion used for the text columns
                        ' above.
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BankNameE"))
                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BranchBankNameE"))


                    Else
                        ' Thai outsource row. It has the same columns and order as the English
                        ' one, with the T-suffixed initial, name, combination and bank columns.
                        If innital = "Y" Then
                            xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialT") & DrData.Item("FNAmeT") & " " & DrData.Item("LNameT"))
                        Else
                            xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("FNAmeT") & " " & DrData.Item("LNameT"))
                        End If

                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb1Code") & " " & DrData.Item("Cmb1NameT"))
                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb2Code") & " " & DrData.Item("Cmb2NameT"))
                        colCount = colCount + 1


                        DvListS.RowFilter = "PersonID = " & DrData.Item("PersonID") & ""

                        If DvListS.Count > 0 Then
                            Percent = Val(DvListS.Item(0).Row("SumAmount") & "")
                            If Percent > 0 Then
                                xlSheet.Cell(RowCount, colCount).SetValue((Percent))
                            End If
                        End If

                        colCount = colCount + 1
                        ' Identity number goes in column 6, matching the Thai header written for
                        ' outsource.
                        xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("IdentityID") & ""))
                        colCount = colCount + 1
                        If ChkCust = "zaltanix" Then
                            If chkold.Checked Then
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("PrepaidNo") & ""))
                            Else
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                            End If
                        Else
                            xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                        End If
                        xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BankNameT"))
                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BranchBankNameT"))


                    End If


                Next
                XtraProgressBar1.Visible = False
            Else
                ' Non-outsource layouts have no IdentityID column, so account, bank and branch
                ' shift one column left, to 6, 7 and 8.
                If rdoTorE.Checked = False Then



                    xlSheet.Cell(1, 1).SetValue("Employee Code")


                    xlSheet.Cell(1, 2).SetValue("Name-SurName")
                    xlSheet.Cell(1, 3).SetValue(LabelE(0))
                    xlSheet.Cell(1, 4).SetValue(LabelE(1))

                    xlSheet.Cell(1, 5).SetValue("Net Salary")
                    xlSheet.Cell(1, 6).SetValue("Account No.")
                    xlSheet.Cell(1, 7).SetValue("Bank Name")
                    xlSheet.Cell(1, 8).SetValue("Branch")

                Else

                    xlSheet.Cell(1, 1).SetValue("รหัสพนักงาน")
                    xlSheet.Cell(1, 2).SetValue("ชื่อ")

                    xlSheet.Cell(1, 3).SetValue(LabelT(0))
                    xlSheet.Cell(1, 4).SetValue(LabelT(1))

                    xlSheet.Cell(1, 5).SetValue("เงินได้สุทธิ")
                    ' Thai-language headers for the same eight columns as the English set above.
                    xlSheet.Cell(1, 6).SetValue("เลขที่บัญชี")
                    xlSheet.Cell(1, 7).SetValue("ชื่อธนาคาร")
                    xlSheet.Cell(1, 8).SetValue("สาขา")

                End If
                RowCount = 1

                colCount = 0
                arrdatadup(0) = 0
                arrdatadup(1) = 0
                arrdatadup(2) = 0
                arrdatadup(0) = DsData.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                For Each DrData In DsData.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()

                    arrdatadup(1) = arrdatadup(1) + 1

                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(arrdatadup(1) / arrdatadup(0) * 100)
                        XtraProgressBar1.TextBegin = DrData.Item("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    colCount = 0

                    RowCount = RowCount + 1

                    colCount = colCount + 1
                    xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData.Item("PersonCode") & ""))


                    colCount = colCount + 1
                    If rdoTorE.Checked = False Then
                        If innital = "Y" Then xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialE") & DrData.Item("FNAmeE") & " " & DrData.Item("LNameE")) Else xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("FNAmeE") & " " & DrData.Item("LNameE"))
                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb1Code") & " " & DrData.Item("Cmb1NameE"))
                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb2Code") & " " & DrData.Item("Cmb2NameE"))
                        colCount = colCount + 1


                        DvListS.RowFilter = "PersonID = " & DrData.Item("PersonID") & ""

                        If DvListS.Count > 0 Then
                            Percent = Val(DvListS.Item(0).Row("SumAmount") & "")
                            If Percent > 0 Then
                                xlSheet.Cell(RowCount, colCount).SetValue((Percent))
                            End If
                        End If

                        colCount = colCount + 1
                        ' In this layout both zaltanix and other customers reach here. For
                        ' zaltanix with chkold checked, the account column shows PrepaidNo under
                        ' the same account header. Otherwise it shows AccountNo.
                        If ChkCust = "zaltanix" Then
                            If chkold.Checked Then
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("PrepaidNo") & ""))
                            Else
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                            End If
                        Else
                            xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                        End If

                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BankNameE"))
                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BranchBankNameE"))


                    Else
                        ' For the kc customer the Thai layout still prints the English first and
                        ' last name, with no initial, whatever innital says. Every other column
                        ' stays Thai.
                        If ChkCust = "kc" Then
                            xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("FNAmeE") & " " & DrData.Item("LNameE"))
                        Else
                            If innital = "Y" Then
                                xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("InitialT") & DrData.Item("FNAmeT") & " " & DrData.Item("LNameT"))
                            Else
                                xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("FNAmeT") & " " & DrData.Item("LNameT"))
                            End If
                        End If

                        colCount = colCount + 1
                        ' Thai combination names, using the same code-space-name form as the
                        ' English rows.
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb1Code") & " " & DrData.Item("Cmb1NameT"))
                        colCount = colCount + 1
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("Cmb2Code") & " " & DrData.Item("Cmb2NameT"))
                        colCount = colCount + 1


                        DvListS.RowFilter = "PersonID = " & DrData.Item("PersonID") & ""

                        If DvListS.Count > 0 Then
                            Percent = Val(DvListS.Item(0).Row("SumAmount") & "")
                            If Percent > 0 Then
                                xlSheet.Cell(RowCount, colCount).SetValue((Percent))
                            End If
                        End If

                        colCount = colCount + 1
                        If ChkCust = "zaltanix" Then
                            If chkold.Checked Then
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("PrepaidNo") & ""))
                            Else
                                xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                            End If
                        Else
                            xlSheet.Cell(RowCount, colCount).SetValue(Trim(DrData("AccountNo") & ""))
                        End If

                        colCount = colCount + 1

                        ' Thai bank and branch names from the T-suffixed columns the Thai queries
                        ' selected.
                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BankNameT"))
                        colCount = colCount + 1

                        xlSheet.Cell(RowCount, colCount).SetValue(DrData.Item("BranchBankNameT"))


                    End If


                Next
                XtraProgressBar1.Visible = False
            End If
        End If
        ' The file name carries the current time down to the second. Two exports within the same
        ' second get the same name, but the older file is deleted before saving anyway.
        Dim strReportName As String = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        Dim DirPath As String = ""

        ' Files are written under the program's startup folder, so the process needs write access
        ' there for the save to work.
        DirPath = Application.StartupPath

        Try
            ' MkDir throws when tmpExcel already exists, so the empty Catch turns it into a
            ' create-if-missing step.
            MkDir(DirPath & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            ' Every .xlsx left in tmpExcel from earlier exports is deleted first. A file that
            ' cannot be deleted, such as one still open in another program, is skipped silently
            ' and the save still goes ahead.
            For Each filename As String In Directory.GetFiles(DirPath & "\tmpExcel", "*.xlsx")
                Try
                    System.IO.File.Delete(filename)
                Catch ex As Exception

                End Try
            Next

            ' If SaveAs or the folder listing fails, the error text is shown. The open step below
            ' then also fails, silently, because the file is not there.
            wb.SaveAs(DirPath & "\tmpExcel\" & strReportName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' Process.Start with a file path hands it to the shell, which opens it in the program
            ' associated with .xlsx. Any failure here, such as no associated program, is ignored.
            Process.Start(DirPath & "\tmpExcel\" & strReportName)
        Catch ex As Exception

        End Try

    End Sub


End Class
