' Builds a grade-band table named ShowDetail in dsShow, binds it to GridEX3, and handles the
' buttons, combo box and date picker around it. In T-score mode each band's bounds come from
' stepping down from max_T by range, so those two fields must hold their computed values before
' ShowDetail runs. In final-score mode the table is rebuilt with an Amount column and filled with
' grade labels; only the seven-grade table gets fixed bounds. CkScore then finds the band holding
' a score, and CkCount1 selects Getscore rows by grade name. The chart button hands a sorted view
' of the same table to a dialog.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Among the statistics fields, max, min, mean, SD and Z_Score are only reset in this file, by
    ''' ClearData. Their values come from code outside this file.
    ''' </summary>
    Dim max As Double
    Dim min As Double
    Dim mean As Double
    Dim SD As Double
    Dim Z_Score As Double
    ''' <summary>
    ''' max_T is the top of the highest band, and range is the width that each lower band boundary
    ''' steps down by. ClearData resets max_T and min_T but leaves range alone.
    ''' </summary>
    Dim max_T, min_T, range As Double
    ''' <summary>
    ''' Each field holds the lower bound of one band in T-score mode. Each is exactly one range
    ''' below the field before it, starting from max_T.
    ''' </summary>
    Dim GradeA, GradeB_, GradeB, GradeC_, GradeC, GradeD_, GradeD, GradeF As Double

    ''' <summary>
    ''' i2 is the number of grade bands to build, from one to eight. Any other value leaves the
    ''' table cleared and empty before it is bound. Which radio button is checked picks how the
    ''' bounds are filled.
    ''' </summary>
    Sub ShowDetail(ByVal i2 As Integer)
        Try
            ' If dsShow has no ShowDetail table, the indexer returns Nothing and Clear throws. The
            ' empty Catch lets the method go on anyway.
            dsShow.Tables("ShowDetail").Clear()
        Catch ex As Exception
        End Try
        If rdbTscore.Checked = True Then
            ' Format returns the value as text with two decimals, and assigning it to a Double
            ' converts it back. This rounds each boundary to hundredths. For example, max_T = 80
            ' and range = 5 give GradeA 75, GradeB_ 70, GradeB 65, and so on down to GradeF 40.
            GradeA = Format(max_T - range, "#.00")
            GradeB_ = Format(GradeA - range, "#.00")
            GradeB = Format(GradeB_ - range, "#.00")
            GradeC_ = Format(GradeB - range, "#.00")
            GradeC = Format(GradeC_ - range, "#.00")
            GradeD_ = Format(GradeC - range, "#.00")
            GradeD = Format(GradeD_ - range, "#.00")
            GradeF = Format(GradeD - range, "#.00")
            ' Every case keeps the same shape. The top band ends at max_T, the lowest band starts
            ' at 0, and each band ends 0.01 below the start of the band above it. With max_T 80,
            ' range 5 and i2 = 3, the bands are A 75–80, B+ 70–74.99 and B 0–69.99.
            Select Case i2
                Case 1
                    ' This branch writes only ID, Grade, S_Score and E_Score. It relies on a
                    ' ShowDetail table with these columns already being in dsShow, and Amount is
                    ' left unset.
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    ' With a single band, A covers everything from 0 up to max_T, so GradeA is
                    ' computed but not used here.
                    dr("S_Score") = 0

                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 2
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = 0
                    ' Subtracting 0.01 keeps neighbouring bands from sharing a value, because
                    ' CkScore matches inclusive bounds. A score of 74.995 falls between B+ and A
                    ' and matches neither.
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)

                Case 3
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = 0
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 4
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = GradeB
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = 0
                    dr("E_Score") = GradeB - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 5
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = GradeB
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = GradeC_
                    dr("E_Score") = GradeB - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dr("S_Score") = 0
                    dr("E_Score") = GradeC_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 6
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = GradeB
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = GradeC_
                    dr("E_Score") = GradeB - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dr("S_Score") = GradeC
                    dr("E_Score") = GradeC_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dr("S_Score") = 0
                    dr("E_Score") = GradeC - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 7
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = GradeB
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = GradeC_
                    dr("E_Score") = GradeB - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dr("S_Score") = GradeC
                    dr("E_Score") = GradeC_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dr("S_Score") = GradeD_
                    dr("E_Score") = GradeC - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 7
                    dr("Grade") = "D"
                    dr("S_Score") = 0
                    dr("E_Score") = GradeD_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 8
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dr("S_Score") = GradeA
                    dr("E_Score") = max_T
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = GradeB_
                    dr("E_Score") = GradeA - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = GradeB
                    dr("E_Score") = GradeB_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = GradeC_
                    dr("E_Score") = GradeB - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dr("S_Score") = GradeC
                    dr("E_Score") = GradeC_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dr("S_Score") = GradeD_
                    dr("E_Score") = GradeC - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 7
                    dr("Grade") = "D"
                    dr("S_Score") = GradeD
                    dr("E_Score") = GradeD_ - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 8
                    dr("Grade") = "F"
                    ' F is the last of eight bands and always starts at 0. So GradeF, although
                    ' computed above, is never written to the table.
                    dr("S_Score") = 0
                    dr("E_Score") = GradeD - 0.01
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
            End Select
        ElseIf rdbFinal.Checked = True Then
            ' Clearing first and then adding a fresh table only builds the five-column schema when
            ' ShowDetail did not exist. If it already exists, Tables.Add throws a duplicate-name
            ' exception, the empty Catch swallows it, and the cleared existing table is filled
            ' with its own columns.
            Try
                Try
                    dsShow.Tables("ShowDetail").Clear()
                Catch ex As Exception
                End Try
                Dim dt As New DataTable
                dt.TableName = "ShowDetail"
                dt.Columns.Add(New DataColumn("ID", GetType(System.Int32)))
                dt.Columns.Add(New DataColumn("Grade", GetType(System.String)))
                dt.Columns.Add(New DataColumn("S_Score", GetType(System.Double)))
                dt.Columns.Add(New DataColumn("E_Score", GetType(System.Double)))
                dt.Columns.Add(New DataColumn("Amount", GetType(System.Int32)))
                ' A copy of dt is added, so later changes go to the copy held by dsShow and not to
                ' the local table.
                dsShow.Tables.Add(dt.Copy)
            Catch ex As Exception
            End Try
            ' Only case 7 fills S_Score and E_Score here. The other counts add grade labels with
            ' null bounds, so CkScore finds no band for them until bounds are written elsewhere.
            ' Amount is left empty in every case.
            Select Case i2
                Case 1
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 2
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 3
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 4
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 5
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 6
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 7
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    ' The seven fixed bands run A 89.5–100, B+ 79.5–89.49, B 71.5–79.49, C+
                    ' 59.5–71.49, C 53.5–59.49, D+ 44.5–53.49 and D 0–44.49. As in the T-score
                    ' cases, each band ends 0.01 below the start of the next one.
                    dr("S_Score") = 89.5
                    dr("E_Score") = 100
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dr("S_Score") = 79.5
                    dr("E_Score") = 89.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dr("S_Score") = 71.5
                    dr("E_Score") = 79.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dr("S_Score") = 59.5
                    dr("E_Score") = 71.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dr("S_Score") = 53.5
                    dr("E_Score") = 59.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dr("S_Score") = 44.5
                    dr("E_Score") = 53.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 7
                    dr("Grade") = "D"
                    dr("S_Score") = 0
                    dr("E_Score") = 44.49
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                Case 8
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 1
                    dr("Grade") = "A"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 2
                    dr("Grade") = "B+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 3
                    dr("Grade") = "B"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 4
                    dr("Grade") = "C+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 5
                    dr("Grade") = "C"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 6
                    dr("Grade") = "D+"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 7
                    dr("Grade") = "D"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
                    dr = dsShow.Tables("ShowDetail").NewRow()
                    dr("ID") = 8
                    dr("Grade") = "F"
                    dsShow.Tables("ShowDetail").Rows.Add(dr)
            End Select
        End If
        ' Binding happens whichever branch ran. If neither radio button is checked, the grid shows
        ' the table as it was left after the first Clear.
        GridEX3.SetDataBinding(dsShow, "ShowDetail")
    End Sub

    ''' <summary>
    ''' The view reads ShowDetail as the last call to ShowDetail left it, so the bands it can match
    ''' depend on the mode and band count used then.
    ''' </summary>
    Function CkScore(ByVal score_ As Double) As DataView
        Dim dv As New DataView(dsShow.Tables("ShowDetail"))
        ' This matches the band whose bounds enclose the score, inclusive at both ends. In the
        ' seven-grade fixed table, 72 returns the B row (71.5 to 79.49). The view is empty when no
        ' band matches. The Double is written with the invariant culture, so the filter always
        ' uses a period as the decimal separator.
        dv.RowFilter = " S_Score <= " & score_.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and E_Score >= " & score_.ToString(System.Globalization.CultureInfo.InvariantCulture) & "   "
        Return dv
    End Function

    ''' <summary>
    ''' The argument is compared with Grade_Name, not with any amount column. The view is over
    ''' Getscore, so it follows later changes to that table.
    ''' </summary>
    Function CkCount1(ByVal Amount As String) As DataView
        Dim dv As New DataView(ds.Tables("Getscore"))
        ' Each single quote is doubled so the text stays one string literal in the filter. A name
        ' such as B' becomes 'B''' in the expression.
        dv.RowFilter = " Grade_Name = '" & Replace(Amount, "'", "''") & "' "
        Return dv
    End Function

    ''' <summary>
    ''' Zeroes the statistics so the next calculation starts from a clean state. Total and T_Score
    ''' are class members declared outside this file.
    ''' </summary>
    Sub ClearData()
        Total = 0
        mean = 0
        max = 0
        min = 0
        SD = 0
        T_Score = 0
        Z_Score = 0
        ' range and the Grade fields are left as they were. A ShowDetail call right after this, in
        ' T-score mode with range 5, gives GradeA −5 and the lower bounds below zero.
        max_T = 0
        min_T = 0
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reverses the modal-like state of the detail panel. It hides GroupBox2 and XpGradientPanel2,
    ''' turns the main grids and buttons back on, and clears Label21.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        GroupBox2.Hide()
        XpGradientPanel2.Hide()
        GroupBox1.Enabled = True
        grd_Detail.Enabled = True
        GridEX2.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button6.Enabled = True
        Label21.Text = ""
    End Sub

    Private Sub mccYear_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccYear.ValueChanged
        ' Option Compare Text makes these comparisons case-insensitive, which does not matter for
        ' an empty check. All four selectors must hold a value before the grids reload, and
        ' otherwise CheckBox1 stays disabled.
        If mccYear.Text = "" Or mccMonth.Text = "" Or mccEvolution.Text = "" Or mccMev_No.Text = "" Then
            CheckBox1.Enabled = False
        Else
            CheckBox1.Enabled = True
            Try
                ' GetGrid2 runs before Load_DataOption. Any exception in either, or in the lines
                ' after, is shown in a message box, though the grids can be left partly refreshed.
                GetGrid2()
                Load_DataOption()
                ' Column 4 is set to Text again after every reload. If GetGrid2 or Load_DataOption
                ' throws first, this step and MoveFirst are skipped.
                grd_Detail.RootTable.Columns(4).ColumnType = Janus.Windows.GridEX.ColumnType.Text
                ' Moving GridEX2 to its first row selects that row after the reload.
                GridEX2.MoveFirst()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub


    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged

        ' Any change of the selected value recalculates straight away. Typed text only
        ' recalculates through the Enter key handler below.
        Calculat()

    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        ' An empty combo box does not recalculate on Enter, so Calculat is not run with no value.
        If ComboBox1.Text <> "" Then
            If e.KeyCode = Keys.Enter Then
                Calculat()
                ' Suppressing the key press stops the Enter key from reaching the control after
                ' the recalculation.
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digit keys and control keys such as Backspace get through. A decimal point or minus
    ''' sign is dropped, so only whole non-negative numbers can be typed.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        If Not IsNumeric(e.KeyChar) Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the current ShowDetail bands as a chart in a modal dialog, with the band order set by
    ''' RadioButton1.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            Dim frm As New frmGraph
            Dim dv As DataView
            dv = New DataView(dsShow.Tables("ShowDetail"))
            If RadioButton1.Checked Then
                ' Sorting by S_Score ascending puts the lowest band first, for example D before A
                ' in the seven-grade table. When RadioButton1 is not checked the order is
                ' reversed.
                dv.Sort = "S_Score  asc"
            Else
                dv.Sort = "S_Score  desc"
            End If

            ' The form receives the sorted view rather than the table, so the chosen order goes
            ' with it. It is assigned before ShowDialog, so it is set when the dialog opens.
            frm.dt = dv

            '3D
            frm.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False

            ' 3D was switched off on the line before, so this block always runs. It sets a flat
            ' look with no vertical grid lines, a dashed area border and a shadow on the first
            ' series.
            If frm.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                frm.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                frm.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                frm.Chart1.Series(0).ShadowOffset = 5
                frm.Chart1.Series(0)("PointWidth") = 0.7   'Set value for make width small
            End If
            ' Any failure while building or showing the chart is shown in a message box.
            frm.CK_Show = {"Amount", "Grade"}
            ' ShowDialog blocks until the chart window is closed. The form is disposed right after
            ' that, so it is not reused.
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
