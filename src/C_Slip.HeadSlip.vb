' HeadSlip reads the 'SlipWeb' row of PRT_ConfigPayrollReport into the shared dataset ds through
' da, then copies forty slip header mappings into a fresh C_slip_Paramiter held in tmp_HeadSlip.
' Twenty mappings are income slots and twenty are deduction slots, and each has a source field
' name, a Thai label and an English label. When no row exists, an error message box is shown and
' tmp_HeadSlip stays a new, unfilled object. Otherwise getHead runs after every mapping is copied.
' Option Compare Text makes string comparisons in this file ignore case.
Option Compare Text

Partial Public Class C_Slip
    Public Function HeadSlip()
        ' A new object is created on every call, so values from an earlier call never carry over,
        ' including when the configuration row turns out to be missing.
        tmp_HeadSlip = New C_slip_Paramiter
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportCode = 'SlipWeb'"
        Try
            ' Emptying the table before the refill keeps rows from an earlier call from piling up
            ' under Rows(0). On the first call the table does not exist yet, so Tables returns
            ' Nothing and the empty Catch swallows the resulting exception.
            ds.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        ' The query result lands in the ConfigReportPR table of ds, which the rest of the method
        ' reads by that same name.
        da.GetDataset(ds, sqlStr, "ConfigReportPR")
        Dim dr As DataRow
        Dim dt As DataTable
        ' With zero rows only the message box is shown. getHead is not called, and tmp_HeadSlip
        ' keeps its default values.
        If ds.Tables("ConfigReportPR").Rows.Count = 0 Then
            MessageBox.Show(Tmsg.ข้อความ & " ไม่พบ SlipWeb กรุณาตั้งค่าในระบบ cyber Payroll ก่อน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Only the first row is used, so any further rows with ReportCode 'SlipWeb' are
            ' ignored.
            dr = ds.Tables("ConfigReportPR").Rows(0)

            dt = New DataTable
            dt.TableName = " tmp_HeadSlipFeild"
            ' Every assignment here appends "" before Trim, so a DBNull column becomes an empty
            ' string instead of raising an error, and padding is removed, e.g. "  Salary " becomes
            ' "Salary". Income column names join the group digit 1 with the slot number, so
            ' Column11 is income slot 1 and feeds HColF1, TXT_Income1 and TXT_IncomeE1.
            tmp_HeadSlip.HColF1 = Trim(dr.Item("Column11Field") & "")
            tmp_HeadSlip.TXT_Income1 = Trim(dr.Item("Column11NameT") & "")
            tmp_HeadSlip.TXT_IncomeE1 = Trim(dr.Item("Column11NameE") & "")
            tmp_HeadSlip.HColF2 = Trim(dr.Item("Column12Field") & "")
            tmp_HeadSlip.TXT_Income2 = Trim(dr.Item("Column12NameT") & "")
            tmp_HeadSlip.TXT_IncomeE2 = Trim(dr.Item("Column12NameE") & "")
            tmp_HeadSlip.HColF3 = Trim(dr.Item("Column13Field") & "")
            tmp_HeadSlip.TXT_Income3 = Trim(dr.Item("Column13NameT") & "")
            tmp_HeadSlip.TXT_IncomeE3 = Trim(dr.Item("Column13NameE") & "")
            tmp_HeadSlip.HColF4 = Trim(dr.Item("Column14Field") & "")
            tmp_HeadSlip.TXT_Income4 = Trim(dr.Item("Column14NameT") & "")
            tmp_HeadSlip.TXT_IncomeE4 = Trim(dr.Item("Column14NameE") & "")
            tmp_HeadSlip.HColF5 = Trim(dr.Item("Column15Field") & "")
            tmp_HeadSlip.TXT_Income5 = Trim(dr.Item("Column15NameT") & "")
            tmp_HeadSlip.TXT_IncomeE5 = Trim(dr.Item("Column15NameE") & "")
            tmp_HeadSlip.HColF6 = Trim(dr.Item("Column16Field") & "")
            tmp_HeadSlip.TXT_Income6 = Trim(dr.Item("Column16NameT") & "")
            tmp_HeadSlip.TXT_IncomeE6 = Trim(dr.Item("Column16NameE") & "")
            tmp_HeadSlip.HColF7 = Trim(dr.Item("Column17Field") & "")
            tmp_HeadSlip.TXT_Income7 = Trim(dr.Item("Column17NameT") & "")
            tmp_HeadSlip.TXT_IncomeE7 = Trim(dr.Item("Column17NameE") & "")
            tmp_HeadSlip.HColF8 = Trim(dr.Item("Column18Field") & "")
            tmp_HeadSlip.TXT_Income8 = Trim(dr.Item("Column18NameT") & "")
            tmp_HeadSlip.TXT_IncomeE8 = Trim(dr.Item("Column18NameE") & "")
            tmp_HeadSlip.HColF9 = Trim(dr.Item("Column19Field") & "")
            tmp_HeadSlip.TXT_Income9 = Trim(dr.Item("Column19NameT") & "")
            tmp_HeadSlip.TXT_IncomeE9 = Trim(dr.Item("Column19NameE") & "")
            ' Here the slot number reaches two digits, so "Column110" means group 1, slot 10, not
            ' column 110. It fills HColF10 together with TXT_Income10 and TXT_IncomeE10.
            tmp_HeadSlip.HColF10 = Trim(dr.Item("Column110Field") & "")
            tmp_HeadSlip.TXT_Income10 = Trim(dr.Item("Column110NameT") & "")
            tmp_HeadSlip.TXT_IncomeE10 = Trim(dr.Item("Column110NameE") & "")
            tmp_HeadSlip.HColF11 = Trim(dr.Item("Column111Field") & "")
            tmp_HeadSlip.TXT_Income11 = Trim(dr.Item("Column111NameT") & "")
            tmp_HeadSlip.TXT_IncomeE11 = Trim(dr.Item("Column111NameE") & "")
            tmp_HeadSlip.HColF12 = Trim(dr.Item("Column112Field") & "")
            tmp_HeadSlip.TXT_Income12 = Trim(dr.Item("Column112NameT") & "")
            tmp_HeadSlip.TXT_IncomeE12 = Trim(dr.Item("Column112NameE") & "")
            tmp_HeadSlip.HColF13 = Trim(dr.Item("Column113Field") & "")
            tmp_HeadSlip.TXT_Income13 = Trim(dr.Item("Column113NameT") & "")
            tmp_HeadSlip.TXT_IncomeE13 = Trim(dr.Item("Column113NameE") & "")
            tmp_HeadSlip.HColF14 = Trim(dr.Item("Column114Field") & "")
            tmp_HeadSlip.TXT_Income14 = Trim(dr.Item("Column114NameT") & "")
            tmp_HeadSlip.TXT_IncomeE14 = Trim(dr.Item("Column114NameE") & "")
            tmp_HeadSlip.HColF15 = Trim(dr.Item("Column115Field") & "")
            tmp_HeadSlip.TXT_Income15 = Trim(dr.Item("Column115NameT") & "")
            tmp_HeadSlip.TXT_IncomeE15 = Trim(dr.Item("Column115NameE") & "")
            tmp_HeadSlip.HColF16 = Trim(dr.Item("Column116Field") & "")
            tmp_HeadSlip.TXT_Income16 = Trim(dr.Item("Column116NameT") & "")
            tmp_HeadSlip.TXT_IncomeE16 = Trim(dr.Item("Column116NameE") & "")
            tmp_HeadSlip.HColF17 = Trim(dr.Item("Column117Field") & "")
            tmp_HeadSlip.TXT_Income17 = Trim(dr.Item("Column117NameT") & "")
            tmp_HeadSlip.TXT_IncomeE17 = Trim(dr.Item("Column117NameE") & "")
            tmp_HeadSlip.HColF18 = Trim(dr.Item("Column118Field") & "")
            tmp_HeadSlip.TXT_Income18 = Trim(dr.Item("Column118NameT") & "")
            tmp_HeadSlip.TXT_IncomeE18 = Trim(dr.Item("Column118NameE") & "")
            tmp_HeadSlip.HColF19 = Trim(dr.Item("Column119Field") & "")
            tmp_HeadSlip.TXT_Income19 = Trim(dr.Item("Column119NameT") & "")
            tmp_HeadSlip.TXT_IncomeE19 = Trim(dr.Item("Column119NameE") & "")
            ' The last income slot is Column120 (group 1, slot 20), which ends HColF numbering for
            ' income at 20.
            tmp_HeadSlip.HColF20 = Trim(dr.Item("Column120Field") & "")
            tmp_HeadSlip.TXT_Income20 = Trim(dr.Item("Column120NameT") & "")
            tmp_HeadSlip.TXT_IncomeE20 = Trim(dr.Item("Column120NameE") & "")

            ' Deduction columns use group digit 2, and their field name column ends in "FieldE"
            ' where the income columns end in "Field". HColF numbering carries on from the income
            ' block while the label properties restart at 1, so deduction slot k fills
            ' HColF(20+k), e.g. Column21FieldE goes to HColF21 and TXT_Deduct1.
            tmp_HeadSlip.HColF21 = Trim(dr.Item("Column21FieldE") & "")
            tmp_HeadSlip.TXT_Deduct1 = Trim(dr.Item("Column21NameT") & "")
            tmp_HeadSlip.TXT_DeductE1 = Trim(dr.Item("Column21NameE") & "")
            tmp_HeadSlip.HColF22 = Trim(dr.Item("Column22FieldE") & "")
            tmp_HeadSlip.TXT_Deduct2 = Trim(dr.Item("Column22NameT") & "")
            tmp_HeadSlip.TXT_DeductE2 = Trim(dr.Item("Column22NameE") & "")
            tmp_HeadSlip.HColF23 = Trim(dr.Item("Column23FieldE") & "")
            tmp_HeadSlip.TXT_Deduct3 = Trim(dr.Item("Column23NameT") & "")
            tmp_HeadSlip.TXT_DeductE3 = Trim(dr.Item("Column23NameE") & "")
            tmp_HeadSlip.HColF24 = Trim(dr.Item("Column24FieldE") & "")
            tmp_HeadSlip.TXT_Deduct4 = Trim(dr.Item("Column24NameT") & "")
            tmp_HeadSlip.TXT_DeductE4 = Trim(dr.Item("Column24NameE") & "")
            tmp_HeadSlip.HColF25 = Trim(dr.Item("Column25FieldE") & "")
            tmp_HeadSlip.TXT_Deduct5 = Trim(dr.Item("Column25NameT") & "")
            tmp_HeadSlip.TXT_DeductE5 = Trim(dr.Item("Column25NameE") & "")
            tmp_HeadSlip.HColF26 = Trim(dr.Item("Column26FieldE") & "")
            tmp_HeadSlip.TXT_Deduct6 = Trim(dr.Item("Column26NameT") & "")
            tmp_HeadSlip.TXT_DeductE6 = Trim(dr.Item("Column26NameE") & "")
            tmp_HeadSlip.HColF27 = Trim(dr.Item("Column27FieldE") & "")
            tmp_HeadSlip.TXT_Deduct7 = Trim(dr.Item("Column27NameT") & "")
            tmp_HeadSlip.TXT_DeductE7 = Trim(dr.Item("Column27NameE") & "")
            tmp_HeadSlip.HColF28 = Trim(dr.Item("Column28FieldE") & "")
            tmp_HeadSlip.TXT_Deduct8 = Trim(dr.Item("Column28NameT") & "")
            tmp_HeadSlip.TXT_DeductE8 = Trim(dr.Item("Column28NameE") & "")
            tmp_HeadSlip.HColF29 = Trim(dr.Item("Column29FieldE") & "")
            tmp_HeadSlip.TXT_Deduct9 = Trim(dr.Item("Column29NameT") & "")
            tmp_HeadSlip.TXT_DeductE9 = Trim(dr.Item("Column29NameE") & "")
            ' Deduction slot 10: Column210FieldE goes to HColF30, and Column210NameT and
            ' Column210NameE go to TXT_Deduct10 and TXT_DeductE10, following the 20+k offset.
            tmp_HeadSlip.HColF30 = Trim(dr.Item("Column210FieldE") & "")
            tmp_HeadSlip.TXT_Deduct10 = Trim(dr.Item("Column210NameT") & "")
            tmp_HeadSlip.TXT_DeductE10 = Trim(dr.Item("Column210NameE") & "")
            tmp_HeadSlip.HColF31 = Trim(dr.Item("Column211FieldE") & "")
            tmp_HeadSlip.TXT_Deduct11 = Trim(dr.Item("Column211NameT") & "")
            tmp_HeadSlip.TXT_DeductE11 = Trim(dr.Item("Column211NameE") & "")
            tmp_HeadSlip.HColF32 = Trim(dr.Item("Column212FieldE") & "")
            tmp_HeadSlip.TXT_Deduct12 = Trim(dr.Item("Column212NameT") & "")
            tmp_HeadSlip.TXT_DeductE12 = Trim(dr.Item("Column212NameE") & "")
            tmp_HeadSlip.HColF33 = Trim(dr.Item("Column213FieldE") & "")
            tmp_HeadSlip.TXT_Deduct13 = Trim(dr.Item("Column213NameT") & "")
            tmp_HeadSlip.TXT_DeductE13 = Trim(dr.Item("Column213NameE") & "")
            tmp_HeadSlip.HColF34 = Trim(dr.Item("Column214FieldE") & "")
            tmp_HeadSlip.TXT_Deduct14 = Trim(dr.Item("Column214NameT") & "")
            tmp_HeadSlip.TXT_DeductE14 = Trim(dr.Item("Column214NameE") & "")
            tmp_HeadSlip.HColF35 = Trim(dr.Item("Column215FieldE") & "")
            tmp_HeadSlip.TXT_Deduct15 = Trim(dr.Item("Column215NameT") & "")
            tmp_HeadSlip.TXT_DeductE15 = Trim(dr.Item("Column215NameE") & "")
            tmp_HeadSlip.HColF36 = Trim(dr.Item("Column216FieldE") & "")
            tmp_HeadSlip.TXT_Deduct16 = Trim(dr.Item("Column216NameT") & "")
            tmp_HeadSlip.TXT_DeductE16 = Trim(dr.Item("Column216NameE") & "")
            tmp_HeadSlip.HColF37 = Trim(dr.Item("Column217FieldE") & "")
            tmp_HeadSlip.TXT_Deduct17 = Trim(dr.Item("Column217NameT") & "")
            tmp_HeadSlip.TXT_DeductE17 = Trim(dr.Item("Column217NameE") & "")
            tmp_HeadSlip.HColF38 = Trim(dr.Item("Column218FieldE") & "")
            tmp_HeadSlip.TXT_Deduct18 = Trim(dr.Item("Column218NameT") & "")
            tmp_HeadSlip.TXT_DeductE18 = Trim(dr.Item("Column218NameE") & "")
            tmp_HeadSlip.HColF39 = Trim(dr.Item("Column219FieldE") & "")
            tmp_HeadSlip.TXT_Deduct19 = Trim(dr.Item("Column219NameT") & "")
            tmp_HeadSlip.TXT_DeductE19 = Trim(dr.Item("Column219NameE") & "")
            ' The last deduction slot is Column220 (group 2, slot 20), mapped to HColF40, which
            ' completes forty HColF values in all.
            tmp_HeadSlip.HColF40 = Trim(dr.Item("Column220FieldE") & "")
            tmp_HeadSlip.TXT_Deduct20 = Trim(dr.Item("Column220NameT") & "")
            tmp_HeadSlip.TXT_DeductE20 = Trim(dr.Item("Column220NameE") & "")
            ' getHead runs only on the found-row path, after all forty field mappings and their
            ' labels are stored on tmp_HeadSlip.
            getHead()
        End If
    End Function

End Class
