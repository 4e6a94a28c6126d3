' Builds a per-company, month-over-month comparison of net income for the selected year and month,
' using two temporary tables whose rows are tagged with this computer's name. Income from the
' previous month onward is summed from PRT_TmpPayrollReportAllCom into
' PRT_TmpPayrollReportCompare, and the change and percent change against the previous month are
' written onto the selected month's rows. PRT_TmpPayrollReportKV then gets one row per company for
' the selected month, with the previous month's figures added in its _BE columns. Each stage reads
' what the stage before it wrote, and the shared ds tables, da and cExecute are reused throughout.
' Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the selected month from mccMonth and the year from ccmYear, and touches only rows
    ''' tagged with ComName, so other computers' staging rows are left alone.
    ''' </summary>
    Private Sub ComparePayrollReport(TmpWh As String)
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ' Clearing this computer's earlier rows keeps a rerun from adding duplicate comparison
            ' rows; a failure is shown and rolled back, and the method carries on.
            sql = "delete from PRT_TmpPayrollReportCompare where " & _
                  " ComputerName = '" & ComName & "'  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try


        Dim M_MonthVal As String
        Dim M_MonthVal1 As String
        Dim M_LastMonth As String
        Dim M_LastYear As String
        Dim M_CurrYear As String
        ' M_MonthVal1 is the previous month as a key of the year followed by a two-digit month, to
        ' match the CompanyYear + CompanyMonth expressions in the queries below.
        If Trim(mccMonth.Value).PadLeft(2, "0") = "01" Then
            M_LastYear = ccmYear.Value.Year - 1
            M_LastMonth = "12"
            M_CurrYear = ccmYear.Value.Year
            M_MonthVal = Trim(mccMonth.Value).PadLeft(2, "0")
            ' Both parts are strings, so + concatenates them: January rolls back to the prior year
            ' followed by 12.
            M_MonthVal1 = M_LastYear + M_LastMonth

        Else
            M_LastYear = ccmYear.Value.Year
            ' Month 05 becomes 4 here and is padded back to 04 below, giving the same year
            ' followed by 04.
            M_LastMonth = CDbl(Trim(mccMonth.Value).PadLeft(2, "0")) - 1
            M_CurrYear = ccmYear.Value.Year
            M_MonthVal = Trim(mccMonth.Value).PadLeft(2, "0")
            M_MonthVal1 = M_LastYear + CStr(M_LastMonth).PadLeft(2, "0")
        End If

        ' Sums income per company and month from the previous month onward; the key is placed
        ' unquoted in the SQL text.
        sqlStr = " Select ID_company,CompanyYear,CompanyMonth,Sum(YTDNetIncome) as YTDNetIncome from PRT_TmpPayrollReportAllCom where " & _
                    "CompanyYear + CompanyMonth >=  " & M_MonthVal1 & "  and ComputerName = '" & ComName & "' Group By ID_company,CompanyYear,CompanyMonth order by ID_company , CompanyYear , CompanyMonth"

        Try
            ' Clear throws when ds does not yet hold this table, as on the first run, so the error
            ' is ignored and GetDataset fills the table.
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Try
            For Each dr In ds.Tables("FindP").Rows
                ' Each company-month total becomes one Compare row with period 00, and Commit is
                ' called once after the loop; any error skips the remaining rows without a
                ' message.
                cmdsqlStr = "Insert Into PRT_TmpPayrollReportCompare " & _
                "(ID_company,CompanyYear,CompanyMonth,CompanyPeriod,Compare1,ComputerName) values " & _
                "(?,?,?,?,?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", dr("ID_company"))
                cExecute.sqlParameter_Value("@p2", "NV", dr("CompanyYear"))
                cExecute.sqlParameter_Value("@p3", "NV", dr("CompanyMonth"))
                cExecute.sqlParameter_Value("@p4", "NV", "00")
                ' Val then Format keeps at most two decimals, e.g. 1234.567 is stored as 1234.57.
                cExecute.sqlParameter_Value("@p5", "DO", Format(Val(dr("YTDNetIncome")), "##0.##"))
                cExecute.sqlParameter_Value("@p6", "NV", ComName)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Next
            cExecute.Commit()
        Catch ex As Exception
        End Try

        ' CompareN holds the rows after the previous month, that is the selected month and any
        ' later ones, while Compare holds the previous month itself.
        sqlStr = " Select  *  from PRT_TmpPayrollReportCompare where " & _
                    " CompanyYear + CompanyMonth >  " & M_MonthVal1 & " and " & _
                    " ComputerName = '" & ComName & "' "
        Try
            ds.Tables("CompareN").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "CompareN")


        sqlStr = " Select  *  from PRT_TmpPayrollReportCompare where " & _
                    "CompanyYear + CompanyMonth =  " & M_MonthVal1 & " and " & _
                    " ComputerName = '" & ComName & "' "

        Try
            ds.Tables("Compare").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Compare")
        Dim value1 As Object
        Dim ComValue As Double
        Dim CompRePercent As Double
        Dim drx As DataRow

        ' Pairs each previous-month row with every later row of the same company.
        For Each drx In ds.Tables("Compare").Rows
            For Each value1 In ds.Tables("CompareN").Rows
                If value1("ID_company") = drx("ID_company") AndAlso _
                   value1("CompanyYear") & value1("CompanyMonth") >= drx("CompanyYear") & drx("CompanyMonth") Then
                    ComValue = value1("Compare1") - drx("Compare1")
                    ' Example: a previous value of 1000 and a later value of 1100 give a ComValue
                    ' of 100 and a CompRePercent of 10.
                    CompRePercent = (ComValue / drx("Compare1")) * 100

                    Try
                        ' The update always targets the selected year and month for that company,
                        ' whichever later row produced the figures, so a row processed afterwards
                        ' overwrites them.
                        sqlStr = "update  PRT_TmpPayrollReportCompare set  " & _
                         "AddReduce = " & Format(Val(ComValue), "##0.##") & _
                         " ,AddReducePercent = " & Format(Val(CompRePercent), "##0.##") & "  " & _
                         " where CompanyYear = '" & ccmYear.Value.Year & "'  and " & _
                         "CompanyMonth =  '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and " & _
                         " ComputerName = '" & ComName & "'  and ID_company =" & value1("ID_company")

                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception
                    End Try
                End If
            Next
        Next

        ' A fresh connExecute is used for the KV stage.
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from PRT_TmpPayrollReportKV  where " & _
                  " ComputerName = '" & ComName & "'  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        ' Within a company, years and months run in descending order, so the chosen month's row is
        ' inserted before the previous month's values are written onto it, also in January.
        sqlStr = " Select ID_company,CompanyYear,CompanyMonth,Compare1,AddReduce,AddReducePercent from PRT_TmpPayrollReportCompare where " & _
                "CompanyYear + CompanyMonth >=  " & M_MonthVal1 & " and  " & _
                "ComputerName = '" & ComName & "' " & _
                " Group By ID_company,CompanyYear,CompanyMonth,Compare1,AddReduce,AddReducePercent order by ID_company , CompanyYear desc , CompanyMonth desc "

        Try
            ds.Tables("FindCompare").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindCompare")


        Try

            For Each dr In ds.Tables("FindCompare").Rows
                ' Only the month is compared, not the year; because of the descending order, each
                ' company's selected-month row comes first and is inserted with its current
                ' figures in the _AF columns.
                If dr("CompanyMonth") = Trim(mccMonth.Value).PadLeft(2, "0") Then
                    cmdsqlStr = "Insert Into PRT_TmpPayrollReportKV " & _
                "(ID_company,CompanyYear,CompanyMonth,CompanyPeriod,Salary_AF,Add_RE_AF,Percent_AF,ComputerName) values " & _
                "(?,?,?,?,?,?,?,?) "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", dr("ID_company"))
                    cExecute.sqlParameter_Value("@p2", "NV", dr("CompanyYear"))
                    cExecute.sqlParameter_Value("@p3", "NV", dr("CompanyMonth"))
                    cExecute.sqlParameter_Value("@p4", "NV", "00")
                    cExecute.sqlParameter_Value("@p5", "DO", dr("Compare1"))
                    cExecute.sqlParameter_Value("@p6", "DO", dr("AddReduce"))
                    cExecute.sqlParameter_Value("@p7", "DO", dr("AddReducePercent"))
                    cExecute.sqlParameter_Value("@p8", "NV", ComName)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                Else

                    Try
                        ' Other rows, such as the previous month's, fill the _BE columns of the
                        ' company's selected-month row; concatenating with an empty string turns a
                        ' null into an empty string, which Val reads as 0.
                        sqlStr = "update  PRT_TmpPayrollReportKV  set  " & _
                         "Salary_BE = " & Val(dr("Compare1")) & " ,Add_RE_BE = " & _
                         Val(dr("AddReduce") & "") & " ,Percent_BE = " & Val(dr("AddReducePercent") & "") & "   where CompanyYear = '" & ccmYear.Value.Year & "'  and " & _
                         "CompanyMonth =  '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and " & _
                         " ComputerName = '" & ComName & "'  and ID_company =" & dr("ID_company")

                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception
                    End Try

                End If

            Next
            ' Commits the inserts made in the loop; because errors in the loop are swallowed, rows
            ' not yet reached are left unwritten.
            cExecute.Commit()
        Catch ex As Exception
        End Try
    End Sub

End Class
