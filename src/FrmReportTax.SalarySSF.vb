' Rebuilds the tmpSalary_SSF rows for the chosen year, month and pay period: it deletes the old
' rows, then inserts one summed amount for each selected person. The period text picks the path.
' "00" sums every period of the month and stores the rows under period "00"; any other value works
' on that one period. Each path runs the same steps in order: a delete inside a transaction, a
' load of the matching people into the "FindP" table of ds, then one aggregate query and one
' insert per person, with the progress bar moving as it goes.
Option Compare Text

Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Text of this combo gives the pay period, padded to two digits; an empty or "0" entry
    ''' becomes "00" and selects the whole-month path.
    ''' </summary>
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Holds the person filter that the "FindP" query appends after its where keyword; each branch
    ''' rebuilds it before use.
    ''' </summary>
    Dim WhYMPPayment As String
    ''' <summary>
    ''' Declared with no return type and no Return, so it returns Nothing; its result is the rows it
    ''' writes to tmpSalary_SSF.
    ''' </summary>
    Function SalarySSF()
        ' Month 3 becomes "03", so it matches the two-character month stored in the tables.
        TMM = Trim(CStr(mccMonth.Value)).PadLeft(2, "0")
        TYY = CStr(ccmYear.Value.Year)
        ' " 2" trims to "2" and pads to "02"; an empty box pads to "00" and takes the whole-month
        ' branch below.
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        If TPP = "00" Then
            ' A new connExecute is created for each run, so the delete's transaction belongs to
            ' this call alone.
            cExecute = New connExecute("")

            Try
                cExecute.BeginTransaction()
                ' Only rows already stored under period "00" for this year and month are removed,
                ' so rows saved for single periods stay in place.
                sql = "delete from tmpSalary_SSF where   tmpSalary_SSF_Year = ? " & _
                    " and  tmpSalary_SSF_Month = ? " & _
                    " and  tmpSalary_SSF_Period = '00' "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.sqlParameter_Value("@p1", "C", TYY)
                cExecute.sqlParameter_Value("@p2", "C", TMM)
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ' After a failed delete the error is shown and the transaction rolled back, but
                ' the method still goes on to load and insert.
                cExecute.Rollback()
            End Try
            Wh = _Wh()
            ' Builds an IN subquery of person ids from the user, company and _Wh() filters plus
            ' ResignStatus=1; the DISTINCT keeps each id once inside the subquery.
            WhYMPPayment = "  PNT_Person.PersonID  in  (" & _
                            "SELECT DISTINCT PNT_Person.PersonID " & _
                            "FROM         PRT_DataPay INNER JOIN " & _
                            "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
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
                            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & " and (PNT_Person.ResignStatus=1) ) "
            ' The inner joins to all six Cmb tables drop any person missing one of those links;
            ' the query yields one row for each joined PRT_DataPay record.
            sqlStr = "SELECT  *  FROM      PRT_DataPay INNER JOIN" & _
      "      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
      "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
         "          PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN" & _
      "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN" & _
      "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN" & _
         "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN" & _
         "        PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
         "      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
            "  where  " & WhYMPPayment

            Try
                ' On the first run the "FindP" table does not exist, so ds.Tables returns Nothing
                ' and the empty Catch swallows the resulting exception.
                ds.Tables("FindP").Clear()
            Catch
            End Try
            da.GetDataset(ds, sqlStr, "FindP")


            Dim cExecuteFindData As New connExecute("")
            With cExecuteFindData
                ' For one person, sums IncomeTypeNum times Amount over income rows flagged
                ' incomessf = 1 across every pay period of the month. For example, 10000 in period
                ' 01 and 5000 in period 02, both with IncomeTypeNum 1, give one row of 15000. Rows
                ' with other flags yield NULL, which SUM skips.
                .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear,PayMonth ,Cmb1ID,Cmb3ID," &
            "Cmb2ID,Cmb1Code,Cmb3Code,Cmb2Code," &
            "  sum((case incomessf  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as tmpSalary_SSF_SalarySSF " &
                " FROM      PRT_Payment Left OUTER JOIN" &
                "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN" &
        "     vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND" &
        "     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " &
                " WHERE   Cmb1Code is not NULL " &
                " and (PRT_Payment.NoTawi50 = 0 OR " &
        " PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = ? " & " and  Prt_payment.PayMonth = ? ) " &
        "  AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND " &
        "(PRT_Payment.PersonID = ? )  " &
        " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,Cmb1ID,Cmb3ID," &
        "Cmb2ID,Cmb1Code,Cmb3Code,Cmb2Code ;"
                .cmdConnection()
                ' Year and month are bound once, before the loop; only the person id, the third
                ' placeholder, is bound again for each row.
                .sqlParameter_Value("@p1", "C", TYY)
                .sqlParameter_Value("@p2", "C", TMM)
            End With


            cExecute = New connExecute("")

            ' Each of the thirteen positional placeholders lines up, in order, with the @p1 to
            ' @p13 values set in the loop.
            cmdsqlStr = " INSERT INTO tmpSalary_SSF(tmpSalary_SSF_Personid ,tmpSalary_SSF_Year,tmpSalary_SSF_Month ,tmpSalary_SSF_Period,tmpSalary_SSF_cmb1_ID,tmpSalary_SSF_cmb1_Code,tmpSalary_SSF_cmb3_ID,tmpSalary_SSF_cmb3_Code,tmpSalary_SSF_cmb2_ID,tmpSalary_SSF_cmb2_Code,tmpSalary_SSF_SalarySSF,usersave,Savedate) " & _
                        " VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            Dim ProgBar(2) As Long
            Dim ObjRd As Object
            ' ProgBar(0) holds the row total and ProgBar(1) the rows done. With no rows the loop
            ' never runs, so the division below never meets a zero total.
            ProgBar(0) = ds.Tables("FindP").Rows.Count
            ProgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each rs As DataRow In ds.Tables("FindP").Rows
                cExecuteFindData.sqlParameter_Value("@p3", "NM", rs("PersonID"))
                ' The aggregate runs once as a scalar to test for a result. Only when that result
                ' is not empty (compared as text) is it run again as a reader to fetch the sum.
                If cExecuteFindData.ExecuteScalar() <> "" Then
                    ObjRd = cExecuteFindData.ExecuteReader(CommandBehavior.SingleRow)
                    Try
                        If ObjRd.Read Then
                            With cExecute
                                .sqlParameter_Value("@p1", "NM", rs("PersonID"))
                                .sqlParameter_Value("@p2", "C", TYY)
                                .sqlParameter_Value("@p3", "C", TMM)
                                ' The period is stored as "00", so the whole-month rows can be
                                ' told apart from rows written for single periods.
                                .sqlParameter_Value("@p4", "C", "00")
                                ' Appending "" turns a DBNull into text first, so missing ids
                                ' become 0 through Val and missing codes become "" through Trim.
                                .sqlParameter_Value("@p5", "NM", Val(rs("Cmb1ID") & ""))
                                .sqlParameter_Value("@p6", "NV", Trim(rs("Cmb1Code") & ""))
                                .sqlParameter_Value("@p7", "NM", Val(rs("Cmb3ID") & ""))
                                .sqlParameter_Value("@p8", "NV", Trim(rs("Cmb3Code") & ""))
                                .sqlParameter_Value("@p9", "NM", Val(rs("Cmb2ID") & ""))
                                .sqlParameter_Value("@p10", "NV", Trim(rs("Cmb2Code") & ""))
                                ' A person whose matched rows are all unflagged gets a NULL sum.
                                ' DBNull & "" gives "" and Val("") gives 0, so a zero amount is
                                ' stored.
                                .sqlParameter_Value("@p11", "DO", Val(ObjRd("tmpSalary_SSF_SalarySSF") & ""))
                                .sqlParameter_Value("@p12", "NV", UserName)
                                .sqlParameter_Value("@p13", "D", Now)
                                ' A failed insert shows its message, and the loop continues with
                                ' the next person.
                                Try
                                    .ExecuteNonQuery("")
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message)
                                End Try
                            End With

                        End If
                    Finally
                        ' The reader is disposed even when Read or the insert throws, so the next
                        ' person's query does not meet an open reader.
                        If Not (ObjRd Is Nothing) Then CType(ObjRd, IDisposable).Dispose()
                    End Try
                End If
                ' Lets the form repaint and handle input between people during a long run.
                Application.DoEvents()

                ProgBar(1) = ProgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Int truncates the percentage: with 3 rows, the first pass gives Int(33.33) =
                    ' 33. Once BarValue reaches BarMax, these updates stop.
                    XtraProgressBar1.BarValue = Int(ProgBar(1) / ProgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            XtraProgressBar1.Visible = False
        Else
            ' The single-period path follows the same steps as the branch above, except that the
            ' period is bound as a parameter and kept as its own group.
            cExecute = New connExecute("")

            Try
                cExecute.BeginTransaction()
                ' Only rows for this exact period are deleted, so the "00" whole-month rows and
                ' rows for other periods survive.
                sql = "delete from tmpSalary_SSF where   tmpSalary_SSF_Year = ? " & _
                    " and  tmpSalary_SSF_Month = ? " & _
                    " and  tmpSalary_SSF_Period = ? "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.sqlParameter_Value("@p1", "C", TYY)
                cExecute.sqlParameter_Value("@p2", "C", TMM)
                cExecute.sqlParameter_Value("@p3", "C", TPP)
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                cExecute.Rollback()
            End Try

            Wh = _Wh()
            WhYMPPayment = "  PNT_Person.PersonID  in  (" & _
                            "SELECT DISTINCT PNT_Person.PersonID " & _
                            "FROM         PRT_DataPay INNER JOIN " & _
                            "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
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
                            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wh & " and (PNT_Person.ResignStatus=1) ) "
            sqlStr = "SELECT  *  FROM      PRT_DataPay INNER JOIN" & _
      "      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
      "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
         "          PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN" & _
      "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN" & _
      "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN" & _
         "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN" & _
         "        PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
         "      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
            "  where  " & WhYMPPayment

            Try
                ds.Tables("FindP").Clear()
            Catch
            End Try
            da.GetDataset(ds, sqlStr, "FindP")


            Dim cExecuteFindData As New connExecute("")
            With cExecuteFindData
                ' PayPeriod is in the filter and in the group by here, so the sum covers just the
                ' chosen period rather than the whole month.
                .sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear,PayMonth ,PayPeriod,Cmb1ID,Cmb3ID," &
            "Cmb2ID,Cmb1Code,Cmb3Code,Cmb2Code," &
            "  sum((case incomessf  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as tmpSalary_SSF_SalarySSF " &
                " FROM      PRT_Payment Left OUTER JOIN" &
                "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN" &
        "     vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND" &
        "     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " &
                " WHERE   Cmb1Code is not NULL " &
                " and (PRT_Payment.NoTawi50 = 0 OR " &
        " PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = ? " & " and  Prt_payment.PayMonth = ? and  Prt_payment.PayPeriod = ?  ) " &
        "  AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND " &
        "(PRT_Payment.PersonID = ? )  " &
        " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod,Cmb1ID,Cmb3ID," &
        "Cmb2ID,Cmb1Code,Cmb3Code,Cmb2Code ;"
                .cmdConnection()
                .sqlParameter_Value("@p1", "C", TYY)
                .sqlParameter_Value("@p2", "C", TMM)
                ' The period takes the third placeholder in this query, which moves the person id
                ' to the fourth.
                .sqlParameter_Value("@p3", "C", TPP)
            End With


            cExecute = New connExecute("")

            cmdsqlStr = " INSERT INTO tmpSalary_SSF(tmpSalary_SSF_Personid ,tmpSalary_SSF_Year,tmpSalary_SSF_Month ,tmpSalary_SSF_Period,tmpSalary_SSF_cmb1_ID,tmpSalary_SSF_cmb1_Code,tmpSalary_SSF_cmb3_ID,tmpSalary_SSF_cmb3_Code,tmpSalary_SSF_cmb2_ID,tmpSalary_SSF_cmb2_Code,tmpSalary_SSF_SalarySSF,usersave,Savedate) " & _
                        " VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            Dim ProgBar(2) As Long
            Dim ObjRd As Object
            ProgBar(0) = ds.Tables("FindP").Rows.Count
            ProgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each rs As DataRow In ds.Tables("FindP").Rows
                ' The person id is bound as @p4 here, because @p3 already holds the period.
                cExecuteFindData.sqlParameter_Value("@p4", "NM", rs("PersonID"))
                If cExecuteFindData.ExecuteScalar() <> "" Then
                    ObjRd = cExecuteFindData.ExecuteReader(CommandBehavior.SingleRow)
                    Try
                        If ObjRd.Read Then
                            With cExecute
                                .sqlParameter_Value("@p1", "NM", rs("PersonID"))
                                .sqlParameter_Value("@p2", "C", TYY)
                                .sqlParameter_Value("@p3", "C", TMM)
                                ' The real period code is stored here, unlike the fixed "00"
                                ' written on the whole-month path.
                                .sqlParameter_Value("@p4", "C", TPP)
                                .sqlParameter_Value("@p5", "NM", Val(rs("Cmb1ID") & ""))
                                .sqlParameter_Value("@p6", "NV", Trim(rs("Cmb1Code") & ""))
                                .sqlParameter_Value("@p7", "NM", Val(rs("Cmb3ID") & ""))
                                .sqlParameter_Value("@p8", "NV", Trim(rs("Cmb3Code") & ""))
                                .sqlParameter_Value("@p9", "NM", Val(rs("Cmb2ID") & ""))
                                .sqlParameter_Value("@p10", "NV", Trim(rs("Cmb2Code") & ""))
                                ' As in the whole-month path, a NULL sum reaches the insert as 0
                                ' through Val.
                                .sqlParameter_Value("@p11", "DO", Val(ObjRd("tmpSalary_SSF_SalarySSF") & ""))
                                .sqlParameter_Value("@p12", "NV", UserName)
                                .sqlParameter_Value("@p13", "D", Now)
                                Try
                                    .ExecuteNonQuery("")
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message)
                                End Try
                            End With

                        End If
                    Finally
                        If Not (ObjRd Is Nothing) Then CType(ObjRd, IDisposable).Dispose()
                    End Try
                End If
                Application.DoEvents()

                ProgBar(1) = ProgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The same truncated percentage is used as on the other path: with 4 rows, the
                    ' first pass gives 25.
                    XtraProgressBar1.BarValue = Int(ProgBar(1) / ProgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            ' The bar is hidden only after the loop has finished, including when "FindP" came back
            ' empty.
            XtraProgressBar1.Visible = False
        End If

    End Function
End Class
