' Computes T-scores and grade bands for the evaluation scores in the Getscore table, charts those
' scores, and loads the lookup lists and the list of evaluations still to choose from.
' frmEvp_Tscore_Load builds the shared datasets and pickers. CheckBox1 rebuilds the filter through
' GetGrid2 and then reloads Navigation through Load_DataOption. Calculat, run from rdbFinal, reads
' Finalpoint statistics from Getscore, writes T_Score back into each row, derives the band width
' and hands the grade count to ShowDetail. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text

Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grade count read from ComboBox1 in Calculat, used both as the divisor for range and as the
    ''' argument to ShowDetail.
    ''' </summary>
    Dim ConfigGrade As Integer
    ''' <summary>
    ''' The obj fields hold raw DataTable.Compute results, which are DBNull when no row has a value.
    ''' </summary>
    Dim objmax As Object
    Dim objmax_T As Object
    Dim objstdev As Object
    Dim objmin As Object
    Dim objAvg As Object
    Dim objmin_T As Object

    Friend WithEvents gb4 As System.Windows.Forms.GroupBox
    Friend WithEvents xp4 As mdobler.XPCommonControls.XPGradientPanel

    ''' <summary>
    ''' Opens frmGraph on a view of Getscore sorted by Finalpoint, ascending when RadioButton1 is
    ''' checked and descending otherwise.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            Dim f As New frmGraph
            Dim dt As New DataView(ds.Tables("Getscore"))
            If RadioButton1.Checked = True Then
                dt.Sort = "Finalpoint asc"
            Else
                dt.Sort = "Finalpoint desc"
            End If
            f.dt = dt
            ' 3D is switched off just before the test, so the 2D styling branch below always runs.
            f.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            If f.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                f.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                f.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                f.Chart1.Series(0).ShadowOffset = 5
                f.Chart1.Series(0)("PointWidth") = 0.7
            End If
            ' Columns the graph form is told to show.
            f.CK_Show = {"PersonCode", "FnameT", "Finalpoint", "T_Score"}
            ' ShowDialog blocks until the graph is closed, so the form is disposed only after use.
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "แจ้งเตือน")

        End Try
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        gb4.Visible = False
        xp4.Visible = False
    End Sub

    ''' <summary>
    ''' Does the T-score work only in rdbTscore mode with rows in GridEX2, and in rdbFinal mode
    ''' passes the combo text straight to ShowDetail.
    ''' </summary>
    Sub Calculat()
        If rdbTscore.Checked = True Then
            If GridEX2.RowCount = 0 Then Exit Sub

            ' Implicit conversion, so non-numeric combo text throws here.
            ConfigGrade = ComboBox1.Text
            ClearData()
            'คำนวน z-Score,T-Score, max_T ,min_T
            'คำนวณค่าสถิติ 

            Dim dt As DataTable = ds.Tables("Getscore")

            'maximum : ค่าสูงสุด
            objmax = dt.Compute("Max(Finalpoint)", True)
            ' A DBNull max concatenated with "" gives "", so an empty or all-null Finalpoint
            ' column ends the calculation.
            If objmax & "" = "" Then Exit Sub
            ' "#,###.00" gives two decimals with thousands separators, for example 1234.5 becomes
            ' "1,234.50".
            max = Format(objmax, "#,###.00") ' maximum : ค่าสูงสุด

            'minimum : ค่าต่ำสุด
            objmin = dt.Compute("Min(Finalpoint)", True)
            min = Format(objmin, "#,###.00") 'minimum : ค่าต่ำสุด
            'SD : ค่าเบี่ยงเบนมาตรฐาน
            objstdev = dt.Compute("stdev(Finalpoint)", True)
            ' The standard deviation of a single row is DBNull; if formatting fails, SD becomes 0
            ' and the check below stops the run.
            Try
                SD = Format(objstdev, "#,###.00")
            Catch ex As Exception
                SD = 0 'มีค่า = 0
            End Try
            'mean : ค่าเฉลี่ย
            objAvg = dt.Compute("avg(Finalpoint)", True)
            mean = Format(objAvg, "#,###.00") 'mean : ค่าเฉลี่ย
            'Calculate value

            If SD = 0 Then
                MessageBox.Show("ไม่สามารถหาค่าได้เนื่องจากค่าเบี่ยงเบนมาตรฐาน = 0", "แจ้งเตือน")
                Exit Sub
            End If
            For Each dr In ds.Tables("Getscore").Rows
                ' Fields of a deleted row cannot be read, so such rows are skipped.
                If dr.RowState = DataRowState.Deleted Then Continue For
                ' Worked case: Finalpoint 80, mean 70, SD 5 gives Z = 2, and the next line stores
                ' T = 10*2+50 = 70 as "70.00".
                Z_Score = (dr("Finalpoint") - mean) / SD
                dr("T_Score") = Format((10 * Z_Score + 50), "#.00")
            Next

            'max_T : ค่าคะแนนมากสุด
            objmax_T = dt.Compute("Max(T_Score)", True)
            max_T = Format(objmax_T, "#,###.00") ' maximum : ค่าสูงสุด

            'min_T : ค่าคะแนนน้อยสุด
            objmin_T = dt.Compute("Min(T_Score)", True)
            min_T = Format(objmin_T, "#,###.00") 'minimum : ค่าต่ำสุด

            ' Band width per grade: max_T 70, min_T 30 and ConfigGrade 5 give (70-30+1)/5 = 8.2.
            range = (max_T - min_T + 1) / ConfigGrade

            ShowDetail(ConfigGrade)

        ElseIf rdbFinal.Checked = True Then
            ShowDetail(ComboBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so Calculat runs each time and picks
    ''' its branch from the radio buttons.
    ''' </summary>
    Private Sub rdbFinal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFinal.CheckedChanged
        Calculat()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' When checked, the score/average choice is locked. Both branches call GetGrid2 before
        ' Load_DataOption because the latter reuses the sqlwhere and wh filter GetGrid2 builds.
        If CheckBox1.Checked = True Then
            rdbScore.Enabled = False
            rdbAverage.Enabled = False
            GetGrid2()
            Load_DataOption()
        Else
            rdbScore.Enabled = True
            rdbAverage.Enabled = True
            GetGrid2()
            Load_DataOption()
            ' Only the unchecked branch returns the grid cursor to its first row.
            GridEX2.MoveFirst()
        End If
    End Sub

    ''' <summary>
    ''' Makes the data objects the handlers read: the company's setup code (COM_Company.SetupPR),
    ''' the ShowDetail table the T-score grading fills,
    ''' the year, month, evaluation set (with DateF and DateE) and evaluation number lists, and the
    ''' person and group range pickers under the same filter GetGrid2 uses.
    ''' </summary>
    Private Sub frmEvp_Tscore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form at the top-left corner.
        Me.Left = 0
        Me.Top = 0
        setupPR = ChkCust
        ds = New DataSet
        da = New Mydata(adoConn)
        ds_Navigation = New DataSet
        ds_table = New DataSet
        dsShow = New DataSet
        ' One row per grade band: the band's start and end score and how many people fall in it.
        Dim dt As New DataTable("ShowDetail")
        dt.Columns.Add(New DataColumn("ID", GetType(System.Int32)))
        dt.Columns.Add(New DataColumn("Grade", GetType(System.String)))
        dt.Columns.Add(New DataColumn("S_Score", GetType(System.Double)))
        dt.Columns.Add(New DataColumn("E_Score", GetType(System.Double)))
        dt.Columns.Add(New DataColumn("Amount", GetType(System.Int32)))
        dsShow.Tables.Add(dt)

        da.GetDataset(ds, "select * from Evm_Year", "Evm_Year")
        mccYear.SetDataBinding(ds, "Evm_Year")
        da.GetDataset(ds, "select * from Evm_Month", "Evm_Month")
        mccMonth.SetDataBinding(ds, "Evm_Month")
        da.GetDataset(ds, "select set_id,set_name,DateF,DateE from Evm_setevolution", "Evm_setevolution")
        mccEvolution.SetDataBinding(ds, "Evm_setevolution")
        da.GetDataset(ds, "select distinct mev_no from EVP_MainEvolution", "Getmev_no")
        mccMev_No.SetDataBinding(ds, "Getmev_no")

        ' Restricts the person and group lists to users in WhereUser, the CompanyID list, and
        ' people with Resignstatus=1 and ChkDeletePerson=1.
        Dim L_Wh As String = " Where " & WhereUser & " and PNT_Person.Resignstatus=1 and PNT_Person.ChkDeletePerson=1 and (PNT_Person.CompanyID IN(" & CompanyID & "))"
        da.GetDataset(ds_table, "SELECT PNT_Person.PersonID ,PNT_Person.PersonCode " & LoadSQLPayroll.sqlForm & L_Wh & " Order by PNT_Person.PersonCode", "Rdb_IDEmp")
        ' Start and end pickers share one table so a person range can be chosen from the same
        ' list.
        mccS_Emp.SetDataBinding(ds_table, "Rdb_IDEmp")
        mccE_Emp.SetDataBinding(ds_table, "Rdb_IDEmp")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm1 & L_Wh, "CM1")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm2 & L_Wh, "CM2")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm3 & L_Wh, "CM3")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm4 & L_Wh, "CM4")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm5 & L_Wh, "CM5")
        da.GetDataset(ds_table, LoadSQLPayroll.sqlDistinctCm6 & L_Wh, "CM6")
        ConnLoadTableMaster.TAM_SelectGroup(ds_table)
        mcc_SelectGroup.SetDataBinding(ds_table, "TAM_SelectGroup")
    End Sub

    Private Sub mccMev_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccMev_No.Click

    End Sub

    ''' <summary>
    ''' Loads the evaluations still to choose from (not saved, ckSave not 1) under the same filter
    ''' GetGrid2 built, into Navigation for grd_Detail. Its columns are those the move buttons copy
    ''' into Getscore.
    ''' </summary>
    Private Sub Load_DataOption()
        ' Score mode reads EVP_MainEvolution directly. Average mode joins EVP_MainEvolutionNutrix
        ' and uses distinct so that the join does not yield repeated rows. If neither button is
        ' checked, sqlStr keeps its previous text.
        If rdbScore.Checked = True Then
            sqlStr = "SELECT  Finalpoint,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.PersonID,EVP_MainEvolution.mev_id,EVP_MainEvolution.Grade_Name,Memo_ " & _
            "   FROM  PNM_Cmb1 INNER JOIN PNT_Person ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN EVP_MainEvolution ON PNT_Person.PersonID = EVP_MainEvolution.PersonID "
            sqlStr = sqlStr & sqlwhere & wh & " and (ckSave = 0 or ckSave is null)  order by PNT_Person.PersonCode "
        ElseIf rdbAverage.Checked = True Then
            sqlStr = "SELECT  distinct  EVP_MainEvolution.Finalpoint,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.PersonID,EVP_MainEvolutionNutrix.Grade_Name,EVP_MainEvolutionNutrix.UseGrade,EVP_MainEvolutionNutrix.Memo_Grade" & _
                           " FROM  PNM_Cmb1 INNER JOIN PNT_Person ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN EVP_MainEvolutionNutrix ON PNT_Person.PersonID = EVP_MainEvolutionNutrix.PersonID " & _
                           "inner join EVP_MainEvolution on EVP_MainEvolutionNutrix.PersonID = EVP_MainEvolution.PersonID "
            sqlStr = sqlStr & sqlwhere & wh & " and (EVP_MainEvolutionNutrix.cksave = 0 or EVP_MainEvolutionNutrix.cksave is null)     order by PNT_Person.PersonCode"
        End If
        Try
            ' On the first call Navigation does not exist yet and Clear throws, which the empty
            ' Catch absorbs.
            ds_Navigation.Tables("Navigation").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds_Navigation, sqlStr, "Navigation")
        grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
    End Sub
End Class
