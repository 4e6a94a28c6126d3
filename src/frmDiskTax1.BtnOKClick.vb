' Builds a personal income tax export for one company when OK is clicked. It checks the inputs,
' then turns the form's month, period, year, branch, nationality and pay-type choices into SQL
' filter fragments and queries the distinct employees to include. For each employee it runs four
' more queries into form-level datasets: one sums taxable income along with name and address
' details, and three sum amounts under the E5, E6 and A20 income codes. It then calls WritetoText
' and writes a log entry. ModulClass.ChkForm picks the mode: "tax1" limits every query to one
' month (and an optional period), while any other value covers the whole year. Option Compare Text
' makes string comparisons here, such as ChkForm = "tax1", ignore case.
Option Compare Text

Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents chkThai As System.Windows.Forms.CheckBox
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Reset to zero at the start of every export, so a second run does not start from the previous
    ''' run's totals.
    ''' </summary>
    Dim TotalIncShow As Double
    Dim TotalTaxShow As Double
    Dim TotalEmpShow As Double
    ''' <summary>
    ''' Filter fragment that narrows the per-person queries to the current row's PersonID. It is
    ''' rebuilt on every pass of the loop.
    ''' </summary>
    Dim TmpPerson As String

    ''' <summary>
    ''' Index 0 holds the person count and index 1 the persons done so far.
    ''' </summary>
    Dim PgBar(2) As Long

    ''' <summary>
    ''' Created with the form (as in frmDiskTax3): this form has no Load of its own to create them.
    ''' </summary>
    Dim daPersonEmp As New Mydata(adoConn)
    ''' <summary>
    ''' Each Mydata/DataSet pair serves one query below, and each dataset holds one named table:
    ''' PersonEmp, PersonCode, EmpTax, EmpTaxCPS or EmpTaxCom.
    ''' </summary>
    Dim dsPersonEmp As New DataSet
    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpTaxCom As New Mydata(adoConn)
    Dim dsEmpTaxCom As New DataSet
    Dim daEmpTaxCPS As New Mydata(adoConn)
    Dim dsEmpTaxCPS As New DataSet
    Dim daEmpTax As New Mydata(adoConn)
    Dim dsEmpTax As New DataSet

    ''' <summary>
    ''' Loop variable over the PersonEmp rows; because it is a field, it still holds the last row
    ''' after the loop ends.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' TM, TP and TY hold the month, period and year as text. They are built once per click and
    ''' concatenated into the queries.
    ''' </summary>
    Dim TM As String
    Dim TP As String
    Dim TY As String
    Dim SEQ As String
    Dim Line As String
    Dim EmpTax As Double
    Dim EmpTaxCPS As Double
    Dim EmpTaxCom As Double
    Dim TaxID As String

    Dim TmpNoPay As String
    Dim IsExporting As Boolean

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The loop calls Application.DoEvents, so a second OK click can be handled while an export
        ' is running; this flag makes that click return at once instead of starting a nested
        ' export over the same shared datasets.
        If IsExporting Then Exit Sub
        TotalIncShow = 0
        TotalTaxShow = 0
        TotalEmpShow = 0

        ' The company tax ID box must not be empty. If it is, nothing is queried or written.
        If TextBox1.Text = "" Then
            MsgBox("กรุณาใส่เลขทะเบียนนิติบุคคล13หลักที่หน้าตั้งค่าบริษัท")
            Exit Sub
        End If
        Dim WBh As String = ""

        ' Branch filter: an empty code, or either all-zero code ("0000" or "00000"), also accepts
        ' rows whose BranchTaxID is null, while any other code must match exactly. Single quotes
        ' are doubled so the text stays inside the SQL literal, e.g. O'B becomes O''B.
        If MultiColumnCombo1.Text = "" Or MultiColumnCombo1.Text = "0000" Or MultiColumnCombo1.Text = "00000" Then
            WBh = " and (PRT_DataPay.BranchTaxID ='" & MultiColumnCombo1.Text.Replace("'", "''") & "' or PRT_DataPay.BranchTaxID is null)"
        Else
            WBh = " and PRT_DataPay.BranchTaxID ='" & MultiColumnCombo1.Text.Replace("'", "''") & "'"

        End If


        Dim koe, tooy, toto, kru As Integer
        koe = 0
        tooy = 0
        toto = 0
        Line = ""
        Dim dtt As String = ""

        ' Only the monthly mode needs a month, because the yearly queries below never filter on
        ' it.
        If ModulClass.ChkForm = "tax1" Then
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else

        End If

        ' The month is the list position plus one, padded to two digits: the fourth entry (index
        ' 3) gives "04". With nothing selected, SelectedIndex is -1 and TM becomes "00".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text)
        ' Only the calendar year of the chosen date is used.
        TY = Trim(ccmYear.Value.Year)

        TmpNoPay = ""
        ' When ticked, payments with PayTypeId 'X' are left out of every query that includes
        ' TmpNoPay.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <> " & " " & "'" & "X" & "'" & " "
        End If

        Dim TmpPayPeriod As String = ""
        Dim TmpPayPeriod1 As String = ""

        ' An empty period adds no period filter, so all periods are included. A period of "3" is
        ' padded to "03" and then tested as PayPeriod in the payment queries and as PPeriod in the
        ' PRT_ChkPayment subquery.
        If Trim(TP) <> "" Then
            TmpPayPeriod = " and PayPeriod = " & "'" & TP.PadLeft(2, "0").Replace("'", "''") & "'" & " "
            TmpPayPeriod1 = " and PPeriod = " & "'" & TP.PadLeft(2, "0").Replace("'", "''") & "'" & " "
        End If

        ' Nationality filter: with both boxes ticked or both clear, the fragment stays empty and
        ' no one is excluded. Thai alone keeps ChkNation 0 or null, and the other box alone keeps
        ' ChkNation = 1.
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

        ' Runs before WhGroup is concatenated into any of the queries below.
        Call GetWhGroup()
        SEQ = 0

        Dim WhChkTaxNot50 As String
        ' Leaves out anyone with a PRT_ChkPayment row marked ChkTax = 1 for the same month, year
        ' and, when given, period. The fragment is concatenated only into the monthly person
        ' query.
        WhChkTaxNot50 = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpPayPeriod1 & " ) "

        If ModulClass.ChkForm = "tax1" Then
            dtt = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpPayPeriod1 & " )   "
        Else
            dtt = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     PYear = '" & TY & "' and ChkTax = 1  )   "
        End If

        ' Person list: distinct employees with an A0 payment, ChkTax = 1 on PRT_DataPay, and
        ' NoTawi50 and TaxEmp3 both zero or null, ordered by PersonCode then PersonID. The monthly
        ' form also filters by month, period and the exclusion above, while the yearly form
        ' filters by year only.
        If ModulClass.ChkForm = "tax1" Then
            sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID" & _
                    " FROM         PRT_Payment INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID " & _
                    " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                    " and PRT_payment.PayMonth  = '" & TM & "' " & _
                    "     and PRT_payment.PayYear = '" & TY & "' " & TmpPayPeriod & _
                    "  and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                    "    PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1" & _
                    "and (TaxEmp3  = 0 or TaxEmp3 is null )  " & WhGroup & WhChkTaxNot50 & WhereCompany & TmpNoPay & WBh & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Else
            sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID" & _
                    " FROM         PRT_Payment INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID " & _
                    " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                    "      and PRT_payment.PayYear = '" & TY & "'" & _
                    "  and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                    "    PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1 and (TaxEmp3  = 0 or TaxEmp3 is null )  " & WhGroup & WhereCompany & TmpNoPay & WBh & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "

        End If

        ' Set just before the first query. The outer Try/Finally clears it even if a query or the
        ' write fails, so the button does not stay blocked.
        IsExporting = True
        Try
        ' On the first export the table does not exist yet, so the collection returns Nothing and
        ' the resulting exception is swallowed; on later runs the table is emptied instead.
        Try
            dsPersonEmp.Tables("PersonEmp").Clear()
        Catch ex As Exception

        End Try

        daPersonEmp.GetDataset(dsPersonEmp, sqlStr, "PersonEmp")


        PgBar(0) = 0
        PgBar(1) = 0
        PgBar(2) = 0
        ' Number of people, used as the divisor for the progress percentage. The division runs
        ' only inside the loop, so an empty list never divides by zero.
        PgBar(0) = dsPersonEmp.Tables("PersonEmp").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0


        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
            ' First run: the table is made here, so a month with no paid employee still writes its file.
            dsPersonCode.Tables.Add("PersonCode")
        End Try


        ' The three amount tables are emptied once here, never inside the loop; a table that does
        ' not exist yet on first use is ignored, as above.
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

        For Each dr In dsPersonEmp.Tables("PersonEmp").Rows
            ' Lets the form repaint so the progress bar moves between people; this is why the
            ' IsExporting guard is needed.
            Application.DoEvents()

            PgBar(1) = PgBar(1) + 1
            ' Percentage done, truncated: 3 of 12 people gives Int(0.25 * 100) = 25. Updates stop
            ' once BarValue reaches BarMax.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' PersonID is inserted without quotes, so the SQL compares it as a number.
            TmpPerson = " And PRT_Payment.PersonID = " & dr("PersonID") & " "

            ' Income query for one person. It sums Amount times IncomeTypenum, so a row with a
            ' negative IncomeTypenum lowers IncTax. It groups by IDAllwSect plus the name, tax ID
            ' and address fields, giving one row per IDAllwSect the person has. Only rows with
            ' incomeshow = 1 and ChkTax = 1 on both PRT_Payment and PRT_DataPay count. WhereUser
            ' follows "and " directly, so it must be a complete condition on its own.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = _
                   " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID," & _
                            "  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,  PNM_Initial.InitialE ," & _
                              " PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi," & _
                            " PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode,ChkNation" & _
" FROM         PNT_Person INNER JOIN" & _
                              "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                            "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                              "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                            "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND" & _
                            "  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN" & _
                             "  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN" & _
                            "   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN" & _
                           "  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID" & _
" WHERE (PRT_Payment.ChkTax = 1) and PRT_DataPAy.chktax  = 1" & _
                           " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                           "   and incomeshow = 1   and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpPayPeriod & _
                            "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & _
                          "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," & _
                           "  PNM_Initial.InitialE ," & _
                              " PNT_Person.FnameE, PNT_Person.LnameE ," & _
                            "     PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi," & _
                            " PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT," & _
                             " PNT_Person.CurrentPostID ,TaxMode ,ChkNation" & _
                          " ORDER BY PNT_Person.PersonCode"


            Else
                ' Same query for the yearly mode: the month and period filters are dropped, so
                ' every payment in TY counts.
                sqlStr = _
                   " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID," & _
                            "  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,   PNM_Initial.InitialE ," & _
                              " PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi," & _
                            " PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation" & _
" FROM         PNT_Person INNER JOIN" & _
                              "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                            "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                              "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                            "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND" & _
                            "  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN" & _
                             "  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN" & _
                            "   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN" & _
                           "  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID" & _
                          " WHERE (PRT_Payment.ChkTax = 1) and PRT_DataPAy.chktax  = 1" & _
                           " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                           "   and incomeshow = 1   and PayYear = '" & TY & "'" & _
                            "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," & _
                           "   PNM_Initial.InitialE ," & _
                              " PNT_Person.FnameE, PNT_Person.LnameE ," & _
                            "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi," & _
                            " PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT," & _
                             " PNT_Person.CurrentPostID ,TaxMode ,ChkNation" & _
                            " ORDER BY PNT_Person.PersonCode"
            End If

            ' The PersonCode table is emptied only before the loop, never between people.
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            ' Per-person sum of E5 amounts, loaded into EmpTax; TmpPerson restricts it to this
            ' person. The monthly form limits it to TM, TY and the period, and the yearly form to
            ' TY only.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
 "    FROM         PNT_Person INNER JOIN" & _
  "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
   "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpPayPeriod & _
 "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
 "    FROM         PNT_Person INNER JOIN" & _
  "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
   "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'" & _
 "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            End If
            daEmpTax.GetDataset(dsEmpTax, sqlStr, "EmpTax")


            ' Same shape as the E5 query, summing E6 amounts into EmpTaxCPS.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
 "    FROM         PNT_Person INNER JOIN" & _
  "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
   "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpPayPeriod & _
 "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
 "    FROM         PNT_Person INNER JOIN" & _
  "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
   "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayYear = '" & TY & "'" & _
 " and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "

            End If
            daEmpTaxCPS.GetDataset(dsEmpTaxCPS, sqlStr, "EmpTaxCPS")

            ' Same shape again, summing A20 amounts into EmpTaxCom.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
                "    FROM         PNT_Person INNER JOIN" & _
                 "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                  "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & TmpPayPeriod & _
                "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax" & _
  "    FROM         PNT_Person INNER JOIN" & _
   "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
    "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'" & _
  "  and  " & WhereUser & WhGroup & WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            End If
            daEmpTaxCom.GetDataset(dsEmpTaxCom, sqlStr, "EmpTaxCom")

        Next

        ' Every per-person query has run before WritetoText is called, and it is passed an empty
        ' string.
        sqlStr = ""
        Call WritetoText(sqlStr)

        ' Reached only when WritetoText returns without an exception.
        SaveLogFile("-", 0, "Disk ส่ง สรรพากร", "-", "-", "Disk ส่ง สรรพากร")
        Finally
            ' Runs on success and on failure alike, so the next OK click starts a new export.
            IsExporting = False
        End Try
    End Sub

End Class
