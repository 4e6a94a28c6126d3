' Reads payroll rows from SQL Server and writes a pipe-delimited tax text file, with one line for
' each person and income section (IDAllwSect). btnOK_Click first builds the period, nationality
' and user filters; GetWhGroup gathers the user filters into the shared ModulClass.WhGroup. It
' then loads the list of people and, for each person, loads their section rows and their E5, E6
' and A20 sums into four tables. WritetoText walks the section rows, matches each to the sums
' through DataViews, writes the lines and totals them. Form fields such as TM, TY, TP and
' TmpNation pass state between these steps. Option Compare Text makes every string "=" and "<>"
' here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Windows.Forms


Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmDiskTax3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one "0" per pass, so 3 gives "000". Zero or a negative count skips the loop and returns
    ''' an empty string. No return type is declared, so callers receive the result as Object.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim W As String, i As Integer
        W = ""
        For i = 1 To cnt
            W = W & "0"
        Next i
        Return W
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal: O'Neil becomes
    ''' O''Neil. Convert.ToString turns Nothing into an empty string, which gives an empty literal.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds ModulClass.WhGroup from scratch on every call, so filters from an earlier run do
    ''' not carry over. Each clause it adds starts with "and", so callers put the result after a
    ''' complete WHERE condition. Its last step appends TmpNation, which is why btnOK_Click sets
    ''' that field before calling it.
    ''' </summary>
    Private Sub GetWhGroup()
        ModulClass.WhGroup = ""
        Dim tmptype As String = ""
        Dim TmpEmp As String = ""
        ' The grid is read through its cursor: MoveFirst, then one MoveNext per pass, with
        ' GetValue reading the current row, for RowCount passes in all.
        GridEX1.MoveFirst()
        Dim Ro As Integer
        Dim Nrow As Integer = GridEX1.RowCount - 1
        For Ro = 0 To Nrow
            ' Column 0 holds the tick. Each ticked row adds its column 2 value to the
            ' employee-type list, with a comma in front.
            If GridEX1.GetValue(0) = True Then
                tmptype = tmptype & "," & GridEX1.GetValue(2)
                TmpEmp = TmpEmp & "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next

        If tmptype <> "" Then
            ' Removes the leading comma. Ticked rows with types 1 and 3 give ",1,3", then "1,3",
            ' then the clause EmpTypeID IN(1,3). The values go in without quotes, so column 2 must
            ' hold numeric ids.
            tmptype = tmptype.Substring(1)
            ModulClass.WhGroup = ModulClass.WhGroup & " and PNT_Person.EmpTypeID IN(" & tmptype & ") "
        End If
        ' cmbGroup chooses which of the code columns cmb1code to cmb6code is limited to the
        ' cmbLimit1..cmbLimit2 range, with both ends included. Any other cmbGroup value adds no
        ' clause. The limits are text literals, so a text column compares them as text.
        If rdiGroup.Checked = True Then
            Select Case cmbGroup.Value
                Case "1"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb1Code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb1code <= '" & EscapeSqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb2code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb2code <= '" & EscapeSqlText(cmbLimit2.Value) & "' "
                Case "3"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb3code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb3code <= '" & EscapeSqlText(cmbLimit2.Value) & "' "
                Case "4"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb4code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb4code <= '" & EscapeSqlText(cmbLimit2.Value) & "' "
                Case "5"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb5code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb5code <= '" & EscapeSqlText(cmbLimit2.Value) & "' "
                Case "6"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and cmb6code >= '" & EscapeSqlText(cmbLimit1.Value) & "' and cmb6code <= '" & EscapeSqlText(cmbLimit2.Value) & "' "
            End Select
        End If

        ' Inclusive range on PersonCode, from cmbPerson1 to cmbPerson2. The values are escaped but
        ' not trimmed.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode>= '" & EscapeSqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <='" & EscapeSqlText(cmbPerson2.Value) & "'  "
        End If

        ' A blank bank box adds no branch filter. Otherwise branchPFid must equal the box text
        ' exactly as typed; the text is trimmed only for the emptiness test.
        If Trim(mccBankName.Text) <> "" Then
            ModulClass.WhGroup = ModulClass.WhGroup & " and branchPFid = '" & EscapeSqlText(mccBankName.Text) & "' "
        End If
        ModulClass.WhGroup = ModulClass.WhGroup & TmpNation
    End Sub

    ''' <summary>
    ''' Builds the period and user filters, loads the matching people and their per-person sums into
    ''' four tables, then calls WritetoText to write the file. IsRunning blocks a second run while
    ''' one is in progress, because the DoEvents calls in the loops let the button be clicked again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If IsRunning Then Exit Sub
        Dim sqlProvNumber As String
        Dim sqlCheck As String
        Dim TmpMonth As String = ""
        Dim TmpPeriod As String = ""
        ' The show totals start at zero on each run. WritetoText adds to them for every line it
        ' writes, and the text boxes then display them.
        TotalIncShow = 0
        TotalTaxShow = 0
        TotalEmpShow = 0
        Dim TmpSumIncome, Cnt1, Cnt2, Cnt3 As Integer
        TmpSumIncome = 0
        Cnt1 = 0
        Cnt2 = 0
        Line = ""
        Dim mstr As String = ""


        ' In tax3 mode the click stops with a message if no month is chosen.
        If ModulClass.ChkForm = "tax3" Then
            ' Only tax3 mode needs a month. The other mode covers the whole year TY and never
            ' reads TM in its queries.
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else

        End If

        'หาเดือน ปี 
        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        ' TM comes from the month list position plus one, padded to two digits, so the first month
        ' gives "01". TP starts from cmbPeriod and is replaced by ccmPeriod when that box has
        ' text.
        TP = Trim(cmbPeriod.Text)
        TY = Trim(ccmYear.Value.Year)
        ' When ccmPeriod has text it drives both TmpMonth (PRT_Payment.PayPeriod) and, through TP,
        ' the Tmp clause. A period of "3" becomes "03", so both clauses test the same value. When
        ' only cmbPeriod is filled, only Tmp applies.
        If ccmPeriod.Text <> "" Then
            TmpMonth = " and PRT_Payment.PayPeriod = '" & EscapeSqlText(Trim(ccmPeriod.Text)).PadLeft(2, "0") & "'"
            mstr = " PPeriod = '" & EscapeSqlText(Trim(ccmPeriod.Text)).PadLeft(2, "0") & "' and "

            TP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        End If
        TmpNoPay = ""
        ' With ChkNoPay ticked, PRT_DataPay rows whose PayTypeId is 'X' are left out of every
        ' query.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If
        Dim Tmp As String = ""
        Dim Tmp2 As String = ""
        ' A blank TP adds no period filter. Tmp is for queries on PRT_Payment's PayPeriod, and
        ' Tmp2 is for the PPeriod column.
        If Trim(TP) <> "" Then
            Tmp = " and PayPeriod = '" & EscapeSqlText(TP).PadLeft(2, "0") & "' "
            Tmp2 = " and PPeriod = '" & EscapeSqlText(TP).PadLeft(2, "0") & "' "
        End If

        ' Nationality filter. Both boxes ticked or neither ticked means no filter. Only chkThai
        ' keeps ChkNation 0 or null, and only chkNation keeps ChkNation = 1.
        TmpNation = ""
        If chkThai.Checked And chkNation.Checked Then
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
        ' Must come after TmpNation is set, because GetWhGroup appends it to WhGroup.
        Call GetWhGroup()
        SEQ = 0
        Dim TmpSqlNoTax As String = ""

        ' เงื่อนไขตามภาษีที่เลือก
        Dim SqlNoTawi As String
        If ModulClass.ChkForm = "tax3" Then
            SqlNoTawi = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where  " & _
                       mstr & " PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 and TaxEmp3 = 1  " & _
                       Tmp2 & " )   "
        Else
            SqlNoTawi = "   and PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where     " & _
                    " PYear = '" & TY & "' and ChkTax = 1 and TaxEmp3 = 1  )   "
        End If
        ' Person list: distinct PersonCode and PersonID pairs that have an A0 payment row for the
        ' company, with ChkTax = 1 and TaxEmp3 = 1, NoTawi50 0 or null, and every user filter.
        ' tax3 mode limits the rows to month TM, year TY and the chosen period; the other mode
        ' takes all of year TY. The ORDER BY sets the order in which people are processed.
        If ModulClass.ChkForm = "tax3" Then
            ModulClass.sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID " & _
                   "FROM         PRT_Payment INNER JOIN " & _
                   "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                   "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN " & _
                   "                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID  " & _
                   "where PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & "" & _
                   TmpMonth & " and PRT_payment.PayMonth  = '" & TM & "' " & _
                    "     and PRT_payment.PayYear = '" & TY & "' " & Tmp & _
                    "  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                   " and     PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1 and  (TaxEmp3  = 1 )   " & ModulClass.WhGroup & TmpSqlNoTax & ModulClass.WhereCompany & TmpNoPay & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Else
            ModulClass.sqlStr = " SELECT distinct PNT_Person.PersonCode ,  PNT_Person.PersonID " & _
                   "FROM         PRT_Payment INNER JOIN " & _
                   "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                   "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN " & _
                   "                      PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID  " & _
                   "where PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & "" & _
                    "      and PRT_payment.PayYear = '" & TY & "'" & _
                    "  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                   " and     PRT_Payment.IncomeAuto = 'A0' and PRT_DataPay.ChkTax = 1 and TaxEmp3 = 1   " & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        End If

        ' Set before the Try so that the Finally clears it even when a query or the file write
        ' throws.
        IsRunning = True
        Try
        Try
            ' Tables("PersonEmp") returns Nothing when the table does not exist yet, as on the
            ' first run. The Clear call then throws, and the empty Catch lets the run carry on.
            dsPersonEmp.Tables("PersonEmp").Clear()
        Catch ex As Exception
        End Try
        daPersonEmp.GetDataset(dsPersonEmp, ModulClass.sqlStr, "PersonEmp")
        PgBar(0) = 0
        PgBar(1) = 0
        PgBar(2) = 0
        ' PgBar(0) is the number of people, used as the divisor for the percentage. When it is
        ' zero the loop body never runs, so no division by zero takes place.
        PgBar(0) = dsPersonEmp.Tables("PersonEmp").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' The four detail tables are cleared only once, before the loop. The loop loads each
        ' person's rows into these same tables, and WritetoText reads them all afterwards,
        ' filtering by PersonID.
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

        For Each dr In dsPersonEmp.Tables("PersonEmp").Rows()
            ' Keeps the form responsive and the progress bar painted during the long loop of
            ' queries.
            Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of people done: the 3rd of 12 gives Int(3 / 12 * 100) = 25. The bar
                ' stops updating once BarValue reaches BarMax.
                XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                XtraProgressBar1.TextBegin = dr.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' TmpPerson limits each of the four queries below to this one person. PersonID goes in
            ' without quotes, as a number.
            TmpPerson = " And PRT_Payment.PersonID = " & dr.Item("PersonID") & " "
            If ModulClass.ChkForm = "tax3" Then
                ' One row per income section (IDAllwSect) for the person. IncTax sums each Amount
                ' multiplied by IncomeTypenum, counting only rows with PRT_Payment.ChkTax = 1 and
                ' incomeshow = 1. WhereUser follows a bare "and", so it must supply a complete
                ' condition for the SQL to parse.
                ModulClass.sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode,ChkNation  , CurrentTel  , TaxPer FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1  ) and PRT_DataPAy.chktax  = 1 and TaxEmp3 = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and incomeshow = 1  " & TmpMonth & "  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & Tmp & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                          "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation , PNT_Person.CurrentTel, PRT_DataPay.TaxPer" & _
                          " ORDER BY PNT_Person.PersonCode"
            Else
                ' Same section rows as the tax3 query, but for all of year TY, with no month or
                ' period clause.
                ModulClass.sqlStr = " SELECT    SUM(PRT_Payment.Amount * IncomeTypenum ) AS IncTax, PR_ConfigIncome.IDAllwSect, PNT_Person.PersonCode, PNT_Person.PersonID,  PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID , TaxMode ,ChkNation FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND  PNT_Person.CompanyID = PR_ConfigIncome.ID_Company LEFT OUTER JOIN  PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN   PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN  PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID WHERE (PRT_Payment.ChkTax = 1) and PRT_DataPAy.chktax  = 1 and TaxEmp3 = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and incomeshow = 1   and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & "  GROUP BY PNT_Person.PersonCode,PNT_Person.PersonID, PR_ConfigIncome.IDAllwSect, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                         "    PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNM_District.DistrictT, PNM_Amphur.AmphurT, PNM_Province.ProveNameT, PNT_Person.CurrentPostID ,TaxMode ,ChkNation  ,PNT_Person.CurrentTel, PRT_DataPay.TaxPer " & _
                         " ORDER BY PNT_Person.PersonCode"

            End If
            ' These section rows become the PersonCode table that WritetoText loops over, one
            ' output line per row.
            daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
            '---  ยอดเงิน  รายได้ ปกติ E1 สำหรับบรรณาการ  E5   กรณีเลือกคงที่  มาจาก PRT_DataPay  
            If ModulClass.ChkForm = "tax3" Then
                ' The person's E5 total for the same month (tax3) or year. WritetoText uses it as
                ' EmpTax, mainly on the section 4010 row.
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpMonth & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & Tmp & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            Else
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E5' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "

            End If
            daEmpTax.GetDataset(dsEmpTax, ModulClass.sqlStr, "EmpTax")
            '--- หาเงินพิเศษ
            If ModulClass.ChkForm = "tax3" Then
                ' The person's E6 total. WritetoText uses it as EmpTaxCPS on every section row of
                ' that person.
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) " & TmpMonth & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & Tmp & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            Else
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'E6' and (NoTawi50 = 0 or NoTawi50 is null ) and PayYear = '" & TY & "' and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            End If
            daEmpTaxCPS.GetDataset(dsEmpTaxCPS, ModulClass.sqlStr, "EmpTaxCPS")
            '--- เบี้ยประกัน IncomeAuto = 'A20'
            If ModulClass.ChkForm = "tax3" Then
                ' The person's A20 total. WritetoText adds it to Payment on rows whose IncomeCode
                ' is "1".
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null ) " & TmpMonth & " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & Tmp & "  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "

            Else
                ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = 'A20' and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = '" & TY & "'  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & TmpPerson & " Group by PRT_Payment.PersonID "
            End If
            daEmpTaxCom.GetDataset(dsEmpTaxCom, ModulClass.sqlStr, "EmpTaxCom")
        Next

        ' Both branches pass an empty string. WritetoText works only from the tables filled above
        ' and the form's controls.
        If CheckBox1.Checked = True Then
            ModulClass.sqlStr = ""
            Call WritetoText(ModulClass.sqlStr)
        Else
            ModulClass.sqlStr = ""
            Call WritetoText(ModulClass.sqlStr)
        End If
        Finally
            ' Clears the guard whether the run ended normally or by an exception.
            IsRunning = False
        End Try

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1.
    Private Sub WritetoText(ByVal Tmpsql As String)
        ' sw starts as Nothing so the Catch can tell whether the file had been opened before the
        ' error.
        Dim sw As System.IO.StreamWriter = Nothing
        Try

            ' The two boxes are joined with no separator, so the drive text must end with one:
            ' "C:\temp\" and "tax.txt" give "C:\temp\tax.txt".
            Dim myPath As String = Trim(txtDrive.Text) & Trim(txtFileName.Text)  ' "C:\temp\test.txt"
            ' False overwrites any existing file. Encoding.Default writes in the system's ANSI
            ' code page.
            sw = New System.IO.StreamWriter(myPath, False, System.Text.Encoding.Default)

            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
            End If

            ' TranNo goes up by one for each section row and back down by one for each row that is
            ' skipped.
            TranNo = 0
            Dim dv, dv_CPS, dvCom As DataView
            ' The three views sit over the sum tables loaded in btnOK_Click. Each row below resets
            ' their RowFilter to pick out one person's sums.
            dv = New DataView(dsEmpTax.Tables("EmpTax"))
            dv_CPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            PgBar(0) = 0
            PgBar(1) = 0
            PgBar(2) = 0
            ' The count is of section rows, not of people, so the bar advances once per row
            ' written or skipped.
            PgBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim Tmpcode As String = ""
            ' TmpNetSum is a String that starts as "0". The test TmpNetSum = 0 below compares
            ' numbers, so "0.00" also counts as zero.
            Dim TmpNetSum As String = 0

            ' Summed mode needs all three: the tax1a form, chkSumTaxEmp and rbNet. It keys rows by
            ' IdentityID in quoted filters and uses dvPersonCode_D, while the Else loop keys rows
            ' by PersonID.
            If ModulClass.ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
                dvPersonCode_D = New DataView(dsPersonCode.Tables("PersonCode_D"))


                For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()
                    PgBar(1) = PgBar(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0) * 100))
                        XtraProgressBar1.TextBegin = drWrite("IdentityID") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' IdentityID is quoted, so the columns are compared as text within the
                    ' DataView filter.
                    dv.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dv_CPS.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dvCom.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    dvPersonCode_D.RowFilter = "IdentityID = '" & drWrite("IdentityID") & "' "
                    EmpCode = drWrite("IdentityID") & ""
                    ' When the IdentityID changes, Tmpcode is cleared. The carry-over test below
                    ' can then only match on the same person's second or later row.
                    If Tmpcode <> EmpCode Then
                        Tmpcode = ""

                    End If

                    TranNo += 1
                    ' E5 goes to the section 4010 row. It also goes to a later row of the same
                    ' person when the previous row's Payment was zero. Every other row gets 0.
                    If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                        EmpTax = 0
                        EmpTax = Val(dv(0).Item("SumTax") & "")

                    ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                        EmpTax = Val(dv(0).Item("SumTax") & "")
                    Else
                        EmpTax = 0
                    End If

                    If dv_CPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = Val(dv_CPS(0).Item("SumTax") & "")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' The line fields read below (Payment, IncomeCode, Tax, names, addresses) are
                    ' not assigned in this loop before this call.
                    PrepareDetailData_NewALL()
                    If CheckBox1.Checked = True Then
                        ' With CheckBox1 ticked, a row with negative Payment writes nothing and
                        ' leaves Tmpcode and TmpNetSum as they were.
                        If CDbl(Payment) >= 0 Then
                            If dvCom.Count > 0 And IncomeCode = "1" Then
                                TmpTaxCom = 0
                                ' The A20 sum is added only to IncomeCode "1". Payment is first
                                ' formatted to two decimals, then the sum is added: "15000" plus
                                ' 500 gives "15500.00".
                                TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                                Payment = Format(Val(Payment), "#0.00")
                                Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                            End If

                            ' Only the exact text "0.00" matches. A zero Payment in any other
                            ' form, such as "0", is still written.
                            If IncomeCode = "3" And Payment = "0.00" Then
                                TranNo -= 1
                                myText = ""

                            Else
                                ' rbDisk lines have no SEQ field. The other layout puts SEQ
                                ' straight after the leading "00".
                                If rbDisk.Checked = True Then
                                    myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                                ' chkNoZero drops lines whose Payment is zero and takes back the
                                ' TranNo step. Only written lines count toward the totals.
                                If chkNoZero.Checked Then
                                    If CDbl(Payment) = 0 Then
                                        TranNo -= 1
                                    Else
                                        sw.WriteLine(myText)
                                        TotalEmpShow += 1
                                        TotalIncShow += CDbl(Payment)
                                        TotalTaxShow += CDbl(Tax)
                                    End If
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            End If

                            ' Section 4012 rows never update TmpNetSum, so the carry-over test
                            ' looks at the last non-4012 Payment.
                            If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                                TmpNetSum = Payment
                            End If
                            Tmpcode = CStr(drWrite("IdentityID"))
                        End If
                    Else
                        ' Same handling as the ticked branch, except that rows with negative
                        ' Payment are written too.
                        If dvCom.Count > 0 And IncomeCode = "1" Then
                            TmpTaxCom = 0
                            TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                            Payment = Format(Val(Payment), "#0.00")
                            Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                        End If

                        If IncomeCode = "3" And Payment = "0.00" Then
                            TranNo -= 1
                            myText = ""

                        Else
                            If rbDisk.Checked = True Then
                                myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                            Else
                                ' The tax1a layout writes Addr3, Addr4 and Addr5 where the other
                                ' layouts write Addr2.
                                If ModulClass.ChkForm = "tax1a" Then
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr3 & "|" & Addr4 & "|" & Addr5 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                            End If
                            If chkNoZero.Checked Then
                                If CDbl(Payment) = 0 Then
                                    TranNo -= 1
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            Else
                                sw.WriteLine(myText)
                                TotalEmpShow += 1
                                TotalIncShow += CDbl(Payment)
                                TotalTaxShow += CDbl(Tax)
                            End If
                        End If
                        If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                            TmpNetSum = Payment
                        End If
                        Tmpcode = CStr(drWrite("IdentityID"))
                    End If
                Next

            Else
                ' Main loop in this form: one pass per section row, in the order the person
                ' queries returned them.
                For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()
                    PgBar(1) = PgBar(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0) * 100))
                        XtraProgressBar1.TextBegin = drWrite("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' PersonID is numeric, so the filter uses no quotes and all three views pick
                    ' out this person's sums.
                    dv.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    dv_CPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    dvCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                    EmpCode = drWrite("PersonCode") & ""
                    ' Tmpcode keeps the code of the previous row handled. A new PersonCode clears
                    ' it, so the carry-over test below can only match on the same person's later
                    ' rows.
                    If Tmpcode <> EmpCode Then
                        Tmpcode = ""
                    End If

                    TranNo += 1
                    ' With chk4020 ticked, section 4020 rows get the E5 sum too, alongside 4010.
                    If chk4020.Checked Then
                        If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4020" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        Else
                            EmpTax = 0
                        End If
                    Else
                        ' Example: person P has a 4010 row, then a 4012 row. The 4010 row gets the
                        ' E5 sum, and its Payment of "15000.00" goes into TmpNetSum. The 4012 row
                        ' then finds TmpNetSum not zero and gets EmpTax 0. Had the first row's
                        ' Payment been zero, the second row would get the E5 sum.
                        If dv.Count > 0 And Trim(drWrite("IDAllwSect") & "") = "4010" Then
                            EmpTax = 0
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        ElseIf dv.Count > 0 And Tmpcode = EmpCode And TmpNetSum = 0 Then
                            EmpTax = Val(dv(0).Item("SumTax") & "")
                        Else
                            EmpTax = 0
                        End If
                    End If
                    ' E6 has no section test, so every row of the person carries the same
                    ' EmpTaxCPS.
                    If dv_CPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = Val(dv_CPS(0).Item("SumTax") & "")
                    Else
                        EmpTaxCPS = 0
                    End If


                    ' Payment, IncomeCode, Tax and the other line fields are not assigned in this
                    ' loop before this call, so their values for this row come from here.
                    PrepareDetailData()
                    If CheckBox1.Checked = True Then
                        ' CDbl throws on a Payment that is not numeric. The Catch then ends the
                        ' whole file run, keeping only the lines already written.
                        If CDbl(Payment) >= 0 Then
                            If dvCom.Count > 0 And IncomeCode = "1" Then
                                TmpTaxCom = 0
                                TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                                Payment = Format(Val(Payment), "#0.00")
                                ' Payment is first formatted to two decimals and then has the A20
                                ' total added: "15000" plus 500 gives "15500.00".
                                Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                            End If

                            ' IncomeCode "3" rows whose Payment is exactly "0.00" are skipped, and
                            ' TranNo is stepped back.
                            If IncomeCode = "3" And Payment = "0.00" Then
                                TranNo -= 1
                                myText = ""

                            Else
                                ' rbDisk lines have no SEQ field. The other layout puts SEQ
                                ' straight after the leading "00".
                                If rbDisk.Checked = True Then
                                    myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                                ' chkNoZero drops lines whose Payment is zero. Only written lines
                                ' add to the totals.
                                If chkNoZero.Checked Then
                                    If CDbl(Payment) = 0 Then
                                        TranNo -= 1
                                    Else
                                        sw.WriteLine(myText)
                                        TotalEmpShow += 1
                                        TotalIncShow += CDbl(Payment)
                                        TotalTaxShow += CDbl(Tax)
                                    End If
                                Else
                                    ' TotalEmpShow counts written lines, so a person with two
                                    ' written section rows counts twice.
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            End If
                            ' Section 4012 rows never update TmpNetSum, so the carry-over test in
                            ' the next row ignores them.
                            If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                                TmpNetSum = Payment
                            End If
                            ' Records this person as the previous row. Only rows with Payment of
                            ' zero or more reach this point when CheckBox1 is ticked.
                            Tmpcode = CStr(drWrite("PersonCode"))
                        End If
                    Else
                        ' Unticked CheckBox1 path: same steps, but rows with negative Payment are
                        ' also written.
                        If dvCom.Count > 0 And IncomeCode = "1" Then
                            TmpTaxCom = 0
                            TmpTaxCom = Val(dvCom(0).Item("SumTax")) & ""
                            Payment = Format(Val(Payment), "#0.00")
                            Payment = Format(Val(Payment) + TmpTaxCom, "#0.00")
                        End If

                        If IncomeCode = "3" And Payment = "0.00" Then
                            TranNo -= 1
                            myText = ""

                        Else
                            If rbDisk.Checked = True Then
                                myText = "00|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                            Else
                                ' The tax1a layout writes Addr3, Addr4 and Addr5 where the other
                                ' layouts write Addr2.
                                If ModulClass.ChkForm = "tax1a" Then
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr3 & "|" & Addr4 & "|" & Addr5 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                Else
                                    myText = "00|" & SEQ & "|" & Trim(TextBox1.Text) & "|" & TaxIDCom & "|" & BranchCom & "|" & CardID & "|" & TaxID & "|" & NT & "|" & FName & "|" & LName & "|" & Addr1 & "|" & Addr2 & "|" & ZipCode & "|" & TaxMonth & "|" & TaxYear & "|" & IncomeCode & "|" & PayDate & "|" & TaxRate & "|" & Payment & "|" & Tax & "|" & TaxCond
                                End If
                            End If
                            If chkNoZero.Checked Then
                                If CDbl(Payment) = 0 Then
                                    TranNo -= 1
                                Else
                                    sw.WriteLine(myText)
                                    TotalEmpShow += 1
                                    TotalIncShow += CDbl(Payment)
                                    TotalTaxShow += CDbl(Tax)
                                End If
                            Else
                                sw.WriteLine(myText)
                                TotalEmpShow += 1
                                TotalIncShow += CDbl(Payment)
                                TotalTaxShow += CDbl(Tax)
                            End If
                        End If
                        ' As in the ticked branch, only rows outside section 4012 set TmpNetSum
                        ' for the carry-over test.
                        If Trim(drWrite("IDAllwSect") & "") <> "4012" Then
                            TmpNetSum = Payment
                        End If
                        Tmpcode = CStr(drWrite("PersonCode"))
                    End If

                Next
            End If
            ' The writer is closed before the message so the file is complete once the user sees
            ' it.
            XtraProgressBar1.Visible = False
            sw.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
            ' The totals are shown with two decimals: 15500 gives "15500.00". The count is the
            ' number of written lines.
            txtCnt.Text = TotalEmpShow
            txtTax.Text = Format(TotalTaxShow, "#0.00")
            txtTotalWage.Text = Format(TotalIncShow, "#0.00")
        Catch ex As Exception
            ' Closing flushes and releases the file, which keeps the lines written before the
            ' error. Err.Description then shows the exception message.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1.
    ' This form has neither box, so both stand unticked: WritetoText reads them on every run.
    Friend WithEvents chk4020 As New System.Windows.Forms.CheckBox
    Friend WithEvents chkSumTaxEmp As New System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Holds the last line built. It is set to an empty string when a row is skipped as IncomeCode
    ''' "3" with zero Payment.
    ''' </summary>
    Dim myText As String
    Dim Addr3, Addr4, Addr5 As String
    ''' <summary>
    ''' Used only by the summed-mode branch of WritetoText, where it is filtered by IdentityID.
    ''' </summary>
    Dim dvPersonCode_D As DataView
    ' The code of this member is not in this source (this form never runs the summed mode of the
    ' PND.1 writer it shares with frmDiskTax1).
    Private Sub PrepareDetailData_NewALL()
    End Sub
End Class
