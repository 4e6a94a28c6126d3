' Rebuilds the tax report work table PRT_TmpReportTax for the selected company, month and year,
' with one row per income section and person, or per identity. InsertReportTaxAdd first clears the
' company's old report rows and refills PRT_TmpPayment with the persons who have A0 payments in
' the period. It then loads a reference list of section and key pairs into the "P" table and walks
' it twice. The first pass runs per-row queries that fill the PaymentTaxA, PaymentTaxT1 and
' PaymentTaxT2 tables. The second pass reads them back through DataViews, picks the amount and the
' tax, applies the zero filters and inserts the report row; a customer mode chosen by ChkCust and
' ChkModify changes the payment filters and skip rules of both passes.
Option Compare Text
Imports Tiger
Imports Mydata = PayrollNet.DataClass.Mydata
Imports Tiger.Common
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads its period and filters from form state (TMM, TYY, TPP, CompanyID, the order combo and
    ''' the check boxes) and returns early, with no report rows inserted, when the reference list or
    ''' the PaymentTaxA results are empty. The steps depend on their order: PRT_TmpPayment must be
    ''' rebuilt before the reference query, and both passes iterate the reference rows in MDSRef.
    ''' </summary>
    Public Sub InsertReportTaxAdd()
        Dim TmpOrderGroup3, TmpOrderBy, TmpSelect, TmpDistinct As String
        Dim SqlCom As String
        Dim cAdoDa As Mydata
        Dim cAdoDa0 As New Mydata(adoConn)
        Dim cAdoDaA, cAdoDaE, cAdoDaT1, cAdoDaT2, cAdoDa1 As Mydata
        Dim Mrow, Mrow1 As DataRow
        Dim MDS1 As DataSet
        Dim MDS As New DataSet
        ' Each query family gets its own Mydata helper on adoConn and its own DataSet, so the
        ' results of one family never land in another family's table.
        cAdoDa = New Mydata(adoConn)
        MDS1 = New DataSet
        cAdoDaA = New Mydata(adoConn)
        Dim MDSA As New DataSet
        cAdoDaE = New Mydata(adoConn)
        Dim MDSE As New DataSet
        cAdoDaT1 = New Mydata(adoConn)
        Dim MDST1 As New DataSet
        cAdoDaT2 = New Mydata(adoConn)
        Dim MDST2 As New DataSet
        Dim MDSRef As DataSet
        ' Slot 0 holds the row total for the current pass and slot 1 the count of rows processed
        ' so far; together they drive the progress percentage.
        Dim RowCount(2) As Long
        ' The company's old report rows are deleted and committed in their own transaction before
        ' any new data is read, so the delete stands even if a later step fails. Rows of persons
        ' in other companies are kept.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim TmpWhere As String = ""
        Dim TmpWhere1 As String = ""
        Dim CmbIncomeTax As String
        Dim TmpkingfisherChk As String
        Dim CmbIncomeTaxMinus As String
        Dim CmbIncomeTaxE6 As String
        Dim TmpChkE6 As Boolean
        ' Month and year are escaped once here and reused in every query below.
        Dim MonthText As String = SqlLiteralText(TMM)
        Dim YearText As String = SqlLiteralText(TYY)
        ' In identity mode, one listed person of each identity stands for it in the reference rows.
        Dim TmpIdentityPerson As String = " (select min(P2.PersonID) from PNT_Person P2 where P2.IdentityID = PNT_Person.IdentityID and P2.CompanyID = PNT_Person.CompanyID and P2.PersonID in (select personid from PRT_TmpPayment)) as PersonID "
        ' An empty TPP means the whole month. Otherwise the period is left-padded to two digits,
        ' so "3" becomes '03'; TmpWhere filters PRT_Payment by PayPeriod and TmpWhere1 filters
        ' PRT_ChkPayment by PPeriod.
        If Trim(TPP) <> "" Then
            TmpWhere = " and PayPeriod = '" & SqlLiteralText(TPP.PadLeft(2, "0"c)) & "' "
            TmpWhere1 = " and PPeriod = '" & SqlLiteralText(TPP.PadLeft(2, "0"c)) & "' "
        End If
        ' Because the file sets Option Compare Text, this ChkCust test ignores case. In the
        ' customer mode with no period chosen, the per-row payment queries are limited to periods
        ' 11 and 12.
        If ChkCust = "kingfisher" And Trim(TPP) = "" And ChkModify.Checked = True Then
            TmpkingfisherChk = "  and (PRT_payment.PayPeriod = '11' or  PRT_payment.PayPeriod = '12') "
        Else
            TmpkingfisherChk = ""
        End If

        SqlCom = ""
        ' An optional branch tax ID narrows the persons picked by the PRT_DataPay subquery below,
        ' with its quotes doubled inline.
        If mccTax.Text <> "" Then
            SqlCom = " and PRT_DataPay.BranchTaxID =" & "'" & mccTax.Text.Replace("'", "''") & "'"
        End If

        ' Leaves out persons flagged in PRT_ChkPayment with ChkTax = 1 for the same month and
        ' year, and for the same period when one is set.
        CmbIncomeTaxMinus = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & MonthText & "' and PYear = '" & YearText & "' and ChkTax = 1 " & TmpWhere1 & " ) "

        ' Restricts to persons who have a PRT_DataPay row with ChkTax = 1 and TaxEmp3 zero or
        ' null. The fragment ends with "and", so the first non-empty text appended after it
        ' (WhereUser, then WhereCompany, Wh and the branch filter) must begin with a condition
        ' rather than another "and".
        CmbIncomeTaxE6 = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1  and (TaxEmp3  = 0 or TaxEmp3 is null )  and  " & WhereUser & WhereCompany & Wh & SqlCom & " ) "

        ' MDSRef receives the reference list "P" that both passes iterate.
        cAdoDa1 = New Mydata(adoConn)
        MDSRef = New DataSet
        ' The order combo picks the columns that the reference rows and the PaymentTaxA sums are
        ' keyed, grouped and sorted by. TmpSelect and TmpOrderGroup3 shape the per-row A query,
        ' TmpDistinct and TmpOrderBy shape the reference query, and CmbIncomeTax adds the join
        ' needed when a Cmb code is part of the key.
        If cmbOrd.Text <> "" Then

            ' In identity mode the key is IdentityID with section, and TmpDistinct appends the
            ' representative PersonID subquery so each reference row still carries one PersonID
            ' for the tax lookup and the insert. That subquery cannot return null, because the
            ' row's own person is in PRT_TmpPayment and in the same company.
            If chkIdentity.Checked = True Then
                Select Case cmbOrd.SelectedIndex
                    ' Indexes 0 and 1 build the same strings in identity mode. A blank
                    ' CmbIncomeTax adds no join.
                    Case 0
                        TmpOrderGroup3 = " Group by  IdentityID , IDAllwSect  "
                        TmpSelect = " sum(Amount) as AmountA ,IdentityID ,IDAllwSect  "
                        TmpDistinct = " IDAllwSect,IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by IDAllwSect , IdentityID "
                        CmbIncomeTax = "  "
                    Case 1
                        TmpOrderGroup3 = " Group by  IdentityID , IDAllwSect   "
                        TmpSelect = " sum(Amount) as AmountA  ,IdentityID  ,IDAllwSect  "
                        TmpDistinct = " IDAllwSect,IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by  IDAllwSect , IdentityID  "
                        CmbIncomeTax = "  "
                    ' Indexes 2 to 7 add a LEFT OUTER JOIN to one of PNM_Cmb1 through PNM_Cmb6 so
                    ' its code can be selected, grouped and ordered. The left join keeps persons
                    ' whose Cmb ID has no match and gives them a null code.
                    Case 2
                        TmpOrderGroup3 = " Group by  PNM_Cmb1.Cmb1Code,  IdentityID , IDAllwSect  "
                        TmpSelect = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,IdentityID ,IDAllwSect "
                        TmpDistinct = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code, IdentityID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        TmpOrderGroup3 = " Group by  PNM_Cmb2.Cmb2Code, IdentityID , IDAllwSect  "
                        TmpSelect = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,IdentityID ,IDAllwSect "
                        TmpDistinct = " IDAllwSect , PNM_Cmb2.Cmb2Code,IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  IdentityID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                    Case 4
                        TmpOrderGroup3 = " Group by  PNM_Cmb3.Cmb3Code,IdentityID  , IDAllwSect  "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,IdentityID ,IDAllwSect "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code, IdentityID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        TmpOrderGroup3 = " Group by  PNM_Cmb4.Cmb4Code,  IdentityID, IDAllwSect  "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,IdentityID ,IDAllwSect "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  IdentityID  "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        TmpOrderGroup3 = " Group by  PNM_Cmb5.Cmb5Code,  IdentityID , IDAllwSect  "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,IdentityID  ,IDAllwSect  "
                        TmpDistinct = "  IDAllwSect , PNM_Cmb5.Cmb5Code, IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  IdentityID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        TmpOrderGroup3 = " Group by  PNM_Cmb6.Cmb6Code,   IdentityID , IDAllwSect  "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code, IdentityID ,IDAllwSect "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb6.Cmb6Code, IdentityID , " & TmpIdentityPerson
                        TmpOrderBy = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  IdentityID  "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select

            Else
                ' In person mode each row is keyed by section, PersonCode and PersonID. Index 1
                ' also groups by IdentityID, and indexes 2 to 7 add the matching Cmb code as
                ' above.
                Select Case cmbOrd.SelectedIndex
                    Case 0
                        TmpOrderGroup3 = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                        TmpDistinct = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                        TmpOrderBy = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "  "
                    Case 1
                        TmpOrderGroup3 = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = " IDAllwSect,IdentityID ,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        TmpOrderBy = " Order by  IDAllwSect , IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "  "
                    Case 2
                        TmpOrderGroup3 = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = " IDAllwSect ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode , PNT_Person.PersonID "
                        TmpOrderBy = " Order by   IDAllwSect ,PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    Case 3
                        TmpOrderGroup3 = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = " IDAllwSect , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        TmpOrderBy = " Order by  IDAllwSect ,PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                    Case 4
                        TmpOrderGroup3 = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        TmpOrderBy = " Order by   IDAllwSect ,PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                    Case 5
                        TmpOrderGroup3 = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        TmpOrderBy = " Order by  IDAllwSect , PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    Case 6
                        TmpOrderGroup3 = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = "  IDAllwSect , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,PNT_Person.PersonID "
                        TmpOrderBy = " Order  by   IDAllwSect , PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                    Case 7
                        TmpOrderGroup3 = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                        TmpSelect = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                        TmpDistinct = "  IDAllwSect ,PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PNT_Person.PersonID "
                        TmpOrderBy = " Order by  IDAllwSect , PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                        CmbIncomeTax = "   LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  "
                End Select
            End If
        Else
            ' With no order chosen the keys fall back to those of index 0. CmbIncomeTax stays
            ' unassigned, which concatenates as an empty string, so no Cmb join is added.
            If chkIdentity.Checked = True Then
                TmpOrderGroup3 = " Group by  IdentityID , IDAllwSect  "
                TmpSelect = " sum(Amount) as AmountA ,IdentityID ,IDAllwSect  "
                TmpDistinct = " IDAllwSect,IdentityID , " & TmpIdentityPerson
                TmpOrderBy = " Order by IDAllwSect , IdentityID "
            Else
                TmpOrderGroup3 = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                TmpSelect = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                TmpDistinct = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                TmpOrderBy = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
            End If
            Select Case Ord
                Case 1
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & CmbIncomeTaxE6 & WhereCompany & CmbIncomeTaxMinus & "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'   and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & CmbIncomeTaxE6 & WhereCompany & CmbIncomeTaxMinus & "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'  and (NoTawi50 = 0 or NoTawi50 is null )  and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & CmbIncomeTaxE6 & WhereCompany & CmbIncomeTaxMinus & "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & CmbIncomeTaxE6 & WhereCompany & CmbIncomeTaxMinus & "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  FROM         PRT_Payment INNER JOIN         PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  PR_ConfigIncome.ID_Company = " & CompanyID & " and   PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & CmbIncomeTaxE6 & CmbIncomeTaxMinus & "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
            End Select

        End If
        'PaymentTaxA
        Try
            ' These datasets were created empty at the top of the method, so the table lookup
            ' returns Nothing and the resulting exception is caught; the same holds for the other
            ' clears below.
            MDSA.Tables("PaymentTaxA").Clear()
        Catch Ex As Exception
        End Try
        Try
            MDST1.Tables("PaymentTaxT1").Clear()
        Catch Ex As Exception
        End Try
        Try

            MDST2.Tables("PaymentTaxT2").Clear()
        Catch Ex As Exception
        End Try
        Try
            MDSRef.Tables("P").Clear()
        Catch Ex As Exception

        End Try
        Dim CompareChkTaxE6 As String
        Dim CompareChkTax As String
        CompareChkTaxE6 = "   PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & MonthText & "' and PYear = '" & YearText & "' and ChkTax = 1)  and "

        ' The same exclusion as CmbIncomeTaxMinus, but tested against PRT_Payment.PersonID. It is
        ' applied once, when PRT_TmpPayment is filled.
        CompareChkTax = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & MonthText & "' and PYear = '" & YearText & "' and ChkTax = 1 " & TmpWhere1 & " )   "
        ' PRT_TmpPayment is emptied as a whole, not only for this company, before it is refilled.
        sqlStr = " delete PRT_TmpPayment "

        cmdExecute(sqlStr)
        ' Lists each person with an A0 payment in the period, minus the flagged persons. Under SQL
        ' null rules "notawi50 <> 1" also leaves out rows whose NoTawi50 is null, which the "= 0
        ' or is null" tests used elsewhere keep.
        sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from   PRT_Payment   where   PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'  and incomeauto ='A0'  and  notawi50 <> 1  " & CompareChkTax & TmpWhere
        cmdExecute(sqlStr)

        ' The reference query joins PNT_Person to PR_ConfigIncome on the company, so each eligible
        ' person is paired with the company's income configuration rows, and DISTINCT collapses
        ' them to one row per key built above. Only persons in PRT_TmpPayment with a PRT_DataPay
        ' row of ChkTax = 1 are kept, and sections must be non-null. As a result the IDAllwSect
        ' comparisons in the second pass never see DBNull, and pairs without payments end with a
        ' zero amount for the skip rules.
        CompareChkTaxE6 = " SELECT distinct " & TmpDistinct & "   FROM         PNT_Person INNER JOIN                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & CmbIncomeTax & "   WHERE     PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & _
                " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment   )  " & CmbIncomeTaxE6 & WhereCompany & TmpAllwSect & TmpNation & TmpOrderBy

        cAdoDa1.GetDataset(MDSRef, CompareChkTaxE6, "P")

        RowCount(0) = 0
        RowCount(1) = 0
        RowCount(2) = 0
        RowCount(0) = MDSRef.Tables("P").Rows.Count
        ' With no reference rows there is nothing to report, and because the old rows were already
        ' deleted, the company's report table stays empty.
        If MDSRef.Tables("P").Rows.Count = 0 Then
            MsgBox("ไม่พบข้อมูล")
            Exit Sub
        End If
        ' Progress is shown as a percentage: with 8 reference rows, the third row sets Int(3 / 8 *
        ' 100) = 37. Updates stop once BarValue reaches BarMax.
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' First pass: for each reference row, run the A, E5 and E6 queries narrowed to that row's
        ' key and gather the results into MDSA, MDST1 and MDST2. Application.DoEvents keeps the
        ' form responsive while it runs.
        If ChkCust = "kingfisher" And ChkModify.Checked = True Then
            For Each Mrow In MDSRef.Tables("P").Rows
                Application.DoEvents()
                RowCount(1) = RowCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(RowCount(1) / RowCount(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = Mrow("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = Mrow("PersonCode") & "  "
                    End If
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If

                ' The flagged-person exclusion is already built into PRT_TmpPayment, so it is
                ' blanked for the per-row queries, and CmbIncomeTaxE6 is reused to hold the
                ' per-row key filter.
                CmbIncomeTaxMinus = " "
                If chkIdentity.Checked = True Then
                    ' In identity mode the filter takes every PersonID with that IdentityID, so
                    ' the A sum covers all person records of the identity, not only the
                    ' representative.
                    CmbIncomeTaxE6 = " And PRT_Payment.PersonID in ( select PersonID from PNT_Person where  PNT_Person.IdentityID  = '" & SqlLiteralText(Mrow("IdentityID")) & "'  )  And PR_ConfigIncome.IDAllwSect = '" & SqlLiteralText(Mrow("IDAllwSect")) & "'"
                Else
                    CmbIncomeTaxE6 = " And PRT_Payment.PersonID = " & Mrow("PersonID") & "   And PR_ConfigIncome.IDAllwSect = '" & SqlLiteralText(Mrow("IDAllwSect")) & "'"

                End If
                ' In this mode the A amount sums non-zero PRT_Payment rows with ChkTax = 1 inside
                ' the customer period filter, leaving out income codes A18, A19 and A20.
                ' TmpOrderGroup3 groups the sum by the chosen key.
                sqlStr = " SELECT " & TmpSelect & "   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & CmbIncomeTax & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & TmpkingfisherChk & " and  PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'  and (NoTawi50 = 0 or NoTawi50 is null ) AND  ((  Prt_Payment.IncomeAuto <>   'A20' and  Prt_Payment.IncomeAuto <>   'A18'   and  Prt_Payment.IncomeAuto <>   'A19'  ))  and PRT_Payment.Amount <> 0    and   PRT_Payment.chktax = 1      " & TmpWhere & CmbIncomeTaxE6 & CmbIncomeTaxMinus & WhereCompany & TmpOrderGroup3 & TmpOrderBy
                ' The PaymentTaxA table is not cleared inside the loop, and the second pass finds
                ' each row's sum in it through dtView_A.
                cAdoDaA.GetDataset(MDSA, sqlStr, "PaymentTaxA")
                'PaymentTaxT1
                '---------------------------------------------------------------------------------------------------------
                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & TmpkingfisherChk & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & CmbIncomeTaxE6 & CmbIncomeTaxMinus & TmpWhere & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                ' Sums the E5 payments per person and section; the second pass reads this back as
                ' the tax for section 4010.
                cAdoDaT1.GetDataset(MDST1, sqlStr, "PaymentTaxT1")
                'PaymentTaxT2
                '---------------------------------------------------------------------------------------------------------
                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & TmpkingfisherChk & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and   PRT_Payment.IncomeAuto = 'E6' " & CmbIncomeTaxE6 & CmbIncomeTaxMinus & TmpWhere & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                ' Sums the E6 payments the same way, read back as the tax for section 4012. Unlike
                ' the E5 query, it does not test NoTawi50.
                cAdoDaT2.GetDataset(MDST2, sqlStr, "PaymentTaxT2")
            Next

        Else
            ' The same first pass without the customer period filter; only the ChkTax test of the
            ' A query below differs.
            For Each Mrow In MDSRef.Tables("P").Rows
                Application.DoEvents()
                RowCount(1) = RowCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(RowCount(1) / RowCount(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = Mrow("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = Mrow("PersonCode") & "  "
                    End If
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If
                CmbIncomeTaxMinus = " "
                If chkIdentity.Checked = True Then
                    CmbIncomeTaxE6 = " And PRT_Payment.PersonID in ( select PersonID from PNT_Person where  PNT_Person.IdentityID  = '" & SqlLiteralText(Mrow("IdentityID")) & "'  )  And PR_ConfigIncome.IDAllwSect = '" & SqlLiteralText(Mrow("IDAllwSect")) & "'"
                Else
                    CmbIncomeTaxE6 = " And PRT_Payment.PersonID = " & Mrow("PersonID") & "   And PR_ConfigIncome.IDAllwSect = '" & SqlLiteralText(Mrow("IDAllwSect")) & "'"
                End If

                ' Here a payment counts when its ChkTax differs from the IncomeTax setting of its
                ' income code, instead of when ChkTax = 1.
                sqlStr = " SELECT " & TmpSelect & "   FROM    PRT_Payment INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & CmbIncomeTax & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'  and (NoTawi50 = 0 or NoTawi50 is null ) AND    ((PRT_Payment.ChkTax <> PR_ConfigIncome.IncomeTax  ) and  (  Prt_Payment.IncomeAuto <>   'A20' and  Prt_Payment.IncomeAuto <>   'A18'   and  Prt_Payment.IncomeAuto <>   'A19'  )) and PRT_Payment.Amount <> 0      " & TmpWhere & CmbIncomeTaxE6 & CmbIncomeTaxMinus & WhereCompany & TmpOrderGroup3 & TmpOrderBy
                cAdoDaA.GetDataset(MDSA, sqlStr, "PaymentTaxA")

                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & CmbIncomeTaxE6 & CmbIncomeTaxMinus & TmpWhere & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                cAdoDaT1.GetDataset(MDST1, sqlStr, "PaymentTaxT1")
                'PaymentTaxT2
                '---------------------------------------------------------------------------------------------------------
                sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and   PRT_Payment.IncomeAuto = 'E6' " & CmbIncomeTaxE6 & CmbIncomeTaxMinus & TmpWhere & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                cAdoDaT2.GetDataset(MDST2, sqlStr, "PaymentTaxT2")


            Next

        End If

        ' The second pass reads the gathered results through these views by RowFilter instead of
        ' querying again.
        Dim dtView_A As DataView
        Dim dtView_E As DataView
        Dim dtView_T1 As DataView
        Dim dtView_E6 As DataView
        Dim cmbIncomeTaxAll As Double
        Dim IncomeMinus2 As Double
        dtView_A = New DataView(MDSA.Tables("PaymentTaxA"))
        dtView_T1 = New DataView(MDST1.Tables("PaymentTaxT1"))
        dtView_E6 = New DataView(MDST2.Tables("PaymentTaxT2"))
        cmbIncomeTaxAll = 0
        IncomeMinus2 = 0
        RowCount(0) = 0
        RowCount(1) = 0
        RowCount(2) = 0
        ' RowCount(0) now holds the PaymentTaxA row count. When it is zero the method stops
        ' without inserting any report rows.
        RowCount(0) = Val("" & MDSA.Tables("PaymentTaxA").Rows.Count & "")
        If Val("" & MDSA.Tables("PaymentTaxA").Rows.Count & "") = 0 Then
            Exit Sub
        End If
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' Second pass in the customer mode: for each reference row, find its A amount and tax,
        ' decide whether it qualifies, and insert it into PRT_TmpReportTax.
        If ChkCust = "kingfisher" And ChkModify.Checked = True Then
            For Each Mrow1 In MDSRef.Tables("P").Rows
                Application.DoEvents()
                RowCount(1) = RowCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(RowCount(1) / RowCount(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = Mrow1("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = Mrow1("PersonCode") & "  "
                    End If
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If
                ' Reset for each row so that a miss in the view below leaves the amount at zero.
                cmbIncomeTaxAll = 0
                If chkIdentity.Checked = True Then
                    ' In identity mode, the section and the identity are matched.
                    dtView_A.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' and IdentityID = '" & SqlLiteralText(Mrow1("IdentityID")) & "'  "
                Else
                    ' In person mode the amount is matched by section and PersonID.
                    dtView_A.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' and Personid = " & Mrow1("PersonID") & "  "
                End If
                ' The first matching row's AmountA is taken. Appending "" before Val turns a
                ' DBNull sum into 0.
                If dtView_A.Count <> 0 Then
                    cmbIncomeTaxAll = Val(dtView_A(0).Row("AmountA") & "")
                Else
                    cmbIncomeTaxAll = 0
                End If
                sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & SqlLiteralText(Mrow1("IDAllwSect")) & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & TmpkingfisherChk & " and  PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & Mrow1("PersonID") & TmpWhere & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "
                Try
                    MDSE.Tables("PaymentTaxE").Clear()
                Catch Ex As Exception
                End Try
                cAdoDaE.GetDataset(MDSE, sqlStr, "PaymentTaxE")
                dtView_E = New DataView(MDSE.Tables("PaymentTaxE"))

                dtView_E.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' "
                ' IncomeMinus2 is the tax to store and starts at zero for each row.
                IncomeMinus2 = 0

                ' Only two sections get a tax: 4012 takes the person's E6 sum and 4010 the E5 sum,
                ' and for any other section the E5 value read below is overwritten with 0. For
                ' example, a person whose E5 total is 1500 gets IncTax 1500 on section 4010 and 0
                ' on every other section except 4012.
                If Mrow1("IDAllwSect") & "" = "4012" Then
                    dtView_E6.RowFilter = "PersonID= '" & Mrow1("PersonID") & "' "
                    If dtView_E6.Count <> 0 Then
                        IncomeMinus2 = Val(dtView_E6(0).Row("IncTax") & "")
                    End If
                Else

                    ' The E5 and E6 views are filtered by PersonID alone and the first match is
                    ' taken. In identity mode that PersonID is the representative, so only its own
                    ' E5 or E6 sum is read.
                    dtView_T1.RowFilter = "PersonID = '" & Mrow1("PersonID") & "' "
                    If dtView_T1.Count <> 0 Then
                        IncomeMinus2 = Val(dtView_T1(0).Row("IncTax") & "")
                    End If

                    If Mrow1("IDAllwSect") & "" <> "4010" Then
                        IncomeMinus2 = 0
                    End If

                End If
                ' A 4012 row with no A amount is skipped before the other checks.
                If (Mrow1("IDAllwSect") = "4012") And cmbIncomeTaxAll = 0 Then
                    GoTo NextReport
                End If
                ' TmpChkE6 decides whether the row is kept. Any section other than 4010 needs a
                ' non-zero amount, chkNoZeroTax drops rows with zero tax, and ChkNoZero drops rows
                ' with a zero amount.
                TmpChkE6 = True
                If (Mrow1("IDAllwSect") & "") <> "4010" Then
                    If cmbIncomeTaxAll = 0 Then
                        TmpChkE6 = False
                    End If
                End If
                If chkNoZeroTax.Checked = True And IncomeMinus2 = 0 Then
                    TmpChkE6 = False
                End If
                If ChkNoZero.Checked = True And cmbIncomeTaxAll = 0 Then
                    TmpChkE6 = False
                End If
                ' In this mode, only sections with non-zero income that pass the checks above get
                ' a report row.
                If cmbIncomeTaxAll = 0 Or TmpChkE6 = False Then
                    GoTo NextReport
                End If
                ' AllwType1A carries the amount and AllwType2A to AllwType4A are written as 0. In
                ' identity mode PersonID is the representative, so one row stands for the whole
                ' identity in each section.
                sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & cmbIncomeTaxAll & ", 0,0,0," & Mrow1("PersonID") & " , '" & SqlLiteralText(Mrow1("IDAllwSect")) & "' , " & IncomeMinus2 & "   )"
                cmdExecute(sqlStr)
' Every skip jumps here, so the insert is the only step a skipped row misses.
NextReport:
                cmbIncomeTaxAll = 0
            Next
        Else
            ' Second pass outside the customer mode: the same lookups as above, but the final test
            ' keeps or drops a row on TmpChkE6 alone.
            For Each Mrow1 In MDSRef.Tables("P").Rows
                Application.DoEvents()
                RowCount(1) = RowCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(RowCount(1) / RowCount(0) * 100)
                    If chkIdentity.Checked = True Then
                        XtraProgressBar1.TextBegin = Mrow1("IdentityID") & "  "
                    Else
                        XtraProgressBar1.TextBegin = Mrow1("PersonCode") & "  "
                    End If
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If
                cmbIncomeTaxAll = 0
                If chkIdentity.Checked = True Then
                    dtView_A.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' and IdentityID = '" & SqlLiteralText(Mrow1("IdentityID")) & "'  "
                Else
                    dtView_A.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' and Personid = " & Mrow1("PersonID") & "  "
                End If
                If dtView_A.Count <> 0 Then
                    cmbIncomeTaxAll = Val(dtView_A(0).Row("AmountA") & "")
                Else
                    cmbIncomeTaxAll = 0
                End If
                sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & SqlLiteralText(Mrow1("IDAllwSect")) & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & MonthText & "'      and PRT_payment.PayYear = '" & YearText & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & Mrow1("PersonID") & TmpWhere & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "
                Try
                    MDSE.Tables("PaymentTaxE").Clear()
                Catch Ex As Exception

                End Try


                cAdoDaE.GetDataset(MDSE, sqlStr, "PaymentTaxE")
                dtView_E = New DataView(MDSE.Tables("PaymentTaxE"))

                dtView_E.RowFilter = "IDAllwSect = '" & Mrow1("IDAllwSect") & "' "
                IncomeMinus2 = 0

                ' The same section-based tax choice as in the customer branch.
                If Mrow1("IDAllwSect") & "" = "4012" Then
                    dtView_E6.RowFilter = "PersonID= '" & Mrow1("PersonID") & "' "
                    If dtView_E6.Count <> 0 Then
                        IncomeMinus2 = Val(dtView_E6(0).Row("IncTax") & "")
                    End If
                Else

                    dtView_T1.RowFilter = "PersonID = '" & Mrow1("PersonID") & "' "
                    If dtView_T1.Count <> 0 Then
                        IncomeMinus2 = Val(dtView_T1(0).Row("IncTax") & "")
                    End If
                    If Mrow1("IDAllwSect") & "" <> "4010" Then
                        IncomeMinus2 = 0
                    End If

                End If
                If (Mrow1("IDAllwSect") = "4012") And cmbIncomeTaxAll = 0 Then
                    GoTo NextReport1
                End If
                TmpChkE6 = True
                If (Mrow1("IDAllwSect") & "") <> "4010" Then
                    If cmbIncomeTaxAll = 0 Then
                        TmpChkE6 = False
                    End If
                End If
                IncomeMinus2 = 0
                If chkNoZeroTax.Checked = True And IncomeMinus2 = 0 Then
                    TmpChkE6 = False
                End If
                If ChkNoZero.Checked = True And cmbIncomeTaxAll = 0 Then
                    TmpChkE6 = False
                End If

                ' Unlike the customer branch, this test does not drop a 4010 row with a zero
                ' amount on its own. Such a row is kept unless chkNoZeroTax or ChkNoZero removes
                ' it.
                If TmpChkE6 = False Then
                    GoTo NextReport1
                End If
                sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values (" & cmbIncomeTaxAll & ", 0,0,0," & Mrow1("PersonID") & " , '" & SqlLiteralText(Mrow1("IDAllwSect")) & "' , " & IncomeMinus2 & "   )"
                cmdExecute(sqlStr)
NextReport1:
                cmbIncomeTaxAll = 0
            Next
        End If


        ' Hides the progress bar once both passes have finished.
        XtraProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Converts any value to text and doubles each single quote so it can sit inside a SQL or
    ''' RowFilter string literal; for example, A'B becomes A''B. Convert.ToString returns an empty
    ''' string for Nothing and for DBNull.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
