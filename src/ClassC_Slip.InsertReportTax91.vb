' Fills temporary tables for a yearly tax report, then loads the list of people to report.
' InsertReportTax91 first clears the current company's rows in PRT_TmpReportTax and
' PRT_TmpPayment. It then calls InsertTmpPayment once for each month of year TYY, so each person
' with a qualifying payment row is added to PRT_TmpPayment once. InsertTmpPayment finds the
' highest matching PersonID and inserts matching IDs in consecutive ranges of 201. Finally, the
' people in PRT_TmpPayment who also pass the tax filters are read into the "PersonCode" table of
' dsPersoncode. The shared sqlStr field is overwritten at each step, so it holds only the last
' statement built.
Partial Public Class ClassC_Slip

    Public Sub InsertReportTax91()
        Dim daC As New Mydata(adoConn)
        Dim dsC As New DataSet
        Dim daTmpPayment As Mydata
        Dim dsTmpPayment As DataSet

        Dim daPaymentTaxA As Mydata
        Dim dsPaymentTaxA As DataSet
        Dim daPaymentTaxT1 As Mydata
        Dim dsPaymentTaxT1 As DataSet
        Dim daPaymentTaxT2 As Mydata
        Dim dsPaymentTaxT2 As DataSet
        Dim dvP As DataView
        Dim rsP As DataRow

        Dim rsHead As DataRow

        Dim daPaymentTaxT3 As Mydata
        Dim dsPaymentTaxT3 As DataSet

        Dim i As Integer

        daTmpPayment = New Mydata(adoConn)
        dsTmpPayment = New DataSet

        daPaymentTaxA = New Mydata(adoConn)
        dsPaymentTaxA = New DataSet
        daPaymentTaxT1 = New Mydata(adoConn)
        dsPaymentTaxT1 = New DataSet
        daPaymentTaxT2 = New Mydata(adoConn)
        dsPaymentTaxT2 = New DataSet
        daPaymentTaxT3 = New Mydata(adoConn)
        dsPaymentTaxT3 = New DataSet

        cExecute = New connExecute("")
        ' The delete runs in its own transaction and is committed at once, so it stays in effect
        ' even if a later step fails.
        cExecute.BeginTransaction()
        ' Only rows for people of the current CompanyID are removed, so other companies' report
        ' rows are left as they are.
        cmdsqlStr = "delete From PRT_TmpReportTax where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim strWhere As String = ""

        Dim strFilter As String = ""
        Dim strFilter2 As String = ""

        ' Limits people to those with a PRT_DataPay row where ChkTax = 1 and TaxEmp3 is zero or
        ' NULL. The NULL test is needed because "= 0" is not true for NULL in SQL. WhereUser,
        ' WhereCompany and Wh are appended right after "and", so together they must form a valid
        ' condition, and strWhere is empty here.
        Dim strwhere91 As String = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1   and (TaxEmp3  = 0 or TaxEmp3 is null ) and  " & _
                                     WhereUser & WhereCompany & Wh & strWhere & " ) "

        Dim daP As New Mydata(adoConn)
        Dim dsP As New DataSet

        Dim strOrder, strSelect, strGroup As String
        Dim mTax As Boolean
        Dim sqlSelect, sqlWhere, sqlGroupBy As String

        sqlGroupBy = " Group by  PNT_Person.PersonCode  "
        sqlSelect = " sum(Amount) as AmountA ,PNT_Person.PersonCode , PNT_Person.PersonID  "
        strGroup = " PNT_Person.PersonCode ,  PNT_Person.PersonID  "
        strOrder = " Order by PNT_Person.PersonCode "
        sqlWhere = "  "

        ' These DataSets are new and have no such tables, so Tables(name) returns Nothing and
        ' Clear throws; the empty Catch ignores that case.
        Try
            dsPaymentTaxA.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        Try
            dsPaymentTaxT1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        Try
            dsPaymentTaxT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception

        End Try

        Try
            dsP.Tables("P").Clear()
        Catch ex As Exception
        End Try

        strSelect = ""

       
        ' Empties the company's rows first, because each monthly pass below skips anyone already
        ' in PRT_TmpPayment, so leftover rows would keep people out.
        sqlStr = " delete PRT_TmpPayment where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        cmdExecute(sqlStr)

        ' Clause for month 01; TYY has its quotes doubled before being placed in the literal. It
        ' must start with "where" because InsertTmpPayment puts it straight after the table name
        ' and then appends " and ...". Months run from 01 to 12 in order, and the "not in
        ' prt_Tmppayment" test means a person is inserted only by the first month that matches.
        ' For example, someone paid in 03 and 07 is added in the 03 pass and skipped in the 07
        ' pass.
        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '01' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '02' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '03' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "

        InsertTmpPayment(sqlStr, "")
        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '04' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '05' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '06' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '07' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '08' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '09' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '10' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '11' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        InsertTmpPayment(sqlStr, "")

        sqlStr = " where  " & _
                      "  PRT_payment.PayYear = '" & Replace(TYY, "'", "''") & "' " & _
                        " and Paymonth = '12' " & _
                        " and Personid not in (select personid from prt_Tmppayment) and incomeauto ='A0' " & _
                        " and " & _
                        " notawi50 <> 1  " & _
                        " and personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        ' After the month 12 pass, PRT_TmpPayment holds each person with an A0 payment in TYY
        ' (notawi50 other than 1) once.
        InsertTmpPayment(sqlStr, "")


        ' Returns only people present in PRT_TmpPayment who also pass strwhere91, have a ChkTax =
        ' 1 pay row with IDAllwSect set, and belong to CompanyID through PR_ConfigIncome. DISTINCT
        ' is needed because joining PRT_DataPay gives one row per pay row. sqlWhere is blank and
        ' strFilter is empty, so the result is ordered by PersonCode only.
        strSelect = " SELECT distinct " & strGroup & _
                    "   FROM         PNT_Person INNER JOIN                      PR_ConfigIncome ON PNT_Person.CompanyID = PR_ConfigIncome.ID_Company INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                    sqlWhere & _
                    "   WHERE     PRT_DataPay.ChkTax = 1 and IDAllwSect is not null and  PR_ConfigIncome.ID_Company = " & CompanyID & _
                    " and Pnt_Person.personid in  ( select  personid from   PRT_TmpPayment  )  " & _
                    strwhere91 & WhereCompany & strFilter & strOrder

        Try
            ' When the table already exists, it is cleared so it holds only this run's rows; when
            ' it does not, the exception is ignored.
            dsPersoncode.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        daPersoncode.GetDataset(dsPersoncode, strSelect, "PersonCode")


    End Sub
    ''' <summary>
    ''' Adds to PRT_TmpPayment every distinct PersonID in PRT_Payment that matches Tmpsql. Tmpsql
    ''' must be a full clause beginning with "where", since both queries below append to it
    ''' directly.
    ''' </summary>
    Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim dapp As Mydata
        Dim dspp As DataSet
        dapp = New Mydata(adoConn)
        dspp = New DataSet
        Dim maxpp, POO(2) As Long
        Dim mstep, startno, stopno, ccI As Integer


        ' Sorting by PersonID in descending order and taking the top row gives the highest
        ' matching PersonID, which sets how many ranges are needed.
        sqlStr = " SELECT     TOP 1  PersonID" & _
                 "         FROM PRT_Payment  " & Tmpsql & "   ORDER BY PersonID DESC"
        Try
            ' Same clear-or-ignore pattern, used on the shared ds so an earlier call's "maxid" row
            ' cannot be read again.
            ds.Tables("maxid").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "maxid")
        ' No matching payment means there is nothing to insert.
        If ds.Tables("maxid").Rows.Count = 0 Then

        Else

            ' Appending "" turns a DBNull into an empty string, so Val returns 0 and the method
            ' exits below.
            maxpp = Val(ds.Tables("maxid").Rows(0).Item("Personid") & "")

            If maxpp = 0 Then
                Exit Sub
            End If

            ' Sets the loop count. For example, maxpp = 450 gives Int(2.25) = 2, so there are
            ' three passes. Because the loop runs mstep + 1 times and each pass covers 201 IDs,
            ' the ranges always reach maxpp.
            If maxpp > 200 Then
                mstep = Int(maxpp / 200)
            Else
                mstep = Int(maxpp)
            End If

            startno = 1

            ' cExecute is given the clause and connected before the loop and closed after it; each
            ' insert itself goes through cmdExecute.
            cExecute = New connExecute("")

            cExecute.sqlStr = Tmpsql
            cExecute.cmdConnection()

            ' Ranges are inclusive at both ends, and startno = stopno + 1 leaves no gap or
            ' overlap. For maxpp = 450 the passes cover 1–201, 202–402 and 403–603. IDs below 1
            ' are never included.
            For ccI = 1 To mstep + 1
                stopno = startno + 200

                ' The ranges in one call do not overlap and each uses DISTINCT, so a person is not
                ' inserted twice within a call. Any "not in prt_Tmppayment" test inside Tmpsql is
                ' checked again by each statement.
                sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from   PRT_Payment " & Tmpsql & _
                          " and Personid >= " & startno & "  and Personid <= " & stopno & " "
                cmdExecute(sqlStr)
                startno = stopno + 1

            Next ccI

            ' Releases the connExecute opened before the loop.
            cExecute.close()
        End If

    End Sub
End Class
