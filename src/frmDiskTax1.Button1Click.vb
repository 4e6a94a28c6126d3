' Builds the export behind Button1. It turns the form's month, period, year, branch and option
' controls into SQL filter fragments, lists the qualifying employees, and then runs per-employee
' aggregate queries into several datasets before WritetoText is called and a log entry is saved.
' ChkForm "tax1" works on one pay month, and every other form value works on the whole PayYear.
' The tax1a form with chkSumTaxEmp and rbNet keys employees by IdentityID instead of PersonID.
' Form-level fields such as TM, TP, TY, TmpNoPay, TmpPerson and WhGroup carry fragments between
' steps, so each is set before the query that reads it. Option Compare Text makes every string =
' in this file case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.Text.RegularExpressions
#End Region
Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' IsExporting stops re-entry, because the loops below call Application.DoEvents and a
        ' second click would otherwise start a nested export. The check comes before anything is
        ' reset, so a blocked click changes no state.
        If IsExporting Then Exit Sub
        TotalIncShow = 0.0
        TotalTaxShow = 0.0
        TotalEmpShow = 0.0

        Dim CompTaxID As String
        Dim CompanyStep As String
        Dim CompNation As String
        Dim CompositeCode As String
        Dim EmpNum As String
        Dim TmpBranchCode As String = ""
        ' A blank branch, "0000" or "00000" are treated as the head office and match either code
        ' or a null BranchTaxID. Any other text is quoted with its apostrophes doubled, so O'1
        ' becomes 'O''1'.
        If (MultiColumnCombo1.Text = "" Or MultiColumnCombo1.Text = "0000" Or MultiColumnCombo1.Text = "00000") Then
            TmpBranchCode = " and (PRT_DataPay.BranchTaxID ='0000' or PRT_DataPay.BranchTaxID ='00000' or PRT_DataPay.BranchTaxID is null)"
        Else
            TmpBranchCode = " and PRT_DataPay.BranchTaxID ='" & MultiColumnCombo1.Text.Replace("'", "''") & "'"
        End If

        Dim CountIden As Integer
        Dim CountIdenEmp As Integer
        Dim CountIdenCom As Integer
        Dim CountPerson As Integer
        Dim TmpNoPayStr As String
        Dim TmpMonth As String
        Dim TmpPeriod As String
        Dim NDate As String
        CountPerson = 0
        CountIden = 0
        CountIdenCom = 0
        Line = ""
        TmpNoPayStr = ""
        ' Only the tax1 form demands a month, because only its queries filter on PayMonth. The
        ' exit happens before IsExporting is set, so the flag cannot be left on.
        If ChkForm = "tax1" Then
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง,
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else

        End If

        ' SelectedIndex is zero-based, so the third month (index 2) gives "03". With no month
        ' selected, the index is -1 and TM becomes "00", which still flows into the PRT_ChkPayment
        ' exclusion below.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, CType("0", Char))
        ' A ccmPeriod value is padded here ("1" becomes "01"). A cmbPeriod value is only trimmed
        ' and is padded later, where TmpMonth and TmpPeriod are built.
        If ccmPeriod.Text <> "" Then
            TP = Trim(ccmPeriod.Text).PadLeft(2, CType("0", Char))
        Else
            TP = Trim(cmbPeriod.Text)
        End If
        ' Trim on the Integer year converts it to text, e.g. 2024 becomes "2024", so it can be
        ' quoted into the PayYear and PYear comparisons.
        TY = Trim(ccmYear.Value.Year)
        Dim ThaiNumber As String
        Dim TmpTaxRate As String
        Dim TmpPercen As String
        Dim TmpPeriod1 As String
        Dim TmpPeriod2 As String
        Dim EmpNumDate As String
        ' Only for the ChkCust value tested here, pay periods 11 and 12 are split from the rest.
        ' They are included alone when no ccmPeriod is given and ChkAddTax1 is checked, and
        ' excluded in every other case. For other customers, TmpPeriod1 adds no filter.
        If ChkCust = "kingfisher" Then

            If ccmPeriod.Text = "" And ChkAddTax1.Checked = True Then
                TmpPeriod1 = "  and (PRT_payment.PayPeriod = '11' or  PRT_payment.PayPeriod = '12' ) "
            Else
                TmpPeriod1 = "  and (PRT_payment.PayPeriod <> '11' and  PRT_payment.PayPeriod <> '12') "
            End If

        Else
            TmpPeriod1 = ""

        End If


        TmpNoPay = ""
        ' When ChkNoPay is checked, pay rows with PayTypeId 'X' are left out of the person list
        ' and of every per-person sum.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If
        TmpMonth = ""
        TmpPeriod = ""
        ' A blank period adds no period filter. A period such as "3" becomes PayPeriod = '03' for
        ' payment rows and PPeriod = '03' for PRT_ChkPayment rows.
        If Trim(TP) <> "" Then
            TmpMonth = " and PayPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
            TmpPeriod = " and PPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
        End If
        TmpNation = ""
        ' Checking both nationality boxes or neither gives no filter. Thai only keeps ChkNation 0
        ' or null, and the other box alone keeps ChkNation = 1.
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
        ' WhGroup is read by the person-list queries below, so this call has to run before they
        ' are built.
        GetWhGroup()

        SEQ = 0
        Dim TmpPersonStr As String
        Dim WhPerson As String

        ' Leaves out every person already marked ChkTax = 1 in PRT_ChkPayment for this TM and TY,
        ' and for this period too when TP is set. This exclusion is applied in all three
        ' person-list queries.
        TmpPersonStr = " and PNT_Person.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpPeriod & " ) "

        'ดึงข้อมูลการตัด ภาษี1
        If ChkCust = "kingfisher" Then
            If ChkForm = "tax1" Then
                If ccmPeriod.Text = "" And ChkAddTax1.Checked = True Then
                    TmpPeriod2 = "  and (PPeriod = '11' or  PPeriod = '12' ) "
                Else
                    TmpPeriod2 = "  and (PPeriod <> '11' and  PPeriod <> '12') "
                End If

                WhPerson = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpPeriod2 & TmpPeriod & " )   "
            Else
                If ChkAddTax1.Checked = True Then
                    TmpPeriod2 = "  and (PPeriod = '11' or  PPeriod = '12' ) "
                Else
                    TmpPeriod2 = "  and (PPeriod <> '11' and  PPeriod <> '12') "
                End If

                WhPerson = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     PYear = '" & TY & "' and ChkTax = 1 " & TmpPeriod2 & " )   "
            End If
        Else

            If ChkForm = "tax1" Then
                WhPerson = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpPeriod & " )   "
            Else
                WhPerson = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     PYear = '" & TY & "' and ChkTax = 1  )   "
            End If

        End If

        ' The flag is raised only after all validation exits, and the Finally at the end always
        ' lowers it, even when a query throws.
        IsExporting = True
        Try
        ' Runs before the person list is read, and that list inner-joins PRT_TmpReportTax, so only
        ' persons present in that table after this call are exported.
        InsertReportTax()

        If ChkForm = "tax1" Then
            ' Lists each distinct person whose PRT_DataPay row has ChkTax = 1 and TaxEmp3 zero or
            ' null, after the group, company, no-pay, branch and already-filed filters. The list
            ' is ordered by PersonCode, so the per-person queries run in code order.
            ModulClass.sqlStr = "SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID FROM            PNT_Person INNER JOIN  PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " & WhGroup & TmpPersonStr & WhereCompany & TmpNoPay & TmpBranchCode & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Else
            ' In this mode the list is distinct IdentityID values, so several person records that
            ' share one identity number are processed once, and their sums are combined below.
            If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
                'ดึงข้อมูลสำหรับ ยอดรวมกรณีพนักงานหลายคน Net
                ModulClass.sqlStr = "SELECT DISTINCT PNT_Person.IdentityID  FROM           PNT_Person INNER JOIN  PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " & WhGroup & TmpPersonStr & WhereCompany & TmpNoPay & TmpBranchCode & " Order by PNT_Person.IdentityID "

            Else
                ModulClass.sqlStr = "SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID FROM           PNT_Person INNER JOIN  PRT_TmpReportTax ON PNT_Person.PersonID = PRT_TmpReportTax.PersonID INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " & WhGroup & TmpPersonStr & WhereCompany & TmpNoPay & TmpBranchCode & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
            End If
        End If

        Try
            ' A DataTableCollection returns Nothing for a table that does not exist yet, so Clear
            ' throws on the first run. The empty Catch lets the export continue in that case.
            dsPersonEmp.Tables("PersonEmp").Clear()
        Catch ex As Exception
        End Try

        daPersonEmp.GetDataset(dsPersonEmp, sqlStr, "PersonEmp")

        PgBar(0) = 0
        PgBar(1) = 0
        PgBar(2) = 0

        ' PgBar(0) holds the number of persons to process and PgBar(1) counts those done. With no
        ' rows, neither loop runs, so the percentage division is never reached with a zero count.
        PgBar(0) = dsPersonEmp.Tables("PersonEmp").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
            ' First run: the table is made here, so a month with no paid employee still writes its file.
            dsPersonCode.Tables.Add("PersonCode")
        End Try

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

        ' PersonCode_D is cleared only in this mode because it is filled only here. Like the other
        ' result tables, it is cleared once before the loop and not per person.
        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            Try
                dsPersonCode.Tables("PersonCode_D").Clear()
            Catch ex As Exception

            End Try

            For Each dr As DataRow In dsPersonEmp.Tables("PersonEmp").Rows
                Application.DoEvents()

                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Shows the percentage done, truncated by Int: for 3 of 8 persons, 3/8*100 =
                    ' 37.5 shows as 37. Updates stop once BarValue reaches BarMax.
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = dr!IdentityID & "  "

                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' Restricts every query in this pass to the current identity number, with
                ' apostrophes doubled for the SQL literal.
                TmpPerson = " And PNT_Person.IdentityID = '" & Convert.ToString(dr!IdentityID).Replace("'", "''") & "' "
                ' Per-person detail for the identity. Income is the sum of Amount times
                ' IncomeTypenum, grouped by PersonID and IDAllwSect, so rows of 1000×1 and
                ' 200×(-1) give 800. Payment rows count when ChkTax = 1, or always when IncomeAuto
                ' is 'A18', and rows with NoTawi50 set are skipped. Only PayYear is filtered, not
                ' the month.
                ModulClass.sqlStr = " SELECT  SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1 or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )    " & TmpPeriod1 & " and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonID Desc"

                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode_D")

                ' The same income sum as the detail query, but grouped by IdentityID without
                ' PersonID, so persons sharing an identity number merge into one row per
                ' IDAllwSect in PersonCode.
                ModulClass.sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.IdentityID ,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,PNT_Person.TaxID  FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1 or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )    " & TmpPeriod1 & " and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.IdentityID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,    PNT_Person.TaxID  ORDER BY PNT_Person.IdentityID"

                daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")


                ' Yearly total of the 'E5' payment rows for this identity, stored in EmpTax. The
                ' next two queries do the same for 'E6' into EmpTaxCPS and 'A20' into EmpTaxCom,
                ' with the same NoTawi50, period, year, user, company and no-pay filters.
                ModulClass.sqlStr = " Select PNT_Person.IdentityID  , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )   " & TmpPeriod1 & " and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PNT_Person.IdentityID  "
                daEmpTax.GetDataset(dsEmpTax, ModulClass.sqlStr, "EmpTax")


                ModulClass.sqlStr = " Select PNT_Person.IdentityID  , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & " and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PNT_Person.IdentityID  "
                daEmpTaxCPS.GetDataset(dsEmpTaxCPS, sqlStr, "EmpTaxCPS")

                ModulClass.sqlStr = " Select PNT_Person.IdentityID  , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & "  and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PNT_Person.IdentityID  "
                daEmpTaxCom.GetDataset(dsEmpTaxCom, sqlStr, "EmpTaxCom")

            Next

        Else

            For Each dr As DataRow In dsPersonEmp.Tables("PersonEmp").Rows
                Application.DoEvents()

                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = dr!PersonCode & "  "

                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' PersonID is joined into the SQL without quotes, so the query compares it as a
                ' number against PRT_Payment.PersonID.
                TmpPerson = " And PRT_Payment.PersonID = " & dr!PersonID & " "
                ' The tax1 form adds PayMonth = TM and, when a period was given, PayPeriod = TP.
                ' The other forms sum the whole PayYear. Both group per PersonID and IDAllwSect
                ' into PersonCode.
                If ChkForm = "tax1" Then

                    ModulClass.sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,  PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode,ChkNation FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1  or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )   " & TmpPeriod1 & "  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpMonth & "  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,  PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,     PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"
                Else
                    ModulClass.sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1 or PRT_Payment.incomeauto='A18') and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )    " & TmpPeriod1 & " and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE , PNT_Person.FnameE, PNT_Person.LnameE ,    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"

                End If

                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

                ' Each of the three sums below ('E5' into EmpTax, 'E6' into EmpTaxCPS, 'A20' into
                ' EmpTaxCom) follows the same month rule as the income query above. This keeps
                ' income and tax figures over the same span of pay rows.
                If ChkForm = "tax1" Then
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpMonth & "  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                Else
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )   " & TmpPeriod1 & " and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                End If
                daEmpTax.GetDataset(dsEmpTax, sqlStr, "EmpTax")

                If ChkForm = "tax1" Then
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpMonth & "  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                Else
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & " and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                End If
                daEmpTaxCPS.GetDataset(dsEmpTaxCPS, sqlStr, "EmpTaxCPS")

                If ChkForm = "tax1" Then
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpMonth & "  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                Else
                    ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpPeriod1 & "  and PayYear = '" & TY & "'  and  " & WhereUser & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
                End If

                daEmpTaxCom.GetDataset(dsEmpTaxCom, sqlStr, "EmpTaxCom")

            Next
        End If

        ModulClass.sqlStr = ""
        ' Runs only after both loops have filled PersonCode, EmpTax, EmpTaxCPS and EmpTaxCom for
        ' every listed person.
        WritetoText(ModulClass.sqlStr)

        ' The log entry is written only when every step above has finished without an exception,
        ' because a throw jumps straight to the Finally.
        ModulClass.SaveLogFile("-", 0, "Disk ส่ง สรรพากร", "-", "-", "Disk ส่ง สรรพากร")
        Finally
            ' Always clears the re-entry flag, so a failed export does not block later clicks on
            ' Button1.
            IsExporting = False
        End Try
    End Sub

End Class
