' Reads the payroll report configuration for the report selected in MccConfigReport and turns one
' row of it into forty header column field names held in the form's HColF1 to HColF40 fields. The
' query text goes into the shared sqlStr and is run through daConfigReportPR into the
' ConfigReportPR table of dsConfigReportPR. Only the first returned row is read. For each header
' slot, a non-blank value in the "E" column is used; otherwise the matching plain column is used.
' Option Compare Text makes the blank checks below compare strings without regard to case.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayroll

    ''' <summary>
    ''' Returns nothing and shows nothing; its only output is the forty HColF fields. Every one of
    ''' them is assigned on each call, even when the value is an empty string, so no value from an
    ''' earlier report is left behind. Because the query uses Select *, the table must contain all
    ''' eighty ColumnNNField and ColumnNNFieldE columns; Item throws ArgumentException for any
    ''' column name it cannot find.
    ''' </summary>
    Sub HeadSlip()
        ' The selected report's value is joined into the SQL text without quotes, so the query
        ' filters ReportID by that value as a literal.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID  = " & MccConfigReport.Value & "  "
        ' On the first call the ConfigReportPR table may not exist yet, so Tables returns Nothing
        ' and Clear throws; the empty Catch ignores that case. Clearing is needed on later calls
        ' so that rows left from a previously selected report are not kept ahead of the new ones,
        ' which would make Rows(0) point at the old report.
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try
        ' Fills the table under the same "ConfigReportPR" name that is cleared above and read
        ' below; those three names must stay in step.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        Dim rowTmp As DataRow
        ' There is no Try around this line, so if no configuration row matches the report, Rows(0)
        ' throws IndexOutOfRangeException to the caller.
        rowTmp = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        Dim tmp_HeadSlipfeild As New DataTable
        tmp_HeadSlipfeild.TableName = " tmp_HeadSlipFeild"

        ' In each block, appending "" turns a DBNull cell into an empty string, and Trim strips
        ' spaces, so an "E" value that is null or only spaces falls back to the plain column. For
        ' example, Column11FieldE = "  " and Column11Field = " Name " gives HColF1 = "Name". If
        ' both are blank, the slot becomes "".
        If Trim(rowTmp.Item("Column11FieldE") & "") <> "" Then
            HColF1 = Trim(rowTmp.Item("Column11FieldE") & "")
        Else
            HColF1 = Trim(rowTmp.Item("Column11Field") & "")
        End If

        If Trim(rowTmp.Item("Column12FieldE") & "") <> "" Then
            HColF2 = Trim(rowTmp.Item("Column12FieldE") & "")
        Else
            HColF2 = Trim(rowTmp.Item("Column12Field") & "")
        End If

        If Trim(rowTmp.Item("Column13FieldE") & "") <> "" Then
            HColF3 = Trim(rowTmp.Item("Column13FieldE") & "")
        Else
            HColF3 = Trim(rowTmp.Item("Column13Field") & "")
        End If

        If Trim(rowTmp.Item("Column14FieldE") & "") <> "" Then
            HColF4 = Trim(rowTmp.Item("Column14FieldE") & "")
        Else
            HColF4 = Trim(rowTmp.Item("Column14Field") & "")
        End If

        If Trim(rowTmp.Item("Column15FieldE") & "") <> "" Then
            HColF5 = Trim(rowTmp.Item("Column15FieldE") & "")
        Else
            HColF5 = Trim(rowTmp.Item("Column15Field") & "")
        End If

        If Trim(rowTmp.Item("Column16FieldE") & "") <> "" Then
            HColF6 = Trim(rowTmp.Item("Column16FieldE") & "")
        Else
            HColF6 = Trim(rowTmp.Item("Column16Field") & "")
        End If

        If Trim(rowTmp.Item("Column17FieldE") & "") <> "" Then
            HColF7 = Trim(rowTmp.Item("Column17FieldE") & "")
        Else
            HColF7 = Trim(rowTmp.Item("Column17Field") & "")
        End If

        If Trim(rowTmp.Item("Column18FieldE") & "") <> "" Then
            HColF8 = Trim(rowTmp.Item("Column18FieldE") & "")
        Else
            HColF8 = Trim(rowTmp.Item("Column18Field") & "")
        End If

        If Trim(rowTmp.Item("Column19FieldE") & "") <> "" Then
            HColF9 = Trim(rowTmp.Item("Column19FieldE") & "")
        Else
            HColF9 = Trim(rowTmp.Item("Column19Field") & "")
        End If

        ' The first group's names continue with three-digit suffixes: Column110 to Column120 fill
        ' HColF10 to HColF20. Column1N always maps to HColF N.
        If Trim(rowTmp.Item("Column110FieldE") & "") <> "" Then
            HColF10 = Trim(rowTmp.Item("Column110FieldE") & "")
        Else
            HColF10 = Trim(rowTmp.Item("Column110Field") & "")
        End If

        If Trim(rowTmp.Item("Column111FieldE") & "") <> "" Then
            HColF11 = Trim(rowTmp.Item("Column111FieldE") & "")
        Else
            HColF11 = Trim(rowTmp.Item("Column111Field") & "")
        End If

        If Trim(rowTmp.Item("Column112FieldE") & "") <> "" Then
            HColF12 = Trim(rowTmp.Item("Column112FieldE") & "")
        Else
            HColF12 = Trim(rowTmp.Item("Column112Field") & "")
        End If

        If Trim(rowTmp.Item("Column113FieldE") & "") <> "" Then
            HColF13 = Trim(rowTmp.Item("Column113FieldE") & "")
        Else
            HColF13 = Trim(rowTmp.Item("Column113Field") & "")
        End If

        If Trim(rowTmp.Item("Column114FieldE") & "") <> "" Then
            HColF14 = Trim(rowTmp.Item("Column114FieldE") & "")
        Else
            HColF14 = Trim(rowTmp.Item("Column114Field") & "")
        End If

        If Trim(rowTmp.Item("Column115FieldE") & "") <> "" Then
            HColF15 = Trim(rowTmp.Item("Column115FieldE") & "")
        Else
            HColF15 = Trim(rowTmp.Item("Column115Field") & "")
        End If

        If Trim(rowTmp.Item("Column116FieldE") & "") <> "" Then
            HColF16 = Trim(rowTmp.Item("Column116FieldE") & "")
        Else
            HColF16 = Trim(rowTmp.Item("Column116Field") & "")
        End If

        If Trim(rowTmp.Item("Column117FieldE") & "") <> "" Then
            HColF17 = Trim(rowTmp.Item("Column117FieldE") & "")
        Else
            HColF17 = Trim(rowTmp.Item("Column117Field") & "")
        End If

        If Trim(rowTmp.Item("Column118FieldE") & "") <> "" Then
            HColF18 = Trim(rowTmp.Item("Column118FieldE") & "")
        Else
            HColF18 = Trim(rowTmp.Item("Column118Field") & "")
        End If

        If Trim(rowTmp.Item("Column119FieldE") & "") <> "" Then
            HColF19 = Trim(rowTmp.Item("Column119FieldE") & "")
        Else
            HColF19 = Trim(rowTmp.Item("Column119Field") & "")
        End If

        If Trim(rowTmp.Item("Column120FieldE") & "") <> "" Then
            HColF20 = Trim(rowTmp.Item("Column120FieldE") & "")
        Else
            HColF20 = Trim(rowTmp.Item("Column120Field") & "")
        End If

        ' The second group starts here. Column2N maps to HColF (20 + N), so Column21 fills HColF21
        ' and Column213 fills HColF33.
        If Trim(rowTmp.Item("Column21FieldE") & "") <> "" Then
            HColF21 = Trim(rowTmp.Item("Column21FieldE") & "")
        Else
            HColF21 = Trim(rowTmp.Item("Column21Field") & "")
        End If

        If Trim(rowTmp.Item("Column22FieldE") & "") <> "" Then
            HColF22 = Trim(rowTmp.Item("Column22FieldE") & "")
        Else
            HColF22 = Trim(rowTmp.Item("Column22Field") & "")
        End If

        If Trim(rowTmp.Item("Column23FieldE") & "") <> "" Then
            HColF23 = Trim(rowTmp.Item("Column23FieldE") & "")
        Else
            HColF23 = Trim(rowTmp.Item("Column23Field") & "")
        End If

        If Trim(rowTmp.Item("Column24FieldE") & "") <> "" Then
            HColF24 = Trim(rowTmp.Item("Column24FieldE") & "")
        Else
            HColF24 = Trim(rowTmp.Item("Column24Field") & "")
        End If

        If Trim(rowTmp.Item("Column25FieldE") & "") <> "" Then
            HColF25 = Trim(rowTmp.Item("Column25FieldE") & "")
        Else
            HColF25 = Trim(rowTmp.Item("Column25Field") & "")
        End If

        If Trim(rowTmp.Item("Column26FieldE") & "") <> "" Then
            HColF26 = Trim(rowTmp.Item("Column26FieldE") & "")
        Else
            HColF26 = Trim(rowTmp.Item("Column26Field") & "")
        End If

        If Trim(rowTmp.Item("Column27FieldE") & "") <> "" Then
            HColF27 = Trim(rowTmp.Item("Column27FieldE") & "")
        Else
            HColF27 = Trim(rowTmp.Item("Column27Field") & "")
        End If

        If Trim(rowTmp.Item("Column28FieldE") & "") <> "" Then
            HColF28 = Trim(rowTmp.Item("Column28FieldE") & "")
        Else
            HColF28 = Trim(rowTmp.Item("Column28Field") & "")
        End If

        If Trim(rowTmp.Item("Column29FieldE") & "") <> "" Then
            HColF29 = Trim(rowTmp.Item("Column29FieldE") & "")
        Else
            HColF29 = Trim(rowTmp.Item("Column29Field") & "")
        End If

        ' From here on, Column210 to Column220 fill HColF30 to HColF40. The slot number is the
        ' suffix after "Column2" plus 20.
        If Trim(rowTmp.Item("Column210FieldE") & "") <> "" Then
            HColF30 = Trim(rowTmp.Item("Column210FieldE") & "")
        Else
            HColF30 = Trim(rowTmp.Item("Column210Field") & "")
        End If

        If Trim(rowTmp.Item("Column211FieldE") & "") <> "" Then
            HColF31 = Trim(rowTmp.Item("Column211FieldE") & "")
        Else
            HColF31 = Trim(rowTmp.Item("Column211Field") & "")
        End If

        If Trim(rowTmp.Item("Column212FieldE") & "") <> "" Then
            HColF32 = Trim(rowTmp.Item("Column212FieldE") & "")
        Else
            HColF32 = Trim(rowTmp.Item("Column212Field") & "")
        End If

        If Trim(rowTmp.Item("Column213FieldE") & "") <> "" Then
            HColF33 = Trim(rowTmp.Item("Column213FieldE") & "")
        Else
            HColF33 = Trim(rowTmp.Item("Column213Field") & "")
        End If

        If Trim(rowTmp.Item("Column214FieldE") & "") <> "" Then
            HColF34 = Trim(rowTmp.Item("Column214FieldE") & "")
        Else
            HColF34 = Trim(rowTmp.Item("Column214Field") & "")
        End If

        If Trim(rowTmp.Item("Column215FieldE") & "") <> "" Then
            HColF35 = Trim(rowTmp.Item("Column215FieldE") & "")
        Else
            HColF35 = Trim(rowTmp.Item("Column215Field") & "")
        End If

        If Trim(rowTmp.Item("Column216FieldE") & "") <> "" Then
            HColF36 = Trim(rowTmp.Item("Column216FieldE") & "")
        Else
            HColF36 = Trim(rowTmp.Item("Column216Field") & "")
        End If

        If Trim(rowTmp.Item("Column217FieldE") & "") <> "" Then
            HColF37 = Trim(rowTmp.Item("Column217FieldE") & "")
        Else
            HColF37 = Trim(rowTmp.Item("Column217Field") & "")
        End If

        If Trim(rowTmp.Item("Column218FieldE") & "") <> "" Then
            HColF38 = Trim(rowTmp.Item("Column218FieldE") & "")
        Else
            HColF38 = Trim(rowTmp.Item("Column218Field") & "")
        End If

        If Trim(rowTmp.Item("Column219FieldE") & "") <> "" Then
            HColF39 = Trim(rowTmp.Item("Column219FieldE") & "")
        Else
            HColF39 = Trim(rowTmp.Item("Column219Field") & "")
        End If

        ' This is the last slot. Column220 fills HColF40, which completes the forty assignments;
        ' no HColF field beyond 40 is set here.
        If Trim(rowTmp.Item("Column220FieldE") & "") <> "" Then
            HColF40 = Trim(rowTmp.Item("Column220FieldE") & "")
        Else
            HColF40 = Trim(rowTmp.Item("Column220Field") & "")
        End If

    End Sub

End Class
