' Lets the user pick a lookup group and then two limit values from that group's table. cmbGroup is
' bound to the tblLabel table in the shared DataSet, and each change of its value maps a number
' from 1 to 11 to one table name. That table is reloaded into the same DataSet and bound to both
' cmbLimit1 and cmbLimit2. After the reload, vallimit1 holds a "<table>.<key column> Between" SQL
' prefix for that group. The handler must set cmbcombo and cmbcombostr before getcmb runs, because
' getcmb reads both. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' da is created with adoConn and is passed to GettblLabel. dacombo is only declared here, yet
    ''' getcmb calls GetDataset on it, so it must hold an instance before any group is chosen.
    ''' </summary>
    Dim da As New Mydata(adoConn), dacombo As Mydata
    ''' <summary>
    ''' One DataSet holds tblLabel and every lookup table loaded so far, each under its own name.
    ''' Because getcmb finds tables by name, choosing a group a second time reuses and refills the
    ''' table it created the first time.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' sql is rebuilt on every load. datamem1 and datamemcol0 are scratch holders for column names
    ''' during binding and are always assigned just before they are read.
    ''' </summary>
    Dim sql, datamem1, datamemcol0 As String
    ''' <summary>
    ''' cmbcombostr is the table name that getcmb puts in its FROM clause. When the handler
    ''' finishes, vallimit1 holds the key-column Between prefix for the chosen group.
    ''' </summary>
    Dim cmbcombostr, vallimit1 As String
    ''' <summary>
    ''' Group number taken from cmbGroup. Only 1 to 11 match a case in getcmb and in the handler;
    ''' any other value loads nothing.
    ''' </summary>
    Dim cmbcombo As Integer
    Dim GetMasterData As GetMasterData

    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its ValueChanged event drives the whole reload of the two limit combos.
    ''' </summary>
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Always bound to the same table and column layout as cmbLimit1.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Fills tblLabel through GetMasterData using the shared ds and da, then offers its rows in
    ''' cmbGroup. For any group to load, the value each row yields must convert to a number from 1
    ''' to 11.
    ''' </summary>
    Private Sub getAdmlabel()
        GetMasterData.GettblLabel(ds, da)
        ' If GettblLabel left no table named tblLabel, ds.Tables returns Nothing here and the
        ' combo gets no data source.
        cmbGroup.DataSource = ds.Tables("tblLabel")
    End Sub
    ''' <summary>
    ''' Reloads the table for the current group and binds it to both limit combos. It needs cmbcombo
    ''' and cmbcombostr to agree, and the handler sets both just before calling this method.
    ''' </summary>
    Private Sub getcmb()
        ' Blanks both limits so a value picked from the previous group is not left showing against
        ' the new table.
        cmbLimit1.Text = ""
        cmbLimit2.Text = ""
        ' Example: with cmbcombostr "PNM_Level" this yields "select distinct  *   from  PNM_Level
        ' ". DISTINCT drops rows that repeat in every column. The table name only ever comes from
        ' the fixed names set in the handler.
        sql = "select distinct  *   from  " & cmbcombostr & "  "
        ' The first time a group is picked, its table is not yet in ds, so ds.Tables(name) returns
        ' Nothing. The .Clear call then throws, the empty Catch swallows the exception, Reset is
        ' skipped and loading continues below.
        Try
            Select Case cmbcombo
                Case 1
                    ' Removes the rows left from an earlier load of this group, so the table is
                    ' empty before it is loaded again under the same name.
                    ds.Tables("PNM_Cmb1").Clear()
                    ' Reset runs only when the Clear above succeeded, that is, only when this
                    ' group was loaded before.
                    Reset()
                Case 2
                    ds.Tables("PNM_Cmb2").Clear()
                    Reset()

                Case 3
                    ds.Tables("PNM_Cmb3").Clear()
                    Reset()

                Case 4
                    ds.Tables("PNM_Cmb4").Clear()
                    Reset()

                Case 5
                    ds.Tables("PNM_Cmb5").Clear()
                    Reset()

                Case 6
                    ds.Tables("PNM_Cmb6").Clear()
                    Reset()

                Case 7
                    ' Cases 7 to 11 clear the tables named after position, level, contract,
                    ' employee type and salary processing type, in the same way as the numbered
                    ' tables.
                    ds.Tables("PNM_Position").Clear()
                    Reset()

                Case 8
                    ds.Tables("PNM_Level").Clear()
                    Reset()
                Case 9
                    ds.Tables("PNM_contract").Clear()
                    Reset()
                Case 10
                    ds.Tables("PNM_Emptype").Clear()
                    Reset()
                Case 11
                    ds.Tables("PNM_TypeProcesssalary").Clear()
                    Reset()
            End Select
        Catch ex As Exception
        End Try
        ' This second Select is outside the Try, so any exception from GetDataset or from a
        ' missing column index reaches the caller of getcmb.
        Select Case cmbcombo
            Case 1
                ' Loads the query result into ds under the group's table name, which is the same
                ' name the Try block cleared.
                dacombo.GetDataset(ds, sql, "PNM_Cmb1")
                ' Binding both combos to one table makes the lower and upper limit list the same
                ' rows.
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb1")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb1")
                ' The box shows table column 3 and returns column 1 as its value. The query must
                ' therefore return at least four columns; otherwise Columns(3) throws
                ' IndexOutOfRangeException.
                datamem1 = ds.Tables("PNM_Cmb1").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb1").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb1").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb1").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                ' The drop-down's columns 0, 1 and 2 show table columns 2, 3 and 1. Example: for
                ' table columns [A, B, C, D], the list shows C, D, B, the box displays D and the
                ' value is B. The drop-down must already define at least three columns.
                datamem1 = ds.Tables("PNM_Cmb1").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb1").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb1").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                ' cmbLimit2 gets the identical layout, so both bounds read the same way.
                datamem1 = ds.Tables("PNM_Cmb1").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb1").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb1").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' Same binding as case 1, applied to PNM_Cmb2.
            Case 2
                dacombo.GetDataset(ds, sql, "PNM_Cmb2")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb2")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb2")
                datamem1 = ds.Tables("PNM_Cmb2").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb2").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb2").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb2").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb2").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb2").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb2").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Cmb2").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb2").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb2").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' Same binding as case 1, applied to PNM_Cmb3.
            Case 3
                dacombo.GetDataset(ds, sql, "PNM_Cmb3")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb3")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb3")
                datamem1 = ds.Tables("PNM_Cmb3").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb3").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb3").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb3").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb3").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb3").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb3").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Cmb3").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb3").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb3").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' Same binding as case 1, applied to PNM_Cmb4.
            Case 4
                dacombo.GetDataset(ds, sql, "PNM_Cmb4")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb4")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb4")
                datamem1 = ds.Tables("PNM_Cmb4").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb4").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb4").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb4").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb4").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb4").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb4").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Cmb4").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb4").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb4").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' Same binding as case 1, applied to PNM_Cmb5.
            Case 5
                dacombo.GetDataset(ds, sql, "PNM_Cmb5")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb5")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb5")
                datamem1 = ds.Tables("PNM_Cmb5").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb5").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb5").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb5").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb5").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb5").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb5").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Cmb5").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb5").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb5").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1

            ' Same binding as case 1, applied to PNM_Cmb6.
            Case 6
                dacombo.GetDataset(ds, sql, "PNM_Cmb6")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Cmb6")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Cmb6")
                datamem1 = ds.Tables("PNM_Cmb6").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb6").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb6").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Cmb6").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Cmb6").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb6").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb6").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Cmb6").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb6").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Cmb6").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' PNM_Position uses the same column positions, so its column 1 becomes the value and
            ' column 3 the display.
            Case 7
                dacombo.GetDataset(ds, sql, "PNM_Position")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Position")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Position")
                datamem1 = ds.Tables("PNM_Position").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Position").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Position").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Position").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Position").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Position").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Position").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Position").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Position").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Position").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1

            ' PNM_Level follows the same four-column layout rule.
            Case 8
                dacombo.GetDataset(ds, sql, "PNM_Level")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Level")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Level")
                datamem1 = ds.Tables("PNM_Level").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Level").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Level").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Level").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Level").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Level").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Level").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Level").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Level").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Level").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1
            ' PNM_contract follows the same four-column layout rule.
            Case 9
                dacombo.GetDataset(ds, sql, "PNM_contract")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_contract")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_contract")
                datamem1 = ds.Tables("PNM_contract").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_contract").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_contract").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_contract").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_contract").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_contract").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_contract").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_contract").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_contract").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_contract").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1

            ' PNM_Emptype follows the same four-column layout rule.
            Case 10
                dacombo.GetDataset(ds, sql, "PNM_Emptype")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_Emptype")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_Emptype")
                datamem1 = ds.Tables("PNM_Emptype").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Emptype").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Emptype").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_Emptype").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_Emptype").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Emptype").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Emptype").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_Emptype").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Emptype").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_Emptype").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1

            ' PNM_TypeProcesssalary follows the same layout. Its value is still column 1, whatever
            ' that column is called.
            Case 11
                dacombo.GetDataset(ds, sql, "PNM_TypeProcesssalary")
                Me.cmbLimit1.SetDataBinding(ds, "PNM_TypeProcesssalary")
                Me.cmbLimit2.SetDataBinding(ds, "PNM_TypeProcesssalary")
                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(3).ColumnName
                cmbLimit2.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_TypeProcesssalary").Columns(1).ColumnName
                cmbLimit2.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(3).ColumnName
                cmbLimit1.DropDownList.DisplayMember = datamem1
                datamemcol0 = ds.Tables("PNM_TypeProcesssalary").Columns(1).ColumnName
                cmbLimit1.DropDownList.ValueMember = datamemcol0

                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(2).ColumnName
                cmbLimit1.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(3).ColumnName
                cmbLimit1.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(1).ColumnName
                cmbLimit1.DropDownList.Columns(2).DataMember = datamem1

                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(2).ColumnName
                cmbLimit2.DropDownList.Columns(0).DataMember = datamem1
                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(3).ColumnName
                cmbLimit2.DropDownList.Columns(1).DataMember = datamem1
                datamem1 = ds.Tables("PNM_TypeProcesssalary").Columns(1).ColumnName
                cmbLimit2.DropDownList.Columns(2).DataMember = datamem1

        End Select


    End Sub

    ''' <summary>
    ''' Enables every button, combo and text box declared above in one step, so they can all be used
    ''' together.
    ''' </summary>
    Private Sub openblock()

        Button27.Enabled = True
        Button5.Enabled = True
        Button7.Enabled = True
        Button6.Enabled = True
        Button3.Enabled = True
        cmbGroup.Enabled = True
        cmbLimit1.Enabled = True
        cmbLimit2.Enabled = True
        MultiColumnCombo1.Enabled = True
        TextBox1.Enabled = True
        TextBox2.Enabled = True
    End Sub

    ''' <summary>
    ''' Turns the chosen group into a table name, reloads both limit combos from that table, and
    ''' leaves the matching key-column Between prefix in vallimit1.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged

        ' Val reads the leading number of the value's text and CInt rounds it to the nearest
        ' integer, with halves going to the even number. Example: "3" gives 3 and selects
        ' PNM_Cmb3, "2.5" gives 2, and text with no leading digits gives 0, which matches no case.
        cmbcombo = CInt(Val(cmbGroup.Value))

        ' Every case uses the same order: set the table name, run getcmb with cmbcombo already
        ' set, then assign the final vallimit1.
        Select Case cmbcombo
            Case 1
                cmbcombostr = "PNM_Cmb1"
                ' getcmb does not read vallimit1, so this name-column value is replaced by the
                ' Between prefix two lines below before anything in this file uses it.
                vallimit1 = "PNM_Cmb1.Cmb1NameT"
                getcmb()
                ' The prefixes differ in trailing spaces: this one has two, case 3 has one and the
                ' others have none. Any text appended after it has to supply its own separating
                ' space.
                vallimit1 = "PNM_Cmb1.Cmb1ID Between  "
            Case 2
                cmbcombostr = "PNM_Cmb2"
                vallimit1 = "PNM_Cmb2.Cmb2NameT"
                getcmb()
                vallimit1 = "PNM_Cmb2.Cmb2ID Between"
            Case 3
                cmbcombostr = "PNM_Cmb3"
                vallimit1 = "PNM_Cmb3.Cmb3NameT"
                getcmb()
                vallimit1 = "PNM_Cmb3.Cmb3ID Between "
            Case 4
                cmbcombostr = "PNM_Cmb4"
                vallimit1 = "PNM_Cmb4.Cmb4NameT"
                getcmb()
                vallimit1 = "PNM_Cmb4.Cmb4ID Between"
            Case 5
                cmbcombostr = "PNM_Cmb5"
                vallimit1 = "PNM_Cmb5.Cmb5NameT"
                getcmb()
                vallimit1 = "PNM_Cmb5.Cmb5ID Between"
            Case 6
                cmbcombostr = "PNM_Cmb6"
                vallimit1 = "PNM_Cmb6.Cmb6NameT"
                getcmb()
                vallimit1 = "PNM_Cmb6.Cmb6ID Between"
            Case 7
                cmbcombostr = "PNM_Position"
                vallimit1 = "PNM_Position.PositionNameT"
                getcmb()
                ' The key column for positions is PositionID.
                vallimit1 = "PNM_Position.PositionID Between"
            Case 8
                cmbcombostr = "PNM_Level"
                vallimit1 = "PNM_Level.LevelNameT"
                getcmb()
                vallimit1 = "PNM_Level.LevelID Between"
            Case 9
                cmbcombostr = "PNM_contract"
                vallimit1 = "PNM_contract.contractT"
                getcmb()
                ' For contracts the name column is contractT and the key column is contractID.
                vallimit1 = "PNM_contract.contractID Between"
            Case 10
                cmbcombostr = "PNM_Emptype"
                vallimit1 = "PNM_Emptype.EmptypeNameT"
                getcmb()
                vallimit1 = "PNM_Emptype.EmptypeID Between"
            Case 11
                cmbcombostr = "PNM_TypeProcesssalary"
                vallimit1 = "PNM_TypeProcesssalary.TypeProcesssalaryNameT"
                getcmb()
                ' Unlike the other groups, salary processing type is keyed by a Code column rather
                ' than an ID column.
                vallimit1 = "PNM_TypeProcesssalary.TypeProcesssalaryCode Between"
        End Select
    End Sub
End Class
