' Splits a person's payroll amounts for one pay period, month and year across companies and cost
' centers, using time shares read from the time tables. _HRCalculate reads each person's TimeTotal
' per company from TAP_TotalTimeMachine. For each of those rows it replaces that person's
' PRT_PaymentSite rows with PRT_Payment amounts scaled by TimeTotal. _HRCalculateMission copies
' the current company's PRT_Payment rows into PRT_PaymentCostCenter at 100 percent. It then swaps
' each person's A1 to A7 rows for percentage shares per cost center taken from TAP_TotalCost. Both
' methods keep their loaded tables in the shared ds DataSet, and each one deletes existing rows
' before inserting new ones, so a rerun replaces rows instead of stacking them.
Option Compare Text
Public Class Cls_HRAke
    ''' <summary>
    ''' Holds the named tables "Dt_TimeCheck", "Dt_PayrollResault", "Dt_PayrollincomeDeduct" and
    ''' "Percent" for as long as this object lives. A second call therefore finds the tables from
    ''' the first call already present.
    ''' </summary>
    Dim ds As New DataSet()

    ''' <summary>
    ''' da loads the time rows and the per-person payment rows, and daResault loads the
    ''' PRT_PaymentSite snapshot; both use the same adoConn.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim daResault As New Mydata(adoConn)
    Dim Str_SqlQuery As String
    Public Function _HRCalculate(ByVal Wh_Period As String, ByVal Wh_Month As String, ByVal Wh_Year As String) As DataTable

        ' Val turns the text arguments into numbers, so "03" matches 3. Text that is not numeric
        ' becomes 0.
        Str_SqlQuery = " Select Y_ ,M_ ,P_ ,Personid ,id_Company ,TimeTotal  "
        Str_SqlQuery &= " From TAP_TotalTimeMachine inner Join TAM_SetupCompany On TAP_TotalTimeMachine.MachineNo = TAM_SetupCompany.Company_Machine "
        Str_SqlQuery &= " Where P_ = " & Val(Wh_Period)
        Str_SqlQuery &= " And M_ = " & Val(Wh_Month)
        Str_SqlQuery &= " And Y_ = " & Val(Wh_Year)
        ' Ordering by person and then company fixes the order in which the loop below deletes and
        ' inserts.
        Str_SqlQuery &= " Order by  Y_ ,M_ ,P_ ,Personid ,id_Company ,TimeTotal "
        da.GetDataset(ds, Str_SqlQuery, "Dt_TimeCheck")

        ' Loaded once, before the loop deletes any PRT_PaymentSite rows, so it holds the rows as
        ' they were before this run.
        Str_SqlQuery = " Select Personid ,PayPeriod ,PayMonth ,PayYear ,IncomeAuto ,Amount ,Companyid ,PercentSite "
        Str_SqlQuery &= " From PRT_PaymentSite "
        Str_SqlQuery &= " Where  PayPeriod = " & Val(Wh_Period)
        Str_SqlQuery &= " And PayMonth = " & Val(Wh_Month)
        Str_SqlQuery &= " And PayYear = " & Val(Wh_Year)
        daResault.GetDataset(ds, Str_SqlQuery, "Dt_PayrollResault")

        Dim dr_Resaults() As DataRow
        For Each dr As DataRow In ds.Tables("Dt_TimeCheck").Rows
            ' Str puts a leading space before positive numbers, so Trim is needed before padding:
            ' month 3 becomes " 3", then "3", then "03". The year is not padded. Only this
            ' person's rows for this company are removed, and rows for other companies stay.
            cmdExecute("Delete From PRT_PaymentSite Where Personid  = " & dr("Personid") & " and PayMonth = '" & Trim(Str(dr("M_"))).PadLeft(2, "0") & "' and PayPEriod = '" & Trim((Str(dr("P_")))).PadLeft(2, "0") & "' and PayYear = '" & Trim(Str(dr("Y_"))) & "' and CompanyID = " & dr("id_Company") & "   ")
            ' PRT_Payment is matched here on the plain numeric values, while the site rows are
            ' written as padded text.
            Str_SqlQuery = " Select Personid ,PayPeriod ,PayMonth ,PayYear ,IncomeAuto ,Amount "
            Str_SqlQuery &= " From PRT_Payment "
            Str_SqlQuery += " Where Personid = " & dr("Personid")
            Str_SqlQuery += " And PayPeriod = " & dr("P_")
            Str_SqlQuery += " And PayMonth = " & dr("M_")
            Str_SqlQuery += " And PayYear = " & dr("Y_")
            ' Empties the rows loaded for the previous time row, so the inner loop works only on
            ' the current person's payments.
            If ds.Tables.Contains("Dt_PayrollincomeDeduct") Then ds.Tables("Dt_PayrollincomeDeduct").Clear()
            ds = da.GetDataset(ds, Str_SqlQuery, "Dt_PayrollincomeDeduct")
            For Each dr1 As DataRow In ds.Tables("Dt_PayrollincomeDeduct").Rows
                dr_Resaults = ds.Tables("Dt_PayrollResault").Select("Personid = " & dr("Personid") & " ")
                ' Skips any item whose product, rounded to two decimals, is not above zero. For
                ' example, Amount 0.004 times TimeTotal 1 gives "0.00", so no row is written.
                If Format(dr1("Amount") * dr("TimeTotal"), "0.00") > 0 Then
                    ' Amount 1000 with TimeTotal 0.25 inserts 250.00. PercentSite stores TimeTotal
                    ' unchanged, and the income code is copied as text.
                    cmdExecute(" Insert into PRT_PAymentSite ( PersonID, PayPeriod, PayMonth, PayYear, IncomeAuto, Amount, CompanyID, PercentSite ) values ( " & dr("Personid") & " , '" & Trim(Str(dr("P_"))).PadLeft(2, "0") & "' , '" & Trim(Str(dr("M_"))).PadLeft(2, "0") & "'  , '" & Trim(Str(dr("Y_"))) & "' ,'" & dr1("incomeAuto") & "'  , " & Format(dr1("Amount") * dr("TimeTotal"), "0.00") & " , " & dr("id_Company") & " , " & dr("TimeTotal") & " )  ")
                End If
            Next
        Next
    End Function
    Public Function _HRCalculateMission(ByVal Wh_Period As String, ByVal Wh_Month As String, ByVal Wh_Year As String) As DataTable
        ' Doubling the quotes keeps the text safe to place inside the quoted literals of the
        ' delete and insert statements. The select below still uses Val.
        Wh_Period = Replace(Wh_Period, "'", "''")
        Wh_Month = Replace(Wh_Month, "'", "''")
        Wh_Year = Replace(Wh_Year, "'", "''")
        ' This query is limited to persons of the current CompanyID. The delete and the 100%
        ' copy that follow use the same person filter.
        sqlStr = "SELECT     TAP_TotalCost.Y_, TAP_TotalCost.M_, TAP_TotalCost.P_, TAP_TotalCost.personID, TAP_TotalCost.CMDID, TAP_TotalCost.TimeTotal, TAP_TotalCost.WorkH, TAP_TotalCost.WorkR, TAP_TotalCost.TotalOT1, TAP_TotalCost.OT1, TAP_TotalCost.POT1, TAP_TotalCost.TotalOT2," & _
                 "     TAP_TotalCost.OT2, TAP_TotalCost.POT2, TAP_TotalCost.TotalOT3, TAP_TotalCost.OT3, TAP_TotalCost.POT3, TAP_TotalCost.TotalOT4," & _
                 "     TAP_TotalCost.OT4, TAP_TotalCost.POT4, TAP_TotalCost.TotalOT5, TAP_TotalCost.OT5, TAP_TotalCost.POT5, TAP_TotalCost.TotalOT6," & _
                  "     TAP_TotalCost.OT6, TAP_TotalCost.POT6, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT " & _
                    " FROM         TAP_TotalCost INNER JOIN" & _
                      "     PNM_Cmb2 ON TAP_TotalCost.CMDID = PNM_Cmb2.Cmb2ID  " & _
                    " Where  P_ =  " & Val(Wh_Period) & "  And M_ = " & Val(Wh_Month) & "  And Y_ = " & Val(Wh_Year) & "  and Personid in (Select Personid from Pnt_Person Where CompanyId = " & CompanyID & " ) Order by PersonID "

        ' The first time the method runs, the "Percent" table does not exist yet, so
        ' ds.Tables("Percent") is Nothing and Clear throws. The empty Catch ignores that case.
        Try
            ds.Tables("Percent").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Percent")
        ' Removes this company's rows for the period first, so rerunning the step does not stack rows.
        cmdExecute(" Delete PRT_PaymentCostcenter Where  PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "'  and Personid in (Select Personid from Pnt_Person Where CompanyId = " & CompanyID & " ) ")

        ' Copies every income code for the company's persons with Per 100. The loop below then
        ' replaces only the A1 to A7 rows of persons who have TAP_TotalCost rows, so every other
        ' code stays at 100 percent.
        sqlStr = "INSERT INTO PRT_PaymentCostCenter  " & _
                "(PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per)  " & _
                " SELECT     PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code, 100 AS Per " & _
                " FROM         PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid in (Select Personid from Pnt_Person Where CompanyId = " & CompanyID & " ) "
        cmdExecute(sqlStr)
        ' On the first row, Equals(Nothing) is False, so the first person always triggers the
        ' delete.
        Dim Last_PersonID As Object = Nothing
        ' The rows arrive sorted by PersonID, so each person's A1 to A7 copies are deleted once,
        ' just before that person's first cost center row. The later rows for the same person add
        ' more shares without deleting the earlier ones.
        For Each Dr_Hr As DataRow In ds.Tables("Percent").Rows
            If Not Dr_Hr("PersonID").Equals(Last_PersonID) Then
                ' Removes the 100 percent copies of A1 to A7 that the bulk insert wrote for this
                ' person.
                cmdExecute(" Delete PRT_PaymentCostcenter Where  PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "'  and PersonID = " & Dr_Hr("PersonID") & "   and IncomeAuto in ('A1','A2','A3','A4','A5','A6','A7') ")
                Last_PersonID = Dr_Hr("PersonID")
            End If
            ' A1 is split by TimeTotal: Amount × TimeTotal / 100, with Per set to TimeTotal. For
            ' example, two cost center rows at 40 and 60 split 5000 into 2000 and 3000. Cmb2ID is
            ' replaced by CMDID, while Cmb2NameT and Cmb2Code are still copied from PRT_Payment.
            sqlStr = " Insert into PRT_PaymentCostCenter  " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per)  " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("TimeTotal") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("TimeTotal") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A1'  "
            cmdExecute(sqlStr)

            ' The codes are shifted by one against the percentages: A2 uses POT1, A3 uses POT2,
            ' and so on up to A7 with POT6.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT1") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT1") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A2'  "
            cmdExecute(sqlStr)

            ' A3 is split by POT2, using the same formula and the same Per column.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT2") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT2") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A3'  "
            cmdExecute(sqlStr)

            ' A4 is split by POT3.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT3") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT3") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A4'  "
            cmdExecute(sqlStr)

            ' A5 is split by POT4.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT4") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT4") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A5'  "
            cmdExecute(sqlStr)

            ' A6 is split by POT5.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT5") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT5") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A6'  "
            cmdExecute(sqlStr)

            ' A7 is split by POT6. A null percentage turns into empty text in the SQL, so the
            ' statement for that code fails.
            sqlStr = " Insert into PRT_PaymentCostCenter   " & _
                " (PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, Amount, Cmb1ID, Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code,    " & _
                " Cmb2Code, Cmb3Code, Per) " & _
                " Select  PersonID, PayPeriod, PayYear, PayMonth, IncomeAuto, ( " & Dr_Hr("POT6") & "  * Amount ) / 100  as Amount, Cmb1ID, " & Dr_Hr("CMDID") & " as Cmb2ID, Cmb3ID, Cmb1NameT, Cmb2NameT, Cmb3NameT, Cmb1Code, Cmb2Code, Cmb3Code," & Dr_Hr("POT6") & "  as  Per " & _
                " From PRT_Payment Where PayPeriod = '" & Wh_Period & "' and PayMonth = '" & Wh_Month & "'  and PayYear = '" & Wh_Year & "' and Personid = " & Dr_Hr("PersonID") & " and IncomeAuto = 'A7'  "
            cmdExecute(sqlStr)
        Next

    End Function
End Class
