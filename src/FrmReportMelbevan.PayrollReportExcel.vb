' Builds a payroll report in a new Excel workbook, with one row per person holding code, name, six
' grouping-category columns and salary, then one column per displayed income item holding that
' person's summed payment. A first query collects the distinct persons who match the user,
' company, period and amount filters, sorted by the chosen report groups. A second query fetches
' the displayed income items, which form the header row. For each person, a grouped query returns
' sums in the same IncomeType, IncomeID order, so each sum lands under its header. A progress bar
' tracks the loop, and Excel is shown only after every row is written.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports Janus.Windows.GridEX
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports vb = Microsoft.VisualBasic
Partial  Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shares form-level fields GroupOrderby, Wh, sqlStr, WhereUser, WhereCompany, CompanyID and
    ''' LabelT, and overwrites GroupOrderby(1) with the finished ORDER BY clause.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport()
        Dim Ds As New DataSet, Utily As New Mydata(adoConn), count As Integer
        Dim Dr, Dr1, Dr3 As DataRow
        Dim Wp As String
        Dim DvExcel As DataView, DvIncome As DataView, J, K, Row As Integer, Rng As excel.Range, xlWB As Microsoft.Office.Interop.Excel.Workbook, xlWS As Excel.Worksheet
        Dim DsIncome As New DataSet
        Dim UtilyIncome As New Mydata(adoConn)
        Dim xlApp As New excel.Application
        Dim D(2) As Long, Sb As String
        Dim DsIncomeP As New DataSet
        Dim UtilyIncomeP As New Mydata(adoConn)
        Dim Wh1 As String, Amount As Double
        Dim WhM2 As String, WhZ As String
        ' Quotes are doubled and the month is zero-padded to two characters, so month 3 becomes
        ' "03" and year plus month compare correctly as fixed-width strings.
        Dim Month1 As String = Replace(Trim(mccMonth.Value), "'", "''").PadLeft(2, "0")
        Dim Month2 As String = Replace(Trim(MccMonth2.Value), "'", "''").PadLeft(2, "0")

        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        Sb = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            Sb += ("," & GroupOrderby(2) & "")
        End If

        If GroupOrderby(3) <> "" Then
            Sb += ("," & GroupOrderby(3) & "")
        End If
        ' Removes the leading comma left when Group1 is empty but a later group is set, so ""
        ' followed by ",X" becomes "X".
        Sb = Sb.TrimStart(","c)


        If Sb <> "" Then
            ' PersonCode is always the last sort key, which gives persons inside the same group a
            ' stable order.
            GroupOrderby(1) = " Order by  " & Sb & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If


        ' A second month selects a range of months inside the chosen year. Otherwise chkmonth
        ' selects the whole month, and failing that a single pay period of that month.
        If MccMonth2.Text <> "" Then
            Wp = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Month1 & _
            "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Month2 & "' "
        Else
            If chkmonth.Checked = True Then
                Wp = "  and PRT_Payment.PayMonth='" & Month1 & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                Wp = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "'   and " & _
                "PRT_Payment.PayMonth='" & Month1 & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If


        Wh = _Wh()


        ' These amount filters act on payment rows in the person query, so they decide which
        ' persons appear, not which sums are written.
        If chkNoZero.Checked = True Then
            Wh1 = " and amount <> 0 "
        Else
            Wh1 = ""
        End If
        If chkN.Checked = True Then
            WhZ = " and amount < 0 "
        Else
            WhZ = ""
        End If

        ' Keeps only persons who have an A0 income row with a zero amount in the same period.
        If ChkMZero.Checked = True Then
            WhM2 = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & Wp & " ) "
        End If

        ' DISTINCT collapses the many payment rows per person into one row. The inner joins drop
        ' persons who lack pay data, payment rows or a matching income configuration.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , " & _
         "PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ,Pnt_Person.Salary  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, " & _
         "PNM_Cmb6.Cmb6NAmeT   FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
         "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
         "INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
         "LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
         "LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
         "LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
         "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wp & Wh & Wh1 & WhZ & WhM2 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Try
            Ds.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        Utily.GetDataset(Ds, sqlStr, "PersonCode")


        ' Only items with IncomeShow = 1 become columns, ordered by IncomeType and then IncomeID.
        ' The per-person query uses the same filter and order, which keeps the values aligned with
        ' the headers.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

        Try
            DsIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        UtilyIncome.GetDataset(DsIncome, sqlStr, "IncomeConfig")


        xlWB = xlApp.Workbooks.Add
        xlWS = xlWB.Worksheets("sheet1")


        count = Ds.Tables("PersonCode").Rows.Count
        ' With no persons, the workbook is closed unsaved and Excel is quit before returning, so
        ' no hidden Excel instance is left running.
        If count = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก", MsgBoxStyle.OkOnly)
            xlWB.Close(False)
            xlApp.Quit()
            Exit Sub
        End If
        ' Cells is indexed relative to A1, so row and column numbers past the range bounds still
        ' address the right sheet cells.
        Rng = xlWS.Range("A1", "AZ" & count)
        K = 1
        ' Columns 1 to 9 hold the fixed fields (code, name, six LabelT captions, salary), so the
        ' first income header lands in column 10.
        J = 9
        Rng.Cells(1, 1).value = "รหัสพนักงาน"
        Rng.Cells(1, 2).value = "ชื่อ"
        Rng.Cells(1, 3).value = LabelT(0)
        Rng.Cells(1, 4).value = LabelT(1)
        Rng.Cells(1, 5).value = LabelT(2)
        Rng.Cells(1, 6).value = LabelT(3)
        Rng.Cells(1, 7).value = LabelT(4)
        Rng.Cells(1, 8).value = LabelT(5)
        Rng.Cells(1, 9).value = "อัตราเงินเดือน"
        For Each Dr In DsIncome.Tables("IncomeConfig").Rows
            J += 1
            Rng.Cells(K, J).value = Dr("IncomeNameT")
        Next

        K = 1
        J = 0
        D(0) = 0

        D(1) = 0
        D(2) = 0

        D(0) = Ds.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' Wp is rebuilt with "or ... is null" alternatives because it is placed inside the LEFT
        ' JOIN condition below, where payment columns are null for income items the person has no
        ' payment for.
        If MccMonth2.Text <> "" Then
            Wp = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Month1 & _
            "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Month2 & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "

        Else
            If chkmonth.Checked = True Then
                Wp = "  and ( PRT_Payment.PayMonth='" & Month1 & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "

            Else
                Wp = " and (PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "' or Prt_Payment.PayPeriod is Null  )  and " & _
                "( PRT_Payment.PayMonth='" & Month1 & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If

        ' K counts output rows starting at 2, below the header. J restarts at 0 for each person
        ' and is incremented before each write.
        For Each Dr In Ds.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            D(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of persons done, for example the 50th of 200 persons gives Int(50 /
                ' 200 * 100) = 25.
                XtraProgressBar1.BarValue = Int(D(1) / D(0) * 100)
                XtraProgressBar1.TextBegin = Dr!PersonCode & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            K += 1
            J += 1
            ' The leading apostrophe makes Excel store the code as text, so leading zeros survive.
            Rng.Cells(K, J).value = "'" & Dr("PersonCode")
            J += 1
            Rng.Cells(K, J).value = Dr("FNAmeT") & " " & Dr("LNAmeT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb1Code") & " " & Dr("Cmb1NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb2Code") & " " & Dr("Cmb2NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb3Code") & " " & Dr("Cmb3NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb4Code") & " " & Dr("Cmb4NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb5Code") & " " & Dr("Cmb5NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Cmb6Code") & " " & Dr("Cmb6NameT")
            J += 1
            Rng.Cells(K, J).value = Dr("Salary")
            Try
                DsIncomeP.Tables("Excel").Clear()
            Catch ex As Exception
            End Try
            ' The person and period tests sit in the ON clause rather than WHERE, so every
            ' displayed income item still returns one row. The column count per person therefore
            ' matches the header, and SumAmount is null where nothing was paid.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = " & _
            "PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & Dr("PersonID") & "   OR   " & _
            "PRT_Payment.PersonID IS NULL)   " & Wp & "     )          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "


            UtilyIncomeP.GetDataset(DsIncomeP, sqlStr, "Excel")

            For Each Dr1 In DsIncomeP.Tables("Excel").Rows
                J += 1
                Amount = 0
                ' Only non-zero sums are written. Zero or null sums (Val of "" is 0) leave the
                ' cell empty.
                If Val(Dr1!SumAmount & "") <> 0 Then
                    Amount = Val(Dr1!SumAmount & "")
                    Rng.Cells(K, J).value = Amount
                End If
            Next
            ' Resets the column so the next person's row starts again at column 1.
            J = 0
        Next

        XtraProgressBar1.Visible = False

        ' Excel is made visible only at the end, leaving the unsaved workbook open for the user.
        xlApp.Visible = True
    End Sub

End Class
