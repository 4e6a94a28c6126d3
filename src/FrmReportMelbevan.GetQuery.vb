' Builds the FROM and WHERE text of the SQL query behind each report the form prints, choosing the
' tables and filters from the report name it is given. GetQuery reads the form's check boxes,
' radio buttons and date pickers and turns each choice into a fragment that starts with ' and ',
' so fragments can be chained after the first predicate in any order. Most reports then append, in
' turn, form-level filters such as WhereUser, WhereCompany and WhereChkDelete1, the caller's
' TmpWh, the fragments built here, and finally GroupOrderby(1) with any extra sort columns. Some
' sub-choices read the form's rpt_Name instead of the parameter, so rpt_Name must already name the
' report being built when this runs. Option Compare Text makes the string comparisons in this file
' ignore letter case, including the Select Case on the report name.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpRptName picks the branch below. TmpWh is extra predicate text that most branches splice
    ''' in right after the form-level filters, so it must be empty or start with ' and ' like the
    ''' fragments built here. The return value is everything after the SELECT column list: for most
    ''' reports it begins with FROM, and the caller supplies the columns in front of it.
    ''' </summary>
    Public Function GetQuery(ByVal TmpRptName As String, _
                              ByVal TmpWh As String) As String

        ' strQrySelect receives the join chain, which ends in ' Where ', and strWhGroup receives
        ' the predicates plus the ordering. Each Case assigns both before they are joined into the
        ' result.
        Dim strQrySelect As String
        Dim Wh4PersonTmp, whcolumnQuery, Grcolumnquery As String
        ' strOrderBy has no initial value. The WFP_LossGoods cases set it only when a sort radio
        ' button is checked. Where it is left unset, it adds nothing to the concatenated text.
        Dim strWh4Person, strWh4DateQuery, strOrderBy, strWhGroup As String
        Dim WhNoTawi50, WHDate, WhPeriod As String

        ' A NoTawi50 of 0 and a NULL NoTawi50 both pass this filter, so rows that never got a
        ' value are kept along with explicit zeros.
        If chkNoTawi50.Checked = True Then
            WhNoTawi50 = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            WhNoTawi50 = "  "
        End If

        ' With chkNoZero ticked, rows whose amount is zero are dropped. The fragment is spliced
        ' into every branch except the PRT_TmpLossReport query and the two OT reports.
        If chkNoZero.Checked = True Then
            whcolumnQuery = " and amount <> 0 "
        Else
            whcolumnQuery = ""
        End If
        If chkN.Checked = True Then
            WhPeriod = " and amount < 0 "

        Else
            WhPeriod = ""
        End If

        ' Only the report names listed below produce a query. Any other name leaves strQrySelect
        ' and strWhGroup unassigned, so the method returns no FROM or WHERE text.
        Select Case TmpRptName
            ' Repayment listing from the guarantee tables. Rows are limited to the chosen
            ' PayBackDate range, the bank choice, Payback = 1 and PayStatus = 'P'.
            Case Report_Name.รายงานคืนเงินค้ำประกัน
                Dim strBank As String = ""
                ' The bank filter comes from three radio buttons. rbAccAll adds nothing. rbAcc
                ' keeps ToBank = 1 rows and, if a bank is typed, only that BankName. Any other
                ' state keeps ToBank = 0 rows. For example, rbAcc with an empty bank box gives '
                ' and ToBank = 1 ', which matches every bank name.
                If rbAccAll.Checked = True Then
                    strBank = ""
                ElseIf rbAcc.Checked = True Then
                    strBank = " and ToBank = 1 "
                    If mccBankBame.Text <> "" Then
                        ' Single quotes are doubled so the bank name stays inside its quoted
                        ' literal: a name A'B becomes 'A''B' in the SQL text.
                        strBank = strBank & " and BankName = '" & Replace(mccBankBame.Text, "'", "''") & "' "
                    End If

                Else
                    strBank = " and ToBank = 0 "
                End If
                ' Both ends are inclusive (>= and <=). clcSLDate gives the lower bound and
                ' clcELDate the upper, each written into a quoted literal by ConvertDate. If the
                ' start picker is later than the end picker, the range is empty and no rows come
                ' back.
                WHDate = " and PayBackDate  >= '" & ConvertDate(clcSLDate.Value) & "' and PayBackDate <= '" & ConvertDate(clcELDate.Value) & "'  "
                If rbAccAll.Checked = True Then

                    ' The final ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID belongs to the leading
                    ' RIGHT OUTER JOIN and wraps the whole inner chain, so rows survive even
                    ' without a PNM_Cmb5 match. The INNER JOINs drop pay rows that lack a
                    ' PRM_PayType, PRM_BankName, COM_Company, PNT_PersonDetail or guarantee row. A
                    ' person with several WFP_GuaranteeEmpDetail rows appears once per detail row.
                    strQrySelect = " FROM         PNM_Cmb5 RIGHT OUTER JOIN " & _
                                          "                      PRT_DataPay INNER JOIN " & _
                                          "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                          "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                          "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                          "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                          "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                          "                      WFP_GuaranteeEmp ON PRT_DataPay.PersonID = WFP_GuaranteeEmp.PersonID INNER JOIN " & _
                                          "                      WFP_GuaranteeEmpDetail ON WFP_GuaranteeEmp.GuaranteeID = WFP_GuaranteeEmpDetail.GuaranteeID LEFT OUTER JOIN " & _
                                          "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                          "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                          "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                          "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID " & _
                                          " Where  "

                    ' The fragment order matters only at the ends. Form-level filters open the
                    ' predicate right after Where, so the first of them must not begin with ' and
                    ' '. GroupOrderby(1) has to stay last, because the text after it is treated as
                    ' the tail of the statement.
                    strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + strBank + " and Payback = 1 and PayStatus = 'P'  " + GroupOrderby(1)
                Else
                    strQrySelect = " FROM         PNM_Cmb5 RIGHT OUTER JOIN " & _
                                          "                      PRT_DataPay INNER JOIN " & _
                                          "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                          "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                          "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                          "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                          "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                          "                      WFP_GuaranteeEmp ON PRT_DataPay.PersonID = WFP_GuaranteeEmp.PersonID INNER JOIN " & _
                                          "                      WFP_GuaranteeEmpDetail ON WFP_GuaranteeEmp.GuaranteeID = WFP_GuaranteeEmpDetail.GuaranteeID LEFT OUTER JOIN " & _
                                          "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                          "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                          "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                          "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID " & _
                                          " Where  "

                    strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + strBank + " and Payback = 1 and PayStatus = 'P'  " + GroupOrderby(1)
                End If
            ' Three reports share this join chain and bank filter. Each report then gets its own
            ' date rule from the rpt_Name checks below.
            Case Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน, Report_Name.รายงานแสดงการหักเงินค้ำประกัน, Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก
                Dim strBank As String = ""
                ' Same three-way bank filter as the repayment case above, with the same quote
                ' doubling for a typed bank name.
                If rbAccAll.Checked = True Then
                    strBank = ""
                ElseIf rbAcc.Checked = True Then
                    strBank = " and ToBank = 1 "
                    If mccBankBame.Text <> "" Then
                        strBank = strBank & " and BankName = '" & Replace(mccBankBame.Text, "'", "''") & "' "
                    End If

                Else
                    strBank = " and ToBank = 0 "
                End If
                ' This check and the next read the form's rpt_Name, not TmpRptName, so the date
                ' rule follows whatever report the form currently holds. This report uses the
                ' PayDate range and only PayStatus 'N' rows.
                If rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน Then
                    WHDate = " and PayDate >= '" & ConvertDate(clcSLDate.Value) & "' and PayDate <= '" & ConvertDate(clcELDate.Value) & "'  and PayStatus = 'N'  "
                End If
                If rpt_Name = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก Then
                    ' Resigned-staff variant. The IN subquery keeps persons with a PNT_Resign row
                    ' whose ResignDate lies in the picked range, and only PayStatus 'P' rows pass.
                    ' Here the picked dates bound the resignation, not any pay date.
                    WHDate = " and PNT_Person.PersonId In (Select Personid from PNT_Resign Where  ResignDate >= '" & ConvertDate(clcSLDate.Value) & "' and ResignDate <= '" & ConvertDate(clcELDate.Value) & "' )  and PayStatus = 'P'  "
                End If

                ' Same join chain as the repayment query, so rows again repeat once per
                ' WFP_GuaranteeEmpDetail row of the person.
                strQrySelect = " FROM         PNM_Cmb5 RIGHT OUTER JOIN " & _
                                  "                      PRT_DataPay INNER JOIN " & _
                                  "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                  "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                  "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                  "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                  "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                  "                      WFP_GuaranteeEmp ON PRT_DataPay.PersonID = WFP_GuaranteeEmp.PersonID INNER JOIN " & _
                                  "                      WFP_GuaranteeEmpDetail ON WFP_GuaranteeEmp.GuaranteeID = WFP_GuaranteeEmpDetail.GuaranteeID LEFT OUTER JOIN " & _
                                  "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                  "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                  "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                  "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                  "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID " & _
                                  " Where  "
                ' For the detail report neither rpt_Name check above matches, so WHDate stays
                ' unset and no date or PayStatus filter is added; only the bank, amount and caller
                ' filters narrow the rows.
                strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + strBank + GroupOrderby(1)
                ' The resigned-staff report replaces the strWhGroup just built. Its version leaves
                ' out WherePersonStatus1 and strBank, so the bank radio buttons do not narrow this
                ' report.
                If rpt_Name = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก Then
                    strQrySelect = " FROM         PNM_Cmb5 RIGHT OUTER JOIN " & _
                                                  "                      PRT_DataPay INNER JOIN " & _
                                                  "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                                  "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                                  "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                                  "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                  "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                                  "                      WFP_GuaranteeEmp ON PRT_DataPay.PersonID = WFP_GuaranteeEmp.PersonID INNER JOIN " & _
                                                  "                      WFP_GuaranteeEmpDetail ON WFP_GuaranteeEmp.GuaranteeID = WFP_GuaranteeEmpDetail.GuaranteeID LEFT OUTER JOIN " & _
                                                  "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                                  "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                                  "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                                  "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                                  "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                                  "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                                  "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                                  "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                                  "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID " & _
                                                  " Where  "
                    ' WHDate here already carries the resignation subquery and PayStatus = 'P', so
                    ' no separate status fragment is appended.
                    strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + TmpWh + whcolumnQuery + WHDate + GroupOrderby(1)

                End If
            ' Summary for resigned staff that joins their WFP_LossGoods records to pay data and to
            ' the vWSumNetSalary view for a single pay month.
            Case Report_Name.รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก


                Dim FirstYear, FirstMonth, MaxMonth, tmpStrDates As String

                tmpStrDates = CStr(clcSLDate.Value.Year)

                ' Format pads the month to two digits, so month 3 becomes '03'.
                FirstMonth = Format(clcSLDate.Value.Month, "00")
                MaxMonth = "01"
                ' A row must meet both parts. The person resigned within the picked range, and the
                ' loss detail's PayDate lies in that same range.
                WHDate = " And ( WFP_LossGoods.PersonId in ( select PersonID from PNT_Resign  Where ResignDate >=  '" & ConvertDate(clcSLDate.Value) & "' and ResignDate <= '" & ConvertDate(clcELDate.Value) & "' ) ) and WFP_LossGoodsDetail.PayDate >= '" & ConvertDate(clcSLDate.Value) & "' and WFP_LossGoodsDetail.PayDate <= '" & ConvertDate(clcELDate.Value) & "'  "

                Grcolumnquery = ""
                ' Ties vWSumNetSalary to the year and month of the start date only, so the end
                ' picker plays no part in this filter. A start date in month 7 gives PayMonth =
                ' '07', and the year is padded to four digits.
                WhPeriod = " And vWSumNetSalary.PayYear = '" & Format(Year(clcSLDate.Value), "0000") & "' and  vWSumNetSalary.PayMonth = '" & Format(Month(clcSLDate.Value), "00") & "' "
                Dim wh As String = ""

                ' The shop filter applies only when the shop box has text. The control's Value is
                ' inserted unquoted, so it has to render as a numeric ShopId; an empty box keeps
                ' every shop.
                If mccShop.Text <> "" Then
                    wh = " and WFP_LossGoods.ShopId = " & mccShop.Value & " "
                End If
                ' These sort checks run in sequence, so if more than one button is checked the
                ' last one wins. If none is checked, strOrderBy stays unset and the query gets
                ' neither GroupOrderby(1) nor extra sort columns.
                If rbPersonCode.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , ProveDate "
                End If
                If rbShop.Checked = True Then
                    strOrderBy = GroupOrderby(1) + "  , ShopCode , ProveDtae  "
                End If
                If rbInv.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , INV  "
                End If
                ' The INNER JOINs to WFP_LossGoods, WFP_LossGoodsDetail, vWSumNetSalary and
                ' WFM_Shop drop persons with no loss record, no detail row, no salary row or an
                ' unknown shop. Each remaining row pairs one loss detail with one pay row.
                strQrySelect = "   FROM         PNT_Person PNT_Person INNER JOIN " & _
                                                 "                      PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                                 "                      PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                                 "                      PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                                 "                      COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                 "                      PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                 "                      WFP_LossGoods WFP_LossGoods ON PNT_Person.PersonID = WFP_LossGoods.PersonID LEFT OUTER JOIN " & _
                                                 "                      PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                                 "                      WFP_LossGoodsDetail WFP_LossGoodsDetail ON WFP_LossGoods.LossGoodsID = WFP_LossGoodsDetail.LossGoodID INNER JOIN " & _
                                                 "                      vWSumNetSalary vWSumNetSalary ON PRT_DataPay.PersonID = vWSumNetSalary.PersonID INNER JOIN " & _
                                                 "                      WFM_Shop WFM_Shop ON WFP_LossGoods.ShopID = WFM_Shop.ShopID LEFT OUTER JOIN " & _
                                                 "                      PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID Where  "
                ' WherePersonStatus1 is not part of this predicate, so persons are not narrowed by
                ' that filter. WhPeriod and the shop fragment come before the ordering.
                strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + TmpWh + whcolumnQuery + WHDate + WhPeriod + wh + strOrderBy

            ' Two WFP_LossGoods reports share this case. rpt_Name, not TmpRptName, decides which
            ' of the two queries below is built.
            Case Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน, Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก

                ' Same two-part rule as the previous case: resignation within the range and
                ' loss-detail PayDate within the same range.
                WHDate = " And ( WFP_LossGoods.PersonId in ( select PersonID from PNT_Resign  Where ResignDate >=  '" & ConvertDate(clcSLDate.Value) & "' and ResignDate <= '" & ConvertDate(clcELDate.Value) & "' ) ) and WFP_LossGoodsDetail.PayDate >= '" & ConvertDate(clcSLDate.Value) & "' and WFP_LossGoodsDetail.PayDate <= '" & ConvertDate(clcELDate.Value) & "'  "

                Grcolumnquery = ""
                WhPeriod = " And vWSumNetSalary.PayYear = '" & Format(Year(clcSLDate.Value), "0000") & "' and  vWSumNetSalary.PayMonth =xxxxx '" & Format(Month(clcSLDate.Value), "00") & "' "
                If rpt_Name = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน Then
                    Grcolumnquery = " and ( (WFP_LossGoodsDetail.PayDate >= '" & ConvertDate(clcSLDate.Value) & "'  and  WFP_LossGoodsDetail.PayDate <= '" & ConvertDate(clcELDate.Value) & "' ) or (WFP_LossGoods.RecDate >= '" & ConvertDate(clcSLDate.Value) & "'  and  WFP_LossGoods.RecDate <= '" & ConvertDate(clcELDate.Value) & "' ))  and comname = '" & Replace(ComName, "'", "''") & "'  "
                End If

                Dim wh As String = ""

                If mccShop.Text <> "" Then
                    wh = " and WFP_LossGoods.ShopId = " & mccShop.Value & " "
                End If
                If rbPersonCode.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , ProveDate "
                End If
                If rbShop.Checked = True Then
                    strOrderBy = GroupOrderby(1) + "  , ShopCode , ProveDtae  "
                End If
                If rbInv.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , INV  "
                End If
                ' The report named in this check reads PRT_TmpLossReport. That table is only
                ' joined here, so its rows must already be in place for the report to show
                ' anything.
                If rpt_Name = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน Then
                    ' The FROM text ends with an opened IN subquery on PNT_Person. The form-level
                    ' filters that follow are therefore evaluated inside that subquery, against
                    ' PNT_Person alone.
                    strQrySelect = " FROM         PNT_Person PNT_Person INNER JOIN " & _
                                                     "                      PRT_DataPay PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb3 PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb4 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb5 PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb6 PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                                     "                      PNM_EmpType PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                                     "                      PNM_Position PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb1 PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                                     "                      COM_Company COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                                     "                      PNM_Initial PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                                     "                      PRT_TmpLossReport PRT_TmpLossReport ON PNT_Person.PersonID = PRT_TmpLossReport.PersonID LEFT OUTER JOIN " & _
                                                     "                      PNM_Cmb2 PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                                     "                      PRM_PayType PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                                                     "                      PRM_BankName PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                                     "                      PRM_BranchBank PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID where  Pnt_person.PersonID in (select Personid from PNT_Person Where  "
                    ' The leading ')' closes the subquery opened at the end of the FROM text, so
                    ' the two must stay paired. After it, only comname = ComName (with quotes
                    ' doubled) filters the outer rows. TmpWh, the dates, the shop and the check
                    ' boxes do not reach this query.
                    strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + "  )  and comname = '" & Replace(ComName, "'", "''") & "'  " + GroupOrderby(1)

                Else
                    ' Unlike the guarantee chain, PNM_Cmb5 is a plain LEFT OUTER JOIN at the end.
                    ' The INNER JOINs to WFP_LossGoods, WFM_Shop and WFP_LossGoodsDetail give one
                    ' row per loss detail per pay row.
                    strQrySelect = " FROM         PRT_DataPay INNER JOIN " & _
                                          "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                          "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                          "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                          "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                          "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                          "                      WFP_LossGoods ON PRT_DataPay.PersonID = WFP_LossGoods.PersonID INNER JOIN " & _
                                          "                      WFM_Shop ON WFP_LossGoods.ShopID = WFM_Shop.ShopID INNER JOIN " & _
                                          "                                  WFP_LossGoodsDetail ON WFP_LossGoods.LossGoodsID = WFP_LossGoodsDetail.LossGoodID LEFT OUTER JOIN " & _
                                          "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                          "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                          "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                          "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                          "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                          " Where  "
                    ' PAyRemain > 0 keeps only rows that still show a remaining amount. With the
                    ' resignation-and-PayDate rule in WHDate, the report lists open loss balances
                    ' of staff who resigned in the range.
                    strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + wh + " and PAyRemain > 0 " + strOrderBy
                End If


            ' Detail listing of loss records with no date bounds. WHDate is set to an empty
            ' string, so only the shop, amount, caller and form-level filters narrow the rows.
            Case Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย

                WHDate = ""
                Dim wh As String = ""

                If mccShop.Text <> "" Then
                    wh = " and WFP_LossGoods.ShopId = " & mccShop.Value & " "
                End If
                strOrderBy = ""
                If rbPersonCode.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , LossGoodsID , ProveDate "
                End If
                If rbShop.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " ,ShopCode , LossGoodsID , ProveDate "
                End If

                ' Same join chain as the other WFP_LossGoods listings: one row per loss detail per
                ' pay row, with persons lacking a shop or detail row dropped.
                strQrySelect = " FROM         PRT_DataPay INNER JOIN " & _
                                      "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                      "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                      "                      WFP_LossGoods ON PRT_DataPay.PersonID = WFP_LossGoods.PersonID INNER JOIN " & _
                                      "                      WFM_Shop ON WFP_LossGoods.ShopID = WFM_Shop.ShopID INNER JOIN " & _
                                      "                                  WFP_LossGoodsDetail ON WFP_LossGoods.LossGoodsID = WFP_LossGoodsDetail.LossGoodID LEFT OUTER JOIN " & _
                                      "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                      "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                      "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                      "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                      " Where  "
                ' The ordering is fixed to GroupOrderby(1), then LossGoodsID and ProveDate, so
                ' each loss record's detail rows come out together in date order.
                strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + wh + GroupOrderby(1) + " , LossGoodsID , ProveDate "
            Case Report_Name.รายงานสินค้าสูญหายในแต่ละเดือน
                ' Bounds the PayDate column inclusively by the two pickers. Unlike the
                ' resigned-staff cases, no PNT_Resign subquery is added, so every person with a
                ' loss in the range can appear.
                WHDate = " and PayDate >= '" & ConvertDate(clcSLDate.Value) & "' and PayDate <= '" & ConvertDate(clcELDate.Value) & "'  "
                Dim wh As String = ""

                If mccShop.Text <> "" Then
                    wh = " and WFP_LossGoods.ShopId = " & mccShop.Value & " "
                End If
                ' Same sort rules as the resigned-staff summary: the last checked button wins. If
                ' none is checked, the query has neither GroupOrderby(1) nor extra sort columns.
                If rbPersonCode.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , ProveDate "
                End If
                If rbShop.Checked = True Then
                    strOrderBy = GroupOrderby(1) + "  , ShopCode , ProveDtae  "
                End If
                If rbInv.Checked = True Then
                    strOrderBy = GroupOrderby(1) + " , INV  "
                End If

                strQrySelect = " FROM         PRT_DataPay INNER JOIN " & _
                                      "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                      "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                      "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                                      "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                                      "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                                      "                      WFP_LossGoods ON PRT_DataPay.PersonID = WFP_LossGoods.PersonID INNER JOIN " & _
                                      "                      WFM_Shop ON WFP_LossGoods.ShopID = WFM_Shop.ShopID INNER JOIN " & _
                                      "                                  WFP_LossGoodsDetail ON WFP_LossGoods.LossGoodsID = WFP_LossGoodsDetail.LossGoodID LEFT OUTER JOIN " & _
                                      "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                      "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                      "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                      "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                      "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                      " Where  "
                ' WherePersonStatus1 is included here, unlike the resigned-staff summary. Ordering
                ' depends entirely on strOrderBy.
                strWhGroup = WhereUser + WhereCompany + WhereChkDelete1 + WherePersonStatus1 + TmpWh + whcolumnQuery + WHDate + wh + strOrderBy

            ' OT reports by day and by period share one query. Their date range comes from
            ' clcStart and clcEnd, not from the pickers used by the other cases.
            Case Report_Name.รายงานบันทึกโอทีแต่ละวัน, Report_Name.รายงานบันทึกโอทีแต่ละงวด


                ' TmpWh is passed ByVal, so appending the DateRec range changes only this call's
                ' copy, not the caller's string. Both bounds are inclusive.
                TmpWh = TmpWh + " and DateRec >= '" & ConvertDate(clcStart.Value) & "' and DateRec <= '" & ConvertDate(clcEnd.Value) & "'  "

                ' The INNER JOINs to PRT_Payment and PRT_OTDay multiply rows: each OT day of a
                ' person appears once per PRT_Payment row of that person. PRM_Job is a LEFT join,
                ' so OT days without a job stay in.
                strQrySelect = " PRT_DataPay INNER JOIN " & _
                               "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                               "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                               "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                               "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
                               "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " & _
                               "                      PNT_PersonDetail ON PRT_DataPay.PersonID = PNT_PersonDetail.PersonID INNER JOIN " & _
                               "                      PRT_OTDay ON PRT_DataPay.PersonID = PRT_OTDay.PersonID LEFT OUTER JOIN " & _
                               "                      PRM_Job ON PRT_OTDay.JobID = PRM_Job.JobID LEFT OUTER JOIN " & _
                               "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                               "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                               "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                               "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                               "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID    Where  "
                ' strOrderBy is never set on this path, so only GroupOrderby(1) orders the rows.
                ' WherePersonStatus1 comes before WhereChkDelete1 here, and whichever piece comes
                ' first must open the predicate without ' and '.
                strWhGroup = WhereUser + WhereCompany + WherePersonStatus1 + WhereChkDelete1 + TmpWh + GroupOrderby(1) + strOrderBy

        End Select

        ' Joins the FROM chain and the predicate text into the return value. Every assigned piece
        ' is concatenated as is, so any spacing or parentheses must already match across the two
        ' parts.
        GetQuery = strQrySelect + strWhGroup

    End Function

End Class
