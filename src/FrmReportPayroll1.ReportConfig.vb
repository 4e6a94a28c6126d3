' Exports the payroll report chosen in MccConfigReport to a new, visible Excel workbook. The
' report's settings row is loaded into drConfigReportPR first, because GetConfigReport and every
' column lookup read from it. A person query is then built from the form's period, group and
' filter controls. Each person gets a code cell, a name cell and 19 configured amount cells, on
' two sheet rows when the setting NLine is 1. Each amount comes from GetIncPerson, which runs its
' own summing query and uses ToIdList to turn the column's income item lists into a numeric IN
' list.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System
Imports System.Drawing.Printing
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, headers, names and lookup columns use the Thai (T) fields; otherwise the
    ''' English (E) fields are used.
    ''' </summary>
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton

    Private Sub GetConfigReportExcel()
        Dim Tp, Wh2 As String
        Dim W, W2, rows As Integer
        Dim i, A, c, d As Integer
        Dim funcCal As Double
        Dim objExcel As New Microsoft.Office.Interop.Excel.Application
        Dim objBooks As Microsoft.Office.Interop.Excel.Workbooks
        Dim objBook As Microsoft.Office.Interop.Excel.Workbook
        Dim objSheets As Microsoft.Office.Interop.Excel.Sheets
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim oRange As Microsoft.Office.Interop.Excel.Range
        Dim selectedValues(2) As Long
        Dim FormatDate As String
        Dim DR As DataRow
        Dim daPersonCode, daIncomeConfig, daExpenseConfig As New Mydata(adoConn)
        Dim dsPersonCode, dsIncomeConfig, dsExpenseConfig As New DataSet
        Dim WhMonth, ExtraLine, WhZero, WhN, WhMZero As String
        Dim YY, MM, wLength As String
        Dim dvExpense, dvIncome, DvMZero As DataView

        dsConfigReportPR.Clear()
        ' The value is forced through CLng, so only a number is placed into the SQL text.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & CLng(MccConfigReport.Value) & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            objExcel.Quit()
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' Must run after drConfigReportPR is set, because it reads that row.
        GetConfigReport()
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        ' The chosen groups are joined with commas, and any leading comma is then trimmed. For
        ' example, Group1 empty and Group2 "b" gives ",b", which becomes "b". PersonCode is always
        ' added as the last sort key.
        Dim AddGroupOrderBy As String = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            AddGroupOrderBy &= "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            AddGroupOrderBy &= "," & GroupOrderby(3) & ""
        End If
        AddGroupOrderBy = AddGroupOrderBy.TrimStart(","c)
        If AddGroupOrderBy <> "" Then
            GroupOrderby(1) = " Order by  " & AddGroupOrderBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If
       
        GetName()
        If MccMonth2.Text <> "" Then
            ' With a second month chosen, the range test compares the text PayYear+PayMonth.
            ' Months are zero-padded so the comparison works as text: month 3 becomes "03", and
            ' year Y gives Y & "03".
            WhMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.Value.Year) & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.Value.Year) & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                WhMonth = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year) & "'  "
            Else
                WhMonth = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year) & "'  "
            End If

        End If
        Wh = _Wh()
        If chkNoZero.Checked = True Then
            WhZero = " and amount <> 0 "
        Else
            WhZero = ""
        End If

        If chkN.Checked = True Then
            WhN = " and amount < 0 "
        Else
            WhN = ""
        End If
        If ChkMZero.Checked Then
            ' Keeps only people who have an income item A0 row with Amount 0 in the same month
            ' filter. The filter is left unset when the box is unchecked.
            WhMZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WhMonth & " ) "
        End If
        If rdoTorE.Checked Then
            Tp = "T"
        Else
            Tp = "E"
        End If

        ' The two queries differ only in picking the English or Thai name columns. DISTINCT is
        ' needed because the join with PRT_Payment yields one row per payment line, and this keeps
        ' one row per person.
        If Tp = "E" Then
            sqlStr = " SELECT DISTINCT   PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                                 " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code,                       PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code,  " & _
                                 " PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE,  " & _
                                 "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE " & _
                                 " FROM         PRT_DataPay INNER JOIN                      " & _
                                 " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      " & _
                                 " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      " & _
                                 " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      " & _
                                 " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " & _
                                 " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      " & _
                                 " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN                      " & _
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
                                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                 " Where " & WhereUser & WhereCompany & WhMonth & Wh & WhZero & WhN & WhMZero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Else
            sqlStr = " SELECT DISTINCT                       PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                 " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code,                       PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code,  " & _
                                 " PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT,  " & _
                                 "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT " & _
                                 " FROM         PRT_DataPay INNER JOIN                      " & _
                                 " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      " & _
                                 " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      " & _
                                 " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      " & _
                                 " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      " & _
                                 " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      " & _
                                 " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN                      " & _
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
                                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                 " Where " & WhereUser & WhereCompany & WhMonth & Wh & WhZero & WhN & WhMZero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        End If
        ' On a new DataSet the table does not exist yet, so Clear fails; the empty Catch lets the
        ' first load go ahead.
        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        daIncomeConfig.GetDataset(dsIncomeConfig, sqlStr, "IncomeConfig")

        ' The workbook is created before the row count is known, so the empty case below must
        ' close it again.
        objBook = objExcel.Workbooks.Add
        objSheet = CType(objBook.Worksheets.Item("sheet1"), Microsoft.Office.Interop.Excel.Worksheet)

        ' With no people to list, the user gets a message and Excel is quit unsaved.
        rows = dsPersonCode.Tables("PersonCode").Rows.Count
        If rows = 0 Then
            objBook.Close(False)
            objExcel.Quit()
            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        ' Cells are indexed relative to A1, so the Cells row and column numbers match the sheet's
        ' own row and column numbers.
        oRange = objSheet.Range("A1", "AZ" & rows)
        W = 1
        If Tp = "E" Then
            oRange.Cells(1, 1).value = "Employee Code"
            oRange.Cells(1, 2).value = "Name-SurName"
        Else
            oRange.Cells(1, 1).value = "รหัสพนักงาน"
            oRange.Cells(1, 2).value = "ชื่อ"
        End If
        W2 = 1
        A = 0
        c = 2
        For i = 1 To 19
            A += 1
            c += 1
            If rdoTorE.Checked Then
                oRange.Cells(W, c).value = drConfigReportPR("Column" & W2 & A & "NameT")
            Else
                oRange.Cells(W, c).value = Trim(drConfigReportPR("Column" & W2 & A & "NameE") & "")
            End If
        Next
        ' A second header row, from Column2{A}Name*, is written only when NLine is 1. Every person
        ' then also takes two sheet rows.
        If drConfigReportPR("NLine") = 1 Then
            W2 = 2
            A = 0
            W += 1
            c = 2
            For i = 1 To 19
                A += 1
                c += 1
                If rdoTorE.Checked Then
                    oRange.Cells(W, c).value = drConfigReportPR("Column" & W2 & A & "NameT")
                Else
                    oRange.Cells(W, c).value = drConfigReportPR("Column" & W2 & A & "NameE")
                End If
            Next
        End If
        W2 = 1
        A = 0
        c = 2
        For Each DR In dsPersonCode.Tables("PersonCode").Rows
            W += 1
            oRange.Cells(W, 1).value = DR.Item("PersonCode")
            If Tp = "E" Then
                oRange.Cells(W, 2).value = DR.Item("FnameE") & " " & DR.Item("LnameE")
            Else
                oRange.Cells(W, 2).value = DR.Item("FnameT") & " " & DR.Item("LnameT")
            End If
            For i = 1 To 19
                A += 1
                c += 1
                ' Each cell sums the income items listed in the column's Field and FieldE
                ' settings. A zero result leaves the cell blank rather than showing 0. A nonzero
                ' result is fetched a second time with the same arguments.
                funcCal = GetIncPerson(DR.Item("PersonID"), Trim(drConfigReportPR("Column" & W2 & A & "Field") & ""), Trim(drConfigReportPR("Column" & W2 & A & "FieldE") & ""))
                If funcCal = 0 Then
                    oRange.Cells(W, c).value = ""
                Else
                    oRange.Cells(W, c).value = GetIncPerson(DR.Item("PersonID"), Trim(drConfigReportPR("Column" & W2 & A & "Field") & ""), Trim(drConfigReportPR("Column" & W2 & A & "FieldE") & ""))
                End If
            Next
            If drConfigReportPR("NLine") = 1 Then
                W += 1
                W2 = 2
                c = 2
                A = 0
                For i = 1 To 19
                    A += 1
                    c += 1
                    funcCal = GetIncPerson(DR.Item("PersonID"), Trim(drConfigReportPR("Column" & W2 & A & "Field") & ""), Trim(drConfigReportPR("Column" & W2 & A & "FieldE") & ""))
                    If funcCal = 0 Then
                        oRange.Cells(W, c).value = ""
                    Else
                        oRange.Cells(W, c).value = GetIncPerson(DR.Item("PersonID"), Trim(drConfigReportPR("Column" & W2 & A & "Field") & ""), Trim(drConfigReportPR("Column" & W2 & A & "FieldE") & ""))
                    End If

                Next
            End If
            c = 2
            A = 0
            W2 = 1
        Next

        ' The workbook is left open and unsaved so the user can view or save it.
        XtraProgressBar1.Visible = False
        objExcel.Visible = True
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollDiff.
    Public Sub GetConfigReport()

        ' Copies the settings row into form fields. NColumn takes the same nLine value that the
        ' export checks as NLine.
        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub
    ''' <summary>
    ''' Returns the signed total for one person over the given income items, using the form's
    ''' current month, period and year. Each amount is multiplied by its IncomeTypeNum, so the sign
    ''' comes from the income setup. The result is 0 when both lists are empty.
    ''' </summary>
    Public Function GetIncPerson(ByVal TmpPersonID As Long, ByVal TmpField As String, ByVal TmpFieldE As String) As Double
        Dim TmpF As String
        Dim TmpPeriod As String
        Dim TmpMonth As String
        Dim TmpYear As String

        ' The period is always part of this filter, even when the export itself chose a month
        ' range or a month-only filter.
        TmpMonth = Trim(mccMonth.Value).PadLeft(2, "0"c)
        TmpYear = ccmYear.Value.Year
        TmpPeriod = ccmPeriod.Text


        If TmpField = "" Then
            If TmpFieldE = "" Then
                GetIncPerson = 0
                Exit Function
            Else
                TmpF = TmpFieldE
            End If
        Else
            If TmpFieldE = "" Then
                TmpF = TmpField
            Else
                ' Both lists are joined with a comma. For example, Field "3" and FieldE "7" give
                ' "3,7".
                TmpF = TmpField & "," & TmpFieldE
            End If

        End If

        ' Only whole numbers get into the IN list. Anything else throws, which stops the export.
        TmpF = ToIdList(TmpF)

        sqlStr = " select sum(  PRT_Payment.Amount *  PR_ConfigIncome.IncomeTypeNum) as Inc From  PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Where ID_Company = " & _
                              CompanyID & " and paymonth = '" & TmpMonth.Replace("'", "''") & "'  and PayPEriod = '" & TmpPeriod.Replace("'", "''") & "' and PayYear = '" & TmpYear.Replace("'", "''") & "' and Personid = " & _
                              TmpPersonID & " and (PRT_Payment.IncomeAuto in ( " & TmpF & " )  ) "

        Try
            ds.Tables("AmountInc").Clear()
        Catch ex As Exception

        End Try

        ' Uses the shared da/ds objects, and clears the AmountInc table before each call so
        ' earlier results are not kept.
        da.GetDataset(ds, sqlStr, "AmountInc")
        Dim TmpRes As Double
        TmpRes = 0

        If ds.Tables("AmountInc").Rows.Count > 0 Then
            ' SUM over no matching rows returns one NULL row. NULL & "" gives "", and Val("") is
            ' 0.
            TmpRes = Val(ds.Tables("AmountInc").Rows(0).Item("Inc") & "")
        End If
        Return TmpRes

    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private ReportNameE As String
    Private ReportNameT As String
    ''' <summary>
    ''' Each comma-separated item is trimmed, parsed as Long, and written back in invariant form.
    ''' For example, " 3, 007" becomes "3,7". An empty item such as in "3,,7", or any non-number,
    ''' raises ArgumentException.
    ''' </summary>
    Private Shared Function ToIdList(ByVal TmpList As String) As String
        Dim TmpIds As New System.Collections.Generic.List(Of String)
        For Each TmpItem As String In TmpList.Split(","c)
            Dim TmpId As Long
            If Not Long.TryParse(Trim(TmpItem), TmpId) Then
                Throw New ArgumentException("Invalid income item list.")
            End If
            TmpIds.Add(TmpId.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", TmpIds)
    End Function

    ' The code of this member is not in this source.
    Private Sub GetName()
    End Sub
End Class
