' Fills the year-to-date and provident-fund totals of one person's row in EN_TmpPayrollSlip.
' SumYTD sums PRT_Payment amounts for the year up to the given month per income code, signed by
' PR_ConfigIncome.IncomeTypeNum, and writes them encrypted through the shared cExecute command. It
' then passes the PF totals to SumPF, which adds them to the accumulated values in PRT_Datapay.
' Neither function returns a value; both work only through database updates.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.IO.Compression
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class ClassC_Slip
    ''' <summary>
    ''' Each total sums a CASE with no ELSE, so rows of other codes add NULL and are skipped. Months
    ''' are compared as strings, so TMM must be formatted like PayMonth.
    ''' </summary>
    Public Function SumYTD(ByVal TYY As String, ByVal personid As Integer, ByVal sqlweb As String, ByVal TMM As String, ByVal TPP As String)
        Dim cnSlip As New connExecute("")
        Dim YTDIncTax As String
        Dim YTDPF, YTDPfCom As Double
        Dim dr As Object
        ' The income-tax base depends on the customer code. One branch counts income type 'A'. The
        ' other counts rows whose incometax flag is 1. Option Compare Text makes the comparison
        ' case-insensitive.
        If ChkCust = "velralia" Then
            YTDIncTax = " sum((case IncomeType  when 'A' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax, "
        Else
            YTDIncTax = " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax, "
        End If
        cnSlip.sqlStr = " SELECT      PRT_Payment.personid,'" & Replace(ComName, "'", "''") & "' as ComName ,ID_company,PayYear, " & _
                    YTDIncTax & _
                   " sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax,  sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome,  sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF,  sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,   sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,   sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC ,  sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC  FROM      PRT_Payment Left OUTER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN     vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear  WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & Replace(TYY, "'", "''") & "' )  AND (PRT_Payment.PayMonth <= '" & Replace(TMM, "'", "''") & "' )   AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & personid & " )   group by PRT_Payment.personid ,ID_company,PayYear;"
        ' Drops a comma left directly before FROM, so the select list still parses.
        cnSlip.sqlStr = cnSlip.sqlStr.Replace(", FROM", "  FROM")
        cnSlip.cmdConnection()
        ' The update is prepared before the reader opens. Its seven ? placeholders are filled
        ' below in order as @p1 to @p7.
        cmdsqlStr = " Update  EN_TmpPayrollSlip  set YTDIncTax=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDTax=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDTaxC=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDSSF=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDSSFC=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDPF=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDPFC=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?) where Personid = " & personid & " and CompanyYear= '" & Replace(TYY, "'", "''") & "' and CompanyMonth = '" & Replace(TMM, "'", "''") & "' and CompanyPeriod = '" & Replace(TPP, "'", "''") & "'"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' The filters fix every grouping key, so at most one row comes back. If none is read,
        ' nothing is updated and SumPF gets both PF totals as 0.
        dr = cnSlip.ExecuteReader(CommandBehavior.SingleRow)
        Try
            If dr.Read Then
                ' Appending an empty string turns NULL into text that Val reads as 0. The
                ' income-tax value also adds the company-paid tax, so 1200 plus 300 stores 1500.
                cExecute.sqlParameter_Value("@p1", "C", Val(dr("YTDIncTax") & "") + Val(dr("YTDTaxC") & ""))
                cExecute.sqlParameter_Value("@p2", "C", Val(dr("YTDTax") & ""))
                cExecute.sqlParameter_Value("@p3", "C", Val(dr("YTDTaxC") & ""))
                cExecute.sqlParameter_Value("@p4", "C", Val(dr("YTDSSF") & ""))
                cExecute.sqlParameter_Value("@p5", "C", Val(dr("YTDSSFC") & ""))
                cExecute.sqlParameter_Value("@p6", "C", Val(dr("YTDPF") & ""))
                cExecute.sqlParameter_Value("@p7", "C", Val(dr("YTDPFC") & ""))
                YTDPF = Val(dr("YTDPF") & "")
                YTDPfCom = Val(dr("YTDPFC") & "")
                Try
                    ' A failed update is swallowed here, and SumPF still runs.
                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                End Try
            End If
        Finally
            If Not (dr Is Nothing) Then
                CType(dr, IDisposable).Dispose()
            End If
        End Try
        SumPF(personid, sqlweb, YTDPF, YTDPfCom)
        If ChkCust = "dalvavan" Then
            Other_Slip(personid, sqlweb)
        End If
        Application.DoEvents()
    End Function
    ''' <summary>
    ''' Stores AccumulatePF minus YTDPF and AccumulatePFC plus YTDPfCom. For example, AccumulatePF
    ''' 5000 and YTDPF -600 give 5600. The WHERE clause takes year, month and period from the class
    ''' members TYY, TMM and TPP.
    ''' </summary>
    Public Function SumPF(ByVal personid As Integer, ByVal sqlweb As String, ByVal YTDPF As Double, ByVal YTDPfCom As Double)
        Dim cnSlip As New connExecute("")

        cnSlip.sqlStr = " SELECT   *  FROM    PRT_Datapay  WHERE  PRT_Datapay.PersonID = " & personid & " ;"
        cnSlip.sqlStr = cnSlip.sqlStr.Replace(", FROM", "  FROM")
        cnSlip.cmdConnection()
        Dim dr As Object
        cmdsqlStr = " Update  EN_TmpPayrollSlip  set YTDPFALL=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),YTDPFCALL=EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?) where Personid = " & personid & " and CompanyYear= '" & Replace(TYY, "'", "''") & "' and CompanyMonth = '" & Replace(TMM, "'", "''") & "' and CompanyPeriod = '" & Replace(TPP, "'", "''") & "'"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        dr = cnSlip.ExecuteReader(CommandBehavior.SingleRow)
        Try
            If dr.Read Then
                cExecute.sqlParameter_Value("@p1", "C", Val(dr("AccumulatePF") & "") + (YTDPF * -1))
                cExecute.sqlParameter_Value("@p2", "C", Val(dr("AccumulatePFC") & "") + YTDPfCom)
                Try
                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                    ' Unlike in SumYTD, an update failure here reaches the caller after Finally
                    ' disposes the reader.
                    Throw
                End Try
            End If
        Finally
            If Not (dr Is Nothing) Then
                CType(dr, IDisposable).Dispose()
            End If
        End Try
        ' Lets the form process pending window messages before returning.
        Application.DoEvents()
    End Function
End Class
