' Computes income tax from a progressive bracket table and copies each person's yearly tax
' worksheet from a local table to a web table. CalTax reads every threshold, rate and step amount
' from row 0 of the ConfigIncomeTax table in dsConfigIncomeTax, so that dataset must be filled
' before any call. SaveTax91 writes the class's deduction and tax fields as one PRT_TmpTax91 row
' inside a transaction. Tax91paper reads those rows back for one person and year. For each row it
' replaces the matching EN_TmpTax91 rows on the web connection by calling DeleteEN_TmpTax91 and
' then InsertDataEN_TmpTax91.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class ClassC_Slip

    ''' <summary>
    ''' Brackets are tested in rising order and only against their upper bound, so TaxT1 through
    ''' TaxT9 must be ascending. The first bracket that fits taxes the income above the previous
    ''' threshold at that bracket's percentage. It then adds TaxStep1 up to the step just below that
    ''' bracket. For example, with TaxT1 = 100, TaxT2 = 500, Tax2 = 10 and TaxStep1 = 20, an income
    ''' of 300 gives (300 - 100) * 10 / 100 + 20 = 40.
    ''' </summary>
    Public Function CalTax(ByVal TmpIncTax As Double) As Double
        ' The parameter is copied so each bracket can subtract its lower threshold from IncomeTax.
        ' The config Items are Objects, so with Option Strict Off they are compared and added
        ' late-bound.
        Dim IncomeTax As Double = TmpIncTax 
        ' Income up to TaxT1, including zero or negative input, is taxed from zero at Tax1 with no
        ' step amount added.
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1") Then
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax1")) / 100
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax2")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax3")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax4")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax5")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax6")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax7")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax8")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7")
            Exit Function
        End If
        If IncomeTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9") Then
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax9")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8")
            Exit Function
        Else
            ' Above TaxT9 there is no upper limit: the excess over TaxT9 is taxed at Tax10 and all
            ' nine step amounts are added.
            IncomeTax = IncomeTax - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9")
            CalTax = (IncomeTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax10")) / 100 + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep9")
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Apart from the person id, every value comes from class-level fields set before the call, and
    ''' TYY here is also a class field. The column list and the values list match by position, so a
    ''' new column needs its value at the same place.
    ''' </summary>
    Private Sub SaveTax91(ByVal TmpPersonID As Long)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        ' Val turns the fields it wraps into numbers, reading only leading digits, so empty or
        ' non-numeric text becomes 0. The fields from PayOvrAge on are concatenated as they are,
        ' so each must render as a valid SQL number. TYY is the only quoted value, with its
        ' apostrophes doubled.
        cmdsqlStr = "Insert Into PRT_TmpTax91(" & _
         "PersonID,TaxSum,SumTaxK," & _
         "SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3," & _
         "SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay," & _
         "PersonMoney," & _
         "PaySpouse,PayChildNStudy,PayChildYStudy," & _
         "PayFatherPE,PayMatherPE," & _
         "PayInsurePE," & _
         "PayPFKHPE," & _
         "PayRMFPE," & _
         "PayLTFPE," & _
         "PayInterestPE," & _
         "PaySocialPE," & _
         "PayPFKPE," & _
         "TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport , Home  ,CPS2Person , Handicap , Tour ,PayPensionIns,Disabled , FirstHome , HomeRepair , CarRepair" & _
         ") Values (" & _
         TmpPersonID & " ," & Val(TaxSum) & " ," & _
         Val(SumK) & " ," & _
         Val(SumTaxTotal1) & " , " & Val(Person) & " , " & _
         Val(SumTaxTotal2) & " ," & _
         Val(SumKH) & " , " & Val(SumTaxTotal3) & " , " & _
         Val(SumTaxStudy) & " ," & Val(SumTaxTotal4) & " , " & _
         Val(SumTaxDonate) & " ," & Val(SumTaxTotal5) & " , " & _
         Val(TaxPay) & " ," & _
         Val(PersonMoney) & " , " & _
         Val(PaySpouse) & " , " & Val(PayChildNStudy) & " , " & Val(PayChildYStudy) & " , " & _
         Val(PayFatherPE) & " , " & Val(PayMatherPE) & " , " & _
         Val(PayInsurePE) & " , " & _
         Val(PayPFKHPE) & " , " & _
         Val(PayRMFPE) & " , " & _
         Val(PayLTFPE) & "  , " & _
         Val(PayInterestPE) & " ,  " & _
         Val(PaySocialPE) & " , " & _
         Val(PayPFKPE) & " , " & _
         Val(TaxSumPayPast) & "," & _
         Val(TaxAll) & " , " & _
         Val(PayInsureSW) & " , " & _
         Val(PayFatherSW) & " , " & _
         Val(PayMatherSW) & " , '" & Replace(TYY, "'", "''") & "' , " & _
         "" & PayOvrAge & " , " & _
         "" & PayOvrAgeSW & " , " & _
         "" & PayInsParent & " , " & _
         SumTaxSport & "   , " & _
         PayHome & " , " & _
         EmpSumCPSReduce & "  , " & _
         PayHandicap & "  , " & _
         PayTour & " , " & _
         PayPensionIns & " , " & _
         PayDisabled & " , " & _
         PayFirstHome & " , " & _
         PayHomeRepair & " , " & _
         PayCarRepair & _
         " )  "
        ' The calls follow the same order as in DeleteEN_TmpTax91 and end in Commit. There is no
        ' Try block here, so an exception from any of these calls reaches the caller before Commit
        ' runs.
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")

        cExecute.Commit()

    End Sub

    ''' <summary>
    ''' The TYY parameter shadows the class field of that name, so both queries below use the year
    ''' passed by the caller.
    ''' </summary>
    Private Sub Tax91paper(ByVal TmpPersonID As Integer, ByVal sqlweb As String, ByVal TYY As String)

        Dim daWeb As Mydata
        Try
            ' DataTableCollection returns Nothing for a missing table name, so on the first call
            ' Clear throws and the empty Catch absorbs it. On later calls, clearing keeps an
            ' earlier person's rows out of the loop.
            ds.Tables("TmpTax91").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "SELECT  * from PRT_TmpTax91 where  personid =  " & TmpPersonID & " and PayYear = '" & Replace(TYY, "'", "''") & "'"
        da.GetDataset(ds, sqlStr, "TmpTax91")

        ' One Mydata built on the web connection string serves every lookup in the loop.
        daWeb = New Mydata(adoConn, sqlweb)
        ' drT is not declared in this method; it is class-level state shared with the rest of
        ' ClassC_Slip.
        For Each drT In ds.Tables("TmpTax91").Rows
            Try
                ' Clearing before each lookup keeps rows from an earlier iteration out of the
                ' Rows.Count test below.
                ds_Web.Tables("EN_TmpTax91").Clear()
            Catch ex As Exception
            End Try
            ' The row's PersonId equals TmpPersonID, because the load above filtered on it, so the
            ' lookup and the delete target the same person and year.
            sqlStr = " select * from EN_TmpTax91 where personid =  " & drT("PersonId") & " and PayYear = '" & Replace(TYY, "'", "''") & "'"
            daWeb.GetDatasetweb(ds_Web, sqlStr, "EN_TmpTax91")
            ' If PRT_TmpTax91 holds several rows for the person and year, the first iteration can
            ' take the insert branch. Later iterations find web rows present and go through the
            ' delete branch.
            If ds_Web.Tables("EN_TmpTax91").Rows.Count = 0 Then
                InsertDataEN_TmpTax91(sqlweb)
            Else
                If DeleteEN_TmpTax91(sqlweb, TmpPersonID, TYY) Then
                    InsertDataEN_TmpTax91(sqlweb)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' The return value is True after a committed delete and Nothing otherwise. A failure is shown
    ''' in a message box and rolled back rather than thrown, so the caller skips the insert.
    ''' </summary>
    Function DeleteEN_TmpTax91(ByVal sqlweb As String, ByVal TmpPersonID As Integer, ByVal TYY As String)
        cExecute = New connExecute(sqlweb)
        ' oResult is untyped and unset, so an exception before the assignment below leaves it as
        ' Nothing.
        Dim oResult
        Try
            cExecute.BeginTransaction()
            ' The delete matches on Personid and PayYear, so it removes that person's EN_TmpTax91
            ' rows for TYY only.
            sql = "delete from EN_TmpTax91 where Personid = " & TmpPersonID & " and PayYear = '" & Replace(TYY, "'", "''") & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            oResult = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Rollback runs only after the message box is dismissed, so the transaction stays open
            ' while the message is shown.
            cExecute.Rollback()
        End Try
        Return oResult
    End Function

End Class
