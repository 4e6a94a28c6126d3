' Saves the provident fund settings on this form to PR_ConfigProvidentFund for the current
' company. It also copies or deletes those settings for the companies ticked in GridEX4, and
' manages per-level contribution rows in PR_ConfigPF. UpdateData builds one parameterised UPDATE
' whose column list depends on ChkCust, then fills its placeholders from radio buttons, text boxes
' and combo boxes in statement order, inside one transaction. The level grid grpLevel drives
' grpSetPF: a level list is bound first, then LoadgrpPFLevel loads the company's PR_ConfigPF rows
' once into the shared view DV and afterwards only re-filters it by the selected level. Option
' Compare Text makes the ChkCust string tests case-insensitive.
Option Compare Text
Partial Public Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole form to the company's settings row. The three branches share 53 leading
    ''' placeholders and differ only at the end: velroren adds ChkcutPeriod and DatecutPeriod (55 in
    ''' all), nine adds PFF_M1 to PFF_M9 (62 in all), and any other ChkCust value uses just the
    ''' shared 53.
    ''' </summary>
    Private Sub UpdateData()
        If ChkCust = "velroren" Then
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Update PR_ConfigProvidentFund  Set ProvidentFType=?,ProvidentFDate=?,PAge1=?,PFF1=?,PFT1=?,PAge2=?,PFF2=?,PFT2=?,PAge3=?,PFF3=?,PFT3=?,PAge4=?,PFF4=?,PFT4=?,PAge5=?,PFF5=?,PFT5=?,PAge6=?,PFF6=?,PFT6=?,PAge7=?,PFF7=?,PFT7=?,PAge8=?,PFF8=?,PFT8=?,PAge9=?,PFF9=?,PFT9=? , M1  = ? , M12  = ?  ,BTYpe1 = ? , Cond1 = ?   , M2  = ? , M22  = ?  ,BTYpe2 = ? , Cond2 = ?  , M3  = ? , M32  = ?  ,BTYpe3 = ? , Cond3 = ? , MC1  = ? , MC12  = ?  ,BTYpeC1 = ? , CondC1 = ?   , MC2  = ? , MC22  = ?  ,BTYpeC2 = ? , CondC2 = ?  , MC3  = ? , MC32  = ?  ,BTYpeC3 = ? , CondC3 = ? , ChkcutPeriod = ? , DatecutPeriod = ? Where ID_Company=" & Val(CompanyID)
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' The type list holds one token per ? in this statement, in the same order: NV where
            ' text codes go, F for numeric fields, and here B and D for the cut-period flag and
            ' date. A new column therefore needs a token at its matching position.
            cExecute.sqlParameter("NV;NV;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;B;D ")
        ElseIf ChkCust = "nine" Then
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Update PR_ConfigProvidentFund  Set ProvidentFType=?,ProvidentFDate=?,PAge1=?,PFF1=?,PFT1=?,PAge2=?,PFF2=?,PFT2=?,PAge3=?,PFF3=?,PFT3=?,PAge4=?,PFF4=?,PFT4=?,PAge5=?,PFF5=?,PFT5=?,PAge6=?,PFF6=?,PFT6=?,PAge7=?,PFF7=?,PFT7=?,PAge8=?,PFF8=?,PFT8=?,PAge9=?,PFF9=?,PFT9=? , M1  = ? , M12  = ?  ,BTYpe1 = ? , Cond1 = ?   , M2  = ? , M22  = ?  ,BTYpe2 = ? , Cond2 = ?  , M3  = ? , M32  = ?  ,BTYpe3 = ? , Cond3 = ? , MC1  = ? , MC12  = ?  ,BTYpeC1 = ? , CondC1 = ?   , MC2  = ? , MC22  = ?  ,BTYpeC2 = ? , CondC2 = ?  , MC3  = ? , MC32  = ?  ,BTYpeC3 = ? , CondC3 = ? , PFF_M1 = ? , PFF_M2 = ?, PFF_M3 = ?, PFF_M4 = ?, PFF_M5 = ?, PFF_M6 = ?, PFF_M7 = ?, PFF_M8 = ?, PFF_M9 = ?  Where ID_Company=" & Val(CompanyID)
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' These are the same 53 leading tokens as the other branches, followed by nine F
            ' tokens for PFF_M1 to PFF_M9.
            cExecute.sqlParameter("NV;NV;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;F;F;F;F;F;F;F ")
        Else


            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Update PR_ConfigProvidentFund  Set ProvidentFType=?,ProvidentFDate=?,PAge1=?,PFF1=?,PFT1=?,PAge2=?,PFF2=?,PFT2=?,PAge3=?,PFF3=?,PFT3=?,PAge4=?,PFF4=?,PFT4=?,PAge5=?,PFF5=?,PFT5=?,PAge6=?,PFF6=?,PFT6=?,PAge7=?,PFF7=?,PFT7=?,PAge8=?,PFF8=?,PFT8=?,PAge9=?,PFF9=?,PFT9=? , M1  = ? , M12  = ?  ,BTYpe1 = ? , Cond1 = ?   , M2  = ? , M22  = ?  ,BTYpe2 = ? , Cond2 = ?  , M3  = ? , M32  = ?  ,BTYpe3 = ? , Cond3 = ? , MC1  = ? , MC12  = ?  ,BTYpeC1 = ? , CondC1 = ?   , MC2  = ? , MC22  = ?  ,BTYpeC2 = ? , CondC2 = ?  , MC3  = ? , MC32  = ?  ,BTYpeC3 = ? , CondC3 = ? Where ID_Company=" & Val(CompanyID)
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter("NV;NV;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F ")
        End If

        ' Values are added in the order of the ? marks, so the numbering @p1 to @p62 follows the
        ' SET list exactly; adding a value out of order would shift every later column.
        Try
            If rdiSmall.Checked = True Then
                cExecute.parameter("@p1", "S")

            ElseIf rdiMuch.Checked = True Then
                cExecute.parameter("@p1", "M")

            End If

            If rdiStart.Checked = True Then
                cExecute.parameter("@p2", "S")

            ElseIf rdiProb.Checked = True Then
                cExecute.parameter("@p2", "P")

            ElseIf rdiProvident.Checked = True Then
                cExecute.parameter("@p2", "I")

            ElseIf rdiAge.Checked = True Then
                cExecute.parameter("@p2", "A")

            ElseIf RadioButton1.Checked = True Then
                cExecute.parameter("@p2", "B")
            End If
            ' Each numeric box goes through Val(Trim(text & "")). The concatenation turns a
            ' Nothing Text into an empty string, an empty box becomes 0, and Val stops at the
            ' first character that cannot be part of a number, so "12.5%" is stored as 12.5.
            cExecute.parameter("@p3", Val(Trim(txtPAge1.Text & "")))
            cExecute.parameter("@p4", Val(Trim(txtPFF1.Text & "")))
            cExecute.parameter("@p5", Val(Trim(txtPFT1.Text & "")))

            cExecute.parameter("@p6", Val(Trim(txtPAge2.Text & "")))
            cExecute.parameter("@p7", Val(Trim(txtPFF2.Text & "")))
            cExecute.parameter("@p8", Val(Trim(txtPFT2.Text & "")))

            cExecute.parameter("@p9", Val(Trim(txtPAge3.Text & "")))
            cExecute.parameter("@p10", Val(Trim(txtPFF3.Text & "")))
            cExecute.parameter("@p11", Val(Trim(txtPFT3.Text & "")))

            cExecute.parameter("@p12", Val(Trim(txtPAge4.Text & "")))
            cExecute.parameter("@p13", Val(Trim(txtPFF4.Text & "")))
            cExecute.parameter("@p14", Val(Trim(txtPFT4.Text & "")))

            cExecute.parameter("@p15", Val(Trim(txtPAge5.Text & "")))
            cExecute.parameter("@p16", Val(Trim(txtPFF5.Text & "")))
            cExecute.parameter("@p17", Val(Trim(txtPFT5.Text & "")))

            cExecute.parameter("@p18", Val(Trim(txtPAge6.Text & "")))
            cExecute.parameter("@p19", Val(Trim(txtPFF6.Text & "")))
            cExecute.parameter("@p20", Val(Trim(txtPFT6.Text & "")))

            cExecute.parameter("@p21", Val(Trim(txtPAge7.Text & "")))
            cExecute.parameter("@p22", Val(Trim(txtPFF7.Text & "")))
            cExecute.parameter("@p23", Val(Trim(txtPFT7.Text & "")))

            cExecute.parameter("@p24", Val(Trim(txtPAge8.Text & "")))
            cExecute.parameter("@p25", Val(Trim(txtPFF8.Text & "")))
            cExecute.parameter("@p26", Val(Trim(txtPFT8.Text & "")))

            cExecute.parameter("@p27", Val(Trim(txtPAge9.Text & "")))
            cExecute.parameter("@p28", Val(Trim(txtPFF9.Text & "")))
            cExecute.parameter("@p29", Val(Trim(txtPFT9.Text & "")))

            cExecute.parameter("@p30", Val(Trim(txtM1.Text & "")))
            cExecute.parameter("@p31", Val(Trim(txtM12.Text & "")))
            ' SelectedIndex 0 stores P; any other index, including -1 when nothing is selected,
            ' stores C. The same rule is repeated for the other five type combos.
            If cmbType1.SelectedIndex = 0 Then
                cExecute.parameter("@p32", Trim("P"))
            Else
                cExecute.parameter("@p32", Trim("C"))
            End If
            cExecute.parameter("@p33", Val(Trim(txtcond1.Text & "")))

            cExecute.parameter("@p34", Val(Trim(txtM2.Text & "")))
            cExecute.parameter("@p35", Val(Trim(txtM22.Text & "")))
            If cmbType2.SelectedIndex = 0 Then
                cExecute.parameter("@p36", Trim("P"))
            Else
                cExecute.parameter("@p36", Trim("C"))
            End If
            cExecute.parameter("@p37", Val(Trim(txtcond2.Text & "")))

            cExecute.parameter("@p38", Val(Trim(txtM3.Text & "")))
            cExecute.parameter("@p39", Val(Trim(txtM32.Text & "")))
            If cmbType3.SelectedIndex = 0 Then
                cExecute.parameter("@p40", Trim("P"))
            Else
                cExecute.parameter("@p40", Trim("C"))
            End If
            cExecute.parameter("@p41", Val(Trim(txtCond3.Text & "")))

            cExecute.parameter("@p42", Val(Trim(txtMc1.Text & "")))
            cExecute.parameter("@p43", Val(Trim(txtMC12.Text & "")))
            If cmbTypeC1.SelectedIndex = 0 Then
                cExecute.parameter("@p44", Trim("P"))
            Else
                cExecute.parameter("@p44", Trim("C"))
            End If
            cExecute.parameter("@p45", Val(Trim(txtCondC1.Text & "")))

            cExecute.parameter("@p46", Val(Trim(txtMC2.Text & "")))
            cExecute.parameter("@p47", Val(Trim(txtMC22.Text & "")))
            If cmbTypeC2.SelectedIndex = 0 Then
                cExecute.parameter("@p48", Trim("P"))
            Else
                cExecute.parameter("@p48", Trim("C"))
            End If
            cExecute.parameter("@p49", Val(Trim(txtCondC2.Text & "")))

            cExecute.parameter("@p50", Val(Trim(txtMC3.Text & "")))
            cExecute.parameter("@p51", Val(Trim(txtMC32.Text & "")))
            If cmbTypeC3.SelectedIndex = 0 Then
                cExecute.parameter("@p52", Trim("P"))
            Else
                cExecute.parameter("@p52", Trim("C"))
            End If
            cExecute.parameter("@p53", Val(Trim(txtCondC3.Text & "")))

            ' These two values are only added for the velroren statement, which is the only one
            ' with placeholders 54 and 55.
            If ChkCust = "velroren" Then
                ' The checkbox is sent as 1 or 0 to match the B token in the velroren type list.
                If chkcutPeriod.Checked = True Then
                    cExecute.parameter("@p54", 1)
                Else
                    cExecute.parameter("@p54", 0)
                End If
                ' An empty calendar, detected through BindableValue, stores NULL; otherwise only
                ' the date part is passed through ConvertDate.
                If IsDBNull(calen1.BindableValue) = True Then
                    cExecute.parameter("@p55", DBNull.Value)
                Else
                    cExecute.parameter("@p55", ConvertDate(calen1.Value.Date))
                End If
            End If
            ' For nine, the nine TC_M boxes fill @p54 to @p62, which map in order to PFF_M1 to
            ' PFF_M9.
            If ChkCust = "nine" Then
                cExecute.parameter("@p54", Val(Trim(TC_M1.Text & "")))
                cExecute.parameter("@p55", Val(Trim(TC_M2.Text & "")))
                cExecute.parameter("@p56", Val(Trim(TC_M3.Text & "")))
                cExecute.parameter("@p57", Val(Trim(TC_M4.Text & "")))
                cExecute.parameter("@p58", Val(Trim(TC_M5.Text & "")))
                cExecute.parameter("@p59", Val(Trim(TC_M6.Text & "")))
                cExecute.parameter("@p60", Val(Trim(TC_M7.Text & "")))
                cExecute.parameter("@p61", Val(Trim(TC_M8.Text & "")))
                cExecute.parameter("@p62", Val(Trim(TC_M9.Text & "")))
            End If
            ' Execute and commit run only after every parameter is attached. An exception anywhere
            ' in the Try rolls back the transaction opened above and shows the failure message
            ' instead of the success one.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            ' When Ck_TypeProgram_Eco is 3, ChkSave is left as it was; otherwise it is marked
            ' Complete after the commit.
            If Ck_TypeProgram_Eco = 3 Then
            Else
                ChkSave = "Complete"
            End If

            MessageBox.Show(Msg(3), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.None)


        Catch e_Exception As Exception
            cExecute.Rollback()
            MessageBox.Show(Msg(4), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.None)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main window caption to the company module name when this form closes.
    ''' </summary>
    Private Sub frmConfigProvidentF_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Deletes the provident fund settings of every company ticked in column 0 of GridEX4. The grid
    ''' is walked with MoveFirst and MoveNext because GetValue reads the current row. Each company
    ''' ID is looked up in ds_conFig's Com_Company table, and that company's rows are removed with a
    ''' direct delete.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        GridEX4.MoveFirst()
        For i As Integer = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                Dim dr() As DataRow
                dr = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                sqlStr = ("delete from PR_ConfigProvidentFund where id_company = " & dr(0).Item("ID_Company") & " ")
                cmdExecute(sqlStr)
            End If
            GridEX4.MoveNext()
        Next
        MsgBox("ลบเรียบร้อย")
    End Sub

    ''' <summary>
    ''' Copies the current company's PR_ConfigProvidentFund rows to each company ticked in GridEX4.
    ''' The source rows are read once into Origin. For each ticked company, its own rows are loaded
    ''' into New, each source row is loaded in and given the target ID_Company, and the result is
    ''' written through daData.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim dr() As DataRow
        Dim daOrigin As New Mydata(adoConn)
        Dim drg As DataRow
        Dim ds As New DataSet
        Dim daData As New Mydata(adoConn)
        Dim ds2 As New DataSet
        Dim dvData As New DataView
        sqlStr = " SELECT     *  FROM PR_ConfigProvidentFund where id_company = " & CompanyID & " "
        ' ds is created fresh on each click, so Origin does not exist yet and the empty Catch
        ' absorbs the error from Clear.
        Try
            ds.Tables("Origin").Clear()
        Catch ex As Exception

        End Try
        daOrigin.GetDataset(ds, sqlStr, "Origin")
        GridEX4.MoveFirst()
        For i As Integer = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                dr = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                ' Clearing New before each target company keeps the previous company's rows out of
                ' the next update. For the first ticked company the table does not exist yet, and
                ' the error is ignored.
                Try
                    ds2.Tables("New").Clear()
                Catch ex As Exception

                End Try
                sqlStr = (" SELECT   *    FROM PR_ConfigProvidentFund where id_company = " & dr(0).Item("ID_Company") & " ")
                daData.GetDataset(ds2, sqlStr, "New")
                dvData = New DataView(ds2.Tables("New"))

                For Each drg In ds.Tables("Origin").Rows
                    ' LoadDataRow with acceptChanges False leaves the loaded row as a pending
                    ' change, so the following UpdateNoTry has something to write; the ID is then
                    ' set on the table's last row.
                    ds2.Tables("New").LoadDataRow(drg.ItemArray, False)
                    ds2.Tables("New").Rows(ds2.Tables("New").Rows.Count - 1).Item("ID_Company") = dr(0).Item("ID_Company")
                    daData.UpdateNoTry(ds2, "New")
                Next
            End If
            GridEX4.MoveNext()
        Next
        ' CkCmdError is read once, after the loop. The failure message names the company held in
        ' dr, which is the last ticked company processed.
        If CkCmdError = True Then
            MsgBox("เพิ่มข้อมูลไม่ได้ " & dr(0).Item("Company_NameT"))
        Else
            MsgBox("เพิ่มข้อมูล เรียบร้อย")
        End If
    End Sub

    ''' <summary>
    ''' Hides the copy panel gbCopy.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        gbCopy.Visible = False
    End Sub

    ''' <summary>
    ''' Binds grpLevel to the PNM_Level list ordered by LevelID, then refreshes the PF grid for the
    ''' current level row. It fills the same LoadLevel table that LoadNavigationLevel fills from
    ''' PNM_Cmb4.
    ''' </summary>
    Private Sub LoadNavigationLevelakra()
        grpLevel.DataSource = Nothing
        If TmpID = "" Then TmpID = 0
        sqlStr = "select * from PNM_Level order by LevelID"
        daLoadLevel.GetDataset(dsLoadLevel, sqlStr, "LoadLevel")

        grpLevel.SetDataBinding(dsLoadLevel, "LoadLevel")
        LoadgrpPFLevel()


    End Sub

    ''' <summary>
    ''' Same as LoadNavigationLevelakra, but the list comes from PNM_Cmb4 ordered by Cmb4ID. The
    ''' first column of that list is what LoadgrpPFLevel uses as the LevelID filter.
    ''' </summary>
    Private Sub LoadNavigationLevel()
        grpLevel.DataSource = Nothing

        If TmpID = "" Then TmpID = 0
        sqlStr = "select * from PNM_Cmb4 order by Cmb4ID"
        daLoadLevel.GetDataset(dsLoadLevel, sqlStr, "LoadLevel")

        grpLevel.SetDataBinding(dsLoadLevel, "LoadLevel")
        LoadgrpPFLevel()

    End Sub

    ''' <summary>
    ''' Shows in grpSetPF the PR_ConfigPF rows of the level currently selected in grpLevel.
    ''' </summary>
    Private Sub LoadgrpPFLevel()

        ' TmpID takes the first column of grpLevel's current row. An empty value becomes 0, so
        ' with no level selected the filter is LevelID=0.
        TmpID = grpLevel.GetValue(0)


        If TmpID = "" Then TmpID = 0
        ' DV is shared state. The first call loads every PR_ConfigPF row of the company, ordered
        ' by Year cast to int, and binds the view without a filter, so all levels show until the
        ' next call. Later calls only change RowFilter without querying again; for example,
        ' selecting level 3 gives LevelID=3.
        If DV Is Nothing Then
            sqlStr = "select [ConfigPF_ID],[ID_Company],[LevelID],[Rang],cast([Year] as int)  as Year,[PerCom],[PerEmp] from PR_ConfigPF  where PR_ConfigPF.ID_Company = " & CompanyID & " order by PR_ConfigPF.Year"
            daLoadSetPF.GetDataset(dsLoadSetPF, sqlStr, "LoadSetPF")
            DV = New DataView(dsLoadSetPF.Tables("LoadSetPF"))
            grpSetPF.DataSource = DV
        Else
            DV.RowFilter = "LevelID=" & TmpID
        End If

    End Sub

    ''' <summary>
    ''' Each change of level row re-filters grpSetPF through DV.
    ''' </summary>
    Private Sub grpLevel_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpLevel.SelectionChanged
        LoadgrpPFLevel()
    End Sub

    ''' <summary>
    ''' Saves grpSetPF edits in three steps: the grid commits its open cell, the binding manager
    ''' ends the current row edit, and only then does DaConfigSetPF write LoadSetPF, so a value
    ''' still being typed is included.
    ''' </summary>
    Private Sub UpdateSetPF()
        grpSetPF.UpdateData()
        Me.BindingContext(dsLoadSetPF, "LoadSetPF").EndCurrentEdit()
        DaConfigSetPF.Update(dsLoadSetPF, "LoadSetPF")
    End Sub

    ''' <summary>
    ''' Cancels a grid update when no level is selected in grpLevel; with late-bound Object
    ''' comparison, an empty or zero value also counts as Nothing. Otherwise the row is stamped with
    ''' the selected LevelID and the current CompanyID, so it appears under the matching filter in
    ''' DV.
    ''' </summary>
    Private Sub grpSetPF_Updateing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim TmpLV As Object
        TmpLV = grpLevel.GetValue(0)
        If TmpLV = Nothing Then
            e.Cancel = True
        Else
            grpSetPF.SetValue("LevelID", TmpLV)
            grpSetPF.SetValue("ID_Company", CompanyID)
        End If


    End Sub

End Class
