' Assigns grades to the people in the Getscore table from score ranges and saves those grades to
' the database. The calculate handler first checks that every ShowDetail range has both bounds. It
' then maps each person's T_Score or Finalpoint to a grade through CkScore, counts people per
' grade with CkCount1 and shows the total. The save handler will not run until every live Getscore
' row has a grade, then writes through connExecute in one of three modes chosen by CheckBox1 and
' rdbScore. Each SQL statement runs in its own transaction and is committed at once, so rows
' written before a failure stay saved.
Option Compare Text
Imports Microsoft.Office
Imports Calendar_Buddhist_Sun
Imports Utility
Imports KPI_Technique.ClassReportKPI
Imports System
Imports System.Data.SqlClient
Imports GotXtraCC
Imports ClosedXML.Excel
Imports System.Math
Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the Total table that the CheckBox1 save mode walks; only its rows whose ckstatus is
    ''' DBNull lead to an insert.
    ''' </summary>
    Dim dstotal As DataSet
    Dim Total As Double
    ''' <summary>
    ''' Result of the latest CkScore lookup in btnCalT_Score_Click. It is a field, so it keeps its
    ''' value from one row to the next, and only the Grade of its first row is read.
    ''' </summary>
    Dim ck As DataView
    ''' <summary>
    ''' Result of CkCount1 for one grade; its Count becomes that grade's Amount in ShowDetail.
    ''' </summary>
    Dim ckCount As DataView

    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents rdbTscore As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Saves the grades held in Getscore after a confirmation, showing a progress bar with each
    ''' person's code and name while the rows are written.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' With an empty grid nothing is saved and no confirmation is shown.
        If GridEX2.RowCount = 0 Then
            Exit Sub
        Else
            ' Button2 (Cancel) is the default button, so pressing Enter at the prompt aborts the
            ' save.
            If MessageBox.Show("คุณต้องการบันทึกข้อมูลใช่หรือไม่", "ยืนยัน", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ' Deleted rows are skipped because reading their fields would throw. Any other row
                ' with an empty Grade_Name stops the whole save before any write, because DBNull
                ' concatenated with "" gives an empty string. So btnCalT_Score_Click must run
                ' first and find a matching range for every row.
                For Each dr As DataRow In ds.Tables("Getscore").Rows
                    If dr.RowState = DataRowState.Deleted Then
                        Continue For
                    ElseIf dr("Grade_Name") & "" = "" Then
                        MessageBox.Show("กรุณาคำนวณเกรดก่อนการบันทึกข้อมูล", "คำเตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next

                ' i(0) holds the total row count and i(1) the number of rows processed so far;
                ' i(2) is set but not read in this handler.
                Dim i() As Long = New Long(2) {}
                i(0) = 0 : i(1) = 0 : i(2) = 0
                Me.XtraProgressBar1.BarValue = 0
                Dim ckrow As Boolean = True
                ' AcceptChanges removes rows marked deleted, so the count taken next and the save
                ' loops see only live rows.
                ds.Tables("Getscore").AcceptChanges()
                i(0) = ds.Tables("Getscore").Rows.Count

                ' The panels stay visible while rows are written; every exit below, success or
                ' failure, hides both again.
                xgp1.Visible = True
                xgp2.Visible = True
                If CheckBox1.Checked = False Then
                    ' Score mode writes to EVP_MainEvolution by mev_id; the other mode writes to
                    ' EVP_MainEvolutionDorrebex by PersonID.
                    If rdbScore.Checked = True Then

                        For Each dr As DataRow In ds.Tables("Getscore").Rows


                            ' On the first pass of the outer loop, each mev_id in Navigation has its
                            ' grade set to NULL and ckSave set to 0 before any row's grade
                            ' is written. A failure here is rolled back and the save stops
                            ' with a message.
                            If i(1) = 0 Then
                            ' Dropping deleted Navigation rows here keeps the clearing loop from
                            ' reading fields of a deleted row.
                            ds_Navigation.Tables("Navigation").AcceptChanges()
                            For Each data As DataRow In ds_Navigation.Tables("Navigation").Rows

                                Try
                                    '--------------------------
                                    cExecute = New connExecute("")
                                    ' Each Navigation row gets its own connection and transaction,
                                    ' so a failure rolls back only the current statement and
                                    ' mev_ids already cleared stay cleared.
                                    cExecute.BeginTransaction()

                                    cmdsqlStr = " Update EVP_MainEvolution  set  Grade_Name=? ,ckSave=0  Where mev_id =? "

                                    cExecute.sqlStr = cmdsqlStr
                                    cExecute.cmdConnection()
                                    ' Parameters are bound by position: each sqlParameter_Value
                                    ' call, in order, fills the next question mark in the SQL,
                                    ' with a type code ("C", "NM" or "B") per value.
                                    cExecute.sqlParameter_Value("@p1", "C", DBNull.Value)
                                    cExecute.sqlParameter_Value("@p2", "NM", data("mev_id"))

                                    cExecute.Transaction()
                                    cExecute.ExecuteNonQuery("")
                                    cExecute.Commit()
                                    cExecute = Nothing
                                    '-------------------------
                                Catch ex As Exception
                                    cExecute.Rollback()
                                    xgp1.Visible = False
                                    xgp2.Visible = False
                                    MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                    Exit Sub
                                End Try


                            Next
                            End If


                            Try
                                '--------------------------
                                cExecute = New connExecute("")
                                cExecute.BeginTransaction()

                                ' Writes this row's grade, FinalPointEVP and Memo_, and marks it
                                ' saved with ckSave 1. An mev_id cleared in the first pass that
                                ' has no row in Getscore keeps a NULL grade and ckSave 0.
                                cmdsqlStr = " Update EVP_MainEvolution  set   Grade_Name=?,ckSave=1,FinalPointEVP=?,Memo_=?  Where mev_id =? "

                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "C", dr("Grade_Name"))
                                cExecute.sqlParameter_Value("@p2", "NM", dr("FinalpointEVP"))
                                cExecute.sqlParameter_Value("@p3", "C", dr("Memo_"))
                                cExecute.sqlParameter_Value("@p4", "NM", dr("mev_id"))


                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                cExecute.Commit()
                                cExecute = Nothing
                                '-------------------------
                            Catch ex As Exception
                                cExecute.Rollback()
                                xgp1.Visible = False
                                xgp2.Visible = False
                                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                Exit Sub
                            End Try

                            ' Worked example: with i(0) = 8, after the third row i(1) = 3 and
                            ' BarValue = Int(3 / 8 * 100) = Int(37.5) = 37. Once BarValue reaches
                            ' BarMax, the bar and its caption stop updating.
                            i(1) = i(1) + 1
                            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                                Me.XtraProgressBar1.BarValue = Int((i(1) / i(0)) * 100)
                                Me.XtraProgressBar1.TextBegin = dr("PersonCode") & " " & dr("FnameT") & "" & "    " & dr("LnameT") & "" & "...."
                                Me.XtraProgressBar1.BarPerformStep(False)
                            End If
                            ' DoEvents lets the form repaint the bar and caption between database
                            ' calls, since the loop runs on the UI thread.
                            Application.DoEvents()
                        Next
                    Else
                        ' Pushes any edit still pending in grd_Detail into its data before the
                        ' rows are read.
                        grd_Detail.UpdateData()
                        '------------------------------------------เก็บคะแนนการประเมินผลงาน---------------------------------
                        If Not (grd_Detail.RowCount = 0) Then
                            ' This clearing pass runs only when grd_Detail has rows; deleted
                            ' Navigation rows are dropped first so the loop reads only live ones.
                            ds_Navigation.Tables("Navigation").AcceptChanges()
                            For Each data As DataRow In ds_Navigation.Tables("Navigation").Rows

                                Try
                                    '--------------------------
                                    cExecute = New connExecute("")
                                    cExecute.BeginTransaction()
                                    ' This matches on PersonID and the selected period, so it clears the grade with
                                    ' an empty string and sets ckSave to 0 on that person's rows
                                    ' for this period only.
                                    cmdsqlStr = " update EVP_MainEvolutionDorrebex set Grade_Name=?,ckSave=? where PersonID=? and yea_id=? and mon_id=? and set_id=? and mev_no=?"
                                    cExecute.sqlStr = cmdsqlStr
                                    cExecute.cmdConnection()

                                    ' In this mode the grade is cleared to an empty string,
                                    ' whereas score mode sets it to NULL.
                                    cExecute.sqlParameter_Value("@p1", "C", "")
                                    cExecute.sqlParameter_Value("@p2", "B", 0)

                                    cExecute.sqlParameter_Value("@p3", "NM", data("PersonID"))
                                    ' The selected year, month, set and mev_no together form the
                                    ' period key used by every statement in this mode.
                                    cExecute.sqlParameter_Value("@p4", "NM", mccYear.Value)
                                    cExecute.sqlParameter_Value("@p5", "NM", mccMonth.Value)
                                    cExecute.sqlParameter_Value("@p6", "NM", mccEvolution.Value)
                                    cExecute.sqlParameter_Value("@p7", "C", mccMev_No.Value)

                                    cExecute.Transaction()
                                    cExecute.ExecuteNonQuery("")
                                    cExecute.Commit()
                                    cExecute = Nothing
                                    '-------------------------
                                Catch ex As Exception

                                    cExecute.Rollback()
                                    xgp1.Visible = False
                                    xgp2.Visible = False
                                    MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                    Exit Sub
                                End Try

                            Next
                        End If

                        '---------------------------------------------------------------------------------------------------------------------
                        ds.Tables("Getscore").AcceptChanges()
                        For Each dr As DataRow In ds.Tables("Getscore").Rows
                            ' Builds the lookup by concatenation: mev_no is quoted as text with
                            ' its single quotes doubled, while PersonID, year, month and set are
                            ' written as bare numbers.
                            sql = ("select * from EVP_MainEvolutionDorrebex where PersonID = " & dr("PersonID") & " and mev_no = '" & Replace(mccMev_No.Value & "", "'", "''") & _
                                  "' and yea_id = " & mccYear.Value & " and mon_id = " & mccMonth.Value & " and set_id = " & mccEvolution.Value & " ")
                            Try

                                ' Clearing first keeps rows from the previous person out of ck. On
                                ' the first pass the ck table may not exist yet; the exception
                                ' that follows is caught and ignored.
                                ds.Tables("ck").Clear()
                            Catch ex As Exception

                            End Try

                            ' Fills ck with any existing rows for this person and period.
                            da.GetDataset(ds, sql, "ck")
                            ' No row yet means an insert, otherwise the existing row is updated,
                            ' so saving the same period twice rewrites rows instead of adding new
                            ' ones.
                            If ds.Tables("ck").Rows.Count = 0 Then
                                Try
                                    '--------------------------
                                    cExecute = New connExecute("")
                                    cExecute.BeginTransaction()
                                    ' A new row stores CompanyID as ID_Company, the row's
                                    ' Finalpoint and grade, ckSave 1, the trimmed UseGrade and
                                    ' Memo_Grade, with a null field turned into an empty string.
                                    cmdsqlStr = " insert into EVP_MainEvolutionDorrebex(PersonID,yea_id,mon_id,set_id,mev_no,ID_Company,Finalpoint,Grade_Name,ckSave,UseGrade,Memo_Grade) values   (?,?,?,?,?,?,?,?,?,?,?) "
                                    cExecute.sqlStr = cmdsqlStr
                                    cExecute.cmdConnection()
                                    cExecute.sqlParameter_Value("@p1", "NM", dr("PersonID"))
                                    cExecute.sqlParameter_Value("@p2", "NM", mccYear.Value)
                                    cExecute.sqlParameter_Value("@p3", "NM", mccMonth.Value)
                                    cExecute.sqlParameter_Value("@p4", "NM", mccEvolution.Value)
                                    cExecute.sqlParameter_Value("@p5", "C", mccMev_No.Value)
                                    cExecute.sqlParameter_Value("@p6", "NM", CompanyID)
                                    cExecute.sqlParameter_Value("@p7", "NM", dr("Finalpoint"))
                                    cExecute.sqlParameter_Value("@p8", "C", dr("Grade_Name"))
                                    cExecute.sqlParameter_Value("@p9", "B", 1)
                                    cExecute.sqlParameter_Value("@p10", "C", Trim(dr("UseGrade") & ""))
                                    cExecute.sqlParameter_Value("@p11", "C", dr("Memo_Grade") & "")
                                    cExecute.Transaction()
                                    cExecute.ExecuteNonQuery("")
                                    cExecute.Commit()
                                    cExecute = Nothing
                                    '-------------------------
                                Catch ex As Exception

                                    cExecute.Rollback()
                                    xgp1.Visible = False
                                    xgp2.Visible = False
                                    MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                    Exit Sub
                                End Try
                            Else
                                Try
                                    '--------------------------
                                    cExecute = New connExecute("")
                                    cExecute.BeginTransaction()
                                    ' The WHERE clause is PersonID and the selected period, so only
                                    ' that person's row for the selected year, month, set and
                                    ' mev_no is rewritten.
                                    cmdsqlStr = " update EVP_MainEvolutionDorrebex set yea_id=?,mon_id=?,set_id=?,mev_no=?,ID_Company=?,Finalpoint=?,Grade_Name=?,ckSave=?,UseGrade=?,Memo_Grade=? where PersonID=? and yea_id=? and mon_id=? and set_id=? and mev_no=?"
                                    cExecute.sqlStr = cmdsqlStr
                                    cExecute.cmdConnection()
                                    ' The key columns are set to the same values they are matched
                                    ' on, so only Finalpoint, the grade, ckSave, UseGrade,
                                    ' Memo_Grade and ID_Company actually change.
                                    cExecute.sqlParameter_Value("@p1", "NM", mccYear.Value)
                                    cExecute.sqlParameter_Value("@p2", "NM", mccMonth.Value)
                                    cExecute.sqlParameter_Value("@p3", "NM", mccEvolution.Value)
                                    cExecute.sqlParameter_Value("@p4", "C", mccMev_No.Value)
                                    cExecute.sqlParameter_Value("@p5", "NM", CompanyID)
                                    cExecute.sqlParameter_Value("@p6", "NM", dr("Finalpoint"))
                                    cExecute.sqlParameter_Value("@p7", "C", dr("Grade_Name"))
                                    cExecute.sqlParameter_Value("@p8", "B", 1)
                                    cExecute.sqlParameter_Value("@p9", "C", Trim(dr("UseGrade") & ""))
                                    cExecute.sqlParameter_Value("@p10", "C", dr("Memo_Grade") & "")
                                    cExecute.sqlParameter_Value("@p11", "NM", dr("PersonID"))
                                    cExecute.sqlParameter_Value("@p12", "NM", mccYear.Value)
                                    cExecute.sqlParameter_Value("@p13", "NM", mccMonth.Value)
                                    cExecute.sqlParameter_Value("@p14", "NM", mccEvolution.Value)
                                    cExecute.sqlParameter_Value("@p15", "C", mccMev_No.Value)
                                    cExecute.Transaction()
                                    cExecute.ExecuteNonQuery("")
                                    cExecute.Commit()
                                    cExecute = Nothing
                                    '-------------------------
                                Catch ex As Exception

                                    cExecute.Rollback()
                                    xgp1.Visible = False
                                    xgp2.Visible = False
                                    MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                    Exit Sub
                                End Try

                            End If
                            ' Progress follows the same rule as score mode: the bar shows Int(i(1)
                            ' / i(0) * 100) and stops moving at BarMax.
                            i(1) = i(1) + 1
                            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                                Me.XtraProgressBar1.BarValue = Int((i(1) / i(0)) * 100)
                                Me.XtraProgressBar1.TextBegin = dr("PersonCode") & " " & dr("FnameT") & "" & "    " & dr("LnameT") & "" & "...."
                                Me.XtraProgressBar1.BarPerformStep(False)
                            End If
                            Application.DoEvents()
                        Next

                    End If

                Else
                    ' ckrow is set True above and nothing in this handler changes it, so this
                    ' branch always runs when CheckBox1 is checked.
                    If ckrow = True Then
                        dstotal.Tables("Total").AcceptChanges()
                        For Each dr As DataRow In dstotal.Tables("Total").Rows
                            ' Only rows with a DBNull ckstatus are inserted, and they are written
                            ' with ckstatus 1. Rows that already have a status are passed over
                            ' without any write, but still count toward progress.
                            If IsDBNull(dr("ckstatus")) Then
                                Try
                                    '--------------------------
                                    cExecute = New connExecute("")
                                    cExecute.BeginTransaction()
                                    cmdsqlStr = " insert into EVP_MainEvolutionDorrebex(PersonID,yea_id,mon_id,set_id,mev_no,ID_Company,Finalpoint,Grade_Name,ckSave,ckstatus) values   (?,?,?,?,?,?,?,?,?,?) "
                                    cExecute.sqlStr = cmdsqlStr
                                    cExecute.cmdConnection()
                                    cExecute.sqlParameter_Value("@p1", "NM", dr("PersonID"))
                                    cExecute.sqlParameter_Value("@p2", "NM", mccYear.Value)
                                    cExecute.sqlParameter_Value("@p3", "NM", mccMonth.Value)
                                    cExecute.sqlParameter_Value("@p4", "NM", mccEvolution.Value)
                                    cExecute.sqlParameter_Value("@p5", "C", mccMev_No.Value)
                                    cExecute.sqlParameter_Value("@p6", "NM", CompanyID)
                                    cExecute.sqlParameter_Value("@p7", "NM", dr("Finalpoint"))
                                    cExecute.sqlParameter_Value("@p8", "C", dr("Grade_Name"))
                                    cExecute.sqlParameter_Value("@p9", "B", 1)
                                    cExecute.sqlParameter_Value("@p10", "B", 1)
                                    cExecute.Transaction()
                                    cExecute.ExecuteNonQuery("")
                                    cExecute.Commit()
                                    cExecute = Nothing
                                    '-------------------------
                                Catch ex As Exception

                                    cExecute.Rollback()
                                    xgp1.Visible = False
                                    xgp2.Visible = False
                                    MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้ ", "แจ้งเตือน")
                                    Exit Sub
                                End Try
                            End If
                            ' The ratio divides by i(0), the Getscore row count taken before the
                            ' mode was chosen.
                            i(1) = i(1) + 1
                            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                                Me.XtraProgressBar1.BarValue = Int((i(1) / i(0)) * 100)
                                Me.XtraProgressBar1.TextBegin = dr("PersonCode") & " " & dr("FnameT") & "" & "    " & dr("LnameT") & "" & "...."
                                Me.XtraProgressBar1.BarPerformStep(False)
                            End If
                            Application.DoEvents()
                        Next
                    End If


                End If
                ' Reached only when every row is processed; each Exit Sub above hides both
                ' panels itself before returning.
                xgp1.Visible = False
                xgp2.Visible = False
                ' Shown only after every row in the chosen mode was written without an exception.
                MessageBox.Show("บันทึกสำเร็จ", "ยืนยัน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Grades every live Getscore row from the ShowDetail ranges, then counts how many rows fall
    ''' under each grade. The grades it sets are what Button6_Click checks for and saves.
    ''' </summary>
    Private Sub btnCalT_Score_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalT_Score.Click

        ' Every ShowDetail range needs both S_Score and E_Score; one empty bound stops the
        ' calculation before any control is changed.
        For Each dr As DataRow In dsShow.Tables("ShowDetail").Rows
            If dr("S_Score") & "" = "" Or dr("E_Score") & "" = "" Then
                MessageBox.Show("กรุณาใส่ช่วงคะแนนให้ครบ", "ข้อความ")
                Exit Sub
            End If
        Next
        ' Locks the range settings and unlocks the grids and action buttons, including the save
        ' button Button6. This happens even when GridEX2 is empty and no grading follows.
        GroupBox1.Enabled = False
        grd_Detail.Enabled = True
        GridEX2.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button6.Enabled = True
        If GridEX2.RowCount = 0 Then
            Exit Sub
        Else
            For Each dr In ds.Tables("Getscore").Rows
                If dr.RowState = DataRowState.Deleted Then
                    Continue For
                Else
                    ' The radio buttons choose which score is graded: T_Score when rdbTscore is
                    ' checked, Finalpoint when rdbFinal is.
                    If rdbTscore.Checked = True Then
                        ck = CkScore(dr("T_Score"))
                    ElseIf rdbFinal.Checked = True Then
                        ck = CkScore(dr("Finalpoint"))
                    End If

                    ' Only the first row CkScore returns is used, so where ranges overlap the
                    ' grade comes from whichever row comes first. With no match, Grade_Name and
                    ' UseGrade keep their old values, and an empty Grade_Name then blocks
                    ' Button6_Click.
                    If ck.Count > 0 Then
                        dr("Grade_Name") = ck(0)("Grade") & ""
                        dr("UseGrade") = ck(0)("Grade") & ""
                    End If


                End If
            Next
            ' Runs after every Getscore row has been graded, so each count reflects the grades
            ' just set.
            For Each dr In dsShow.Tables("ShowDetail").Rows
                If dr.RowState = DataRowState.Deleted Then
                    Continue For
                Else
                    ' Each grade's Amount is the number of rows CkCount1 returns for it. For
                    ' example, grades A, B and C matched by 2, 5 and 1 rows get Amounts 2, 5 and
                    ' 1.
                    ckCount = CkCount1(dr("Grade"))
                    dr("Amount") = ckCount.Count

                End If
            Next

            ' Label21 shows the sum of the Amount column as GridEX3 totals it; with the counts
            ' above that is 2 + 5 + 1 = 8.
            Me.Label21.Text = GridEX3.GetTotal(GridEX3.RootTable.Columns("Amount"), Janus.Windows.GridEX.AggregateFunction.Sum)

        End If

    End Sub

End Class
