' Gathers per-person income and tax figures from the payroll tables, either for one month (when
' ModulClass.ChkForm is "tax1") or for a whole year. Button1_Click first turns the month, period,
' year and checkbox choices into SQL fragments. It then loads the distinct qualifying persons into
' dsPersonEmp. For each person it runs a grouped income-detail query and three per-code sums into
' form-level data sets, advancing XtraProgressBar1 as it goes. Those data sets are fields, so
' their tables outlive a click and are cleared at the start of each run. Option Compare Text makes
' comparisons such as ChkForm = "tax1" case-insensitive.
Option Compare Text
Partial Public Class frmDiskTax3
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents chkThai As System.Windows.Forms.CheckBox

    Dim TmpNation As String
    Dim TotalIncShow, TotalTaxShow, TotalEmpShow As Double
    Dim TmpPerson As String
    ''' <summary>
    ''' PgBar(0) holds the number of persons to process and PgBar(1) the number processed so far;
    ''' together they give the progress percentage.
    ''' </summary>
    Dim PgBar(2) As Long
    ''' <summary>
    ''' Each Mydata adapter is created on adoConn when the form is constructed and fills the DataSet
    ''' declared after it under a fixed table name, so the tables persist from one run to the next.
    ''' </summary>
    Dim daPersonEmp As New Mydata(adoConn)
    Dim dsPersonEmp As New DataSet
    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpTaxCom As New Mydata(adoConn)
    Dim dsEmpTaxCom As New DataSet
    Dim daEmpTaxCPS As New Mydata(adoConn)
    Dim dsEmpTaxCPS As New DataSet
    Dim daEmpTax As New Mydata(adoConn)
    Dim dsEmpTax As New DataSet
    Dim dr As DataRow
    Dim SEQ As String
    Dim Line As String
    Dim EmpTax, EmpTaxCPS, EmpTaxCom As Double
    Dim TaxID As String
    Dim TmpNoPay As String
    ''' <summary>
    ''' Set only around the per-person loop; because that loop calls DoEvents, a second click on
    ''' Button1 could otherwise start a nested run over the same shared data sets.
    ''' </summary>
    Private IsRunning As Boolean
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ignores clicks while a run is active; the flag is cleared in the Finally block, so a
        ' failing query still leaves the button usable.
        If IsRunning Then Exit Sub
        TotalIncShow = 0
        TotalTaxShow = 0
        TotalEmpShow = 0
        Dim lc As Integer = 0
        Dim lc1 As Integer = 0
        Dim lc2 As Integer = 0
        Line = ""
        Dim sTmp As String = ""
        ' Only the monthly form requires a month; the yearly form filters by PayYear alone, so an
        ' empty month is accepted there.
        If ModulClass.ChkForm = "tax1" Then
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
                Exit Sub
            Else

            End If
        Else

        End If
        ' SelectedIndex is zero-based, so index 0 becomes "01" and index 11 becomes "12"; with
        ' nothing selected the index is -1 and TM becomes "00", which only the month-based SQL
        ' uses.
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")

        TP = Trim(cmbPeriod.Text)
        TY = Trim(ccmYear.Value.Year)
        TmpNoPay = ""
        ' When checked, rows whose Prt_Datapay.PayTypeId is 'X' are excluded from every query
        ' below, since TmpNoPay is appended to each one.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If

        Dim SqlP As String = ""
        Dim SqlP2 As String = ""
        ' A blank period adds no filter. Otherwise the period is padded to two digits, so "3"
        ' becomes "03", and single quotes are doubled before it goes into the literal. PayPeriod
        ' filters PRT_Payment, while PPeriod filters PRT_ChkPayment.
        If Trim(TP) <> "" Then
            SqlP = " and PayPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
            SqlP2 = " and PPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
        End If


        ' A filter is applied only when exactly one box is checked: chkThai alone keeps ChkNation
        ' 0 or null, and chkNation alone keeps ChkNation = 1. With both or neither checked,
        ' TmpNation stays empty.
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

        ' Called before any SQL is built, because every query concatenates ModulClass.WhGroup.
        GetWhGroup()

        SEQ = 0
        ' Excludes persons already marked ChkTax = 1 in PRT_ChkPayment for this month and year,
        ' and also for this period when one is given; it is appended only to the monthly person
        ' query.
        Dim WhereCheckTax As String = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & SqlP2 & " ) "

        Dim WhereCheckTax2 As String
        If ModulClass.ChkForm = "tax1" Then
            WhereCheckTax2 = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & SqlP2 & " )   "
        Else
            WhereCheckTax2 = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     PYear = '" & TY & "' and ChkTax = 1  )   "
        End If

        ' Selects each qualifying person once. A person qualifies with an 'A0' payment for the
        ' company, PRT_DataPay.ChkTax = 1, and NoTawi50 and TaxEmp3 each zero or null. The monthly
        ' form restricts to TM, TY and the period, and the yearly form to TY only. Ordering by
        ' PersonCode sets the order the loop processes persons in.
        If ModulClass.ChkForm = "tax1" Then
            sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID " & _
                       " where PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " and PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "' " & SqlP & "  and (NoTawi50 = 0 or NoTawi50 is null ) and     PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1" & _
                       "and (TaxEmp3  = 0 or TaxEmp3 is null )  " & ModulClass.WhGroup & WhereCheckTax & ModulClass.WhereCompany & TmpNoPay & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Else
            sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID FROM         PRT_Payment INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID " & _
                      " where PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & "      and PRT_payment.PayYear = '" & TY & "'" & "  and (NoTawi50 = 0 or NoTawi50 is null ) and     PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1 " & _
                      "and (TaxEmp3  = 0 or TaxEmp3 is null )  " & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        End If
        ' On the first run the named table does not exist yet, so Tables(...) returns Nothing and
        ' Clear throws; the empty Catch lets that case pass, and the same holds for the clears
        ' below.
        Try
            dsPersonEmp.Tables("PersonEmp").Clear()
        Catch ex As Exception

        End Try
        daPersonEmp.GetDataset(dsPersonEmp, sqlStr, "PersonEmp")
        PgBar(0) = 0
        PgBar(1) = 0
        PgBar(2) = 0
        ' Taken from the row count before the loop; the loop body runs only when this is at least
        ' 1, so the percentage below never divides by zero.
        PgBar(0) = dsPersonEmp.Tables("PersonEmp").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception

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
        IsRunning = True
        Try
        For Each dr In dsPersonEmp.Tables("PersonEmp").Rows
            Windows.Forms.Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            ' The value is the processed count over the total, so with 4 persons it goes 25, 50,
            ' 75, 100. Once BarValue reaches BarMax, the label and step stop updating for any
            ' remaining rows.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' Appended to each per-person query below, so every result covers only the current
            ' PersonID.
            TmpPerson = " And PRT_Payment.PersonID = " & dr("PersonID") & " "

            ' Sums Amount times IncomeTypenum per IDAllwSect for the person, together with name,
            ' tax and identity numbers and address lookups. The LEFT OUTER JOINs keep a person
            ' whose province, amphur or district is missing. A missing initial or company income
            ' configuration drops the row. The text "and" sits directly before
            ' ModulClass.WhereUser, so WhereUser must begin with a complete condition rather than
            ' a connector.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode,ChkNation " & _
                          "FROM         PNT_Person INNER JOIN" & _
                          "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                          "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                          "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                          "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND" & _
                          "  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN" & _
                          "  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN" & _
                          "   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN" & _
                          "  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID" & _
                          " WHERE (PRT_Payment.ChkTax = 1) and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                          "   and incomeshow = 1 " & _
                          "  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & SqlP & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & "" & _
                          "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"
            Else
                sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation " & _
                   "FROM         PNT_Person INNER JOIN" & _
                   "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                   "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                   "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                   "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND" & _
                   "  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN" & _
                   "  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN" & _
                   "   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN" & _
                   "  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID" & _
                   " WHERE (PRT_Payment.ChkTax = 1) and PRT_DataPAy.chktax  = 1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                   "   and incomeshow = 1 " & _
                   "  and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & "" & _
                   "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " & _
         "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation ORDER BY PNT_Person.PersonCode"
            End If

            ' Filled once per person; the PersonCode table was cleared only before the loop, not
            ' on each pass.
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            ' The three queries that follow share one shape: each sums Amount for a single
            ' IncomeAuto code ('E5', 'E6', 'A20') into EmpTax, EmpTaxCPS and EmpTaxCom
            ' respectively. Each is grouped by PersonID and uses the same month or year, user,
            ' group, company, pay-type and person filters as the detail query.
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                 "  where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & SqlP & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                 " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                        "  where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                        " Group by PRT_Payment.PersonID "
            End If

            daEmpTax.GetDataset(dsEmpTax, sqlStr, "EmpTax")
            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                 "  where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & SqlP & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                 " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                       "  where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayYear = '" & TY & "' and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                       " Group by PRT_Payment.PersonID "
            End If


            daEmpTaxCPS.GetDataset(dsEmpTaxCPS, sqlStr, "EmpTaxCPS")

            If ModulClass.ChkForm = "tax1" Then
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                   "  where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & SqlP & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                   " Group by PRT_Payment.PersonID "
            Else
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                         "  where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & _
                         " Group by PRT_Payment.PersonID "
            End If

            daEmpTaxCom.GetDataset(dsEmpTaxCom, sqlStr, "EmpTaxCom")
        Next

        ' Reset just before being handed to WritetoText2, after every person has been queried.
        ModulClass.sqlStr = ""

        WritetoText2(ModulClass.sqlStr)
        Finally
            ' Runs even when a query throws, so the form is never left refusing further clicks.
            IsRunning = False
        End Try


    End Sub
End Class
