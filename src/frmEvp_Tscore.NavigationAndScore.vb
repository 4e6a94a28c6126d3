' Moves employee rows between grd_Detail, which is bound to the Navigation table of ds_Navigation,
' and GridEX2, which is bound to the Getscore table of ds. Rows move one at a time or in bulk, and
' the columns copied depend on whether rdbScore or rdbAverage is checked. Each move builds a new
' row in the target table with the shared dr, adds it, rebinds the target grid, then briefly
' allows delete on the source grid to remove its current row. Only forward moves check Getscore
' for a duplicate PersonID. Option Compare Text makes the setupPR tests case-insensitive.
Option Compare Text

Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result of the PersonID lookup in Getscore; any row in it means that person was already
    ''' moved.
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' Holds the tables CM1 to CM6 that the group selector binds to the two CM combos.
    ''' </summary>
    Dim ds_table As DataSet
    ''' <summary>
    ''' Holds ShowDetail, whose Amount column Button5 clears before showing its panel.
    ''' </summary>
    Dim dsShow As DataSet
    ''' <summary>
    ''' Under Option Compare Text, "Mission" or "SUS" also match the "mission" and "sus" tests that
    ''' route the grade memo between Memo_ and Memo_Grade.
    ''' </summary>
    Dim setupPR As String

    ''' <summary>
    ''' Disabled by Button5 while GroupBox2 and XpGradientPanel2 are shown.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    ''' <summary>
    ''' Button5 places this group and XpGradientPanel2 at fixed coordinates and shows them.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents rdbFinal As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Resets the choice to rdb_Cm1, then binds both combos to the same CMn table, where n is the
    ''' selected value; for example, 3 gives CM3 for both. Values outside 1 to 6 keep the previous
    ''' binding.
    ''' </summary>
    Private Sub mcc_SelectGroup_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcc_SelectGroup.CloseUp
        rdb_Cm1.Checked = True
        Select Case mcc_SelectGroup.Value
            Case 1
                mccS_Cm1.SetDataBinding(ds_table, "CM1")
                mccE_Cm1.SetDataBinding(ds_table, "CM1")
            Case 2
                mccS_Cm1.SetDataBinding(ds_table, "CM2")
                mccE_Cm1.SetDataBinding(ds_table, "CM2")
            Case 3
                mccS_Cm1.SetDataBinding(ds_table, "CM3")
                mccE_Cm1.SetDataBinding(ds_table, "CM3")
            Case 4
                mccS_Cm1.SetDataBinding(ds_table, "CM4")
                mccE_Cm1.SetDataBinding(ds_table, "CM4")
            Case 5
                mccS_Cm1.SetDataBinding(ds_table, "CM5")
                mccE_Cm1.SetDataBinding(ds_table, "CM5")
            Case 6
                mccS_Cm1.SetDataBinding(ds_table, "CM6")
                mccE_Cm1.SetDataBinding(ds_table, "CM6")
        End Select
    End Sub

    ''' <summary>
    ''' Moves the current available row into Getscore. Score mode fills Finalpoint, FinalpointEVP and mev_id.
    ''' Average mode fills Finalpoint, UseGrade and Memo_Grade.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' GetValue reads the current row, so an empty grid has nothing to move.
        If grd_Detail.RowCount = 0 Then
            Exit Sub
        End If

        If rdbScore.Checked Then
            ' PersonID is put inside quotes in the filter text. A match means the person is
            ' already in Getscore, so the user is warned by PersonCode and nothing moves.
            ndr = ds.Tables("Getscore").Select("PersonID='" & grd_Detail.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & grd_Detail.GetValue("PersonCode") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The new row belongs to Getscore's schema but is only attached by Rows.Add below.
            dr = ds.Tables("Getscore").NewRow
            dr("PersonID") = grd_Detail.GetValue("PersonID") & ""
            dr("PersonCode") = grd_Detail.GetValue("PersonCode") & ""
            dr("FnameT") = grd_Detail.GetValue("FnameT") & ""
            dr("LnameT") = grd_Detail.GetValue("LnameT") & ""

            ' Finalpoint goes along as in the bulk move: the T-score and the move back read it.
            dr("Finalpoint") = grd_Detail.GetValue("Finalpoint") & ""
            ' For a numeric score of 85.5, "#.00" gives "85.50", and 0.5 gives ".50" because #
            ' prints no leading zero.
            dr("FinalpointEVP") = Format(grd_Detail.GetValue("Finalpoint"), "#.00")
            dr("mev_id") = grd_Detail.GetValue("mev_id") & ""
            dr("Memo_") = grd_Detail.GetValue("Memo_") & ""

            ' Grade_Name is carried in score mode too, so Button3 can restore it on the way back.
            dr("Grade_Name") = grd_Detail.GetValue("Grade_Name") & ""
            dr("Memo_") = grd_Detail.GetValue("Memo_") & ""

            ' The row is added and GridEX2 rebound before the source row is deleted. Delete is
            ' allowed only for this call, so users cannot delete grid rows themselves.
            ds.Tables("Getscore").Rows.Add(dr)
            GridEX2.SetDataBinding(ds, "Getscore")
            grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            grd_Detail.Delete()
            grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            GridEX2.Refresh()
        ElseIf rdbAverage.Checked Then
            ndr = ds.Tables("Getscore").Select("PersonID='" & grd_Detail.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & grd_Detail.GetValue("PersonCode") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            dr = ds.Tables("Getscore").NewRow
            dr("PersonID") = grd_Detail.GetValue("PersonID") & ""
            dr("PersonCode") = grd_Detail.GetValue("PersonCode") & ""
            dr("FnameT") = grd_Detail.GetValue("FnameT") & ""
            dr("LnameT") = grd_Detail.GetValue("LnameT") & ""
            ' In average mode a single move stores Finalpoint already formatted to two decimals.
            ' Score mode keeps Finalpoint raw and formats only FinalpointEVP.
            dr("Finalpoint") = Format(grd_Detail.GetValue("Finalpoint"), "#.00")
            dr("Grade_Name") = grd_Detail.GetValue("Grade_Name") & ""
            dr("UseGrade") = grd_Detail.GetValue("UseGrade") & ""
            ' For mission and sus setups the grade memo sits in the source's Memo_ column; other
            ' setups read it from Memo_Grade.
            If setupPR = "mission" Or setupPR = "sus" Then
                dr("Memo_Grade") = grd_Detail.GetValue("Memo_") & ""
            Else
                dr("Memo_Grade") = grd_Detail.GetValue("Memo_Grade") & ""
            End If

            ds.Tables("Getscore").Rows.Add(dr)
            GridEX2.SetDataBinding(ds, "Getscore")
            grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            grd_Detail.Delete()
            grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            GridEX2.Refresh()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If grd_Detail.RowCount = 0 Then
            Exit Sub
        End If
        If rdbScore.Checked Then
            grd_Detail.MoveFirst()
            ' RowCount is read once, so the pass count equals the rows present at the start. Moved
            ' rows are deleted, and the loop relies on the delete leaving the next row current.
            ' Skipped duplicates stay in place, which is why they need an explicit MoveNext.
            For i As Integer = 0 To grd_Detail.RowCount - 1
                ndr = ds.Tables("Getscore").Select("PersonID='" & grd_Detail.GetValue("PersonID") & "'")
                If ndr.Length <> 0 Then
                    ' A separate blocking message appears for each duplicate found in the pass.
                    MessageBox.Show("พนักงานรหัส " & grd_Detail.GetValue("PersonCode") & " ได้ถูกเลือกแล้ว", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    grd_Detail.MoveNext()
                Else
                    dr = ds.Tables("Getscore").NewRow
                    dr("PersonID") = grd_Detail.GetValue("PersonID") & ""
                    dr("PersonCode") = grd_Detail.GetValue("PersonCode") & ""

                    dr("FnameT") = grd_Detail.GetValue("FnameT") & ""
                    dr("LnameT") = grd_Detail.GetValue("LnameT") & ""
                    ' Unlike the single move, the bulk move copies Finalpoint without formatting;
                    ' only FinalpointEVP gets "#.00".
                    dr("Finalpoint") = grd_Detail.GetValue("Finalpoint") & ""
                    dr("FinalpointEVP") = Format(grd_Detail.GetValue("Finalpoint"), "#.00")
                    dr("mev_id") = grd_Detail.GetValue("mev_id") & ""
                    dr("Memo_") = grd_Detail.GetValue("Memo_") & ""

                    ds.Tables("Getscore").Rows.Add(dr)
                    GridEX2.SetDataBinding(ds, "Getscore")
                    grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                    grd_Detail.Delete()
                    grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                End If
                ' GridEX2 is refreshed on every pass, whether or not a row moved.
                GridEX2.Refresh()
            Next
        ElseIf rdbAverage.Checked Then
            grd_Detail.MoveFirst()
            For i As Integer = 0 To grd_Detail.RowCount - 1
                ndr = ds.Tables("Getscore").Select("PersonID='" & grd_Detail.GetValue("PersonID") & "'")
                If ndr.Length <> 0 Then
                    MessageBox.Show("พนักงานรหัส " & grd_Detail.GetValue("PersonCode") & " ได้ถูกเลือกแล้ว", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    grd_Detail.MoveNext()
                Else
                    dr = ds.Tables("Getscore").NewRow
                    dr("PersonID") = grd_Detail.GetValue("PersonID") & ""
                    dr("PersonCode") = grd_Detail.GetValue("PersonCode") & ""
                    dr("FnameT") = grd_Detail.GetValue("FnameT") & ""
                    dr("LnameT") = grd_Detail.GetValue("LnameT") & ""

                    ' Here Finalpoint is copied as text without "#.00". A score of 85.5 arrives as
                    ' "85.5", while Button1 in average mode would store "85.50".
                    dr("Finalpoint") = grd_Detail.GetValue("Finalpoint") & ""

                    dr("Grade_Name") = grd_Detail.GetValue("Grade_Name") & ""
                    dr("UseGrade") = grd_Detail.GetValue("UseGrade") & ""
                    If setupPR = "mission" Or setupPR = "sus" Then
                        dr("Memo_Grade") = grd_Detail.GetValue("Memo_") & ""
                    Else
                        dr("Memo_Grade") = grd_Detail.GetValue("Memo_Grade") & ""
                    End If

                    ds.Tables("Getscore").Rows.Add(dr)
                    GridEX2.SetDataBinding(ds, "Getscore")
                    grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                    grd_Detail.Delete()
                    grd_Detail.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                End If
                GridEX2.Refresh()
            Next
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With GridEX2 empty there is no current row to send back.
        If GridEX2.RowCount = 0 Then
            Exit Sub
        End If

        If rdbScore.Checked Then
            ' Moving back adds to Navigation without any PersonID check; only the forward moves
            ' test for duplicates.
            dr = ds_Navigation.Tables("Navigation").NewRow
            dr("PersonID") = GridEX2.GetValue("PersonID") & ""
            dr("PersonCode") = GridEX2.GetValue("PersonCode") & ""

            dr("FnameT") = GridEX2.GetValue("FnameT") & ""
            dr("LnameT") = GridEX2.GetValue("LnameT") & ""
            ' Only the raw Finalpoint returns. FinalpointEVP is not copied back into Navigation.
            dr("Finalpoint") = GridEX2.GetValue("Finalpoint") & ""

            dr("mev_id") = GridEX2.GetValue("mev_id") & ""
            dr("Memo_") = GridEX2.GetValue("Memo_") & ""

            dr("Grade_Name") = GridEX2.GetValue("Grade_Name") & ""
            dr("Memo_") = GridEX2.GetValue("Memo_") & ""

            ds_Navigation.Tables("Navigation").Rows.Add(dr)
            ' This keeps the same order as the forward move: the target grid is rebound first,
            ' then the source row is deleted with delete briefly allowed.
            grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            GridEX2.Delete()
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            grd_Detail.Refresh()
        ElseIf rdbAverage.Checked Then
            dr = ds_Navigation.Tables("Navigation").NewRow
            dr("PersonID") = GridEX2.GetValue("PersonID") & ""
            dr("PersonCode") = GridEX2.GetValue("PersonCode") & ""
            dr("FnameT") = GridEX2.GetValue("FnameT") & ""
            dr("LnameT") = GridEX2.GetValue("LnameT") & ""
            dr("Finalpoint") = GridEX2.GetValue("Finalpoint") & ""
            dr("Grade_Name") = GridEX2.GetValue("Grade_Name") & ""
            dr("UseGrade") = GridEX2.GetValue("UseGrade") & ""
            dr("Memo_Grade") = GridEX2.GetValue("Memo_Grade") & ""
            ' This reverses the forward mapping: for mission and sus, the grade memo that came
            ' from Memo_ is also written back into Memo_.
            If setupPR = "mission" Or setupPR = "sus" Then
                dr("Memo_") = GridEX2.GetValue("Memo_Grade") & ""
            End If
            ds_Navigation.Tables("Navigation").Rows.Add(dr)
            grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            GridEX2.Delete()
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            grd_Detail.Refresh()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If GridEX2.RowCount = 0 Then
            Exit Sub
        End If

        If rdbScore.Checked Then
            GridEX2.MoveFirst()
            ' RowCount is fixed at the start and every pass deletes the current row without a
            ' MoveNext, so the loop relies on each delete advancing to the next row. Three rows
            ' give three passes.
            For i As Integer = 0 To GridEX2.RowCount - 1
                dr = ds_Navigation.Tables("Navigation").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID") & ""
                dr("PersonCode") = GridEX2.GetValue("PersonCode") & ""

                dr("FnameT") = GridEX2.GetValue("FnameT") & ""
                dr("LnameT") = GridEX2.GetValue("LnameT") & ""
                dr("Finalpoint") = GridEX2.GetValue("Finalpoint") & ""

                dr("mev_id") = GridEX2.GetValue("mev_id") & ""
                dr("Memo_") = GridEX2.GetValue("Memo_") & ""
                dr("Grade_Name") = GridEX2.GetValue("Grade_Name") & ""
                dr("Memo_") = GridEX2.GetValue("Memo_") & ""

                ds_Navigation.Tables("Navigation").Rows.Add(dr)
                ' grd_Detail is rebound on every pass, so it shows each returned row at once.
                grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
                GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                GridEX2.Delete()
                GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                grd_Detail.Refresh()
            Next

        ElseIf rdbAverage.Checked Then
            GridEX2.MoveFirst()
            For i As Integer = 0 To GridEX2.RowCount - 1
                dr = ds_Navigation.Tables("Navigation").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID") & ""
                dr("PersonCode") = GridEX2.GetValue("PersonCode") & ""
                dr("FnameT") = GridEX2.GetValue("FnameT") & ""
                dr("LnameT") = GridEX2.GetValue("LnameT") & ""
                dr("Finalpoint") = GridEX2.GetValue("Finalpoint") & ""
                dr("Grade_Name") = GridEX2.GetValue("Grade_Name") & ""
                dr("UseGrade") = GridEX2.GetValue("UseGrade") & ""
                dr("Memo_Grade") = GridEX2.GetValue("Memo_Grade") & ""
                If setupPR = "mission" Or setupPR = "sus" Then
                    dr("Memo_") = GridEX2.GetValue("Memo_Grade") & ""
                End If
                ds_Navigation.Tables("Navigation").Rows.Add(dr)
                grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
                GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                GridEX2.Delete()
                GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                grd_Detail.Refresh()
            Next
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The panel is positioned before the check below, so it moves even when the handler then
        ' exits without showing it.
        GroupBox2.Left = 180
        GroupBox2.Top = 105
        XpGradientPanel2.Left = 195
        XpGradientPanel2.Top = 118
        ' If any of year, month, evolution or mev number is empty, nothing is shown, locked or
        ' cleared.
        If mccYear.Text = "" Or mccMonth.Text = "" Or mccEvolution.Text = "" Or mccMev_No.Text = "" Then
            Exit Sub
        End If
        ' rdbFinal is selected again each time the panel opens.
        rdbFinal.Checked = True
        GroupBox2.Show()
        XpGradientPanel2.Show()

        ' These controls are locked so that no rows move while the panel is open; Button1 and
        ' Button5 are not changed here.
        GroupBox1.Enabled = False
        grd_Detail.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button6.Enabled = False

        ' Every ShowDetail row gets Amount cleared to DBNull. The loop reuses the shared dr, so
        ' afterwards dr refers to the last ShowDetail row, or stays as it was if the table has no
        ' rows.
        For Each dr In dsShow.Tables("ShowDetail").Rows
            dr("Amount") = DBNull.Value
        Next
    End Sub
End Class
