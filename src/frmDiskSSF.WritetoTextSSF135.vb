' Exports one month's social security contribution data to a fixed-width ASCII text file, one
' block per SSF branch. For each branch it rebuilds the PRT_TmpPayment work table and loads the
' qualifying persons. A first pass then queries each person's employee, employer and wage sums
' into shared data sets and adds them into header totals. A type-1 header record is written from
' those totals, and a second pass filters the same data sets by person to write one type-2 record
' each. Totals kept across all branches end up in the form's summary text boxes.
Option Compare Text

Imports System.IO
Imports System.Text


Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

#Region "write File"

    ''' <summary>
    ''' Reads the month, year, period and branch choices from the form. It relies on form-level data
    ''' sets, adapters and filter strings (WhereUser, WhereCompany, WhGroup, CompanyID) being set
    ''' before it runs.
    ''' </summary>
    Private Sub WritetoTextSSF135()


        ' Set up the stream writer that writes the data.

        Dim tmpPathName, TextLine As String

        ' Plain concatenation, so txtDrive must end with a path separator, e.g. "D:\" + "ssf.txt".
        tmpPathName = Trim(txtDrive.Text) + Trim(txtFileName.Text)

        ' Append is False, so any existing file at that path is replaced as soon as this line
        ' runs.
        Dim sw As New StreamWriter(tmpPathName, False, Encoding.ASCII)
        Dim dtsConfig As New Mydata(adoConn)
        Dim dtsdata As New DataSet
        Dim EmpDa1 As New Mydata(adoConn)

        Dim EmpDtsMa As New DataSet
        Dim cntEx As Integer = 0
        Dim cntUnEx As Integer = 0
        Dim FlagInsert As Integer = 0
        Line = ""
        Dim SelectBranchSSF As String
        Dim CntBranch As Integer
        Dim state As Integer
        Dim SumAmount As String = ""
        Dim NI5 As Double
        Dim TmpAmountOT, TmpDay, TmpMonth, TmpYear, TmpWhPersonid As String
        Dim TmpWage As Double

        ' Each validation exit closes the writer first; by then the file has already been created
        ' empty.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            sw.Close()
            Exit Sub
        End If

        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            sw.Close()
            Exit Sub
        End If

        ' SelectedIndex is zero-based, so the first month gives 0 + 1 = 1, padded to "01". Period
        ' and year double any single quote because they are pasted into SQL literals.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(ccmPeriod.Text).Replace("'", "''")
        TY = Trim(cmbYear.Text).Replace("'", "''")

        Dim TmpBranchSSFID As String
        TmpBranchSSFID = ""


        ' With all branches ticked, the loop below makes one pass per row of the BranchSSF table,
        ' and zero rows means no records are written. Otherwise it runs once, filtered by the
        ' chosen branch, or unfiltered when none is chosen.
        If chkBranchAll.Checked = True Then
            CntBranch = ds.Tables("BranchSSF").Rows.Count
        Else
            CntBranch = 1
            If cmbBranchSSF.Text <> "" Then
                TmpBranchSSFID = cmbBranchSSF.Value
            End If
        End If

        Dim I As Integer


        Try
        ' Each pass writes its own header record followed by its detail records, so the file holds
        ' one block per branch in table order.
        For I = 0 To CntBranch - 1 ' loop  Branch


            ' Optional filter that drops data-pay rows whose PayTypeID is 'X'.
            If ChkNoPay.Checked = True Then
                TmpNoPay = " and PRT_DataPay.PayTypeID <> 'X' "
            Else
                TmpNoPay = ""
            End If


            Dim WhPeriod, CWhPeriod As String
            WhPeriod = ""
            CWhPeriod = ""
            ' Period "3" becomes "03". The two clauses differ because PRT_Payment names the column
            ' PayPeriod while PRT_ChkPayment names it PPeriod.
            If Trim(TP) <> "" Then
                WhPeriod = " and PayPeriod = '" & TP.PadLeft(2, "0") & "' "
                CWhPeriod = " and PPeriod = '" & TP.PadLeft(2, "0") & "' "
            End If
            ' Edit 10/01/2018  WhSalaGroup ----------------------------
            GetWhGroup()


            ' GetWhGroup runs just before this so WhGroup is current. The subquery limits persons
            ' to those with an SSF-flagged data-pay row that passes the user, company and group
            ' filters.
            Dim SqlWhere As String
            SqlWhere = " And Pnt_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & WhGroup & " ) "

            'End Edit 10/01/2018  ---------------------------------
            Dim SqlSSFPay As String

            ' Excludes persons already recorded in PRT_ChkPayment as SSF-paid for this month, year
            ' and period. The same clause is rebuilt further on with a different table prefix to
            ' fit each query.
            SqlSSFPay = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & CWhPeriod & " ) "

            ' Gen Table PRT_TmpPayment  Match paydate , branch  and personid
            ' edit 19/09/2559 
            ' edit 16/01/2561 

            sqlStr = " delete PRT_TmpPayment "
            ' Emptying the work table first keeps persons from a previous run or branch out of the
            ' join below.
            cmdExecute(sqlStr)

            ' Fills the work table with each company person who has an A0 payment in the period,
            ' is not flagged notawi50 = 1 and is not already marked paid. The person query
            ' inner-joins this table.
            sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from " &
                                 "       PRT_Payment where   PRT_payment.PayMonth  = '" & TM & "'  " &
                                 "    and PRT_payment.PayYear = '" & TY & "'  " & WhPeriod & "  and incomeauto ='A0'  " &
                                 "and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ")  " &
                                 "and  notawi50 <> 1 " & SqlSSFPay

            cmdExecute(sqlStr)

            SqlSSFPay = " and PNT_Person.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & CWhPeriod & " ) "
            ' SEQ restarts at zero for every branch, and the company and branch codes are reread
            ' from the form on each pass.
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)

            ' In all-branch mode the current row's BranchSSFID drives both the query filter and
            ' the header's branch field.
            If chkBranchAll.Checked = True Then
                TmpBranchSSFID = ds.Tables("BranchSSF").Rows(I)("BranchSSFID")
                TmpBranchSSF = ""
                TmpBranchSSF = " and PRT_DataPay.BranchSSFID =  '" & TmpBranchSSFID & "' "
            Else
                TmpBranchSSF = ""
                If cmbBranchSSF.Text <> "" Then
                    TmpBranchSSF = " and PRT_DataPay.BranchSSFID =  '" & TmpBranchSSFID & "' "
                End If
            End If

            ' The persons listed here drive both passes, sorted by PersonCode so the detail
            ' records follow that order.
            sqlStr = " SELECT DISTINCT         PNT_Person.PersonID , PNT_Person.SSFID, PNT_Person.PersonCode, " &
                                "PNM_Initial.InitialCode, PNT_Person.FnameT, PNT_Person.LnameT  " &
                                " FROM         PNT_Person INNER JOIN  " &
                                "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " &
                                "                    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " &
                                "                    PRT_TmpPayment ON PNT_Person.PersonID = PRT_TmpPayment.PersonID  where " &
                                "  PRT_DataPAy.chkssf  = 1    and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF &
                                SqlSSFPay & SqlWhere & " Order by PNT_Person.PersonCode  "

            Try
                ' Tables("PersonCode") is Nothing before the first fill, so Clear throws and the
                ' empty Catch lets the fill create the table. The same pattern recurs for every
                ' table below.
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try

            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            ' These tables are emptied once per branch, not once per person. The first pass
            ' gathers every person's sums in them, and the second pass filters them by PersonID.
            Try
                dsEmpSSF.Tables("EmpSSF").Clear()
            Catch ex As Exception
            End Try
            Try
                dsComSSF.Tables("ComSSF").Clear()
            Catch ex As Exception
            End Try

            Try
                dsConfigCom.Tables("ConfigCom").Clear()
            Catch ex As Exception
            End Try

            ' edit  19/09/2559

            SqlWhere = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & WhGroup & " ) "

            Try
                dsIncomeSSF.Tables("IncSSF").Clear()
            Catch ex As Exception
            End Try

            sqlStr = "SELECT PR_ConfigCompany.SSFCom, " &
                     "     PR_ConfigPayroll.ssfemppay , ssfcompay ,BranchSSFID , SSFEmpPay  " &
                      " FROM PR_ConfigCompany INNER JOIN PR_ConfigPayroll ON PR_ConfigPayroll.ID_Company = PR_ConfigCompany.ID_Company " &
                      " where  PR_ConfigCompany.id_company = '" & CompanyID & "' "

            daConfigCom.GetDataset(dsConfigCom, sqlStr, "ConfigCom")


            '--------------------- show progress bar -----------------------------

            Dim state1 As Long() = New Long(2) {}
            state1(0) = 0 ' Keeps the total number of states    
            state1(1) = 0 ' Keeps the state currently being processed 
            state1(2) = 0
            ' state1(0) holds the person count used as the progress denominator.
            state1(0) = dsPersonCode.Tables("PersonCode").Rows.Count


            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            ' Header totals restart for each branch. The TT-prefixed totals used later are not
            ' reset here, so they run across all branches.
            TotalComSSF = 0
            TotalEmpSSF = 0
            TotalEmp = 0
            TotalWage = 0
            TotalSSF = 0

            ' This copy of the exclusion clause uses the Prt_Payment prefix, for the per-person
            ' and income queries.
            SqlSSFPay = " and Prt_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1 " & CWhPeriod & " ) "
            Dim EmpCount As Integer = 0
            Dim MaxCount As Integer = 0
            Dim TmpCountIncSSF As Integer = 0

            sqlStr = " Select * From PR_ConfigPayroll where id_company = " & CompanyID & "  "

            Try
                EmpDtsMa.Tables("MaxMin").Clear()
            Catch ex As Exception

            End Try


            ' EmpDtsMa's first row supplies SSF_SalaryMax and SSF_SalaryMin for the wage clamp
            ' used in both passes.
            EmpDa1.GetDataset(EmpDtsMa, sqlStr, "MaxMin")

            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                state1(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percent done, truncated: the 3rd of 8 persons gives Int(3 / 8 * 100) = 37.
                    ' Updates stop once the bar reaches BarMax.
                    XtraProgressBar1.BarValue = Int(state1(1) / state1(0) * 100)
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                sqlStr = " SELECT distinct PersonCode  " &
                            " FROM         PNT_Person INNER JOIN " &
                            "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " &
                            "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where  " &
                            " (NoTawi50 = 0 or NoTawi50 is null ) and Paymonth =  '" & TM & "'  and Payyear =  " &
                            "'" & TY & "'   " & WhPeriod & " and " &
                            " (PRT_DataPay.ChkSSF = 1) and amount <> 0 and PRT_Payment.PersonID = " & dr("PersonID") & "  " _
                            & SqlSSFPay & WhereCompany

                Try
                    ds.Tables("Payment").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Payment")


                TmpWhPersonid = " and PRT_Payment.PersonID = " & dr("PErsonID") & " "


                ' TotalEmp counts every listed person for the header, while TTSSFCount keeps
                ' counting across branches for the summary box.
                TotalEmp = TotalEmp + 1
                TTSSFCount = TTSSFCount + 1


                Dim TmpEmpSSF As Double

                'Edit  19/09/2559
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumSSF   FROM         PNT_Person INNER JOIN   " &
                          " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      " &
                          "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.ChkSSF =1" &
                          " and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E7' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & WhPeriod & " and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF & TmpWhPersonid & " Group by PRT_Payment.PersonID "

                Try
                    ' The row count before the fill shows whether this person's E7 query added a
                    ' row. If the count changed, the new last row holds the person's sum; if not,
                    ' TmpEmpSSF stays 0.
                    EmpCount = dsEmpSSF.Tables("EmpSSF").Rows.Count
                Catch ex As Exception

                End Try
                daEmpSSF.GetDataset(dsEmpSSF, sqlStr, "EmpSSF")

                'end Edit 19/09/2559
                TmpEmpSSF = 0
                If dsEmpSSF.Tables("EmpSSF").Rows.Count <> EmpCount Then
                    TmpEmpSSF = Val(dsEmpSSF.Tables("EmpSSF").Rows(dsEmpSSF.Tables("EmpSSF").Rows.Count - 1).Item("SumSSF") & "")
                End If
                TotalEmpSSF = TotalEmpSSF + TmpEmpSSF

                Dim TmpComSSF As Double

                'Edit  19/09/2559
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComSSF   FROM         PNT_Person INNER JOIN    " &
                        "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID " &
                        "= PRT_Payment.PersonID  where  PRT_DataPAy.chkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and " &
                        "(IncomeAuto = 'A21' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & WhPeriod & " and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF & TmpWhPersonid & " Group by PRT_Payment.PersonID "


                'end Edit 19/09/2559
                Try
                    MaxCount = dsComSSF.Tables("ComSSF").Rows.Count
                Catch ex As Exception

                End Try

                daComSSF.GetDataset(dsComSSF, sqlStr, "ComSSF")
                TmpComSSF = 0
                ' Same before-and-after count test for the A21 sum, giving 0 for a person with no
                ' matching row.
                If dsComSSF.Tables("ComSSF").Rows.Count <> MaxCount Then
                    TmpComSSF = Val(dsComSSF.Tables("ComSSF").Rows(dsComSSF.Tables("ComSSF").Rows.Count - 1).Item("ComSSF") & "")
                End If
                TotalComSSF = TotalComSSF + TmpComSSF


                Dim TmpIncSSF As Double


                ' The wage base sums each SSF-flagged payment multiplied by the IncomeTypeNum
                ' configured for its income code in this company, grouped by person. SqlWhere was
                ' rebuilt above with the PRT_Payment prefix to fit this query.
                sqlStr = "SELECT prt_payment.personid ,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as SumIncSSF " &
                  " FROM         PRT_Payment INNER JOIN  " &
                  " PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN  " &
                  " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " &
                  " where(prt_Payment.ChkSSF = 1) and (NoTawi50 = 0 or NoTawi50 is null )" &
                  " and PayMonth = '" & TM & "' and PayYear = '" & TY & "'    " & WhPeriod _
                  & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & TmpNoPay & TmpBranchSSF & SqlWhere _
                  & TmpWhPersonid & SqlSSFPay _
                  & "   and prt_payment.personid in ( select personid from pnt_person where CompanyID = " & CompanyID & "  ) " _
                  & "group by prt_payment.personid "

                Try
                    TmpCountIncSSF = dsIncomeSSF.Tables("IncSSF").Rows.Count
                Catch ex As Exception

                End Try

                daIncomeSSF.GetDataset(dsIncomeSSF, sqlStr, "IncSSF")
                TmpIncSSF = 0
                ' Here the test is strictly greater, so a fill that adds no row leaves TmpIncSSF
                ' at 0 and skips the clamp.
                If dsIncomeSSF.Tables("IncSSF").Rows.Count > TmpCountIncSSF Then
                    TmpIncSSF = Val(dsIncomeSSF.Tables("IncSSF").Rows(dsIncomeSSF.Tables("IncSSF").Rows.Count - 1).Item("SumIncSSF") & "")

                    If chkMaxMin.Checked = True Then
                        ' Clamp example with a max of 10000 and a min of 2000: 12500 becomes 10000
                        ' and 1500 becomes 2000. A sum of 0 or less becomes 0 rather than being
                        ' raised to the floor.
                        If TmpIncSSF > EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax") Then
                            TmpIncSSF = EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax")
                        ElseIf TmpIncSSF < EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin") Then
                            If TmpIncSSF <= 0 Then
                                TmpIncSSF = 0
                            Else
                                TmpIncSSF = EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin")
                            End If
                        End If
                    End If

                End If

                TotalWage = TotalWage + TmpIncSSF

            Next

            ' Amounts become whole hundredths before padding. A total of 1234.5 formats as
            ' "1234.50", and times 100 gives 123450. ChkSpace then gets a width of 12 and the fill
            ' "0" for the fixed-width field.
            TotalSSF = Format(Val(TotalComSSF) + Val(TotalEmpSSF), "#0.00") * 100
            TotalSSF = ChkSpace(TotalSSF, 12, "0")

            TotalComSSF = Format(Val(TotalComSSF), "#0.00") * 100
            TotalComSSF = ChkSpace(TotalComSSF, 10, "0")
            TotalEmpSSF = Format(Val(TotalEmpSSF), "#0.00") * 100
            TotalEmpSSF = ChkSpace(TotalEmpSSF, 10, "0")
            TotalWage = Format(Val(TotalWage), "#0.00") * 100

            TotalWage = ChkSpace(TotalWage, 12, "0")

            TotalEmp = Val(TotalEmp)
            ' TotalEmp is a count, so it is only padded, to width 6.
            TotalEmp = ChkSpace(TotalEmp, 6, "0")
            Try

                ' PrepareHeadData must run first, because the header line reads ComSSFID, PayDate,
                ' PayPeriod, ComName and Rate. If HeadFailed is set the sub leaves: the Finally
                ' block still closes the writer, but the summary boxes and the final message are
                ' skipped.
                PrepareHeadData()
                If HeadFailed Then XtraProgressBar1.Visible = False : Exit Sub
                ' Record type 1 holds the company SSF ID and the branch ID padded to 6 with zeros,
                ' followed by the padded totals from the first pass.
                TextLine = "1" & ComSSFID & ChkSpace(TmpBranchSSFID, 6, "0") & PayDate & PayPeriod & ComName & Rate & TotalEmp & _
                       TotalWage & TotalSSF & TotalEmpSSF & TotalComSSF

                '  Write the data.
                sw.WriteLine(TextLine)

                Line = ""
                Dim TmpEmpSSF, TotalIncSSF As Double
                TmpEmpSSF = 0
                state1(0) = 0
                'state currently being processed 
                state1(1) = 0
                state1(2) = 0

                ' Keeps the total number of states   
                state1(0) = TotalEmp
                ' The progress denominator is now TotalEmp, already a padded string such as
                ' "000008", which converts back to 8.
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' The views wrap the tables filled in the first pass, so each RowFilter below
                ' narrows them to one person without another query.
                Dim dvPerson As New DataView(dsPersonCode.Tables("Personcode"))
                Dim dvEmpSSF As New DataView(dsEmpSSF.Tables("EmpSSF"))
                Dim dvComSSF As New DataView(dsComSSF.Tables("ComSSF"))
                Dim dvIncomeSSF As New DataView(dsIncomeSSF.Tables("IncSSF"))
                TmpMoneyDV = 0
                TotalIncSSF = 0
                For Each dr As DataRow In dsPersonCode.Tables("PersonCode").Rows

                    ' A person gets a detail record only if an A0 payment exists for the month and
                    ' year. This check does not apply the period or paid-person filters.
                    sqlStr = " SELECT distinct PersonCode  " &
                            " FROM         PNT_Person INNER JOIN " &
                            "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " &
                            "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where " &
                            "incomeauto = 'A0' and Paymonth =  '" & TM & "' " &
                            " and Payyear =  '" & TY & "'   and  (PRT_DataPay.ChkSSF = 1) " &
                            " and PRT_Payment.PersonID = " & dr("PersonID") & "  "
                    Try
                        ds.Tables("Payment").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Payment")

                    If ds.Tables("Payment").Rows.Count > 0 Then

                        Application.DoEvents()
                        state1(1) += 1

                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int(state1(1) / state1(0) * 100)
                            XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        dvPerson.RowFilter = "PersonID = " & dr("PersonID") & " "

                        ' The filter always matches at least dr itself, since dr comes from the
                        ' table this view wraps. Appending "" turns a DBNull into empty text.
                        SSFID = dvPerson(0).Row("SSFID") & ""
                        PreFIX = dvPerson(0).Row("InitialCode") & ""
                        FName = dvPerson(0).Row("FNameT") & ""
                        LName = dvPerson(0).Row("LNameT") & ""

                        dvEmpSSF.RowFilter = "PersonID = " & dr("PersonID") & " "

                        ' A missing E7 row means 0, and TmpMoneyDV adds only the sums that were
                        ' found.
                        If dvEmpSSF.Count > 0 Then
                            EmpSSF = Val(dvEmpSSF(0).Row("SumSSF") & "")
                            TmpMoneyDV = TmpMoneyDV + EmpSSF
                        Else
                            EmpSSF = 0
                        End If

                        TmpEmpSSF = TmpEmpSSF + EmpSSF
                        ' TTSSF, TTSSFCom and TTSSFInc feed the summary text boxes after the
                        ' branch loop.
                        TTSSF = TTSSF + EmpSSF

                        dvComSSF.RowFilter = "PersonID = " & dr("PersonID") & " "
                        If dvComSSF.Count > 0 Then
                            ComSSF = Val(dvComSSF(0).Row("ComSSF") & "")
                        Else
                            ComSSF = 0
                        End If

                        TTSSFCom = TTSSFCom + ComSSF

                        dvIncomeSSF.RowFilter = "PersonID = " & dr("PersonID") & " "
                        If dvIncomeSSF.Count > 0 Then
                            IncSSF = Val(dvIncomeSSF(0).Row("SumIncSSF") & "")

                            ' Same clamp as in the first pass, applied to this person's wage base.
                            If chkMaxMin.Checked = True Then
                                If IncSSF > EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax") Then
                                    IncSSF = EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax")
                                ElseIf IncSSF < EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin") Then
                                    If IncSSF <= 0 Then
                                        IncSSF = 0
                                    Else
                                        IncSSF = EmpDtsMa.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin")
                                    End If
                                End If
                            End If


                        Else
                            IncSSF = 0
                        End If
                        TotalIncSSF = TotalIncSSF + IncSSF
                        TTSSFInc = TTSSFInc + IncSSF

                        PrepareDetailData()


                        ' Record type 2, built after PrepareDetailData runs, ends with 29 spaces
                        ' of filler.
                        TextLine = "2" & SSFID & PreFIX & FName & LName & Wage & EmpSSF & Space(29)

                        '  Write the data.
                        sw.WriteLine(TextLine)

                    End If

                Next

                XtraProgressBar1.Visible = False


            Catch ex As Exception
                ' An error while writing one branch's records is shown, and the loop moves on to
                ' the next branch.
                MsgBox(Err.Description)
            End Try
        Next
        Finally
            ' Closing here flushes the file whether the loop ends normally, through Exit Sub or
            ' through an exception.
            sw.Close()
        End Try
        txtCnt.Text = TTSSFCount
        ' Totals across all branches are shown with thousands separators, e.g. 1234.5 appears as
        ' "1,234.50".
        txtEmpSSF.Text = Format(TTSSF, "#,##0.00#")
        txtComSSF.Text = Format(TTSSFCom, "#,##0.00#")
        txtTotalWage.Text = Format(TTSSFInc, "#,##0.00#")
        sw.Close()

        MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

    End Sub

#End Region



    ' Members this part uses whose own copy is not in the source, taken from frmDiskBankRet, frmDiskPFAIA.
    Dim daPersonCode As New Mydata(adoConn)
    ''' <summary>
    ''' Reset to zero at the start of each branch pass.
    ''' </summary>
    Dim SEQ As Integer

    ''' <summary>
    ''' Holds the branch clause for the current pass, shared by the person, E7, A21 and income
    ''' queries. An empty value means no branch filter.
    ''' </summary>
    Dim TmpBranchSSF As String
    ''' <summary>
    ''' With As New on a multi-name Dim, each of the four adapters gets its own Mydata instance on
    ''' adoConn, and each fills the data set named after it.
    ''' </summary>
    Dim daConfigCom, daEmpSSF, daComSSF, daIncomeSSF As New Mydata(adoConn)
End Class
