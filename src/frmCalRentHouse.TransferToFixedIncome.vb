' Moves pending house-rent amounts for a chosen date range into the fixed-income table as
' recurring income for one selected period. The OK handler first loads the income settings and the
' person list, then reads the rent rows not yet transferred for the exact StartRec/EndRec range.
' For each person it inserts or updates the PRT_AmountFix row under the TmpRentH income code, each
' write in its own transaction. After each write it flags the rent row as transferred and writes
' an allowance history entry, while a progress bar tracks the rows; failed rows are rolled back
' and reported in one closing message.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class frmCalRentHouse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the PersonData table, replaced on every GetPersonData call; the transfer loop reads
    ''' each person's ChangeDate from it as the fixed income's DateStart.
    ''' </summary>
    Dim dsdata As DataSet
    ''' <summary>
    ''' Filled by GetamountFix from the first ConfigIncome row for the house-rent income code.
    ''' </summary>
    Dim IncomeNameT, IncomeType As String

    Friend WithEvents Button2 As System.Windows.Forms.Button

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' GetPerson is the form-level DataSet's table; the local ds declared below only takes over
        ' inside this block, so this check reads the form's data.
        If ds.Tables("GetPerson").Rows.Count <> 0 Then
            ' Button2 as default makes No the pre-selected answer, so pressing Enter cancels the
            ' transfer.
            If MessageBox.Show("คุณต้องการโอนค่าเช่าบ้านเป็นเงินได้ประจำ ใช่หรือไม่", "ข้อความ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim cmd As connExecute
            Dim da As New Mydata(adoConn)
            Dim ds As New DataSet

            Dim pData() As DataRow
            Dim Period As String
            Dim hasError As Boolean = False
            cmd = New connExecute("")

            GetamountFix()
            GetPersonData()
            ' This lookup is prepared once and reused for every rent row; only @p1 changes per
            ' person, and the quote doubling keeps the code literal intact.
            cmd.sqlStr = "SELECT * FROM PRT_AmountFix Where PersonID =?  and IncomeAuto ='" & Replace(TmpRentH, "'", "''") & "'"
            cmd.cmdConnection()
            'Gen TranferName
            sqlStr = "SELECT * FROM PRT_TmpRentHouse Where DateStart ='" & Module1.ConvertDate(StartRec.Value.Date) & "' and DateEnd ='" & Module1.ConvertDate(EndRec.Value.Date) & "' and StatusS =0"
            Try
                ' Clear throws when the table does not exist yet; the empty Catch lets the load
                ' below go ahead either way.
                ds.Tables("TranferRentHouse").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "TranferRentHouse")
            'ตัวแปรProgressbar
            Dim arrBar(2) As Long
            arrBar(0) = 0
            arrBar(1) = 0
            arrBar(2) = 0
            XtraProgressBar1.BarValue = 0
            'เก็บจำนวนข้อมูลทั้งหมด
            arrBar(0) = ds.Tables("TranferRentHouse").Rows.Count

            xgp1.Visible = True
            xgp2.Visible = True


            ' The first ticked period wins, in order 1 to 5; for example, with boxes 2 and 4 both
            ' ticked, Period is "2".
            If chkPeriod1.Checked = True Then
                Period = "1"
            ElseIf chkPeriod2.Checked = True Then
                Period = "2"
            ElseIf chkPeriod3.Checked = True Then
                Period = "3"
            ElseIf chkPeriod4.Checked = True Then
                Period = "4"
            ElseIf ChkPeriod5.Checked = True Then
                Period = "5"
            End If
            ' With no period ticked the progress panels are hidden again and nothing is written.
            If Period Is Nothing Then
                xgp1.Visible = False
                xgp2.Visible = False
                MessageBox.Show("กรุณาเลือกงวด", "ข้อความ")
                Exit Sub
            End If

            For Each row As DataRow In ds.Tables("TranferRentHouse").Rows
                ' Rows with a zero amount are skipped but still counted for the progress bar.
                If row("Amountmoney") <> 0.0 Then
                    ' pData(0) is used later as the start date; if the person has no salary change
                    ' in the range, indexing it throws inside the Try, so that row counts as
                    ' failed.
                    pData = dsdata.Tables("PersonData").Select(" PersonID = " & row("PersonID"))
                    cmd.sqlParameter_Value("@p1", "NM", row("PersonID"))
                    ' An empty result means the person has no fixed-income row for this code yet,
                    ' so one is inserted; otherwise the existing row is updated.
                    If cmd.ExecuteScalar = "" Then
                        Try
                            '' Add
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            ' OleDb binds the ? placeholders by position, so the parameters below
                            ' are added in the same order as the column list.
                            cmdsqlStr = "Insert into PRT_AmountFix(PersonID,IncomeAuto,AmountMoney,PeriodMax,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodTotal) values(?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", row("PersonID"))
                            cExecute.sqlParameter_Value("@p2", "NV", TmpRentH)
                            cExecute.sqlParameter_Value("@p3", "DO", row("Amountmoney"))
                            cExecute.sqlParameter_Value("@p4", "I", Period)
                            ' Exactly one period flag is set to 1 and PeriodMax takes the same
                            ' number; for Period "3", Period3 = 1, the other four are 0 and
                            ' PeriodMax = 3.
                            Select Case Period
                                Case "1"
                                    cExecute.sqlParameter_Value("@p5", "B", 1)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                    cExecute.sqlParameter_Value("@p9", "B", 0)
                                Case "2"
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 1)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                    cExecute.sqlParameter_Value("@p9", "B", 0)
                                Case "3"
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 1)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                    cExecute.sqlParameter_Value("@p9", "B", 0)
                                Case "4"
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 1)
                                    cExecute.sqlParameter_Value("@p9", "B", 0)
                                Case "5"
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                    cExecute.sqlParameter_Value("@p9", "B", 1)
                            End Select
                            'DateStar,DateEnd
                            cExecute.sqlParameter_Value("@p10", "D", pData(0)("ChangeDate"))
                            ' When the DateEnd picker is left on today, the end date is stored as
                            ' null; any other date is stored as the end of the fixed income.
                            If DateEnd.Value.Date <> Now.Date Then
                                cExecute.sqlParameter_Value("@p11", "D", DateEnd.Value.Date)
                            Else
                                cExecute.sqlParameter_Value("@p11", "D", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p12", "I", 1)
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()
                            ' These run after Commit, so they are not part of the insert's
                            ' transaction.
                            Updatestatus(row("PersonID"), row("DateSave"))
                            InsertHistoryAllwance(row("PersonID"), row("Amountmoney"), Period)
                        Catch ex As Exception
                            ' The error is only recorded, so the loop carries on with the next
                            ' person, and the closing message reports a partial failure.
                            hasError = True
                            cExecute.Rollback()
                        End Try
                    Else
                        'Update
                        Try
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()
                            ' The placeholder order here differs from the insert: PeriodTotal
                            ' comes third, the five flags take @p4 to @p8, and the key columns
                            ' come last.
                            cmdsqlStr = "Update PRT_AmountFix set AmountMoney=?,PeriodMax=?,PeriodTotal=?,Period1=?,Period2=?,Period3=?,Period4=?,Period5=?,DateStart=?,DateEnd=? where PersonID=? and IncomeAuto=? "

                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()

                            cExecute.sqlParameter_Value("@p1", "DO", row("Amountmoney"))
                            cExecute.sqlParameter_Value("@p2", "I", Period)
                            ' PeriodTotal is reset to 1 on every update, the same value the insert
                            ' writes.
                            cExecute.sqlParameter_Value("@p3", "I", 1) 'pTotal

                            'set Period
                            Select Case Period
                                Case "1"
                                    cExecute.sqlParameter_Value("@p4", "B", 1)
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Case "2"
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                    cExecute.sqlParameter_Value("@p5", "B", 1)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Case "3"
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 1)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Case "4"
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 1)
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Case "5"
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                    cExecute.sqlParameter_Value("@p8", "B", 1)
                            End Select

                            ' เพิ่ม DateStart  ,DateEnd
                            cExecute.sqlParameter_Value("@p9", "D", pData(0)("ChangeDate"))
                            If DateEnd.Value.Date <> Now.Date Then
                                cExecute.sqlParameter_Value("@p10", "D", DateEnd.Value.Date)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            End If

                            ' PersonID and IncomeAuto fill the WHERE placeholders, so only this
                            ' person's row for the house-rent code changes.
                            cExecute.sqlParameter_Value("@p11", "NM", row("PersonID"))
                            cExecute.sqlParameter_Value("@p12", "NV", TmpRentH)

                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()
                            Updatestatus(row("PersonID"), row("DateSave"))
                            InsertHistoryAllwance(row("PersonID"), row("Amountmoney"), Period)
                        Catch ex As Exception
                            hasError = True
                            cExecute.Rollback()
                        End Try
                    End If
                End If
                ' Lets the form repaint the progress bar and handle input during a long loop.
                Application.DoEvents()
                arrBar(1) = arrBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The bar shows the whole-number percentage done; after 3 of 8 rows, Int(3 / 8
                    ' * 100) gives 37. The loop only runs when the total is above 0, so the
                    ' division never uses a zero total.
                    XtraProgressBar1.BarValue = Int((arrBar(1) / arrBar(0)) * 100)
                    XtraProgressBar1.TextBegin = "กำลังโอนค่าเช่าบ้าน ..."
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

            If hasError Then
                MessageBox.Show("โอนค่าเช่าบ้านไม่สำเร็จบางรายการ", "ข้อความ")
            Else
                MessageBox.Show("โอนค่าเช่าบ้านเข้ารายการได้ประจำเรียบร้อย", "ข้อความ")
            End If
            xgp1.Visible = False
            xgp2.Visible = False
        Else
            MessageBox.Show("ไม่พบรายการค่าเช่าบ้าน", "ข้อความ")
        End If
    End Sub
    ''' <summary>
    ''' Closes the panel by hiding it; no data is changed.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        XpGradientPanel2.Visible = False
    End Sub

    ''' <summary>
    ''' Marks every rent row for this person and save date as transferred, which keeps them out of
    ''' the StatusS = 0 query on later runs.
    ''' </summary>
    Sub Updatestatus(ByVal PersonIDup As Integer, ByVal DateSave As Date)
        sql = " Update PRT_TmpRentHouse  Set StatusS = 'True' where Personid = " & PersonIDup & "  and DateSave =  '" & Module1.ConvertDate(DateSave) & "' "
        cmdExecute(sql)
    End Sub
    ''' <summary>
    ''' PersonData: per person of the list, the salary-change date in the range and the unit, position,
    ''' type and start data that the transfer and the allowance history write.
    ''' </summary>
    Sub GetPersonData()
        ' getwhere is called before the query text is built because the query appends sqlwhere, Wh
        ' and WhGroup, and the ChangeDate range is joined on with "and", so that text must already
        ' open a WHERE clause.
        getwhere()
        sqlStr = "select distinct PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.Salary,PNT_Person.StartDate,PNT_ChangeSalary.ChangeDate," & _
            "Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PositionNameT,EmpTypeNameT,TypeProcessSalaryName as TypeprocesssalaryNameT" & _
            " from PNT_Person INNER JOIN PNT_ChangeSalary ON PNT_Person.PersonID = PNT_ChangeSalary.PersonID" & _
            " Left JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID Left JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
            " Left JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode" & _
            " Left JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Left JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
            " Left JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
            " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
            sqlwhere & Wh & WhGroup & " and ( ChangeDate  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        ' A new DataSet on each call means the lookup in the transfer loop only sees the current
        ' filter and date range.
        dsdata = New DataSet
        da.GetDataset(dsdata, sqlStr, "PersonData")
    End Sub
    Sub GetamountFix()
        ' Reads the income settings for the house-rent code in the current company.
        sqlStr = "SELECT * FROM PR_ConfigIncome Where IncomeAuto ='" & Replace(TmpRentH, "'", "''") & "' and ID_company=" & CompanyID
        Try
            ds.Tables("ConfigIncome").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "ConfigIncome")
        ' Needs at least one ConfigIncome row; with none, Rows(0) throws, and because the OK
        ' handler calls this outside any Try, the click stops before any rent is transferred.
        IncomeNameT = ds.Tables("ConfigIncome").Rows(0)("IncomeNameT")
        IncomeType = ds.Tables("ConfigIncome").Rows(0)("IncomeType")

        ' Loads the existing fixed-income rows for this code and company into the form-level
        ' DataSet under AmountFix, cleared first so that rows from an earlier run do not pile up.
        sqlStr = "SELECT * FROM PRT_AmountFix  LEFT OUTER JOIN  PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto Where PRT_AmountFix.IncomeAuto ='" & Replace(TmpRentH, "'", "''") & "' and ID_company=" & CompanyID
        Try
            ds.Tables("AmountFix").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "AmountFix")
    End Sub

End Class
