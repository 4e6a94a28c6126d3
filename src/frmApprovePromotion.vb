' Saves the promotion approvals listed in the grid to PRT_EvaApprove, one database transaction per
' person, while a progress bar and two panels show the work. SaveData walks the grid row by row
' and looks each PersonID up in the in-memory ds tables EvaApproveData and EvaData. It inserts a
' new approval when EvaApproveData has no row for that person and updates the stored one
' otherwise. Almost every column value comes from the EvaData row; Remark comes from the grid and
' NumberEva from ComboBox1. Only checked rows that are newly inserted go on to the two history
' calls. Option Compare Text makes string comparisons in this file, such as the test of saveError
' at the end, ignore case.
Option Compare Text

Partial Public Class frmApprovePromotion
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds the EvaApproveData and EvaData tables that SaveData filters by PersonID. Both must be
	''' loaded before SaveData runs, and every PersonID in the grid needs a row in EvaData, because
	''' each save reads rowValidate(0).
	''' </summary>
	Private ds As DataSet

	''' <summary>
	''' Lists the people to save. Column 0 holds the value compared with True to choose a branch,
	''' and PersonID and Remark are read from the current row as SaveData moves through the grid.
	''' </summary>
	Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
	''' <summary>
	''' Shown together with xgp2 while SaveData runs and hidden again when the loop ends.
	''' </summary>
	Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
	''' <summary>
	''' Updated after each grid row with the share of rows processed, as a percentage.
	''' </summary>
	Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
	Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel
	Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
	''' <summary>
	''' Its text is sent as NumberEva: as a value in the inserts, and as one of the four keys the
	''' updates match on.
	''' </summary>
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

	''' <summary>
	''' Writes every grid row to PRT_EvaApprove, each in its own connection and transaction. A
	''' failing row is rolled back alone, while rows before and after it stay committed. Errors do
	''' not stop the loop; the message box at the end reports either success or an error.
	''' </summary>
	Sub SaveData()
        Dim Year As String = Me.cmbYear.Text

        GetEvacheck()

        XtraProgressBar1.BarValue = 0
        ' c(0) is the total row count and c(1) the number of rows processed so far; their ratio
        ' drives the progress bar.
        Dim c(2) As Long
        c(0) = 0
        c(1) = 0
        c(2) = 0
        c(0) = GridEX1.RowCount
        xgp1.Visible = True
        xgp2.Visible = True

        ' Repaints the form so the panels and the reset bar appear before the long loop starts.
        Me.Refresh()
        ' Pushes pending grid edits before any values are read, then moves to the first row, which
        ' GetValue reads from.
        GridEX1.UpdateData()
        GridEX1.MoveFirst()
        ' PersonID of the last person handled. A row whose PersonID equals it is skipped, so only
        ' repeats that directly follow each other are caught. It starts at 0, so a first row with
        ' PersonID 0 would also be skipped.
        Dim xPerson As Integer
        Dim row(), rowValidate() As DataRow
        Dim saveError As String = ""
        ' The count is fixed when the loop starts. GetValue always reads the grid's current row,
        ' and the MoveNext at the end of each pass advances it.
        For i As Integer = 0 To GridEX1.RowCount - 1
            ' Checked and unchecked rows write the same columns. The only difference is that a
            ' checked row that gets inserted also calls the two history methods.
            If GridEX1.GetValue(0) = True Then
                ' The filter is built by joining the raw PersonID into the expression, so it
                ' relies on PersonID being numeric. No match in EvaApproveData leads to an insert,
                ' and any match leads to an update.
                row = ds.Tables("EvaApproveData").Select("Personid=" & GridEX1.GetValue("PersonID"))
                rowValidate = ds.Tables("EvaData").Select("Personid=" & GridEX1.GetValue("PersonID"))

                If xPerson <> GridEX1.GetValue("PersonID") Then
                    If row.Length = 0 Then
                        Dim saved As Boolean = False

                        Try
                            ' A new connExecute per row keeps each person's write in its own
                            ' transaction. The steps run in this order: BeginTransaction, set
                            ' sqlStr, cmdConnection, add the parameters, Transaction,
                            ' ExecuteNonQuery, Commit.
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            cmdsqlStr = "Insert Into PRT_EvaApprove(EvaYear,NumberEva,Rank_no,PersonID,LevelID,Cmb1ID,Cmb2ID,Cmb3ID,PositionID,ServiceYear,YearAge,y1,y2,y3,y4,y5,ForPromotion,CompanyID,Group_,LevelName,Cmb1Name,Cmb2Name,Cmb3Name,PositionName,LevelcurrentYear,EvaluationCheck_ID,LevelNewID,LevelNewName,y6,SalaryBase,NewSalary,NewSalaryRound,Remark)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()

                            ' These calls follow the order of the 33 columns in the insert, p1 to
                            ' p33. A new column needs its ? and its call at the same position.
                            ' EvaYear comes from the EvaData row, not from cmbYear.
                            cExecute.sqlParameter_Value("@p1", "C", rowValidate(0).Item("EvaYear"))
                            cExecute.sqlParameter_Value("@p2", "NM", ComboBox1.Text)
                            cExecute.sqlParameter_Value("@p3", "NM", rowValidate(0).Item("Rank_no"))
                            cExecute.sqlParameter_Value("@p4", "NM", rowValidate(0).Item("PersonID"))
                            cExecute.sqlParameter_Value("@p5", "NM", rowValidate(0).Item("LevelID"))
                            cExecute.sqlParameter_Value("@p6", "NM", rowValidate(0).Item("cmb1ID"))
                            cExecute.sqlParameter_Value("@p7", "NM", rowValidate(0).Item("cmb2ID"))
                            cExecute.sqlParameter_Value("@p8", "NM", rowValidate(0).Item("cmb3ID"))
                            cExecute.sqlParameter_Value("@p9", "NM", rowValidate(0).Item("PositionID"))
                            cExecute.sqlParameter_Value("@p10", "NV", rowValidate(0).Item("ServiceYear"))
                            cExecute.sqlParameter_Value("@p11", "NV", rowValidate(0).Item("YearAge"))
                            cExecute.sqlParameter_Value("@p12", "NV", rowValidate(0).Item("y1"))
                            cExecute.sqlParameter_Value("@p13", "NV", rowValidate(0).Item("y2"))
                            cExecute.sqlParameter_Value("@p14", "NV", rowValidate(0).Item("y3"))
                            cExecute.sqlParameter_Value("@p15", "NV", rowValidate(0).Item("y4"))
                            cExecute.sqlParameter_Value("@p16", "NV", rowValidate(0).Item("y5"))
                            cExecute.sqlParameter_Value("@p17", "NV", rowValidate(0).Item("ForPromotion"))
                            cExecute.sqlParameter_Value("@p18", "NM", rowValidate(0).Item("CompanyID"))
                            cExecute.sqlParameter_Value("@p19", "C", rowValidate(0).Item("Group_"))
                            cExecute.sqlParameter_Value("@p20", "NV", rowValidate(0).Item("LevelName"))
                            cExecute.sqlParameter_Value("@p21", "NV", rowValidate(0).Item("Cmb1Name"))
                            cExecute.sqlParameter_Value("@p22", "NV", rowValidate(0).Item("Cmb2Name"))
                            cExecute.sqlParameter_Value("@p23", "NV", rowValidate(0).Item("Cmb3Name"))
                            cExecute.sqlParameter_Value("@p24", "NV", rowValidate(0).Item("PositionName"))
                            cExecute.sqlParameter_Value("@p25", "NM", rowValidate(0).Item("LevelcurrentYear"))
                            cExecute.sqlParameter_Value("@p26", "NM", rowValidate(0).Item("EvaluationCheck_ID"))
                            ' The EvaData column is NewLevelID, while the table column it fills is
                            ' LevelNewID.
                            cExecute.sqlParameter_Value("@p27", "NM", rowValidate(0).Item("NewLevelID"))
                            cExecute.sqlParameter_Value("@p28", "NV", rowValidate(0).Item("LevelNewName"))
                            cExecute.sqlParameter_Value("@p29", "NV", rowValidate(0).Item("y6"))
                            cExecute.sqlParameter_Value("@p30", "DO", rowValidate(0).Item("SalaryBase"))
                            cExecute.sqlParameter_Value("@p31", "DO", rowValidate(0).Item("NewSalary"))
                            cExecute.sqlParameter_Value("@p32", "DO", rowValidate(0).Item("NewSalaryRound"))
                            ' Remark is the only value taken from the grid; everything else in
                            ' this insert comes from the EvaData row or from ComboBox1.
                            cExecute.sqlParameter_Value("@p33", "NV", GridEX1.GetValue("Remark"))

                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            cExecute.Commit()
                            ' Set only after Commit returns, so an exception at any earlier step
                            ' leaves it False and the history calls below are skipped.
                            saved = True

                        Catch ex As Exception
                            ' The error is recorded; the loop goes on with the next row and the
                            ' message is shown at the end.
                            saveError = ex.Message
                            cExecute.Rollback()
                        End Try
                        ' The history calls run outside the try block and its transaction, and only
                        ' when the insert committed.
                        If saved Then
                            ' Receives the new level, the person and the current level. The next
                            ' call receives the rounded new salary and the person.
                            InsertHistoryTranfer(rowValidate(0).Item("NewLevelID"), rowValidate(0).Item("PersonID"), rowValidate(0).Item("LevelID"))
                            InsertHistoryChangeSalary(rowValidate(0).Item("NewSalaryRound"), rowValidate(0).Item("PersonID"))
                        End If
                        ' Recorded even when the insert failed, so a row for the same person
                        ' directly after this one is skipped as well.
                        xPerson = rowValidate(0).Item("PersonID")
                    Else
                        Try
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            ' Rewrites only the result columns; LevelID, the cmb and position IDs
                            ' and their names keep the values stored at insert. The row is matched
                            ' on PersonID, EvaYear, NumberEva and CompanyID, so a stored row with
                            ' another NumberEva is left unchanged, even though EvaApproveData was
                            ' matched on PersonID alone.
                            cmdsqlStr = "Update PRT_EvaApprove set Rank_no=?,y1=?,y2=?,y3=?,y4=?,y5=?,ForPromotion=?,Group_=?,LevelcurrentYear=?,LevelNewID=?,LevelNewName=?,y6=?,SalaryBase=?,NewSalary=?,NewSalaryRound=? ,Remark=? where PersonID = ? and EvaYear = ? and NumberEva = ? and CompanyID = ?"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()

                            ' p1 to p16 are the SET values in column order, and p17 to p20 are the
                            ' four WHERE keys in order.
                            cExecute.sqlParameter_Value("@p1", "NM", rowValidate(0).Item("Rank_no"))
                            cExecute.sqlParameter_Value("@p2", "NV", rowValidate(0).Item("y1"))
                            cExecute.sqlParameter_Value("@p3", "NV", rowValidate(0).Item("y2"))
                            cExecute.sqlParameter_Value("@p4", "NV", rowValidate(0).Item("y3"))
                            cExecute.sqlParameter_Value("@p5", "NV", rowValidate(0).Item("y4"))
                            cExecute.sqlParameter_Value("@p6", "NV", rowValidate(0).Item("y5"))
                            cExecute.sqlParameter_Value("@p7", "NV", rowValidate(0).Item("ForPromotion"))
                            cExecute.sqlParameter_Value("@p8", "C", rowValidate(0).Item("Group_"))
                            cExecute.sqlParameter_Value("@p9", "NM", rowValidate(0).Item("LevelcurrentYear"))
                            cExecute.sqlParameter_Value("@p10", "NM", rowValidate(0).Item("NewLevelID"))
                            cExecute.sqlParameter_Value("@p11", "NV", rowValidate(0).Item("LevelNewName"))
                            cExecute.sqlParameter_Value("@p12", "NV", rowValidate(0).Item("y6"))
                            cExecute.sqlParameter_Value("@p13", "DO", rowValidate(0).Item("SalaryBase"))
                            cExecute.sqlParameter_Value("@p14", "DO", rowValidate(0).Item("NewSalary"))
                            cExecute.sqlParameter_Value("@p15", "DO", rowValidate(0).Item("NewSalaryRound"))
                            cExecute.sqlParameter_Value("@p16", "NV", GridEX1.GetValue("Remark"))
                            cExecute.sqlParameter_Value("@p17", "NM", rowValidate(0).Item("PersonID"))
                            cExecute.sqlParameter_Value("@p18", "C", rowValidate(0).Item("EvaYear"))
                            cExecute.sqlParameter_Value("@p19", "NM", ComboBox1.Text)
                            cExecute.sqlParameter_Value("@p20", "NM", rowValidate(0).Item("CompanyID"))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()

                        Catch ex As Exception
                            ' Only the latest message survives; a later failure overwrites an
                            ' earlier one.
                            saveError = ex.Message
                            cExecute.Rollback()
                        End Try

                        xPerson = rowValidate(0).Item("PersonID")
                    End If
                End If
            Else

                ' Same two lookups as the checked branch, made for rows whose column 0 is not
                ' True.
                row = ds.Tables("EvaApproveData").Select("Personid=" & GridEX1.GetValue("PersonID"))
                rowValidate = ds.Tables("EvaData").Select("Personid=" & GridEX1.GetValue("PersonID"))
                If xPerson <> GridEX1.GetValue("PersonID") Then
                    If row.Length = 0 Then
                        Try
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            ' Same insert and parameter order as the checked branch, but no saved
                            ' flag is kept and no history calls follow.
                            cmdsqlStr = "Insert Into PRT_EvaApprove(EvaYear,NumberEva,Rank_no,PersonID,LevelID,Cmb1ID,Cmb2ID,Cmb3ID,PositionID,ServiceYear,YearAge,y1,y2,y3,y4,y5,ForPromotion,CompanyID,Group_,LevelName,Cmb1Name,Cmb2Name,Cmb3Name,PositionName,LevelcurrentYear,EvaluationCheck_ID,LevelNewID,LevelNewName,y6,SalaryBase,NewSalary,NewSalaryRound,Remark)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()

                            cExecute.sqlParameter_Value("@p1", "C", rowValidate(0).Item("EvaYear"))
                            cExecute.sqlParameter_Value("@p2", "NM", ComboBox1.Text)
                            cExecute.sqlParameter_Value("@p3", "NM", rowValidate(0).Item("Rank_no"))
                            cExecute.sqlParameter_Value("@p4", "NM", rowValidate(0).Item("PersonID"))
                            cExecute.sqlParameter_Value("@p5", "NM", rowValidate(0).Item("LevelID"))
                            cExecute.sqlParameter_Value("@p6", "NM", rowValidate(0).Item("cmb1ID"))
                            cExecute.sqlParameter_Value("@p7", "NM", rowValidate(0).Item("cmb2ID"))
                            cExecute.sqlParameter_Value("@p8", "NM", rowValidate(0).Item("cmb3ID"))
                            cExecute.sqlParameter_Value("@p9", "NM", rowValidate(0).Item("PositionID"))
                            cExecute.sqlParameter_Value("@p10", "NV", rowValidate(0).Item("ServiceYear"))
                            cExecute.sqlParameter_Value("@p11", "NV", rowValidate(0).Item("YearAge"))
                            cExecute.sqlParameter_Value("@p12", "NV", rowValidate(0).Item("y1"))
                            cExecute.sqlParameter_Value("@p13", "NV", rowValidate(0).Item("y2"))
                            cExecute.sqlParameter_Value("@p14", "NV", rowValidate(0).Item("y3"))
                            cExecute.sqlParameter_Value("@p15", "NV", rowValidate(0).Item("y4"))
                            cExecute.sqlParameter_Value("@p16", "NV", rowValidate(0).Item("y5"))
                            cExecute.sqlParameter_Value("@p17", "NV", rowValidate(0).Item("ForPromotion"))
                            cExecute.sqlParameter_Value("@p18", "NM", rowValidate(0).Item("CompanyID"))
                            cExecute.sqlParameter_Value("@p19", "C", rowValidate(0).Item("Group_"))
                            cExecute.sqlParameter_Value("@p20", "NV", rowValidate(0).Item("LevelName"))
                            cExecute.sqlParameter_Value("@p21", "NV", rowValidate(0).Item("Cmb1Name"))
                            cExecute.sqlParameter_Value("@p22", "NV", rowValidate(0).Item("Cmb2Name"))
                            cExecute.sqlParameter_Value("@p23", "NV", rowValidate(0).Item("Cmb3Name"))
                            cExecute.sqlParameter_Value("@p24", "NV", rowValidate(0).Item("PositionName"))
                            cExecute.sqlParameter_Value("@p25", "NM", rowValidate(0).Item("LevelcurrentYear"))
                            cExecute.sqlParameter_Value("@p26", "NM", rowValidate(0).Item("EvaluationCheck_ID"))
                            cExecute.sqlParameter_Value("@p27", "NM", rowValidate(0).Item("NewLevelID"))
                            cExecute.sqlParameter_Value("@p28", "NV", rowValidate(0).Item("LevelNewName"))
                            cExecute.sqlParameter_Value("@p29", "NV", rowValidate(0).Item("y6"))
                            cExecute.sqlParameter_Value("@p30", "DO", rowValidate(0).Item("SalaryBase"))
                            cExecute.sqlParameter_Value("@p31", "DO", rowValidate(0).Item("NewSalary"))
                            cExecute.sqlParameter_Value("@p32", "DO", rowValidate(0).Item("NewSalaryRound"))
                            cExecute.sqlParameter_Value("@p33", "NV", GridEX1.GetValue("Remark"))

                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            cExecute.Commit()

                        Catch ex As Exception
                            saveError = ex.Message
                            cExecute.Rollback()
                        End Try
                        ' As in the checked branch, the person is recorded whether or not the
                        ' insert committed.
                        xPerson = rowValidate(0).Item("PersonID")
                    Else
                        Try
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            ' Same update and the same four match keys as the checked branch.
                            cmdsqlStr = "Update PRT_EvaApprove set Rank_no=?,y1=?,y2=?,y3=?,y4=?,y5=?,ForPromotion=?,Group_=?,LevelcurrentYear=?,LevelNewID=?,LevelNewName=?,y6=?,SalaryBase=?,NewSalary=?,NewSalaryRound=?,Remark=? where PersonID = ? and EvaYear = ? and NumberEva = ? and CompanyID = ?"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()

                            cExecute.sqlParameter_Value("@p1", "NM", rowValidate(0).Item("Rank_no"))
                            cExecute.sqlParameter_Value("@p2", "NV", rowValidate(0).Item("y1"))
                            cExecute.sqlParameter_Value("@p3", "NV", rowValidate(0).Item("y2"))
                            cExecute.sqlParameter_Value("@p4", "NV", rowValidate(0).Item("y3"))
                            cExecute.sqlParameter_Value("@p5", "NV", rowValidate(0).Item("y4"))
                            cExecute.sqlParameter_Value("@p6", "NV", rowValidate(0).Item("y5"))
                            cExecute.sqlParameter_Value("@p7", "NV", rowValidate(0).Item("ForPromotion"))
                            cExecute.sqlParameter_Value("@p8", "C", rowValidate(0).Item("Group_"))
                            cExecute.sqlParameter_Value("@p9", "NM", rowValidate(0).Item("LevelcurrentYear"))
                            cExecute.sqlParameter_Value("@p10", "NM", rowValidate(0).Item("NewLevelID"))
                            cExecute.sqlParameter_Value("@p11", "NV", rowValidate(0).Item("LevelNewName"))
                            cExecute.sqlParameter_Value("@p12", "NV", rowValidate(0).Item("y6"))
                            cExecute.sqlParameter_Value("@p13", "DO", rowValidate(0).Item("SalaryBase"))
                            cExecute.sqlParameter_Value("@p14", "DO", rowValidate(0).Item("NewSalary"))
                            cExecute.sqlParameter_Value("@p15", "DO", rowValidate(0).Item("NewSalaryRound"))
                            cExecute.sqlParameter_Value("@p16", "NV", GridEX1.GetValue("Remark"))
                            cExecute.sqlParameter_Value("@p17", "NM", rowValidate(0).Item("PersonID"))
                            cExecute.sqlParameter_Value("@p18", "C", rowValidate(0).Item("EvaYear"))
                            cExecute.sqlParameter_Value("@p19", "NM", ComboBox1.Text)
                            cExecute.sqlParameter_Value("@p20", "NM", rowValidate(0).Item("CompanyID"))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()

                        Catch ex As Exception

                            saveError = ex.Message
                            cExecute.Rollback()

                        End Try
                        xPerson = rowValidate(0).Item("PersonID")
                    End If
                End If

            End If

            ' Lets the form handle pending messages so the panels and progress bar redraw while
            ' the loop holds the UI thread.
            Application.DoEvents()
            c(1) += 1

            ' Once the bar reaches BarMax, further updates are skipped.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of rows done, rounded down. With 3 rows the bar reads 33, then 66,
                ' then 100 after the last row. c(0) is never 0 here, because the loop body does
                ' not run for an empty grid.
                XtraProgressBar1.BarValue = Int(c(1) / c(0) * 100)
                XtraProgressBar1.TextBegin = "กำลังบันทึกข้อมูล...  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' Advances the grid's current row so the next pass reads the next person.
            GridEX1.MoveNext()
        Next
        ' Hides both panels once every row has been handled, whether or not any row failed.
        xgp1.Visible = False
        xgp2.Visible = False
        ' Shows the last error instead when some row failed and was rolled back.
        If saveError = "" Then
            ' Reached only when no row raised an error.
            MessageBox.Show("บันทึกสำเร็จ", "ข้อความ")
        Else
            MessageBox.Show(saveError, "ข้อความ")
        End If
	End Sub
End Class
