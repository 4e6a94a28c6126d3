' Exports payroll totals to a new Excel worksheet as posting rows with five columns: document
' code, date, account code, amount and description. SPC first builds a pay-period filter and loads
' the cost-center list and the income-to-account mapping into the shared dataset. For each cost
' center and each income group it runs a summing query and writes one sheet row per returned
' group. QuoteLiteral escapes the form's text values that are placed inside SQL string literals.
' When all rows are written, Excel is made visible with the workbook still open.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Imports PayrollNet.ModulClass.PremierData
Imports PayrollNet.ModulClass

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form



    Public Sub SPC()
        Dim Mmm As String
        Dim mData As Mydata
        Dim mData2 As Mydata
        Dim Strsql As String
        Dim dv As DataView
        Dim i1, i2, i3 As Integer
        Dim Mm As Object
        Dim iYear, irowindex, iIncome As Integer
        Dim h As Object
        Dim Excel1 As New Microsoft.Office.Interop.Excel.Application
        Dim WB As Microsoft.Office.Interop.Excel.Workbook
        Dim WS As Microsoft.Office.Interop.Excel.Worksheet
        Dim R1 As Microsoft.Office.Interop.Excel.Range
        Dim iCol As Integer
        Dim conpanyName As String
        Dim DepCode As String
        Dim Checkdata As String
        Dim Gcro, Tmp, Groupname As String
        Dim GG As Boolean
        WB = Excel1.Workbooks.Add
        WS = WB.Worksheets("sheet1")
        Row = 1
        Col = 1


        ' Cells is indexed from A1, and Excel allows indexes past E5, so later rows can be written
        ' through R1 even though the range itself covers only five rows.
        R1 = WS.Range("A1", "E5")
        R1.Cells(1, 1).value = "รหัสเอกสาร"
        R1.Cells(1, 2).value = "วันที่"
        R1.Cells(1, 3).value = "รหัสผังบัญชี"
        R1.Cells(1, 4).value = "จำนวนเงิน"
        R1.Cells(1, 5).value = "คำอธิบายรายการ"

        ' PayYear and PayMonth are joined as text. For year 2024 and months 3 to 6, the first
        ' branch filters between '202403' and '202406'. The second branch picks a single month,
        ' and the third adds the pay period as well.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(Me.ccmYear.Value.Year) & QuoteLiteral(Trim(Me.mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(Me.ccmYear.Value.Year) & QuoteLiteral(Trim(Me.MccMonth2.Value).PadLeft(2, "0")) & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & QuoteLiteral(Trim(Me.mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & CStr(Me.ccmYear.Value.Year) & "'  "
        Else
            TmpYMP = " and PRT_Payment.PayPeriod='" & QuoteLiteral(Trim(Me.ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & QuoteLiteral(Trim(Me.mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & CStr(Me.ccmYear.Value.Year) & "'  "
        End If

        Wh = _Wh()
        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID & " and CostCenterCode <> '000'"
        Try
            ' Empties rows left by an earlier call. On the first call the table does not exist
            ' yet, so the lookup returns Nothing and the error is swallowed.
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex1 As Exception
        End Try
        mData2 = New Mydata(adoConn)
        mData2.GetDataset(ds, sqlStr, "PRM_CostCenterCode")
        sqlStr = "select * from PRM_DetailPaymentSeltalix where ID_Company = " & CompanyID & " and MatGroup <> '' "
        Try
            ds.Tables("PRM_DetailPaymentSPC").Clear()
        Catch ex2 As Exception
        End Try
        mData = New Mydata(adoConn)
        mData.GetDataset(ds, sqlStr, "PRM_DetailPaymentSPC")
        ' The view is re-filtered for each exported row to find the account mapping of the current
        ' income group.
        dv = New DataView(ds.Tables("PRM_DetailPaymentSPC"))
        i2 = 0
        i1 = 0
        i3 = 0
        iCol = 0

        Checkdata = "N"

        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each mdr1 As System.Data.DataRow In ds.Tables("PRM_CostCenterCode").Rows
            iCol = iCol + 1
            ' Builds the two-digit document suffix, so 7 becomes "07". From 100 upward it has
            ' three digits.
            If iCol.ToString.Length < 2 Then
                Tmp = "0" & iCol
            Else
                Tmp = CStr(iCol)
            End If

            GG = False
            For iIncome = 1 To Me.IncomeList.Count

                ' h is placed inside an IN (...) list, both in the query and in the view filter,
                ' so it must be a comma-separated list of IncomeAuto values.
                h = incomenot(iIncome)

                sqlStr = "  SELECT  PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeType AS Expr1, PRM_DetailPaymentSeltalix.MatGroup,  PRM_DetailPaymentSeltalix.Status, PR_ConfigIncome.IncomeAuto  "
                sqlStr += " FROM PRT_DataPay "
                sqlStr += " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                sqlStr += " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                sqlStr += " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                sqlStr += " LEFT OUTER JOIN PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                sqlStr += " LEFT OUTER JOIN PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                sqlStr += " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr += " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & _
                "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                GroupOrderby(1)

                ' Keeps only income types A, E and Z with a non-zero amount. Rows are summed per
                ' unit, type, account group and IncomeAuto.
                sqlStr += (" and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & h & ") ")
                sqlStr += " and PNM_Cmb3.cmb3id = " & mdr1("Cmb2ID") & " and PRM_DetailPaymentSeltalix.MatGroup <> '' "
                sqlStr += " group by PNM_Cmb3.Cmb3ID, PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameT,  PR_ConfigIncome.IncomeType, PRM_DetailPaymentSeltalix.MatGroup,  PRM_DetailPaymentSeltalix.Status , PR_ConfigIncome.IncomeAuto "
                sqlStr += " order by PNM_Cmb3.Cmb3ID"

                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Export")


                ' Maps the month name, in Thai or in English spelled as listed, to a two-digit
                ' month. This month is used for the document code, date and description, not for
                ' the query filter.
                Select Case mccMonth.Text

                    Case "มกราคม", "Janury"
                        Mmm = "01"

                    Case "กุมภาพันธ์", "Febury"
                        Mmm = "02"

                    Case "มีนาคม", "March"
                        Mmm = "03"

                    Case "เมษายน", "Apirl"
                        Mmm = "04"

                    Case "พฤษภาคม", "May"
                        Mmm = "05"

                    Case "มิถุนายน", "June"
                        Mmm = "06"

                    Case "กรกฏาคม", "July"
                        Mmm = "07"

                    Case "สิงหาคม", "Auguest"
                        Mmm = "08"

                    Case "กันยายน", "September"
                        Mmm = "09"

                    Case "ตุลาคม", "October"
                        Mmm = "10"

                    Case "พฤศจิกายน", "November"
                        Mmm = "11"

                    Case "ธันวาคม", "December"
                        Mmm = "12"
                End Select

                ' Years above 2500 are taken as Buddhist Era and shifted by 543, so 2567 becomes
                ' 2024.
                If CDbl(Me.ccmYear.Text) > 2500 Then
                    iYear = CInt(CDbl(Me.ccmYear.Text) - 543)
                Else
                    iYear = CInt(Me.ccmYear.Text)
                End If

                If ds.Tables("Export").Rows.Count = 0 Then
                    Checkdata = "N"
                Else
                    For Each dro As Object In ds.Tables("Export").Rows

                        i3 = i3 + 1
                        i2 = i2 + 1
                        ' dv(0) below is the first mapping row of this income group. Its Status
                        ' decides whether the cost-center code is appended to MatGroup.
                        dv.RowFilter = " incomeauto in (" & h & ")"
                        ' The last two digits of the year are kept, so 2024 becomes "24". With
                        ' voucher "PV", month 03 and counter 05, this gives "PV240305".
                        R1.Cells(1 + i2, 1).value = txtvoucher.Text & (iYear Mod 100).ToString("00") & Mmm & Tmp
                        ' The leading apostrophe makes Excel keep the date and account code as
                        ' text instead of converting them.
                        R1.Cells(1 + i2, 2).value = "'" & Format(calenPayDate.Value, "dd") & "/" & Mmm & "/" & iYear

                        If dv(0).Item("Status") = True Then
                            R1.Cells(1 + i2, 3).value = "'" & dv(0).Item("MatGroup") & mdr1("Costcentercode")


                        Else
                            R1.Cells(1 + i2, 3).value = "'" & dv(0).Item("MatGroup")

                        End If

                        ' Type A is written as a positive amount and type E as a negative one.
                        ' Type Z writes the negated amount on its own row and the positive amount
                        ' in the amount column of the next row. For Z = 500, row n gets -500 and
                        ' row n+1 gets 500.
                        If dro("incometype") & "" = "A" Then

                            R1.Cells(1 + i2, 4).value = Val(dro("amount") & "")

                        ElseIf dro("incometype") & "" = "Z" Then

                            R1.Cells(1 + i2, 4).value = Val(dro("amount") & "") * -1

                            R1.Cells(2 + i2, 4).value = Val(dro("amount") & "")

                        Else

                            R1.Cells(1 + i2, 4).value = Val(dro("amount") & "") * -1


                        End If

                        ' With month 03, year 2024 and cost center 101, this gives "(Payroll
                        ' System Month 03/2024 Group:101)".
                        R1.Cells(1 + i2, 5).value = "(" & "Payroll System Month " & Mmm & "/" & iYear & " " & "Group:" & mdr1("Costcentercode") & ")"

                        Checkdata = "Y"
                        GG = True


                    Next
                End If

            Next

            ' GG records whether any income group wrote rows for this cost center.
            ' The counter is reused by the next cost center only when none of them returned
            ' rows.
            If Not GG Then
                iCol = iCol - 1
            End If
            ' Lets the form repaint and process input between cost centers, because the loop runs
            ' on the UI thread.
            System.Windows.Forms.Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of cost centers done. After 3 of 4 it is Int(0.75 * 100) = 75.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False
        ' Sizes every column to its contents, then shows Excel so the user can review or save the
        ' unsaved workbook.
        Excel1.Columns.AutoFit()
        Excel1.Visible = True


    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal, so O'Neil
    ''' becomes O''Neil. A Nothing input becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function



End Class
