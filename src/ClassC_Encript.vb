' Copies salary-change, person-salary and payment rows from DataTables into database tables,
' either as encrypted archive rows or as plain rows in the Decript tables. The encrypt side stores
' the salary and amount columns through SQL Server's EncryptByPassPhrase. Each row is stamped with
' today's date, the shared UserName and ComName values, and a batch number NOEn. ChangesalaryEn is
' the only method that sets NOEn; the other methods write whatever value it already holds. Each
' decrypt method first empties its target table and then refills it from the rows passed in.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Public Class ClassC_Encript
    ''' <summary>
    ''' Declared without a type, so it is late-bound; each method replaces it with a fresh
    ''' connExecute before building its command.
    ''' </summary>
    Dim cExecute = New connExecute(sqlEn)
    Dim cExc As New connExecute("")
    ''' <summary>
    ''' Holds the "DateEncript" table that CheckDateDup fills and ChangesalaryEn reads.
    ''' </summary>
    Dim dsEn As New DataSet
    Function ChangesalaryEn(ByVal xDT As DataTable)

        ' Reloads today's batch numbers so the next number is based on current data and not on an
        ' earlier call.
        CheckDateDup()
        ' The query sorts NoEn in descending order, so row 0 holds the highest batch used today.
        ' For example, if batches 1 and 2 already exist, NOEn becomes 3. With no rows for today,
        ' numbering starts again at 1.
        If dsEn.Tables("DateEncript").Rows.Count <> 0 Then
            NOEn = dsEn.Tables("DateEncript").Rows(0)("NoEn")
            NOEn = NOEn + 1
        Else
            NOEn = 1
        End If

        cExecute = New connExecute(sqlEn)
        ' The plain salary values arrive as parameters and are encrypted on the server. Only
        ' ciphertext reaches the OldSalaryEncript and NewSalaryEncript columns.
        cmdsqlStr = " INSERT INTO Encript_ChangeSalary(DateEncript,PersonID,SalaryID,OldSalaryEncript,NewSalaryEncript,UserName,ComName,NoEn) VALUES(?,?,?,EncryptByPassPhrase('<PASSPHRASE>',?),EncryptByPassPhrase('<PASSPHRASE>',?),?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' Each row is inserted with its own ExecuteNonQuery call. Each sqlParameter_Value call
        ' supplies the next ? in the VALUES list, so the calls must stay in column order. An empty
        ' table inserts nothing.
        For Each Row As DataRow In xDT.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "NM", Row!SalaryID)
            cExecute.sqlParameter_Value("@p4", "C", Row!OldSalary)
            cExecute.sqlParameter_Value("@p5", "C", Row!NewSalary)
            cExecute.sqlParameter_Value("@p6", "C", UserName)
            cExecute.sqlParameter_Value("@p7", "C", ComName)
            cExecute.sqlParameter_Value("@p8", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function
    ''' <summary>
    ''' Refreshes dsEn with today's distinct (DateEncript, NoEn) pairs from Encript_person.
    ''' </summary>
    Sub CheckDateDup()
        Dim cData As New Mydata(adoConn, sqlEn)

        ' Clear fails when the table has not been created yet, for example on the first call. The
        ' error is ignored so that GetDataset can create the table.
        Try
            dsEn.Tables("DateEncript").Clear()
        Catch ex As Exception

        End Try
        ' The date is formatted by ConvertDate and built into the SQL text. Only today's rows are
        ' read, so batch numbering restarts each day.
        sqlStr = "SELECT  distinct DateEncript,NoEn FROM Encript_person where DateEncript='" & ConvertDate(Now.Date) & "' order by NoEn Desc "
        cData.GetDataset(dsEn, sqlStr, "DateEncript")

    End Sub


    ''' <summary>
    ''' Does not compute NOEn itself. If ChangesalaryEn runs first in the same session, these rows
    ''' share its batch number.
    ''' </summary>
    Function PersonSalaryEn(ByVal xDTSalaryEn As DataTable)
        cExecute = New connExecute(sqlEn)
        ' Only the Salary column is encrypted; PersonID and the audit columns are stored as plain
        ' values.
        cmdsqlStr = " INSERT INTO Encript_person(DateEncript,PersonID,SalaryEncript,UserName,ComName,NoEn) VALUES(?,?,EncryptByPassPhrase('<PASSPHRASE>',?),?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each Row As DataRow In xDTSalaryEn.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "C", Row!Salary)
            cExecute.sqlParameter_Value("@p4", "C", UserName)
            cExecute.sqlParameter_Value("@p5", "C", ComName)
            cExecute.sqlParameter_Value("@p6", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function

    ''' <summary>
    ''' Also reuses the current NOEn without recomputing it.
    ''' </summary>
    Function PaymentEn(ByVal xDTPaymentEn As DataTable)
        cExecute = New connExecute(sqlEn)
        cmdsqlStr = " INSERT INTO Encript_Payment(DateEncript,PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,AmountEncript,SalaryEncript,UserName,ComName,NoEn) VALUES(?,?,?,?,?,?,EncryptByPassPhrase('<PASSPHRASE>',?),EncryptByPassPhrase('<PASSPHRASE>',?),?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each Row As DataRow In xDTPaymentEn.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "C", Row!payperiod)
            cExecute.sqlParameter_Value("@p4", "C", Row!paymonth)
            cExecute.sqlParameter_Value("@p5", "C", Row!payyear)
            cExecute.sqlParameter_Value("@p6", "C", Row!incomeauto)
            ' Appending "" turns a DBNull into an empty string, which Val reads as 0. Val reads
            ' leading numeric text, so "1500.50" becomes 1500.5.
            cExecute.sqlParameter_Value("@p7", "C", Val(Row!amount & ""))
            cExecute.sqlParameter_Value("@p8", "C", Val(Row!salary & ""))
            cExecute.sqlParameter_Value("@p9", "C", UserName)
            cExecute.sqlParameter_Value("@p10", "C", ComName)
            cExecute.sqlParameter_Value("@p11", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function

    '------------------------Decript  ---------------------------------
    Function ChangesalaryDe(ByVal xDT As DataTable)
        ' The delete runs and commits before any insert. If it fails, the message is shown, the
        ' delete is rolled back, and the function returns without inserting.
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from Decript_ChangeSalary  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery()
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Function
        End Try

        ' A new connExecute is used for the inserts, and no transaction is started on it here.
        ' Each row therefore runs as its own statement after the delete has already committed.
        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO Decript_ChangeSalary(DateDecript,PersonID,SalaryID,OldSalaryDecript,NewSalaryDecript,UserName,ComName,NoEn) VALUES(?,?,?,?,?,?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each Row As DataRow In xDT.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "NM", Row!SalaryID)
            ' Salary values are sent with the "DO" type code and stored unencrypted, unlike the
            ' "C" code used on the encrypt side.
            cExecute.sqlParameter_Value("@p4", "DO", Row!OldSalary)
            cExecute.sqlParameter_Value("@p5", "DO", Row!NewSalary)
            cExecute.sqlParameter_Value("@p6", "C", UserName)
            cExecute.sqlParameter_Value("@p7", "C", ComName)
            cExecute.sqlParameter_Value("@p8", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function

    ''' <summary>
    ''' Empties Decript_person inside a committed transaction, then inserts every row from the
    ''' table. If the delete fails, the error message is shown, the delete is rolled back and
    ''' nothing is inserted.
    ''' </summary>
    Function PersonSalaryDe(ByVal xDTSalaryEn As DataTable)
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from Decript_person  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery()
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Function
        End Try

        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO Decript_person(DateDecript,PersonID,SalaryDecript,UserName,ComName,NoEn) VALUES(?,?,?,?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each Row As DataRow In xDTSalaryEn.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "DO", Row!Salary)
            cExecute.sqlParameter_Value("@p4", "C", UserName)
            cExecute.sqlParameter_Value("@p5", "C", ComName)
            cExecute.sqlParameter_Value("@p6", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function


    ''' <summary>
    ''' Works the same way as PersonSalaryDe, but on Decript_Payment. It replaces the whole table
    ''' with the rows passed in, each stamped with the current NOEn.
    ''' </summary>
    Function PaymentDe(ByVal xDTPaymentEn As DataTable)
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from Decript_Payment  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery()
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Function
        End Try

        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO Decript_Payment(DateDecript,PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,AmountDecript,SalaryDecript,UserName,ComName,NoEn) VALUES(?,?,?,?,?,?,?,?,?,?,? )"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each Row As DataRow In xDTPaymentEn.Rows
            cExecute.sqlParameter_Value("@p1", "D", Now.Date)
            cExecute.sqlParameter_Value("@p2", "NM", Row!Personid)
            cExecute.sqlParameter_Value("@p3", "C", Row!payperiod)
            cExecute.sqlParameter_Value("@p4", "C", Row!paymonth)
            cExecute.sqlParameter_Value("@p5", "C", Row!payyear)
            cExecute.sqlParameter_Value("@p6", "C", Row!incomeauto)
            ' As on the encrypt side, null or non-numeric amounts become 0 before they are stored.
            cExecute.sqlParameter_Value("@p7", "DO", Val(Row!amount & ""))
            cExecute.sqlParameter_Value("@p8", "DO", Val(Row!salary & ""))
            cExecute.sqlParameter_Value("@p9", "C", UserName)
            cExecute.sqlParameter_Value("@p10", "C", ComName)
            cExecute.sqlParameter_Value("@p11", "NM", NOEn)
            cExecute.ExecuteNonQuery()
        Next
    End Function

End Class
