' Three schema-upgrade steps for a SQL Server database, each sent as literal T-SQL through
' cmdExecute. Each step runs only when Module1.ckLase_UpdateinDataBase is at or below its own
' number. None of these methods change that counter. For example, a value of 18 runs Update19 and
' Update18 and skips Update17, while a value of 17 runs all three. Update19 widens text columns,
' Update18 adds float columns and fills them, and Update17 adds loan columns only under an extra
' adoConn check.
Option Compare Text

Partial Public Module UpdateDatabaseModul
    ''' <summary>
    ''' Makes 80 column-type changes on PRT_ConfigPayrollReport, with no data updates. They cover
    ''' two name families, ...Field and ...FieldE. Each family has two rows, prefix 1 and prefix 2,
    ''' with 20 positions each. Position and prefix are joined with no separator, so Column110Field
    ''' is row 1, position 10, not row 11.
    ''' </summary>
    Private Sub Update19()
        ' The comparison uses <=, so a database already recorded at exactly 19 runs these
        ' statements again. Only a value above 19 skips the step.
        If Module1.ckLase_UpdateinDataBase <= 19 Then
            '------------------ 0  ALTER Field] --------------------------
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column11Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column12Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column13Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column14Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column15Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column16Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column17Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column18Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column19Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column110Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column111Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column112Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column113Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column114Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column115Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column116Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column117Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column118Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column119Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column120Field varchar(500) ")
            ' The same 20 positions are repeated for the second prefix, ending with
            ' Column220Field.
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column21Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column22Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column23Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column24Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column25Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column26Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column27Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column28Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column29Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column210Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column211Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column212Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column213Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column214Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column215Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column216Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column217Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column218Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column219Field varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column220Field varchar(500) ")
            '------------------ 0  ALTER FieldE] --------------------------
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column11FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column12FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column13FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column14FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column15FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column16FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column17FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column18FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column19FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column110FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column111FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column112FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column113FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column114FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column115FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column116FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column117FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column118FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column119FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column120FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column21FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column22FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column23FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column24FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column25FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column26FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column27FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column28FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column29FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column210FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column211FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column212FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column213FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column214FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column215FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column216FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column217FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column218FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column219FieldE varchar(500) ")
            cmdExecute("ALTER TABLE PRT_ConfigPayrollReport  ALTER COLUMN Column220FieldE varchar(500) ")
        End If
    End Sub
    ''' <summary>
    ''' Adds nullable float columns to four tables and fills existing rows. There is no DEFAULT
    ''' clause, so rows inserted later still get NULL unless the insert supplies a value. Each
    ''' UPDATE refers to a column added just before it, so it has to come after its ALTER.
    ''' </summary>
    Private Sub Update18()
        If Module1.ckLase_UpdateinDataBase <= 18 Then

            ' The column is added to both PRT_TmpTax91 and PRT_TmpTax. Any code that writes
            ' SumTaxSport to either table needs this step to have run first.
            cmdExecute(" ALTER TABLE PRT_TmpTax91   ADD SumTaxSport  float NULL")
            ' The IS NULL filter changes only rows that have no value. If the step runs again,
            ' values already stored are left as they are.
            cmdExecute(" Update  PRT_TmpTax91   set  SumTaxSport = 0 where SumTaxSport is NULL")

            cmdExecute(" ALTER TABLE PRT_TmpTax   ADD SumTaxSport  float NULL")
            cmdExecute(" Update  PRT_TmpTax   set  SumTaxSport = 0 where SumTaxSport is NULL")

            ' PRT_TmpTax gets a second column, SumTaxSport1, on top of the SumTaxSport added just
            ' above. PRT_TmpTax91 gets only the first one.
            cmdExecute(" ALTER TABLE PRT_TmpTax   ADD SumTaxSport1  float NULL")
            cmdExecute(" Update  PRT_TmpTax   set  SumTaxSport1 = 0 where SumTaxSport1 is NULL")

            ' Both columns are added before either is backfilled. So when the two UPDATEs run,
            ' both columns already exist.
            cmdExecute(" ALTER TABLE PRT_DataPay  ADD Sport  float NULL")
            cmdExecute(" ALTER TABLE PRT_DataPay  ADD SPSport  float NULL")
            cmdExecute(" Update  PRT_DataPay  set  Sport = 0  Where Sport is null ")
            cmdExecute(" Update  PRT_DataPay  set  SPSport = 0  Where SPSport is null ")


            ' Unlike the columns above, which are seeded with 0, these two configuration columns
            ' are seeded with the fixed values 1.5 and 20.
            cmdExecute(" ALTER TABLE PR_ConfigReduce  ADD SportPay  float NULL")
            cmdExecute(" ALTER TABLE PR_ConfigReduce  ADD SportMax  float NULL")
            ' Only NULL rows are set, so a value changed after an earlier run survives if the step
            ' is repeated.
            cmdExecute(" Update PR_ConfigReduce  set  SportPay = 1.5  Where SportPay is null ")
            cmdExecute(" Update PR_ConfigReduce  set  SportMax = 20 Where SportMax is null ")
        End If
    End Sub

    ''' <summary>
    ''' Adds two columns to PR_ConfigLoan. The work needs two conditions: the version counter is at
    ''' or below 17, and adoConn equals 1. With any other adoConn value, nothing in this step runs,
    ''' whatever the counter holds.
    ''' </summary>
    Private Sub Update17()
        If Module1.ckLase_UpdateinDataBase <= 17 Then
            ' An adoConn value other than 1 skips the whole block silently. In that case
            ' PR_ConfigLoan never gets LoanCode2 or CkAuto from this method.
            If adoConn = 1 Then
                ' LoanCode2 is added as nullable and is not backfilled, so existing rows keep NULL
                ' in it.
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD LoanCode2  varchar(50)  NULL")
                cmdExecute(" ALTER TABLE PR_ConfigLoan  ADD CkAuto  Bit NuLL")
                ' Only CkAuto is filled with 0, and only in rows where it is still NULL. This
                ' leaves every existing row with a definite bit value.
                cmdExecute(" update  PR_ConfigLoan set CkAuto = 0  where CkAuto is null")
            End If
        End If
    End Sub

End Module
