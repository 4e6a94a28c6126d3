' Builds a payroll posting sheet in Excel. For each group code and each cost center it sums
' payment amounts per configured income list, writes debit and credit lines with account codes,
' adds bank fee and salary suspense lines, and closes each group with a total row. Group codes,
' cost centers and the account mapping table are loaded once into the shared dataset ds; queries
' inside the loops then refill the Export and Fee tables. The period filter is built from the
' form's month, year and period controls and stored in TmpYMP before any query runs. The finished
' workbook is saved into a tmpExcel folder under the startup path and then opened. Option Compare
' Text makes every string equality test here, such as the income type and group suffix checks,
' ignore case.
Option Compare Text
Imports System
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports ClosedXML.Excel


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one call and updates the progress bar as it goes. It reads
    ''' form-level state (ds, da, sqlStr, CompanyID, WhereUser, WhereCompany, _Wh, GroupOrderby,
    ''' IncomeList, incomenot, captionListT, PgBar) and overwrites TmpYMP and Wh as it runs.
    ''' </summary>
    Public Sub Summitpk()
        Dim NewRow As DataRow
        Dim PathFile As String

        Dim Fmt1, Fmt2 As String
        Dim objDataRow As Mydata
        Dim objCMB5 As Mydata

        Dim monthyear As String
        Dim monthyear2 As Object
        Dim costcenter As String
        Dim FileName As String
        Dim data As Mydata
        Dim AcctNo As String
        Dim countloop As Double
        Dim countrow As Integer
        ' Sheet row offset. Data lines go to row 1 + CountSum, so after the reset to 0 the first
        ' line lands on row 2 under the header. It keeps growing across all groups and cost
        ' centers.
        Dim CountSum As Integer
        Dim CountHead As Integer
        Dim IncodeSummit As String
        Dim GroupPosition As String
        Dim CoutPerson As Integer
        Dim ObjNumber As Object
        Dim DrData() As DataRow
        Dim PaySeltalix As Mydata
        Dim MatGroup As String
        Dim AcctName As String
        Dim SumHead, SumHead2 As Double
        Dim CountLoopPerson As Integer
        ' Bank fees of the current group, summed over its cost centers. The group's total row adds
        ' this to both the debit and the credit total.
        Dim SumFee As Double
        Dim SumNet As Double
        ' Holds Z amounts whose first-row MatGroup is 62115, so they can be folded into a 23215
        ' credit in the same cost center.
        Dim SumSSO As Double
        Dim PersonCount As Integer
        Dim FeeNet As Double
        Dim DrFeeNet As Double
        Dim CrFeeNet As Double
        ' Credits gathered for the current cost center, which the first Salary Suspense fee line
        ' debits back.
        Dim SumL As Double
        Dim TypeI As Object
        Dim DrSumNet As Double
        Dim CrSumNet As Double
        Dim FileXlsx As String
        Dim Locate As String
        Dim NAM As String
        Dim SumCr As Double
        Dim SumDr As Double
        Dim dialog As FolderBrowserDialog

        ' The workbook stays in memory until SaveAs at the end. Only one sheet is used.
        Dim workbook = New ClosedXML.Excel.XLWorkbook
        Dim worksheet As IXLWorksheet = workbook.Worksheets.Add("sheet1")

        Dim s As New System.Text.StringBuilder

        Row = 1
        Col = 1

        ' Row 1 holds the seven column titles. Columns 6 and 7 carry the debit and credit amounts.
        worksheet.Cell(1, 1).SetValue("กลุ่มบัญชี GL")
        worksheet.Cell(1, 2).SetValue("ชื่อ กลุ่มบัญชี GL")
        worksheet.Cell(1, 3).SetValue("ศูนย์ต้นทุน")
        worksheet.Cell(1, 4).SetValue("รหัสบัญชี")
        worksheet.Cell(1, 5).SetValue("ชื่อบัญชี")
        worksheet.Cell(1, 6).SetValue("จำนวนเงิน Dr")
        worksheet.Cell(1, 7).SetValue("จำนวนเงิน Cr")

        Dim f() As Object


        ' Builds the period filter that every later query appends. With a second month set,
        ' PayYear + PayMonth is compared as text over a range: year 2024 with months 1 and 3 gives
        ' '202401' to '202403'. PadLeft keeps single-digit months two characters wide so the text
        ' range orders correctly.
        If MccMonth2.Text <> "" Then
            Me.TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked Then
            ' Whole-month mode takes every pay period of the chosen month and year.
            Me.TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' Default mode takes one pay period. Doubling single quotes keeps a typed period from
            ' closing the SQL literal.
            Me.TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        ' Wh is the filter that is actually appended to the queries, and it is refreshed from _Wh
        ' on each run.
        Wh = _Wh

        CountSum = 0
        countrow = 0
        CountHead = 0
        ' Each group code is split on "-" later. A code without a hyphen uses the default
        ' account mapping.
        sqlStr = "select * from PNM_CMB5 where Cmb5Code <> '-' and Cmb5Code <> '00' "
        Try
            ' The Clear is inside Try because on the first run the table does not exist yet, so
            ' ds.Tables returns Nothing and the error is swallowed. On later runs it drops the
            ' previous rows before reloading. The same pattern is used for every table below.
            ds.Tables("PNM_CMB5").Clear()
        Catch ex As Exception

        End Try
        objCMB5 = New Mydata(adoConn)
        ' The group codes loaded here drive the outer loop. Codes '-' and '00' are excluded.
        objCMB5.GetDataset(ds, sqlStr, "PNM_CMB5")

        ' The current company's cost centers drive the inner loop, and the same list is reused for
        ' every group.
        sqlStr = "select * from PRM_CostCenterCode where CostCenterCode <> '' and ID_Company = " & CompanyID
        Try
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception

        End Try
        objDataRow = New Mydata(adoConn)
        objDataRow.GetDataset(ds, sqlStr, "CostCenterCode")

        sqlStr = "select * from  PRM_DetailPaymentSeltalix where ID_Company = " & CompanyID & " Order by MatGroup"
        Try
            ds.Tables("PaymentSeltalix").Clear()
        Catch ex As Exception

        End Try
        PaySeltalix = New Mydata(adoConn)
        PaySeltalix.GetDataset(ds, sqlStr, "PaymentSeltalix")

        ' The outer loop writes one block of lines and at most one total row per group code. The
        ' accumulators below restart so each total covers only its own group.
        For Each row1 As DataRow In ds.Tables("PNM_CMB5").Rows
            SumDr = 0
            SumCr = 0
            SumFee = 0
            SumSSO = 0

            ' Appending '-' guarantees that f(1) exists. '100-E' gives {'100','E',''}, so f(1) is
            ' 'E', while '100' gives {'100',''}, so f(1) is empty.
            f = (Trim(row1("Cmb5Code") & "") & "-").Split("-")

            ' Progress is measured over cost centers and restarts at zero for each group.
            PgBar(0) = ds.Tables("CostCenterCode").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each row2 As DataRow In ds.Tables("CostCenterCode").Rows
                ' These are per-cost-center sums. SumSSO is reset here too, so a 62115 amount only
                ' reaches a 23215 credit within the same cost center.
                PersonCount = 0
                FeeNet = 0
                SumNet = 0
                SumL = 0
                SumSSO = 0

                ' Each index selects one income list: incomenot supplies the codes for the IN
                ' clause and captionListT a caption, while IncomeList only sets the count; all are
                ' read from index 1. List order matters, because a 62115 amount must already be in
                ' SumSSO when the 23215 list is processed.
                For objNum As Integer = 1 To IncomeList.Count

                    TypeI = incomenot.Item(objNum)

                    ' Sums Amount per group, cost center, income type and mapping fields for one
                    ' income list, restricted to this group and cost center.
                    ' PRM_DetailPaymentSeltalix.ID_Company is tested in the WHERE clause, so
                    ' payments with no mapping row are not returned here, whereas the fee query
                    ' filters it inside the join.
                    sqlStr = "  SELECT  PNM_Cmb5.Cmb5Code ,PNM_Cmb5.Cmb5NameT,PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr & " FROM PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr & " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr & " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr & " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "

                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)

                    ' TypeI is inserted as it stands, so it must already be a list of quoted codes
                    ' in the '988' form tested further down. Only income types A, E and Z with
                    ' non-zero amounts are taken.
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & TypeI & ") "
                    sqlStr += " and PNM_Cmb5.Cmb5Code ='" & (row1("Cmb5Code") & "").Replace("'", "''") & "'   and PRM_CostCenterCode.CostCenterCode ='" & (row2("CostCenterCode") & "").Replace("'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID

                    sqlStr += " group by PNM_Cmb5.Cmb5Code ,PNM_Cmb5.Cmb5NameT,PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description ,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.Status"
                    sqlStr += " order by PNM_Cmb5.Cmb5Code "
                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    monthyear2 = captionListT.Item(objNum) & ""

                    ' An income list with no payments for this group and cost center writes
                    ' nothing.
                    If ds.Tables("Export").Rows.Count = 0 Then
                        Continue For
                    Else
                        AcctName = ""
                        AcctNo = ""
                        If f(1) = "E" Then
                            ' If MatGroup has no mapping row, AcctName and AcctNo stay blank.
                            DrData = ds.Tables("PaymentSeltalix").Select(" MatGroup= '" & Trim(ds.Tables("Export").Rows(0)("MatGroup") & "").Replace("'", "''") & "' ")
                            If DrData.Length <> 0 Then
                                AcctName = "" & Trim(DrData(0)("NameFunds") & "")
                                AcctNo = "" & Trim(DrData(0)("Account_1") & "")
                            End If
                        ElseIf f(1) = "I" Then
                            DrData = ds.Tables("PaymentSeltalix").Select(" MatGroup= '" & Trim(ds.Tables("Export").Rows(0)("MatGroup") & "").Replace("'", "''") & "' ")
                            If DrData.Length <> 0 Then
                                AcctName = "" & Trim(DrData(0)("CC_SeparationCode") & "")
                                AcctNo = "" & Trim(DrData(0)("CodeFunds") & "")
                            End If

                        Else
                            AcctName = "" & Trim(ds.Tables("Export").Rows(0)("MatGroup") & "")
                            AcctNo = "" & Trim(ds.Tables("Export").Rows(0)("Remark") & "")
                        End If

                        ' Each result row becomes one sheet line. countrow and CountSum both
                        ' advance, but only CountSum positions the cells.
                        For Each row0 As Object In ds.Tables("Export").Rows
                            countrow = countrow + 1
                            CountSum = CountSum + 1
                            worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row0("Cmb5Code") & ""))
                            worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row0("Cmb5NameT") & ""))
                            worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                            ' Column 4 receives AcctName and column 5 receives AcctNo, as chosen
                            ' above.
                            worksheet.Cell(1 + CountSum, 4).SetValue(AcctName)
                            worksheet.Cell(1 + CountSum, 5).SetValue(AcctNo)

                            ' The income type is read from each row. MatGroup is read from the
                            ' first result row.
                            ObjNumber = row0("incometype") & ""

                            ' Type A is a debit and is also counted in SumNet, which later feeds
                            ' the Salary Suspense credit.
                            If ObjNumber = "A" Then
                                worksheet.Cell(1 + CountSum, 6).SetValue(Val(row0("amount") & ""))
                                worksheet.Cell(1 + CountSum, 7).SetValue("")

                                SumNet = SumNet + Val(row0("amount") & "")
                                SumDr = SumDr + Val(row0("amount") & "")


                            ElseIf ObjNumber = "Z" Then
                                ' Type Z is a debit. If the first row's MatGroup is 62110, a
                                ' matching credit line to 23210 follows, so 500 becomes Dr 500 and
                                ' Cr 500 and both sums rise by 500. If it is 62115, the amount is
                                ' only held in SumSSO.
                                worksheet.Cell(1 + CountSum, 6).SetValue(Val(row0("amount") & ""))
                                worksheet.Cell(1 + CountSum, 7).SetValue("")
                                SumDr = SumDr + Val(row0("amount") & "")
                                monthyear = ds.Tables("Export").Rows(0)("MatGroup") & ""

                                If monthyear = "62110" Then
                                    CountSum = CountSum + 1
                                    worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row0("Cmb5Code") & ""))
                                    worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row0("Cmb5NameT") & ""))
                                    worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))

                                    worksheet.Cell(1 + CountSum, 4).SetValue("23210")
                                    worksheet.Cell(1 + CountSum, 5).SetValue("Accrued Social  Security Fund-Company")

                                    worksheet.Cell(1 + CountSum, 6).SetValue("")
                                    worksheet.Cell(1 + CountSum, 7).SetValue(Val(row0("amount") & ""))
                                    SumCr = SumCr + Val(row0("amount") & "")
                                ElseIf monthyear = "62115" Then
                                    ' No sheet line is added here; the held amount only reappears
                                    ' inside a later 23215 credit.
                                    SumSSO = SumSSO + Val(row0("amount") & "")

                                End If

                            Else

                                ' Because the query allows only A, E and Z, this branch handles
                                ' type E rows, which are posted as credits.
                                monthyear = ds.Tables("Export").Rows(0)("MatGroup") & ""

                                ' A 23215 credit absorbs SumSSO. With 300 held and a 700 row,
                                ' column 7 shows 1000 and SumCr grows by 1000, but SumL grows only
                                ' by 700. SumSSO stays set afterwards, so every further 23215 row
                                ' in this cost center includes it again.
                                If monthyear = "23215" Then
                                    worksheet.Cell(1 + CountSum, 6).SetValue("")
                                    worksheet.Cell(1 + CountSum, 7).SetValue(Val(row0("amount") & "") + SumSSO)
                                    SumCr = SumCr + (Val(row0("amount") & "") + SumSSO)
                                    SumL = SumL + Val(row0("amount") & "")
                                Else
                                    worksheet.Cell(1 + CountSum, 6).SetValue("")
                                    worksheet.Cell(1 + CountSum, 7).SetValue(Val(row0("amount") & ""))
                                    SumL = SumL + Val(row0("amount") & "")
                                    SumCr = SumCr + Val(row0("amount") & "")

                                    ' If the current list contains any of the quoted codes '988',
                                    ' '989', '990' or '991', the credit is mirrored by a Salary
                                    ' Suspense pair. The pair is a debit of the amount (into
                                    ' SumNet and SumDr) and an equal credit (into SumL and SumCr),
                                    ' so it nets to zero. The test is a text search on TypeI, so
                                    ' the quotes must be in the stored list.
                                    If TypeI.IndexOf("'988'") > -1 Or TypeI.IndexOf("'989'") > -1 Or TypeI.IndexOf("'990'") > -1 Or TypeI.IndexOf("'991'") > -1 Then
                                        countrow = countrow + 1
                                        CountSum = CountSum + 1
                                        worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row0("Cmb5Code") & ""))
                                        worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row0("Cmb5NameT") & ""))
                                        worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                                        worksheet.Cell(1 + CountSum, 4).SetValue("22905")
                                        worksheet.Cell(1 + CountSum, 5).SetValue("Salary Suspense")
                                        worksheet.Cell(1 + CountSum, 6).SetValue(Val(row0("amount") & ""))
                                        worksheet.Cell(1 + CountSum, 7).SetValue("")
                                        SumNet = SumNet + Val(row0("amount") & "")
                                        SumDr = SumDr + Val(row0("amount") & "")

                                        countrow = countrow + 1
                                        CountSum = CountSum + 1
                                        worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row0("Cmb5Code") & ""))
                                        worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row0("Cmb5NameT") & ""))
                                        worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                                        worksheet.Cell(1 + CountSum, 4).SetValue("22905")
                                        worksheet.Cell(1 + CountSum, 5).SetValue("Salary Suspense")
                                        worksheet.Cell(1 + CountSum, 6).SetValue("")
                                        worksheet.Cell(1 + CountSum, 7).SetValue(Val(row0("amount") & ""))
                                        SumL = SumL + Val(row0("amount") & "")
                                        SumCr = SumCr + Val(row0("amount") & "")
                                    End If
                                End If


                            End If
                        Next

                    End If

                Next

                ' This query only counts rows for income 'A0' to price the bank fee. It joins
                ' PRM_DetailPaymentSeltalix only for this company.
                sqlStr = "  SELECT  PNM_Cmb5.Cmb5Code ,PNM_Cmb5.Cmb5NameT,PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,count(PNT_Person.PersonID) as Personcount  "
                sqlStr = sqlStr & " FROM PRT_DataPay "
                sqlStr = sqlStr & " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                sqlStr = sqlStr & " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                sqlStr = sqlStr & " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                sqlStr = sqlStr & " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto and PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & " "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr = sqlStr & " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                ' count(PNT_Person.PersonID) counts joined payment rows, not distinct people. A
                ' person with several A0 payment rows in the period is therefore counted once per
                ' row.
                sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in ('A0') "

                sqlStr += " and PNM_Cmb5.Cmb5Code ='" & (row1("Cmb5Code") & "").Replace("'", "''") & "'   and PRM_CostCenterCode.CostCenterCode ='" & (row2("CostCenterCode") & "").Replace("'", "''") & "' and PRM_CostCenterCode.ID_Company = " & CompanyID
                sqlStr += " group by PNM_Cmb5.Cmb5Code ,PNM_Cmb5.Cmb5NameT,PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description "

                sqlStr += " order by PRM_CostCenterCode.CostCenterCode "
                Try
                    ds.Tables("Fee").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Fee")

                ' Fee lines are written only when A0 payments exist. Otherwise SumL and SumNet of
                ' this cost center never reach a Salary Suspense line.
                If ds.Tables("Fee").Rows.Count <> 0 Then

                    PersonCount = ds.Tables("Fee").Rows(0)("Personcount")
                    CountSum = CountSum + 1
                    ' The fee is the count times the amount typed in txtPayer, so 12 rows at 15
                    ' gives 180. Val returns 0 for empty or non-numeric text, and the fee lines
                    ' then show 0.
                    FeeNet = PersonCount * Val(txtPayer.Text)
                    SumFee = SumFee + FeeNet
                    worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row1("Cmb5Code") & ""))
                    worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row1("Cmb5NameT") & ""))
                    worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                    worksheet.Cell(1 + CountSum, 4).SetValue("75615")
                    worksheet.Cell(1 + CountSum, 5).SetValue("Bank Charge Fee")
                    ' The fee debit is kept out of SumDr; SumFee adds it to the group total
                    ' instead.
                    worksheet.Cell(1 + CountSum, 6).SetValue(Val(FeeNet & ""))
                    worksheet.Cell(1 + CountSum, 7).SetValue("")

                    CountSum = CountSum + 1
                    worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row1("Cmb5Code") & ""))
                    worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row1("Cmb5NameT") & ""))
                    worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                    worksheet.Cell(1 + CountSum, 4).SetValue("22905")
                    worksheet.Cell(1 + CountSum, 5).SetValue("Salary Suspense")

                    ' This line debits back the credits gathered in SumL, and unlike the fee this
                    ' amount does enter SumDr.
                    worksheet.Cell(1 + CountSum, 6).SetValue(Val(SumL & ""))

                    worksheet.Cell(1 + CountSum, 7).SetValue("")
                    SumDr = SumDr + Val(SumL & "")

                    CountSum = CountSum + 1
                    worksheet.Cell(1 + CountSum, 1).SetValue("" & Trim(row1("Cmb5Code") & ""))
                    worksheet.Cell(1 + CountSum, 2).SetValue("" & Trim(row1("Cmb5NameT") & ""))
                    worksheet.Cell(1 + CountSum, 3).SetValue("" & Trim(row2("CostCenterCode") & ""))
                    worksheet.Cell(1 + CountSum, 4).SetValue("22905")
                    worksheet.Cell(1 + CountSum, 5).SetValue("Salary Suspense")

                    worksheet.Cell(1 + CountSum, 6).SetValue("")
                    ' The fee plus SumNet are credited in one cell, but only SumNet enters SumCr;
                    ' the fee part reaches the credit total through SumFee. With SumNet 10000 and
                    ' a fee of 180 the cell shows 10180, while SumCr grows by 10000.
                    worksheet.Cell(1 + CountSum, 7).SetValue(Val(FeeNet) + Val(SumNet))
                    SumCr = SumCr + Val(SumNet & "")

                End If

                ' DoEvents lets pending window messages run, so the progress bar repaints between
                ' cost centers during this long loop.
                System.Windows.Forms.Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Computes the percentage of cost centers done for this group, so 3 of 8 gives
                    ' Int(37.5) = 37. The guard stops updates once the bar reports its maximum.
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = "รหัสบัญชี >> " & row1("Cmb5Code") & "<<ศูนย์ต้นทุน >> " & row2("CostCenterCode") & "-"
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            ' A total row is written only when the group has debits, so a group with only credits
            ' gets none. Both total cells add SumFee for the reasons given above.
            If SumDr <> 0 Then
                CountSum = CountSum + 1
                worksheet.Cell(1 + CountSum, 1).SetValue("")
                worksheet.Cell(1 + CountSum, 2).SetValue("รวม " & Trim(row1("Cmb5Code") & ""))
                worksheet.Cell(1 + CountSum, 3).SetValue("")
                worksheet.Cell(1 + CountSum, 4).SetValue("")
                worksheet.Cell(1 + CountSum, 5).SetValue("")
                worksheet.Cell(1 + CountSum, 6).SetValue(Val(SumDr & "") + SumFee)
                worksheet.Cell(1 + CountSum, 7).SetValue(Val(SumCr & "") + SumFee)
            End If
        Next
        XtraProgressBar1.Visible = False
        ' Builds a time-stamped name, so a run at 14:05:09 saves TmpData140509.xlsx. Two runs in
        ' the same second share the name.
        NAM = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"

        Locate = ""

        Locate = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists, and that error is ignored.
            MkDir(Locate & "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            ' Every earlier .xlsx in the folder is deleted first. A file that is still open
            ' elsewhere cannot be deleted and is silently kept.
            Dim FileEx() As String = System.IO.Directory.GetFiles(Locate & "\tmpExcel", "*.xlsx")
            For Each SingleFile As String In FileEx
                Try
                    System.IO.File.Delete(SingleFile)
                Catch ex As Exception

                End Try
            Next

            ' If saving fails, the error text is shown and the method goes on.
            workbook.SaveAs(Locate & "\tmpExcel\" & NAM)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' Asks the system to open the saved workbook. Any failure here, including a file that
            ' was never saved, is ignored.
            Process.Start(Locate & "\tmpExcel\" & NAM)
        Catch ex As Exception

        End Try

    End Sub


End Class
