' Builds a per-person summary of attendance and leave for one payroll period and stores it in
' PRT_TmpAllLeave. sumALLLeave first checks that the requested year, month and period exist in
' PR_ConfigSetPeriod. It then sums the leave and attendance columns per Personid over the dates in
' ccbstartPeriod..ccbendPeriod. Through cExecute it deletes the company's existing rows for that
' period and inserts the new sums, advancing XtraProgressBar1 per row. After committing, it calls
' Sumtimesheet with the same arguments. It works through the form-level ds, da, sqlStr, cExecute
' and PgBar state.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form
#Region "Report AllLeave"

    ''' <summary>
    ''' TYY, TMM and TPP are quoted into SQL literals. The other parameters, like WhereUser and
    ''' WhereCompany, are raw WHERE fragments joined with no separator, so each must be empty or
    ''' carry its own leading connector such as " AND ...". The fixed date condition added later
    ''' starts with AND, so the combined fragments cannot be empty.
    ''' </summary>
    Public Sub sumALLLeave(ByVal TYY, ByVal TMM, ByVal TPP, ByVal showresing, ByVal TmpAmountZero, ByVal TmpWh, ByVal TmpZero, ByVal TmpZero2, ByVal TmpZeroAmount, ByVal TmpNoTawi50)
        ' Replace doubles each apostrophe so it stays inside the quoted literal; a value O'1
        ' becomes 'O''1'.
        sqlStr = " Select *  From   PR_ConfigSetPeriod where SetPeriodYear ='" & Replace(CStr(TYY), "'", "''") & "'  and SetPeriodMonth='" & Replace(CStr(TMM), "'", "''") & "' and SetPeriodPeriod='" & Replace(CStr(TPP), "'", "''") & "'"
        ' On the first call the "Period" table does not exist yet, so ds.Tables returns Nothing
        ' and Clear throws; the empty Catch ignores that. Later calls clear the old rows, so
        ' GetDataset does not append to them.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Period")
        ' When the period is not configured, the method does nothing: no message, PRT_TmpAllLeave
        ' is untouched and Sumtimesheet is not called.
        If ds.Tables("Period").Rows.Count <> 0 Then
            ' Rows are grouped by Personid, giving one row per person. C_DayAbs_D is summed twice,
            ' the second time as C_DayAbs_D_1, so both target columns get the same total.
            ' TAP_AllLeave is left-joined, but the WHERE tests on its WorkDay and TypeOT drop any
            ' person with no matching leave row.
            sqlStr = " Select  PRT_DataPay.Personid,sum(C_DayAbs_D)as C_DayAbs_D,sum(C_DayInc_D) as C_DayInc_D,sum(LeaveD1)as LeaveD1,"
            sqlStr &= " sum(LeaveD2) as LeaveD2,sum(LeaveD3) as LeaveD3,sum(LeaveD4) as LeaveD4 ,sum(LeaveD5) as LeaveD5 ,"
            sqlStr &= " sum(LeaveD6) as LeaveD6,sum(LeaveD7) as LeaveD7,sum(LeaveD8) as LeaveD8 ,sum(LeaveD9) as LeaveD9,"
            sqlStr &= " sum(LeaveD10) as LeaveD10,sum(LeaveD11) as LeaveD11,sum(LeaveD12) as LeaveD12 ,sum(LeaveD13) as LeaveD13 ,"
            sqlStr &= " sum(LeaveD14) as LeaveD14,sum(LeaveD15) as LeaveD15,sum(LeaveD16) as LeaveD16 ,sum(LeaveD17) as LeaveD17 , "
            sqlStr &= " sum(LeaveD18) as LeaveD18,sum(LeaveD19) as LeaveD19,sum(LeaveD20) as LeaveD20 ,"
            sqlStr &= " sum(C_DayAbs_D) as C_DayAbs_D_1, sum(Beforce_TimeOut) as Beforce_TimeOut , sum(Late_TimeIn) as Late_TimeIn,"
            sqlStr &= "  sum(LeaveI1)as LeaveI1,sum(LeaveI2) as LeaveI2,sum(LeaveI3) as LeaveI3,sum(LeaveI4) as LeaveI4 ,sum(LeaveI5) as LeaveI5 ,"
            sqlStr &= " sum(LeaveI6) as LeaveI6,sum(LeaveI7) as LeaveI7,sum(LeaveI8) as LeaveI8 ,sum(LeaveI9) as LeaveI9,"
            sqlStr &= " sum(LeaveI10) as LeaveI10 FROM         PRT_DataPay INNER JOIN"
            sqlStr &= "       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN"
            sqlStr &= "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN"
            sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN"
            sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN"
            sqlStr &= " TAP_AllLeave ON PRT_DataPay.PersonID = TAP_AllLeave.PersonID LEFT OUTER JOIN"
            sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN"
            sqlStr &= " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN"
            sqlStr &= "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN"
            sqlStr &= "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN"
            sqlStr &= "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN"
            sqlStr &= "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN"
            sqlStr &= " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN"
            sqlStr &= " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN"
            sqlStr &= "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN"
            sqlStr &= "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN"
            sqlStr &= "   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID"
            sqlStr += " Where " & WhereUser & showresing & WhereCompany & TmpAmountZero
            ' Both date bounds are inclusive and compared against the text ConvertDate returns.
            ' Only rows with TypeOT = 'N' count. The Order by makes the inserts run in Personid
            ' order.
            sqlStr += TmpWh & TmpZero & TmpZero2 & TmpZeroAmount & TmpNoTawi50 & " AND (TAP_AllLeave.WorkDay >= '" & ConvertDate(ccbstartPeriod.Value) & "' " & " and TAP_AllLeave.WorkDay <= '" & ConvertDate(ccbendPeriod.Value) & "') AND " & _
                    " (TAP_AllLeave.TypeOT = 'N') " & " Group by PRT_DataPay.Personid Order by    PRT_DataPay.Personid "
            Try
                ds.Tables("TAP_AllLeave").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TAP_AllLeave")

            If ds.Tables("TAP_AllLeave").Rows.Count <> 0 Then
                ' PgBar(0) holds the total row count and PgBar(1) counts finished inserts; their
                ' ratio drives the percentage shown below.
                PgBar(0) = ds.Tables("TAP_AllLeave").Rows.Count
                PgBar(1) = 0

                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                cExecute = New connExecute("")
                Try
                    cExecute.BeginTransaction()
                    ' These rows are deleted in the same transaction as the inserts below, so they
                    ' are only removed once the new rows for this company and period are committed.
                    sql = "delete from PRT_TmpAllLeave where CompanyID =? and PRT_TmpAllLeave.Tmp_Period=? " & " and PRT_TmpAllLeave.Tmp_Month=? " & " and PRT_TmpAllLeave.Tmp_Year=?  "
                    cExecute.sqlStr = sql
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    ' Values bind in the order of the ? placeholders: company, period, month,
                    ' year. Period and month are trimmed and left-padded to two digits, so "3"
                    ' becomes "03". The delete key is read from the form controls, not from TYY,
                    ' TMM and TPP.
                    cExecute.sqlParameter_Value("@p1", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p2", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p3", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "C", ccmYear.Value.Year)

                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                    ' After a rollback the error is shown and the insert step is skipped.
                    MessageBox.Show(ex.Message)
                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    ' Leaving here also skips Sumtimesheet.
                    Exit Sub
                End Try
                Dim cConn As connExecute = New connExecute("")
                cConn.cmdConnection()
                ' There are 43 columns and 43 placeholders, bound by @p1..@p43 in the same order.
                ' Adding a column needs a placeholder and a parameter at the matching position.
                cmdsqlStr = " INSERT INTO PRT_TmpAllLeave(Personid,Tmp_Year,Tmp_Month,Tmp_Period,Tmp_Time,C_DayAbs_D,C_DayInc_D,LeaveD1,LeaveD2,LeaveD3,LeaveD4,LeaveD5,LeaveD6,LeaveD7,LeaveD8,LeaveD9,LeaveD10,LeaveD11,LeaveD12,LeaveD13,LeaveD14,LeaveD15,LeaveD16,LeaveD17,LeaveD18,LeaveD19,LeaveD20,C_DayAbs_D_1,Beforce_TimeOut,Late_TimeIn,LeaveI1,LeaveI2,LeaveI3,LeaveI4,LeaveI5,LeaveI6,LeaveI7,LeaveI8,LeaveI9,LeaveI10,UserName,ComName,CompanyID) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                ' Every pass sets all 43 parameters again before ExecuteNonQuery, so each grouped
                ' row becomes exactly one inserted row.
                For Each sRows As Object In ds.Tables("TAP_AllLeave").Rows
                    cExecute.sqlParameter_Value("@p1", "NM", sRows("Personid"))
                    cExecute.sqlParameter_Value("@p2", "C", ccmYear.Value.Year)
                    cExecute.sqlParameter_Value("@p3", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                    ' Tmp_Time is always written as an empty string.
                    cExecute.sqlParameter_Value("@p5", "NV", "")
                    ' Val converts each summed value to a Double, reading only its leading numeric
                    ' part, before it is passed with the "I" type code.
                    cExecute.sqlParameter_Value("@p6", "I", Val(sRows("C_DayAbs_D")))
                    cExecute.sqlParameter_Value("@p7", "I", Val(sRows("C_DayInc_D")))
                    cExecute.sqlParameter_Value("@p8", "I", Val(sRows("LeaveD1")))
                    cExecute.sqlParameter_Value("@p9", "I", Val(sRows("LeaveD2")))
                    cExecute.sqlParameter_Value("@p10", "I", Val(sRows("LeaveD3")))
                    cExecute.sqlParameter_Value("@p11", "I", Val(sRows("LeaveD4")))
                    cExecute.sqlParameter_Value("@p12", "I", Val(sRows("LeaveD5")))
                    cExecute.sqlParameter_Value("@p13", "I", Val(sRows("LeaveD6")))
                    cExecute.sqlParameter_Value("@p14", "I", Val(sRows("LeaveD7")))
                    cExecute.sqlParameter_Value("@p15", "I", Val(sRows("LeaveD8")))
                    cExecute.sqlParameter_Value("@p16", "I", Val(sRows("LeaveD9")))
                    cExecute.sqlParameter_Value("@p17", "I", Val(sRows("LeaveD10")))
                    cExecute.sqlParameter_Value("@p18", "I", Val(sRows("LeaveD11")))
                    cExecute.sqlParameter_Value("@p19", "I", Val(sRows("LeaveD12")))
                    cExecute.sqlParameter_Value("@p20", "I", Val(sRows("LeaveD13")))
                    cExecute.sqlParameter_Value("@p21", "I", Val(sRows("LeaveD14")))
                    cExecute.sqlParameter_Value("@p22", "I", Val(sRows("LeaveD15")))
                    cExecute.sqlParameter_Value("@p23", "I", Val(sRows("LeaveD16")))
                    cExecute.sqlParameter_Value("@p24", "I", Val(sRows("LeaveD17")))
                    cExecute.sqlParameter_Value("@p25", "I", Val(sRows("LeaveD18")))
                    cExecute.sqlParameter_Value("@p26", "I", Val(sRows("LeaveD19")))
                    cExecute.sqlParameter_Value("@p27", "I", Val(sRows("LeaveD20")))
                    cExecute.sqlParameter_Value("@p28", "I", Val(sRows("C_DayAbs_D_1")))
                    cExecute.sqlParameter_Value("@p29", "I", Val(sRows("Beforce_TimeOut")))
                    cExecute.sqlParameter_Value("@p30", "I", Val(sRows("Late_TimeIn")))
                    cExecute.sqlParameter_Value("@p31", "I", Val(sRows("LeaveI1")))
                    cExecute.sqlParameter_Value("@p32", "I", Val(sRows("LeaveI2")))
                    cExecute.sqlParameter_Value("@p33", "I", Val(sRows("LeaveI3")))
                    cExecute.sqlParameter_Value("@p34", "I", Val(sRows("LeaveI4")))
                    cExecute.sqlParameter_Value("@p35", "I", Val(sRows("LeaveI5")))
                    cExecute.sqlParameter_Value("@p36", "I", Val(sRows("LeaveI6")))
                    cExecute.sqlParameter_Value("@p37", "I", Val(sRows("LeaveI7")))
                    cExecute.sqlParameter_Value("@p38", "I", Val(sRows("LeaveI8")))
                    cExecute.sqlParameter_Value("@p39", "I", Val(sRows("LeaveI9")))
                    cExecute.sqlParameter_Value("@p40", "I", Val(sRows("LeaveI10")))
                    cExecute.sqlParameter_Value("@p41", "NV", UserName)
                    cExecute.sqlParameter_Value("@p42", "NV", ComName)
                    cExecute.sqlParameter_Value("@p43", "NM", CompanyID)
                    cExecute.ExecuteNonQuery("")
                    ' DoEvents lets the form repaint the progress bar during a long loop. It also
                    ' lets other UI events run while the transaction is still open.
                    Application.DoEvents()
                    PgBar(1) += 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' The bar shows a whole-number percentage. For example, 50 of 200 rows
                        ' gives Int(50 / 200 * 100) = 25. The check above stops updates once
                        ' BarValue reaches BarMax.
                        XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                        XtraProgressBar1.TextBegin = ""
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                Next
                ' The delete and all inserts become visible together at this commit.
                cExecute.Commit()
                XtraProgressBar1.Visible = False
                ' Sumtimesheet runs only after a successful commit and receives the original
                ' filter arguments unchanged.
                Sumtimesheet(TYY, TMM, TPP, showresing, TmpAmountZero, TmpWh, TmpZero, TmpZero2, TmpZeroAmount, TmpNoTawi50)
            Else
                ' When no person has leave rows in the range, nothing is deleted, so earlier
                ' PRT_TmpAllLeave rows for the period stay and Sumtimesheet is not called.
                XtraProgressBar1.Visible = False
            End If
        End If

    End Sub

#End Region
End Class
