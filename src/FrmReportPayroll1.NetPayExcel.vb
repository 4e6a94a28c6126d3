' Exports net pay for the selected pay period to a new, unsaved Excel workbook, one row per
' employee paid by bank transfer (pay type 'B'). Two queries run: one lists the people with their
' grouping codes and bank details, sorted by the chosen report groups; the other sums each
' person's 'A0' income amounts. The person rows drive the loop, and each one looks up its sum by
' filtering a single DataView on PersonID. The form's period, group and checkbox controls,
' together with shared filter strings, shape the SQL before anything is written to Excel.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMZero As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Slots 1 to 3 receive the three group columns, so the array must already hold at least four
    ''' elements; slot 1 is then overwritten with the full ORDER BY clause used by the person query.
    ''' </summary>
    Dim GroupOrderby() As String

    Private Sub ExportExcel_NetPay()
        Dim xlapp As New Excel.Application
        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet

        Dim Sheet As Integer
        Dim xlRange As Excel.Range
        Dim cntt As Integer
        Dim icol As Integer
        Dim i() As Long


        Dim dsDay As New DataSet()
        Dim AD As New Mydata(adoConn)

        Dim dsresult As New DataSet
        Dim dt_ As New Mydata(adoConn)

        Dim dsPay5 As New DataSet
        Dim dtPay5 As New Mydata(adoConn)

        Dim _WhPeriod As String
        Dim _Where As String
        Dim vWhere As String


        Dim VnfyType As String
        Dim NetAmount As Double

        ' Holds progress counters: index 0 is the total number of person rows and index 1 is the
        ' running count.
        ReDim i(2)

        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        ' Joins the non-empty group columns with commas. If Group1 is empty but Group2 gives X,
        ' the text becomes ",X", and TrimStart reduces it to "X". PersonCode is always appended
        ' last so that ties keep a stable order.
        Dim GroupByParam As String
        GroupByParam = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then GroupByParam = GroupByParam & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then GroupByParam = GroupByParam & "," & GroupOrderby(3) & ""
        GroupByParam = GroupByParam.TrimStart(","c)
        If GroupByParam <> "" Then
            GroupOrderby(1) = " Order by  " & GroupByParam & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' A second month selects a month range. The months are padded to two digits so that the
        ' text comparison of PayYear+PayMonth stays in order: month 3 becomes "03", so YYYY03 to
        ' YYYY06 compares correctly, whereas "10" would otherwise sort before "9".
        If MccMonth2.Text <> "" Then
            _WhPeriod = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            _WhPeriod = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            _WhPeriod = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        ' Stores the extra filter from _Wh in the shared Wh string, which the person query
        ' concatenates below.
        Wh = _Wh()

        If chkNoZero.Checked Then
            _Where = " and amount <> 0 "
        Else
            _Where = ""
        End If

        If chkN.Checked Then
            VnfyType = " and amount < 0 "
        Else
            VnfyType = ""
        End If

        ' Restricts the list to people who have an 'A0' payment of zero in the same period. When
        ' the box is unchecked, vWhere stays Nothing and adds no text to the query.
        If ChkMZero.Checked Then
            vWhere = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & _WhPeriod & " ) "
        End If

        ' The zero, negative and A0-zero filters (and Wh) appear only in this person list. The sum
        ' query below omits them, so they decide who gets a row, not what amount is summed.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,   PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,   PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,   PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,   PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,   PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & _WhPeriod & Wh & _Where & VnfyType & vWhere & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        ' The empty Catch allows for the table not existing yet on this fresh DataSet.
        Try
            dsDay.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        AD.GetDataset(dsDay, sqlStr, "PersonCode")
        ' Totals every 'A0' payment per person over the same period and company. These totals fill
        ' the net-pay column.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       Where " & WhereUser & WhereCompany & _WhPeriod & "  and PRT_Payment.IncomeAuto = 'A0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & "   GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"

        Try
            dsresult.Tables("Excel").Clear()
        Catch ex As Exception
        End Try

        dt_.GetDataset(dsresult, sqlStr, "Excel")


        Dim dvResult As DataView = New DataView(dsresult.Tables("Excel"))
        ' Excel is already running at this point, so it is quit before the message is shown and
        ' the method exits.
        If dvResult.Count <= 0 Then
            xlapp.Quit()
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "") : Exit Sub
        End If

        xlBook = xlapp.Workbooks.Add
        xlSheet = xlBook.Worksheets("sheet1")


        Sheet = dsDay.Tables("PersonCode").Rows.Count

        ' When no people match, the workbook that was just added is closed without saving, and
        ' Excel is quit.
        If Sheet = 0 Then xlBook.Close(False) : xlapp.Quit() : MsgBox("ไม่มีข้อมูลส่งออก") : Exit Sub

        ' The range is anchored at A1, so Cells(row, col) indices map directly to sheet rows and
        ' columns.
        xlRange = xlSheet.Range("A1", "AZ" & CType(Sheet, String))

        cntt = 1
        icol = 4

        xlRange.Cells(1, 1).value = "รหัสพนักงาน"
        xlRange.Cells(1, 2).value = "ชื่อ"
        ' LabelT(0) and LabelT(1) head the two grouping columns that are filled from Cmb1 and
        ' Cmb2.
        xlRange.Cells(1, 3).value = LabelT(0)
        xlRange.Cells(1, 4).value = LabelT(1)
        xlRange.Cells(1, 5).value = "เงินได้สุทธิ"
        xlRange.Cells(1, 6).value = "เลขที่บัญชี"
        xlRange.Cells(1, 7).value = "ชื่อธนาคาร"
        xlRange.Cells(1, 8).value = "สาขา"


        ' cntt starts on the header row and is incremented before each person is written, so the
        ' first person lands on row 2. icol is reset to 0 for each person.
        cntt = 1
        icol = 0
        Dim Cnt As Integer
        i(0) = 0
        i(1) = 0
        i(2) = 0
        i(0) = dsDay.Tables("PersonCode").Rows.Count
        Me.XtraProgressBar1.Visible = True
        Me.XtraProgressBar1.BarValue = 0

        ' DoEvents keeps the form repainting and the progress bar moving during a long export.
        For Each dtRow As DataRow In dsDay.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            i(1) = i(1) + 1

            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                ' The bar shows percent done. For example, the 3rd of 12 rows gives Int(3 / 12 *
                ' 100) = 25. Updates stop once the bar reaches BarMax.
                Me.XtraProgressBar1.BarValue = Int(i(1) / i(0) * 100)
                Me.XtraProgressBar1.TextBegin = dtRow("PersonCode") & "  "
                Me.XtraProgressBar1.BarPerformStep(False)
            End If
            icol = 0
            cntt = cntt + 1


            icol = icol + 1
            ' The leading apostrophe makes Excel store the code as text, which keeps leading
            ' zeros.
            xlRange.Cells(cntt, icol).value = "'" & dtRow("PersonCode")
            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("FNAmeT") & " " & dtRow("LNameT")
            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("Cmb1Code") & " " & dtRow("Cmb1NameT")
            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("Cmb2Code") & " " & dtRow("Cmb2NameT")

            ' Moves to column 5, the net-pay column. It is left blank when no sum is found or the
            ' sum is not positive.
            icol = icol + 1

            ' Reuses the one DataView for every person instead of querying again. The PersonID
            ' value is inserted into the filter unquoted.
            dvResult.RowFilter = "PersonID = " & dtRow("PersonID") & ""
            If dvResult.Count > 0 Then
                ' Appending "" turns a DBNull sum into an empty string, and Val of an empty string
                ' gives 0.
                NetAmount = Val(dvResult(0).Row("SumAmount") & "")
                If NetAmount > 0 Then
                    xlRange.Cells(cntt, icol).value = NetAmount
                End If
            End If


            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("AccountNo")
            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("BankNameT")
            icol = icol + 1
            xlRange.Cells(cntt, icol).value = dtRow("BranchBankNameT")

        Next

        XtraProgressBar1.Visible = False
        ' The workbook is handed to the user visible and unsaved. Saving is left to the user.
        xlapp.Visible = True

    End Sub

End Class
