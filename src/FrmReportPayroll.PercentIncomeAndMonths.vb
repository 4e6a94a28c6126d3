' Loads the company's income-percentage settings into the form's shared dataset and turns month
' numbers into month names for report text. GetPercentIncome uses the form's sqlStr, ds, da and
' CompanyID members and refills the "PercentIncome" table. The three month helpers return their
' result through ByRef parameters.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Sub GetPercentIncome()

        ' Selects every column of PR_ConfigIncome for the current company by appending CompanyID
        ' to the query text.
        sqlStr = "select * from PR_ConfigIncome where ID_Company = " & CompanyID
        ' Clears rows left from an earlier load before refilling. On the first call the table is
        ' not yet in ds, so the lookup returns Nothing and Clear throws, which the empty Catch
        ' ignores.
        Try
            ds.Tables("PercentIncome").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PercentIncome")

    End Sub


    ''' <summary>
    ''' Expects a two-digit code from "01" to "12", so "03" gives "Mar". An unpadded "3" or "13"
    ''' matches no case and leaves MonthRemark as the caller passed it.
    ''' </summary>
    Sub chkMM(ByVal mcMonth As String, ByRef MonthRemark As String)
        Select Case mcMonth
            Case "01" : MonthRemark = "Jan"
            Case "02" : MonthRemark = "Feb"
            Case "03" : MonthRemark = "Mar"
            Case "04" : MonthRemark = "Apr"
            Case "05" : MonthRemark = "May"
            Case "06" : MonthRemark = "Jun"
            Case "07" : MonthRemark = "Jul"
            Case "08" : MonthRemark = "Aug"
            Case "09" : MonthRemark = "Sep"
            Case "10" : MonthRemark = "Oct"
            Case "11" : MonthRemark = "Nov"
            Case "12" : MonthRemark = "Dec"
        End Select
    End Sub

    ''' <summary>
    ''' Works like chkMM but gives full English names, so "11" gives "November". Unmatched codes
    ''' leave MonthRemark unchanged.
    ''' </summary>
    Sub chkMonth_ALL(ByVal mcMonth As String, ByRef MonthRemark As String)
        Select Case mcMonth
            Case "01" : MonthRemark = "January"
            Case "02" : MonthRemark = "February"
            Case "03" : MonthRemark = "March"
            Case "04" : MonthRemark = "April"
            Case "05" : MonthRemark = "May"
            Case "06" : MonthRemark = "June"
            Case "07" : MonthRemark = "July"
            Case "08" : MonthRemark = "August"
            Case "09" : MonthRemark = "September"
            Case "10" : MonthRemark = "October"
            Case "11" : MonthRemark = "November"
            Case "12" : MonthRemark = "December"
        End Select
    End Sub

    ''' <summary>
    ''' Takes the month as an Integer and sets the Thai name in MonthRemark and the English name in
    ''' MonthRemarkE, so 4 gives "April" and its Thai name. Values outside 1 to 12 leave both
    ''' unchanged.
    ''' </summary>
    Sub chkMonth_Text(ByVal YYI As Integer, ByVal mcMonth As Integer, ByRef MonthRemark As String, ByRef MonthRemarkE As String)
        Select Case mcMonth
            Case 1 : MonthRemarkE = "January"
                MonthRemark = "มกราคม"
            Case 2 : MonthRemarkE = "February"
                MonthRemark = "กุมภาพันธ์"
            Case 3 : MonthRemarkE = "March"
                MonthRemark = "มีนาคม"
            Case 4 : MonthRemarkE = "April"
                MonthRemark = "เมษายน"
            Case 5 : MonthRemarkE = "May"
                MonthRemark = "พฤษภาคม"
            Case 6 : MonthRemarkE = "June"
                MonthRemark = "มิถุนายน"
            Case 7 : MonthRemarkE = "July"
                MonthRemark = "กรกฎาคม"
            Case 8 : MonthRemarkE = "August"
                MonthRemark = "สิงหาคม"
            Case 9 : MonthRemarkE = "September"
                MonthRemark = "กันยายน"
            Case 10 : MonthRemarkE = "October"
                MonthRemark = "ตุลาคม"
            Case 11 : MonthRemarkE = "November"
                MonthRemark = "พฤศจิกายน"
            Case 12 : MonthRemarkE = "December"
                MonthRemark = "ธันวาคม"
        End Select
    End Sub


End Class
