' Charts and exports an "Export" table taken from ds when RadioButton1 is checked, or from dscom
' otherwise. The two radio handlers toggle a group of filter controls and reset the preview grid.
' Choosing the second source also clears ds's Export table, loads income configuration rows into
' table "C" and binds them to the multi-column combo with colouring by type. Button2 and
' btnopenoffice both pick their source table from RadioButton1, so that table has to exist when
' either button is pressed.
Option Compare Text
Option Strict On
Partial Public Class frmAllowExpEVSAVIO
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim frmGraph As frmGraph = New frmGraph()
            Dim dvGraph As DataView
            If RadioButton1.Checked = True Then
                dvGraph = New DataView(ds.Tables("Export"))
            Else

                dvGraph = New DataView(dscom.Tables("Export"))

            End If
            frmGraph.dt = dvGraph
            frmGraph.caseG = "รหัสพนักงาน - ชื่อสกุล"
            ' 3D is switched off just above, so the following condition always holds and the flat
            ' bar settings are applied every time.
            frmGraph.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            If frmGraph.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                frmGraph.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                frmGraph.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                frmGraph.Chart1.ChartAreas(0).AxisX.MajorTickMark.Interval = 1
                ' PointWidth is a string-valued custom property, so the width fraction is passed
                ' through CStr.
                frmGraph.Chart1.Series(0)("PointWidth") = CStr(0.7)
            End If
            frmGraph.ShowDialog()
        Catch ex As Exception
            ' Any failure, such as a missing Export table, is shown as a message instead of
            ' propagating out of the click handler.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            gexBeforeProcess.ClearStructure()
            Me.Label3.Visible = False
            Me.cmbYear2.Visible = False
            Me.Label2.Visible = False
            Me.cmbMonth2.Visible = False
            Me.Label1.Visible = False
            Me.cmbPeriod2.Visible = False
            Me.Label4.Visible = False
            Me.MultiColumnCombo1.Visible = False
        End If
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            Try
                ' The empty Catch lets the switch continue even if the table is absent or cannot
                ' be cleared.
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try

            gexBeforeProcess.ClearStructure()

            Me.Label3.Visible = True
            Me.cmbYear2.Visible = True
            Me.Label2.Visible = True
            Me.cmbMonth2.Visible = True
            Me.Label1.Visible = True
            Me.cmbPeriod2.Visible = True
            Me.Label4.Visible = True
            Me.MultiColumnCombo1.Visible = True

            Dim da_ As New Mydata(adoConn)
            sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            ' Only income types 'A' and 'E' for the current company are loaded, and sorting by
            ' type puts every 'A' row before the 'E' rows.
            sqlStr += " where incometype in('A','E') and incomecodefix='1' and  incomeshow='1'  and Id_company = " & CompanyID & " "
            sqlStr &= " order by incomeType , incomeAuto"
            Try
                ' Clearing first makes GetDataset refill "C" rather than append to rows from an
                ' earlier switch.
                ds.Tables("C").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "C")
            MultiColumnCombo1.SetDataBinding(ds, "C")
            AddConditionalFormatting()
        End If
    End Sub
    Private Sub AddConditionalFormatting()
        ' Column index 1 is compared with 'A' and 'E', the two type codes the loading query
        ' admits, giving each type its own background colour.
        Dim condition As New Janus.Windows.GridEX.GridEXFormatCondition(MultiColumnCombo1.DropDownList.Columns(1), Janus.Windows.GridEX.ConditionOperator.Equal, "A")
        condition.FormatStyle.BackColor = Color.AliceBlue
        MultiColumnCombo1.DropDownList.FormatConditions.Add(condition)
        condition = New Janus.Windows.GridEX.GridEXFormatCondition(MultiColumnCombo1.DropDownList.Columns(1), Janus.Windows.GridEX.ConditionOperator.Equal, "E")
        condition.FormatStyle.BackColor = Color.LightGoldenrodYellow
        MultiColumnCombo1.DropDownList.FormatConditions.Add(condition)
    End Sub


    Private Sub btnopenoffice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnopenoffice.Click
        Dim frmProcess As New frmExportProcess()
        ' The original culture name is saved so it can be reinstated after the export dialog
        ' closes.
        Dim CultureX As String = Globalization.CultureInfo.CurrentCulture.Name
        If RadioButton1.Checked = True Then
            ' A copy is added because a DataTable can belong to only one DataSet, and adding ds's
            ' own table would throw.
            frmProcess.ds_.Tables.Add(ds.Tables("Export").Copy)
            frmProcess.gdxExport = Me.gexBeforeProcess
        Else
            frmProcess.ds_.Tables.Add(dscom.Tables("Export").Copy)
            frmProcess.gdxExport = Me.gexBeforeProcess
        End If
        ' Thai culture uses the Buddhist calendar by default, so en-US is swapped in during export
        ' to keep date and number formatting in the Gregorian, invariant-style form.
        If CultureX = "th-TH" Then System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        frmProcess.Excel_ = 1
        frmProcess.ShowDialog()
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CultureX)
    End Sub

End Class
