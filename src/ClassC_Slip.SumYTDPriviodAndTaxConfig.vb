' Builds year-to-date payroll totals for one person, stores them on that person's slip row, and
' reloads company configuration tables. SumYTDPriviod sums the person's payments for the year up
' to a year-month-period key and writes seven totals through the class-level cExecute command. It
' then passes the two PF totals on to SumPF. Every text value placed inside these SQL strings goes
' through SqlText. The class-level CompanyID and ComName must be set first, because every query
' here reads them.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System

Partial Public Class ClassC_Slip
    ''' <summary>
    ''' Nothing is assigned to the return value, so callers always get Nothing back. The work is
    ''' done through the slip update and the call to SumPF.
    ''' </summary>
    Public Function SumYTDPriviod(ByVal TYY As String, ByVal personid As Integer, ByVal sqlweb As String, ByVal TMM As String _
                                , ByVal TPP As String _
                                , ByVal Priviod As String _
                                , ByVal Priviod_SP As String) As Object
        ' A separate local command holds the SELECT. The class-level cExecute can then carry the
        ' UPDATE while this reader is still open.
        Dim tmp_conn As New connExecute("")
        Dim TMM_Select As String
        ' When Priviod_SP is "T", the cutoff uses TMM_Select, and the exact key TYY & TMM & "11"
        ' is also accepted. This means the current month's period 11 is counted even when TPP is a
        ' lower period.
        If Priviod_SP = "T" Then
            If TPP = "11" Then
                ' With Option Compare Text and late binding, TMM - 1 is numeric. For example, TMM
                ' "03" gives 2, which pads back to "02". With TPP "11", the cutoff becomes TYY &
                ' "0211", and the current month is picked up only through the exact "0311" clause.
                TMM_Select = Trim(CStr(TMM - 1)).PadLeft(2, "0"c)
            Else
                TMM_Select = TMM
            End If
            ' Each SUM picks rows by their IncomeAuto code and weights the amount by
            ' IncomeTypeNum. A CASE with no match yields NULL, which SUM skips. A total with no
            ' matching rows comes back NULL and becomes 0 later through Val. The key comparison is
            ' a string comparison, so month and period must stay two characters wide.
            tmp_conn.sqlStr = " SELECT      PRT_Payment.personid,'" & SqlText(ComName) & "' as ComName ,ID_company,PayYear, " & _
                        " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End  ) )as YTDTax, " & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End  )) as YTDNetIncome, " & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End  )) as YTDSSF, " & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End ) )as YTDPF,  " & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End ) )as YTDTaxC,  " & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End ) )as YTDSSFC ," & _
                        " sum((case PRT_Payment.IncomeAuto" & _
                        " when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                        " End ) )as YTDPFC " & _
                        " FROM      PRT_Payment Left OUTER JOIN " & _
                        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
                        " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
                        " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                        " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL)  AND (PRT_Payment.PayYear = '" & SqlText(TYY) & "' )  AND ((PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod <= '" & SqlText(TYY & TMM_Select & TPP) & "' ) OR (PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod = '" & SqlText(TYY & TMM) & "11' )) AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )   group by PRT_Payment.personid ,ID_company,PayYear;"

        Else
            ' This is the same query without the special period-11 clause: every payment whose key
            ' is at or below TYY & TMM & TPP is counted.
            tmp_conn.sqlStr = " SELECT      PRT_Payment.personid,'" & SqlText(ComName) & "' as ComName ,ID_company,PayYear, " & _
                                    " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End  ) )as YTDTax, " & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End  )) as YTDNetIncome, " & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End  )) as YTDSSF, " & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End ) )as YTDPF,  " & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End ) )as YTDTaxC,  " & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End ) )as YTDSSFC ," & _
                                    " sum((case PRT_Payment.IncomeAuto" & _
                                    " when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " & _
                                    " End ) )as YTDPFC " & _
                                    " FROM      PRT_Payment Left OUTER JOIN " & _
                                    " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
                                    " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
                                    " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                                    " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL)  AND (PRT_Payment.PayYear = '" & SqlText(TYY) & "' )  AND (PRT_Payment.PayYear+ PRT_Payment.PayMonth+PRT_Payment.PayPeriod <= '" & SqlText(TYY & TMM & TPP) & "' ) AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )   group by PRT_Payment.personid ,ID_company,PayYear;"
        End If
        ' This removes a comma left directly before FROM, so a select list that ends in a comma
        ' still parses.
        tmp_conn.sqlStr = tmp_conn.sqlStr.Replace(", FROM", "  FROM")
        tmp_conn.cmdConnection()
        ' The seven ? markers are positional. They are filled in order by @p1 to @p7 below, so
        ' reordering these columns means reordering those calls too. The WHERE clause matches the
        ' slip row for the exact year, month and period passed in.
        cmdsqlStr = " Update  EN_TmpPayrollSlip  set YTDIncTax=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                  "YTDTax=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                  "YTDTaxC=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                  "YTDSSF=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                     "YTDSSFC=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                  "YTDPF=EncryptByPassPhrase('YOUR_PASSPHRASE',?)," & _
                     "YTDPFC=EncryptByPassPhrase('YOUR_PASSPHRASE',?) " & _
                  "where Personid = " & personid & " and CompanyYear= '" & SqlText(TYY) & "' and CompanyMonth = '" & SqlText(TMM) & "' and CompanyPeriod = '" & SqlText(TPP) & "'"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        Dim dYTDPF As Double
        Dim dYTDPFC As Double
        ' The query is grouped by person, company and year, and it filters on one of each, so at
        ' most one row is expected. If there is no row, nothing is updated, and SumPF receives
        ' zeros.
        Using dr As Object = tmp_conn.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read Then
                ' Appending "" turns a DBNull total into an empty string, which Val reads as 0.
                ' The first value stored is YTDIncTax plus YTDTaxC. For example, 1000 plus 200
                ' stores 1200, while YTDTaxC is still also stored on its own in @p3.
                cExecute.sqlParameter_Value("@p1", "C", Val(dr("YTDIncTax") & "") + Val(dr("YTDTaxC") & ""))
                cExecute.sqlParameter_Value("@p2", "C", Val(dr("YTDTax") & ""))
                cExecute.sqlParameter_Value("@p3", "C", Val(dr("YTDTaxC") & ""))
                cExecute.sqlParameter_Value("@p4", "C", Val(dr("YTDSSF") & ""))
                cExecute.sqlParameter_Value("@p5", "C", Val(dr("YTDSSFC") & ""))
                cExecute.sqlParameter_Value("@p6", "C", Val(dr("YTDPF") & ""))
                cExecute.sqlParameter_Value("@p7", "C", Val(dr("YTDPFC") & ""))
                ' The PF totals are kept in locals because the reader is disposed before SumPF
                ' runs.
                dYTDPF = Val(dr("YTDPF") & "")
                dYTDPFC = Val(dr("YTDPFC") & "")
                ' If the update fails, the exception is swallowed. SumPF still runs with the
                ' totals that were read.
                Try


                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                End Try

            End If
        End Using
        SumPF(personid, sqlweb, dYTDPF, dYTDPFC)
        ' This lets the Windows Forms message loop process pending events after each person is
        ' handled.
        System.Windows.Forms.Application.DoEvents()
    End Function
    Public Sub processTax91(ByVal TYY As String _
                                 , ByVal TMM As String _
                                 , ByVal PersonidWeb As Integer _
                                 , ByVal sqlweb As String)
        ' A fresh C_Tax91_Paramiter replaces any previous instance before Tax91paper runs, so
        ' values from an earlier person are not carried over.
        tmp_paramiterTax91 = New C_Tax91_Paramiter
        Tax91paper(PersonidWeb, sqlweb, TYY)

    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example, a'b
    ''' becomes a''b. A value of Nothing becomes an empty literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
    Private Sub GetConfigReduce()

        sqlStr = " Select * From PR_ConfigReduce Where ID_Company = " & CompanyID & " "
        Try
            ' Tables("ConfigReduce") is Nothing before the first load, so Clear throws, and that
            ' is swallowed. On later calls, this empties the rows from the earlier load before
            ' GetDataset fills the table again.
            dsConfigReduce.Tables("ConfigReduce").Clear()
        Catch ex As Exception

        End Try

        daConfigReduce.GetDataset(dsConfigReduce, sqlStr, "ConfigReduce")

    End Sub
    Private Sub GetConfigIncomeTax()

        sqlStr = " Select * From PR_ConfigTax Where ID_Company = " & CompanyID & " "
        Try
            ' This uses the same pattern as GetConfigReduce. Clearing fails silently on the first
            ' call, and on later calls it drops the old tax rows before they are reloaded for the
            ' current CompanyID.
            dsConfigIncomeTax.Tables("ConfigIncomeTax").Clear()
        Catch ex As Exception

        End Try

        daConfigIncomeTax.GetDataset(dsConfigIncomeTax, sqlStr, "ConfigIncomeTax")

    End Sub

End Class
