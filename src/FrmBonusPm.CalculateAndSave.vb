' Computes a bonus for each row of GridEX1 and saves or forwards the results. Button5_Click walks
' the grid from its first row, looks up each person's TypeProcessSalary in PNT_Person, writes
' increaseA, TotalA, increaseB and AmountBonus back into rows of type M or D, then shows the
' AmountBonus column sum. SaveTmpBonus walks the same rows and writes them to PRT_TmpBonus under
' PersonID, today's date and BMax, with one transaction per row. btnToPayroll_Click asks for
' confirmation, can call SaveHistoryBonus, and passes a person-filter subquery, the chosen record
' date and the order value to a new FrmSenTopayroll. Both loops depend on the grid cursor, so
' GetValue and SetValue act on whichever row MoveFirst/MoveNext last reached.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Janus.Windows.GridEX

Partial Public Class FrmBonusPm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTotalBonus As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' i is the row counter for Button5_Click's loop; it only counts iterations, while the grid
    ''' cursor decides which row is read and written.
    ''' </summary>
    Dim i, ck As Integer

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim drA As DataRow
        If GridEX1.RowCount = 0 Then Exit Sub
        ' UpdateData pushes any cell still being edited into the grid's data, so the calculation
        ' reads what the user just typed.
        GridEX1.UpdateData()
        Dim ks1 As Double
        Dim increaseB As Double
        Dim increaseA As Double
        Dim TotalA As Double
        GridEX1.MoveFirst()
        For i = 0 To GridEX1.RowCount - 1
            sql = "select TypeProcessSalary from PNT_Person where  personid = " & Val(GridEX1.GetValue("PersonID")) & " "
            ' Clearing the cached table keeps the previous person's row from being read; the Try
            ' absorbs the first call, when the table does not exist yet.
            Try : ds.Tables("TypeProcessSalary").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sql, "TypeProcessSalary")
            ' Only the first returned row is read, so the PersonID must exist in PNT_Person or
            ' this line throws and ends the handler.
            TypeProcessSalary = ds.Tables("TypeProcessSalary").Rows(0).Item("TypeProcessSalary")
            ' Under Option Compare Text these Case matches and the Unit comparisons below ignore
            ' letter case, so "m" is handled like "M"; any other type leaves the row unchanged.
            Select Case TypeProcessSalary
                Case "M"
                    If GridEX1.GetValue("Unit") = "(%)" Then
                        ' Full year of service. Example: Salary 20000, AmountA 5, Amount 150 gives
                        ' increaseA 1000, TotalA 21000, increaseB 200 * 50 = 10000 and AmountBonus
                        ' 30000.
                        If GridEX1.GetValue("workday") >= 365 Then
                            Dim ksA As Double
                            Dim ksB As Double
                            ' A cell that cannot convert to Double, such as an empty one, counts
                            ' as 0 instead of aborting the loop.
                            Try : ksA = GridEX1.GetValue("Salary") : Catch ex As Exception : ksA = 0 : End Try
                            Try : ksB = GridEX1.GetValue("Amount") : Catch ex As Exception : ksB = 0 : End Try
                            increaseA = ksA / 100 * GridEX1.GetValue("AmountA")
                            GridEX1.SetValue("increaseA", increaseA)
                            ' TotalA is built from the increaseA cell just written, so it matches
                            ' what the grid shows.
                            TotalA = GridEX1.GetValue("increaseA") + ksA
                            GridEX1.SetValue("TotalA", TotalA)
                            increaseB = ksA / 100 * (ksB - 100)
                            GridEX1.SetValue("increaseB", increaseB)
                            ks1 = ksA + increaseB
                            GridEX1.SetValue("AmountBonus", ks1)
                        ElseIf GridEX1.GetValue("workday") >= 120 And GridEX1.GetValue("workday") < 365 Then
                            Dim ksA As Double
                            Dim ksB As Double
                            Try : ksA = GridEX1.GetValue("Salary") : Catch ex As Exception : ksA = 0 : End Try
                            Try : ksB = GridEX1.GetValue("Amount") : Catch ex As Exception : ksB = 0 : End Try
                            increaseA = ksA / 100 * GridEX1.GetValue("AmountA") * (GridEX1.GetValue("workday") / 365)
                            GridEX1.SetValue("increaseA", increaseA)
                            TotalA = GridEX1.GetValue("increaseA") + ksA
                            GridEX1.SetValue("TotalA", TotalA)
                            increaseB = (ksA / 100 * (ksB - 100)) * (GridEX1.GetValue("workday") / 365)
                            GridEX1.SetValue("increaseB", increaseB)
                            ks1 = ksA + increaseB
                            GridEX1.SetValue("AmountBonus", ks1)
                        Else
                            Dim ksA As Double
                            Dim ksB As Double
                            Try : ksA = GridEX1.GetValue("Salary") : Catch ex As Exception : ksA = 0 : End Try
                            Try : ksB = GridEX1.GetValue("Amount") : Catch ex As Exception : ksB = 0 : End Try
                            GridEX1.SetValue("increaseA", 0)
                            GridEX1.SetValue("TotalA", ksA)
                            GridEX1.SetValue("increaseB", 0)
                            GridEX1.SetValue("AmountBonus", ksA)
                        End If
                    ElseIf GridEX1.GetValue("Unit") = "บาท" Then
                        ' For this unit the Amount cell is copied unchanged as the bonus; a Unit
                        ' matching neither value leaves AmountBonus as it was.
                        GridEX1.SetValue("AmountBonus", GridEX1.GetValue("Amount"))
                    End If
                Case "D"
                    If GridEX1.GetValue("Unit") = "(%)" Then
                        Dim ks3 As Double
                        ' CDbl throws on blank or non-numeric text, which ends the handler with
                        ' earlier rows already updated and txtTotalBonus not refreshed.
                        ks3 = CDbl(TextBox1.Text)

                        Dim ksA As Double
                        Dim ksB As Double
                        Try : ksA = GridEX1.GetValue("Salary") : Catch ex As Exception : ksA = 0 : End Try
                        Try : ksB = GridEX1.GetValue("Amount") : Catch ex As Exception : ksB = 0 : End Try
                        ' Salary times the TextBox1 factor times Amount percent. Example: Salary
                        ' 500, factor 30, Amount 120 gives 500 * 30 * 1.2 = 18000.
                        ks1 = ksA * ks3 * (ksB / 100)
                        GridEX1.SetValue("AmountBonus", ks1)
                    ElseIf GridEX1.GetValue("Unit") = "บาท" Then
                        GridEX1.SetValue("AmountBonus", GridEX1.GetValue("Amount"))
                    End If

            End Select
            ' MoveNext keeps the cursor in step with the counter; without it every iteration would
            ' overwrite the first row.
            GridEX1.MoveNext()
        Next i
        GridEX1.UpdateData()
        ' Sums AmountBonus over the grid's rows, so 18000 plus 24000 shows as "42,000.00".
        txtTotalBonus.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns("AmountBonus"), Janus.Windows.GridEX.AggregateFunction.Sum), "#,###.00")
    End Sub

#Region "Create Where"
    Private Sub btnToPayroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToPayroll.Click
        ' A record date is required because it becomes WhRecDate for the payroll form.
        If mccRecDate.Text = "" Then
            MsgBox("กรุณาเลือกวันที่บันทึกและครั้งที่!!!")
            Exit Sub
        End If
        If MsgBox("ต้องการส่งจำนวนเงินโบนัสไปยัง รายการได้เพิ่มเติม และ ต้องการบันทึก ประวัติการให้โบนัส", MsgBoxStyle.YesNo, "ยืนยัน") <> MsgBoxResult.Yes Then Exit Sub
        ' History is saved before the payroll form opens, so it is kept even if the later steps
        ' fail.
        If CheckBox2.Checked = True Then
            SaveHistoryBonus()
        End If
        Dim CmpNameID As String
        Dim WhToPayroll As String
        ' The PersonID query is wrapped in parentheses so it can be embedded as a subquery; its
        ' filter is the WhereUser and WhereCompany strings joined after the Where keyword.
        WhToPayroll = " ( SELECT DISTINCT PNT_Person.PersonID FROM  PRT_DataPay INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & CmpNameID & WhereCompany & "   ) "
        ' ChkForm is set before the payroll form is created and shown, so code it runs on creation
        ' or load already sees "CalBonus".
        ChkForm = "CalBonus"
        Dim _FrmSenTopayroll As New FrmSenTopayroll
        _FrmSenTopayroll.WhToPayroll = WhToPayroll
        _FrmSenTopayroll.WhRecDate = ConvertDate(mccRecDate.Text)
        _FrmSenTopayroll.WhOrd = mccOrd.Text
        ' Show is modeless, so this handler returns at once while the payroll form stays open.
        _FrmSenTopayroll.Show()
    End Sub
#End Region

    ''' <summary>
    ''' Writes every grid row to PRT_TmpBonus. When chksav is "Y" it only updates; otherwise it
    ''' looks for a row with the same PersonID, RecDate and Ord and inserts or updates accordingly.
    ''' </summary>
    Private Sub SaveTmpBonus()
        Dim iRow As Integer
        Dim RecDate As String
        ' The date is taken once before the loop, so every row of one run shares the same RecDate;
        ' the text goes back through CDate, which reads it with the same culture that formatted
        ' it.
        RecDate = Format(Now, "dd/MMM/yyyy")
        GridEX1.MoveFirst()
        For iRow = 0 To GridEX1.RowCount - 1
            ' Each row gets its own connExecute and transaction, so a failure rolls back only that
            ' row and the loop goes on.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                ' In this mode a row with no matching PersonID, RecDate and Ord is not inserted;
                ' the update just changes nothing.
                If chksav = "Y" Then
                    Try
                        sqlStr = " update PRT_TmpBonus set PRT_TmpBonus.AmountBonus = ?,  PRT_TmpBonus.Bmemo = ?,Yr=? , Amount = ? , TBonusRate = ? , TUnit =? , TGrade = ?,workday=?,Score_=?,GradePlanA=?,GradePlanB=?,increaseA=?,increaseB=?,TotalA=?,TotalB=?   where PersonID = ? and RecDate = ?  and Ord =? "
                        ' In every branch the statement text is assigned before cmdConnection, the
                        ' parameters follow, and Transaction comes before ExecuteNonQuery and
                        ' Commit.
                        cExecute.sqlStr = sqlStr
                        cExecute.cmdConnection()
                        ' Each sqlParameter_Value call fills the ? in the same position, so calls
                        ' must follow the column order of the statement. "##0.##" keeps at most
                        ' two decimals, e.g. 1234.567 becomes "1234.57".
                        cExecute.sqlParameter_Value("@p1", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                        cExecute.sqlParameter_Value("@p2", "C", txtMemo.Text & "")
                        cExecute.sqlParameter_Value("@p3", "C", GridEX1.GetValue("Yr") & "")
                        cExecute.sqlParameter_Value("@p4", "NM", Format(Val(GridEX1.GetValue("Amount")), "##0.##"))
                        cExecute.sqlParameter_Value("@p5", "NM", GridEX1.GetValue("BonusRate"))
                        cExecute.sqlParameter_Value("@p6", "C", GridEX1.GetValue("Unit") & "")
                        cExecute.sqlParameter_Value("@p7", "C", GridEX1.GetValue("Grade") & "")
                        cExecute.sqlParameter_Value("@p8", "I", Val(GridEX1.GetValue("workday")))
                        ' Appending "" turns a null cell into text, which Val reads as 0.
                        cExecute.sqlParameter_Value("@p9", "NM", Val(GridEX1.GetValue("Score_") & ""))
                        cExecute.sqlParameter_Value("@p10", "C", GridEX1.GetValue("GradePlanA") & "")
                        ' GradePlanB takes the same Grade value as TGrade.
                        cExecute.sqlParameter_Value("@p11", "C", GridEX1.GetValue("Grade") & "")
                        cExecute.sqlParameter_Value("@p12", "NM", Val(GridEX1.GetValue("increaseA")))
                        cExecute.sqlParameter_Value("@p13", "NM", Val(GridEX1.GetValue("increaseB")))
                        cExecute.sqlParameter_Value("@p14", "NM", Val(GridEX1.GetValue("TotalA")))
                        ' TotalB takes the same AmountBonus value as the first parameter.
                        cExecute.sqlParameter_Value("@p15", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                        cExecute.sqlParameter_Value("@p16", "NM", Val(GridEX1.GetValue("PersonID")))
                        cExecute.sqlParameter_Value("@p17", "D", ConvertDate(CDate(RecDate)))
                        ' BMax supplies Ord, the third part of the row key.
                        cExecute.sqlParameter_Value("@p18", "I", BMax)
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    Catch ex As Exception
                        ' The rollback undoes only this row, and the message box waits for the
                        ' user before the next row is processed.
                        cExecute.Rollback()
                        MsgBox(ex.Message)
                    End Try
                Else
                    ' PersonID passes through Val and BMax has its quotes doubled before both are
                    ' placed in the query text; RecDate is converted directly here, without CDate.
                    sql = "select * from PRT_TmpBonus where PersonID = " & Val(GridEX1.GetValue("PersonID")) & " and RecDate = '" & ConvertDate(RecDate) & "' and ord = '" & Replace(BMax, "'", "''") & "'"
                    Try : ds.Tables("ck").Clear() : Catch ex As Exception : End Try
                    da.GetDataset(ds, sql, "ck")
                    ' No matching row means an insert; otherwise the same update as in the chksav
                    ' branch runs.
                    If ds.Tables("ck").Rows.Count = 0 Then
                        Try
                            ' The insert lists PersonID, Ord and RecDate first, so the key values
                            ' are the first four parameters rather than the last three.
                            sqlStr = "Insert into PRT_TmpBonus ( PRT_TmpBonus.PersonID,PRT_TmpBonus.AmountBonus,PRT_TmpBonus.Ord,PRT_TmpBonus.RecDate,  PRT_TmpBonus.Bmemo , Yr ,Amount , TBonusRate , TUnit , TGrade,workday,Score_,GradePlanA,GradePlanB,increaseA,increaseB,TotalA,TotalB  ) values  (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cExecute.sqlStr = sqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", GridEX1.GetValue("PersonID"))
                            cExecute.sqlParameter_Value("@p2", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                            cExecute.sqlParameter_Value("@p3", "I", BMax)
                            cExecute.sqlParameter_Value("@p4", "D", ConvertDate(CDate(RecDate)))
                            cExecute.sqlParameter_Value("@p5", "C", txtMemo.Text & "")
                            cExecute.sqlParameter_Value("@p6", "C", GridEX1.GetValue("Yr"))
                            cExecute.sqlParameter_Value("@p7", "NM", Format(Val(GridEX1.GetValue("Amount")), "##0.##"))
                            cExecute.sqlParameter_Value("@p8", "NM", GridEX1.GetValue("BonusRate"))
                            cExecute.sqlParameter_Value("@p9", "C", GridEX1.GetValue("Unit") & "")
                            cExecute.sqlParameter_Value("@p10", "C", GridEX1.GetValue("Grade") & "")
                            cExecute.sqlParameter_Value("@p11", "I", Val(GridEX1.GetValue("workday")))
                            cExecute.sqlParameter_Value("@p12", "NM", Val(GridEX1.GetValue("Score_") & ""))
                            cExecute.sqlParameter_Value("@p13", "C", GridEX1.GetValue("GradePlanA") & "")
                            cExecute.sqlParameter_Value("@p14", "C", GridEX1.GetValue("Grade") & "")
                            cExecute.sqlParameter_Value("@p15", "NM", Val(GridEX1.GetValue("increaseA")))
                            cExecute.sqlParameter_Value("@p16", "NM", Val(GridEX1.GetValue("increaseB")))
                            cExecute.sqlParameter_Value("@p17", "NM", Val(GridEX1.GetValue("TotalA")))
                            cExecute.sqlParameter_Value("@p18", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()
                        Catch ex As Exception
                            cExecute.Rollback()
                            MsgBox(ex.Message)
                        End Try
                    Else
                        Try
                            ' Same statement and parameter order as the chksav update, so a change
                            ' to one should be made to both.
                            sqlStr = " update PRT_TmpBonus set PRT_TmpBonus.AmountBonus = ?,  PRT_TmpBonus.Bmemo = ?,Yr=? , Amount = ? , TBonusRate = ? , TUnit =? , TGrade = ?,workday=?,Score_=?,GradePlanA=?,GradePlanB=?,increaseA=?,increaseB=?,TotalA=?,TotalB=?   where PersonID = ? and RecDate = ?  and Ord =? "
                            cExecute.sqlStr = sqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                            cExecute.sqlParameter_Value("@p2", "C", txtMemo.Text & "")
                            cExecute.sqlParameter_Value("@p3", "C", GridEX1.GetValue("Yr") & "")
                            cExecute.sqlParameter_Value("@p4", "NM", Format(Val(GridEX1.GetValue("Amount")), "##0.##"))
                            cExecute.sqlParameter_Value("@p5", "NM", GridEX1.GetValue("BonusRate"))
                            cExecute.sqlParameter_Value("@p6", "C", GridEX1.GetValue("Unit") & "")
                            cExecute.sqlParameter_Value("@p7", "C", GridEX1.GetValue("Grade") & "")
                            cExecute.sqlParameter_Value("@p8", "I", Val(GridEX1.GetValue("workday")))
                            cExecute.sqlParameter_Value("@p9", "NM", Val(GridEX1.GetValue("Score_") & ""))
                            cExecute.sqlParameter_Value("@p10", "C", GridEX1.GetValue("GradePlanA") & "")
                            cExecute.sqlParameter_Value("@p11", "C", GridEX1.GetValue("Grade") & "")
                            cExecute.sqlParameter_Value("@p12", "NM", Val(GridEX1.GetValue("increaseA")))
                            cExecute.sqlParameter_Value("@p13", "NM", Val(GridEX1.GetValue("increaseB")))
                            cExecute.sqlParameter_Value("@p14", "NM", Val(GridEX1.GetValue("TotalA")))
                            cExecute.sqlParameter_Value("@p15", "NM", Format(GridEX1.GetValue("AmountBonus"), "##0.##"))
                            cExecute.sqlParameter_Value("@p16", "NM", Val(GridEX1.GetValue("PersonID")))
                            cExecute.sqlParameter_Value("@p17", "D", ConvertDate(CDate(RecDate)))
                            cExecute.sqlParameter_Value("@p18", "I", BMax)
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()
                        Catch ex As Exception
                            cExecute.Rollback()
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
            Catch ex As Exception
                ' Catches errors outside the statement blocks, such as a failed lookup; no
                ' rollback happens here and the loop moves on.
                MsgBox(ex.Message)
            End Try
            ' Advancing in both success and failure paths keeps the cursor aligned with iRow.
            GridEX1.MoveNext()
        Next iRow
    End Sub
End Class
