' Writes one person's prepared tax totals and deduction amounts into EN_TmpTax91, and starts a
' Tawi 50 run for a person. InsertDataEN_TmpTax91 reads every value from the class-level drT row,
' which must be filled before it is called, and does all its database work through the shared
' ModulClass.cExecute object. Most columns are encrypted by SQL Server as they are written, while
' the person key, pay year and company key stay readable. processTawi50 resets tmp_paramiterTawi50
' and hands its arguments, plus the class member TPP, to TawiPerper. Option Compare Text makes
' string comparisons in this file case-insensitive, and Option Strict Off lets the Object values
' taken from drT pass without casts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Utility

Partial Public Class ClassC_Slip

    ''' <summary>
    ''' Writes the current drT row as one EN_TmpTax91 row inside a transaction. drT must already
    ''' hold a row with every column read below. A missing column or an unset drT throws, the insert
    ''' is rolled back, and the error is rethrown to the caller. The function returns Nothing on
    ''' success because a is never assigned.
    ''' </summary>
    Public Function InsertDataEN_TmpTax91(ByVal sqlweb As String) As Object
        ' The new connector replaces whatever ModulClass.cExecute held before, so every step
        ' below, including the rollback, uses this connection string.
        ModulClass.cExecute = New connExecute(sqlweb)
        ModulClass.cExecute.cmdConnection()
        ' These three calls sit outside the Try, so a failure while connecting or beginning the
        ' transaction reaches the caller directly, with no rollback attempt.
        ModulClass.cExecute.BeginTransaction()
        Dim a As Object
        Try
            ' The statement has 60 columns and 60 markers, matched by position. Only markers 1, 32
            ' and 46 (PersonID, Payyear, ID_company) are plain. The rest pass through
            ' EncryptByPassPhrase, so those columns hold encrypted binary data and must be read
            ' back with the matching decryption. To add a column, add a marker at the same
            ' position and a parameter call at the same place in the list below.
            ModulClass.cmdsqlStr = "Insert Into EN_TmpTax91(PersonID,TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport , Home  ,CPS2Person , Handicap , Tour ,PayPensionIns,Disabled , FirstHome , HomeRepair , CarRepair , ID_company, FirstHomeNew , PayComfort,Festival,Festival_1,Festival_2,Shopping,ANC,Confined,Health,tour_Secondary,Festival_3,Festival_4,PFSavingnation,PaySSFPE ) values (?,EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),?,EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),?,EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?),EncryptByPassPhrase('PASSPHRASE',?))"
            ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr
            ModulClass.cExecute.cmdConnection()
            ' The order is statement text, connection, transaction, then parameters. Keep it
            ' unless connExecute is checked for other orders.
            ModulClass.cExecute.Transaction()
            ' PersonID is passed as the raw drT value, not through Val, so a DBNull or text value
            ' reaches the command unchanged.
            ModulClass.cExecute.sqlParameter_Value("@p1", "NM", drT("PersonID"))
            ' Appending "" turns DBNull or Nothing into an empty string, and Val of that is 0. Val
            ' reads only leading numeric characters: "1500.50" gives 1500.5, "12abc" gives 12, and
            ' "1,500" gives 1, because the comma stops the scan.
            ModulClass.cExecute.sqlParameter_Value("@p2", "C", Val(drT("TaxSum") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p3", "C", Val(drT("SumTaxK") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p4", "C", Val(drT("SumTaxTotal1") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p5", "C", Val(drT("Person") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p6", "C", Val(drT("SumTaxTotal2") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p7", "C", Val(drT("SumTaxKH") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p8", "C", Val(drT("SumTaxTotal3") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p9", "C", Val(drT("SumTaxStudy") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p10", "C", Val(drT("SumTaxTotal4") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p11", "C", Val(drT("SumTaxDonate") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p12", "C", Val(drT("SumTaxTotal5") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p13", "C", Val(drT("TaxPay") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p14", "C", Val(drT("PersonMoney") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p15", "C", Val(drT("PaySpouse") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p16", "C", Val(drT("PayChildNStudy") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p17", "C", Val(drT("PayChildYStudy") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p18", "C", Val(drT("PayFatherPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p19", "C", Val(drT("PayMatherPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p20", "C", Val(drT("PayInsurePE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p21", "C", Val(drT("PayPFKHPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p22", "C", Val(drT("PayRMFPE") & ""))
            ' The PayLTFPE column (@p23) is always written as 0. The drT value for it is never
            ' read.
            ModulClass.cExecute.sqlParameter_Value("@p23", "C", 0)
            ModulClass.cExecute.sqlParameter_Value("@p24", "C", Val(drT("PayInterestPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p25", "C", Val(drT("PaySocialPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p26", "C", Val(drT("PayPFKPE") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p27", "C", Val(drT("TaxSumPayPast") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p28", "C", Val(drT("TaxAll") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p29", "C", Val(drT("PayInsureSW") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p30", "C", Val(drT("PayFatherSW") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p31", "C", Val(drT("PayMatherSW") & ""))
            ' Payyear goes in unconverted, matching its plain, unencrypted marker in the
            ' statement.
            ModulClass.cExecute.sqlParameter_Value("@p32", "C", drT("Payyear"))
            ModulClass.cExecute.sqlParameter_Value("@p33", "C", Val(drT("OvrAge") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p34", "C", Val(drT("OvrAgeSW") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p35", "C", Val(drT("InsParent") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p36", "C", Val(drT("SumTaxSport") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p37", "C", Val(drT("Home") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p38", "C", Val(drT("CPS2Person") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p39", "C", Val(drT("Handicap") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p40", "C", Val(drT("Tour") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p41", "C", Val(drT("PayPensionIns") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p42", "C", Val(drT("Disabled") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p43", "C", Val(drT("FirstHome") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p44", "C", Val(drT("HomeRepair") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p45", "C", Val(drT("CarRepair") & ""))
            ' ID_company comes from the module-level ModulClass.CompanyID, not from drT. The row
            ' is therefore stamped with whichever company is current when this runs.
            ModulClass.cExecute.sqlParameter_Value("@p46", "NM", ModulClass.CompanyID)
            ModulClass.cExecute.sqlParameter_Value("@p47", "C", Val(drT("FirstHomeNew") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p48", "C", Val(drT("PayComfort") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p49", "C", Val(drT("Festival") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p50", "C", Val(drT("Festival_1") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p51", "C", Val(drT("Festival_2") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p52", "C", Val(drT("Shopping") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p53", "C", Val(drT("ANC") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p54", "C", Val(drT("Confined") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p55", "C", Val(drT("Health") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p56", "C", Val(drT("tour_Secondary") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p57", "C", Val(drT("Festival_3") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p58", "C", Val(drT("Festival_4") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p59", "C", Val(drT("PFSavingnation") & ""))
            ModulClass.cExecute.sqlParameter_Value("@p60", "C", Val(drT("PaySSFPE") & ""))
            ' The empty string is passed because the statement text was already set through sqlStr
            ' above.
            ModulClass.cExecute.ExecuteNonQuery("")
            ' The commit makes all 60 values visible as a single row. Clearing the shared
            ' reference afterwards means later code must create a new connExecute before using it.
            ModulClass.cExecute.Commit()
            ModulClass.cExecute = Nothing
        Catch ex As Exception
            ' The insert is rolled back and the exception is passed on to the caller.
            ModulClass.cExecute.Rollback()
            ' A bare Throw passes on the original exception with its stack trace, so callers see
            ' where the insert actually failed.
            Throw
        End Try
        Return a
    End Function

    ''' <summary>
    ''' Takes the tax year and month, the person's ID, the taxpayer value, the day, month and year,
    ''' the connection string and an order count. It forwards all of them to TawiPerper unchanged.
    ''' </summary>
    Public Sub processTawi50(ByVal TYY As String, ByVal TMM As String, ByVal PersonidWeb As Integer, ByVal taxpayer As String, ByVal PDay As String, ByVal PMonth As String, ByVal PYear As String, ByVal sqlweb As String, ByVal CntOrd As Integer)
        ' A fresh C_Tawi50_Paramiter is created on each call, so values left by an earlier run are
        ' not carried into this one through this field.
        tmp_paramiterTawi50 = New C_Tawi50_Paramiter()
        ' TPP is not a parameter of this method. It is the class member, passed as TawiPerper's
        ' third argument, so it must be set before processTawi50 is called.
        TawiPerper(TYY, TMM, TPP, PersonidWeb, taxpayer, PDay, PMonth, PYear, sqlweb, CntOrd)
    End Sub

End Class
