' Builds a per-person payroll report table for one period. It loads a report configuration row,
' gives an in-memory DataTable its columns, then adds one row for each person returned by a joined
' payroll query. Each row gets its amounts from GetAmount, which sums the payment codes the
' configuration maps to a report column, from GetAmount2 and GetAmount3 for running totals, and
' from GetTimeSheet for attendance figures. TYY, TMM, TPP and WhYMPPayment must be set before
' InsertPayrollReport1 runs, because every query reads them. The helpers overwrite the shared
' sqlStr, so the configuration query must be in it when InsertPayrollReport1 starts, and it is
' replaced afterwards.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports Janus.Windows.UI.CommandBars
Imports Janus.Windows.GridEX
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports excel = Microsoft.Office.Interop.Excel
Imports ClosedXML.Excel

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Made visible by InsertPayrollReport1, moved from 0 towards 100 as people are processed, then
    ''' hidden again.
    ''' </summary>
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    ''' <summary>
    ''' Report year, period and month as text. Each row is stamped with them, and the time-sheet and
    ''' running-total queries filter on them.
    ''' </summary>
    Dim TYY As String
    Dim TPP As String
    Dim TMM As String
    ''' <summary>
    ''' Loader for the report configuration. dsConfigReportPR is cleared and refilled on each run,
    ''' and drConfigReportPR keeps its first row, which supplies the column-to-code mapping and the
    ''' layout values.
    ''' </summary>
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet
    Dim drConfigReportPR As DataRow
    ''' <summary>
    ''' Output table. CreateDataTable gives it its schema, and InsertPayrollReport1 adds one row per
    ''' person.
    ''' </summary>
    Dim dtPayment As DataTable
    ''' <summary>
    ''' Extra WHERE text appended right after other conditions in the person query and in GetAmount,
    ''' so it must be empty or begin with a conjunction such as and.
    ''' </summary>
    Dim WhYMPPayment As String
    Dim Wh As String

    ''' <summary>
    ''' Fills dtPayment for the current period. The configuration must load first, because
    ''' GetConfigReport and every Col value read drConfigReportPR. The person list is read before
    ''' any row is built, so the progress total is known.
    ''' </summary>
    Public Sub InsertPayrollReport1()
        Dim num1 As Long()
        Dim adoPayroll As New Mydata(adoConn)
        Dim rop As DataRow
        Dim i As Double
        Dim dsList As New DataSet

        dsConfigReportPR.Clear()
        ' Runs whatever query the caller left in sqlStr. With no configuration row a message is
        ' shown and the method returns with dtPayment untouched.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()

        ' Any failure while building the schema is discarded. On a repeat call the rows are
        ' cleared first, then adding the first column fails on its existing name, so the existing
        ' table is reused empty.
        Try
            CreateDataTable()
        Catch ex As Exception

        End Try

        ' Distinct people with payment rows. The inner joins list a person only when every joined
        ' lookup table has a matching row. The WHERE clause is pure concatenation, so WhereUser,
        ' WhereCompany, WhYMPPayment and Wh together must form one valid condition.
        sqlStr = "SELECT DISTINCT PRT_Payment.PersonID  " & _
"FROM         PRT_DataPay INNER JOIN " & _
"     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
"  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
"  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
"  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
"  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
"  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
"  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN " & _
"  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " & _
"  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
"  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
"  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID INNER JOIN" & _
"   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
" where  " & WhereUser & WhereCompany & WhYMPPayment & Wh & " Order By PRT_Payment.PersonID "

        ' The list is ordered by PersonID, so the report rows come out in that order.
        adoPayroll.GetDataset(dsList, sqlStr, "PersonID")

        ' Index 0 holds the person count and index 1 the running count for the progress bar.
        ReDim num1(2)
        num1(0) = 0
        num1(1) = 0
        num1(2) = 0

        num1(0) = dsList.Tables("PersonID").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' With no people the loop body never runs, so the division in the progress update never
        ' sees a zero count.
        For Each rop In dsList.Tables("PersonID").Rows
            ' Lets the form repaint and respond between people, since each person costs dozens of
            ' separate queries.
            Application.DoEvents()

            num1(1) += 1
            ' Progress is the truncated percentage done. For example, 3 of 8 people gives
            ' Int(37.5) = 37. Updates stop once the bar reaches its maximum.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then XtraProgressBar1.BarValue = Int(num1(1) / num1(0) * 100) : XtraProgressBar1.BarPerformStep(False)

            ' dr is a shared row variable. The new row takes dtPayment's schema and is added to
            ' the table only after all its values are set.
            dr = dtPayment.NewRow
            dr("PersonID") = rop("PersonID")
            dr("PRYear") = TYY
            dr("PRMonth") = TMM
            dr("PRPeriod") = TPP
            '''''column Allow
            dr("Col101") = GetAmount(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "", rop("PersonID"))
            dr("Col102") = GetAmount(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "", rop("PersonID"))
            dr("Col103") = GetAmount(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "", rop("PersonID"))
            dr("Col104") = GetAmount(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "", rop("PersonID"))
            dr("Col105") = GetAmount(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "", rop("PersonID"))
            dr("Col106") = GetAmount(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "", rop("PersonID"))
            dr("Col107") = GetAmount(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "", rop("PersonID"))
            dr("Col108") = GetAmount(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "", rop("PersonID"))
            dr("Col109") = GetAmount(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "", rop("PersonID"))
            dr("Col110") = GetAmount(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "", rop("PersonID"))
            dr("Col111") = GetAmount(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "", rop("PersonID"))
            dr("Col112") = GetAmount(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "", rop("PersonID"))
            dr("Col113") = GetAmount(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "", rop("PersonID"))
            dr("Col114") = GetAmount(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "", rop("PersonID"))
            dr("Col115") = GetAmount(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "", rop("PersonID"))
            dr("Col116") = GetAmount(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "", rop("PersonID"))
            dr("Col117") = GetAmount(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "", rop("PersonID"))
            dr("Col118") = GetAmount(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "", rop("PersonID"))
            dr("Col119") = GetAmount(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "", rop("PersonID"))
            dr("Col120") = GetAmount(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "", rop("PersonID"))

            '''''column Deduct
            dr("Col201") = GetAmount(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "", rop("PersonID"))
            dr("Col202") = GetAmount(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "", rop("PersonID"))
            dr("Col203") = GetAmount(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "", rop("PersonID"))
            dr("Col204") = GetAmount(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "", rop("PersonID"))
            dr("Col205") = GetAmount(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "", rop("PersonID"))
            dr("Col206") = GetAmount(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "", rop("PersonID"))
            dr("Col207") = GetAmount(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "", rop("PersonID"))
            dr("Col208") = GetAmount(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "", rop("PersonID"))
            dr("Col209") = GetAmount(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "", rop("PersonID"))
            dr("Col210") = GetAmount(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "", rop("PersonID"))
            dr("Col211") = GetAmount(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "", rop("PersonID"))
            dr("Col212") = GetAmount(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "", rop("PersonID"))
            dr("Col213") = GetAmount(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "", rop("PersonID"))
            dr("Col214") = GetAmount(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "", rop("PersonID"))
            dr("Col215") = GetAmount(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "", rop("PersonID"))
            dr("Col216") = GetAmount(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "", rop("PersonID"))
            dr("Col217") = GetAmount(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "", rop("PersonID"))
            dr("Col218") = GetAmount(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "", rop("PersonID"))
            dr("Col219") = GetAmount(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "", rop("PersonID"))
            dr("Col220") = GetAmount(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "", rop("PersonID"))


            ' Each running total sums one payment code over all periods up to the report period.
            ' The code is passed twice so that GetAmount2's empty check passes.
            dr("YTDTax") = GetAmount2("E5", "E5", rop("PersonID"))
            dr("YTDSSF") = GetAmount2("E7", "E7", rop("PersonID"))
            dr("YTDPF") = GetAmount2("E8", "E8", rop("PersonID"))
            dr("YTDPFC") = GetAmount2("A22", "A22", rop("PersonID"))
            ' Empty codes are accepted here because GetAmount3 ignores both code arguments.
            dr("YTDIncTax") = GetAmount3("", "", rop("PersonID"))

            '''''column other
            dr("WorkD") = GetTimeSheet("", "", rop("PersonID"), "WorkD")
            ' Paid holidays are added to worked days, so WorkD holds the sum of both.
            dr("WorkD") = dr("WorkD") + GetTimeSheet("", "", rop("PersonID"), "HolidayPay")
            dr("WorkH") = GetTimeSheet("", "", rop("PersonID"), "WorkH")
            dr("WorkM") = GetTimeSheet("", "", rop("PersonID"), "WorkM")
            dr("OT1H") = GetTimeSheet("", "", rop("PersonID"), "OT1H")
            dr("OT1M") = GetTimeSheet("", "", rop("PersonID"), "OT1M")
            dr("OT2H") = GetTimeSheet("", "", rop("PersonID"), "OT2H")
            dr("OT2M") = GetTimeSheet("", "", rop("PersonID"), "OT2M")
            dr("OT3H") = GetTimeSheet("", "", rop("PersonID"), "OT3H")
            dr("OT3M") = GetTimeSheet("", "", rop("PersonID"), "OT3M")
            dr("OT4H") = GetTimeSheet("", "", rop("PersonID"), "OT4H")
            dr("OT4M") = GetTimeSheet("", "", rop("PersonID"), "OT4M")
            dr("OT5H") = GetTimeSheet("", "", rop("PersonID"), "OT5H")
            dr("OT5M") = GetTimeSheet("", "", rop("PersonID"), "OT5M")
            dr("OT6H") = GetTimeSheet("", "", rop("PersonID"), "OT6H")
            dr("OT6M") = GetTimeSheet("", "", rop("PersonID"), "OT6M")
            ' From here on the report names differ from the time-sheet column names; for example,
            ' ABD reads AbsentD and LED reads LeaveDD.
            dr("ABD") = GetTimeSheet("", "", rop("PersonID"), "AbsentD")
            dr("ABH") = GetTimeSheet("", "", rop("PersonID"), "AbsentH")
            dr("ABM") = GetTimeSheet("", "", rop("PersonID"), "AbsentM")
            dr("LED") = GetTimeSheet("", "", rop("PersonID"), "LeaveDD")
            dr("LEH") = GetTimeSheet("", "", rop("PersonID"), "LeaveDH")
            dr("LEM") = GetTimeSheet("", "", rop("PersonID"), "LeaveDM")
            dr("LAH") = GetTimeSheet("", "", rop("PersonID"), "LateH")
            dr("LAM") = GetTimeSheet("", "", rop("PersonID"), "LateM")
            dr("ERH") = GetTimeSheet("", "", rop("PersonID"), "EarlyH")
            dr("ERM") = GetTimeSheet("", "", rop("PersonID"), "EarlyM")

            dtPayment.Rows.Add(dr)
        Next


        XtraProgressBar1.Visible = False

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollDiff, cFrmReportPayroll.
    Sub CreateDataTable()
        ' Clears any rows, then names the table, adds its columns and puts it into dsPayment.
        ' PersonID is a Long and every amount column is a Double, matching what the amount helpers
        ' return.
        dtPayment.Clear()
        dtPayment.TableName = "PRT_TmpReportPayroll"
        dtPayment.Columns.Add(New DataColumn("PRYear", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRMonth", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRPeriod", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PersonID", GetType(Long)))
        dtPayment.Columns.Add(New DataColumn("Col101", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col102", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col103", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col104", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col105", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col106", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col107", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col108", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col109", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col110", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col111", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col112", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col113", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col114", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col115", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col116", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col117", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col118", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col119", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col120", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col201", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col202", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col203", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col204", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col205", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col206", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col207", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col208", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col209", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col210", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col211", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col212", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col213", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col214", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col215", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col216", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col217", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col218", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col219", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col220", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDIncTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDSSF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPFC", GetType(Double)))
        ' After this the table is reachable by name through dsPayment. A DataTable can belong to
        ' only one DataSet, so adding it again throws.
        dsPayment.Tables.Add(dtPayment)
    End Sub
    ''' <summary>
    ''' Sums one person's payments for a comma-separated list of income codes within the
    ''' WhYMPPayment filter, weighting each amount by the IncomeTypeNum of its code. When both code
    ''' lists are empty, Exit Function leaves the Double result at its default of 0.
    ''' </summary>
    Function GetAmount(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim Mydata As New Mydata(adoConn)
        Dim mDs As New DataSet
        Try
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then
                Exit Function
            Else
                ' Merges the two lists. If only one is filled, it is used alone. If both are
                ' filled, for example 12,15 and 40, the IN list becomes 12,15,40.
                If TmpIncome = "" Then
                    TmpIncome = TmpIncomeE
                Else
                    If TmpIncomeE = "" Then
                    Else
                        TmpIncome = TmpIncome & "," & TmpIncomeE
                    End If
                End If
            End If
            ' Codes are inserted unquoted, so each list must already be numbers separated by
            ' commas.
            sqlStr = "select Sum(Amount * IncomeTypeNum )  as Amount from PRT_Payment " & _
                  "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                  "where PersonID = " & TmpPersonID & " and  PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.IncomeAuto  IN(" & TmpIncome & ")  " & WhYMPPayment
            Mydata.GetDataset(mDs, sqlStr, "TAmount")
            If mDs.Tables("TAmount").Rows.Count > 0 Then
                GetAmount = mDs.Tables("TAmount").Rows(0)!Amount
            Else
                GetAmount = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Sums one person's payments for a single code over every period up to and including the
    ''' report period. TmpIncomeE is used only in the empty check. A null sum, which is what no
    ''' matching rows produce, becomes 0.
    ''' </summary>
    Function GetAmount2(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then Exit Function

            ' The code is quoted, so it must be one code. The period test joins year, month and
            ' period as text and compares them with TYY & TMM & TPP. This orders correctly only
            ' when each part has a fixed width, for example months written as 03 and 10 rather
            ' than 3 and 10.
            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and PRT_Payment.IncomeAuto  IN('" & TmpIncome & "') " _
                & "and PAyYear + PayMonth + PayPeriod <= " & TYY & TMM & TPP & "   and PR_ConfigIncome.ID_Company = " & CompanyID & "  "

            da.GetDataset(ds, sqlStr, "TAmount")
            If ds.Tables("TAmount").Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables("TAmount").Rows(0).Item("Amount")) Then
                Damount = ds.Tables("TAmount").Rows(0).Item("Amount")
            Else
                Damount = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Damount
    End Function
    ''' <summary>
    ''' Sums every payment flagged ChkTax = 1 for the person and company, across all periods, since
    ''' the query has no period filter. Both code arguments are ignored. A null sum becomes 0.
    ''' </summary>
    Function GetAmount3(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and  PRT_Payment.ChkTax = 1   and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            da.GetDataset(ds, sqlStr, "TAmount")
            If ds.Tables("TAmount").Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables("TAmount").Rows(0).Item("Amount")) Then
                Damount = ds.Tables("TAmount").Rows(0).Item("Amount")
            Else
                Damount = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Damount
    End Function
    ''' <summary>
    ''' Copies layout values from drConfigReportPR into fields, so it must run after the
    ''' configuration row is loaded. NColumn is an Integer, so nLine must hold a number. An empty or
    ''' null cell becomes an empty string, which fails that conversion.
    ''' </summary>
    Public Sub GetConfigReport()

        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim dsPayment As New DataSet
    ''' <summary>
    ''' Layout values filled by GetConfigReport from the configuration row.
    ''' </summary>
    Private NColumn As Integer
    Private PaperSize As String
    Private ReportNameE As String
    Private ReportNameT As String

    ' Sum of one PRT_TimeSheet column for the person in the report period (TYY, TMM, TPP).
    Function GetTimeSheet(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long, ByVal TmpField As String) As Double
        ' Only the field name is spliced into the SQL text, so TmpField must be a real
        ' PRT_TimeSheet column. The person and period are passed as parameters, and the two code
        ' arguments are not used.
        Dim t As DataTable = QueryTable("select Sum(" & TmpField & ") as Amount from PRT_TimeSheet where PersonID = @PersonID and TSYear = @TSYear and TSMonth = @TSMonth and TSPeriod = @TSPeriod", _
            "@PersonID", TmpPersonID, "@TSYear", TYY, "@TSMonth", TMM, "@TSPeriod", TPP)
        ' A missing table or an empty result counts as 0.
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return 0
        ' Val of the text form turns a null sum into 0.
        Return Val(t.Rows(0)!Amount & "")
    End Function
End Class
