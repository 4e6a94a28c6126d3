' Rebuilds the company's rows in PRT_TmpReportTax for the month, year and optional period chosen
' on the form. InsertReportTax clears the old report rows and the company's PRT_TmpPayment rows,
' refills PRT_TmpPayment through InsertTmpPayment, and selects the distinct person (or identity
' number) and section pairs to report. A first pass over those pairs loads summed type A, E5 and
' E6 amounts into three DataSets. A second pass looks each pair up through DataViews, subtracts
' the type E sum, applies the zero filters and inserts the kept pairs through one parameterized
' command inside a single transaction. Option Compare Text makes string tests such as ChkForm =
' "tax1a" case-insensitive.
Option Compare Text

Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in one of two modes. When ChkForm is "tax1a" and both chkSumTaxEmp and rbNet are
    ''' checked, amounts are grouped by PNT_Person.IdentityID, so person records that share one
    ''' identity number are summed into one report row. Otherwise they are grouped per PersonID. The
    ''' method reads form-level values CompanyID, WhereUser, WhereCompany, Wh, TmpNation, ChkForm
    ''' and ChkCust, and sets TM, TP and TY for the SQL it builds.
    ''' </summary>
    Sub InsertReportTax()
        Dim EmpData As New Mydata(adoConn)
        Dim EmpTemp As New DataSet
        Dim cData As New Mydata(adoConn)
        Dim cTemp As New DataSet
        Dim PayData As New Mydata(adoConn)
        Dim PayTemp As New DataSet
        Dim PayDataE As New Mydata(adoConn)
        Dim PayTempE As New DataSet
        Dim PayDataT1 As New Mydata(adoConn)
        Dim PayTempT1 As New DataSet
        Dim PayDataT2 As New Mydata(adoConn)
        Dim PayTempT2 As New DataSet
        Dim dview As DataView
        Dim dview1 As DataView, dview2 As DataView, dview3 As DataView
        Dim dr As DataRow
        ' Count(0) holds the number of rows a loop expects and Count(1) the running position; the
        ' progress bar shows their ratio as a percentage.
        Dim Count() As Long = New Long(2) {}
        Dim Count_Row As Integer
        Dim Rec1 As Double
        Dim RowTemp As DataRow

        Dim Amount As Double
        Dim Amount3 As Double
        Dim Taxpayer As Boolean
        Dim WhereTax As String
        Dim DSearch() As DataRow
        Dim Check_ID As New DataSet
        Dim Check_IDTmpPayment As New Mydata(adoConn)
        Dim DrR As DataRow
        Dim DrR1 As DataRow
        ' Hold the section value used in the per-row filter when ChkCust is "dorvovel", after a
        ' missing or empty value has been replaced.
        Dim AllwITemp, AllwINewTemp As String

        cExecute = New connExecute
        ' The old report rows for this company are deleted and committed in their own transaction
        ' before anything new is built. If the method exits early because no pairs qualify, the
        ' report table is left empty rather than holding the previous run's rows.
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax  where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery()
        cExecute.Commit()

        Dim Check_D As String
        Dim Chk_Select As String = ""
        Dim Chk_SelectType As String = ""
        ' SelectedIndex is zero-based, so index 0 gives "01" and index 11 gives "12"; Trim turns
        ' the number into text before padding.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' TP may be empty, in which case no period condition is added anywhere below.
        TP = Trim(cmbPeriod.Text)
        TY = Trim(ccmYear.Value.Year)

        ' A period of "3" is padded to "03". Chk_Select tests PayPeriod on payment rows;
        ' Chk_SelectType tests PPeriod and is used only in Check_D.
        If Trim(TP) <> "" Then
            Chk_Select = " and PayPeriod = '" & SqlText(TP.PadLeft(2, "0")) & "' "
            Chk_SelectType = " and PPeriod = '" & SqlText(TP.PadLeft(2, "0")) & "' "
        End If

        Check_D = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & Chk_SelectType & " ) "

        ' Initial restriction: persons with a PRT_DataPay row that has ChkTax = 1 and a zero or
        ' null TaxEmp3, narrowed further by the form-level filters. The text ends in "and", so
        ' whatever follows must begin with a condition rather than a connective. Both loops below
        ' overwrite WhereTax with a per-row filter, so this value only affects the pair selection
        ' query.
        WhereTax = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN" _
                & "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                & "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
                & "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                & "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                & "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
                & "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                & "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                & "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                & "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                & "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1 " _
                & " and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " + WhereUser + WhereCompany + Wh + TmpNation + " ) "

        Dim Sale_Da As New Mydata(adoConn)
        Dim Sale As New DataSet
        Dim whereDt As String
        Dim GetStr, Str1, Strh, GetStrTax, Getstr2 As String
        Dim Typepaycheck As String
        Dim CheckDel As String
        ' Defaults for person mode. Getstr sums Amount as AmountA per person and section,
        ' GetStrTax is the select list for the distinct pair query, and Getstr2 orders both by
        ' section and then by person.
        whereDt = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
        Getstr = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
        GetStrTax = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "
        Getstr2 = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
        ' Strh is a blank inserted after the joins of several queries, so it adds nothing to the
        ' SQL text as it stands.
        Strh = "  "
        ' On a new DataSet the named table does not exist, so Tables(...) returns Nothing and
        ' Clear throws. The empty Catch swallows that, which makes the clear a no-op on the first
        ' use.
        Try
            PayTemp.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        Try
            PayTempT1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        Try
            PayTempT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try
        Try
            Sale.Tables("P").Clear()
        Catch ex As Exception
        End Try
        ' Identity mode. The same three-part test is repeated before both loops and must stay
        ' identical in all three places, or the SQL built here would not match the columns read
        ' later.
        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            ' PersonID and PersonCode are dropped from grouping and selection here, so later code
            ' in this mode may read only IdentityID and IDAllwSect from these rows.
            whereDt = " Group by  PNT_Person.IdentityID , IDAllwSect "
            Getstr = " sum(Amount) as AmountA ,PNT_Person.IdentityID ,IDAllwSect  "
            GetStrTax = " IDAllwSect,PNT_Person.IdentityID "
            Getstr2 = " Order by IDAllwSect , PNT_Person.IdentityID  "

            '**เช็คเงื่อน _มีการยกเลิก Period หรือไม่
            CheckDel = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & Chk_Select & " )   "

            ' The company's PRT_TmpPayment rows are cleared before the refill, so rows from an
            ' earlier run cannot bring persons into the pair query.
            sqlStr = " delete PRT_TmpPayment  where  personid in (select personid from PNT_Person where companyid = " & CompanyID & ")"
            cmdExecute(sqlStr)

            '*** เอาเงินได้ทั้งหมดไปเก็บใน table PRT_TmpPayment ก่อน ***
            Typepaycheck = ""
            ' Typepaycheck is empty in this mode, so the refill covers the whole year TY. Only
            ' income code A0 rows with notawi50 <> 1 for the company's persons qualify, minus the
            ' persons excluded by CheckDel.
            sqlStr = " where   " & Typepaycheck & " PRT_payment.PayYear = '" & TY & "'  and incomeauto ='A0'  and  notawi50 <> 1  and   personid in " _
                & "(select personid from PNT_Person where companyid = " & CompanyID & ")" & CheckDel & Chk_Select
            InsertTmpPayment(sqlStr, Chk_Select)

            ' Picks each distinct section and identity pair for persons with a ChkTax = 1
            ' PRT_DataPay row, a non-null section, the company's income configuration and a row in
            ' the freshly filled PRT_TmpPayment. The WhereTax text built above narrows the set
            ' further.
            Str1 = " SELECT distinct " & GetStrTax & "   FROM         PNT_Person INNER JOIN" _
                & "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN" _
                & "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & Strh & "   WHERE     PRT_DataPay.ChkTax = 1 " _
                & TmpNation & "  and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & WhereTax & WhereCompany & Getstr2
            ' Table "P" in Sale is the list of pairs that both passes below iterate, in the order
            ' given by Getstr2.
            Sale_Da.GetDataset(Sale, Str1, "P")

        Else
            ' Person mode builds the same exclusion of persons recorded in PRT_ChkPayment for
            ' month TM and year TY with ChkTax = 1.
            CheckDel = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & Chk_Select & " )   "

            sqlStr = " delete PRT_TmpPayment  where  personid in (select personid from PNT_Person where companyid = " & CompanyID & ")"
            cmdExecute(sqlStr)

            '*** เอาเงินได้ทั้งหมดไปเก็บใน table PRT_TmpPayment ก่อน ***
            If ChkForm = "tax1" Then
                Typepaycheck = " PRT_payment.PayMonth  = '" & TM & "'  and   "
            Else
                Typepaycheck = ""
            End If
            sqlStr = " where   " & Typepaycheck & " PRT_payment.PayYear = '" & TY & "'  and incomeauto ='A0'  and  notawi50 <> 1  and   personid in " _
                & "(select personid from PNT_Person where companyid = " & CompanyID & ")" & CheckDel & Chk_Select
            InsertTmpPayment(sqlStr, Chk_Select)

            ' Same pair query as identity mode, but GetStrTax here returns PersonCode and PersonID
            ' as well as the section.
            Str1 = " SELECT distinct " & GetStrTax & "   FROM         PNT_Person INNER JOIN" _
                & "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN" _
                & "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & Strh & "   WHERE     PRT_DataPay.ChkTax = 1 " _
                & TmpNation & "  and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & WhereTax & WhereCompany & Getstr2
            Sale_Da.GetDataset(Sale, Str1, "P")
        End If

        ' Counters are reset before each loop so the progress percentage starts from zero.
        Count(0) = 0
        Count(1) = 0
        Count(2) = 0

        ' With no pairs, the method ends here: the report table stays emptied, PRT_TmpPayment
        ' stays refilled, and the progress bar is never shown.
        If Sale.Tables("P").Rows.Count <= 0 Then
            Exit Sub
        End If

        ' Example: with 40 pairs, the bar reads Int(10 / 40 * 100) = 25 after the tenth row.
        Count(0) = Sale.Tables("P").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Rec1 = 0
        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            For Each DR In Sale.Tables("P").Rows
                ' DoEvents keeps the form repainting during the long series of queries, but it
                ' also lets other UI events run in the middle of the loop.
                Application.DoEvents()

                Count(1) = Count(1) + 1
                ' The bar is only advanced while it is below BarMax, so the value can never be
                ' pushed past the maximum.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(CDbl(Count(1)) / CDbl(Count(0)) * 100)
                    XtraProgressBar1.TextBegin = DR.Item("IdentityID") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If

                ' Check_D is blank from here on, so the per-row queries add no PRT_ChkPayment
                ' exclusion of their own. That exclusion was applied through CheckDel when
                ' PRT_TmpPayment was filled.
                Check_D = " "
                If ChkCust = "dorvovel" Then

                    ' A DBNull section cannot be assigned to a String and throws. Both that case
                    ' and an empty string fall back to "4010".
                    Try
                        AllwITemp = DR.Item("IDAllwSect")
                    Catch ex As Exception
                        AllwITemp = "4010"
                    End Try
                    If AllwITemp = "" Then AllwITemp = "4010"
                End If
                If ChkCust = "dorvovel" Then
                    ' The section is appended without quotes, so it is compared as a number; the
                    ' identity number is quoted and escaped through SqlText.
                    WhereTax = " And PNT_Person.IdentityID = '" & SqlText(DR.Item("IdentityID")) & "'   And PR_ConfigIncome.IDAllwSect = " & AllwITemp
                Else
                    WhereTax = " And PNT_Person.IdentityID = '" & SqlText(DR.Item("IdentityID")) & "'   And PR_ConfigIncome.IDAllwSect = " & DR.Item("IDAllwSect")
                End If
                ' Type A total for one identity and section over the whole year TY. Rows count
                ' when ChkTax = 1 or when the income code is A18, A19 or A20, provided the amount
                ' is nonzero and NoTawi50 is zero or null. Grouping by identity merges all of that
                ' identity's person records.
                sqlStr = " SELECT " & Getstr & "   FROM    PRT_Payment INNER JOIN    " _
                    & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " _
                    & " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & Strh _
                    & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & Chk_Select & WhereTax & Check_D & WhereCompany & whereDt & Getstr2
                ' Every row of the loop loads into the same table name. The second pass filters
                ' this table by identity and section, so it expects the rows from every iteration
                ' to be present.
                PayData.GetDataset(PayTemp, sqlStr, "PaymentTaxA")

                ' E5 totals per identity and section, read back in the second pass as IncTax for
                ' every section except 4012.
                sqlStr = "SELECT sum(Amount) as IncTax ,IdentityID ,IDAllwSect " _
                    & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                    & " LEFT OUTER JOIN      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" _
                    & " where PR_ConfigIncome.ID_Company = " & CompanyID & "   and PRT_payment.PayYear = '" & TY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & WhereTax & Check_D & Chk_Select & " Group by  PNT_Person.IdentityID , IDAllwSect  order by  PNT_Person.IdentityID  "
                PayDataT1.GetDataset(PayTempT1, sqlStr, "PaymentTaxT1")

                ' E6 totals, read back as IncTax only for section 4012. Unlike the E5 query, this
                ' one has no NoTawi50 condition.
                sqlStr = "SELECT sum(Amount) as IncTax ,IdentityID ,IDAllwSect " _
                    & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                    & " LEFT OUTER JOIN      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" _
                    & " where PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "' and   PRT_Payment.IncomeAuto = 'E6' " & WhereTax & Check_D & Chk_Select & " Group by  PNT_Person.IdentityID , IDAllwSect  order by  PNT_Person.IdentityID  "
                PayDataT2.GetDataset(PayTempT2, sqlStr, "PaymentTaxT2")
            Next
        Else
            ' Person mode: the same three loads as above, keyed by PersonID and labelled with
            ' PersonCode on the progress bar.
            For Each DR In Sale.Tables("P").Rows

                Application.DoEvents()

                Count(1) = Count(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(CDbl(Count(1)) / CDbl(Count(0)) * 100)
                    XtraProgressBar1.TextBegin = DR.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If


                Check_D = " "
                If ChkCust = "dorvovel" Then

                    Try
                        AllwINewTemp = DR.Item("IDAllwSect")
                    Catch ex As Exception
                        AllwINewTemp = "4010"
                    End Try
                    If AllwINewTemp = "" Then AllwINewTemp = "4010"
                End If
                If ChkCust = "dorvovel" Then
                    ' PersonID is appended unquoted, so the comparison is numeric and the value
                    ' needs no SqlText escaping.
                    WhereTax = " And PRT_Payment.PersonID = " & DR.Item("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & AllwINewTemp

                Else
                    WhereTax = " And PRT_Payment.PersonID = " & DR.Item("PersonID") & "   And PR_ConfigIncome.IDAllwSect = " & DR.Item("IDAllwSect")
                End If


                ' Here "tax1a" sums the whole year TY, while other forms also add PayMonth = TM.
                ' The E query in the second pass makes the same choice through IIf, so A and E
                ' totals cover the same span.
                If ChkForm = "tax1a" Then
                    sqlStr = " SELECT " & Getstr & "   FROM    PRT_Payment INNER JOIN    " _
                        & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " _
                        & " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & Strh _
                        & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & Chk_Select & WhereTax & Check_D & WhereCompany & whereDt & Getstr2
                    PayData.GetDataset(PayTemp, sqlStr, "PaymentTaxA")

                    ' The E5 and E6 queries group by PRT_Payment.PersonId, which gives the
                    ' PersonID column that the second pass filters on.
                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                        & " where PR_ConfigIncome.ID_Company = " & CompanyID & "   and PRT_payment.PayYear = '" & TY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & WhereTax & Check_D & Chk_Select & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                    PayDataT1.GetDataset(PayTempT1, sqlStr, "PaymentTaxT1")

                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect " _
                        & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                        & " where PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "' and   PRT_Payment.IncomeAuto = 'E6' " & WhereTax & Check_D & Chk_Select & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                    PayDataT2.GetDataset(PayTempT2, sqlStr, "PaymentTaxT2")
                Else
                    sqlStr = " SELECT " & Getstr & "   FROM    PRT_Payment INNER JOIN    " _
                        & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " _
                        & " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & Strh _
                        & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18'   or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & Chk_Select & WhereTax & Check_D & WhereCompany & whereDt & Getstr2

                    PayData.GetDataset(PayTemp, sqlStr, "PaymentTaxA")

                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect " _
                        & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                        & " where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & WhereTax & Check_D & Chk_Select & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                    PayDataT1.GetDataset(PayTempT1, sqlStr, "PaymentTaxT1")

                    sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect " _
                        & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                        & " where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "' and   PRT_Payment.IncomeAuto = 'E6' " & WhereTax & Check_D & Chk_Select & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                    PayDataT2.GetDataset(PayTempT2, sqlStr, "PaymentTaxT2")
                End If

            Next
        End If


        ' Each view wraps a table filled across all first-pass iterations. Its RowFilter is reset
        ' for every pair in the second pass rather than the table being queried again.
        dview = New DataView(PayTemp.Tables("PaymentTaxA"))
        dview2 = New DataView(PayTempT1.Tables("PaymentTaxT1"))
        dview3 = New DataView(PayTempT2.Tables("PaymentTaxT2"))

        Amount = 0
        Amount3 = 0
        Count(0) = 0
        Count(1) = 0
        Count(2) = 0

        ' Val of the row count plus "" yields 0 rather than an error when the text is empty.
        Count(0) = Val(PayTemp.Tables("PaymentTaxA").Rows.Count & "")

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Rec1 = 0
        ' One insert command is prepared and reused for every kept pair. All inserts run in this
        ' transaction, which is committed once after the loop, so the report rows are added
        ' together.
        cExecuteBUT = New connExecuteBut
        cExecuteBUT.BeginTransaction()
        ' Values are set under the names @p1 to @p7 in the order of the columns. AllwType1A
        ' receives the net amount, AllwType2A to AllwType4A are always 0, and IncTax receives the
        ' E5 or E6 amount.
        cExecuteBUT.sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values( ?,?,?,?,?,?,?)  "
        cExecuteBUT.cmdConnection()
        cExecuteBUT.Transaction()

        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            Try
                ' Rows.Clear throws when the table does not yet exist; the empty Catch makes that
                ' a no-op.
                Check_ID.Tables("Check_IDTmpPayment").Rows.Clear()
            Catch ex As Exception
            End Try
            ' Lists PRT_TmpPayment persons whose PNT_Person row has ChkDeletePerson = 1, together
            ' with their identity numbers. Because the rows are sorted by PersonID descending,
            ' DSearch(0) below is the highest PersonID for an identity.
            sqlStr = "SELECT PRT_TmpPayment.PersonID, PRT_TmpPayment.IdentityID_Check, PNT_Person.IdentityID " _
 + "FROM            PRT_TmpPayment LEFT OUTER JOIN " _
 + "   PNT_Person ON PRT_TmpPayment.PersonID = PNT_Person.PersonID " _
                      + " Where  PNT_Person.ChkDeletePerson = 1  and  CompanyID= " & CompanyID & " Order by PRT_TmpPayment.PersonID Desc"
            Check_IDTmpPayment.GetDataset(Check_ID, sqlStr, "Check_IDTmpPayment")

            ' Second pass in identity mode: one row is written per identity and section pair,
            ' under a PersonID taken from Check_ID.
            For Each dr In Sale.Tables("P").Rows


                Application.DoEvents()


                Count(1) = Count(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    If Count(0) > 0 Then
                        XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    End If
                    XtraProgressBar1.TextBegin = dr.Item("IdentityID") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If

                Amount = 0

                ' The first pass grouped by identity and section, so at most one row matches. No
                ' match leaves Amount at 0.
                dview.RowFilter = "IDAllwSect = '" & SqlText(dr.Item("IDAllwSect")) & "' and IdentityID = '" & SqlText(dr.Item("IdentityID")) & "'  "

                If dview.Count <> 0 Then
                    Amount = Val(dview.Item(0).Row("AmountA") & "")
                Else
                    Amount = 0
                End If

                ' Type E amounts for the same section are subtracted from the type A total. This
                ' query covers the whole year TY. Example: an A total of 30,000 and an E
                ' total of 1,500 give Amount 28,500.
                sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, IdentityID " _
                    & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                    & " LEFT OUTER JOIN      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " _
                    & " where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & SqlText(dr.Item("IDAllwSect")) & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & "      and PRT_payment.PayYear = '" & TY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PNT_Person.IdentityID = '" & SqlText(dr.Item("IdentityID")) & "'" & Chk_Select & " Group by IDAllwSect   ,PNT_Person.IdentityID  order by PNT_Person.IdentityID "
                ' Clearing PaymentTaxE first means the view below sees only this pair's E total
                ' and not totals left over from earlier pairs.
                Try
                    PayTempE.Tables("PaymentTaxE").Clear()
                Catch ex As Exception
                End Try
                PayDataE.GetDataset(PayTempE, sqlStr, "PaymentTaxE")
                dview1 = New DataView(PayTempE.Tables("PaymentTaxE"))
                dview1.RowFilter = "IDAllwSect = '" & dr.Item("IDAllwSect") & "' "
                If dview1.Count <> 0 Then
                    Amount = Amount - Val(dview1.Item(0).Row("AmountE") & "")
                End If

                Amount3 = 0
                ' Section "4012" takes its tax amount from the E6 totals; every other section
                ' takes it from the E5 totals. With no match, Amount3 stays 0.
                If dr.Item("IDAllwSect") & "" = "4012" Then
                    dview3.RowFilter = "IdentityID= '" & SqlText(dr.Item("IdentityID")) & "' and   IDAllwSect = '" & SqlText(dr.Item("IDAllwSect")) & "'   "
                    If dview3.Count <> 0 Then
                        Amount3 = Val(dview3.Item(0).Row("IncTax") & "")
                    End If
                Else
                    dview2.RowFilter = "IdentityID = '" & SqlText(dr.Item("IdentityID")) & "' and   IDAllwSect = '" & SqlText(dr.Item("IDAllwSect")) & "'   "
                    If dview2.Count <> 0 Then
                        Amount3 = Val(dview2.Item(0).Row("IncTax") & "")
                    End If
                End If

                ' A 4012 pair with a zero net amount writes nothing. Otherwise, any section other
                ' than 4010 needs a nonzero Amount, and the two check boxes can also drop zero
                ' amounts or zero tax. Example: section 4010 with Amount 0, Amount3 500 and both
                ' boxes unchecked is inserted with 0 and 500.
                If dr.Item("IDAllwSect") = "4012" And Amount = 0 Then
                Else
                    Taxpayer = True
                    If dr.Item("IDAllwSect") & "" <> "4010" Then
                        If Amount = 0 Then Taxpayer = False
                    End If
                    If (chkNoZero.Checked = True And Amount = 0) Then Taxpayer = False
                    If (chkNoZeroTax.Checked = True And Amount3 = 0) Then Taxpayer = False
                    If Taxpayer = False Then
                    Else
                        'Get Temp Tax
                        DSearch = Check_ID.Tables("Check_IDTmpPayment").Select(" IdentityID = '" & SqlText(dr.Item("IdentityID")) & "' ") 'หา personid เดิม
                        ' Both branches write the same values using DSearch(0). A row is therefore
                        ' inserted whenever at least one matching person exists, and an identity
                        ' with no ChkDeletePerson = 1 match in Check_ID gets no row even when it
                        ' passes the amount tests.
                        If DSearch.Length > 1 Then
                            cExecuteBUT.sqlParameter_Value("@p1", "DO", Amount)
                            cExecuteBUT.sqlParameter_Value("@p2", "DO", 0)
                            cExecuteBUT.sqlParameter_Value("@p3", "DO", 0)
                            cExecuteBUT.sqlParameter_Value("@p4", "DO", 0)

                            cExecuteBUT.sqlParameter_Value("@p5", "NM", DSearch(0).Item("PersonID"))
                            cExecuteBUT.sqlParameter_Value("@p6", "C", dr.Item("IDAllwSect"))
                            cExecuteBUT.sqlParameter_Value("@p7", "DO", Amount3)

                            cExecuteBUT.ExecuteNonQuery()

                        ElseIf DSearch.Length <> 0 Then
                            cExecuteBUT.sqlParameter_Value("@p1", "DO", Amount)
                            cExecuteBUT.sqlParameter_Value("@p2", "DO", 0)
                            cExecuteBUT.sqlParameter_Value("@p3", "DO", 0)
                            cExecuteBUT.sqlParameter_Value("@p4", "DO", 0)

                            cExecuteBUT.sqlParameter_Value("@p5", "NM", DSearch(0).Item("PersonID"))
                            cExecuteBUT.sqlParameter_Value("@p6", "C", dr.Item("IDAllwSect"))
                            cExecuteBUT.sqlParameter_Value("@p7", "DO", Amount3)

                            cExecuteBUT.ExecuteNonQuery()
                        End If

                    End If

                End If

                ' The counter and the bar are advanced a second time after the insert step for the
                ' same row.
                Amount = 0

                Application.DoEvents()
                Count(1) = Count(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    If Count(0) > 0 Then
                        XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    End If
                    XtraProgressBar1.TextBegin = "Insert To Report.....  " & dr.Item("IdentityID") & "  " & Rec1 & "/" & Count(0)
                    XtraProgressBar1.BarPerformStep()
                End If

            Next

        Else

            For Each dr In Sale.Tables("P").Rows


                Application.DoEvents()


                Count(1) = Count(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    If Count(0) > 0 Then
                        XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    End If
                    XtraProgressBar1.TextBegin = dr.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If


                Amount = 0

                ' Person mode matches on section and PersonID. PersonID is numeric and unquoted,
                ' and at most one row matches because of the first-pass grouping.
                dview.RowFilter = "IDAllwSect = '" & dr.Item("IDAllwSect") & "' and Personid = " & dr.Item("PersonID") & "  "

                If dview.Count <> 0 Then
                    Amount = Val(dview.Item(0).Row("AmountA") & "")
                Else
                    Amount = 0
                End If

                ' The net amount is the A total minus the E total for the same person and section.
                ' The month condition is added only when ChkForm is not "tax1a", which matches the
                ' span of the A query.
                sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID " _
                    & " FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                    & " where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & SqlText(dr.Item("IDAllwSect")) & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & IIf(ChkForm = "tax1a", "", " and  PRT_payment.PayMonth  = '" & TM & "'") & "      and PRT_payment.PayYear = '" & TY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & dr.Item("PersonID") & Chk_Select & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "
                Try
                    PayTempE.Tables("PaymentTaxE").Clear()
                Catch ex As Exception
                End Try
                PayDataE.GetDataset(PayTempE, sqlStr, "PaymentTaxE")
                dview1 = New DataView(PayTempE.Tables("PaymentTaxE"))
                dview1.RowFilter = "IDAllwSect = '" & dr.Item("IDAllwSect") & "' "
                If dview1.Count <> 0 Then
                    Amount = Amount - Val(dview1.Item(0).Row("AmountE") & "")
                End If


                Amount3 = 0
                ' PersonID is quoted in these filters while the AmountA filter above leaves it
                ' bare; the DataView expression compares the text against the PersonID column.
                If dr.Item("IDAllwSect") & "" = "4012" Then
                    dview3.RowFilter = "PersonID= '" & dr.Item("PersonID") & "' and   IDAllwSect = '" & dr.Item("IDAllwSect") & "'   "
                    If dview3.Count <> 0 Then
                        Amount3 = Val(dview3.Item(0).Row("IncTax") & "")
                    End If
                Else
                    dview2.RowFilter = "PersonID = '" & dr.Item("PersonID") & "' and   IDAllwSect = '" & dr.Item("IDAllwSect") & "'   "
                    If dview2.Count <> 0 Then
                        Amount3 = Val(dview2.Item(0).Row("IncTax") & "")
                    End If
                End If

                ' Same keep and drop rules as identity mode, but the row's own PersonID is written
                ' directly, without any lookup in Check_ID.
                If dr.Item("IDAllwSect") = "4012" And Amount = 0 Then
                Else
                    Taxpayer = True
                    If dr.Item("IDAllwSect") & "" <> "4010" Then
                        If Amount = 0 Then Taxpayer = False
                    End If
                    If (chkNoZero.Checked = True And Amount = 0) Then Taxpayer = False
                    If (chkNoZeroTax.Checked = True And Amount3 = 0) Then Taxpayer = False
                    If Taxpayer = False Then
                    Else
                        cExecuteBUT.sqlParameter_Value("@p1", "DO", Amount)
                        cExecuteBUT.sqlParameter_Value("@p2", "DO", 0)
                        cExecuteBUT.sqlParameter_Value("@p3", "DO", 0)
                        cExecuteBUT.sqlParameter_Value("@p4", "DO", 0)
                        cExecuteBUT.sqlParameter_Value("@p5", "NM", dr.Item("PersonID"))
                        cExecuteBUT.sqlParameter_Value("@p6", "C", dr.Item("IDAllwSect"))
                        cExecuteBUT.sqlParameter_Value("@p7", "DO", Amount3)
                        cExecuteBUT.ExecuteNonQuery()

                    End If

                End If

                Amount = 0

                Application.DoEvents()
                Count(1) = Count(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    If Count(0) > 0 Then
                        XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    End If
                    XtraProgressBar1.TextBegin = "Insert To Report.....  " & dr.Item("PersonCode") & "  " & Rec1 & "/" & Count(0)
                    XtraProgressBar1.BarPerformStep()
                End If

            Next
        End If
        '**Commit
        cExecuteBUT.Commit()

        ' The bar is hidden once all inserts are committed. On the early exit above it is never
        ' shown.
        XtraProgressBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string and doubles each single quote,
    ''' so O'Neil becomes O''Neil. The result can then sit inside '...' in both SQL text and
    ''' DataView row filters.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax91.
    Private Wh As String
End Class
