' Handles this person pay form's toolbar, picture, grid and lookup-list events, and writes pay
' edits back to the database. The toolbar switches between edit and view states, moves through the
' Load table of dsLoad, opens a person search and saves, while a new grid selection reloads the
' current person's detail data. A save runs in a fixed order: the current Load row's changes are
' accepted, CheckLog compares each pay field's Original value with its control and logs each
' difference through SaveLog, and then frmPersonDetail stores the salary and the LoadDetail row.
' The current row is always the binding position of dsLoad "Load" or dsLoadDetail "LoadDetail",
' used directly as an index into Rows. Option Compare Text makes every string = and <> here
' case-insensitive, so CheckLog does not log an account number edited only from "ab" to "AB".
Option Compare Text
Imports Janus.Windows.GridEX
Imports PayrollNet.Bonus_Detail_Select
Imports System.Drawing.Image
Imports System.IO
Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding 1 makes the cases match button positions; moving or
        ' inserting a toolbar button shifts every case. Positions 11 and 12 do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1   ''เพิ่มและลบ

            Case 2    ''แก้ไข
                ' Entering edit state enables the panels and tab that hold the editable fields.
                ' Cancel (case 5) disables TabPage3 and both gradient panels again.
                XpGradientPanel1.Enabled = True
                TabPage3.Enabled = True
                '   สถานะปุ่ม บันทึก ยกเลิ ก
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Edit)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(132), CkEdit(132), CkDel(132))
                End If
                XpGradientPanel2.Enabled = True
                Button5.Enabled = True
                GBSW.Enabled = True
                GBSP.Enabled = True
                GroupBox17.Enabled = True
                GBP.Enabled = True
            Case 3   ''ลบ

            Case 4 ''บันทึก
                ' Accepting changes here makes the Original version of the current Load row equal
                ' its current values. CheckLog, called from UpdateDataPay, later reads Salary and
                ' TypeProcessSalary from that Original version.
                Me.dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).AcceptChanges()
                Call UpdateDataPay()
                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK)
            Case 5 ''ยกเลิก
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(132), CkEdit(132), CkDel(132))
                End If

                TabPage3.Enabled = False
                XpGradientPanel1.Enabled = False
                XpGradientPanel2.Enabled = False
            Case 6  ''  หน้าแรก
                ' Each Move call returns the dataset, which is assigned back to dsLoad. CallShow
                ' then refreshes the display for the new position.
                dsLoad = Me.daLoad.DS_MoveFirst(Me, Me.dsLoad, "Load")
                Call CallShow()

            Case 7  ''   หน้าที่แล้ว
                dsLoad = Me.daLoad.DS_MovePervious(Me, Me.dsLoad, "Load")
                Call CallShow()

            Case 8  ''    หน้าถัดไป
                dsLoad = Me.daLoad.DS_MoveNext(Me, Me.dsLoad, "Load")
                Call CallShow()
            Case 9  ''   หน้าสุดท้าย
                dsLoad = Me.daLoad.DS_MoveLast(Me, Me.dsLoad, "Load")
                Call CallShow()

            Case 10 ''ค้นหา 
                Dim Bn1 As New frmSearchPerson
                ' ChkSearch is set before the dialog opens, and the dialog receives this form
                ' through fMe. It is disposed once ShowDialog returns.
                ChkSearch = "FrmPersonOut"
                Bn1.Case_ = "frmTmpEmp"
                Bn1.fMe = Me
                Bn1.ShowDialog()
                Bn1.Dispose()

            Case 13
                Me.Close()

        End Select
    End Sub

    Public Sub _Find(ByVal ID As String)
        ' Positions dsLoad on the Load row whose PersonID equals ID, and then reloads the detail
        ' data for that person.
        daLoad.FindNavigation(Me, ID, "PersonID", "Load", dsLoad, False)

        Call LoadNavigationDetail()
    End Sub

    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        With OpenFileDialog1
            ' FilterIndex 2 makes Bitmap the filter selected when the dialog opens.
            .InitialDirectory = "C:\"
            .Filter = "All Files|*.*|Bitmap|*.bmp|GIF|*.gif|JPEG|*.jpg"
            .FilterIndex = 2
        End With
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim oldPic As System.Drawing.Image = PictureBox1.Image
            ' The file is read into a byte array and decoded from a memory stream, so the file
            ' itself is not kept open by the image. The previous image is disposed only after the
            ' new one is shown.
            PictureBox1.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
            If oldPic IsNot Nothing Then oldPic.Dispose()
        End If
        ' A cancelled dialog still reaches the save below when an image is already shown, so the
        ' current image is written to the row again.
        If PictureBox1.Image Is Nothing Then Exit Sub

        Dim s1 As New IO.MemoryStream
        ' Re-encoding in the image's RawFormat keeps its original format, for example a chosen
        ' JPEG is stored as JPEG bytes in PersonPic.
        PictureBox1.Image.Save(s1, PictureBox1.Image.RawFormat)
        Dim b1() As Byte = s1.ToArray
        s1.Close()
        dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("PersonPic") = b1
        b1 = Nothing
    End Sub

    Public Sub ShowPic(ByVal id As Double)
        Dim dss As New DataSet
        Dim LoadPic As New Mydata(adoConn)
        Try
            dss.Tables("pic").Clear()
        Catch ex As Exception
        End Try
        Try
            ' The numeric id is concatenated into the WHERE clause. Only the first returned row is
            ' read.
            sqlStr = " SELECT   PersonPic   " & _
                " FROM PNT_Person  " & _
                " Where personID=" & id
            LoadPic.GetDataset(dss, sqlStr, "pic")
            Dim b() As Byte = CType(dss.Tables("pic").Rows(0)("PersonPic"), Byte())
            Dim stream As New System.IO.MemoryStream(b)
            If IsDBNull(dss.Tables("pic").Rows(0)("PersonPic")) Then
                PictureBox1.Image = Nothing
                Return
            End If
            PictureBox1.Image = System.Drawing.Image.FromStream(stream)
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            b = Nothing
        Catch ex As Exception

            ' Any failure while reading or decoding leaves the picture box empty, including a
            ' person with no matching row. StretchImage is set only when an image loads.
            PictureBox1.Image = Nothing
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Removes every grouping level. The MenuItem2 to MenuItem4 handlers each add one more
        ' level without clearing those already present.
        GridEX1.RootTable.Groups.Clear()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        GroupBy = "PositionID"
        Call SetGroup()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        Call SetGroup()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        Call SetGroup()
    End Sub

    Private Sub SetGroup()
        Dim GroupDeduceD As New GridEXGroup
        ' GroupBy must name a column of the root table. The handlers above set it to PositionID,
        ' Cmb1ID or Cmb2ID.
        GroupDeduceD.Column = GridEX1.RootTable.Columns(GroupBy)
        GroupDeduceD.GroupPrefix = ""
        GridEX1.RootTable.Groups.Add(GroupDeduceD)
        Dim Cnt As Integer = GridEX1.RootTable.Groups.Count()
        ' Cnt is at least 1 just after Add, so the interval from GroupInterval always goes to the
        ' group just added.
        If Cnt <> 0 Then
            GridEX1.RootTable.Groups(Cnt - 1).GroupInterval = GroupInterval.Text
        End If
    End Sub

    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        Call LoadNavigationDetail()
        Call SetDataBindingsDetail()
        Call CallShow()
        Call LoadMarital()
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        If e.Row.RowType = RowType.GroupHeader Then
            With e.Row
                ' Appends the number of records under each group header, for example a header for
                ' one position with 12 people gets " (12 คน)".
                .GroupCaption = .GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
            End With
        ElseIf e.Row.RowType = RowType.Record Then
            ' Appending "" lets Val read a null cell as 0. SexID 1 shows image 2, and every other
            ' value, including blank, shows image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' This runs for record rows only.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " " & e.Row.Cells("FNameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If
    End Sub

    Private Sub btnInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitial.Click
        Dim fr As New frmInitial
        ' Each of these buttons opens its editor modally and reloads the matching list only after
        ' the dialog closes, so entries changed there appear in this form.
        fr.ShowDialog()
        Call GetInitialStatus()
    End Sub

    Private Sub btnCmb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb1.Click
        Dim fr As New frmCmb1
        fr.ShowDialog()
        Call GetCmb1()
    End Sub

    Private Sub btnCmb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb2.Click

        Dim fr As New frmCmb2
        fr.ShowDialog()
        Call GetCmb2()
    End Sub

    Private Sub btnCmb3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb3.Click
        Dim fr As New frmCmb3
        fr.ShowDialog()
        Call GetCmb3()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim fr As New frmPosition
        fr.ShowDialog()
        Call GetPosition()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim fr As New frmCmb4
        fr.ShowDialog()
        Call GetCmb4()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim fr As New frmCmb5
        fr.ShowDialog()
        Call GetCmb5()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim fr As New frmCmb6
        fr.ShowDialog()
        Call GetCmb6()
    End Sub

    Private Sub mccInitial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccInitial.TextChanged

    End Sub

    Private Sub CheckLog()
        ' Pos1 and Pos2 index Rows directly, which matches the bound rows only while the bound
        ' view is neither sorted nor filtered.
        Pos1 = Me.BindingContext(dsLoad, "Load").Position
        Dim TmpTypeProcessSalary As String
        Try
            ' Each comparison has its own Try, so a failed comparison, such as a missing Original
            ' version, skips that field's log entry without stopping the rest. Val turns "12,000"
            ' into 12, because it stops at the comma.
            If dsLoad.Tables("Load").Rows(Pos1).Item("Salary", DataRowVersion.Original) <> Val(txtSalary.Text) Then
                'เงินเดือน
                Call SaveLog(Pos1, "เงินเดือน", dsLoad.Tables("Load").Rows(Pos1).Item("Salary", DataRowVersion.Original), txtSalary.Text)
            End If
        Catch ex As Exception
        End Try

        ' Index 0 maps to "D" and index 1 to "M". Any other index leaves TmpTypeProcessSalary as
        ' Nothing.
        Select Case cmbSalary.SelectedIndex
            Case 0
                TmpTypeProcessSalary = "D"
            Case 1
                TmpTypeProcessSalary = "M"
        End Select
        Try
            If dsLoad.Tables("Load").Rows(Pos1).Item("TypeProcessSalary", DataRowVersion.Original) <> TmpTypeProcessSalary Then
                'วิธีการคิดค่าจ้าง
                Call SaveLog(Pos1, "วิธีการคิดค่าจ้าง", dsLoad.Tables("Load").Rows(Pos1).Item("TypeProcessSalary", DataRowVersion.Original), TmpTypeProcessSalary)
            End If
        Catch ex As Exception
        End Try

        Pos2 = Me.BindingContext(dsLoadDetail, "LoadDetail").Position
        Try
            ' The LoadDetail fields are compared against the row at the LoadDetail binding
            ' position. Their log entries still use Pos1, so the PersonCode recorded comes from
            ' the Load row.
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PayTypeID", DataRowVersion.Original) <> cmbPayType.Value Then
                'วิธีการจ่ายเงินเดือน
                Call SaveLog(Pos1, "วิธีการจ่ายเงินเดือน", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PayTypeID", DataRowVersion.Original), Trim(cmbPayType.Value))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("AccountNO", DataRowVersion.Original) <> txtAccountNO.Text Then
                'เลขที่บัญชี
                Call SaveLog(Pos1, "เลขที่บัญชี", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("AccountNO", DataRowVersion.Original), txtAccountNO.Text)
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("BankNameID", DataRowVersion.Original) <> cmbBankName.Value Then
                'ชื่อธนาคาร
                Call SaveLog(Pos1, "ชื่อธนาคาร", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("BankNameID", DataRowVersion.Original), Trim(Str(cmbBankName.Value)))
            End If
        Catch ex As Exception
        End Try

        Try
            ' Each period check box is compared with its Boolean column, and the logged new value
            ' is the check box state turned to text by Trim.
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period1", DataRowVersion.Original) <> chkPeriod1.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดที่1 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period1", DataRowVersion.Original), Trim(chkPeriod1.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period2", DataRowVersion.Original) <> chkPeriod2.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดที่2 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period2", DataRowVersion.Original), Trim(chkPeriod2.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period3", DataRowVersion.Original) <> chkPeriod3.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดที่3 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period3", DataRowVersion.Original), Trim(chkPeriod3.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period4", DataRowVersion.Original) <> chkPeriod4.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดที่4 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period4", DataRowVersion.Original), Trim(chkPeriod4.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period5", DataRowVersion.Original) <> ChkPeriod5.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดที่5 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period5", DataRowVersion.Original), Trim(ChkPeriod5.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PeriodSP", DataRowVersion.Original) <> chkPeriodSP.Checked Then
                'งวดประมวลผล
                Call SaveLog(Pos1, "งวดประมวลผล งวดพิเศษ ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PeriodSP", DataRowVersion.Original), Trim(chkPeriodSP.Checked))
            End If
        Catch ex As Exception
        End Try

        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkTax", DataRowVersion.Original) <> chkTax.Checked Then
                'ภาษี
                Call SaveLog(Pos1, "คิดภาษี", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkTax", DataRowVersion.Original), Trim(chkTax.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkSSF", DataRowVersion.Original) <> chkSSF.Checked Then
                'ประกันสังคม
                Call SaveLog(Pos1, "คิดประกันสังคม", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkSSF", DataRowVersion.Original), Trim(chkSSF.Checked))
            End If
        Catch ex As Exception
        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkPF", DataRowVersion.Original) <> chkPF.Checked Then
                'กองทุนสำรองเลี้ยงชีพ
                Call SaveLog(Pos1, "คิดกองทุนสำรองเลี้ยงชีพ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkPF", DataRowVersion.Original), Trim(chkPF.Checked))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SaveLog(ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String)
        ' Every text value has its single quotes doubled so it fits inside the SQL literals. The
        ' timestamp comes from ConvertDateTime(Now), and the log row is stamped with the current
        ' UserName.
        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP) values (" & _
    "'" & Replace(dsLoad.Tables("Load").Rows(TmpPos).Item("PersonCode") & "", "'", "''") & "' , '" & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , " & _
    "'" & Replace(UserName & "", "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  )  "
        Call cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' Logs the changed pay fields (CheckLog), then saves the salary and its type to PNT_Person and
    ''' the edited columns of the LoadDetail row, with the tax mode ShowCheck shows unbound, to
    ''' PRT_DataPay, in one transaction. The salary and its type are taken from their boxes and
    ''' then put into the Load row.
    ''' </summary>
    Private Sub UpdateDataPay()
        ' PersonID is read from the Load table before CheckLog runs, and then passed to
        ' SaveSalaryAndPay.
        Dim PersonID As Object = daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load")
        Dim drDetail As DataRow = Nothing
        Dim TypeSalary As String = Nothing

        ' CheckLog must run before the save, while the rows still hold the Original values it
        ' compares against.
        CheckLog()
        Select Case cmbSalary.SelectedIndex
            Case 0
                TypeSalary = "D"
            Case 1
                TypeSalary = "M"
        End Select
        ' WriteBoundValues is called on the LoadDetail binding manager before the current
        ' LoadDetail row is taken below.
        frmPersonDetail.WriteBoundValues(Me.BindingContext(dsLoadDetail, "LoadDetail"))
        If dsLoadDetail.Tables("LoadDetail").Rows.Count <> 0 Then
            drDetail = dsLoadDetail.Tables("LoadDetail").Rows(Me.BindingContext(dsLoadDetail, "LoadDetail").Position)
            ' With neither radio button checked, TaxMode keeps its existing value. Otherwise C
            ' wins when checked, and P is used when only P is checked.
            If rdiTaxModeC.Checked Or rdiTaxModeP.Checked Then drDetail("TaxMode") = IIf(rdiTaxModeC.Checked, "C", "P")
        End If

        ' drDetail is Nothing when LoadDetail has no rows. Val(txtSalary.Text) gives 0 for text
        ' that does not start with a number.
        frmPersonDetail.SaveSalaryAndPay(PersonID, Val(txtSalary.Text), TypeSalary, drDetail, dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position))
    End Sub
End Class
