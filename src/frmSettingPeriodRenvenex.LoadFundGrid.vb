' Loads the provident-fund settings grid for one month, period and year when Button4 is clicked.
' The handler checks the three combo boxes, then builds text filters in a fixed order: the period
' filter WhereYMP, an optional date range, a group-code or person-code range, and the subquery Wh.
' It then clears the PPFRenvenex table of dsMPF and fills it through daMPF. In the new format this
' takes one query over PRT_PFRenvenexM. Otherwise it takes two queries, saved rows from
' PRT_PFRenvenexP and then unsaved persons, and GridEX1 is bound only after the fill. The handler
' also reads WhereUser, WhereCompany and WherePersonStatus1, and it writes TYY, TMM, TPP, WhGroup
' and sqlStr, which all outlive the call.
Option Compare Text

Imports System.Data.SqlClient
Imports Tiger.Zone
Imports Tiger.Report
Imports Tiger.Neutron
Imports Tiger.Tax
Imports Tiger.Provident
Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the period, month and year condition on PRT_PFRenvenexP. It is rebuilt on every click
    ''' that passes validation, and it has no leading " and", so each query must put it after its
    ''' own "and" or "where".
    ''' </summary>
    Dim WhereYMP As String
    ''' <summary>
    ''' Built once with adoConn when the form is created. Every query in this file fills tables of
    ''' dsMPF through its GetDataset, passing the dataset, the SQL text and the table name.
    ''' </summary>
    Dim daMPF As New Mydata(adoConn)

    ''' <summary>
    ''' Checks that month, period and year are chosen, builds the filter strings from the form's
    ''' options, then reloads table PPFRenvenex in dsMPF and binds GridEX1 to it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' WhGroup is built below by appending with +, so it is reset here; without the reset,
        ' person-code conditions from earlier clicks would pile up.
        WhGroup = ""

        ' Assigned only once validation passes, as a "PersonID in (subquery)" condition, and used
        ' only by the query for saved rows.
        Dim Wh As String
        ' Each filter fragment starts empty, so an option the user did not choose adds nothing
        ' when the fragments are joined into a query.
        Dim WherePFDate As String = ""
        Dim WhereGroup As String = ""
        Dim WhereGroup1 As String = ""
        Dim strSQL As String = ""


        ' The checks run in the order month, period, year. Only the first empty one is reported,
        ' and nothing is loaded or cleared.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)

        ElseIf cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)

        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Else
            ' TYY, TMM and TPP are not locals, so the chosen year, month and period remain after
            ' the click.
            TYY = Trim(cmbYear.Text)
            ' The month comes from the list position, not its text, so the month list must be in
            ' calendar order. SelectedIndex 2 gives 3, Trim turns it into "3", and PadLeft makes
            ' it "03".
            TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            ' The period text is padded the same way: "1" becomes "01", while "10" stays as it is.
            TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")

            ' Each value has its single quotes doubled so a quote inside it cannot end the SQL
            ' literal. The three values are compared as quoted text in the form built just above.
            WhereYMP = " PRT_PFRenvenexP.PFRenvenex_Period ='" + Replace(TPP & "", "'", "''") + "' AND PRT_PFRenvenexP.PFRenvenex_Month ='" + Replace(TMM & "", "'", "''") + "' AND PRT_PFRenvenexP.PFRenvenex_Year = '" + Replace(TYY & "", "'", "''") + "'"

            ' A date range is used only in the new format. The old format clears it on the Else
            ' branch, so that query and the subquery carry no date limit.
            If chkNewFormate.Checked = True Then
                ' rdiPF is tested after this block, so if both options were checked, its range
                ' would replace the start-date range.
                If rdiStartDate.Checked = True Then
                    ' A missing bound leaves the handler with no message. This happens before the
                    ' table is cleared, so the grid keeps its previous contents.
                    If IsDBNull(cld1.Value) Or IsDBNull(cld2.Value) Then Exit Sub
                    ' Both bounds are inclusive, and ConvertDate supplies the text placed inside
                    ' the quotes.
                    WherePFDate = " and PNT_Person.StartDate >= '" + ConvertDate(cld1.Value) + "' and PNT_Person.StartDate <= '" + ConvertDate(cld2.Value) + "'  "
                End If

                If rdiPF.Checked = True Then
                    ' Same early exit as for the start dates, applied to the two PF-date
                    ' calendars.
                    If IsDBNull(cldPF1.Value) Or IsDBNull(cldPF2.Value) Then Exit Sub
                    ' The range tests PRT_DataPay.PFDateStart. That table is joined in the
                    ' new-format query and in the Wh subquery, but not in the query for unsaved
                    ' persons.
                    WherePFDate = " and PRT_DataPay.PFDateStart >= '" + ConvertDate(cldPF1.Value) + "' and PRT_DataPay.PFDateStart <= '" + ConvertDate(cldPF2.Value) + "'  "
                End If

            Else
                WherePFDate = ""
            End If
            ' The table may not exist yet in dsMPF on the first load. The Tables indexer then
            ' returns Nothing, and Clear would throw; the Try absorbs that case.
            Try
                dsMPF.Tables("PPFRenvenex").Clear()
            Catch ex As Exception

            End Try
            ' Choosing all persons adds no group or person condition.
            If rdiAll.Checked = True Then


            ElseIf rdiGroup.Checked = True Then
                ' cmbGroup.Value picks the code column. Values 1 to 6 pick cmb1Code to cmb6Code, 7
                ' PositionCode, 8 LevelCode, 9 ContractID, 10 EmptypeCode and 11
                ' TypeProcessSalaryCode; any other value adds nothing. For example, value 7 with
                ' limits A01 and B05 gives " and PositionCode >= 'A01' and PositionCode <= 'B05'
                ' ". That is an inclusive text range.
                Select Case cmbGroup.Value

                    Case 1
                        ' Appending "" turns a missing limit into an empty string instead of
                        ' raising an error, and the quotes are doubled as in WhereYMP.
                        WhereGroup = " and cmb1Code >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb1Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "'  "
                    Case 2
                        WhereGroup = " and cmb2Code >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb2Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 3
                        WhereGroup = " and cmb3Code>= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb3Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 4
                        WhereGroup = " and cmb4Code>= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb4Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 5
                        WhereGroup = " and cmb5Code>= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb5Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 6
                        WhereGroup = " and cmb6Code >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and cmb6Code <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 7
                        WhereGroup = " and PositionCode >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and PositionCode <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 8
                        WhereGroup = " and LevelCode >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and LevelCode <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 9
                        WhereGroup = " and ContractID >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and ContractID <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 10
                        WhereGroup = " and EmptypeCode >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and EmptypeCode <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "
                    Case 11
                        WhereGroup = " and TypeProcessSalaryCode >= '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and TypeProcessSalaryCode <= '" & Replace(cmbLimit2.Value & "", "'", "''") & "' "

                End Select
            ElseIf rdiPersonCode.Checked = True Then
                ' The Text of both person boxes is checked, but the trimmed Value is what goes
                ' into the SQL. If both are filled, the condition is an inclusive code range; if
                ' only one is filled, it is an equality on that code; if neither is filled,
                ' nothing is added.
                If Not cmbPerson1.Text = "" And Not cmbPerson2.Text = "" Then
                    WhGroup = WhGroup + " and PNT_Person.PersonCode >='" & Replace(Trim(cmbPerson1.Value), "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(Trim(cmbPerson2.Value), "'", "''") & "' "
                    ' WhereGroup1 gets the same text as WhGroup, and WhereGroup1 is the one joined
                    ' into the queries below.
                    WhereGroup1 = WhereGroup1 + " and PNT_Person.PersonCode >='" & Replace(Trim(cmbPerson1.Value), "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(Trim(cmbPerson2.Value), "'", "''") & "' "
                Else
                    If Not cmbPerson1.Text = "" Then
                        WhGroup = WhGroup + " and PNT_Person.PersonCode ='" & Replace(Trim(cmbPerson1.Value), "'", "''") & "' "
                        WhereGroup1 = WhereGroup1 + " and PNT_Person.PersonCode ='" & Replace(Trim(cmbPerson1.Value), "'", "''") & "'  "

                    End If
                    If Not cmbPerson2.Text = "" Then
                        WhGroup = WhGroup + " and PNT_Person.PersonCode ='" & Replace(Trim(cmbPerson2.Value), "'", "''") & "' "
                        WhereGroup1 = WhereGroup1 + " and PNT_Person.PersonCode ='" & Replace(Trim(cmbPerson2.Value), "'", "''") & "'  "

                    End If
                End If
            End If
            ' Both branches build the same subquery: persons who have a PRT_DataPay row with ChkPF
            ' 'True' and who pass the user, group, person and date filters. The checked option
            ' only adds WherePersonStatus1. Every fragment after WhereUser begins with " and", so
            ' WhereUser must supply the first condition of the Where clause.
            If chkResign_N.Checked = True Then
                Wh = "  PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " + _
              "INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company " + _
    " LEFT OUTER JOIN    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID " + _
    "LEFT OUTER JOIN      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = " + _
    "PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = " + _
 "PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " + _
    "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " + _
                 WhereUser + WhereGroup & WhereGroup1 & WherePFDate & WherePersonStatus1 & " and PRT_DataPay.ChkPF = 'True') "

            Else
                ' This is the same subquery as the branch above, without WherePersonStatus1.
                Wh = "  PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " + _
              "INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company " + _
    " LEFT OUTER JOIN    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID " + _
    "LEFT OUTER JOIN      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = " + _
    "PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = " + _
 "PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " + _
    "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " + _
                 WhereUser + WhereGroup & WhereGroup1 & WherePFDate & " and PRT_DataPay.ChkPF = 'True') "
            End If

            ' The grid is detached before the table is refilled and is bound again only after the
            ' fill in either branch.
            GridEX1.DataSource = Nothing

            If chkNewFormate.Checked = True Then
                ' In the new format every row is marked ckh 1. The rows come from PRT_PFRenvenexM,
                ' and WhereYMP is not part of this query. PRM_PFRenvenex is joined ten times, with
                ' the alias numbers one behind the columns: PFRenvenex1_ID uses PRM_PFRenvenex,
                ' PFRenvenex2_ID uses PRM_PFRenvenex_1, and PFRenvenex10_ID uses PRM_PFRenvenex_9.
                strSQL = " select 1 as ckh, PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + '  ' + PNT_Person.LnameT  as NName ,*" + _
                  " FROM       PRT_DataPay RIGHT OUTER JOIN" + _
                         "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" + _
                         " LEFT OUTER JOIN    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" + _
                         " LEFT OUTER JOIN       PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" + _
                         " LEFT OUTER JOIN  PNM_Level ON  PNT_Person.LevelID =  PNM_Level.LevelID" + _
                         " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" + _
                         " LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" + _
                        " LEFT OUTER JOIN          PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" + _
                        " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" + _
                         " LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" + _
                         " LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" + _
                         " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" + _
                         " LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" + _
                         " RIGHT OUTER JOIN         PRM_PFRenvenex AS PRM_PFRenvenex_9 RIGHT OUTER JOIN" + _
                         "   PRM_PFRenvenex RIGHT OUTER JOIN" + _
                         "   PRT_PFRenvenexM ON PRM_PFRenvenex.PFRenvenex_ID = PRT_PFRenvenexM.PFRenvenex1_ID" + _
                         " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexM.PFRenvenex2_ID = PRM_PFRenvenex_1.PFRenvenex_ID" + _
                         " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexM.PFRenvenex3_ID = PRM_PFRenvenex_2.PFRenvenex_ID" + _
                        " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexM.PFRenvenex4_ID = PRM_PFRenvenex_3.PFRenvenex_ID" + _
                        " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexM.PFRenvenex5_ID = PRM_PFRenvenex_4.PFRenvenex_ID" + _
                       " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexM.PFRenvenex6_ID = PRM_PFRenvenex_5.PFRenvenex_ID" + _
                       " LEFT OUTER JOIN" + _
                       "   PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexM.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN    PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexM.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN" + _
                      "   PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexM.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID" + _
                      " ON PRM_PFRenvenex_9.PFRenvenex_ID = PRT_PFRenvenexM.PFRenvenex10_ID ON" + _
                       "    PNT_Person.PersonID = PRT_PFRenvenexM.PersonID" + _
                        " Where " & WhereUser & WhereCompany & WhereGroup & WhereGroup1 & WherePFDate + _
                        " Order by PNT_Person.Personcode  "

                ' Here WhereUser also opens the Where clause, followed by WhereCompany and the
                ' other fragments, so WhereCompany must start with " and" as well.
                daMPF.GetDataset(dsMPF, strSQL, "PPFRenvenex")
                ' The grid binds by dataset and table name, so it picks up whatever GetDataset has
                ' put into PPFRenvenex.
                GridEX1.SetDataBinding(dsMPF, "PPFRenvenex")
            Else
                ' These are rows already saved in PRT_PFRenvenexP for the chosen period, marked ckh
                ' 1. Wh limits them to persons who pass the filters, and the same one-behind alias
                ' mapping applies to PFRenvenex1_ID through PFRenvenex10_ID.
                sqlStr = " select 1 as ckh, PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + '  ' + PNT_Person.LnameT  as NName ,*" + _
                         " FROM         PRM_PFRenvenex AS PRM_PFRenvenex_9 RIGHT OUTER JOIN" + _
                         "   PRM_PFRenvenex RIGHT OUTER JOIN" + _
                         "     PRT_PFRenvenexP ON PRM_PFRenvenex.PFRenvenex_ID = PRT_PFRenvenexP.PFRenvenex1_ID" + _
                         " LEFT OUTER JOIN     PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_1.PFRenvenex_ID" + _
                         " LEFT OUTER JOIN   PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_2.PFRenvenex_ID" + _
                        " LEFT OUTER JOIN   PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_3.PFRenvenex_ID" + _
                         " LEFT OUTER JOIN   PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_4.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON   PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex_5.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN    PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN    PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID ON" + _
                       " PRM_PFRenvenex_9.PFRenvenex_ID = PRT_PFRenvenexP.PFRenvenex10_ID LEFT OUTER JOIN  PNT_Person ON PRT_PFRenvenexP.PersonID = PNT_Person.PersonID " + _
                        " where " & Wh & " and " & WhereYMP & WhereCompany + _
                        " Order by PNT_Person.Personcode "
                ' These are persons from PRT_PFRenvenexM marked ckh 0. The NOT IN drops persons who
                ' have both a pay record and a PRT_PFRenvenexP row for the chosen period, so the two
                ' sets do not overlap. The date range is not applied here.
                strSQL = " select 0 as ckh, PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + '  ' + PNT_Person.LnameT  as NName ,*" + _
                 " FROM      PNM_TypeProcessSalary RIGHT OUTER JOIN" + _
                         "      PNT_Person ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary" + _
                         " LEFT OUTER JOIN       PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" + _
                         " LEFT OUTER JOIN  PNM_Level ON  PNT_Person.LevelID =  PNM_Level.LevelID" + _
                         " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" + _
                           " LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" + _
                        " LEFT OUTER JOIN          PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" + _
                        " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" + _
                         " LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" + _
                         " LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" + _
                         " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" + _
                         " LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" + _
                         " RIGHT OUTER JOIN         PRM_PFRenvenex AS PRM_PFRenvenex_9 RIGHT OUTER JOIN" + _
                         "   PRM_PFRenvenex RIGHT OUTER JOIN" + _
                         "   PRT_PFRenvenexM ON PRM_PFRenvenex.PFRenvenex_ID = PRT_PFRenvenexM.PFRenvenex1_ID" + _
                         " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexM.PFRenvenex2_ID = PRM_PFRenvenex_1.PFRenvenex_ID" + _
                         " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexM.PFRenvenex3_ID = PRM_PFRenvenex_2.PFRenvenex_ID" + _
                        " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexM.PFRenvenex4_ID = PRM_PFRenvenex_3.PFRenvenex_ID" + _
                        " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexM.PFRenvenex5_ID = PRM_PFRenvenex_4.PFRenvenex_ID" + _
                       " LEFT OUTER JOIN  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexM.PFRenvenex6_ID = PRM_PFRenvenex_5.PFRenvenex_ID" + _
                       " LEFT OUTER JOIN" + _
                       "   PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexM.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN    PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexM.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID" + _
                      " LEFT OUTER JOIN" + _
                      "   PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexM.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID" + _
                      " ON PRM_PFRenvenex_9.PFRenvenex_ID = PRT_PFRenvenexM.PFRenvenex10_ID ON" + _
                       "    PNT_Person.PersonID = PRT_PFRenvenexM.PersonID" + _
                        " Where " & WhereUser & WhereCompany & WhereGroup & WhereGroup1 + _
                        " and PNT_Person.PersonID NOT IN (SELECT PRT_DataPay.PersonID FROM  PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID" + _
                        " INNER JOIN PRT_PFRenvenexP ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID where " & WhereYMP & " ) Order by PNT_Person.Personcode  "

                ' Saved rows are fetched first, using Wh and then WhereYMP after an explicit
                ' "and", with WhereCompany appended last. Both calls name PPFRenvenex.
                daMPF.GetDataset(dsMPF, sqlStr, "PPFRenvenex")
                ' This adds the ckh 0 persons from the second query to the same table name.
                daMPF.GetDataset(dsMPF, strSQL, "PPFRenvenex")
                ' Binding happens only after both fills, so the grid shows whatever the table
                ' holds after the second call.
                GridEX1.SetDataBinding(dsMPF, "PPFRenvenex")
            End If


        End If
    End Sub

End Class
