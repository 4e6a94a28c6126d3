' Rebuilds two database views that the payroll report reads: a detail view with one row per
' payment line for the chosen pay period, and a year-to-date summary with one row per person. Each
' view goes through the same steps. The SQL text is put into the shared sqlStr field, cmdExecute
' runs it, and then the next statement overwrites sqlStr. The filter values come from the form's
' year picker, month and period controls and from CompanyID at the moment of the call. The detail
' view is dropped and created before the summary view. Neither view depends on the other.
Option Compare Text
Option Explicit On
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Drawing.Printing
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both report views for the current selection and company. This must run again
    ''' whenever the year, month, period or company changes.
    ''' </summary>
    Public Sub CreateView()
        ' The view is dropped first because CREATE VIEW cannot replace an existing view of the
        ' same name.
        sqlStr = " DROP VIEW     [vPayment_melvotec]  "
        ' The DROP and the CREATE are sent as separate cmdExecute calls, never joined into one
        ' string, so each reaches the database as its own statement.
        cmdExecute(sqlStr)

        ' The chosen year, month, period and CompanyID are written into the view text itself. The
        ' view therefore shows only the selection in force when it was last created.
        sqlStr = " CREATE VIEW [vPayment_melvotec] AS select  PRT_Payment.PayYear AS ปี, PRT_Payment.PayMonth AS เดือน, PRT_Payment.PayPeriod AS งวด, PNT_Person.Personid AS IDพนักงาน, PNT_Person.PersonCode AS รหัสพนักงาน,  " _
        & " PNT_Person.PersonCardID AS รหัสบัตรรูด, PNM_Initial.InitialT AS คำนำหน้าไทย, PNM_Initial.InitialE AS คำนำหน้าอังกฤษ, PNT_Person.FnameT AS ชื่อไทย,  " _
        & "  PNT_Person.FnameE AS ชื่ออังกฤษ, PNT_Person.LnameT AS นามสกุลไทย, PNT_Person.LnameE AS นามสกุลอังกฤษ, PNT_Person.StartDate AS วันที่เริ่มงาน,  " _
        & "   PNT_Person.BirthDate AS วันเกิด, PNT_Person.TaxID AS เลขประจำตัวผู้เสียภาษี, PNT_Person.IdentityID AS เลขประจำตัวประชาชน, PRT_DataPay.AccountNO AS เลขที่บัญชี, " _
        & "   PRM_PayType.PayTypeNameT AS วิธีการจ่ายเงินไทย, PRM_PayType.PayTypeNameE AS วิธีการจ่ายเงินอังกฤษ, PRM_BankName.BankNameT AS ชื่อธนาคารไทย,  " _
        & "    PRM_BankName.BankNameE AS ชื่อธนาคารอังกฤษ, PRM_BankName.BankName AS ชื่อย่อธนาคาร, PNM_Cmb1.Cmb1Code AS รหัสCMB1, PNM_Cmb1.Cmb1NameT AS ชื่อCMB1ไทย,  " _
        & "   PNM_Cmb1.Cmb1NameE AS ชื่อCMB1อังกฤษ, PNM_Cmb2.Cmb2Code AS รหัสCMB2, PNM_Cmb2.Cmb2NameT AS ชื่อCMB2ไทย, PNM_Cmb2.Cmb2NameE AS ชื่อCMB2อังกฤษ, " _
        & "   PNM_Cmb3.Cmb3Code AS รหัสCMB3, PNM_Cmb3.Cmb3NameT AS ชื่อCMB3ไทย, PNM_Cmb3.Cmb3NameE AS ชื่อCMB3อังกฤษ, PNM_Cmb4.Cmb4Code AS รหัสCMB4, " _
        & "   PNM_Cmb4.Cmb4NameT AS ชื่อCMB4ไทย, PNM_Cmb4.Cmb4NameE AS ชื่อCMB4อังกฤษ, PNM_Cmb5.Cmb5Code AS รหัสCMB5, PNM_Cmb5.Cmb5NameT AS ชื่อCMB5ไทย,  " _
        & "   PNM_Cmb5.Cmb5NameE AS ชื่อCMB5อังกฤษ, PNM_Cmb6.Cmb6Code AS รหัสCMB6, PNM_Cmb6.Cmb6NameT AS ชื่อCMB6ไทย, PNM_Cmb6.Cmb6NameE AS ชื่อCMB6อังกฤษ,  " _
        & " PNM_Position.PositionCode AS รหัสตำแหน่ง, PNM_Position.PositionNameT AS ชื่อตำแหน่งไทย, PNM_Position.PositionNameE AS ชื่อตำแหน่งอังกฤษ,  " _
        & "  PNM_EmpType.EmpTypeCode AS รหัสประเภทพนักงาน, PNM_EmpType.EmpTypeNameT AS ชื่อประเภทพนักงานไทย, PNM_EmpType.EmpTypeNameE AS ชื่อประเภทพนักงานอังกฤษ,  " _
        & " PNM_Level.LevelCode AS รหัสระดับพนักงาน, PNM_Level.LevelT AS ชื่อระดับพนักงานไทย, PNM_Level.LevelE AS ชื่อระดับพนักงานอังกฤษ,  " _
        & " PR_ConfigIncome.IncomeNameT AS ชื่อรายการได้ไทย, PR_ConfigIncome.IncomeNameE AS ชื่อรายการได้อังกฤษ, PRT_Payment.Amount AS จำนวนเงิน,  " _
        & "  PR_ConfigIncome.IncomeType AS ประเภทเงินได้, vWTimeSheet.Workd AS วันทำงาน_วัน, vWTimeSheet.WorkH  AS วันทำงาน_ชั่วโมง, vWTimeSheet.WorkM  AS วันทำงาน_นาที,  " _
        & "  vWTimeSheet.WorkHoliday AS วันหยุดปกติ , vWTimeSheet.HolidayPay AS ประจำปีจ่าย,  vWTimeSheet.HolidayNoPay AS ประจำปีไม่จ่าย, vWTimeSheet.AbsentD AS ขาดงาน_วัน, " _
        & "  vWTimeSheet.AbsentH  AS ขาดงาน_ชั่วโมง  , vWTimeSheet.AbsentM  AS ขาดงาน_นาที , vWTimeSheet.WorkDec  AS นับหัก_วัน, " _
        & "  vWTimeSheet.LeaveDD  AS ลาหักเงิน_วัน ,  vWTimeSheet.LeaveDH AS ลาหักเงิน_ชั่วโมง , vWTimeSheet.LeaveDM AS ลาหักเงิน_นาที, vWTimeSheet.LeaveID  AS ลาไม่หักเงิน_วัน,  " _
        & "   vWTimeSheet.LeaveIH  AS ลาไม่หักเงิน_ชั่วโมง, vWTimeSheet.LeaveIM AS ลาไม่หักเงิน_นาที,  vWTimeSheet.EarlyH AS ออกก่อน_ชั่วโมง, vWTimeSheet.EarlyM  AS ออกก่อน_นาที,  " _
        & "  vWTimeSheet.ShiftN AS ค่ากะปกติ, vWTimeSheet.FoodN AS ค่าอาหารปกติ, vWTimeSheet.ShiftOT AS ค่ากะโอที, vWTimeSheet.FoodOT  AS ค่าอาหารโอที,  " _
        & "  vWTimeSheet.ShiftOVOT AS ค่ากะเกินโอที,  vWTimeSheet.FoodOVOT  AS ค่าอาหารเกินโอที, vWTimeSheet.Special1 AS รายได้พิเศษ1, vWTimeSheet.Special2  AS รายได้พิเศษ2,  " _
        & "  vWTimeSheet.Special3  AS รายได้พิเศษ3, vWTimeSheet.Special4  AS รายได้พิเศษ4, vWTimeSheet.LateH  AS สาย_ชั่วโมง, " _
        & "       vWTimeSheet.LateM  AS สาย_นาที, vWTimeSheet.OT1H  AS โอที1_ชั่วโมง, vWTimeSheet.OT1M  AS โอที1_นาที, vWTimeSheet.OT2H  AS โอที2_ชั่วโมง, vWTimeSheet.OT2M  AS โอที2_นาที,  " _
        & "  vWTimeSheet.OT3H  AS โอที3_ชั่วโมง, vWTimeSheet.OT3M  AS โอที3_นาที, vWTimeSheet.OT4H  AS โอที4_ชั่วโมง, vWTimeSheet.OT4M  AS โอที4_นาที, vWTimeSheet.OT5H  AS โอที5_ชั่วโมง,  " _
        & "   vWTimeSheet.OT5M  AS โอที5_นาที, vWTimeSheet.OT6H  AS โอที6_ชั่วโมง, vWTimeSheet.OT6M   AS โอที6_นาที  " _
        & "      FROM         PNM_Initial RIGHT OUTER JOIN  " _
        & "   PNM_Cmb1 RIGHT OUTER JOIN  " _
        & "  PRT_Payment INNER JOIN    " _
        & "  vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND   " _
        & "   PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear INNER JOIN   " _
        & "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN   " _
        & "   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " _
        & "  PRT_DataPay LEFT OUTER JOIN    " _
        & "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    " _
        & " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN    " _
        & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   " _
        & "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    " _
        & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    " _
        & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " _
        & "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " _
        & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " _
        & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    " _
        & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID ON PNM_Initial.InitialID = PNT_Person.InitialID  " _
        & "  WHERE     PRT_Payment.PayYear = '" & Me.ccmYear.Value.Year & "' AND PRT_Payment.PayMonth = '" & Replace(Trim(Me.mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' AND PRT_Payment.PayPeriod = '" & Replace(Trim(Me.ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' AND  " _
        & "  PR_ConfigIncome.ID_Company = " & CompanyID

        ' The year is quoted and compared as text, so a picker year of 2024 becomes '2024'. Month
        ' and period are trimmed, left-padded to two characters and have single quotes doubled, so
        ' a period of "1" becomes '01'. CompanyID is appended without quotes, so it must already
        ' be valid SQL literal text. The filter on PR_ConfigIncome.ID_Company makes its LEFT OUTER
        ' JOIN behave like an inner join: payment lines with no matching income configuration have
        ' NULL there and are excluded. The INNER JOIN to vWTimeSheet on person, year, month and
        ' period also removes payments with no matching timesheet row. Each remaining payment line
        ' yields one row per matching PRT_DataPay record, with the person columns repeated.
        cmdExecute(sqlStr)

        ' Same drop-then-create order as the detail view, for the same reason.
        sqlStr = "  DROP VIEW     [vPayment_melvotec_sum] "
        ' This second view reuses the same join tree as the detail view. None of the lookup tables
        ' beyond PRT_Payment and PR_ConfigIncome supply output columns. The joins still limit
        ' which rows are summed, because the INNER JOINs to vWTimeSheet and PNT_Person remain.
        cmdExecute(sqlStr)

        ' The month is padded to two digits because PayMonth is compared as text. With padding,
        ' "03" <= "12" holds. Unpadded, "3" <= "12" is false as text, so a March report would miss
        ' January and February.
        sqlStr = " CREATE VIEW [vPayment_melvotec_sum] AS SELECT     PRT_Payment.personid,PayYear, sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax, " _
                & " sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " _
                & " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " _
                & "  sum((case PRT_Payment.IncomeAuto when 'E7'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " _
                & "  sum((case PRT_Payment.IncomeAuto when 'E8'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF, " _
                & "   sum((case PRT_Payment.IncomeAuto when 'A20'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC, " _
                & " sum((case PRT_Payment.IncomeAuto when 'A21'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC ,  " _
                & "sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC  " _
                & " FROM         PNM_Initial RIGHT OUTER JOIN   " _
                & " PNM_Cmb1 RIGHT OUTER JOIN   " _
                & " PRT_Payment INNER JOIN  " _
                & " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND  " _
                & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear INNER JOIN   " _
                & " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " _
                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " _
                & " PRT_DataPay LEFT OUTER JOIN   " _
                & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " _
                & "PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN   " _
                & "PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   " _
                & "PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " _
                & "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    " _
                & "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " _
                & "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " _
                & "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " _
                & "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID ON PNM_Initial.InitialID = PNT_Person.InitialID  " _
                & " WHERE  (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND PRT_Payment.PayYear = '" & Me.ccmYear.Value.Year & "' AND PRT_Payment.PayMonth <= '" & Replace(Trim(Me.mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' and  PR_ConfigIncome.ID_Company = " & CompanyID & " group by PRT_Payment.personid ,PayYear "
        ' The summary takes every month from the start of the selected year up to and including
        ' the selected month. It has no period filter, so all periods in those months are added
        ' together. Lines with NoTawi50 set to a non-zero value are left out, and a NULL flag
        ' counts as included. Each SUM picks out rows through a CASE on the IncomeAuto code, or on
        ' incometax for YTDIncTax. Rows that match no branch produce NULL, which SUM ignores. So a
        ' person with no matching rows gets NULL in that column, not 0. Each amount is multiplied
        ' by PR_ConfigIncome.IncomeTypeNum. Example: an E5 line of 500 and an E6 line of 200, both
        ' with IncomeTypeNum 1, give YTDTax = 700. With IncomeTypeNum -1 they would give -700. For
        ' YTDIncTax, an incometax value of '0' adds zero, 1 adds the amount, and any other value
        ' adds nothing.
        cmdExecute(sqlStr)
    End Sub

End Class
