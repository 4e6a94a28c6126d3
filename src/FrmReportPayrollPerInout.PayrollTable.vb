' Builds an in-memory payroll report table with one row per selected person, filling configurable
' amount columns, year-to-date totals and time-sheet totals from the database.
' InsertPayrollReport1 drives the work: it loads the chosen report configuration row, prepares
' dtPayment through CreateDataTable, selects the people to include, and then fills each person's
' row by calling GetAmount, GetAmount2, GetAmount3 and GetTimeSheet. The period fields TYY, TMM
' and TPP, and the filter fragments WhYMPPayment and Wh, are shared form state read by these
' queries. They must hold the wanted period and filters before the report is built. Every helper
' call runs its own query, so each person costs many database round trips.
Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.CalendarCombo

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    ''' <summary>
    ''' Report year, period and month as strings. GetAmount2 joins them in year, month, period order
    ''' to form a cut-off, while GetTimeSheet matches each one exactly.
    ''' </summary>
    Dim TYY, TPP, TMM As String
    ''' <summary>
    ''' Result table: CreateDataTable shapes it and adds it to dsPayment, and InsertPayrollReport1
    ''' adds one row per person.
    ''' </summary>
    Dim dtPayment As DataTable
    ''' <summary>
    ''' Raw SQL fragments pasted into WHERE clauses. GetAmount appends WhYMPPayment straight after
    ''' its IN list, so it must be empty or start with its own AND. Wh is only used in the person
    ''' query.
    ''' </summary>
    Dim WhYMPPayment, Wh As String

    ''' <summary>
    ''' Loads the report layout, then fills dtPayment person by person; the form must already hold
    ''' the period and filter state before this is called.
    ''' </summary>
    Sub InsertPayrollReport1()
        Dim daRec As New Mydata(adoConn)
        Dim dt As DataRow
        Dim ds As New DataSet
        ' Cleared first so that rows from an earlier report run cannot stay behind and be picked
        ' up as Rows(0).
        dsConfigReportPR.Clear()

        ' Val with & "" turns an empty or non-numeric selection into 0 instead of raising an
        ' error, so the query still runs and simply finds no matching configuration.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' Without a configuration row there is no column mapping to read, so the user is told and
        ' nothing is built.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first matching configuration row is used; every column mapping below comes from
        ' this single row.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        ' Runs after the configuration row is loaded and before any data query is built.
        GetConfigReport()
        ' On a repeat run, dtPayment already has its columns, so CreateDataTable throws at the
        ' first Columns.Add after clearing the rows. The empty Catch lets the run go on with the
        ' emptied table and its existing columns.
        Try
            CreateDataTable()
        Catch ex As Exception

        End Try

        ' Returns each PersonID once. Because every join is INNER, a person lacking a DataPay row
        ' or any of the lookup rows (Cmb1 to Cmb6, position, employee type, bank, branch, pay
        ' type) is left out of the report.
        sqlStr = "SELECT DISTINCT PRT_Payment.PersonID  " & _
               "FROM  PRT_DataPay INNER JOIN " & _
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
               "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID INNER JOIN " & _
               "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  " & _
               "where  " & WhereUser & WhereCompany & WhYMPPayment & Wh & " Order By PRT_Payment.PersonID "

        ' Loaded into the local ds; each row carries only PersonID, which drives every per-person
        ' query below.
        daRec.GetDataset(ds, sqlStr, "PersonID")

        ' nCN(0) holds the total number of people and nCN(1) the number processed so far. With
        ' zero people the loop never runs, so the division below is never reached.
        Dim nCN() As Long = {0, 0, 0}
        nCN(0) = ds.Tables("PersonID").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dt In ds.Tables("PersonID").Rows
            ' Lets the form repaint and handle input during the long loop, since each person
            ' triggers dozens of queries.
            System.Windows.Forms.Application.DoEvents()

            nCN(1) += 1
            ' Progress is a percentage truncated by Int: for 3 of 8 people, 3 / 8 * 100 = 37.5,
            ' which becomes 37. Once BarValue reaches BarMax it is no longer updated.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(nCN(1) / nCN(0) * 100)
                XtraProgressBar1.BarPerformStep(False)
            End If

            dr = dtPayment.NewRow
            ' The period strings are copied into every row so each row records the period it was
            ' built for.
            dr("PersonID") = dt("PersonID")
            dr("PRYear") = TYY
            dr("PRMonth") = TMM
            dr("PRPeriod") = TPP

            ' Slot n of group 1 reads configuration fields "Column1" & n & "field" and the
            ' matching "fieldE". For example, Col110 uses Column110field and Column110fieldE. The
            ' & "" turns a DBNull setting into an empty string, which GetAmount treats as an
            ' unused column.
            dr("Col101") = GetAmount(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "", dt("PersonID"))
            dr("Col102") = GetAmount(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "", dt("PersonID"))
            dr("Col103") = GetAmount(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "", dt("PersonID"))
            dr("Col104") = GetAmount(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "", dt("PersonID"))
            dr("Col105") = GetAmount(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "", dt("PersonID"))
            dr("Col106") = GetAmount(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "", dt("PersonID"))
            dr("Col107") = GetAmount(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "", dt("PersonID"))
            dr("Col108") = GetAmount(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "", dt("PersonID"))
            dr("Col109") = GetAmount(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "", dt("PersonID"))
            dr("Col110") = GetAmount(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "", dt("PersonID"))
            dr("Col111") = GetAmount(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "", dt("PersonID"))
            dr("Col112") = GetAmount(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "", dt("PersonID"))
            dr("Col113") = GetAmount(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "", dt("PersonID"))
            dr("Col114") = GetAmount(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "", dt("PersonID"))
            dr("Col115") = GetAmount(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "", dt("PersonID"))
            dr("Col116") = GetAmount(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "", dt("PersonID"))
            dr("Col117") = GetAmount(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "", dt("PersonID"))
            dr("Col118") = GetAmount(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "", dt("PersonID"))
            dr("Col119") = GetAmount(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "", dt("PersonID"))
            dr("Col120") = GetAmount(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "", dt("PersonID"))

            ' Group 2 follows the same scheme with the "Column2" prefix, so Col201 reads
            ' Column21field and Col220 reads Column220field.
            dr("Col201") = GetAmount(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "", dt("PersonID"))
            dr("Col202") = GetAmount(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "", dt("PersonID"))
            dr("Col203") = GetAmount(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "", dt("PersonID"))
            dr("Col204") = GetAmount(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "", dt("PersonID"))
            dr("Col205") = GetAmount(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "", dt("PersonID"))
            dr("Col206") = GetAmount(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "", dt("PersonID"))
            dr("Col207") = GetAmount(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "", dt("PersonID"))
            dr("Col208") = GetAmount(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "", dt("PersonID"))
            dr("Col209") = GetAmount(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "", dt("PersonID"))
            dr("Col210") = GetAmount(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "", dt("PersonID"))
            dr("Col211") = GetAmount(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "", dt("PersonID"))
            dr("Col212") = GetAmount(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "", dt("PersonID"))
            dr("Col213") = GetAmount(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "", dt("PersonID"))
            dr("Col214") = GetAmount(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "", dt("PersonID"))
            dr("Col215") = GetAmount(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "", dt("PersonID"))
            dr("Col216") = GetAmount(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "", dt("PersonID"))
            dr("Col217") = GetAmount(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "", dt("PersonID"))
            dr("Col218") = GetAmount(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "", dt("PersonID"))
            dr("Col219") = GetAmount(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "", dt("PersonID"))
            dr("Col220") = GetAmount(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "", dt("PersonID"))

            ' Year-to-date sums up to the report period for single fixed income codes. Both
            ' arguments are the same because GetAmount2 only uses the first one.
            dr("YTDTax") = GetAmount2("E5", "E5", dt("PersonID"))
            dr("YTDSSF") = GetAmount2("E7", "E7", dt("PersonID"))
            dr("YTDPF") = GetAmount2("E8", "E8", dt("PersonID"))
            dr("YTDPFC") = GetAmount2("A22", "A22", dt("PersonID"))
            ' GetAmount3 ignores its two string arguments and sums every payment flagged ChkTax =
            ' 1 for the person, over all periods.
            dr("YTDIncTax") = GetAmount3("", "", dt("PersonID"))

            ' WorkD ends up as the period's WorkD total plus its HolidayPay total, so paid
            ' holidays count as worked days.
            dr("WorkD") = GetTimeSheet("", "", dt("PersonID"), "WorkD")
            dr("WorkD") = dr("WorkD") + GetTimeSheet("", "", dt("PersonID"), "HolidayPay")
            dr("WorkH") = GetTimeSheet("", "", dt("PersonID"), "WorkH")
            dr("WorkM") = GetTimeSheet("", "", dt("PersonID"), "WorkM")

            ' Each overtime kind is stored as a separate hours column and minutes column, each
            ' summed over the period's time-sheet rows.
            dr("OT1H") = GetTimeSheet("", "", dt("PersonID"), "OT1H")
            dr("OT1M") = GetTimeSheet("", "", dt("PersonID"), "OT1M")
            dr("OT2H") = GetTimeSheet("", "", dt("PersonID"), "OT2H")
            dr("OT2M") = GetTimeSheet("", "", dt("PersonID"), "OT2M")
            dr("OT3H") = GetTimeSheet("", "", dt("PersonID"), "OT3H")
            dr("OT3M") = GetTimeSheet("", "", dt("PersonID"), "OT3M")
            dr("OT4H") = GetTimeSheet("", "", dt("PersonID"), "OT4H")
            dr("OT4M") = GetTimeSheet("", "", dt("PersonID"), "OT4M")
            dr("OT5H") = GetTimeSheet("", "", dt("PersonID"), "OT5H")
            dr("OT5M") = GetTimeSheet("", "", dt("PersonID"), "OT5M")
            dr("OT6H") = GetTimeSheet("", "", dt("PersonID"), "OT6H")
            dr("OT6M") = GetTimeSheet("", "", dt("PersonID"), "OT6M")

            ' Target names are shortened here: ABD, LED, LAH and ERH hold the sums of AbsentD,
            ' LeaveDD, LateH and EarlyH.
            dr("ABD") = GetTimeSheet("", "", dt("PersonID"), "AbsentD")
            dr("ABH") = GetTimeSheet("", "", dt("PersonID"), "AbsentH")
            dr("ABM") = GetTimeSheet("", "", dt("PersonID"), "AbsentM")
            dr("LED") = GetTimeSheet("", "", dt("PersonID"), "LeaveDD")
            dr("LEH") = GetTimeSheet("", "", dt("PersonID"), "LeaveDH")
            dr("LEM") = GetTimeSheet("", "", dt("PersonID"), "LeaveDM")
            dr("LAH") = GetTimeSheet("", "", dt("PersonID"), "LateH")
            dr("LAM") = GetTimeSheet("", "", dt("PersonID"), "LateM")
            dr("ERH") = GetTimeSheet("", "", dt("PersonID"), "EarlyH")
            dr("ERM") = GetTimeSheet("", "", dt("PersonID"), "EarlyM")

            ' The row is only added once every column is filled, so a person appears in dtPayment
            ' as one complete row.
            dtPayment.Rows.Add(dr)

        Next
        ' Hidden again only after the loop ends normally. An error thrown inside the loop leaves
        ' the bar showing.
        XtraProgressBar1.Visible = False
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from cFrmReportPayroll.
    Sub CreateDataTable()
        ' Clear removes rows but keeps the columns, so this Sub can only build the schema once per
        ' dtPayment.
        dtPayment.Clear()
        dtPayment.TableName = "PRT_TmpReportPayroll"
        dtPayment.Columns.Add(New DataColumn("PRYear", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRMonth", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRPeriod", GetType(String)))
        ' PersonID is typed Long to match the parameter type of the lookup helpers, while the
        ' period fields stay strings exactly as TYY, TMM and TPP hold them.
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
        ' Year-to-date totals filled by GetAmount2 and GetAmount3.
        dtPayment.Columns.Add(New DataColumn("YTDIncTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDSSF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPFC", GetType(Double)))
        ' Adding the table to dsPayment a second time would throw, which is another reason a
        ' repeat call ends in the Catch of InsertPayrollReport1.
        dsPayment.Tables.Add(dtPayment)
    End Sub
    ''' <summary>
    ''' Returns the signed period total of the listed income items for one person, where each Amount
    ''' is multiplied by its IncomeTypeNum, within the company and the WhYMPPayment filter.
    ''' </summary>
    Function GetAmount(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim Mydata As New Mydata(adoConn)
        Dim mDs As New DataSet
        Try
            ' Neither list is set, so the function leaves without assigning a result and returns
            ' 0, the Double default.
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then
                Exit Function
            Else
                ' The two lists are merged into one. For example, "3,5" and "9" become "3,5,9",
                ' and an empty side is simply dropped so no stray comma appears.
                If TmpIncome = "" Then
                    TmpIncome = TmpIncomeE
                Else
                    If TmpIncomeE = "" Then
                    Else
                        TmpIncome = TmpIncome & "," & TmpIncomeE
                    End If
                End If
            End If
            ' The list is inserted unquoted into IN(...), so both configuration fields must hold
            ' comma-separated numeric IncomeAuto values.
            sqlStr = "select Sum(Amount * IncomeTypeNum )  as Amount from PRT_Payment " & _
                  "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                  "where PersonID = " & TmpPersonID & " and  PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.IncomeAuto  IN(" & TmpIncome & ")  " & WhYMPPayment
            Mydata.GetDataset(mDs, sqlStr, "TAmount")
            If mDs.Tables("TAmount").Rows.Count > 0 Then
                ' The first row's Amount becomes the result.
                GetAmount = mDs.Tables("TAmount").Rows(0)!Amount
            Else
                GetAmount = 0
            End If
        Catch ex As Exception
            ' Any error is shown to the user and 0 is returned, because GetAmount is never
            ' assigned on that path.
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Sums Amount for one quoted income code from the start up to and including the report period,
    ''' without the IncomeTypeNum sign.
    ''' </summary>
    Function GetAmount2(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            ' TmpIncomeE is only used in this emptiness test; the query itself uses TmpIncome
            ' alone.
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then Exit Function

            ' The period cut-off compares the concatenated year, month and period columns against
            ' TYY & TMM & TPP. This gives the right order only when each part has a fixed width,
            ' for example month "03" rather than "3".
            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and PRT_Payment.IncomeAuto  IN('" & TmpIncome & "') " _
                & "and PAyYear + PayMonth + PayPeriod <= " & TYY & TMM & TPP & "   and PR_ConfigIncome.ID_Company = " & CompanyID & "  "

            da.GetDataset(ds, sqlStr, "TAmount")
            ' SUM over no matching rows yields NULL, which is mapped to 0 here, as it is on the
            ' error path.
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
    ''' Sums all tax-flagged payments for the person within the company, with no period limit. Both
    ''' string parameters are unused.
    ''' </summary>
    Function GetAmount3(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            ' Only ChkTax = 1 rows are counted.
            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and  PRT_Payment.ChkTax = 1   and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            da.GetDataset(ds, sqlStr, "TAmount")
            ' A NULL sum, meaning the person has no flagged payments, becomes 0.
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

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim dsPayment As New DataSet

    ' Sum of one PRT_TimeSheet column for the person in the report period (TYY, TMM, TPP).
    Function GetTimeSheet(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long, ByVal TmpField As String) As Double
        ' Person and period go in as parameters, but TmpField is concatenated into the SQL as a
        ' column name, so callers must pass an existing PRT_TimeSheet column. Here TmpIncome and
        ' TmpIncomeE are unused.
        Dim t As DataTable = QueryTable("select Sum(" & TmpField & ") as Amount from PRT_TimeSheet where PersonID = @PersonID and TSYear = @TSYear and TSMonth = @TSMonth and TSPeriod = @TSPeriod", _
            "@PersonID", TmpPersonID, "@TSYear", TYY, "@TSMonth", TMM, "@TSPeriod", TPP)
        ' A missing table or an empty result both count as 0.
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return 0
        ' & "" turns a NULL sum into "", and Val("") gives 0, so a period with no time-sheet rows
        ' yields 0 without an error.
        Return Val(t.Rows(0)!Amount & "")
    End Function
End Class
