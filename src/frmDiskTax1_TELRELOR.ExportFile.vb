' Builds a revenue-department withholding-tax export from payroll data in either a monthly (PND1)
' or a yearly (PND1A) mode, chosen by ModulClass.ChkForm. It reads filters from the form and runs
' InsertReportTax, then lists the qualifying employees. For each employee it loads income per
' IDAllwSect and totals for the E5, E6 and A20 codes into form-level datasets. It then queries
' company-wide totals, composes a pipe-delimited header line and file name, and calls WritetoText
' and SaveLogFile. Form-level fields such as TM, TY, sqlStr and TmpPerson carry state between
' these steps. IsExporting blocks a second run while one is in progress.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports System.IO
Imports Janus.Windows.GridEX
Partial Public Class frmDiskTax1_TELRELOR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard. It is set just before the database work and cleared in the Finally, so
    ''' clicks handled during Application.DoEvents in the loop return at once instead of starting a
    ''' second export over the same datasets.
    ''' </summary>
    Dim IsExporting As Boolean
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A click during an export leaves every total and filter untouched.
        If IsExporting Then Exit Sub

        TotalIncShow = 0
        TotalTaxShow = 0
        TotalEmpShow = 0

        Dim strBranchTaxId As String = ""
        ' A blank value, "0000" and "00000" all mean the head office. That filter also accepts a
        ' NULL BranchTaxID, so rows saved without a branch still count. Any other text must match
        ' exactly, and single quotes are doubled so a value like O'1 stays one SQL literal.
        If MultiColumnCombo1.Text = "" Or MultiColumnCombo1.Text = "0000" Or MultiColumnCombo1.Text = "00000" Then
            strBranchTaxId = " and (PRT_DataPay.BranchTaxID ='0000' or PRT_DataPay.BranchTaxID ='00000' or PRT_DataPay.BranchTaxID is null)"
        Else
            strBranchTaxId = " and PRT_DataPay.BranchTaxID ='" & Replace(MultiColumnCombo1.Text, "'", "''") & "'"
        End If


        Dim SumCvd, SumCps, SumSSO As Integer
        SumCvd = 0 : SumCps = 0 : SumSSO = 0
        Line = ""
        Dim strEO As String = ""

        ' ประจำ
        If ModulClass.ChkForm = "tax1" Then
            ' In monthly mode an empty month stops the export before any query runs. Yearly mode
            ' needs no month.
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else
            ' ชั่วคราว
        End If

        ' SelectedIndex is zero-based, so March (index 2) gives "03". With no selection the index
        ' is -1, which gives "00".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")

        ' A typed period takes priority and is padded, so "1" becomes "01". Otherwise the period
        ' combo text is used as it stands, and WhPeriod pads it again.
        If ccmPeriod.Text <> "" Then
            TP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        Else
            TP = Trim(cmbPeriod.Text)
        End If
        ' TY is the picker's calendar year as text, e.g. "2024", and is compared against PayYear
        ' and PYear strings. The Buddhist-era year is computed later and used only for the header
        ' and file name.
        TY = Trim(ccmYear.Value.Year)
        TmpNoPay = ""
        ' When ticked, payment rows with PayTypeId 'X' are dropped from every query that appends
        ' TmpNoPay.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If
        Dim WhPeriod As String = "", SQLPns As String = ""

        ' With no period, both period filters stay empty and the queries cover the whole month.
        If Trim(TP) <> "" Then
            WhPeriod = " and PayPeriod = '" & Replace(TP.PadLeft(2, "0"), "'", "''") & "' "
            SQLPns = " and PPeriod = '" & Replace(TP.PadLeft(2, "0"), "'", "''") & "' "
        End If
        ' Ticking both boxes or neither gives no nationality filter. Thai alone keeps ChkNation 0
        ' or NULL, and the other box alone keeps ChkNation 1.
        TmpNation = ""
        If chkThai.Checked = True And chkNation.Checked = True Then
            TmpNation = ""
        End If
        If chkThai.Checked = False And chkNation.Checked = False Then
            TmpNation = ""
        End If
        If chkThai.Checked = True And chkNation.Checked = False Then
            TmpNation = " and ( ChkNation = 0  or ChkNation is null ) "
        End If
        If chkThai.Checked = False And chkNation.Checked = True Then
            TmpNation = " and ( ChkNation =1   ) "
        End If

        ' Called before the employee-list query, which appends WhGroup.
        Call GetWhGroup()

        SEQ = 0
        ' Excludes anyone already marked in PRT_ChkPayment with ChkTax = 1 for the same month and
        ' year, and for the same period when one is chosen.
        Dim tmpWhPresonHist As String = " and PNT_Person.Personid not In (Select Personid from PRT_ChkPayment where  " _
                                        & "PMonth = '" & TM & "' and PYear = '" & TY _
                                        & "' and ChkTax = 1 " & SQLPns & " ) "
        Dim tmpWhPresonHist1 As String = ""

        ' Option Compare Text makes this test, like every ChkForm test in this file, ignore case.
        ' Monthly mode matches on month, year and period; the other mode matches on year alone.
        If ModulClass.ChkForm = "tax1" Then
            tmpWhPresonHist1 = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    " _
               & "PMonth = '" & TM & "' and PYear = '" & TY _
               & "' and ChkTax = 1 " & SQLPns & " )   "
        Else
            tmpWhPresonHist1 = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     " _
                & "PYear = '" & TY _
                & "' and ChkTax = 1  )   "
        End If
        ' The flag is raised only after validation, so the early Exit Sub above never leaves it
        ' set. The Finally below clears it even when a query or conversion throws.
        IsExporting = True
        Try
        ' Runs before the employee-list query, whose INNER JOIN on PRT_TmpReportTax drops anyone
        ' missing from that table.
        Call InsertReportTax()
        If ModulClass.ChkForm = "tax1" Then
            ' DISTINCT collapses the duplicate rows the PRT_DataPay join yields for a person with
            ' several pay rows, so each employee appears once, ordered by code. A person qualifies
            ' only with a PRT_DataPay row where ChkTax = 1 and TaxEmp3 is 0 or NULL.
            sqlStr = "SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID " _
           & "FROM            PNT_Person INNER JOIN " _
           & " PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN " _
           & "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " _
           & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
           & "  PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " _
           & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
           & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
           & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
           & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
           & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
           & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
           & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " _
             & WhGroup & tmpWhPresonHist & WhereCompany & TmpNoPay & strBranchTaxId _
           & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Else
            sqlStr = "SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID " _
            & "FROM           PNT_Person INNER JOIN " _
            & " PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN " _
            & "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " _
            & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
            & "  PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " _
            & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
            & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
            & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
            & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
            & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
            & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
            & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " _
              & WhGroup & tmpWhPresonHist & WhereCompany & TmpNoPay & strBranchTaxId _
            & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        End If
        ' On the first export the table may not exist yet. DataSet.Tables then returns Nothing,
        ' Clear throws, and the catch lets the export go on.
        Try
            dsPersonEmp.Tables("PersonEmp").Clear()
        Catch ex As Exception

        End Try
        daPersonEmp.GetDataset(dsPersonEmp, sqlStr, "PersonEmp")

        ' PgBar(0) holds the employee count and PgBar(1) counts the employees processed so far.
        PgBar(0) = 0 : PgBar(1) = 0 : PgBar(2) = 0
        PgBar(0) = dsPersonEmp.Tables("PersonEmp").Rows.Count()
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
            ' First run: the table is made here, so a month with no paid employee still writes the header.
            dsPersonCode.Tables.Add("PersonCode")
        End Try
        ' Same pattern for the three per-employee code tables, which must be empty before the loop
        ' loads them.
        Try
            dsEmpTax.Tables("EmpTax").Clear()
        Catch ex As Exception

        End Try
        Try
            dsEmpTaxCPS.Tables("EmpTaxCPS").Clear()
        Catch ex As Exception

        End Try
        Try
            dsEmpTaxCom.Tables("EmpTaxCom").Clear()
        Catch ex As Exception

        End Try
        ' For each employee this runs one income query and three single-code total queries.
        ' Application.DoEvents keeps the form repainting during the long loop.
        For Each dr In dsPersonEmp.Tables("PersonEmp").Rows
            Application.DoEvents()
            PgBar(1) += 1
            ' Shows the percentage done, truncated: employee 3 of 8 gives Int(37.5) = 37. PgBar(0)
            ' is never 0 here because the loop body runs only when rows exist. Updates stop once
            ' the bar reaches BarMax.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' TmpPerson narrows each following query to this employee. PersonID is inserted
            ' without quotes, so it must be numeric.
            TmpPerson = " And PRT_Payment.PersonID = " & dr("PersonID") & " "
            If ModulClass.ChkForm = "tax1" Then ' ประจำ

                ' Sums Amount × IncomeTypenum per IDAllwSect, giving one row per income section
                ' per employee; e.g. 30000 × 1 plus 500 × -1 gives 29500. A18 rows count even when
                ' their own ChkTax is not 1, and NoTawi50 must be 0 or NULL. The fixed text ends
                ' in "and ", so WhereUser must begin with a condition.
                sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID, " _
                & " PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " _
                & " PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode,ChkNation" _
                & " FROM         PNT_Person INNER JOIN " _
                & " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " _
                & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " _
                & " PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN " _
                & " PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " _
                & "  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " _
                & " PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " _
                & "WHERE (PRT_Payment.ChkTax = 1  or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & "    and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,  " _
                & "PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE , " _
                & "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"
            Else
                ' Yearly form of the same query. With no month or period filter, every payment in
                ' TY is summed.
                sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID, " _
                & " PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " _
                & "  PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation" _
                & " FROM         PNT_Person INNER JOIN " _
                & " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " _
                & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " _
                & " PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN " _
                & " PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " _
                & "  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " _
                & " PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " _
                & "WHERE (PRT_Payment.ChkTax = 1 or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & "    and PayYear = '" & TY & "'  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   " _
                & "PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,  " _
                & "  PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"

            End If
            ' Rows go into PersonCode, whose row count later becomes the header's record count.
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            If ModulClass.ChkForm = "tax1" Then ' ประจำ
                ' Total of income code E5 per employee for the month (and period), loaded into
                ' EmpTax. The next two blocks repeat this for E6 into EmpTaxCPS and for A20 into
                ' EmpTaxCom.
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            Else
                ' Yearly version: E5 summed over all of TY.
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            End If
            daEmpTax.GetDataset(dsEmpTax, sqlStr, "EmpTax")
            If ModulClass.ChkForm = "tax1" Then ' ประจำ
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            Else
                ' Yearly E6 total, with no month or period filter.
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayYear = '" & TY & "' and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            End If
            daEmpTaxCPS.GetDataset(dsEmpTaxCPS, sqlStr, "EmpTaxCPS")
            If ModulClass.ChkForm = "tax1" Then ' ประจำ
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            Else
                ' Yearly A20 total, with no month or period filter.
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                            & "  FROM         PNT_Person INNER JOIN  " _
                            & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                            & " where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
            End If
            daEmpTaxCom.GetDataset(dsEmpTaxCom, sqlStr, "EmpTaxCom")
        Next

        sqlStr = ""

        SenderID = Trim(txtSender.Text) & ""
        DepC = "สำนักงานใหญ่"
        ' CInt throws on empty or non-numeric text. The exception leaves the handler before the
        ' header is built, though the Finally still clears IsExporting.
        LTO = CInt(txtEntrepreneur.Text)
        BranchType = "V"
        FormType = "00"
        ' Disk output forces SenderID to "0000" and the flag to "1". The other choice keeps the
        ' typed sender and sets the flag to "2".
        If rbDisk.Checked = True Then
            TaxLAG = "1"
            SenderID = "0000"
        Else
            TaxLAG = "2"
        End If
        ' A value that is not six characters long gains one leading zero: "00000" becomes
        ' "000000", and a blank combo becomes "0".
        If MultiColumnCombo1.Text.Length <> 6 Then
            BranchComTELRELOR = "0" & MultiColumnCombo1.Text
        Else
            BranchComTELRELOR = MultiColumnCombo1.Text
        End If

        If ModulClass.ChkForm = "tax1" Then
            ChkTax = "PND1"
            ' Monthly form: the month comes from the send-date picker clcSend and the year from
            ' ccmYear. A year above 2500 is taken as Buddhist era already; otherwise 543 is added,
            ' so 2024 becomes 2567 and the name looks like PND1_<tax id>_000000_2567_03_00_00.
            TaxMonth = Trim(Str(clcSend.Value.Month)).PadLeft(2, "0")
            If ccmYear.Value.Year > 2500 Then
                TaxYear = ccmYear.Value.Year
            Else
                TaxYear = ccmYear.Value.Year + 543
            End If
            txtFileName.Text = "PND1_" & Trim(txtTaxIDCom.Text) & "_" & BranchComTELRELOR & "_" & TaxYear & "_" & TaxMonth & "_00_00"

        Else
            ' Yearly form: the month field is fixed at "00", and the year comes from clcSend with
            ' the same 543 conversion.
            ChkTax = "PND1A"
            TaxMonth = "00"
            If clcSend.Value.Year > 2500 Then
                TaxYear = clcSend.Value.Year
            Else
                TaxYear = clcSend.Value.Year + 543
            End If
            txtFileName.Text = "PND1A_" & Trim(txtTaxIDCom.Text) & "_" & BranchComTELRELOR & "_" & TaxYear & "_" & TaxMonth & "_00_00"
        End If

        Passcode = txtPassCode.Text

        ' Both summary tables are emptied before the company-wide queries load them; the catch
        ' covers the first run.
        Try
            dsEmpTaxTELRELOR.Tables("EmpINCSWC").Clear()
        Catch ex As Exception

        End Try
        Try
            dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Clear()
        Catch ex As Exception

        End Try

        ' Company-wide income per IDAllwSect, using the same filters as the per-employee query but
        ' grouped only by section. The header reads only the first row.
        If ModulClass.ChkForm = "tax1" Then ' ประจำ
            sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect " _
                & " FROM         PNT_Person INNER JOIN " _
                & " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " _
                & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " _
                & " PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN " _
                & " PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " _
                & "  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " _
                & " PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " _
                & "WHERE (PRT_Payment.ChkTax = 1  or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & "    and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & "  GROUP BY  PR_ConfigIncome.IDAllwSect "
        Else
            ' Yearly version of the section totals, with no month or period filter.
            sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect " _
                & " FROM         PNT_Person INNER JOIN " _
                & " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " _
                & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " _
                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND " _
                & " PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN " _
                & " PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " _
                & "  PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " _
                & " PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " _
                & "WHERE (PRT_Payment.ChkTax = 1 or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
                & "    and PayYear = '" & TY & "'  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & "  GROUP BY PR_ConfigIncome.IDAllwSect  "
        End If
        ' The same data object loads two tables, EmpINCSWC here and EmpTaxTELRELOR below, into one
        ' dataset.
        daEmpTaxTELRELOR.GetDataset(dsEmpTaxTELRELOR, sqlStr, "EmpINCSWC")
        If ModulClass.ChkForm = "tax1" Then ' ประจำ
            ' E5 total grouped by PersonID. The header and TaxBank read SumTax from the first row
            ' only.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                        & "  FROM         PNT_Person INNER JOIN  " _
                        & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                        & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                        & " where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WhPeriod & "  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
        Else
            ' Yearly E5 total over all of TY.
            sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax  " _
                        & "  FROM         PNT_Person INNER JOIN  " _
                        & "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                        & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  " _
                        & " where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " _
                & WhereUser & WhereCompany & TmpNoPay & TmpPerson _
                & " Group by PRT_Payment.PersonID "
        End If

        daEmpTaxTELRELOR.GetDataset(dsEmpTaxTELRELOR, sqlStr, "EmpTaxTELRELOR")
        ' A Double starts at 0, so a ticked box with no E5 rows keeps TaxBank at 0.
        Dim TaxBank As Double
        If chkBank.Checked = False Then
            TaxBank = 0
        ElseIf dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Rows.Count > 0 Then
            ' Read only when the E5 summary returned a row; a month with no E5 rows leaves TaxBank 0.
            ' Format yields text, which is then converted back to Double.
            TaxBank = Format(dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Rows(0)("SumTax"), "#0.00")
        End If


        ' The header is pipe-delimited. The count field is the number of rows in PersonCode, and
        ' that table can hold several rows per employee, one per IDAllwSect. Only the first row of
        ' EmpINCSWC and of EmpTaxTELRELOR is read, so it is built only when both hold a row (a month
        ' with no E5 rows leaves it empty). The E5 total appears twice, with a fixed 0.00 between the two.
        Dim strHeader As String = ""
        ' Format with "#0.00" renders 1234.5 as "1234.50" and 0.5 as "0.50". TaxBank is added as
        ' plain Double text without that format, and Passcode and TaxLAG close the line.
        If dsEmpTaxTELRELOR.Tables("EmpINCSWC").Rows.Count > 0 And dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Rows.Count > 0 Then strHeader = "H|" & SenderID & "|" & Trim(txtTaxIDCom.Text) & "|" & BranchComTELRELOR & "|1|" & ChkTax & "|" & Trim(txtTaxIDCom.Text) & "|" _
        & BranchComTELRELOR & "|" & DepC & "|" & LTO & "|" & TaxMonth & "|" & TaxYear & "|" & BranchType _
        & "|" & FormType & "|" & dsPersonCode.Tables("PersonCode").Rows.Count & "|" & Format(dsEmpTaxTELRELOR.Tables("EmpINCSWC").Rows(0)("IncTax"), "#0.00") _
        & "|" & Format(dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Rows(0)("SumTax"), "#0.00") & "|0.00|" & Format(dsEmpTaxTELRELOR.Tables("EmpTaxTELRELOR").Rows(0)("SumTax"), "#0.00") _
        & "|" & TaxBank & "|" & Passcode & "|" & TaxLAG
        ' Writes the output file. The log entry below is saved only when writing returns without
        ' an exception.
        Call WritetoText(sqlStr) ' อ่านเขียนไฟล์ Text
        Call SaveLogFile("-", 0, "Disk ส่ง สรรพากร (TELRELOR)", "-", "-", "Disk ส่ง สรรพากร (TELRELOR)") ' Log File 
        Finally
            ' Runs after success and after any exception, so the button works again for the next
            ' export.
            IsExporting = False
        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1.
    Dim daEmpTax As New Mydata(adoConn)
    ''' <summary>
    ''' Each of these data objects is created with the form and shares adoConn; each one loads a
    ''' single dataset table.
    ''' </summary>
    Dim daEmpTaxCom As New Mydata(adoConn)
    Dim daEmpTaxCPS As New Mydata(adoConn)
    Dim daPersonCode As New Mydata(adoConn)
    Dim daPersonEmp As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the employee list that drives the per-employee loop and the progress count.
    ''' </summary>
    Dim dsPersonEmp As New DataSet
    Dim Line As String
    ''' <summary>
    ''' Either empty or the PayTypeId 'X' exclusion, rebuilt at the start of each export.
    ''' </summary>
    Dim TmpNoPay As String
    ''' <summary>
    ''' Rebuilt for each employee in the loop and appended to the later summary queries as it
    ''' stands.
    ''' </summary>
    Dim TmpPerson As String

    ''' <summary>
    ''' Loads the company-wide EmpINCSWC and EmpTaxTELRELOR tables read by the header.
    ''' </summary>
    Dim daEmpTaxTELRELOR As New Mydata(adoConn)
End Class
