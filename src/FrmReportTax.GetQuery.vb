' Assembles the FROM part of a SQL statement, with its joins, WHERE filters and optional ORDER BY,
' for the report named by TmpRptName, and returns it with no SELECT list. Each Select Case branch
' picks a join chain and splices in filters taken from form controls and from values held outside
' the method, such as CompanyID, TYY, WhereUser, WhereCompany, Wh and ChkCust. Several branches
' also write a grouping formula into cry1 slot 10, so a call changes report state as well as
' returning text. Option Compare Text makes the string = tests here ignore case.
Option Compare Text
#Region "Imports"

Imports System
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports Tiger.TigerGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpWh arrives ByVal. Branches that rebuild it as a person subquery never change the caller's
    ''' variable. The two branches that append it unchanged put it right after a numeric company
    ''' test, so there it must be empty or begin with " and". When TmpRptName matches no Case,
    ''' SqlFrom is never assigned and the function returns Nothing. The returned text begins with
    ''' FROM (sometimes after spaces) and ends with the ORDER BY when one is chosen, so nothing can
    ''' be appended after it without breaking the ordering clause.
    ''' </summary>
    Public Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
        Dim SqlFrom As String
        ' Written only inside the sort switch of the first case and read once there to build the
        ' cry1 formula text. The starting empty value is never read.
        Dim Group As String = ""
        ' Holds the Crystal-style field reference, such as {PNM_Cmb1.Cmb1Code}, used for the
        ' grouping formula in the later cases. It plays the role that Group plays in the first
        ' case.
        Dim Orders1 As String
        ' Not initialized. If no sort choice assigns it, & treats the resulting Nothing as an
        ' empty string, so the query just ends without ORDER BY.
        Dim Orders As String
        ' Starts empty, so cases that assign it only when a box is ticked append nothing in the
        ' unticked case.
        Dim CheckSumSal As String = ""
        ' Used only by the contribution-detail case, where it ends up holding a four-digit year as
        ' text.
        Dim DateStr As String
        Dim WhereMonth As String
        ' In the first case this holds extra month, year and period SQL. In the กท20ข case it is
        ' reused to hold the end month of a range, not a year.
        Dim WhereYear As String

        ' Each Case builds SqlFrom independently, and no state carries from one Case to another
        ' within a call. If the Report_Name members are strings, the match ignores case under
        ' Option Compare Text.
        Select Case TmpRptName
            ' Builds a payment-level query for people whose data rows have TaxEmp3 = 1. The rows
            ' can be narrowed by tax branch, by month and period, and by positive amount. The
            ' grouping formula is written to cry1 before SqlFrom is assembled.
            Case Report_Name.รายงาน50ทวิภงด3

                '1. กำหนดเงื่อนไข WhereBranch 
                Dim WhereBranch As String = ""

                ' With a branch chosen, the filter ties both the data row's BranchTaxID and the
                ' joined PRM_BranchTaxadd row to the company. With none chosen, only the company
                ' test remains. Doubling a quote keeps the text one SQL literal: A'1 becomes
                ' 'A''1'.
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "' and   PRM_BranchTaxadd.CompanyID=" & CompanyID
                Else
                    WhereBranch = " and   PRM_BranchTaxadd.CompanyID=" & CompanyID
                End If

                ' An empty TMM or "00" means the whole year, so only PayYear is tested. Any other
                ' TMM adds a month test, and a non-blank TPP adds a period test. Example: TMM
                ' "03", TYY "2024", TPP "1" gives month '03', year '2024' and period '01'.
                If TMM = "" Or TMM = "00" Then
                    WhereYear = "  and PRT_payment.PayYear = '" & TYY & "' "
                Else
                    WhereYear = "  and PRT_payment.PayMonth  = '" & TMM & "'" & _
                                "      and PRT_payment.PayYear = '" & TYY & "' "
                    If Trim(TPP) <> "" Then
                        ' PadLeft gives the period the two-digit form, so "1" becomes "01" and
                        ' "12" stays "12". The comparison is between quoted text, so an unpadded
                        ' "1" would not equal a stored "01".
                        WhereYear &= " and PayPeriod = '" & TPP.PadLeft(2, "0"c) & "' "
                    End If

                End If

                ' Replaces the incoming TmpWh with a subquery of distinct PersonIDs, filtered by
                ' WhereUser, WhereCompany and Wh. WhereUser opens the WHERE, so it must be a full
                ' predicate, and the other two must be empty or start with a connector. The
                ' subquery uses LEFT joins for the lookup tables, so a person missing a lookup row
                ' still qualifies here.
                TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & " ) "

                ' The sort choice sets both the SQL ORDER BY and the Crystal grouping field, and
                ' each index keeps the two in step. An empty cmbOrd text, or an index outside 0 to
                ' 7, leaves Orders unassigned and cry1 slot 10 untouched.
                If cmbOrd.Text <> "" Then
                    Select Case cmbOrd.SelectedIndex
                        Case 0  'รหัสพนักงาน
                            ' Index 0 sorts by PersonCode alone. Every other index sorts by its
                            ' own key first and then by PersonCode, so rows within a group stay in
                            ' code order.
                            Orders = " Order by PNT_Person.PersonCode  "
                            Group = "{PNT_Person.PersonCode} "
                            ' The formula text becomes, for example, "Group ='' &
                            ' {PNT_Person.PersonCode} ". The leading '' & joins an empty text to
                            ' the field, so the formula yields text whatever the field's type.
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 1  'เลขที่บัตร
                            ' IdentityID is unqualified here, so this ORDER BY works only while
                            ' just one joined table has a column of that name.
                            Orders = " Order by  IdentityID , PNT_Person.PersonCode "
                            Group = "{PNT_Person.IdentityID} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 2  'ฝ่าย
                            Orders = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode  "
                            Group = "{PNM_Cmb1.Cmb1Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 3  'แผนก
                            Orders = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode "
                            Group = "{PNM_Cmb2.Cmb2Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 4  'ตำแหน่ง
                            Orders = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode  "
                            Group = "{PNM_Cmb3.Cmb3Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 5  'พนักงาน
                            Orders = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode  "
                            Group = "{PNM_Cmb4.Cmb4Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 6  'รายได้
                            Orders = " Order by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode  "
                            Group = "{PNM_Cmb5.Cmb5Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                        Case 7  'รายได้
                            Orders = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode  "
                            Group = "{PNM_Cmb6.Cmb6Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Group)
                    End Select
                End If

                ' Amount > 0 drops zero and negative payment rows, and also rows whose amount is
                ' NULL. Unticked, no amount test is applied.
                If ChkNoZero.Checked Then
                    CheckSumSal = " and Prt_Payment.amount > 0  "
                Else
                    CheckSumSal = ""
                End If


                ' The fixed filters come first, then "and " & TmpWh completes the predicate opened
                ' by the subquery, then WhereBranch, WhereYear and CheckSumSal, each starting with
                ' " and". Orders must stay last. The INNER JOINs to PNM_Cmb1 through PNM_Cmb6 drop
                ' any person whose Cmb ID has no match, even though the subquery keeps such
                ' people. The PRM_BranchTaxadd join is also INNER, so a data row with no matching
                ' branch is dropped.
                SqlFrom = "FROM         COM_Company AS Com_Company LEFT OUTER JOIN     PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN   PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN   PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN      PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN    PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN   PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN     PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN  PNM_Province AS PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN      PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN    PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN    PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN   PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN   PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_District AS PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PRM_BranchTaxadd ON PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 1)   and " & TmpWh & WhereBranch & WhereYear & CheckSumSal & Orders

                ' This text matches the default one with one addition: a LEFT OUTER JOIN to
                ' PRT_Signature by company. A company with no signature row still returns its
                ' payments. A company with several signature rows repeats each payment row once
                ' per signature row.
                If ChkCust = "payrolltoyou" Then
                    SqlFrom = "FROM         COM_Company AS Com_Company LEFT OUTER JOIN     PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN   PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN   PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN      PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN    PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN   PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN     PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN  PNM_Province AS PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN      PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN    PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN    PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN   PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN   PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_District AS PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN    PRM_BranchTaxadd ON PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID  LEFT OUTER JOIN  PRT_Signature ON Com_Company.ID_Company = PRT_Signature.companyid  where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 1)   and " & TmpWh & WhereBranch & WhereYear & CheckSumSal & Orders
                End If

            ' WhereBranch here tests only the data row's BranchTaxID, with no company test on
            ' PRM_BranchTaxadd. The query reads PRT_TmpReportTax, so it returns only what that
            ' table holds when the query runs.
            Case Report_Name.รายงานภงด3ก

                Dim WhereBranch As String
                WhereBranch = ""
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                ' rb1 joins company, configuration and company address tables, so the rows carry
                ' company-level address data. Otherwise the address joins go through the person's
                ' Current address columns and PNM_Initial instead. Both layouts keep the same
                ' ORDER BY.
                If rb1.Checked Then
                    ' The PRM_BranchTaxadd join matches on both company and branch ID. A data row
                    ' whose branch belongs to another company therefore gets NULL branch columns
                    ' instead of being dropped, because the join is LEFT.
                    SqlFrom = " FROM     PNT_Person INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN   PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BranchTaxadd ON COM_Company.ID_Company = PRM_BranchTaxadd.CompanyID AND  PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID LEFT OUTER JOIN  PNM_District ON COM_Company.Company_District = PNM_District.DistrictID LEFT OUTER JOIN   PNM_Province ON COM_Company.Company_Province = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON COM_Company.Company_Amphur = PNM_Amphur.AmphurID   Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect , TmpReportTaxID "
                Else
                    ' The parentheses only group the first join. The result is the same set of
                    ' inner joins, followed by LEFT joins that keep people with no initial or
                    ' address entries.
                    SqlFrom = " FROM ( PRT_TmpReportTax INNER JOIN PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID ) INNER JOIN PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID  LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN       PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN      PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID   Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect , TmpReportTaxID "
                End If

            ' Uses the same three-way choice as the ภงด3ก case, plus a third layout when neither
            ' rb1 nor rbPaper is checked.
            Case Report_Name.รายงานภงด3

                Dim WhereBranch As String
                WhereBranch = ""
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                If rb1.Checked Then
                    SqlFrom = " FROM     PNT_Person INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN  PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN   PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BranchTaxadd ON COM_Company.ID_Company = PRM_BranchTaxadd.CompanyID AND  PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID LEFT OUTER JOIN  PNM_District ON COM_Company.Company_District = PNM_District.DistrictID LEFT OUTER JOIN   PNM_Province ON COM_Company.Company_Province = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON COM_Company.Company_Amphur = PNM_Amphur.AmphurID   Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                ElseIf rbPaper.Checked Then
                    SqlFrom = " FROM ( PRT_TmpReportTax INNER JOIN PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID ) INNER JOIN PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID  LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN       PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN      PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID  Where " & WhereUser & WhereCompany & WhereBranch & " ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                Else
                    ' The fallback layout differs from the rbPaper layout in two ways: it has no
                    ' grouping parentheses, and it qualifies TmpReportTaxID in the ORDER BY.
                    ' Qualifying the column keeps the sort valid even if another joined table
                    ' gains a column of that name.
                    SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN     PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID  LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect, PRT_TmpReportTax.TmpReportTaxID "
                End If

            ' The nested syntax binds inside out. PRT_DataPay joins PNT_Person and PRM_BranchSSF,
            ' and PR_ConfigCompany joins COM_Company. The outer ON clauses then attach that
            ' company block to the person and the whole chain to PRT_TmpReportSSF. The only WHERE
            ' test is the company, so TmpWh, WhereUser and WhereCompany play no part here.
            Case Report_Name.รายงานหนังสือรับรองหักเงินสมทบ
                SqlFrom = "  FROM PRT_TmpReportSSF INNER JOIN    PRT_DataPay INNER JOIN   PNT_Person ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    PRM_BranchSSF ON PRT_DataPay.BranchSSFID = PRM_BranchSSF.BranchSSFID INNER JOIN  PR_ConfigCompany INNER JOIN     COM_Company ON PR_ConfigCompany.ID_Company = COM_Company.ID_Company ON                 PNT_Person.CompanyID = COM_Company.ID_Company ON PRT_TmpReportSSF.PersonID = PNT_Person.PersonID INNER JOIN  PR_ConfigPayroll ON COM_Company.ID_Company = PR_ConfigPayroll.ID_Company LEFT OUTER JOIN  PNM_Province ON COM_Company.Company_Province = PNM_Province.ProvID LEFT OUTER JOIN  PNM_Amphur ON COM_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN    PNM_District ON COM_Company.Company_District = PNM_District.DistrictID Where " & _
                                " PR_ConfigCompany.ID_Company = " & CompanyID & _
                                " ORDER BY PRT_DataPay.BranchSSFID ,    PRT_TmpReportSSF.TmpReportSSFID "

            Case Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด
                ' The year text comes from calen1 formatted with the provider CIth. A value of
                ' 2500 or more is reduced by 543, and a lower value is kept. Example: "2567" gives
                ' 2024 and "2024" stays 2024. CDbl throws if the text is not numeric. Because Val
                ' returns a Double and DateStr is a String, the assignment turns 2024 back into
                ' "2024".
                DateStr = calen1.Value.ToString("yyyy", CIth)
                If CDbl(DateStr) < 2500 Then
                    DateStr = Val(DateStr)
                Else
                    DateStr = Val(DateStr) - 543
                End If

                ' This join chain is also nested, so PR_ConfigIncome and PRT_Payment are joined
                ' before being tied to the person and the company by the trailing ON clauses.
                ' TmpWh is appended directly after the numeric company ID, so " and X" produces "=
                ' 5 and X". Rows come out ordered by person and then by PayMonth, which puts each
                ' person's months together.
                SqlFrom = " FROM       COM_Company INNER JOIN  PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN     PR_ConfigIncome INNER JOIN    PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto INNER JOIN    PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PRT_Payment.PersonID = PNT_Person.PersonID ON COM_Company.ID_Company = PR_ConfigIncome.ID_Company LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Where " & _
                            WhereUser & WhereCompany & " and PR_ConfigCompany.ID_Company = " & CompanyID & TmpWh & _
                            "  and PRT_Payment.Payyear = '" & DateStr & "'  Order By PNT_Person.PersonID ,  PRT_payment.PayMonth  "

            ' Both this case and กท20ข filter on a year from ccmYear, quoted as text, so 2024
            ' becomes '2024'. Both also exclude rows flagged with a nonzero NoTawi50. chkNotzero20
            ' adds Amount <> 0. Unlike the > 0 test used elsewhere, this keeps negative amounts.
            Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
                'กท 20 (ก)
                If ChkModify.Checked Then
                    ' Under ChkModify, the ChkCust test and the else path assign texts that differ
                    ' only in spacing. Only chkNotzero20 changes the SQL in this block.
                    If ChkCust = "tyt" Then
                        If chkNotzero20.Checked Then
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "  and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        Else
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "    and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        End If
                    Else
                        If chkNotzero20.Checked Then
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        Else
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        End If
                    End If

                Else
                    ' Without ChkModify, the two outer choices again build the same texts as the
                    ' ChkModify block apart from spacing. The exception is the second ChkCust
                    ' value, whose query returns only company and configuration rows.
                    If ChkCust = "tyt" Then
                        If chkNotzero20.Checked Then
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        Else
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        End If
                    ElseIf ChkCust = "apec" Then
                        ' This query has no person, payment or year filter. It yields one row per
                        ' matching company and configuration pair, and TmpWh is ignored.
                        SqlFrom = " FROM         COM_Company INNER JOIN   PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company  where  COM_Company.ID_Company = " & CompanyID
                    Else
                        If chkNotzero20.Checked Then
                            SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                        Else
                            ' Both chkSSF branches assign the same text apart from spacing, so
                            ' chkSSF does not change the query here.
                            If chkSSF.Checked Then
                                SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "  and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                            Else
                                SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & TmpWh & "  and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                            End If
                        End If
                    End If
                End If

            ' The month range comes from two month pickers, and the year from ccmYear. TmpWh is
            ' not appended in any branch of this case, so a person filter passed in is ignored.
            Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ข
                'กท 20 (ข)
                If mccMonth.Value < 10 Then
                    WhereMonth = "0" & mccMonth.Value
                Else
                    WhereMonth = mccMonth.Value
                End If
                If mccMonth2.Value < 10 Then
                    WhereYear = "0" & mccMonth2.Value
                Else
                    WhereYear = mccMonth2.Value
                End If
                ' The four texts here differ in two ways. chkNotzero20 adds Amount <> 0, and the
                ' ChkModify and plain versions vary only in spacing.
                If ChkModify.Checked Then
                    If chkNotzero20.Checked Then
                        SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth  between '" & WhereMonth & "' and '" & WhereYear & "' and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                    Else
                        SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth  between '" & WhereMonth & "' and '" & WhereYear & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                    End If

                Else
                    If chkNotzero20.Checked Then
                        SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth  between '" & WhereMonth & "' and '" & WhereYear & "' and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & "   and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                    Else
                        SqlFrom = " FROM         PRT_DataPay INNER JOIN                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth  between '" & WhereMonth & "' and '" & WhereYear & "' and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) Order By PayMonth , PRT_payment.PersonID   "
                    End If

                End If

            ' Reads per-person totals from PRT_TmpTax91 rather than payment rows. People are
            ' chosen by a subquery that can be narrowed by resignation status, branch and
            ' TmpNation. The sort choice writes the grouping formula to cry1, and chkNoZeroTax can
            ' drop rows with a zero total.
            Case Report_Name.รายงานภงด91   '2008-08-26

                Dim WhereBranch As String
                WhereBranch = ""
                ' Here the branch filter sits inside the person subquery, not in the outer WHERE.
                ' It selects people who have a data row in that branch.
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                'เลือก รวมภาษีเงินได้ทั้งปี
                If ChkCurrent.Checked Then
                    ' ChkCurrent adds ResignStatus = 1, and ChkResign adds ResignStatus = 0. If
                    ' both are ticked, ChkCurrent wins because it is tested first. The test
                    ' follows WhereUser directly, so WhereUser must be a complete predicate, and
                    ' WhereCompany, Wh, TmpNation and WhereBranch must each be empty or begin with
                    ' " and".
                    TmpWh = "  PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=1)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                ElseIf ChkResign.Checked Then
                    TmpWh = "  PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=0)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                Else

                    ' With neither box ticked, people of any ResignStatus qualify. The subquery
                    ' tests PNT_Person.PersonID because the outer query joins PNT_Person and has
                    ' no PRT_Payment table.
                    TmpWh = "  PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                End If

                If cmbOrd.Text <> "" Then
                    Select Case cmbOrd.SelectedIndex
                        Case 0  'รหัสพนักงาน
                            ' For index 0 Orders is empty, so the rows carry no ORDER BY. Slot 10
                            ' still receives the PersonCode grouping formula.
                            Orders = ""
                            Orders1 = "{PNT_Person.PersonCode} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 1  'เลขที่บัตร
                            Orders = " Order by  IdentityID , PNT_Person.PersonCode "
                            Orders1 = "{PNT_Person.IdentityID} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 2  'ฝ่าย
                            Orders = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb1.Cmb1Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 3  'แผนก
                            Orders = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode "
                            Orders1 = "{PNM_Cmb2.Cmb2Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 4  'ตำแหน่ง
                            Orders = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb3.Cmb3Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 5  'พนักงาน
                            Orders = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb4.Cmb4Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 6  'รายได้
                            Orders = " Order by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb5.Cmb5Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 7  'รายได้
                            Orders = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb6.Cmb6Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                    End Select
                End If

                Dim ChkSumTax91 As String

                ' TaxSumPayPast <> 0 also excludes rows whose total is NULL, because a comparison
                ' with NULL is never true. Unticked, a single space is appended, which leaves the
                ' query unchanged.
                If chkNoZeroTax.Checked Then
                    ChkSumTax91 = " and PRT_TmpTax91.TaxSumPayPast <> 0 "
                Else
                    ChkSumTax91 = " "
                End If

                ' TmpWh opens the WHERE here, so it must be the subquery built above. The INNER
                ' JOINs to PNM_Cmb1 through PNM_Cmb6 drop people with an unmatched Cmb ID. No
                ' company or year test is added beyond what the subquery and PRT_TmpTax91 supply.
                SqlFrom = " FROM         PRT_TmpTax91 INNER JOIN                      PNT_Person ON PRT_TmpTax91.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN                      PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN                      PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID where   " & TmpWh & ChkSumTax91 & Orders


            ' Builds a payment-level query for data rows with TaxEmp3 = 0 or NULL and Chktax = 1.
            ' This is the complement of the TaxEmp3 = 1 set in the first case. The join layout and
            ' extra tables depend on ChkCust, and the tax branch is applied inside the person
            ' subquery.
            Case Report_Name.รายงาน50ทวิ
                Dim WhereBranch As String
                Dim Ts As String
                WhereBranch = ""
                Ts = ""
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                ' The ChkCust tests in this case ignore case under Option Compare Text, so a
                ' stored value in capitals still matches the lowercase literals below.
                If ChkCust = "Cigna" Then
                    ' ChkDateDetail runs before the subquery is assembled from ResignStatus and
                    ' sqlWhere, so any state it sets there is already in place when the text is
                    ' built.
                    Call ChkDateDetail()
                    ' This subquery adds a LEFT join to PNT_Resign and inserts ResignStatus and
                    ' sqlWhere after WhereUser. Both must therefore be empty or start with " and".
                    ' The ChkCurrent and ChkResign boxes are not consulted on this path.
                    TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & ResignStatus & sqlWhere & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                Else
                    If ChkCurrent.Checked Then
                        TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=1)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                    ElseIf ChkResign.Checked Then
                        TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=0)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                    Else

                        TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                    End If
                End If


                ' This is the same sort switch as in the ภงด91 case, except that index 0 does add
                ' ORDER BY PersonCode.
                If cmbOrd.Text <> "" Then
                    Select Case cmbOrd.SelectedIndex
                        Case 0  'รหัสพนักงาน
                            Orders = " Order by PNT_Person.PersonCode  "
                            Orders1 = "{PNT_Person.PersonCode} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 1  'เลขที่บัตร
                            Orders = " Order by  IdentityID , PNT_Person.PersonCode "
                            Orders1 = "{PNT_Person.IdentityID} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 2  'ฝ่าย
                            Orders = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb1.Cmb1Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 3  'แผนก
                            Orders = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode "
                            Orders1 = "{PNM_Cmb2.Cmb2Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 4  'ตำแหน่ง
                            Orders = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb3.Cmb3Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 5  'พนักงาน
                            Orders = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb4.Cmb4Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 6  'รายได้
                            Orders = " Order by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb5.Cmb5Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 7  'รายได้
                            Orders = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb6.Cmb6Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                    End Select

                End If

                ' Ticked, this drops zero, negative and NULL amounts, and also drops rows whose
                ' incomeauto is 'A0'. Unticked, CheckSumSal keeps its empty starting value.
                If ChkNoZero.Checked Then
                    CheckSumSal = " and (Prt_Payment.amount > 0  and prt_payment.incomeauto <> 'A0') "
                End If

                ' For this ChkCust value PNT_Resign is an INNER JOIN, so only people with a resign
                ' record appear. The resign-type and reason lookups are LEFT joins and keep those
                ' people even when unmatched. WhereBranch is not repeated here because TmpWh
                ' already carries it.
                If ChkCust = "Cigna" Then

                    SqlFrom = " FROM         COM_Company AS Com_Company LEFT OUTER JOIN  PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN    PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN   PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN     PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN    PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN  PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN    PNM_Province AS PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN   PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_District AS PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     PNT_Resign ON Pnt_Person.PersonID = PNT_Resign.PersonID LEFT OUTER JOIN    PNM_ResignType ON PNT_Resign.ResignTypeID = PNM_ResignType.ResignTypeID LEFT OUTER JOIN    PNM_MResign ON PNT_Resign.MResignID = PNM_MResign.MResignID  where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null) and PRT_Datapay.Chktax = 1  and " & TmpWh & CheckSumSal & Orders
                ElseIf ChkCust = "pwcias" Or ChkCust = "pwc" Then 'pwc

                    ' The two values tested here get a layout without PRM_BranchTaxadd or
                    ' PRT_Signature. A data row whose BranchTaxID has no branch entry is therefore
                    ' still included.
                    SqlFrom = "FROM         COM_Company Com_Company LEFT OUTER JOIN     PNM_Amphur PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN  PR_ConfigCompany PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN       PNT_Person Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN     PNM_District PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN PNM_Amphur PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN   PRT_Payment PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PNM_Cmb1 PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  PNM_Cmb3 PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN    PNM_Cmb4 PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  PNM_Cmb5 PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_District PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'  and (NoTawi50 = 0 or NoTawi50 is null )   and (TaxEmp3 = 0 or TaxEmp3 is null) and PRT_Datapay.Chktax = 1   and " & TmpWh & CheckSumSal & Orders

                ElseIf ChkCust = "zapper" Or ChkCust = "thaimissui" Or ChkCust = "payrolltoyou" Or ChkCust = "lecruz" Or ChkCust = "datapro" Or ChkCust = "tbn_software" Then

                    ' This layout adds a LEFT join to PRT_Signature by company. A company with
                    ' several signature rows repeats each payment row once per signature row.
                    SqlFrom = "FROM         COM_Company Com_Company LEFT OUTER JOIN     PNM_Amphur PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN  PR_ConfigCompany PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN       PNT_Person Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN     PNM_District PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN PNM_Amphur PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN   PRT_Payment PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PNM_Cmb1 PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  PNM_Cmb3 PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN    PNM_Cmb4 PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  PNM_Cmb5 PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_District PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  PRT_Signature ON Com_Company.ID_Company = PRT_Signature.companyid where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null) and PRT_Datapay.Chktax = 1   and " & TmpWh & CheckSumSal & Orders
                Else
                    If ChkCust = "stonehenge" Then
                        ' For the ChkCust value tested here, the person address joins use the Card
                        ' columns instead of the Current ones. In every other respect it matches
                        ' the default text below.
                        SqlFrom = "FROM       COM_Company AS Com_Company LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN     PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN   PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN   PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CardAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN     PNM_Province AS PNM_Province_1 ON Pnt_Person.CardProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN     PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN    PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN    PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_District AS PNM_District_1 ON Pnt_Person.CardDistric = PNM_District_1.DistrictID INNER JOIN     PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN       PRM_BranchTaxadd ON PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null)  and PRT_Datapay.Chktax = 1   and " & TmpWh & CheckSumSal & Orders
                    Else
                        ' This default text is used for any other ChkCust value. Its INNER JOIN to
                        ' PRM_BranchTaxadd drops data rows whose BranchTaxID has no branch entry.
                        SqlFrom = "FROM       COM_Company AS Com_Company LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN     PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN   PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN   PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN     PNM_Province AS PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN     PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN    PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN    PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_District AS PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN     PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN       PRM_BranchTaxadd ON PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null)  and PRT_Datapay.Chktax = 1   and " & TmpWh & CheckSumSal & Orders
                    End If
                End If
                ' This test runs after the chain above and replaces whatever text that chain
                ' chose. Two of its values also appear in the earlier signature list, and for them
                ' the text here matches the earlier one apart from spacing. For the other values
                ' it removes the PRM_BranchTaxadd join chosen above.
                If ChkCust = "prilato" Or ChkCust = "isuzuoperation" Or ChkCust = "lecruz" Or ChkCust = "tk_elevator" Or ChkCust = "datapro" Then
                    SqlFrom = "FROM         COM_Company Com_Company LEFT OUTER JOIN     PNM_Amphur PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN  PR_ConfigCompany PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN       PNT_Person Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN     PNM_District PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN PNM_Amphur PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN  PNM_Province PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN   PRT_Payment PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN   PNM_Cmb1 PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   PNM_Cmb2 PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  PNM_Cmb3 PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN    PNM_Cmb4 PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  PNM_Cmb5 PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_District PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN   PR_ConfigIncome PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  PRT_Signature ON Com_Company.ID_Company = PRT_Signature.companyid  where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null) and PRT_Datapay.Chktax = 1   and " & TmpWh & CheckSumSal & Orders
                End If

            ' Follows the same three-way layout choice as the ภงด1 case, and all three layouts
            ' read PRT_TmpReportTax in IDAllwSect order.
            Case Report_Name.รายงานภงด1ยื่นเพิ่มเติม

                Dim WhereBranch As String
                WhereBranch = ""

                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                If rb1.Checked Then
                    SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN        PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN     PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN       PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN     PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID  Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect ,   PRT_TmpReportTax.TmpReportTaxID "
                ElseIf rbPaper.Checked Then
                    If chkIdentity.Checked Then
                        ' The chkIdentity variant matches PRT_TmpReportTax to people by IdentityID
                        ' rather than PersonID. A temporary row whose IdentityID is shared by two
                        ' people appears once for each of them.
                        SqlFrom = "FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_TmpReportTax ON PNT_Person.IdentityID = PRT_TmpReportTax.IdentityID  Where " & WhereUser & WhereCompany & WhereBranch & " ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                    Else
                        SqlFrom = " FROM ( PRT_TmpReportTax INNER JOIN PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID ) INNER JOIN PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID  Where " & WhereUser & WhereCompany & WhereBranch & " ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                    End If
                Else
                    ' The fallback layout joins the person's Current address lookups with LEFT
                    ' joins, so people with no address entries are kept.
                    SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN     PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect, PRT_TmpReportTax.TmpReportTaxID "
                End If

            ' Layouts are chosen as in the ภงด1ยื่นเพิ่มเติม case. The identity-matched variant
            ' here also LEFT-joins PNM_Initial.
            Case Report_Name.รายงานภงด1

                Dim WhereBranch As String
                WhereBranch = ""
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If


                If rb1.Checked Then
                    SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN        PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN     PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN       PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN     PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID  Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect ,   PRT_TmpReportTax.TmpReportTaxID "
                ElseIf rbPaper.Checked Then
                    If chkIdentity.Checked Then
                        ' Because this layout matches on IdentityID, a person whose IdentityID has
                        ' no temporary row is dropped, even if a row exists under their PersonID.
                        SqlFrom = "FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_TmpReportTax ON PNT_Person.IdentityID = PRT_TmpReportTax.IdentityID LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  Where " & WhereUser & WhereCompany & WhereBranch & " ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                    Else
                        SqlFrom = " FROM ( PRT_TmpReportTax INNER JOIN  PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID ) INNER JOIN  PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID  Where " & WhereUser & WhereCompany & WhereBranch & " ORDER BY PRT_TmpReportTax.IDAllwSect ,    TmpReportTaxID "
                    End If
                Else
                    SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN     PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect, PRT_TmpReportTax.TmpReportTaxID "
                End If

            ' Offers a single layout. It reads PRT_TmpReportTax with the person's Current address
            ' lookups and uses the same optional BranchTaxID filter as the related cases.
            Case Report_Name.รายงานภงด1ก

                Dim WhereBranch As String
                WhereBranch = ""

                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                SqlFrom = " FROM         PRT_TmpReportTax INNER JOIN        PNT_Person ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN     PRT_DataPay ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN     PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID LEFT OUTER JOIN       PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN     PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID  Where " & WhereUser & WhereCompany & WhereBranch & "  ORDER BY PRT_TmpReportTax.IDAllwSect , PRT_TmpReportTax.TmpReportTaxID "

            ' The three radio buttons are tested in order. If none is checked, SqlFrom is never
            ' assigned and the function returns Nothing.
            Case Report_Name.รายงานประกันสังคม

                If rb1.Checked Then
                    ' This uses the same nested join chain as the contribution-certificate case,
                    ' but it also applies WhereUser and WhereCompany and ties PRM_BranchSSF to the
                    ' company.
                    SqlFrom = "  FROM      PRT_TmpReportSSF INNER JOIN    PRT_DataPay INNER JOIN   PNT_Person ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    PRM_BranchSSF ON PRT_DataPay.BranchSSFID = PRM_BranchSSF.BranchSSFID INNER JOIN  PR_ConfigCompany INNER JOIN     COM_Company ON PR_ConfigCompany.ID_Company = COM_Company.ID_Company ON                 PNT_Person.CompanyID = COM_Company.ID_Company ON PRT_TmpReportSSF.PersonID = PNT_Person.PersonID INNER JOIN  PR_ConfigPayroll ON COM_Company.ID_Company = PR_ConfigPayroll.ID_Company LEFT OUTER JOIN  PNM_Province ON COM_Company.Company_Province = PNM_Province.ProvID LEFT OUTER JOIN  PNM_Amphur ON COM_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN    PNM_District ON COM_Company.Company_District = PNM_District.DistrictID Where " & WhereUser & WhereCompany & "  and PRM_BranchSSF.CompanyID = " & CompanyID & "  ORDER BY PRT_DataPay.BranchSSFID ,    PRT_TmpReportSSF.TmpReportSSFID "
                ElseIf rb2.Checked Then
                    ' This layout has no company address tables. It keeps only the joins needed to
                    ' order by SSF branch and temporary row ID.
                    SqlFrom = " FROM     PRT_DataPay INNER JOIN     PNT_Person ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PRT_TmpReportSSF ON PRT_DataPay.PersonID = PRT_TmpReportSSF.PersonID INNER JOIN  PRM_BranchSSF ON PRT_DataPay.BranchSSFID = PRM_BranchSSF.BranchSSFID   Where " & WhereUser & WhereCompany & " and PRM_BranchSSF.CompanyID = " & CompanyID & "   ORDER BY PRT_DataPay.BranchSSFID ,     PRT_TmpReportSSF.TmpReportSSFID "
                ElseIf rdSSF.Checked Then
                    ' Returns one row per company and configuration pair, with no person or SSF
                    ' rows.
                    SqlFrom = " From        PR_ConfigCompany INNER JOIN           COM_Company ON PR_ConfigCompany.ID_Company = COM_Company.ID_Company Where COM_Company.ID_Company = " & CompanyID & " "
                End If

            ' Mirrors the default path of the รายงาน50ทวิ case, with an extra ChkTax95 = 1 test on
            ' the data row. The branch, resignation and TmpNation filters all live in TmpWh.
            Case Report_Name.รายงาน95
                Dim WhereBranch As String
                WhereBranch = ""
                If MultiColumnCombo1.Text <> "" Then
                    WhereBranch = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
                End If

                ' Each of the three subqueries includes WhereBranch, so the branch combo applies with
                ' ChkCurrent or ChkResign checked too.
                If ChkCurrent.Checked Then
                    TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=1)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                ElseIf ChkResign.Checked Then
                    TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & " and (PNT_Person.ResignStatus=0)" & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                Else
                    TmpWh = "  PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & TmpNation & WhereBranch & " ) "
                End If


                ' This is the same sort switch as in the รายงาน50ทวิ case, with matching SQL order
                ' and grouping fields.
                If cmbOrd.Text <> "" Then
                    Select Case cmbOrd.SelectedIndex
                        Case 0  'รหัสพนักงาน
                            Orders = " Order by PNT_Person.PersonCode  "
                            Orders1 = "{PNT_Person.PersonCode} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 1  'เลขที่บัตร
                            Orders = " Order by  IdentityID , PNT_Person.PersonCode "
                            Orders1 = "{PNT_Person.IdentityID} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 2  'ฝ่าย
                            Orders = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb1.Cmb1Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 3  'แผนก
                            Orders = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode "
                            Orders1 = "{PNM_Cmb2.Cmb2Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 4  'ตำแหน่ง
                            Orders = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb3.Cmb3Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 5  'พนักงาน
                            Orders = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb4.Cmb4Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 6  'รายได้
                            Orders = " Order by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb5.Cmb5Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                        Case 7  'รายได้
                            Orders = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode  "
                            Orders1 = "{PNM_Cmb6.Cmb6Code} "
                            cry1.set_Formulas(10, "Group ='' & " & Orders1)
                    End Select

                End If

                ' Amount > 0 also drops NULL amounts. Unlike the รายงาน50ทวิ case, rows with
                ' incomeauto 'A0' are kept.
                If ChkNoZero.Checked Then
                    CheckSumSal = " and Prt_Payment.amount > 0  "
                End If


                ' The filters are chained as in the default รายงาน50ทวิ text: the company's income
                ' configuration, year TYY, NoTawi50 zero or NULL, TaxEmp3 zero or NULL, Chktax = 1
                ' and ChkTax95 = 1. After these come TmpWh, CheckSumSal and Orders, and Orders
                ' must stay last.
                SqlFrom = "FROM       COM_Company AS Com_Company LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur ON Com_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_Province AS PNM_Province ON Com_Company.Company_Province = PNM_Province.ProvID INNER JOIN     PR_ConfigCompany AS PR_ConfigCompany ON Com_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN   PNT_Person AS Pnt_Person ON Com_Company.ID_Company = Pnt_Person.CompanyID LEFT OUTER JOIN   PNM_District AS PNM_District ON Com_Company.Company_District = PNM_District.DistrictID INNER JOIN    PRT_DataPay AS PRT_DataPay ON Pnt_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN    PNM_Amphur AS PNM_Amphur_1 ON Pnt_Person.CurrentAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN     PNM_Province AS PNM_Province_1 ON Pnt_Person.CurrentProvince = PNM_Province_1.ProvID INNER JOIN     PRT_Payment AS PRT_Payment ON Pnt_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Cmb1 AS PNM_Cmb1 ON Pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     PNM_Cmb2 AS PNM_Cmb2 ON Pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN     PNM_Cmb3 AS PNM_Cmb3 ON Pnt_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  PNM_Cmb4 AS PNM_Cmb4 ON Pnt_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN    PNM_Cmb5 AS PNM_Cmb5 ON Pnt_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN    PNM_Cmb6 AS PNM_Cmb6 ON Pnt_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_District AS PNM_District_1 ON Pnt_Person.CurrentDistric = PNM_District_1.DistrictID INNER JOIN     PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN       PRM_BranchTaxadd ON PRT_DataPay.BranchTaxID = PRM_BranchTaxadd.BranchTaxaddID where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayYear = '" & TYY & "'   and (NoTawi50 = 0 or NoTawi50 is null )  and (TaxEmp3 = 0 or TaxEmp3 is null)  and PRT_Datapay.Chktax = 1  and  PRT_DataPay.ChkTax95 = 1  and " & TmpWh & CheckSumSal & Orders


        End Select

        ' SqlFrom is returned as built. It is Nothing when no Case matched, or when the
        ' social-security case had no radio button checked.
        Return SqlFrom

    End Function

End Class
