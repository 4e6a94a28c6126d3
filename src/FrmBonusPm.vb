' Loads a chosen year, month and period's bonus records into a grid and fills in a plan grade, an
' amount and a day count for each row. On load it fills the selection combos and tries to create
' the plan table and add columns to PRT_TmpBonus, ignoring the error if they already exist. It
' then caches the plan "A" rows in ds. getBonus relies on that cache through ckPlanA, so
' loadGradePlanA must run first. Toolbar buttons switch between normal and save/cancel modes and
' call the save, delete and reload routines. Option Compare Text makes string tests here
' case-insensitive, so chksav = "Y" also matches "y" and Lang = "E" matches "e".
Option Compare Text

Partial Public Class FrmBonusPm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnToPayroll As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents gbBonus As System.Windows.Forms.GroupBox
    Friend WithEvents mccOrd As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccRecDate As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo

    ''' <summary>
    ''' Holds the "Period" table for the combos and the "PlanA" grade table that ckPlanA filters.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim chksav As String

    ''' <summary>
    ''' dsConfigBonus holds only the "BOnus" table, which getBonus refills and binds to GridEX1.
    ''' </summary>
    Dim daConfigBonus As New Mydata(adoConn)
    Dim dsConfigBonus As New DataSet
    ''' <summary>
    ''' Month number for the queries, computed as 1 + cmbMonth.SelectedIndex by both getBonus and
    ''' DeletePerson.
    ''' </summary>
    Dim f As Double

    ''' <summary>
    ''' Filled from the InputBox on save unless chksav is "Y". CkStatus is reset to "" on cancel.
    ''' </summary>
    Dim BMax As String
    Dim CkStatus As String
    Dim TypeProcessSalary As String
    ''' <summary>
    ''' Fills cmbPeriod from ComboPayroll.GetPeriod, then cmbYear from a distinct-year query. Items
    ''' are inserted at increasing indexes, so they keep query order and the newest year comes
    ''' first.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next

        Try
            ' The "Period" table name is reused for the year query, so it is cleared first to keep
            ' period rows out of the year loop.
            ds.Tables("Period").Clear()

        Catch ex As Exception

        End Try

        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear desc "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
        Next

    End Sub
    ''' <summary>
    ''' Order matters: combos first, then the schema steps, then loadGradePlanA, which reads
    ''' EVM_ConfigPlan and so needs the CREATE TABLE attempt to have run.
    ''' </summary>
    Private Sub FrmBonusPm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill

        CalendarCombo1.Value = Date.Today
        ToolsBarADE(tlbMenubar, mDBType.NOMoveData, True, True, True)


        Period()
        Call LoadCombo()


        ' Each schema change gets its own transaction. If the table or columns already exist, the
        ' statement fails and is rolled back, so repeat loads leave the schema as it is.
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' Grades are keyed by (PlanName, GradeName). S_Score..E_Score is the score range that
            ' ckPlanA matches against.
            cmdsqlStr = "CREATE TABLE [EVM_ConfigPlan] (" & _
          "[PlanName] [nvarchar] (1) COLLATE Thai_CI_AS NOT NULL ," & _
          vbTab & "[GradeName] [nvarchar] (2) COLLATE Thai_CI_AS NOT NULL ," & _
          "[Amount] [float] NULL ," & _
          vbTab & "[Unit] [nvarchar] (10) COLLATE Thai_CI_AS NULL ," & _
          "[S_Score] [float] NULL ," & _
          "[E_Score] [float] NULL ," & _
          "CONSTRAINT [PK_EVM_ConfigPlan] PRIMARY KEY  CLUSTERED " & _
          vbTab & "([PlanName],[GradeName])  ON [PRIMARY] " & _
          ") ON [PRIMARY]"

            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()


        Catch ex As Exception
            cExecute.Rollback()
        End Try

        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' All eight columns are added in one statement, so if any one already exists the whole
            ' ALTER fails and nothing is added.
            cmdsqlStr = "ALTER TABLE PRT_Tmpbonus Add workday int NULL,Score_ Float NULL,GradePlanA nVarchar(2) NULL,GradePlanB nvarchar(2) NULL,increaseA Float NULL,increaseB Float NULL,TotalA Float NULL,TotalB Float NULL"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()


        Catch ex As Exception
            cExecute.Rollback()
        End Try
        loadGradePlanA()
    End Sub
    ''' <summary>
    ''' Reloads only plan "A" grades into ds.Tables("PlanA") for ckPlanA.
    ''' </summary>
    Public Sub loadGradePlanA()
        Try
            ' The DataTableCollection indexer returns Nothing on the first call, so Clear throws
            ' and the Try absorbs it.
            ds.Tables("PlanA").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select * from EVM_ConfigPlan where PlanName = 'A'"
        da.GetDataset(ds, sqlStr, "PlanA")
    End Sub
    Private Sub cmbYear_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedValueChanged

        cmbMonth.Enabled = True

        ' A query runs only once year, month and period all have text. Picking the year also
        ' unlocks the month combo.
        If cmbYear.Text <> "" And cmbMonth.Text <> "" And cmbPeriod.Text <> "" Then Call getBonus()
    End Sub
    ''' <summary>
    ''' Builds the bonus query for the selected year, month and period, then loads the result into
    ''' dsConfigBonus "BOnus". Each row then gets a plan A grade and amount from its score and a day
    ''' count from its start date, and the table is bound to GridEX1.
    ''' </summary>
    Private Sub getBonus()

        Dim dt As Date = Date.Today
        ' Index 0 gives month 1 and index 11 gives 12. With no selection, SelectedIndex is -1 and
        ' f is 0.
        f = 1
        f += cmbMonth.SelectedIndex

        ' The typed columns are defined only on the first call. Later calls fail at Tables.Add
        ' because "BOnus" already exists, and the Catch skips them. The query returns the same
        ' column names as placeholder literals.
        Try

            Dim tmp As New DataTable

            tmp.TableName = "BOnus"
            tmp.Columns.Add(New DataColumn("GradePlanA", GetType(String)))
            tmp.Columns.Add(New DataColumn("increaseA", GetType(Double)))
            tmp.Columns.Add(New DataColumn("TotalA", GetType(Double)))
            tmp.Columns.Add(New DataColumn("increaseB", GetType(Double)))
            tmp.Columns.Add(New DataColumn("AmountA", GetType(Double)))
            tmp.Columns.Add(New DataColumn("workday", GetType(Integer)))

            dsConfigBonus.Tables.Add(tmp)

        Catch ex As Exception

        End Try

        ' The query is built only when adoConn is 1. The English branch also relabels grid columns
        ' 1–3 to the E name fields.
        If adoConn = 1 Then
            If Lang = "E" Then
                Call App.SetCtrl(Me, GroupBox1, gbBonus, GridEX1, GroupBox2, GroupBox3)
                GridEX1.RootTable.Columns(1).DataMember = "Fnamee"
                GridEX1.RootTable.Columns(2).DataMember = "Lnamee"
                GridEX1.RootTable.Columns(3).DataMember = "PositionNameE"

                ' RIGHT OUTER JOIN PRT_Pbonus keeps every bonus row for the filter. Yr comes from
                ' dbo.date1 against today's date, and single quotes in the period text are
                ' doubled.
                sqlStr = "    Select  DISTINCT  TOP 100 PERCENT    '' as yy, " & _
                " PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate, dbo.date1(PNT_Person.StartDate, '" & ConvertDate(dt) & "') AS Yr, PNT_Person.Salary, Bonusrate AS Amount, 0.00 AS AmountBonus, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary," & _
                " PNM_Cmb1.Cmb1NameT,PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE,PNM_Cmb3.Cmb3NameT,PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNM_EmpType.EmpTypeNameT, PNT_Person.PersonID, PRT_Pbonus.Bonusrate,PRT_Pbonus.Unit, PRT_Pbonus.Grade,PRT_Pbonus.Score_,'' as GradePlanA,0.00 as increaseA,0.00 as TotalA , 0.00 as increaseB,0.00 as AmountA,0.00 as workday " & _
                " FROM PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN  PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PRT_TmpBonus ON PNT_Person.PersonID = PRT_TmpBonus.PersonID " & _
                " where PRT_Pbonus.yBonus = " & Val(cmbYear.Text) & " and PRT_Pbonus.Mbonus = " & f & " and PRT_Pbonus.SetPeriodPeriod = '" & cmbPeriod.Text.Replace("'", "''") & "'  order by PNT_Person.PersonCode "

            ElseIf Lang <> "E" Then
                ' With an empty period the filter still compares SetPeriodPeriod to ''. The
                ' non-empty branch also adds a blank CmbT column.
                If cmbPeriod.Text = "" Then
                    sqlStr = "   Select  DISTINCT  TOP 100 PERCENT    '' as yy,  PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate, dbo.date1(PNT_Person.StartDate, '" & ConvertDate(dt) & "') AS Yr, PNT_Person.Salary, Bonusrate AS Amount, 0.00 AS AmountBonus, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary," & _
                 " PNM_Cmb1.Cmb1NameT,PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE,PNM_Cmb3.Cmb3NameT,PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNM_EmpType.EmpTypeNameT, PNT_Person.PersonID, PRT_Pbonus.Bonusrate,PRT_Pbonus.Unit, PRT_Pbonus.Grade,PRT_Pbonus.Score_,'' as GradePlanA,0.00 as increaseA,0.00 as TotalA , 0.00 as increaseB,0.00 as AmountA,0.00 as workday  " & _
                 " FROM PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN  PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PRT_TmpBonus ON PNT_Person.PersonID = PRT_TmpBonus.PersonID " & _
                 " where PRT_Pbonus.yBonus = " & Val(cmbYear.Text) & " and PRT_Pbonus.Mbonus = " & f & " and PRT_Pbonus.SetPeriodPeriod = '" & cmbPeriod.Text.Replace("'", "''") & "'  order by PNT_Person.PersonCode "

                Else
                    sqlStr = "   Select  DISTINCT TOP 100 PERCENT    '' as yy,'' as CmbT,  PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate, dbo.date1(PNT_Person.StartDate, '" & ConvertDate(dt) & "') AS Yr, PNT_Person.Salary, Bonusrate AS Amount, 0.00 AS AmountBonus, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary," & _
                 " PNM_Cmb1.Cmb1NameT,PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE,PNM_Cmb3.Cmb3NameT,PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNM_EmpType.EmpTypeNameT, PNT_Person.PersonID, PRT_Pbonus.Bonusrate,PRT_Pbonus.Unit, PRT_Pbonus.Grade,PRT_Pbonus.Score_,'' as GradePlanA,0.00 as increaseA,0.00 as TotalA , 0.00 as increaseB,0.00 as AmountA,0.00 as workday " & _
                 " FROM PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN  PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                 " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PRT_TmpBonus ON PNT_Person.PersonID = PRT_TmpBonus.PersonID " & _
                 " where PRT_Pbonus.yBonus = " & Val(cmbYear.Text) & " and PRT_Pbonus.Mbonus = " & f & " and PRT_Pbonus.SetPeriodPeriod = '" & cmbPeriod.Text.Replace("'", "''") & "'  order by PNT_Person.PersonCode "
                End If
            End If
        End If


        Try
            ' Empties the table before the refill, so the grid shows only the current selection.
            dsConfigBonus.Tables("BOnus").Clear()

        Catch ex As Exception

        End Try
        Button5.Enabled = True

        daConfigBonus.GetDataset(dsConfigBonus, sqlStr, "BOnus")
        Dim dt1 As Date = Date.Today
        ' Cutoff is 31 December of the previous year. If today is in 2024, StartDate 2023-12-01
        ' gives workday 30, and later start dates give negative values.
        Dim d2 As New Date((dt1.Year - 1), 12, 31)
        Dim rows As DataRow
        Dim ck As DataView
        For Each rows In dsConfigBonus.Tables("BOnus").Rows
            Try
                ' If reading or converting Score_ throws, for example on a null score, the lookup
                ' falls back to score 0.
                ck = ckPlanA(Val(rows("Score_")))
            Catch ex As Exception
                ck = ckPlanA(0)
            End Try

            If ck.Count > 0 Then
                rows("GradePlanA") = ck(0)("GradeName")
                ' First matching grade wins. A plan Amount of 115 stores AmountA 15, and rows with
                ' no matching range keep the query defaults.
                rows("AmountA") = ck(0)("Amount") - 100
            End If
            If Not IsDBNull(rows("StartDate")) Then
                rows("workday") = DateDiff(DateInterval.Day, rows("StartDate"), d2)
            End If
        Next
        GridEX1.SetDataBinding(dsConfigBonus, "BOnus")
    End Sub

    ''' <summary>
    ''' Returns a view of the cached plan A rows whose inclusive range holds the score. Score 75
    ''' matches S_Score 70 with E_Score 79, and also S_Score 75 with E_Score 75.
    ''' </summary>
    Public Function ckPlanA(ByVal Score_ As Double) As System.Data.DataView

        Dim dv As New DataView(ds.Tables("PlanA"))
        ' Scores are written as quoted literals, which the filter compares against the float
        ' columns.
        dv.RowFilter = " S_Score <='" & Score_ & "' and E_Score >= '" & Score_ & "'"
        Return dv
    End Function
    Private Sub cmbMonth_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedValueChanged

        ' Choosing a month unlocks the period combo and re-queries only when all three combos have
        ' text.
        cmbPeriod.Enabled = True
        If cmbYear.Text <> "" And cmbMonth.Text <> "" And cmbPeriod.Text <> "" Then Call getBonus()
    End Sub

    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged


        ' Reloads even with year or month blank. Setting chksav to "D" makes toolbar Delete do
        ' nothing until chksav changes.
        getBonus()
        mccOrd.Text = ""
        mccRecDate.Text = ""
        Button5.Enabled = True
        chksav = "D"

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the import form modally. This form is not refreshed afterwards.
        Dim frm As New FrmImportPbonus
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
    End Sub
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so the first button is case 1. Buttons 6–12 have no case and do
        ' nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
                StatusBar1.Panels(1).Text = Tmsg.สถานะเพิ่ม

                ' The toolbar stays in save/cancel mode only while the modal config form is open
                ' and then returns to normal.
                ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, True, True, True)

                Dim frm As New FrmConfigperBonus
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
                ToolsBarADE(tlbMenubar, mDBType.NOMoveData, True, True, True)
                StatusBar1.Panels(1).Text = Tmsg.สถานะปกติ


            Case 2 'แก้ไข
                StatusBar1.Panels(1).Text = Tmsg.สถานะแก้ไข
                ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, True, True, True)
                btnToPayroll.Enabled = True
                ' Button5 is enabled for editing unless chksav is "Y".
                If chksav = "Y" Then
                Else
                    Button5.Enabled = True
                End If
                GroupBox4.Enabled = True
            Case 3 'ลบ
                If chksav = "D" Then
                Else
                    ' After a confirmed delete, the combos and grid are reloaded so they reflect
                    ' the removed rows.
                    If MsgBox("ต้องการลบข้อมูล การจ่ายโบนัสครั้งนี้หรือไม่", MsgBoxStyle.OkCancel, "ข้อความ") = MsgBoxResult.Ok Then
                        DeleteBonus()
                        Call LoadCombo()
                        LoadGrid()

                    End If

                End If

            Case 4 'บันทึก
                ' Saving needs at least one grid row. The ordinal typed into the InputBox goes
                ' into BMax before SaveTmpBonus runs.
                If GridEX1.RowCount = 0 Then Exit Sub
                If chksav = "Y" Then
                Else
                    BMax = InputBox("ระบุครั้งที่", "ครั้งที่")
                End If
                SaveTmpBonus()

                LoadCombo()
                MsgBox(Tmsg.บันทึกข้อมูลเรียบร้อย, MsgBoxStyle.OkOnly, Tmsg.เสร็จเรียบร้อย)
                btnToPayroll.Enabled = True
            Case 5 'ยกเลิก
                ' Cancel returns the toolbar to normal mode and disables both action buttons and
                ' GroupBox4.
                ToolsBarADE(tlbMenubar, mDBType.NOMoveData, True, True, True)
                CkStatus = ""

                StatusBar1.Panels(1).Text = Tmsg.สถานะปกติ
                Button5.Enabled = False
                btnToPayroll.Enabled = False
                GroupBox4.Enabled = False
            Case 13 'ปิด
                Me.Close()
        End Select


    End Sub
    ''' <summary>
    ''' Deletes PRT_TmpBonus rows for people matched by the subquery in w (the PRT_DataPay person
    ''' joins filtered by WhereUser) and the current CompanyID. It is limited to the RecDate and ord
    ''' picked in mccRecDate and mccOrd.
    ''' </summary>
    Private Sub DeleteBonus()

        Dim st, w, y As String
        w = " PersonID  in  (SELECT DISTINCT PNT_Person.PersonID" & _
        " FROM  PRT_DataPay INNER JOIN" & _
            "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
            "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
            "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
            "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
            "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
            "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
            "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
            "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
            "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
            "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
            "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
            "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
            "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
      " Where " & WhereUser & y & " ) "

        ' With no record date picked, nothing is deleted and no message is shown.
        If mccRecDate.Text = "" Then
            st = ""
        Else
            ' Val turns a blank or non-numeric ord into 0.
            st = " and RecDate  = '" & ConvertDate(mccRecDate.Value) & "' and ord = " & Val(mccOrd.Text) & " "

            sqlStr = " delete from prt_tmpbonus Where " & w & st & " and personid in (select personid from pnt_person where companyid = " & CompanyID & " )  "
            cmdExecute(sqlStr)
            MsgBox("ลบเรียบร้อย")
        End If
    End Sub
    ''' <summary>
    ''' Sets ckstatus to 0 on the PRT_PBonus row for the person in the current grid row under the
    ''' selected year, month and period. It recomputes f itself, so it does not depend on getBonus
    ''' having run.
    ''' </summary>
    Sub DeletePerson()
        f = 1
        f += cmbMonth.SelectedIndex

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            ' The ? markers are positional, so the five parameter calls below must stay in this
            ' order.
            sqlStr = " Update PRT_PBonus set ckstatus =? where yBonus=? and MBonus =? and SetPeriodPeriod=? and PersonID=?"
            cExecute.sqlStr = sqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "I", 0)
            cExecute.sqlParameter_Value("@p2", "C", cmbYear.Text & "")
            cExecute.sqlParameter_Value("@p3", "NM", f)
            cExecute.sqlParameter_Value("@p4", "C", cmbPeriod.Text & "")
            cExecute.sqlParameter_Value("@p5", "NM", Val(GridEX1.GetValue("PersonID")))
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()


        Catch ex As Exception
            ' On any failure the update is rolled back and the error is not reported.
            cExecute.Rollback()
        End Try
    End Sub

End Class
