' Builds the SQL that collects person payment rows and per-person pay totals for one pay period,
' then loads both result sets into datasets. Each query is chosen from the name radio buttons,
' CheckBox2, the ChkCust value and the bank format picked in mccBankName. GetRecordBank first
' builds a name projection. It then walks long ElseIf chains where the first matching test fixes
' the row query and then the SUM query, and it ends by pointing dvRecordBankAmt at the totals.
' Period and filter values (TP, TM, TY, TP2, TM2, TY2, PeriodStr, WhGroup) are read from form
' state and must be set first. Option Compare Text makes every string equality test
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX
Imports Newtonsoft.Json
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

#Region "Record1"

    ''' <summary>
    ''' Loads TRecordBank with payment rows and TRecordBankAmt with SUM totals, then sets
    ''' dvRecordBankAmt. Every row query shares one core: PRT_Payment rows with IncomeAuto 'A0' in
    ''' the chosen period and PRT_DataPay.PayTypeID 'B', joined to person, company, bank and initial
    ''' tables. The queries differ in extra columns, in how many periods they read, and in whether
    ''' amounts come from the row or only from the later SUM. WhGroup is always the last filter
    ''' before ORDER BY or GROUP BY, so it must be empty or begin with a connector such as ' and'.
    ''' </summary>
    Private Sub GetRecordBank()
        ' Spliced between a trailing comma and ' ,Com_Company...' in every row query, so it must
        ' supply exactly the two aliases NameEmp and NameEmpE. The rbA and rbS choices keep the
        ' same two aliases, so the result shape stays the same whichever button is set.
        Dim SelectNS As String = ""
        Dim SelectNS2 As String

        ' Name columns are built from person name fields. chkNT only decides whether the first
        ' column gets the PNM_Initial.InitialT prefix. NameEmpE never carries an initial in either
        ' form.
        If rbN.Checked Then
            If chkNT.Checked Then
                ' Parts are joined with SQL '+'. Under SQL Server's default null handling, a NULL
                ' initial or name part makes the whole NameEmp value NULL rather than a partial
                ' name.
                SelectNS = " PNM_Initial.InitialT + ' ' + Pnt_Person.FNameT + '  ' +  Pnt_Person.LNameT as NameEmp " & _
                   ", Pnt_Person.FNameE + '  ' +  Pnt_Person.LNameE as NameEmpE "
            Else
                ' First and last names are separated by two spaces here and in every other name
                ' expression below. For example, first 'A' and last 'B' give 'A  B'.
                SelectNS = " Pnt_Person.FNameT + '  ' +  Pnt_Person.LNameT as NameEmp " & _
                ", Pnt_Person.FNameE + '  ' +  Pnt_Person.LNameE as NameEmpE  "
            End If
        End If

        ' These tests run after the rbN block, so if more than one of the three were checked, the
        ' later assignment would overwrite SelectNS. Here the same AccountNo value fills both name
        ' columns.
        If rbA.Checked = True Then
            SelectNS = " AccountNo as NameEmp , AccountNo as NameEmpE "
        End If

        ' A one-space literal keeps both aliases present with blank content, so the result set has
        ' the same column names as with the other choices.
        If rbS.Checked = True Then
            SelectNS = " ' ' as NameEmp , ' ' as NameEmpE "
        End If

        ' Default income filter for the IN ( ... ) subqueries and SUM queries. It is already a
        ' quoted SQL literal, so the text reads IN ( 'A0' ). It is replaced only when
        ' mccConfigReport has text, so without a report configuration every total covers
        ' IncomeAuto 'A0' alone.
        Dim IncomeAutoStr As String = "'A0'"
        Dim ChkNameSelect As String

        ' Only for the ChkCust value tested here, rows whose PRT_DataPay.chkdupacc equals 1 are
        ' filtered out. The text begins with ' and ' so it can sit between the period filter and
        ' WhGroup. Branches that do not append ChkNameSelect are unaffected by it.
        If ChkCust = "zaltanix" Then
            ChkNameSelect = " and PRT_DataPay.chkdupacc <> 1 "
        Else
            ChkNameSelect = " "
        End If

        ' With a report configuration, queries use GetCol's income list in their subqueries and
        ' totals. With it blank, the Else half below filters on IncomeAuto 'A0' directly. Trim
        ' makes an entry of only spaces count as blank.
        If Trim(mccConfigReport.Text) <> "" Then
            ' The returned text is inserted verbatim inside IN ( ... ) in the subqueries and the
            ' SUM query. It therefore has to be a comma-separated list of SQL literals, in the
            ' same form as the 'A0' default.
            IncomeAutoStr = GetCol()
            ' Eleven ChkCust values use the multi-period form: PayPeriod is tested with IN (
            ' PeriodStr ) instead of against TP, so PeriodStr must already be a valid IN list. No
            ' Amount column is selected. DISTINCT then sees identical rows for one person's A0
            ' payments across those periods and folds them into one row; the amounts come from the
            ' grouped SUM query further down.
            If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" _
            Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
                ' For these four Column4 values the query also returns PNt_PersonDetail.Tel and
                ' Email. Any other format for these ChkCust values takes the Else query without
                ' the detail table.
                If mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" _
                    Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                    ' The comma-style join with WHERE equalities acts as inner joins, so a person
                    ' without a PNT_PersonDetail row is dropped. The outer filter needs an 'A0'
                    ' payment in the periods. The IN subquery needs at least one payment with an
                    ' IncomeAuto in IncomeAutoStr and amount > 0 in those same periods. A person
                    ' whose A0 row is 0 but who has a positive row for another listed code is
                    ' still included.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Company_Code, " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial , PNT_PersonDetail " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and PNT_Person.InitialID = PNM_Initial.InitialID and " & _
                                "  PNT_Person.PersonID = PNT_PersonDetail.PersonID     and PRT_Payment.IncomeAuto = 'A0' and PayPeriod in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod   in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
                Else
                    ' Same selection as the previous query without Tel, Email and the
                    ' PNT_PersonDetail table, so persons who lack a detail row are kept.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Company_Code, " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod   in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
                End If
            ElseIf ChkCust = "elnevio" Or ChkCust = "telleFen" Then
                ' Single-period form (TP, TM, TY) for two ChkCust values. Unlike the multi-period
                ' group it selects the A0 row's PRt_Payment.Amount, so DISTINCT keeps one row per
                ' differing A0 amount. It also adds AccountNO2 and PrepaidNo. The A0 row itself
                ' may be zero, as long as the subquery finds a positive listed income.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO ,PRT_DataPay.AccountNO2 , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and  " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and  " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & WhGroup & " Order by PersonCode "
            ElseIf ChkCust = "quaranex" Or ChkCust = "torvevio" Then
                ' Reads two periods at once: a payment counts if it matches (TP, TM, TY) or (TP2,
                ' TM2, TY2), in both the outer filter and the subquery. Each tuple is compared as
                ' a whole triple, so TP from the first tuple combined with TM2 from the second
                ' does not match. It also selects the two extra company account columns that only
                ' this pair of ChkCust values uses.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , IncomeAuto,Pr_ConfigCompany.AccountCom ,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , Company_Code, " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Com_Company.Company_NameE ,Pr_ConfigCompany.EntityID " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) )  " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then '22/12/2020
                ' From here on the chain tests the bank in mccBankName, and these forms are
                ' reached only when none of the ChkCust tests above matched. Concatenating
                ' GetValue with an empty string makes a missing cell compare as empty text. This
                ' form drops DISTINCT and the subquery, so each A0 payment with Amount > 0 is its
                ' own row; IncomeAutoStr is not used, and ChkNameSelect applies.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                ' Same query as the previous branch plus a bank-code exclusion. The code tested is
                ' PRM_BankName.BankNameCode reached through PRT_DataPay.BanknameID, which is the
                ' person's own account bank, not the Column1 of the chosen format. Rows whose own
                ' code is '014' or '000' are therefore left out.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Then '22/12/2020
                ' Builds the same SQL text as the first Column1 '014' branch above; only the
                ' Column4 value that leads here differs, so both return the same rows.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then '22/12/2020
                ' Pairs with the previous branch the way the exclusion branch pairs with the first
                ' '014' branch: the same query plus removal of rows whose own bank code is '014'
                ' or '000'.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                    SelectNS & _
                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                    " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                    " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                    "  " & _
                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                    " and PRT_DataPay.PayTypeID = 'B' " & _
                    "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf CheckBox2.Checked Then
                ' Reached only when CheckBox2 is ticked and no earlier ChkCust or '014' test
                ' matched, so it takes precedence over every bank-specific form below it,
                ' including Column1 '004', '017' and '032'. Its SQL matches the final Else form,
                ' so ticking CheckBox2 here suppresses those formats' extra columns.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                 "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                 " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  " & _
                                 " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " & _
                                 " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                 " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                 " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                 " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                 " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                 " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                 " and PRT_DataPay.PayTypeID = 'B' " & _
                                 "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                 " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                                 " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") & "" = "Promptpay" Then
                ' Uses explicit INNER JOINs and also repeats the same join conditions in WHERE,
                ' which does not change the result. It adds initial-prefixed full names in both
                ' name sets (NameEmpEI and NameEmpTI), plus Tel, Email and IdentityID. A person
                ' without a PNT_PersonDetail row is left out.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI," & _
                                " PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo  ," & _
                                " PNt_PersonDetail.Tel , PNt_PersonDetail.Email, Pnt_Person.IdentityID  " & _
                                " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                                " Order by PersonCode "
            ElseIf ChkCust = "cyrirel" And mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                ' Needs all three conditions: this ChkCust value, Column1 '017' and this Column4
                ' value. With any other ChkCust value, a '017' bank in this half falls through to
                ' the final Else query. The query adds PromppayTel and has no DISTINCT or
                ' subquery, keeping each A0 row with Amount > 0. ChkNameSelect is not appended.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email , PRT_DataPay.PromppayTel  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                "  " & _
                                "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PayTypeID = 'B' " & _
                                "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "032" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER" Then
                ' Keeps only persons whose PNt_Person.ChkNation is 'True' and adds BankSWIFTCode
                ' and ChkNation to the selection. Otherwise it follows the single-period DISTINCT
                ' plus subquery pattern.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,BankSWIFTCode  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID ,PNt_Person.ChkNation  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                " and ChkNation = 'True' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup & " Order by PersonCode "
            Else
                ' Fallback for any bank format not matched above. It is single-period, uses
                ' DISTINCT plus the IncomeAutoStr subquery, and returns IdentityID and PrepaidNo;
                ' ChkNameSelect and WhGroup are appended.
                sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT  ,  PRt_Payment.Amount ,  " & SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code   ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  " & _
                            " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                            " where PRT_Payment.IncomeAuto  in  ( " & IncomeAutoStr & " )  and amount > 0 and  PayPeriod  = '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & ChkNameSelect & WhGroup &
                            " Order by PersonCode "
            End If
        Else
            ' Without a report configuration, these subqueries test IncomeAuto = 'A0' directly, so
            ' a person qualifies only through a positive A0 payment. The eleven multi-period
            ' ChkCust values select a constant 0 as Amount. That keeps an Amount column in the
            ' result, while DISTINCT still folds the periods into one row per person.
            If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" _
            Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
                ' Tested before the general four-format branch below, so the two Column1 '014'
                ' cases for this ChkCust value are caught here. The first of them builds the same
                ' SQL text as that general branch.
                If ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then
                    ' The INNER JOIN to PNT_PersonDetail (for Tel and Email) drops persons without
                    ' a detail row; the WHERE repeats the join conditions. Both the outer filter
                    ' and the A0 subquery span every period listed in PeriodStr.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                                " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                ElseIf ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                    ' Same as the previous query plus removal of persons whose own bank code is
                    ' '014' or '000'. Within the multi-period group this is the only row query
                    ' with that exclusion, and the matching SUM query at the end applies the same
                    ' filter for this combination.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                               "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                               " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                               PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B'  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                               " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                               PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                               WhGroup & " Order by PersonCode "
                ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" _
                         Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                    ' Used for any of the eleven ChkCust values with one of these four Column4
                    ' values when the two specific tests above did not match. For example, Column1
                    ' '014' with the exclusion format for a different ChkCust in the group lands
                    ' here without the '014'/'000' filter. Adds PrepaidNo, NameEmpEI, IdentityID,
                    ' Tel and Email.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   " & _
                                " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                Else
                    ' Plain comma-join form for the rest of the group. There is no detail table,
                    ' so persons without one stay, and Amount is the constant 0.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " & _
                                "   0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and PayPeriod  in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                " and PRT_DataPay.PayTypeID = 'B' " & _
                                "    and Prt_Payment.Personid in (SElect Personid from prt_Payment " & _
                                " where PRT_Payment.IncomeAuto = 'A0'  and amount > 0 and  PayPeriod   in  ( " & _
                                PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  )  " & _
                                WhGroup & " Order by PersonCode "
                End If

            ElseIf ChkCust = "elnevio" Or ChkCust = "telleFen" Then
                ' Single period with one row per positive A0 payment; there is no DISTINCT and no
                ' subquery. It includes AccountNO2, PrepaidNo and IdentityID, and WhGroup follows
                ' directly, with no ChkNameSelect.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO ,PRT_DataPay.AccountNO2 , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                             "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                             "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf ChkCust = "quaranex" Or ChkCust = "torvevio" Then
                ' TY2 decides between the two forms: any non-empty TY2 selects the query that
                ' reads both (TP, TM, TY) and (TP2, TM2, TY2).
                If Not TY2 = "" Then
                    ' Uses DISTINCT with a constant 0 Amount and has neither an Amount > 0
                    ' condition nor a subquery. So every person with an A0 payment in either
                    ' period appears, even if that payment is 0. The two-period SUM query supplies
                    ' the totals.
                    sqlRecord = " select distinct Pnt_Person.PersonID  , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " & _
                                SelectNS & _
                                "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,    0 as Amount , IncomeAuto,Pr_ConfigCompany.AccountCom,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , " & _
                                " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID  ,Com_Company.Company_NameE , Company_Code ,BankNameE " & _
                                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                                " where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID    and PRT_Payment.IncomeAuto = 'A0' and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "'))  and PRT_DataPay.PayTypeID = 'B' " & _
                                "  " & WhGroup & " Order by PersonCode "
                Else
                    ' Single-period form used when TY2 is empty: one row per positive A0 payment
                    ' with its real Amount. It adds the two extra company account columns,
                    ' NameEmpEI and IdentityID.
                    sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Pr_ConfigCompany.AccountCom2quaranex ,Pr_ConfigCompany.AccountCom3quaranex ,Com_Company.Company_NameT , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType ,Pr_ConfigCompany.EntityID ,  PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                             " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                             " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                             "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                             " and PRT_DataPay.PayTypeID = 'B' " & _
                             "   and Amount > 0 " & WhGroup & " Order by PersonCode "
                End If
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
                ' Tested before the broader Column4 branch below, which also lists this Column4
                ' value, so only Column1 '031' gets this variant. It adds Tel, ChkNation and the
                ' company address columns. PRM_BranchBank is an INNER JOIN, so a PRT_DataPay row
                ' with no matching BranchBankID is dropped. PNT_PersonDetail is a LEFT OUTER JOIN,
                ' so missing details only yield null Email and Tel.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNT_PersonDetail.Email , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE ,PRM_BranchBank.BranchBankCode , " & _
                               " Pnt_Person.IdentityID, PNt_PersonDetail.Tel , PNt_PersonDetail.Email,Pnt_Person.ChkNation,Company_Add,Company_Soi,Company_Stree" & _
                               " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                               " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                               " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                               " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                               " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                               "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                               " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                               " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                               "  " & _
                               "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B' " & _
                               "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Or mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
                ' Matches these three Column4 values for any bank code that the previous branch
                ' did not take. The LEFT OUTER JOIN keeps persons with no detail row, whose Email
                ' then comes back null. BranchBankCode comes from the inner-joined branch table,
                ' so rows without a branch match are dropped.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                               SelectNS & _
                               "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                               " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                               " PNT_PersonDetail.Email , " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE ,PRM_BranchBank.BranchBankCode , " & _
                               " Pnt_Person.IdentityID " & _
                               " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                               " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                               " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                               " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                               " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                               "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                               " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                               " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                               " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                               " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                               " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                               " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                               "  " & _
                               "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                               " and PRT_DataPay.PayTypeID = 'B' " & _
                               "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column4") & "" = "SMAR&TS" Then
                ' Adds BranchBankNameT and the branch code, selected twice, through the inner
                ' branch join; Email comes from a LEFT OUTER JOIN. Unlike its neighbouring forms,
                ' it does not append ChkNameSelect.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT " & _
                            " ,Pr_ConfigCompany.EntityID " & _
                            ",  PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            "PNT_PersonDetail.Email , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI,PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE" & _
                            " , PRM_BranchBank.BranchBankCode , PRM_BranchBank.BranchBankCode, PRM_BranchBank.BranchBankNameT , Pnt_Person.IdentityID " & _
                            " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "      PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN  " & _
                            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                            " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  " & _
                            " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN   " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                            " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                            "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Then
                ' The INNER JOINs already link every table, so WHERE holds only the period, pay
                ' type and amount filters. Because PNT_PersonDetail is inner-joined, a person
                ' without a detail row is left out. Unlike the same Column1/Column4 pair in the
                ' report-configuration half, this form returns Tel and Email.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                ' Adds the '014'/'000' exclusion on the person's own bank code to the previous
                ' query; nothing else changes.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Then
                ' Builds the same SQL text as the first '014' form in this half; only the Column4
                ' value that leads here differs.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
                ' The exclusion counterpart of the previous branch, matching the way the second
                ' '014' branch relates to the first.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where " & _
                            "  IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf CheckBox2.Checked Then
                ' Sits ahead of all later bank tests, so a ticked CheckBox2 overrides them.
                ' Instead of Pr_ConfigCompany.AccountCom it returns PRT_DataPay.AccountNOSouce
                ' under the alias AccountCom. Any reader of the AccountCom column therefore gets a
                ' per-person value rather than the company's.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,PRT_DataPay.AccountNOSouce as AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "004" And mccBankName.DropDownList.GetValue("Column4") & "" = "Promptpay" Then
                ' Adds initial-prefixed names in both name sets plus Tel and Email. The inner join
                ' to PNT_PersonDetail leaves out persons who have no detail row.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "

            ElseIf mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                ' In this half any ChkCust value reaches the '017' cheque form, whereas with a
                ' report configuration only one ChkCust value did. It adds PromppayTel and, unlike
                ' that other form, appends ChkNameSelect.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameEmpTI , Pnt_Person.IdentityID ,  PNt_PersonDetail.Tel , PNt_PersonDetail.Email " & _
                                    ",PRT_DataPay.PromppayTel" & _
                                    " from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") = "011" And (mccBankName.DropDownList.GetValue("Column4") & "" = "Media Clearing" Or mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H") Then
                ' Either Column4 value under Column1 '011' gives this query. It adds the branch
                ' code and returns PNT_Person.CurrentAddress under the alias Addr_. The branch
                ' table is inner-joined, so rows without a branch match are dropped.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PRM_BranchBank.Branchbankcode , PNT_Person.CurrentAddress as Addr_  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID   where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf (mccBankName.DropDownList.GetValue("Column1") = "020" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media") Or (mccBankName.DropDownList.GetValue("Column1") = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit") Then
                ' Two separate Column1/Column4 pairs share this query, and the parentheses keep
                ' each Column1 test tied to its own Column4 value. It adds the branch code through
                ' an INNER JOIN.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                    SelectNS & _
                                    "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                                    " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                                    " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID , PRM_BranchBank.BranchBankcode  from  PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                    "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID   where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                    " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                    " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                    " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                    " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                    "  " & _
                                    "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                    " and PRT_DataPay.PayTypeID = 'B' " & _
                                    "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "069" And mccBankName.DropDownList.GetValue("Column4") & "" = "KK Biz" Then
                ' Adds Email, NameEmpEI, an English full-name column and the branch code.
                ' PNT_PersonDetail is a LEFT OUTER JOIN, so persons without details stay and have
                ' a null Email.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                                            SelectNS & _
                                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , Pr_ConfigCompany.EntityID , " & _
                                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo , PNT_PersonDetail.Email , PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI, PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpE , PRM_BranchBank.BranchBankCode  from  " & _
                                            " PNT_Person INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                                            "    PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                                            "     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID  where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                            " " & _
                                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                            " and PRT_DataPay.PayTypeID = 'B' " & _
                                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "032" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER" Then
                ' Keeps only persons whose ChkNation is 'True' and adds BankSWIFTCode and
                ' ChkNation. It returns one row per positive A0 payment, with no DISTINCT or
                ' subquery.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType,BankSWIFTCode  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID ,PNt_Person.ChkNation  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 and ChkNation = 'True' " & ChkNameSelect & WhGroup & " Order by PersonCode "
            Else
                ' Fallback for every other bank format: one row per positive A0 payment in the
                ' single period, with ChkNameSelect and WhGroup applied.
                sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT ,    PRt_Payment.Amount ," & _
                            SelectNS & _
                            "  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE ,  IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT ,Pr_ConfigCompany.EntityID , " & _
                            " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE , PRT_DataPay.PrepaidNo  , " & _
                            " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI , Pnt_Person.IdentityID  from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial  " & _
                            " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                            " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                            " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                            " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                            " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                            " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                            "  " & _
                            "   IncomeAuto = 'A0'  and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                            " and PRT_DataPay.PayTypeID = 'B' " & _
                            "   and Amount > 0 " & ChkNameSelect & WhGroup & " Order by PersonCode "
            End If
        End If

        ' DataSet.Tables returns Nothing for a name it does not hold, so on the first call Clear
        ' throws and the empty Catch absorbs it. On later calls the previous rows are removed
        ' before the reload. Each table reset below follows the same pattern.
        Try
            dsRecordBank.Tables("TRecordBank").Clear()
        Catch ex As Exception

        End Try
        ' Gives GetDataset the dataset, the row query just chosen and the table name TRecordBank.
        ' sqlRecord is reused for the totals query below, so after the method it holds the SUM
        ' text, unless the early exit is taken.
        daRecordBank.GetDataset(dsRecordBank, sqlRecord, "TRecordBank")

        ' For these three ChkCust values the same row query is also passed to daRBank for dsRBank,
        ' table TRTmpRecodBank. The database is queried a second time rather than copying
        ' TRecordBank.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            Try
                dsRBank.Tables("TRTmpRecodBank").Clear()
            Catch ex As Exception

            End Try
            daRBank.GetDataset(dsRBank, sqlRecord, "TRTmpRecodBank")
        End If

        ' For this ChkCust value with Column1 '002' and this Column4 value, chkAudit runs after
        ' the rows are loaded. Its chkStringfuji result decides whether the totals are built at
        ' all.
        If ChkCust = "dorvovel" And (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
            chkAudit()
            ' Unless chkStringfuji equals this literal, the method returns here. TRecordBankAmt is
            ' then not reloaded, dvRecordBankAmt keeps whatever view a previous call left, and
            ' sqlRecord still holds the row query.
            If chkStringfuji <> "เลขที่บัญชีไม่ตรงกัน" Then
                Exit Sub
            End If
        End If

        ' Totals are SUM(Amount × IncomeTypeNum) per PersonCode over payments whose IncomeAuto is
        ' in IncomeAutoStr. PR_ConfigIncome is joined on both IncomeAuto and company, so each
        ' company's own value applies, and payments without a match drop out. For example, 20000 ×
        ' 1 plus 1500 × -1 gives SumInc 18500. The branch choice mirrors the row queries' period
        ' handling.
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" _
          Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            ' Among the eleven ChkCust values, only this combination with Column1 '014' excludes
            ' own bank codes '014' and '000'. This matches its row query, so the totals cover the
            ' same persons.
            If ChkCust = "elvivik" And mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
                sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                      "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                      " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                      "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                         " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                         " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                         " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                         " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                         " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                         " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                         " PRT_Payment.IncomeAuto  in  ( " & _
                         IncomeAutoStr & " ) and PayPeriod  in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                         " and PRT_DataPay.PayTypeID = 'B' " & _
                                          " and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000'  " & _
                         "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            Else
                ' Totals for the rest of the multi-period group cover every period in PeriodStr
                ' and apply no bank-code exclusion.
                sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                  "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                       "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                       " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                       "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                       "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                       " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                       "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                          " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                          " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                          " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                          " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                          " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                          " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                          " PRT_Payment.IncomeAuto  in  ( " & _
                          IncomeAutoStr & " ) and PayPeriod  in  ( " & PeriodStr & " ) and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                          " and PRT_DataPay.PayTypeID = 'B' " & _
                          "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            End If
        ElseIf ChkCust = "quaranex" Or ChkCust = "torvevio" Then
            ' Totals for the two-period pair cover both (TP, TM, TY) and (TP2, TM2, TY2). This
            ' query is used whether TY2 was set or not.
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                      "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                      " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                      "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                         " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                         " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                         " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                         " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                         " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                         " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                         " PRT_Payment.IncomeAuto  in  ( " & _
                         IncomeAutoStr & " ) and ((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "'  and PayYear = '" & TY & "') or (PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "'  and PayYear = '" & TY2 & "')) " & _
                         " and PRT_DataPay.PayTypeID = 'B' " & _
                         "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere" Then
            ' These Column4 tests run only after the ChkCust groups, so a group member never
            ' reaches them. For Column1 '014' with this format, totals drop persons whose own bank
            ' code is '014' or '000', the same filter its row query used.
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                              "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                             " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                                   "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                                   " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                   "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                                   "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                   " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                                   "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                      " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                      " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                      " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                      " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                      " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                      " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                      " PRT_Payment.IncomeAuto  in  ( " & _
                                      IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                      " and PRT_DataPay.PayTypeID = 'B' " & _
                                      "   and Amount > 0  and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Then
            ' Same exclusion as the previous totals branch, for the other '014' format whose row
            ' query excludes own bank codes '014' and '000'.
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                           "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                          " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                                " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                                "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                                "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                   " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                   " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                   " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                   " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                   " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                   " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                   " PRT_Payment.IncomeAuto  in  ( " & _
                                   IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                   " and PRT_DataPay.PayTypeID = 'B' " & _
                                   "   and Amount > 0 and PRM_BankName.BankNameCode <> '014' and PRM_BankName.BankNameCode <> '000' " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        Else
            ' Single-period totals for every remaining case, including the '014' formats that have
            ' no exclusion.
            sqlRecord = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
                          "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                         " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                               " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                               "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                               "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                               " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                               "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                                  " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                                  " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                                  " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                                  " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                                  " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                                  " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                                  " PRT_Payment.IncomeAuto  in  ( " & _
                                  IncomeAutoStr & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                                  " and PRT_DataPay.PayTypeID = 'B' " & _
                                  "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
        End If

        Try
            dsRecordBankAmt.Tables("TRecordBankAmt").Clear()
        Catch ex As Exception

        End Try
        ' Totals are loaded into TRecordBankAmt. When the adjustment below is off, dvRecordBankAmt
        ' views this table directly.
        daRecordBankAmt.GetDataset(dsRecordBankAmt, sqlRecord, "TRecordBankAmt")
        ' The same three ChkCust values that received a second row load also get the totals query
        ' passed to daRAmt for dsRAmt, table TRTmpBankAmt.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            Try
                dsRAmt.Tables("TRTmpBankAmt").Clear()
            Catch ex As Exception

            End Try
            daRAmt.GetDataset(dsRAmt, sqlRecord, "TRTmpBankAmt")
        End If


        ' And binds tighter than Or in VB, so this reads (first value And chkobvetia) Or (second
        ' value And chkobvetia). The adjustment runs only when chkobvetia is ticked and ChkCust is
        ' one of these two values.
        If ChkCust = "obvetia" And chkobvetia.Checked Or ChkCust = "galvevex" And chkobvetia.Checked Then

            ' Has the same shape as the last single-period totals query, but filters with IN (
            ' IncomeAuto ) instead of IncomeAutoStr. That value comes from outside this method and
            ' must be a valid IN list. Its per-person sums are subtracted from the TRecordBankAmt
            ' totals below.
            sql = " SELECT     SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS SumInc, PNT_Person.PersonCode FROM         PNT_Person INNER JOIN " & _
              "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
             " PR_ConfigCompany ON PNT_Person.CompanyID = PR_ConfigCompany.ID_Company INNER JOIN " & _
                                   "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                   " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                   "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                   "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                   " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " & _
                                   "    PR_ConfigCompany.ID_Company = PR_ConfigIncome.ID_Company   " & _
                      " where    PNt_Person.PersonId = Prt_Payment.PersonId and " & _
                      " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " & _
                      " Pnt_Person.PersonId = PRT_DataPay.PersonID and " & _
                      " Com_Company.ID_Company  = PNT_Person.CompanyID and " & _
                      " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and " & _
                      " PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                      " PRT_Payment.IncomeAuto  in  ( " & _
                      IncomeAuto & " ) and PayPeriod = '" & TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' " & _
                      " and PRT_DataPay.PayTypeID = 'B' " & _
                      "   and Amount > 0 " & WhGroup & " GROUP BY PNT_Person.PersonCode "
            Try
                ds.Tables("obvetia").Clear()
            Catch ex As Exception

            End Try
            ' Loaded into ds as table obvetia through da. Because of GROUP BY there is one row per
            ' PersonCode.
            da.GetDataset(ds, sql, "obvetia")


            ' Adding a table named obvetiaTR succeeds only on the first call. Later calls throw
            ' DuplicateNameException, which the empty Catch absorbs, so the existing table is
            ' reused. The table holds PersonCode as text and SumInc as Double.
            Try
                Dim dtb As New DataTable
                dtb.TableName = "obvetiaTR"
                dtb.Columns.Add(New DataColumn("PersonCode", GetType(String)))
                dtb.Columns.Add(New DataColumn("SumInc", GetType(Double)))
                ds.Tables.Add(dtb)
            Catch ex As Exception

            End Try
            ' Clearing after the Try empties the table whether it was just created or left over
            ' from a previous run.
            ds.Tables("obvetiaTR").Clear()
            Dim dv As DataView = New DataView(ds.Tables("obvetiaTR"))


            ' Walks the totals rather than the obvetia sums, so every person with a total gets
            ' exactly one output row. A person present only in obvetia is not carried over.
            For Each dr As DataRow In dsRecordBankAmt.Tables("TRecordBankAmt").Rows
                Dim dt() As DataRow
                ' Returns the obvetia rows with the same PersonCode. GROUP BY in that query allows
                ' at most one, so dt(0) is the only possible match.
                dt = ds.Tables("obvetia").Select(" PersonCode = '" & dr("Personcode") & "' ")
                Dim dirowx As DataRow
                dirowx = ds.Tables("obvetiaTR").NewRow
                ' With a match, the obvetia sum is subtracted: a total of 30000 and an obvetia sum
                ' of 4000 give SumInc 26000. Without a match, the total is copied unchanged.
                If dt.Length <> 0 Then

                    dirowx("PersonCode") = dr("PersonCode")
                    dirowx("SumInc") = dr("SumInc") - dt(0)("SumInc")
                Else
                    dirowx("PersonCode") = dr("PersonCode")
                    dirowx("SumInc") = dr("SumInc")
                End If
                ds.Tables("obvetiaTR").Rows.Add(dirowx)

            Next

            ' On this path dvRecordBankAmt views the adjusted table instead of TRecordBankAmt.
            ' Both tables expose PersonCode and SumInc, so the view has the same column names
            ' either way.
            dvRecordBankAmt = New DataView(ds.Tables("obvetiaTR"))
        Else
            ' Without the adjustment, the view is built directly over the raw totals table loaded
            ' above.
            dvRecordBankAmt = New DataView(dsRecordBankAmt.Tables("TRecordBankAmt"))
        End If


    End Sub


#End Region

    ''' <summary>
    ''' Class-level fields. With As New on a multi-name Dim, each name gets its own Mydata instance,
    ''' built with adoConn when the form object is constructed. In this method they serve only the
    ''' second loads for the three ChkCust values.
    ''' </summary>
    Dim daRBank, daRAmt As New Mydata(adoConn)
End Class
