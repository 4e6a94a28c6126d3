' Handles one button click that turns the chosen month, year and period into SQL filters, loads a
' per-person list and two per-person totals, and then hands control to one of two export writers.
' The click validates input first, then builds the fragments H1, HCode, TmpNoPay and H. These are
' joined with WhereUser, WhereCompany, WhGroup and WherePersonStatus1, which are declared outside
' this file. The person list goes into table PersonCode of dsPersonCode, the E8 sums into EmpPF
' and the A22 sums into ComPF, and the totals are wrapped in dvEmpPF and dvComPF. Only after all
' three tables are filled does chkNewFormate choose WritetoText2562 or WritetoText.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports ClosedXML.Excel

Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Form-level text buffer that keeps its value between clicks; the click handler empties it at
    ''' the start of every run.
    ''' </summary>
    Dim Line As String
    ''' <summary>
    ''' Form-level counter that keeps its value between clicks; each click sets it back to 0 before
    ''' any query string is built.
    ''' </summary>
    Dim SEQ As Integer
    ''' <summary>
    ''' Two-digit month text such as '03', taken from the position of the month selection and placed
    ''' in both H1 and HCode.
    ''' </summary>
    Dim TM As String
    ''' <summary>
    ''' Two-digit period text padded with leading zeros; it reaches the filters only when chkAll is
    ''' unchecked.
    ''' </summary>
    Dim TP As String
    ''' <summary>
    ''' Year text as entered, with surrounding spaces removed but no padding or length check.
    ''' </summary>
    Dim TY As String
    ''' <summary>
    ''' Optional pay-type condition appended to every WHERE clause built by the click; it is empty
    ''' when ChkNoPay is unchecked.
    ''' </summary>
    Dim TmpNoPay As String
    ''' <summary>
    ''' Each Mydata helper is created by a field initializer, so it receives adoConn as it stands
    ''' when the form object is constructed, before any click code runs. daEmpPF fills EmpPF,
    ''' daComPF fills ComPF and daPersonCode fills PersonCode.
    ''' </summary>
    Dim daComPF As New Mydata(adoConn)
    Dim daEmpPF As New Mydata(adoConn)
    Dim daPersonCode As New Mydata(adoConn)
    ''' <summary>
    ''' These datasets live as long as the form and are refilled on every click. Their tables are
    ''' emptied before each refill so rows from an earlier click do not mix with the new ones.
    ''' </summary>
    Dim dsComPF As New DataSet
    Dim dsEmpPF As New DataSet

    ''' <summary>
    ''' Runs the whole export for one click. It returns early when the month or year is missing, or
    ''' when a date bound is empty in the new-format mode. Otherwise it picks one of eight
    ''' person-list queries from three switches (fund branch chosen or not, EmpCodeS, chkResign_N),
    ''' then one of two pairs of totals queries from chkResign_N, and finally calls a writer. The
    ''' list and the totals come from separate queries, so three independent tables keyed by
    ''' PersonID are left for the writer.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strsql As String
        Dim F As String = ""
        Dim MC, Nrec, ACamount As Integer
        Dim TypeEmp As String



        MC = 0
        Nrec = 0
        ACamount = 0
        ' Line is a form field, so it has to be cleared here; otherwise text left from the
        ' previous click would still be in it.
        Line = ""
        strsql = ""

        ' Option Compare Text makes = and <> on strings in this file case-insensitive. That does
        ' not change this empty-string test, but it does affect any text comparison added later. A
        ' missing month shows the message and returns before any dataset is touched.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.เดือน + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cmbPeriod.Text = "" Then

        End If

        ' A missing year stops the export the same way. The period is not required, so an empty
        ' period still passes through to TP.
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.ปี + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' The month number comes from the selected item's position, not its text. SelectedIndex 0
        ' gives 1, which pads to '01', and index 11 gives '12'. With text typed but no item
        ' selected, SelectedIndex is -1, so the value becomes 0 and pads to '00', which then
        ' appears in both filters.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' PadLeft only adds zeros and never shortens: '1' becomes '01', '12' stays '12', '123'
        ' stays '123', and an empty period becomes '00'.
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' TY goes into the filters exactly as entered, apart from surrounding spaces, so its form
        ' must match the stored PFRenvenex_Year and PayYear values.
        TY = Trim(cmbYear.Text)

        Dim H1 As String
        Dim HCode As String


        ' chkAll drops the period condition from both fragments, so every period of the month is
        ' included. H1 filters the fund rows in PRT_PFRenvenexP and HCode filters the pay rows. Both
        ' must carry the same month, year and period so the two sides of the join select the same
        ' payroll run.
        If chkAll.Checked = True Then
            ' The two fragments begin differently because of where they are placed. H1 starts with
            ' ' and' because it is appended straight after other conditions. HCode has no
            ' connector because every query writes a literal ' and ' immediately before it.
            H1 = " and PRT_PFRenvenexP.PFRenvenex_Month = '" & SqlLiteralText(TM) & "' and PRT_PFRenvenexP.PFRenvenex_Year = '" & SqlLiteralText(TY) & "' "
            HCode = " PayMonth = '" & SqlLiteralText(TM) & "' and  PayYear = '" & SqlLiteralText(TY) & "' "
        Else
            ' Example: month index 2 and period text '1' give TM '03' and TP '01'. H1 then tests
            ' PFRenvenex_Month = '03', the year and PFRenvenex_Period = '01', and HCode tests
            ' PayMonth = '03', PayYear and PayPeriod = '01'. Each value passes through
            ' SqlLiteralText first.
            H1 = " and PRT_PFRenvenexP.PFRenvenex_Month = '" & SqlLiteralText(TM) & "' and PRT_PFRenvenexP.PFRenvenex_Year = '" & SqlLiteralText(TY) & "' and PRT_PFRenvenexP.PFRenvenex_Period = '" & SqlLiteralText(TP) & "' "
            HCode = " PayMonth = '" & SqlLiteralText(TM) & "' and  PayYear = '" & SqlLiteralText(TY) & "' and PayPeriod = '" & SqlLiteralText(TP) & "' "
        End If

        ' Reset on every click, so unchecking ChkNoPay after an earlier run removes the exclusion
        ' again.
        TmpNoPay = ""
        If ChkNoPay.Checked = True Then
            ' Starts with ' And' so it can follow WhGroup directly with no extra connector. Under
            ' SQL comparison rules a row whose PayTypeID is NULL also fails <> 'X', so such rows
            ' are dropped along with the 'X' rows.
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        Else

        End If

        ' H has no initial value. If chkNewFormate is checked but neither radio button is, H stays
        ' Nothing, which the & operator treats as empty text, so no date condition is added.
        Dim H As String
        If chkNewFormate.Checked = True Then
            ' In the new-format mode one of two date ranges can narrow the person list: the
            ' person's StartDate or the PFDateStart of the pay row. The fund-date block runs
            ' second, so if both radio buttons were checked its value would overwrite H.
            If rdiStartDate.Checked = True Then

                ' An empty bound ends the click without a message and before any query runs. The
                ' datasets therefore keep the rows of the previous click, while Line has already
                ' been cleared.
                If IsDBNull(cld1.Value) = True Or IsDBNull(cld2.Value) Then
                    Exit Sub
                Else

                    ' Both ends are inclusive (>= and <=), so picking the same date in both
                    ' pickers selects that single day.
                    H = " and PNT_Person.StartDate >= '" & ConvertDate(cld1.Value) & "' and PNT_Person.StartDate <= '" & ConvertDate(cld2.Value) & "'  "
                End If
            End If
            If rdiPF.Checked = True Then
                ' Same silent exit as the start-date range when either fund-date bound is DBNull.
                If IsDBNull(cldPF1.Value) = True Or IsDBNull(cldPF2.Value) = True Then
                    Exit Sub
                Else

                    ' The range tests PFDateStart on the PRT_DataPay row, not on the person row.
                    ' It narrows only the person list, because H is not used in the totals
                    ' queries.
                    H = " and PRT_DataPay.PFDateStart >= '" & ConvertDate(cldPF1.Value) & "' and PRT_DataPay.PFDateStart <= '" & ConvertDate(cldPF2.Value) & "'  "
                End If

            End If

        Else
            ' Outside the new-format mode H is always empty, so both pairs of date pickers are
            ' ignored even if they hold values.
            H = ""
        End If


        ' Called before any query string is built, because every query below appends WhGroup to
        ' its WHERE clause.
        GetWhGroup()

        ' EmpCodeS is not declared in this file. It is set from rbPFCode on every click, so a
        ' value from another part of the form cannot carry over, and it then selects the query
        ' variant used below.
        If Me.rbPFCode.Checked = True Then
            EmpCodeS = False
        Else
            EmpCodeS = True
        End If

        ' SEQ restarts at 0 for each export, whatever value the previous click left in it.
        SEQ = 0

        ' CompanyCode is refreshed from ComCode on each click with surrounding spaces removed;
        ' neither is declared in this file.
        CompanyCode = Trim(ComCode)
        ' A chosen fund branch adds a BranchPFID condition on PRT_DataPay; with no branch chosen,
        ' people in every branch are included. The choice is tested on the control's Text, while
        ' the filter compares BranchPFID with its Value.
        If Me.mccBankName.Text <> "" Then
            If EmpCodeS = True Then
                ' chkResign_N only decides whether WherePersonStatus1 is appended right after H.
                ' It is appended with no connector of its own, so it must be empty or begin with
                ' its own ' and'.
                If Me.chkResign_N.Checked = True Then
                    ' DISTINCT is needed because the join to PRT_Payment yields one row per pay
                    ' item, and the WHERE admits both E8 and A22 items. With no payment column
                    ' selected, one person's rows collapse to one. PRT_PFRenvenexP is
                    ' right-outer-joined, but the WHERE tests PRT_DataPay columns and amount, so
                    ' only people with both a fund row matching H1 and a qualifying pay item
                    ' remain. chkPF = 1 limits rows to fund members. A null NoTawi50 counts like
                    ' 0. Amounts of 0 or less are dropped. WhereUser follows a literal "and", so
                    ' it must be a bare condition, and WhereCompany and WhGroup are appended
                    ' straight after it. The slot aliases do not line up with slot numbers: slot 6
                    ' uses plain PRM_PFRenvenex and slots 7 to 10 use PRM_PFRenvenex_6 to _9. The AS
                    ' names therefore give the output columns: PFRenvenex_2 to PFRenvenex_10, with slot
                    ' 1 coming out as PFRenvenex_Code.
                    sqlStr = " " & " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID , PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                " FROM   " & _
                                " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                "  PNT_Person INNER JOIN   " & _
                                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID   RIGHT OUTER JOIN   " & _
                                "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & WherePersonStatus1 & _
                                "  and PRT_Datapay.BranchPFID = '" & SqlLiteralText(Me.mccBankName.Value) & "' and " & HCode & _
                                "  Order by PRT_Payment.PersonID  "
                Else
                    ' The same query without WherePersonStatus1. PRT_Payment.PersonID is in the
                    ' select list, as standard SQL requires for an ORDER BY item under SELECT
                    ' DISTINCT, and the rows come out sorted by PersonID in ascending order.
                    sqlStr = " " & " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID , PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                " FROM   " & _
                                " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                "  PNT_Person INNER JOIN   " & _
                                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID   RIGHT OUTER JOIN   " & _
                                "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & _
                                "  and PRT_Datapay.BranchPFID = '" & SqlLiteralText(Me.mccBankName.Value) & "' and " & HCode & _
                                "  Order by PRT_Payment.PersonID  "
                End If

                ' On the first click the PersonCode table does not exist yet, so Tables returns
                ' Nothing and Clear throws; the empty Catch absorbs that. On later clicks the old
                ' rows are removed before the refill.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception

                End Try
                ' Loads the chosen query into dsPersonCode under the name PersonCode. This is the
                ' same name cleared just above; filling under another name would leave the old
                ' table and its rows in place.
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            Else
                ' With a branch chosen and EmpCodeS False, this pair selects the same columns in
                ' the same order as the EmpCodeS True pair above. Any change to one pair has to be
                ' repeated in the other.
                If Me.chkResign_N.Checked = True Then
                    ' WherePersonStatus1 follows H here as well, and the BranchPFID condition and
                    ' HCode close the WHERE clause.
                    sqlStr = " " & " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                " FROM   " & _
                                " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                "  PNT_Person INNER JOIN   " & _
                                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID   RIGHT OUTER JOIN   " & _
                                "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & WherePersonStatus1 & _
                                "  and PRT_Datapay.BranchPFID = '" & SqlLiteralText(Me.mccBankName.Value) & "' and " & HCode & _
                                "  Order by PRT_Payment.PersonID  "
                Else
                    ' Same as the query above without WherePersonStatus1.
                    sqlStr = " " & " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                " FROM   " & _
                                " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                "  PNT_Person INNER JOIN   " & _
                                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  RIGHT OUTER JOIN   " & _
                                "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & _
                                "  and PRT_Datapay.BranchPFID = '" & SqlLiteralText(Me.mccBankName.Value) & "' and " & HCode & _
                                "  Order by PRT_Payment.PersonID  "
                End If

                ' Same clearing step as in the EmpCodeS True path, with the same first-click
                ' exception absorbed.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception

                End Try
                ' Fills the same PersonCode table, so every branch leaves its list under one name.
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            End If


        Else
            ' Without a branch, the only change to the WHERE clause is the missing BranchPFID
            ' condition; people in every fund branch are listed.
            If EmpCodeS = True Then
                ' chkResign_N again only adds WherePersonStatus1 after H.
                If Me.chkResign_N.Checked = True Then

                    ' In this EmpCodeS True pair the name columns come in another order: FnameE,
                    ' LnameE, InitialE, then InitialT. The other four queries put InitialT right
                    ' after LnameT. Code that reads PersonCode by column position would see
                    ' different columns; reading by column name is unaffected.
                    sqlStr = "  SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PNM_Initial.InitialT, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                  " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                  "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                  " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                  "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                  "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                  " FROM   " & _
                                  " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                  "  PNT_Person INNER JOIN   " & _
                                  " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                  " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                  " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                  " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                  " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                  " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                  " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                  " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                  " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                  " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                  " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                  " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                  "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                  "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  RIGHT OUTER JOIN   " & _
                                  "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                  " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                  "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                  " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                  " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & WherePersonStatus1 & _
                                  " and " & HCode & _
                                  "  Order by PRT_Payment.PersonID  "

                Else


                    ' Same column order as the query above, without WherePersonStatus1.
                    sqlStr = "  SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PNM_Initial.InitialT, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                                 " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                                 "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                                 " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                                 "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                                 "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                                 " FROM   " & _
                                 " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                                 "  PNT_Person INNER JOIN   " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                 " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                                 " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                 " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                                 " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                                 " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                 " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                                 " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                                 "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                                 "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  RIGHT OUTER JOIN   " & _
                                 "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                                 " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                                 "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                                 " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID " & _
                                 " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & _
                                 " and " & HCode & _
                                 "  Order by PRT_Payment.PersonID  "

                End If

                ' Clears the list table before the refill, as in the branch paths.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception

                End Try
                ' Fills PersonCode for the no-branch EmpCodeS True case.
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            Else


                ' EmpCodeS False without a branch uses the column order of the branch queries,
                ' with InitialT after LnameT.
                If Me.chkResign_N.Checked = True Then
                    ' WherePersonStatus1 is added after H, and HCode ends the WHERE clause.
                    sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                            " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                            "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                            " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                            "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                            "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                            " FROM   " & _
                            " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                            "  PNT_Person INNER JOIN   " & _
                            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                            " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                            " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                            " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                            " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                            " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                            " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                            " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                            " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                            " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                            " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                            "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                            "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID   RIGHT OUTER JOIN   " & _
                            "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                            " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                            "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                            " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID  " & _
                            " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & WherePersonStatus1 & _
                            " and " & HCode & _
                            "  Order by PRT_Payment.PersonID  "
                Else
                    ' Same query without WherePersonStatus1.
                    sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Initial.InitialE, PRM_PFRenvenex_1.PFRenvenex_Code,  " & _
                         " PRT_PFRenvenexP.PFRenvenex1_P, PRM_PFRenvenex_2.PFRenvenex_Code AS PFRenvenex_2, PRT_PFRenvenexP.PFRenvenex2_P, PRM_PFRenvenex_3.PFRenvenex_Code AS PFRenvenex_3, PRT_PFRenvenexP.PFRenvenex3_P, " & _
                         "       PRM_PFRenvenex_4.PFRenvenex_Code AS PFRenvenex_4, PRT_PFRenvenexP.PFRenvenex4_P, PRM_PFRenvenex_5.PFRenvenex_Code AS PFRenvenex_5, PRT_PFRenvenexP.PFRenvenex5_P,  " & _
                         " PRM_PFRenvenex.PFRenvenex_Code AS PFRenvenex_6, PRT_PFRenvenexP.PFRenvenex6_P, PRM_PFRenvenex_6.PFRenvenex_Code AS PFRenvenex_7, PRT_PFRenvenexP.PFRenvenex7_P,  " & _
                         "   PRM_PFRenvenex_7.PFRenvenex_Code AS PFRenvenex_8, PRT_PFRenvenexP.PFRenvenex8_P, PRM_PFRenvenex_8.PFRenvenex_Code AS PFRenvenex_9, PRT_PFRenvenexP.PFRenvenex9_P,  " & _
                         "    PRM_PFRenvenex_9.PFRenvenex_Code AS PFRenvenex_10, PRT_PFRenvenexP.PFRenvenex10_P, PRM_BranchPF.BranchPFID, PNT_Person.IdentityID , PNT_Person.StartDate, PRT_DataPay.PFDateStart, PRT_DataPay.PFDateExit " & _
                         " FROM   " & _
                         " PNM_TypeProcessSalary RIGHT OUTER JOIN       " & _
                         "  PNT_Person INNER JOIN   " & _
                         " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                         " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON PNM_TypeProcessSalary.TypeProcessSalaryName = PNT_Person.TypeProcessSalary LEFT OUTER JOIN   " & _
                         " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " & _
                         " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                         " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN           " & _
                         "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        " & _
                         "  PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID   RIGHT OUTER JOIN   " & _
                         "  PRT_PFRenvenexP LEFT OUTER JOIN  " & _
                         " PRM_PFRenvenex ON PRT_PFRenvenexP.PFRenvenex6_ID = PRM_PFRenvenex.PFRenvenex_ID LEFT OUTER JOIN     " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_9 ON PRT_PFRenvenexP.PFRenvenex10_ID = PRM_PFRenvenex_9.PFRenvenex_ID LEFT OUTER JOIN       " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_8 ON PRT_PFRenvenexP.PFRenvenex9_ID = PRM_PFRenvenex_8.PFRenvenex_ID LEFT OUTER JOIN    " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_7 ON PRT_PFRenvenexP.PFRenvenex8_ID = PRM_PFRenvenex_7.PFRenvenex_ID LEFT OUTER JOIN     " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_6 ON PRT_PFRenvenexP.PFRenvenex7_ID = PRM_PFRenvenex_6.PFRenvenex_ID LEFT OUTER JOIN       " & _
                         "  PRM_PFRenvenex AS PRM_PFRenvenex_5 ON PRT_PFRenvenexP.PFRenvenex5_ID = PRM_PFRenvenex_5.PFRenvenex_ID LEFT OUTER JOIN    " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_4 ON PRT_PFRenvenexP.PFRenvenex4_ID = PRM_PFRenvenex_4.PFRenvenex_ID LEFT OUTER JOIN     " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_3 ON PRT_PFRenvenexP.PFRenvenex3_ID = PRM_PFRenvenex_3.PFRenvenex_ID LEFT OUTER JOIN  " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_2 ON PRT_PFRenvenexP.PFRenvenex2_ID = PRM_PFRenvenex_2.PFRenvenex_ID LEFT OUTER JOIN    " & _
                         " PRM_PFRenvenex AS PRM_PFRenvenex_1 ON PRT_PFRenvenexP.PFRenvenex1_ID = PRM_PFRenvenex_1.PFRenvenex_ID ON PNT_Person.PersonID = PRT_PFRenvenexP.PersonID  " & _
                         " where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & H1 & H & _
                         " and " & HCode & _
                         "  Order by PRT_Payment.PersonID  "
                End If

                ' Clears the list table before the last of the eight fill sites.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception

                End Try
                ' After this fill, every path that reaches the totals has replaced the PersonCode
                ' table for this click.
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            End If
        End If

        ' The totals queries repeat the user, company, group, pay-type and period filters of the
        ' person list. They do not apply H1, H or the fund branch, and they do not join
        ' PRT_PFRenvenexP, so a person can have a total without appearing in the person list.
        If Me.chkResign_N.Checked = True Then

            ' Per-person sum of E8 amounts: every joined row with IncomeAuto 'E8' and Amount above
            ' 0 adds in, so two such rows of 300 and 200 give SumPF 500. A person with no such row
            ' gets no EmpPF row at all rather than a 0. A person who is in the list only through
            ' A22 items has no E8 total.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF " & _
                         "   FROM         PNT_Person INNER JOIN   " & _
                         " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN     " & _
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN    " & _
                         " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     " & _
                         " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN     " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " & _
                         " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                         " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      " & _
                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        " & _
                         " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  " & _
                         " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & " and " & HCode & F & WherePersonStatus1 & " Group by PRT_Payment.PersonID "


            ' Same first-click tolerance as the PersonCode clear: a missing EmpPF table throws,
            ' and the exception is absorbed.
            Try
                dsEmpPF.Tables("EmpPF").Clear()
            Catch ex As Exception

            End Try
            ' EmpPF is filled inside the branch, right after its query string is built.
            daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

            ' Per-person sum of A22 amounts, grouped the same way as SumPF but named ComPF. This
            ' string is only stored here; it is run by the shared GetDataset call after the If.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF " & _
           "   FROM        PNT_Person INNER JOIN   " & _
           " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN     " & _
           " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN    " & _
           " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     " & _
           " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN     " & _
           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " & _
           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
           " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
           " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      " & _
           " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        " & _
           " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      " & _
           " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  " & _
           " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & " and " & HCode & WherePersonStatus1 & F & " Group by PRT_Payment.PersonID "

            ' Only the clear happens inside this branch; the ComPF fill is shared by both branches
            ' below.
            Try
                dsComPF.Tables("ComPF").Clear()
            Catch ex As Exception

            End Try
        Else

            ' Same E8 totals without WherePersonStatus1; the rest of the WHERE clause matches the
            ' branch above.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF " & _
                         "   FROM         PNT_Person INNER JOIN   " & _
                         " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN     " & _
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN    " & _
                         " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     " & _
                         " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN     " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " & _
                         " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                         " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
                         " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      " & _
                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        " & _
                         " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      " & _
                         " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  " & _
                         " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & " and " & HCode & F & " Group by PRT_Payment.PersonID "


            ' Clears EmpPF for the branch without WherePersonStatus1.
            Try
                dsEmpPF.Tables("EmpPF").Clear()
            Catch ex As Exception

            End Try
            ' Fills EmpPF immediately, before sqlStr is reused for the A22 query.
            daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

            ' A22 totals without WherePersonStatus1. Like the other ComPF query, it is run only by
            ' the shared fill after the If.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF " & _
           "   FROM        PNT_Person INNER JOIN   " & _
           " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN     " & _
           " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN    " & _
           " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     " & _
           " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN     " & _
           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     " & _
           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
           " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     " & _
           " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      " & _
           " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        " & _
           " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      " & _
           " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    " & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " & _
           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  " & _
           " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & " and " & HCode & F & " Group by PRT_Payment.PersonID "

            ' Clears ComPF so the shared fill below starts from an empty table.
            Try
                dsComPF.Tables("ComPF").Clear()
            Catch ex As Exception

            End Try
        End If

        ' Runs whichever A22 query was assigned last, so sqlStr must still hold the ComPF text at
        ' this point. Any new assignment to sqlStr between the branches and this line would be run
        ' into ComPF instead.
        daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

        ' sqlStr is emptied after the last query, so the writer receives an empty string as its
        ' argument.
        sqlStr = ""
        ' Each click builds a new view over the freshly filled EmpPF table. dvEmpPF is not
        ' declared in this file; the new view replaces whatever it referred to before.
        dvEmpPF = (New DataView(dsEmpPF.Tables("EmpPF")))
        ' The same for the A22 totals: dvComPF now wraps this click's ComPF table.
        dvComPF = (New DataView(dsComPF.Tables("ComPF")))


        ' chkNewFormate chooses the writer and also decided earlier whether the date range H was
        ' applied, so the two modes can list different people for the same month, year and period.
        If chkNewFormate.Checked = True Then
            ' Called only after PersonCode, EmpPF and ComPF are filled and both views are built.
            WritetoText2562(sqlStr)
        Else
            ' The same tables and views are in place for this writer as for the new-format one.
            WritetoText(sqlStr)
        End If



    End Sub

    ''' <summary>
    ''' Turns any value into SQL string-literal text by doubling each single quote, so a'b becomes
    ''' a''b and the value stays inside the quotes that surround it. Convert.ToString returns empty
    ''' text for both Nothing and DBNull rather than throwing, so an unset control still produces a
    ''' complete quoted literal.
    ''' </summary>
    Private Function SqlLiteralText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function


End Class
