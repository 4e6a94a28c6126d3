' Lets the user build a per-period bonus list and save it to PRT_Pbonus. Candidate employees are
' loaded into the shared DataSet ds as table "TrainPerson" and shown in GridEX5, filtered by
' company, employment type, a limit range and an exclusion list held in GraidstrToTal. Button6 and
' Button7 move rows out of GridEX4 into that table. Button2 writes every pending delete, insert
' and update in "TrainPersongri4" to the database and then reloads through getrate and getgrid4.
' Option Compare Text makes the = and <> string tests in this file ignore case, so Lang = "E" also
' matches "e".
Option Compare Text

Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents GridEX5 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Only when this is True does a change of company reload GridEX5 through compa.
    ''' </summary>
    Dim comp As Boolean
    ''' <summary>
    ''' gettranperson resets this to False before calling getworkage, and runs its employment-type
    ''' query only if the flag comes back True.
    ''' </summary>
    Dim chkpatern As Boolean
    ''' <summary>
    ''' dac and datrainper both wrap adoConn and fill tables in ds; the choice of wrapper does not
    ''' change which table is filled.
    ''' </summary>
    Dim dac As New Mydata(adoConn)
    Dim datrainper As New Mydata(adoConn)
    ''' <summary>
    ''' Company lists are kept in this separate DataSet, filled by da_conFig, so their tables never
    ''' mix with ds.
    ''' </summary>
    Dim ds_conFig As New DataSet
    Dim da_conFig As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the result of DataTable.Select in Button6 and Button7; a non-empty array means the
    ''' person is already in "TrainPerson".
    ''' </summary>
    Dim ndr() As DataRow
    Dim sql2 As String
    ''' <summary>
    ''' personidsert holds a PersonID for inserts but a PbonusID for updates; persondel holds the
    ''' original PersonID of a deleted row.
    ''' </summary>
    Dim personidsert, persondel As Integer

    ''' <summary>
    ''' RejectChanges drops pending adds, edits and deletes in "TrainPersongri4" before closing, so
    ''' nothing unsaved survives in ds.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ds.Tables("TrainPersongri4").RejectChanges()
        Me.Close()
    End Sub

    Private Sub GetEmpType()
        Call PayrollNet.GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")
    End Sub


    ''' <summary>
    ''' Exits without touching the grid when no employment type is chosen; otherwise it lists
    ''' current persons (ChkDeletePerson=1, ResignStatus=1) of that type in CompanyID.
    ''' </summary>
    Private Sub getemp()
        If mccEmpType.Text = "" Then
            Exit Sub
        End If
        sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate " & _
                      "from PNT_Person " & _
                      " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                      " where EmpTypeID = '" & SqlText(mccEmpType.Value) & "'" & _
                      " and  PNT_Person.CompanyID = " & CompanyID & _
                      " and PNT_Person.ChkDeletePerson=1 and PNT_Person.ResignStatus= 1"

        ' Clear sits in an empty Try because the table may not exist on the first call; any
        ' exception there is ignored and the fill still runs.
        Try
            ds.Tables("TrainPerson").Clear()
            FileSystem.Reset()
        Catch ex1 As Exception
        End Try
        dac.GetDataset(ds, sql, "TrainPerson")
        GridEX5.DataSource = ds.Tables("TrainPerson")
    End Sub
    ''' <summary>
    ''' UnlockButtons and LockButtons always switch the same four buttons together.
    ''' </summary>
    Private Sub UnlockButtons()
        Button6.Enabled = True
        Button5.Enabled = True
        Button7.Enabled = True
        Button27.Enabled = True
    End Sub
    Private Sub LockButtons()
        Button6.Enabled = False
        Button5.Enabled = False
        Button7.Enabled = False
        Button27.Enabled = False
    End Sub
    ''' <summary>
    ''' Three paths: with TextBox1 and TextBox2 both filled, only getworkage runs and nothing here
    ''' reloads; with an employment type, the filtered query runs only if getworkage sets chkpatern;
    ''' with no type, the unfiltered query below runs.
    ''' </summary>
    Private Sub gettranperson()
        ' gridcount runs before any query here, and GraidstrToTal goes straight into a NOT IN
        ' list, so it must hold at least one comma-separated ID for the SQL to parse.
        gridcount()
        CompanyID = mcc_Company.Value
        If TextBox1.Text <> "" And TextBox2.Text <> "" Then
            Call getworkage()
        Else
            If Trim(mccEmpType.Text) <> "" Then
                chkpatern = False
                Call getworkage()
                ' When chkpatern stays False, control falls through to the reload at the end of
                ' the method using whatever sql holds at that point.
                If chkpatern = True Then
                    ' vallimit1 is placed directly before the two quoted limits, so it must end
                    ' with a column and an operator; for example "PNT_Person.PersonCode between"
                    ' with limits A001 and A100 gives "( PNT_Person.PersonCode between 'A001' and
                    ' 'A100' )".
                    sql = "select distinct PNT_Person.PersonID,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.PersonCode, PNM_Initial.InitialT  " & _
                                 "FROM  PNT_Person   LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                                 "LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                                 "LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                                 "LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  " & _
                                 "INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                 "inner join PNM_EmpType on PNT_Person.EmptypeID = PNM_Emptype.EmptypeID  " & _
                                 "where  PNT_Person.CompanyID = " & CompanyID & _
                                 " and PNT_Person.ChkDeletePerson=1" & _
                                " and PNT_Person.ResignStatus= 1" & _
                                " and ( " & vallimit1 & _
                                "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
                                 " and PNT_Person.PersonID  not in (" & GraidstrToTal & ")" & _
                                 " and PNM_Emptype.EmpTypeID = '" & SqlText(Trim(mccEmpType.Value)) & _
                                  "'  order by PNT_Person.PersonCode   "

                    Try
                        ds.Tables("TrainPerson").Clear()
                    Catch ex1 As Exception
                    End Try
                    datrainper.GetDataset(ds, sql, "TrainPerson")
                    GridEX5.DataSource = ds.Tables("TrainPerson")
                    ' Exit Sub skips the shared reload below, which would otherwise run the same
                    ' query a second time.
                    Exit Sub
                End If

            Else : sql = "select distinct PNT_Person.PersonID,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.PersonCode, PNM_Initial.InitialT  " & _
             "FROM  PNT_Person   LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
             "LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
             "LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
             "LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  " & _
             "INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID where  PNT_Person.CompanyID = " & CompanyID & _
             " and PNT_Person.ChkDeletePerson=1" & _
             " and PNT_Person.ResignStatus= 1" & _
             " and ( " & vallimit1 & _
             "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
             " and PNT_Person.PersonID  not in (" & Me.GraidstrToTal & ")" & _
             " order by PNT_Person.PersonCode   "
            End If


            Try
                ds.Tables("TrainPerson").Clear()
            Catch ex1 As Exception
            End Try

            datrainper.GetDataset(ds, sql, "TrainPerson")
            GridEX5.DataSource = ds.Tables("TrainPerson")
        End If
    End Sub
    ''' <summary>
    ''' Runs whatever statement sql currently holds into table "Grid5allow" and rebinds GridEX5 to
    ''' that table instead of "TrainPerson".
    ''' </summary>
    Private Sub compa()
        gridcount()
        Try
            ds.Tables("Grid5allow").Clear()
            FileSystem.Reset()
        Catch ex1 As Exception
        End Try
        dac.GetDataset(ds, sql, "Grid5allow")
        GridEX5.DataSource = ds.Tables("Grid5allow")
    End Sub


    ''' <summary>
    ''' getpersonstr runs on every change, but getgrid4 runs only when a period is also chosen;
    ''' mccEmpType is enabled afterwards in all cases.
    ''' </summary>
    Private Sub cmbLimit2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimit2.ValueChanged
        If Trim(cmbLimit2.Text) = "" Then
            Call getpersonstr()
        ElseIf Trim(cmbLimit2.Text) <> "" And Trim(cmbPeriod.Text) <> "" Then
            Call getgrid4()
            Call getpersonstr()
        ElseIf Trim(cmbLimit2.Text) <> "" And Trim(cmbPeriod.Text) = "" Then
            Call getpersonstr()

        End If

        mccEmpType.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills cmbPeriod from the rows returned by GetPeriod, then reuses the same "Period" table
    ''' name for distinct years, newest first, to fill cmbYear.
    ''' </summary>
    Private Sub Period()

        Dim i, j As Integer
        Call PayrollNet.ComboPayroll.GetPeriod(ds, da)
        ' Inserting at index i for i = 0 upward keeps the combo items in row order; with no rows,
        ' j is -1 and the loop does not run.
        j = ds.Tables("Period").Rows.Count - 1
        For i = 0 To j
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear desc "
        da.GetDataset(ds, sqlStr, "Period")
        j = ds.Tables("Period").Rows.Count - 1
        For i = 0 To j
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub

    ''' <summary>
    ''' Unlike gettranperson, this compares the limits' Text rather than their Value, and vallimit1
    ''' is followed by its own "between", so here it must hold only a column expression.
    ''' </summary>
    Private Sub gettranra2()
        gridcount()
        CompanyID = mcc_Company.Value

        sql = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.PersonID " & _
                    "FROM  PNT_Person LEFT OUTER JOIN" & _
                                  " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                  " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                  " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                  " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                  " where CompanyID = " & CompanyID & "  and  " & vallimit1 & " between '" & SqlText(cmbLimit1.Text) & "'   and   '" & SqlText(cmbLimit2.Text) & "' " & _
                                  " and PNT_Person.companyid = " & CompanyID & " and PNT_Person.ResignStatus= 1" & _
                                  " and PNT_Person.PersonID not in (" & GraidstrToTal & ") "


        Try
            ds.Tables("TrainPerson").Clear()
            FileSystem.Reset()
        Catch ex1 As Exception
        End Try
        dac.GetDataset(ds, sql, "TrainPerson")
        GridEX5.DataSource = ds.Tables("TrainPerson")
    End Sub


    Private Sub mcc_Company_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mcc_Company.ValueChanged
        If comp = True Then
            Call compa()
        Else

        End If
    End Sub
    ''' <summary>
    ''' DISTINCT folds the rows multiplied by the join with PNT_Person back to one row per company
    ''' before mcc_Company is bound to them.
    ''' </summary>
    Private Sub getcompany()
        sqlStr = "  Select  DISTINCT  COM_Company.Company_NameT, COM_Company.Company_Code, COM_Company.ID_Company,  " & _
                "COM_Company.Company_NameE " & _
                "FROM  COM_Company LEFT OUTER JOIN  PNT_Person ON COM_Company.ID_Company = PNT_Person.CompanyID  "
        Try
            ds_conFig.Tables("COM_Company").Clear()
        Catch ex As Exception
        End Try
        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
        mcc_Company.SetDataBinding(ds_conFig, "COM_Company")
    End Sub

    ''' <summary>
    ''' Reads Rows(0), so CompanyID must match an existing company or the lookup throws;
    ''' concatenating with "" turns a DBNull name into an empty string.
    ''' </summary>
    Private Sub getcompanyna()
        sqlStr = "    Select  DISTINCT  COM_Company.Company_NameT, COM_Company.Company_Code, COM_Company.ID_Company, " & _
                "COM_Company.Company_NameE " & _
                "FROM COM_Company LEFT OUTER JOIN  PNT_Person ON COM_Company.ID_Company = PNT_Person.CompanyID  " & _
                "where  COM_Company.ID_Company = " & CompanyID & " "
        Try
            ds_conFig.Tables("COM_Companyn").Clear()
        Catch ex As Exception
        End Try
        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Companyn")
        comname = "" & ds_conFig.Tables("COM_Companyn").Rows(0).Item("Company_NameT") & ""
    End Sub

    ''' <summary>
    ''' Walks "TrainPersongri4" by RowState and sends one statement per changed row, each in its own
    ''' transaction that is committed at once. f becomes the month number: SelectedIndex 0 gives 1,
    ''' 11 gives 12, and no selection (-1) gives 0.
    ''' </summary>
    Private Sub AddPersonIDtoGrid()
        Dim dr As DataRow
        cExecute = New connExecute("")
        f = 1
        f = f + cmbMonth.SelectedIndex

        Try

            ' Deleted rows stay in Rows until changes are accepted, so the loop still visits them.
            For Each dr In ds.Tables("TrainPersongri4").Rows
                If dr.RowState = DataRowState.Deleted Then
                    ' A deleted row's current values cannot be read, so the Original version
                    ' supplies the PersonID.
                    persondel = dr("PersonID", DataRowVersion.Original)
                    cExecute.BeginTransaction()
                    ' Deletes by person and period text only, so every PRT_Pbonus row for that
                    ' person in that period goes.
                    sql2 = "Delete from PRT_Pbonus Where PersonID=? and SetPeriodPeriod = ?"
                    cExecute.sqlStr = sql2
                    cExecute.cmdConnection()
                    ' The statements use ? placeholders, so parameters must be added in the same
                    ' order as the columns they fill.
                    cExecute.sqlParameter_Value("@p1", "NM", "" & persondel & "")
                    cExecute.sqlParameter_Value("@p2", "C", "" & cmbPeriod.Text & "")
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                ElseIf dr.RowState = DataRowState.Added Then

                    personidsert = dr("PersonID", DataRowVersion.Current)

                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRT_Pbonus (PersonID,yBonus,Mbonus,SetPeriodPeriod,Bonusrate,Unit,Grade ) values (?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", "" & personidsert & "")
                    cExecute.sqlParameter_Value("@p2", "C", "" & cmbYear.Text & "")
                    cExecute.sqlParameter_Value("@p3", "NM", "" & f & "")
                    cExecute.sqlParameter_Value("@p4", "C", "" & cmbPeriod.Text & "")
                    cExecute.sqlParameter_Value("@p5", "NM", "" & dr("Bonusrate", DataRowVersion.Current) & "")
                    ' @p6 is added only when RadioButton2 or RadioButton3 is checked, and both
                    ' branches pass the same Unit value.
                    If RadioButton2.Checked = True Then
                        cExecute.sqlParameter_Value("@p6", "NV", "" & dr("Unit") & "")
                    ElseIf RadioButton3.Checked = True Then
                        cExecute.sqlParameter_Value("@p6", "NV", "" & dr("Unit") & "")
                    End If
                    cExecute.sqlParameter_Value("@p7", "C", "" & dr("Grade") & "")
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                ElseIf dr.RowState = DataRowState.Modified Then
                    ' Updates are keyed by PbonusID, so modified rows must come from data that
                    ' includes that column.
                    personidsert = dr("PbonusID", DataRowVersion.Current)

                    ' A blank rate stops the whole save: rows handled earlier stay committed,
                    ' later rows are skipped, and RejectChanges below is not reached.
                    If Trim("" & dr("Bonusrate", DataRowVersion.Current) & "") = "" Then
                        If Lang = "E" Then
                            MsgBox("Please select Bonus rate !!!")
                        Else : MsgBox("กรุณาเลือกระบุอัตราโบนัส!!!")
                        End If
                        Exit Sub
                    Else
                        cExecute.BeginTransaction()
                        sql2 = "Update  PRT_Pbonus set PersonID = ?" & _
                        ",yBonus = ?" & _
                        " ,Mbonus = ?" & _
                                  " ,SetPeriodPeriod = ?" & _
                                  ",Bonusrate = ?" & _
                                  ",Unit = ?" & _
                                  ",Grade = ?" & _
                                  "  Where PbonusID= ? "
                        cExecute.sqlStr = sql2
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@p1", "NM", "" & dr("PersonID", DataRowVersion.Current) & "")
                        cExecute.sqlParameter_Value("@p2", "C", "" & cmbYear.Text & "")
                        cExecute.sqlParameter_Value("@p3", "NM", "" & f & "")
                        cExecute.sqlParameter_Value("@p4", "C", "" & cmbPeriod.Text & "")
                        cExecute.sqlParameter_Value("@p5", "NM", "" & dr("Bonusrate", DataRowVersion.Current) & "")
                        cExecute.sqlParameter_Value("@p6", "NV", "" & dr("Unit", DataRowVersion.Current) & "")
                        cExecute.sqlParameter_Value("@p7", "C", "" & dr("Grade", DataRowVersion.Current) & "")
                        cExecute.sqlParameter_Value("@p8", "NM", "" & personidsert & "")
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        cExecute.Commit()
                    End If
                End If
            Next
            ' After a full pass the pending row states are discarded; the saved data is reloaded
            ' afterwards by the caller through getgrid4.
            MessageBox.Show("บันทึกเรียบร้อย", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ds.Tables("TrainPersongri4").RejectChanges()
        Catch ex As Exception
            ' Rollback can only undo the transaction open when the error occurred; earlier rows
            ' were already committed.
            cExecute.Rollback()
            MessageBox.Show(ex.Message, "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats once per row counted at the start, each time taking GridEX4's current row and moving
    ''' it into "TrainPerson"; if that person is already present, the row is only deleted from
    ''' GridEX4 and the whole loop stops.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim dr As DataRow
        Dim j As Integer


        If GridEX4.RowCount = 0 Then
            Exit Sub
        Else
            For j = 0 To GridEX4.RowCount - 1
                ' Select compares PersonID against a quoted value, and a match means the person is
                ' already listed in GridEX5.
                ndr = ds.Tables("TrainPerson").Select("PersonID='" & GridEX4.GetValue("PersonID") & "'")
                If ndr.Length <> 0 Then
                    GridEX4.Delete()
                    Exit Sub
                Else

                    dr = ds.Tables("TrainPerson").NewRow
                    dr("PersonID") = GridEX4.GetValue("PersonID")
                    dr("PersonCode") = GridEX4.GetValue("PersonCode")
                    dr("InitialT") = GridEX4.GetValue("InitialT")
                    dr("FnameT") = GridEX4.GetValue("FnameT")
                    dr("LnameT") = GridEX4.GetValue("LnameT")

                    ds.Tables("TrainPerson").Rows.Add(dr)
                    ' Deleting is allowed only around this call, so the user cannot delete rows
                    ' from GridEX4 directly.
                    GridEX4.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                    GridEX4.Delete()
                    GridEX4.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                    GridEX5.Refetch()
                End If

            Next
        End If
    End Sub


    ''' <summary>
    ''' Moves only GridEX4's current row, with the same duplicate check and the same delete handling
    ''' as Button7.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim dr As DataRow
        Dim i As Integer

        If GridEX4.RowCount = 0 Then
            Exit Sub
        Else
            ndr = ds.Tables("TrainPerson").Select("PersonID='" & GridEX4.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                GridEX4.Delete()

            Else

                dr = ds.Tables("TrainPerson").NewRow
                dr("PersonID") = GridEX4.GetValue("PersonID")
                dr("PersonCode") = GridEX4.GetValue("PersonCode")
                dr("InitialT") = GridEX4.GetValue("InitialT")
                dr("FnameT") = GridEX4.GetValue("FnameT")
                dr("LnameT") = GridEX4.GetValue("LnameT")
                ds.Tables("TrainPerson").Rows.Add(dr)
                GridEX4.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
                GridEX4.Delete()
                GridEX4.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
                GridEX5.Refetch()
            End If


        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The save is skipped only when the grid is empty and no year is chosen; either one
        ' present lets it proceed.
        If GridEX4.RowCount = 0 And cmbYear.Text = "" Then
            Exit Sub
        Else
            If MessageBox.Show("คุณต้องการบันทึกข้อมูลใช่หรือไม่ ?", "ยืนยัน", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ' getrate and getgrid4 run even if AddPersonIDtoGrid stopped early on a blank rate
                ' or failed.
                Call AddPersonIDtoGrid()
                Call getrate()
                Call getgrid4()


            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike Button1, this closes without rejecting pending changes in "TrainPersongri4".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

End Class
