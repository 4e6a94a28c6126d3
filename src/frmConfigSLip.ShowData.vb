' Loads one saved report layout, picked by the code in txtReportCode, into the form: its names,
' combo selections and ID, plus the captions of forty column radio buttons in English or
' Thai-suffixed (T) text according to Lang. It then works out ColumnName, the income list of the
' column picked by ColName, and rebuilds the Write table from the matching income rows while
' GetDesGrid shows the company's other visible items in GridEX1. The layout row comes from the
' ConfigCode table, queried again when chkA is 1, or else from an already loaded Config table.
' ShowData has two nearly identical branches chosen by ChkCust, so a change to one usually has to
' be made in the other. Option Compare Text makes every = and <> string test below
' case-insensitive, so "e" passes the Lang = "E" test and ChkCust matches in any letter case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmConfigSLip
    ''' <summary>
    ''' Needs ColName, Lang, ReportType, CompanyID and chkA set before the call, because all of them
    ''' go into lookups here. The work ends in one of three ways: an early exit with the controls
    ''' untouched or half filled, a call to GetIncome when the chosen column lists no items, or a
    ''' new Show query followed by GetDesGrid and the copy into Write. ColumnName is left set for
    ''' GetDesGrid and any later code that reads it.
    ''' </summary>
    Private Sub ShowData()
        ' Only these two ChkCust codes, in any letter case, take this branch. It differs from the
        ' Else branch in three ways: it fills txtReportNameO, copies IncomeNameO into Write, and
        ' never touches chkDefault.
        If ChkCust = "valremex" Or ChkCust = "renrilio" Then
            ' An empty code returns before anything is cleared, so the Write rows and every
            ' control keep the previous report's contents.
            If txtReportCode.Text = "" Then Exit Sub
            ' Write is emptied here, before the report lookup, so the rows added at the end are
            ' the only ones in it. The empty Catch lets loading go on whatever the clear throws.
            Try
                ds.Tables("Write").Clear()
            Catch ex As Exception
            End Try
            ' With chkA equal to 1 the layouts are read again from the database and rebound to the
            ' grid. Any other value searches the Config table as it already stands and runs no
            ' query.
            If chkA = 1 Then
                ' ConfigCode is emptied before it is filled again so that layouts from an earlier
                ' query are not kept beside the new ones.
                Try
                    ds.Tables("ConfigCode").Clear()
                Catch ex As Exception

                End Try
                ' Apostrophes in ReportType are doubled so the value stays inside its quoted
                ' literal. CompanyID goes in as it stands. Rows whose CompanyID is null match for
                ' every company, so shared layouts appear beside the company's own.
                sql = "select * From PRT_ConfigPayrollReport Where ReportType = '" & Replace(ReportType, "'", "''") & "' and (CompanyID = " & CompanyID & " or CompanyID is null )  "
                da.GetDataset(ds, sql, "ConfigCode")
                ' GridEX1 shows the reloaded layouts only for now. When ColumnName turns out
                ' non-empty, GetDesGrid rebinds the same grid to the Income table later in this
                ' call.
                GridEX1.SetDataBinding(ds, "ConfigCode")
                ' The report code is escaped the same way for the filter expression, so a code
                ' such as AB'1 becomes 'AB''1'. Only the first matching row is used later, so
                ' duplicate codes resolve to whichever row Select returns first.
                ndr = ds.Tables("ConfigCode").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            Else
                ' No database call is made on this path. The Config table must already hold the
                ' layouts, otherwise no row is found.
                ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            End If
            ' When nothing matches, Write has already been cleared, but the names, combos and
            ' captions still show the previous report.
            If ndr.Length = 0 Then
                Exit Sub
            End If
            ' ColumnName joins the two item lists stored for the chosen column. For example, with
            ' ColName 12, Column12Field "3,7" and Column12FieldE "9" give "3,7,9". A DBNull on
            ' either side becomes an empty string through the & "" concatenation.
            ColumnName = ndr(0)("Column" & ColName & "Field") & ""
            ' The first list counts as present when it is not empty, without trimming. The second
            ' list is trimmed before its test, so a FieldE of spaces is not appended.
            If ndr(0)("Column" & ColName & "Field") & "" <> "" Then
                ' Adding the comma only when both lists have content keeps the result from
                ' beginning or ending with a stray comma, which would break the IN clause built
                ' from it.
                If Trim(ndr(0)("Column" & ColName & "FieldE") & "") <> "" Then
                    ColumnName = ColumnName & "," & ndr(0)("Column" & ColName & "FieldE") & ""
                End If
            Else
                ' With Field empty, ColumnName is FieldE alone, and it may be empty too. That case
                ' is sent to GetIncome once the captions are filled.
                ColumnName = ndr(0)("Column" & ColName & "FieldE") & ""
            End If
            ' The report names are shown exactly as stored. Null columns become blank text boxes.
            txtReportNameT.Text = ndr(0)("ReportNameT") & ""
            txtReportNameE.Text = ndr(0)("ReportNameE") & ""
            ' Only this branch fills txtReportNameO, and it trims the stored value, which the
            ' other name fields do not.
            txtReportNameO.Text = Trim(ndr(0)("ReportNameO") & "")
            txtColumnNameT.Text = ndr(0)("Column" & ColName & "NameT") & ""
            txtColumnNameE.Text = ndr(0)("Column" & ColName & "NameE") & ""
            ' The three stored values are used directly as list positions. Each must convert to a
            ' whole number that is -1 or a valid index of its combo, otherwise the assignment
            ' throws and the remaining fields are not filled.
            ComboBox1.SelectedIndex = ndr(0)("ReportType")
            ComboBox2.SelectedIndex = ndr(0)("PeperType")
            ComboBox3.SelectedIndex = ndr(0)("nLine")
            ' TxtID takes the layout's ReportID. A null shows as blank.
            TxtID.Text = ndr(0)("ReportID") & ""
            ' Any Lang other than E, in either case, shows the names ending in T.
            If Lang = "E" Then
                ' Column1N maps to RadioButtonN, with a fallback caption of "ColumnN". Only DBNull
                ' triggers the fallback, so a stored empty string leaves the button with a blank
                ' caption. For example, a null Column13NameE makes RadioButton3 read "Column3".
                If Not IsDBNull(ndr(0)("Column11NameE")) Then
                    RadioButton1.Text = ndr(0)("Column11NameE")
                Else
                    RadioButton1.Text = "Column1"
                End If
                If Not IsDBNull(ndr(0)("Column12NameE")) Then
                    RadioButton2.Text = ndr(0)("Column12NameE")
                Else
                    RadioButton2.Text = "Column2"
                End If
                If Not IsDBNull(ndr(0)("Column13NameE")) Then
                    RadioButton3.Text = ndr(0)("Column13NameE")
                Else
                    RadioButton3.Text = "Column3"
                End If
                If Not IsDBNull(ndr(0)("Column14NameE")) Then
                    RadioButton4.Text = ndr(0)("Column14NameE")
                Else
                    RadioButton4.Text = "Column4"
                End If
                If Not IsDBNull(ndr(0)("Column15NameE")) Then
                    RadioButton5.Text = ndr(0)("Column15NameE")
                Else
                    RadioButton5.Text = "Column5"
                End If
                If Not IsDBNull(ndr(0)("Column16NameE")) Then
                    RadioButton6.Text = ndr(0)("Column16NameE")
                Else
                    RadioButton6.Text = "Column6"
                End If
                If Not IsDBNull(ndr(0)("Column17NameE")) Then
                    RadioButton7.Text = ndr(0)("Column17NameE")
                Else
                    RadioButton7.Text = "Column7"
                End If
                If Not IsDBNull(ndr(0)("Column18NameE")) Then
                    RadioButton8.Text = ndr(0)("Column18NameE")
                Else
                    RadioButton8.Text = "Column8"
                End If
                If Not IsDBNull(ndr(0)("Column19NameE")) Then
                    RadioButton9.Text = ndr(0)("Column19NameE")
                Else
                    RadioButton9.Text = "Column9"
                End If
                ' The two-digit suffixes continue the same pattern: Column110 feeds RadioButton10
                ' and Column120 feeds RadioButton20.
                If Not IsDBNull(ndr(0)("Column110NameE")) Then
                    RadioButton10.Text = ndr(0)("Column110NameE")
                Else
                    RadioButton10.Text = "Column10"
                End If
                If Not IsDBNull(ndr(0)("Column111NameE")) Then
                    RadioButton11.Text = ndr(0)("Column111NameE")
                Else
                    RadioButton11.Text = "Column11"
                End If
                If Not IsDBNull(ndr(0)("Column112NameE")) Then
                    RadioButton12.Text = ndr(0)("Column112NameE")
                Else
                    RadioButton12.Text = "Column12"
                End If
                If Not IsDBNull(ndr(0)("Column113NameE")) Then
                    RadioButton13.Text = ndr(0)("Column113NameE")
                Else
                    RadioButton13.Text = "Column13"
                End If
                If Not IsDBNull(ndr(0)("Column114NameE")) Then
                    RadioButton14.Text = ndr(0)("Column114NameE")
                Else
                    RadioButton14.Text = "Column14"
                End If
                If Not IsDBNull(ndr(0)("Column115NameE")) Then
                    RadioButton15.Text = ndr(0)("Column115NameE")
                Else
                    RadioButton15.Text = "Column15"
                End If
                If Not IsDBNull(ndr(0)("Column116NameE")) Then
                    RadioButton16.Text = ndr(0)("Column116NameE")
                Else
                    RadioButton16.Text = "Column16"
                End If
                If Not IsDBNull(ndr(0)("Column117NameE")) Then
                    RadioButton17.Text = ndr(0)("Column117NameE")
                Else
                    RadioButton17.Text = "Column17"
                End If
                If Not IsDBNull(ndr(0)("Column118NameE")) Then
                    RadioButton18.Text = ndr(0)("Column118NameE")
                Else
                    RadioButton18.Text = "Column18"
                End If
                If Not IsDBNull(ndr(0)("Column119NameE")) Then
                    RadioButton19.Text = ndr(0)("Column119NameE")
                Else
                    RadioButton19.Text = "Column19"
                End If
                If Not IsDBNull(ndr(0)("Column120NameE")) Then
                    RadioButton20.Text = ndr(0)("Column120NameE")
                Else
                    RadioButton20.Text = "Column20"
                End If
                ' The second group runs backwards over the buttons. Column2N feeds RadioButton(41
                ' − N) and falls back to "Column(20 + N)", so Column21 goes to RadioButton40 and
                ' Column220 goes to RadioButton21.
                If Not IsDBNull(ndr(0)("Column21NameE")) Then
                    RadioButton40.Text = ndr(0)("Column21NameE")
                Else
                    RadioButton40.Text = "Column21"
                End If
                If Not IsDBNull(ndr(0)("Column22NameE")) Then
                    RadioButton39.Text = ndr(0)("Column22NameE")
                Else
                    RadioButton39.Text = "Column22"
                End If
                If Not IsDBNull(ndr(0)("Column23NameE")) Then
                    RadioButton38.Text = ndr(0)("Column23NameE")
                Else
                    RadioButton38.Text = "Column23"
                End If
                If Not IsDBNull(ndr(0)("Column24NameE")) Then
                    RadioButton37.Text = ndr(0)("Column24NameE")
                Else
                    RadioButton37.Text = "Column24"
                End If
                If Not IsDBNull(ndr(0)("Column25NameE")) Then
                    RadioButton36.Text = ndr(0)("Column25NameE")
                Else
                    RadioButton36.Text = "Column25"
                End If
                If Not IsDBNull(ndr(0)("Column26NameE")) Then
                    RadioButton35.Text = ndr(0)("Column26NameE")
                Else
                    RadioButton35.Text = "Column26"
                End If
                If Not IsDBNull(ndr(0)("Column27NameE")) Then
                    RadioButton34.Text = ndr(0)("Column27NameE")
                Else
                    RadioButton34.Text = "Column27"
                End If
                If Not IsDBNull(ndr(0)("Column28NameE")) Then
                    RadioButton33.Text = ndr(0)("Column28NameE")
                Else
                    RadioButton33.Text = "Column28"
                End If
                If Not IsDBNull(ndr(0)("Column29NameE")) Then
                    RadioButton32.Text = ndr(0)("Column29NameE")
                Else
                    RadioButton32.Text = "Column29"
                End If
                ' Here the fallback number is no longer the field suffix. Column210 with a null
                ' name shows "Column30" on RadioButton31, following the 20 + N rule.
                If Not IsDBNull(ndr(0)("Column210NameE")) Then
                    RadioButton31.Text = ndr(0)("Column210NameE")
                Else
                    RadioButton31.Text = "Column30"
                End If
                If Not IsDBNull(ndr(0)("Column211NameE")) Then
                    RadioButton30.Text = ndr(0)("Column211NameE")
                Else
                    RadioButton30.Text = "Column31"
                End If
                If Not IsDBNull(ndr(0)("Column212NameE")) Then
                    RadioButton29.Text = ndr(0)("Column212NameE")
                Else
                    RadioButton29.Text = "Column32"
                End If
                If Not IsDBNull(ndr(0)("Column213NameE")) Then
                    RadioButton28.Text = ndr(0)("Column213NameE")
                Else
                    RadioButton28.Text = "Column33"
                End If
                If Not IsDBNull(ndr(0)("Column214NameE")) Then
                    RadioButton27.Text = ndr(0)("Column214NameE")
                Else
                    RadioButton27.Text = "Column34"
                End If
                If Not IsDBNull(ndr(0)("Column215NameE")) Then
                    RadioButton26.Text = ndr(0)("Column215NameE")
                Else
                    RadioButton26.Text = "Column35"
                End If
                If Not IsDBNull(ndr(0)("Column216NameE")) Then
                    RadioButton25.Text = ndr(0)("Column216NameE")
                Else
                    RadioButton25.Text = "Column36"
                End If
                If Not IsDBNull(ndr(0)("Column217NameE")) Then
                    RadioButton24.Text = ndr(0)("Column217NameE")
                Else
                    RadioButton24.Text = "Column37"
                End If
                If Not IsDBNull(ndr(0)("Column218NameE")) Then
                    RadioButton23.Text = ndr(0)("Column218NameE")
                Else
                    RadioButton23.Text = "Column38"
                End If
                If Not IsDBNull(ndr(0)("Column219NameE")) Then
                    RadioButton22.Text = ndr(0)("Column219NameE")
                Else
                    RadioButton22.Text = "Column39"
                End If
                If Not IsDBNull(ndr(0)("Column220NameE")) Then
                    RadioButton21.Text = ndr(0)("Column220NameE")
                Else
                    RadioButton21.Text = "Column40"
                End If
            Else
                ' The Thai-suffixed captions follow the same button mapping and the same fallbacks
                ' as the English block above. Any change to one block has to be matched in the
                ' other.
                If Not IsDBNull(ndr(0)("Column11NameT")) Then
                    RadioButton1.Text = ndr(0)("Column11NameT")
                Else
                    RadioButton1.Text = "Column1"
                End If
                If Not IsDBNull(ndr(0)("Column12NameT")) Then
                    RadioButton2.Text = ndr(0)("Column12NameT")
                Else
                    RadioButton2.Text = "Column2"
                End If
                If Not IsDBNull(ndr(0)("Column13NameT")) Then
                    RadioButton3.Text = ndr(0)("Column13NameT")
                Else
                    RadioButton3.Text = "Column3"
                End If
                If Not IsDBNull(ndr(0)("Column14NameT")) Then
                    RadioButton4.Text = ndr(0)("Column14NameT")
                Else
                    RadioButton4.Text = "Column4"
                End If
                If Not IsDBNull(ndr(0)("Column15NameT")) Then
                    RadioButton5.Text = ndr(0)("Column15NameT")
                Else
                    RadioButton5.Text = "Column5"
                End If
                If Not IsDBNull(ndr(0)("Column16NameT")) Then
                    RadioButton6.Text = ndr(0)("Column16NameT")
                Else
                    RadioButton6.Text = "Column6"
                End If
                If Not IsDBNull(ndr(0)("Column17NameT")) Then
                    RadioButton7.Text = ndr(0)("Column17NameT")
                Else
                    RadioButton7.Text = "Column7"
                End If
                If Not IsDBNull(ndr(0)("Column18NameT")) Then
                    RadioButton8.Text = ndr(0)("Column18NameT")
                Else
                    RadioButton8.Text = "Column8"
                End If
                If Not IsDBNull(ndr(0)("Column19NameT")) Then
                    RadioButton9.Text = ndr(0)("Column19NameT")
                Else
                    RadioButton9.Text = "Column9"
                End If
                If Not IsDBNull(ndr(0)("Column110NameT")) Then
                    RadioButton10.Text = ndr(0)("Column110NameT")
                Else
                    RadioButton10.Text = "Column10"
                End If
                If Not IsDBNull(ndr(0)("Column111NameT")) Then
                    RadioButton11.Text = ndr(0)("Column111NameT")
                Else
                    RadioButton11.Text = "Column11"
                End If
                If Not IsDBNull(ndr(0)("Column112NameT")) Then
                    RadioButton12.Text = ndr(0)("Column112NameT")
                Else
                    RadioButton12.Text = "Column12"
                End If
                If Not IsDBNull(ndr(0)("Column113NameT")) Then
                    RadioButton13.Text = ndr(0)("Column113NameT")
                Else
                    RadioButton13.Text = "Column13"
                End If
                If Not IsDBNull(ndr(0)("Column114NameT")) Then
                    RadioButton14.Text = ndr(0)("Column114NameT")
                Else
                    RadioButton14.Text = "Column14"
                End If
                If Not IsDBNull(ndr(0)("Column115NameT")) Then
                    RadioButton15.Text = ndr(0)("Column115NameT")
                Else
                    RadioButton15.Text = "Column15"
                End If
                If Not IsDBNull(ndr(0)("Column116NameT")) Then
                    RadioButton16.Text = ndr(0)("Column116NameT")
                Else
                    RadioButton16.Text = "Column16"
                End If
                If Not IsDBNull(ndr(0)("Column117NameT")) Then
                    RadioButton17.Text = ndr(0)("Column117NameT")
                Else
                    RadioButton17.Text = "Column17"
                End If
                If Not IsDBNull(ndr(0)("Column118NameT")) Then
                    RadioButton18.Text = ndr(0)("Column118NameT")
                Else
                    RadioButton18.Text = "Column18"
                End If
                If Not IsDBNull(ndr(0)("Column119NameT")) Then
                    RadioButton19.Text = ndr(0)("Column119NameT")
                Else
                    RadioButton19.Text = "Column19"
                End If
                If Not IsDBNull(ndr(0)("Column120NameT")) Then
                    RadioButton20.Text = ndr(0)("Column120NameT")
                Else
                    RadioButton20.Text = "Column20"
                End If
                If Not IsDBNull(ndr(0)("Column21NameT")) Then
                    RadioButton40.Text = ndr(0)("Column21NameT")
                Else
                    RadioButton40.Text = "Column21"
                End If
                If Not IsDBNull(ndr(0)("Column22NameT")) Then
                    RadioButton39.Text = ndr(0)("Column22NameT")
                Else
                    RadioButton39.Text = "Column22"
                End If
                If Not IsDBNull(ndr(0)("Column23NameT")) Then
                    RadioButton38.Text = ndr(0)("Column23NameT")
                Else
                    RadioButton38.Text = "Column23"
                End If
                If Not IsDBNull(ndr(0)("Column24NameT")) Then
                    RadioButton37.Text = ndr(0)("Column24NameT")
                Else
                    RadioButton37.Text = "Column24"
                End If
                If Not IsDBNull(ndr(0)("Column25NameT")) Then
                    RadioButton36.Text = ndr(0)("Column25NameT")
                Else
                    RadioButton36.Text = "Column25"
                End If
                If Not IsDBNull(ndr(0)("Column26NameT")) Then
                    RadioButton35.Text = ndr(0)("Column26NameT")
                Else
                    RadioButton35.Text = "Column26"
                End If
                If Not IsDBNull(ndr(0)("Column27NameT")) Then
                    RadioButton34.Text = ndr(0)("Column27NameT")
                Else
                    RadioButton34.Text = "Column27"
                End If
                If Not IsDBNull(ndr(0)("Column28NameT")) Then
                    RadioButton33.Text = ndr(0)("Column28NameT")
                Else
                    RadioButton33.Text = "Column28"
                End If
                If Not IsDBNull(ndr(0)("Column29NameT")) Then
                    RadioButton32.Text = ndr(0)("Column29NameT")
                Else
                    RadioButton32.Text = "Column29"
                End If
                If Not IsDBNull(ndr(0)("Column210NameT")) Then
                    RadioButton31.Text = ndr(0)("Column210NameT")
                Else
                    RadioButton31.Text = "Column30"
                End If
                If Not IsDBNull(ndr(0)("Column211NameT")) Then
                    RadioButton30.Text = ndr(0)("Column211NameT")
                Else
                    RadioButton30.Text = "Column31"
                End If
                If Not IsDBNull(ndr(0)("Column212NameT")) Then
                    RadioButton29.Text = ndr(0)("Column212NameT")
                Else
                    RadioButton29.Text = "Column32"
                End If
                If Not IsDBNull(ndr(0)("Column213NameT")) Then
                    RadioButton28.Text = ndr(0)("Column213NameT")
                Else
                    RadioButton28.Text = "Column33"
                End If
                If Not IsDBNull(ndr(0)("Column214NameT")) Then
                    RadioButton27.Text = ndr(0)("Column214NameT")
                Else
                    RadioButton27.Text = "Column34"
                End If
                If Not IsDBNull(ndr(0)("Column215NameT")) Then
                    RadioButton26.Text = ndr(0)("Column215NameT")
                Else
                    RadioButton26.Text = "Column35"
                End If
                If Not IsDBNull(ndr(0)("Column216NameT")) Then
                    RadioButton25.Text = ndr(0)("Column216NameT")
                Else
                    RadioButton25.Text = "Column36"
                End If
                If Not IsDBNull(ndr(0)("Column217NameT")) Then
                    RadioButton24.Text = ndr(0)("Column217NameT")
                Else
                    RadioButton24.Text = "Column37"
                End If
                If Not IsDBNull(ndr(0)("Column218NameT")) Then
                    RadioButton23.Text = ndr(0)("Column218NameT")
                Else
                    RadioButton23.Text = "Column38"
                End If
                If Not IsDBNull(ndr(0)("Column219NameT")) Then
                    RadioButton22.Text = ndr(0)("Column219NameT")
                Else
                    RadioButton22.Text = "Column39"
                End If
                If Not IsDBNull(ndr(0)("Column220NameT")) Then
                    RadioButton21.Text = ndr(0)("Column220NameT")
                Else
                    RadioButton21.Text = "Column40"
                End If
            End If
            ' With no listed items there is nothing to put in an IN clause. GetIncome is called
            ' instead, Show is not reloaded, GetDesGrid is skipped, and Write stays as cleared
            ' above.
            If ColumnName = "" Then
                GetIncome()
                Exit Sub
            End If
            ' Show is emptied before the query for this report runs, so it starts with no rows. As
            ' with the other clears, any error is ignored.
            Try
                ds.Tables("Show").Clear()
            Catch ex As Exception
            End Try
            ' ColumnName is placed between the parentheses exactly as built above, so it must be a
            ' comma-separated list of IncomeAuto values. The query has no ORDER BY, so Show, and
            ' therefore Write, follows whatever order the database returns.
            sql = "select * from PR_configIncome where IncomeAuto IN(" & ColumnName & ") and ID_Company =  " & CompanyID & " "
            da.GetDataset(ds, sql, "Show")
            ' GetDesGrid runs only once ColumnName is known to be non-empty. It lists the
            ' complement, meaning the company's shown items not in this column, and moves GridEX1
            ' off ConfigCode.
            GetDesGrid()
            ' Each Show row becomes exactly one Write row. An ID repeated in ColumnName, as in
            ' "3,3,7", still yields one row for 3, because IN matches each stored row once. An
            ' empty Show leaves Write empty.
            If Lang = "E" Then
                For I As Integer = 0 To ds.Tables("Show").Rows.Count - 1
                    ' NewRow gives a row shaped like Write that is detached until Rows.Add. Write
                    ' must therefore already have the IncomeAuto, IncomeNameO, IncomeNameE and
                    ' IncomeType columns.
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = ds.Tables("Show").Rows(I)("IncomeAuto")
                    dr("IncomeNameO") = ds.Tables("Show").Rows(I)("IncomeNameO")
                    dr("IncomeNameE") = ds.Tables("Show").Rows(I)("IncomeNameE")
                    dr("IncomeType") = ds.Tables("Show").Rows(I)("IncomeType")
                    ds.Tables("Write").Rows.Add(dr)
                Next
            Else
                ' The Thai-suffixed loop copies IncomeNameT in place of IncomeNameE and otherwise
                ' matches the English loop, IncomeNameO included.
                For I As Integer = 0 To ds.Tables("Show").Rows.Count - 1
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = ds.Tables("Show").Rows(I)("IncomeAuto")
                    dr("IncomeNameO") = ds.Tables("Show").Rows(I)("IncomeNameO")
                    dr("IncomeNameT") = ds.Tables("Show").Rows(I)("IncomeNameT")
                    dr("IncomeType") = ds.Tables("Show").Rows(I)("IncomeType")
                    ds.Tables("Write").Rows.Add(dr)
                Next
            End If

        Else
            ' The general branch repeats the same flow. It fills no ReportNameO, copies no
            ' IncomeNameO, and can set chkDefault.
            If txtReportCode.Text = "" Then Exit Sub
            ' Write is cleared before the lookup, just as in the first branch, and any failure is
            ' ignored.
            Try
                ds.Tables("Write").Clear()
            Catch ex As Exception

            End Try
            ' This path mirrors the first branch: chkA equal to 1 re-queries and rebinds
            ' ConfigCode, and any other value reads the preloaded Config table.
            If chkA = 1 Then
                Try
                    ds.Tables("ConfigCode").Clear()
                Catch ex As Exception

                End Try
                ' The query text is identical to the first branch, with the same quote doubling
                ' for ReportType and the same null-company match.
                sql = "select * From PRT_ConfigPayrollReport Where ReportType = '" & Replace(ReportType, "'", "''") & "' and (CompanyID = " & CompanyID & " or CompanyID is null )  "
                da.GetDataset(ds, sql, "ConfigCode")
                ' The grid shows ConfigCode until GetDesGrid rebinds it later in this call.
                GridEX1.SetDataBinding(ds, "ConfigCode")
                ndr = ds.Tables("ConfigCode").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            Else
                ' This path relies on Config having been filled before ShowData runs.
                ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            End If

            ' A missing code exits with Write empty and the other controls still showing the last
            ' report shown.
            If ndr.Length = 0 Then
                Exit Sub
            End If

            ' ColumnName is built exactly as in the first branch: Field, then a comma and FieldE
            ' when both have content, or FieldE alone.
            ColumnName = ndr(0)("Column" & ColName & "Field") & ""
            If ndr(0)("Column" & ColName & "Field") & "" <> "" Then
                If Trim(ndr(0)("Column" & ColName & "FieldE") & "") <> "" Then
                    ColumnName = ColumnName & "," & ndr(0)("Column" & ColName & "FieldE") & ""
                End If
            Else
                ColumnName = ndr(0)("Column" & ColName & "FieldE") & ""
            End If

            ' txtReportNameO is not touched on this path, so it keeps whatever it held before.
            txtReportNameT.Text = ndr(0)("ReportNameT") & ""
            txtReportNameE.Text = ndr(0)("ReportNameE") & ""
            txtColumnNameT.Text = ndr(0)("Column" & ColName & "NameT") & ""
            txtColumnNameE.Text = ndr(0)("Column" & ColName & "NameE") & ""
            ' The stored type, paper and line values must be valid combo positions. Otherwise the
            ' assignment throws before the ID and captions are set.
            ComboBox1.SelectedIndex = ndr(0)("ReportType")
            ComboBox2.SelectedIndex = ndr(0)("PeperType")
            ComboBox3.SelectedIndex = ndr(0)("nLine")
            ' Only when Ck_TypeProgram_Eco is 3 is chkDefault set. The stored value's text is
            ' converted to Boolean: "True" or "1" checks the box and "False" or "0" clears it. A
            ' null becomes "", the conversion fails, and the Catch clears the box.
            If Ck_TypeProgram_Eco = 3 Then
                Try
                    chkDefault.Checked = Trim(ndr(0)("chkDefault") & "")
                Catch ex As Exception
                    ' Any failure, whether an unconvertible value or a missing chkDefault column,
                    ' ends with the box unchecked rather than stopping the load.
                    chkDefault.Checked = False
                End Try
            End If
            ' When Ck_TypeProgram_Eco is not 3, chkDefault keeps its earlier state and only the ID
            ' is refreshed from the row.
            TxtID.Text = ndr(0)("ReportID") & ""
            ' The English captions here use the same mapping as the first branch: Column1N feeds
            ' RadioButtonN.
            If Lang = "E" Then
                If Not IsDBNull(ndr(0)("Column11NameE")) Then
                    RadioButton1.Text = ndr(0)("Column11NameE")
                Else
                    RadioButton1.Text = "Column1"
                End If
                If Not IsDBNull(ndr(0)("Column12NameE")) Then
                    RadioButton2.Text = ndr(0)("Column12NameE")
                Else
                    RadioButton2.Text = "Column2"
                End If
                If Not IsDBNull(ndr(0)("Column13NameE")) Then
                    RadioButton3.Text = ndr(0)("Column13NameE")
                Else
                    RadioButton3.Text = "Column3"
                End If
                If Not IsDBNull(ndr(0)("Column14NameE")) Then
                    RadioButton4.Text = ndr(0)("Column14NameE")
                Else
                    RadioButton4.Text = "Column4"
                End If
                If Not IsDBNull(ndr(0)("Column15NameE")) Then
                    RadioButton5.Text = ndr(0)("Column15NameE")
                Else
                    RadioButton5.Text = "Column5"
                End If
                If Not IsDBNull(ndr(0)("Column16NameE")) Then
                    RadioButton6.Text = ndr(0)("Column16NameE")
                Else
                    RadioButton6.Text = "Column6"
                End If
                If Not IsDBNull(ndr(0)("Column17NameE")) Then
                    RadioButton7.Text = ndr(0)("Column17NameE")
                Else
                    RadioButton7.Text = "Column7"
                End If
                If Not IsDBNull(ndr(0)("Column18NameE")) Then
                    RadioButton8.Text = ndr(0)("Column18NameE")
                Else
                    RadioButton8.Text = "Column8"
                End If
                If Not IsDBNull(ndr(0)("Column19NameE")) Then
                    RadioButton9.Text = ndr(0)("Column19NameE")
                Else
                    RadioButton9.Text = "Column9"
                End If
                If Not IsDBNull(ndr(0)("Column110NameE")) Then
                    RadioButton10.Text = ndr(0)("Column110NameE")
                Else
                    RadioButton10.Text = "Column10"
                End If
                If Not IsDBNull(ndr(0)("Column111NameE")) Then
                    RadioButton11.Text = ndr(0)("Column111NameE")
                Else
                    RadioButton11.Text = "Column11"
                End If
                If Not IsDBNull(ndr(0)("Column112NameE")) Then
                    RadioButton12.Text = ndr(0)("Column112NameE")
                Else
                    RadioButton12.Text = "Column12"
                End If
                If Not IsDBNull(ndr(0)("Column113NameE")) Then
                    RadioButton13.Text = ndr(0)("Column113NameE")
                Else
                    RadioButton13.Text = "Column13"
                End If
                If Not IsDBNull(ndr(0)("Column114NameE")) Then
                    RadioButton14.Text = ndr(0)("Column114NameE")
                Else
                    RadioButton14.Text = "Column14"
                End If
                If Not IsDBNull(ndr(0)("Column115NameE")) Then
                    RadioButton15.Text = ndr(0)("Column115NameE")
                Else
                    RadioButton15.Text = "Column15"
                End If
                If Not IsDBNull(ndr(0)("Column116NameE")) Then
                    RadioButton16.Text = ndr(0)("Column116NameE")
                Else
                    RadioButton16.Text = "Column16"
                End If
                If Not IsDBNull(ndr(0)("Column117NameE")) Then
                    RadioButton17.Text = ndr(0)("Column117NameE")
                Else
                    RadioButton17.Text = "Column17"
                End If
                If Not IsDBNull(ndr(0)("Column118NameE")) Then
                    RadioButton18.Text = ndr(0)("Column118NameE")
                Else
                    RadioButton18.Text = "Column18"
                End If
                If Not IsDBNull(ndr(0)("Column119NameE")) Then
                    RadioButton19.Text = ndr(0)("Column119NameE")
                Else
                    RadioButton19.Text = "Column19"
                End If
                If Not IsDBNull(ndr(0)("Column120NameE")) Then
                    RadioButton20.Text = ndr(0)("Column120NameE")
                Else
                    RadioButton20.Text = "Column20"
                End If
                ' From this point the buttons are reversed, RadioButton41−N for Column2N, and the
                ' fallback reads "Column(20 + N)".
                If Not IsDBNull(ndr(0)("Column21NameE")) Then
                    RadioButton40.Text = ndr(0)("Column21NameE")
                Else
                    RadioButton40.Text = "Column21"
                End If
                If Not IsDBNull(ndr(0)("Column22NameE")) Then
                    RadioButton39.Text = ndr(0)("Column22NameE")
                Else
                    RadioButton39.Text = "Column22"
                End If
                If Not IsDBNull(ndr(0)("Column23NameE")) Then
                    RadioButton38.Text = ndr(0)("Column23NameE")
                Else
                    RadioButton38.Text = "Column23"
                End If
                If Not IsDBNull(ndr(0)("Column24NameE")) Then
                    RadioButton37.Text = ndr(0)("Column24NameE")
                Else
                    RadioButton37.Text = "Column24"
                End If
                If Not IsDBNull(ndr(0)("Column25NameE")) Then
                    RadioButton36.Text = ndr(0)("Column25NameE")
                Else
                    RadioButton36.Text = "Column25"
                End If
                If Not IsDBNull(ndr(0)("Column26NameE")) Then
                    RadioButton35.Text = ndr(0)("Column26NameE")
                Else
                    RadioButton35.Text = "Column26"
                End If
                If Not IsDBNull(ndr(0)("Column27NameE")) Then
                    RadioButton34.Text = ndr(0)("Column27NameE")
                Else
                    RadioButton34.Text = "Column27"
                End If
                If Not IsDBNull(ndr(0)("Column28NameE")) Then
                    RadioButton33.Text = ndr(0)("Column28NameE")
                Else
                    RadioButton33.Text = "Column28"
                End If
                If Not IsDBNull(ndr(0)("Column29NameE")) Then
                    RadioButton32.Text = ndr(0)("Column29NameE")
                Else
                    RadioButton32.Text = "Column29"
                End If
                If Not IsDBNull(ndr(0)("Column210NameE")) Then
                    RadioButton31.Text = ndr(0)("Column210NameE")
                Else
                    RadioButton31.Text = "Column30"
                End If
                If Not IsDBNull(ndr(0)("Column211NameE")) Then
                    RadioButton30.Text = ndr(0)("Column211NameE")
                Else
                    RadioButton30.Text = "Column31"
                End If
                If Not IsDBNull(ndr(0)("Column212NameE")) Then
                    RadioButton29.Text = ndr(0)("Column212NameE")
                Else
                    RadioButton29.Text = "Column32"
                End If
                If Not IsDBNull(ndr(0)("Column213NameE")) Then
                    RadioButton28.Text = ndr(0)("Column213NameE")
                Else
                    RadioButton28.Text = "Column33"
                End If
                If Not IsDBNull(ndr(0)("Column214NameE")) Then
                    RadioButton27.Text = ndr(0)("Column214NameE")
                Else
                    RadioButton27.Text = "Column34"
                End If
                If Not IsDBNull(ndr(0)("Column215NameE")) Then
                    RadioButton26.Text = ndr(0)("Column215NameE")
                Else
                    RadioButton26.Text = "Column35"
                End If
                If Not IsDBNull(ndr(0)("Column216NameE")) Then
                    RadioButton25.Text = ndr(0)("Column216NameE")
                Else
                    RadioButton25.Text = "Column36"
                End If
                If Not IsDBNull(ndr(0)("Column217NameE")) Then
                    RadioButton24.Text = ndr(0)("Column217NameE")
                Else
                    RadioButton24.Text = "Column37"
                End If
                If Not IsDBNull(ndr(0)("Column218NameE")) Then
                    RadioButton23.Text = ndr(0)("Column218NameE")
                Else
                    RadioButton23.Text = "Column38"
                End If
                If Not IsDBNull(ndr(0)("Column219NameE")) Then
                    RadioButton22.Text = ndr(0)("Column219NameE")
                Else
                    RadioButton22.Text = "Column39"
                End If
                If Not IsDBNull(ndr(0)("Column220NameE")) Then
                    RadioButton21.Text = ndr(0)("Column220NameE")
                Else
                    RadioButton21.Text = "Column40"
                End If
            Else
                ' These Thai-suffixed captions repeat the same mapping and fallbacks as the
                ' English block directly above.
                If Not IsDBNull(ndr(0)("Column11NameT")) Then
                    RadioButton1.Text = ndr(0)("Column11NameT")
                Else
                    RadioButton1.Text = "Column1"
                End If
                If Not IsDBNull(ndr(0)("Column12NameT")) Then
                    RadioButton2.Text = ndr(0)("Column12NameT")
                Else
                    RadioButton2.Text = "Column2"
                End If
                If Not IsDBNull(ndr(0)("Column13NameT")) Then
                    RadioButton3.Text = ndr(0)("Column13NameT")
                Else
                    RadioButton3.Text = "Column3"
                End If
                If Not IsDBNull(ndr(0)("Column14NameT")) Then
                    RadioButton4.Text = ndr(0)("Column14NameT")
                Else
                    RadioButton4.Text = "Column4"
                End If
                If Not IsDBNull(ndr(0)("Column15NameT")) Then
                    RadioButton5.Text = ndr(0)("Column15NameT")
                Else
                    RadioButton5.Text = "Column5"
                End If
                If Not IsDBNull(ndr(0)("Column16NameT")) Then
                    RadioButton6.Text = ndr(0)("Column16NameT")
                Else
                    RadioButton6.Text = "Column6"
                End If
                If Not IsDBNull(ndr(0)("Column17NameT")) Then
                    RadioButton7.Text = ndr(0)("Column17NameT")
                Else
                    RadioButton7.Text = "Column7"
                End If
                If Not IsDBNull(ndr(0)("Column18NameT")) Then
                    RadioButton8.Text = ndr(0)("Column18NameT")
                Else
                    RadioButton8.Text = "Column8"
                End If
                If Not IsDBNull(ndr(0)("Column19NameT")) Then
                    RadioButton9.Text = ndr(0)("Column19NameT")
                Else
                    RadioButton9.Text = "Column9"
                End If
                If Not IsDBNull(ndr(0)("Column110NameT")) Then
                    RadioButton10.Text = ndr(0)("Column110NameT")
                Else
                    RadioButton10.Text = "Column10"
                End If
                If Not IsDBNull(ndr(0)("Column111NameT")) Then
                    RadioButton11.Text = ndr(0)("Column111NameT")
                Else
                    RadioButton11.Text = "Column11"
                End If
                If Not IsDBNull(ndr(0)("Column112NameT")) Then
                    RadioButton12.Text = ndr(0)("Column112NameT")
                Else
                    RadioButton12.Text = "Column12"
                End If
                If Not IsDBNull(ndr(0)("Column113NameT")) Then
                    RadioButton13.Text = ndr(0)("Column113NameT")
                Else
                    RadioButton13.Text = "Column13"
                End If
                If Not IsDBNull(ndr(0)("Column114NameT")) Then
                    RadioButton14.Text = ndr(0)("Column114NameT")
                Else
                    RadioButton14.Text = "Column14"
                End If
                If Not IsDBNull(ndr(0)("Column115NameT")) Then
                    RadioButton15.Text = ndr(0)("Column115NameT")
                Else
                    RadioButton15.Text = "Column15"
                End If
                If Not IsDBNull(ndr(0)("Column116NameT")) Then
                    RadioButton16.Text = ndr(0)("Column116NameT")
                Else
                    RadioButton16.Text = "Column16"
                End If
                If Not IsDBNull(ndr(0)("Column117NameT")) Then
                    RadioButton17.Text = ndr(0)("Column117NameT")
                Else
                    RadioButton17.Text = "Column17"
                End If
                If Not IsDBNull(ndr(0)("Column118NameT")) Then
                    RadioButton18.Text = ndr(0)("Column118NameT")
                Else
                    RadioButton18.Text = "Column18"
                End If
                If Not IsDBNull(ndr(0)("Column119NameT")) Then
                    RadioButton19.Text = ndr(0)("Column119NameT")
                Else
                    RadioButton19.Text = "Column19"
                End If
                If Not IsDBNull(ndr(0)("Column120NameT")) Then
                    RadioButton20.Text = ndr(0)("Column120NameT")
                Else
                    RadioButton20.Text = "Column20"
                End If
                If Not IsDBNull(ndr(0)("Column21NameT")) Then
                    RadioButton40.Text = ndr(0)("Column21NameT")
                Else
                    RadioButton40.Text = "Column21"
                End If
                If Not IsDBNull(ndr(0)("Column22NameT")) Then
                    RadioButton39.Text = ndr(0)("Column22NameT")
                Else
                    RadioButton39.Text = "Column22"
                End If
                If Not IsDBNull(ndr(0)("Column23NameT")) Then
                    RadioButton38.Text = ndr(0)("Column23NameT")
                Else
                    RadioButton38.Text = "Column23"
                End If
                If Not IsDBNull(ndr(0)("Column24NameT")) Then
                    RadioButton37.Text = ndr(0)("Column24NameT")
                Else
                    RadioButton37.Text = "Column24"
                End If
                If Not IsDBNull(ndr(0)("Column25NameT")) Then
                    RadioButton36.Text = ndr(0)("Column25NameT")
                Else
                    RadioButton36.Text = "Column25"
                End If
                If Not IsDBNull(ndr(0)("Column26NameT")) Then
                    RadioButton35.Text = ndr(0)("Column26NameT")
                Else
                    RadioButton35.Text = "Column26"
                End If
                If Not IsDBNull(ndr(0)("Column27NameT")) Then
                    RadioButton34.Text = ndr(0)("Column27NameT")
                Else
                    RadioButton34.Text = "Column27"
                End If
                If Not IsDBNull(ndr(0)("Column28NameT")) Then
                    RadioButton33.Text = ndr(0)("Column28NameT")
                Else
                    RadioButton33.Text = "Column28"
                End If
                If Not IsDBNull(ndr(0)("Column29NameT")) Then
                    RadioButton32.Text = ndr(0)("Column29NameT")
                Else
                    RadioButton32.Text = "Column29"
                End If
                If Not IsDBNull(ndr(0)("Column210NameT")) Then
                    RadioButton31.Text = ndr(0)("Column210NameT")
                Else
                    RadioButton31.Text = "Column30"
                End If
                If Not IsDBNull(ndr(0)("Column211NameT")) Then
                    RadioButton30.Text = ndr(0)("Column211NameT")
                Else
                    RadioButton30.Text = "Column31"
                End If
                If Not IsDBNull(ndr(0)("Column212NameT")) Then
                    RadioButton29.Text = ndr(0)("Column212NameT")
                Else
                    RadioButton29.Text = "Column32"
                End If
                If Not IsDBNull(ndr(0)("Column213NameT")) Then
                    RadioButton28.Text = ndr(0)("Column213NameT")
                Else
                    RadioButton28.Text = "Column33"
                End If
                If Not IsDBNull(ndr(0)("Column214NameT")) Then
                    RadioButton27.Text = ndr(0)("Column214NameT")
                Else
                    RadioButton27.Text = "Column34"
                End If
                If Not IsDBNull(ndr(0)("Column215NameT")) Then
                    RadioButton26.Text = ndr(0)("Column215NameT")
                Else
                    RadioButton26.Text = "Column35"
                End If
                If Not IsDBNull(ndr(0)("Column216NameT")) Then
                    RadioButton25.Text = ndr(0)("Column216NameT")
                Else
                    RadioButton25.Text = "Column36"
                End If
                If Not IsDBNull(ndr(0)("Column217NameT")) Then
                    RadioButton24.Text = ndr(0)("Column217NameT")
                Else
                    RadioButton24.Text = "Column37"
                End If
                If Not IsDBNull(ndr(0)("Column218NameT")) Then
                    RadioButton23.Text = ndr(0)("Column218NameT")
                Else
                    RadioButton23.Text = "Column38"
                End If
                If Not IsDBNull(ndr(0)("Column219NameT")) Then
                    RadioButton22.Text = ndr(0)("Column219NameT")
                Else
                    RadioButton22.Text = "Column39"
                End If
                If Not IsDBNull(ndr(0)("Column220NameT")) Then
                    RadioButton21.Text = ndr(0)("Column220NameT")
                Else
                    RadioButton21.Text = "Column40"
                End If
            End If
            ' An empty item list hands over to GetIncome and stops, so no Show query runs and
            ' Write stays empty.
            If ColumnName = "" Then
                GetIncome()
                Exit Sub
            End If

            ' Show is emptied before the query for the new list runs.
            Try
                ds.Tables("Show").Clear()
            Catch ex As Exception

            End Try
            ' This query matches the first branch. The listed IDs must belong to CompanyID for any
            ' row to come back.
            sql = "select * from PR_configIncome where IncomeAuto IN(" & ColumnName & ") and ID_Company =  " & CompanyID & " "
            da.GetDataset(ds, sql, "Show")
            ' The complement grid is refreshed for the same ColumnName before Write is filled.
            GetDesGrid()
            ' This branch copies only the ID, one name column and the type. The Write rows it adds
            ' leave IncomeNameO unset.
            If Lang = "E" Then
                For I As Integer = 0 To ds.Tables("Show").Rows.Count - 1
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = ds.Tables("Show").Rows(I)("IncomeAuto")
                    dr("IncomeNameE") = ds.Tables("Show").Rows(I)("IncomeNameE")
                    dr("IncomeType") = ds.Tables("Show").Rows(I)("IncomeType")
                    ds.Tables("Write").Rows.Add(dr)
                Next
            Else
                ' The Thai-suffixed copy takes IncomeNameT and otherwise matches the English loop.
                For I As Integer = 0 To ds.Tables("Show").Rows.Count - 1
                    dr = ds.Tables("Write").NewRow
                    dr("IncomeAuto") = ds.Tables("Show").Rows(I)("IncomeAuto")
                    dr("IncomeNameT") = ds.Tables("Show").Rows(I)("IncomeNameT")
                    dr("IncomeType") = ds.Tables("Show").Rows(I)("IncomeType")
                    ds.Tables("Write").Rows.Add(dr)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists in GridEX1 this company's shown items that are not in ColumnName, the chosen column's
    ''' items. With an empty list there is no NOT IN() to build, so nothing is reloaded.
    ''' </summary>
    Private Sub GetDesGrid()
        ' ShowData calls this only after its own empty check on ColumnName, so this guard matters
        ' only when the list is empty. In that case GridEX1 keeps its current binding.
        If ColumnName = "" Then Exit Sub
        ' Income is emptied first so that after the merge below it holds only this query's rows
        ' instead of adding to the previous report's list. Any error from the clear is ignored.
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try
        ' ColumnName is the saved, already quoted IN list; the company goes in as a parameter.
        Dim dtIncome As DataTable = Module1.QueryTable("select * from PR_ConfigIncome where IncomeAuto Not IN(" & ColumnName & ") and IncomeShow= 1 and ID_Company = @CompanyID Order by IncomeType,IncomeID", "@CompanyID", CompanyID)
        ' With no result table, Income is left as the clear left it, and the grid is still bound
        ' to it below.
        If dtIncome IsNot Nothing Then
            ' Renaming the result to Income lets the merge put its rows into the existing Income
            ' table, matched by name, instead of adding a separate table. The rows keep the
            ' query's IncomeType then IncomeID order.
            dtIncome.TableName = "Income"
            ds.Merge(dtIncome)
        End If
        ' The grid is bound whether or not the query returned rows, so it ends showing the Income
        ' table, possibly empty, in place of the ConfigCode layouts.
        GridEX1.SetDataBinding(ds, "Income")
    End Sub
End Class
