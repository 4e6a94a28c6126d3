' Builds the annual or monthly withholding-tax report rows in PRT_TmpReportTax for the current
' company. InsertReportTax first empties the report table and refills PRT_TmpPayment, then selects
' each person and IDAllwSect pair that is still eligible. A first pass loads the A-income and
' E5/E6 totals for every pair into three datasets. A second pass filters those totals by pair,
' subtracts E-type income queried per pair, and writes the net amount and tax in a single
' transaction. ChkForm decides whether queries stop at one month or cover the whole year.
Option Compare Text

Partial Public Class frmDiskTax1_TELRELOR
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' When ticked, pairs whose tax amount works out to zero are left out of the report.
    ''' </summary>
    Friend WithEvents chkNoZeroTax As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Two-digit month, pay period and four-digit year strings that InsertReportTax builds from the
    ''' form controls and splices into every query.
    ''' </summary>
    Dim TM As String
    Dim TP As String
    Dim TY As String
    ''' <summary>
    ''' Condition text appended verbatim after "ChkTax = 1" in the person filters, so it must be
    ''' empty or begin with its own "and".
    ''' </summary>
    Dim TmpNation As String
    Sub InsertReportTax()
        Dim TmpIDAllwSectA As String
        Dim da As New Mydata(adoConn)
        Dim Datarow0, Datarow1, Datarow2, Datarow3, Datarow4, Datarow5, DataRow As DataRow
        Dim TmpsqlE, TmpsqlT1, TmpsqlT2 As String
        Dim ds0, dsA, dsE, dsT1, dsT2 As New DataSet
        Dim da0, daA, daE, daT1, daT2 As New Mydata(adoConn)
        Dim dv0, dvA, dvE, dvT1, dvT2 As DataView
        Dim TmpAmountE, TmpAmountT1, TmpAmountT2, TmpAmountT3, TmpAmountA As Double
        Dim TmpChkTax As String
        Dim TmpAllwSect As String


        Dim a As Integer
        Dim TmpTaxA, TmpTaxE As Double

        Dim Cl As Long()
        Dim RowCount, Status As Boolean
        Dim Cl_Name, Cl6 As String
        ' Cl(0) holds the row total and Cl(1) the running count that drive the progress bar; Cl(2)
        ' is only reset.
        Cl = New Long(2) {}

        ' Clears this company's earlier report rows in their own committed transaction, so each
        ' run starts from an empty report instead of piling new rows on old ones.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax  where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim TmpWherePeriodE As String = ""
        Dim TmpWherePeriodT As String = ""
        ' SelectedIndex is zero-based, so index 8 gives "9" and then "09"; with no selection it
        ' yields "00".
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text)
        TY = Trim(CStr(ccmYear.Value.Year))
        If Trim(TP) <> "" Then
            ' A period of "1" becomes "01". Single quotes are doubled so the typed text stays
            ' inside the SQL literal.
            TmpWherePeriodE = " and PayPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
            TmpWherePeriodT = " and PPeriod = '" & TP.PadLeft(2, "0").Replace("'", "''") & "' "
        End If

        Dim TmpChkpayment As String = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpWherePeriodT & " ) "
        ' Keeps out people flagged ChkTax = 1 in PRT_ChkPayment for the same month, year and, if
        ' given, period.
        Dim TmpChkPayE As String = " and   PRT_Payment.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkTax = 1 " & TmpWherePeriodE & " )   "

        Dim sqlUser As String
        sqlUser = " And PNT_Person.PersonID  in "
        ' Limits people to those whose pay data is marked ChkTax = 1 and whose TaxEmp3 is zero or
        ' null. WhereUser must begin a condition because it follows the trailing "and".
        sqlUser = sqlUser & " (SELECT DISTINCT PNT_Person.PersonID " & _
        "FROM         PRT_DataPay INNER JOIN" & _
        "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
        "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
        "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
        "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
        "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
        "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
        "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
        "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
        "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
        "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
        "Where  PRT_Datapay.ChkTax = 1  and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " & WhereUser & WhereCompany & Wh & TmpNation & " ) "


        '*****************************SELECT Personid********************************************
        Dim da1 As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim TmpGroupBy As String
        Dim TmpGroupBy1 As String
        Dim TmpFieldsGroupBy As String
        Dim TmpFieldsGroupBy1 As String
        Dim TmpOrderByGroupBy As String
        Dim TmpGroupBy0 As String
        ' Grouping and ordering fragments shared by the pair query and the A-income query;
        ' TmpGroupBy0 is a blank spliced between FROM and WHERE.
        TmpGroupBy = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
        TmpFieldsGroupBy = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
        TmpFieldsGroupBy1 = " IDAllwSect,PNT_Person.PersonCode ,  PNT_Person.PersonID  "

        TmpOrderByGroupBy = " Order by IDAllwSect , PNT_Person.PersonCode , Pnt_Person.PersonID "
        TmpGroupBy0 = "  "

        Try
            ' These DataSets are new, so the named tables do not exist yet; Tables(name) returns
            ' Nothing and the resulting exception is swallowed.
            dsA.Tables("PaymentTaxA").Clear()
        Catch EX As Exception
        End Try
        Try
            dsT1.Tables("PaymentTaxT1").Clear()
        Catch EX As Exception
        End Try
        Try
            dsT2.Tables("PaymentTaxT2").Clear()
        Catch EX As Exception
        End Try

        Try
            ds.Tables("P").Clear()
        Catch EX As Exception
        End Try

        ' PRT_TmpPayment is emptied for this company before InsertTmpPayment is called, and the
        ' pair query below takes its person IDs from that table.
        sqlStr = " delete PRT_TmpPayment  where  personid in (select personid from PNT_Person where companyid = " & CompanyID & ")"
        cmdExecute(sqlStr)
        Dim TmpPayMonth1 As String = ""
        ' Only the "tax1" form limits by month; any other ChkForm value takes the whole pay year.
        If ChkForm = "tax1" Then
            TmpPayMonth1 = " PRT_payment.PayMonth  = '" & TM & "'  and   "
        Else
            TmpPayMonth1 = ""
        End If
        sqlStr = " where   " & TmpPayMonth1 & " PRT_payment.PayYear = '" & TY & "'  and incomeauto ='A0'  and  notawi50 <> 1  and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ")" & TmpChkPayE & TmpWherePeriodE
        Call InsertTmpPayment(sqlStr, TmpWherePeriodE)

        TmpsqlE = " SELECT distinct " & TmpFieldsGroupBy1 & "   FROM         PNT_Person INNER JOIN" & _
                  "                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN" & _
                  "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                   TmpGroupBy0 & "   WHERE     PRT_DataPay.ChkTax = 1 " & TmpNation & "  and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & sqlUser & WhereCompany & TmpOrderByGroupBy

        ' Distinct IDAllwSect/PersonCode/PersonID rows, ordered by section then code, drive both
        ' passes below.
        da1.GetDataset(ds, TmpsqlE, "P")

        If ds.Tables("P").Rows.Count <= 0 Then
            ' Leaves before any progress display or insert transaction starts; the report table
            ' was already emptied, so the report comes out empty.
            Exit Sub
        End If

        Cl(0) = 0
        Cl(1) = 0
        Cl(2) = 0
        Cl(0) = ds.Tables("P").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        a = 0
        For Each Datarow0 In ds.Tables("P").Rows
            Application.DoEvents()
            Cl(1) = Cl(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                ' Example: the 3rd of 12 pairs gives Int(3 / 12 * 100) = 25.
                XtraProgressBar1.BarValue = Int(Cl(1) / Cl(0) * 100)
                XtraProgressBar1.TextBegin = Datarow0.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            TmpChkTax = " "
            ' For this ChkCust value, a null section (its cast to String throws) or an empty one
            ' falls back to "4010".
            If ChkCust = "dorvovel" Then
                Try
                    TmpIDAllwSectA = Datarow0.Item("IDAllwSect")
                Catch EX As Exception
                    TmpIDAllwSectA = "4010"
                End Try
                If TmpIDAllwSectA = "" Then
                    TmpIDAllwSectA = "4010"
                End If
            End If


            If ChkCust = "dorvovel" Then
                TmpAllwSect = " And PRT_Payment.PersonID = " & Datarow0.Item("PersonID") & _
                "   And PR_ConfigIncome.IDAllwSect = " & TmpIDAllwSectA & ""

            Else
                TmpAllwSect = " And PRT_Payment.PersonID = " & Datarow0.Item("PersonID") & _
                "   And PR_ConfigIncome.IDAllwSect = " & Datarow0.Item("IDAllwSect") & ""

            End If
            ' "tax1a" sums the whole year, while other forms add the PayMonth condition. T1 takes
            ' IncomeAuto E5 and skips NoTawi50 rows, and T2 takes E6 without that check.
            If ChkForm = "tax1a" Then
                TmpsqlT1 = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & "   and PRT_payment.PayYear = '" & TY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & TmpAllwSect & TmpChkTax & TmpWherePeriodE & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                TmpsqlT2 = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "' and   PRT_Payment.IncomeAuto = 'E6' " & TmpAllwSect & TmpChkTax & TmpWherePeriodE & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                ' The A-income sum counts ChkTax = 1 rows plus A18, A19 and A20 whatever their
                ' ChkTax, and only non-zero IncomeType 'A' amounts.
                TmpsqlE = " SELECT " & TmpFieldsGroupBy & "   FROM    PRT_Payment INNER JOIN" & _
                "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & _
                TmpGroupBy0 & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & "    and PRT_payment.PayYear = '" & TY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or ( " & " Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                 "  or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & TmpWherePeriodE & TmpAllwSect & TmpChkTax & WhereCompany & TmpGroupBy & TmpOrderByGroupBy
            Else
                TmpsqlT1 = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & TmpAllwSect & TmpChkTax & TmpWherePeriodE & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                TmpsqlT2 = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & " and PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "' and   PRT_Payment.IncomeAuto = 'E6' " & TmpAllwSect & TmpChkTax & TmpWherePeriodE & " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
                TmpsqlE = " SELECT " & TmpFieldsGroupBy & "   FROM    PRT_Payment INNER JOIN" & _
                "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                "    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID   " & _
                TmpGroupBy0 & "             where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  and (NoTawi50 = 0 or NoTawi50 is null ) and   (PRT_Payment.ChkTax = 1 or ( " & " Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                 "  or Prt_Payment.IncomeAuto =  'A19'  )) and PRT_Payment.Amount <> 0    and IncomeType = 'A'  " & TmpWherePeriodE & TmpAllwSect & TmpChkTax & WhereCompany & TmpGroupBy & TmpOrderByGroupBy
            End If

            sqlStr = TmpsqlE
            ' Each pair's results go into the same three named tables, and the views below pick
            ' out each pair's rows by filter.
            daA.GetDataset(dsA, sqlStr, "PaymentTaxA")
            sqlStr = TmpsqlT1
            daT1.GetDataset(dsT1, sqlStr, "PaymentTaxT1")
            sqlStr = TmpsqlT2
            daT2.GetDataset(dsT2, sqlStr, "PaymentTaxT2")

        Next

        dvA = New DataView(dsA.Tables("PaymentTaxA"))
        dvT1 = New DataView(dsT1.Tables("PaymentTaxT1"))
        dvT2 = New DataView(dsT2.Tables("PaymentTaxT2"))

        TmpAmountE = 0
        TmpAmountT2 = 0
        Cl(0) = 0
        Cl(1) = 0
        Cl(2) = 0
        ' The total comes from the A-income row count, which can differ from the number of pairs;
        ' Cl(0) > 0 is checked below before dividing.
        Cl(0) = Val(dsA.Tables("PaymentTaxA").Rows.Count() & "")

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        a = 0
        cExecuteBUT = New connExecuteBut(0)
        cExecuteBUT.BeginTransaction()
        ' Placeholders are positional, so @p1 to @p7 must be bound in column order. Every insert
        ' stays inside this one transaction until the final Commit.
        cExecuteBUT.sqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ) values( ?,?,?,?,?,?,?)  "
        cExecuteBUT.cmdConnection()
        cExecuteBUT.Transaction()



        For Each DataRow In ds.Tables("P").Rows
            Application.DoEvents()
            Cl(1) = Cl(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                If Cl(0) > 0 Then
                    XtraProgressBar1.BarValue = Int(Cl(1) / Cl(0) * 100)
                End If
                XtraProgressBar1.TextBegin = DataRow.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            TmpAmountA = 0
            ' Takes this pair's A-income sum. A pair with no matching row counts as zero.
            dvA.RowFilter = "IDAllwSect = '" & DataRow.Item("IDAllwSect") & "' and Personid = " & DataRow.Item("PersonID") & "  "

            If dvA.Count <> 0 Then
                TmpAmountA = Val(dvA(0).Row("AmountA") & "")

            Else
                TmpAmountA = 0

            End If

            ' E-type income is queried per pair inside the loop, using the same month rule as the
            ' first pass and the same period filter.
            sqlStr = "SELECT sum(Amount) as AmountE ,IDAllwSect, PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment.Amount<>0 and   PR_ConfigIncome.IDAllwSect =  '" & DataRow.Item("IDAllwSect") & "' and   PR_ConfigIncome.ID_Company = " & CompanyID & " and " & If(ChkForm = "tax1a", "", " PRT_payment.PayMonth  = '" & TM & "'      and ") & " PRT_payment.PayYear = '" & TY & "' and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )   and IncomeType = 'E'   and PRT_Payment.PersonID = " & DataRow.Item("PersonID") & TmpWherePeriodE & " Group by IDAllwSect   ,PRT_Payment.PersonId  order by PRT_Payment.PersonId "
            '******************************************************************************************************************
            Try
                dsE.Tables("PaymentTaxE").Clear()
            Catch EX As Exception

            End Try

            daE.GetDataset(dsE, sqlStr, "PaymentTaxE")
            dvE = New DataView(dsE.Tables("PaymentTaxE"))
            dvE.RowFilter = "IDAllwSect = '" & DataRow.Item("IDAllwSect") & "' "

            If dvE.Count <> 0 Then
                ' Net amount is A minus E; for example 50000 of A income with 2000 of E income
                ' gives 48000.
                TmpAmountA = TmpAmountA - Val(dvE(0).Row("AmountE") & "")

            End If

            TmpAmountT2 = 0
            ' Section "4012" takes its tax from the E6 totals, and every other section takes it
            ' from E5.
            If (DataRow.Item("IDAllwSect") & "") = "4012" Then

                dvT2.RowFilter = "PersonID= '" & DataRow.Item("PersonID") & "' and   IDAllwSect = '" & DataRow.Item("IDAllwSect") & "'   "
                If dvT2.Count <> 0 Then
                    TmpAmountT2 = Val(dvT2(0).Row("IncTax") & "")
                End If
            Else
                dvT1.RowFilter = "PersonID = '" & DataRow.Item("PersonID") & "' and   IDAllwSect = '" & DataRow.Item("IDAllwSect") & "'   "

                If dvT1.Count <> 0 Then
                    TmpAmountT2 = Val(dvT1(0).Row("IncTax") & "")
                End If
            End If

            ' A "4012" pair with zero net amount is never written. Other sections with zero net
            ' amount are dropped below, except "4010".
            If Not (DataRow.Item("IDAllwSect") = "4012" And TmpAmountA = 0) Then
                Dim ChkIns As Boolean = True
                ' Example: a "4010" pair with net 0 is still inserted unless chkNoZero is ticked;
                ' a "4011" pair with net 0 is dropped.
                If (DataRow.Item("IDAllwSect") & "" <> "4010") AndAlso TmpAmountA = 0 Then


                    ChkIns = False
                End If

                ' The two checkboxes add their own exclusions on top of the section rules: zero
                ' net amount, or zero tax.
                If chkNoZero.Checked = True And TmpAmountA = 0 Then
                    ChkIns = False
                End If
                If chkNoZeroTax.Checked = True And TmpAmountT2 = 0 Then
                    ChkIns = False
                End If

                If ChkIns = True Then
                    ' Only AllwType1A carries the net amount. AllwType2A to AllwType4A are always
                    ' written as zero.
                    cExecuteBUT.sqlParameter_Value("@p1", "DO", TmpAmountA)
                    cExecuteBUT.sqlParameter_Value("@p2", "DO", 0)
                    cExecuteBUT.sqlParameter_Value("@p3", "DO", 0)
                    cExecuteBUT.sqlParameter_Value("@p4", "DO", 0)
                    cExecuteBUT.sqlParameter_Value("@p5", "NM", DataRow.Item("PersonID"))
                    cExecuteBUT.sqlParameter_Value("@p6", "C", DataRow.Item("IDAllwSect"))
                    cExecuteBUT.sqlParameter_Value("@p7", "DO", TmpAmountT2)


                    cExecuteBUT.ExecuteNonQuery()
                End If
            End If
            ' Resets the net amount before the next pair.
            TmpAmountA = 0


            Application.DoEvents()

            ' Cl(1) advances a second time per pair here, so the bar can reach its maximum before
            ' the loop ends; the BarMax guard stops further updates.
            Cl(1) = Cl(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                If Cl(0) > 0 Then
                    XtraProgressBar1.BarValue = Int(Cl(1) / Cl(0) * 100)
                End If
                XtraProgressBar1.TextBegin = "Insert To Report.....  " & DataRow.Item("PersonCode") & "  " & TmpAmountE & "/" & Cl(0)

                XtraProgressBar1.BarPerformStep(False)
            End If

        Next
        ' All inserted report rows are committed together once every pair has been processed.
        cExecuteBUT.Commit()
        XtraProgressBar1.Visible = False
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax91.
    Private Wh As String
End Class
