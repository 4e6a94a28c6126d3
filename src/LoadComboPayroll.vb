''' <summary>
''' Fills named tables in a caller's DataSet with payroll lookup rows: periods, persons, labels and
''' people with payments or period flags. Each method clears its target table, builds a SQL string
''' in the non-local variable sql or sqlStr, and passes it with the table name to daName.getDataset,
''' which is late-bound because daName is typed Object. The same DataSet instance that was passed in
''' is returned, so callers can chain or ignore the result. GetPersonPayment and
''' GetPersonPayment_New both fill "PersonPayment", so whichever runs last decides its rows. Several
''' queries splice in WhereUser, WhereCompany and WherePersonStatus1, which are not defined in this
''' class.
''' </summary>
Public Class LoadComboPayroll
    Public Function GetPeriod(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        ' Tables(name) gives Nothing when the table has not been created yet, so Clear throws on
        ' the first call; the empty Catch ignores that, and getDataset is then left to create the
        ' table.
        Try
            dsName.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sql = "select distinct SetPeriodPeriod from PR_ConfigSetPeriod order by SetPeriodPeriod "
        daName.getDataset(dsName, sql, "Period")
        Return dsName
    End Function
    Public Function GetPersonAll(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PersonAll").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select PersonID, PersonCode,FNameT,LNameT,Cmb1ID,Cmb2ID,Cmb3ID,Cmb4ID,Cmb5ID,Cmb6ID from PNT_Person  " & _
        " order by PersonCode"
        daName.getDataset(dsName, sqlStr, "PersonAll")
        Return dsName
    End Function
    ''' <summary>
    ''' Filters on period, month and year, each compared as quoted text. Doubling single quotes
    ''' keeps a value such as 2'1 inside its literal as 2''1. The condition after "where" starts
    ''' with WhereUser and WhereCompany, so together they must form a complete condition for the
    ''' following "and" to attach to.
    ''' </summary>
    Public Function GetPersonPayment(ByVal dsName As DataSet, ByVal daName As Object, ByVal TmpPeriod As String, ByVal TmpMonth As String, ByVal TmpYear As String) As DataSet
        Try
            dsName.Tables("PersonPayment").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT,FNameE,LNameE" & _
            " ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID " & _
              " from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment" & _
             " ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                            " where " & WhereUser & WhereCompany & _
                            "  and  PRT_Payment.Payperiod = '" & Replace(TmpPeriod, "'", "''") & "'" & _
                            " and  PayMonth = '" & Replace(TmpMonth, "'", "''") & "'  and PayYear = '" & Replace(TmpYear, "'", "''") & "' " & _
                            " "
        daName.getDataset(dsName, sqlStr, "PersonPayment")
        Return dsName
    End Function
    ''' <summary>
    ''' Uses left outer joins instead of the inner joins in GetPersonPayment, and filters on the
    ''' year only.
    ''' </summary>
    Public Function GetPersonPayment_New(ByVal dsName As DataSet, ByVal daName As Object, ByVal TmpPeriod As String, ByVal TmpMonth As String, ByVal TmpYear As String) As DataSet
        Try
            dsName.Tables("PersonPayment").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT,FNameE,LNameE" & _
            " ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID " & _
              " from ( PNT_Person Left OUTER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) Left OUTER JOIN PRT_Payment" & _
             " ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                            " where " & WhereUser & WhereCompany & _
                             " and PayYear = '" & Replace(TmpYear, "'", "''") & "' " & _
                            " "
        daName.getDataset(dsName, sqlStr, "PersonPayment")
        Return dsName
    End Function
    ''' <summary>
    ''' Maps the period number to one flag column: for example, 3 adds "and Period3 =1". Any value
    ''' outside 1 to 5, such as 0 or 6, tests PeriodSP instead.
    ''' </summary>
    Public Function GetPersonPeriod(ByVal dsName As DataSet, ByVal daName As Object, ByVal TmpPeriod As Integer) As DataSet
        Dim TmpPeriodStr As String
        Try
            dsName.Tables("PersonPeriod").Clear()
        Catch ex As Exception
        End Try
        Select Case TmpPeriod
            Case 1
                TmpPeriodStr = "  and Period1 = 1 "
            Case 2
                TmpPeriodStr = " and Period2 = 1 "
            Case 3
                TmpPeriodStr = "  and Period3 =1 "
            Case 4
                TmpPeriodStr = " and Period4 = 1 "
            Case 5
                TmpPeriodStr = " and Period5 = 1 "
            Case Else
                TmpPeriodStr = " and PeriodSP = 1"
        End Select
        ' The period fragment sits between WhereUser and WherePersonStatus1, so each fragment must
        ' begin with its own "and" or be empty.
        sqlStr = "select PNT_Person.PersonID, PersonCode,FNameT,LNameT,FNameE,LNameE,Cmb1ID,Cmb2ID,Cmb3ID,Cmb4ID" & _
        ",Cmb5ID,Cmb6ID,Period1,Period2,Period3,Period4,Period5 " & _
        "  FROM PRT_DataPay INNER JOIN PNT_Person ON PNT_Person.PersonID = PRT_DataPay.PersonID where " & _
                    WhereUser & TmpPeriodStr & WherePersonStatus1 & WhereCompany & "    order by PersonCode"
        daName.getDataset(dsName, sqlStr, "PersonPeriod")
        Return dsName
    End Function
    Public Function GetPersonName(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PersonName").Clear()
        Catch ex As Exception
        End Try
        ' NName joins code and names with single spaces, so code A01 with names Somchai and Dee
        ' gives "A01 Somchai Dee".
        sqlStr = "select PersonID, PersonCode+ ' ' +FNameT + ' ' +LNameT as NName from PNT_Person  " & _
        " order by PersonCode"
        daName.getDataset(dsName, sqlStr, "PersonName")
        Return dsName
    End Function
    Public Function GetLabelGroup(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("LabelGroup").Clear()
        Catch ex As Exception
        End Try
        sql = "select * from ADM_tblLabel "
        daName.getDataset(dsName, sql, "LabelGroup")
        Return dsName
    End Function
    Public Function GetLabelGroup_S(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("LabelGroup_S").Clear()
        Catch ex As Exception
        End Try
        ' Drops three tblName values from the full label list that GetLabelGroup loads, and fills
        ' a separate table so both lists can exist in one DataSet.
        sql = "select * from ADM_tblLabel where tblName <> 'PNM_Contract' and tblName <> 'D=รายวัน,M=รายเดือน' and tblName <> 'Com_Company'"
        daName.getDataset(dsName, sql, "LabelGroup_S")
        Return dsName
    End Function
    Public Function GetPerson(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        sql = "select PersonID,FNameT From PNT_Person Order by PersonID "
        daName.getDataset(dsName, sql, "Person")
        Return dsName
    End Function
End Class
