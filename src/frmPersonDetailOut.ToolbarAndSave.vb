' Drives the person pay form. SetLabel fills the captions in English or Thai. The toolbar switches
' between browsing and editing, moves through the Load records and opens the search dialog, and a
' context menu groups GridEX1 by position or by one of six lookup columns. Saving runs in a fixed
' order: the Save button accepts the current Load row, then UpdateDataPay calls CheckLog, which
' compares each Original row value with its control and writes one PRT_LogFile row per difference
' through SaveLog. Only then are the salary and the LoadDetail row handed to
' frmPersonDetail.SaveSalaryAndPay. The handlers share dsLoad and dsLoadDetail, whose
' BindingContext positions pick the row each step works on, and Option Compare Text makes their
' string comparisons ignore case.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO
Imports CrystalDecisions.Windows.Forms
Partial Public Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    ' 1-based positions of the tlbMenubar buttons (11 and 12 are separators).
    Private Enum Res
        รับข้อมูล = 1
        แก้ไข = 2
        ลบ = 3
        บันทึก = 4
        ไม่บันทึก = 5
        หัว = 6
        ก่อน = 7
        ถัด = 8
        ท้าย = 9
        หา = 10
        ออก = 13
    End Enum

    Private Sub SetLabel()
        ' Only "E" selects English; under Option Compare Text "e" matches too, and any other
        ' value, including empty, falls to the Thai captions. LabelE and LabelT are read at
        ' indices 0 to 5 in the same order for the labels, the menu items and the combo columns.
        If ModulClass.Lang = "E" Then
            tblLabel1.Text = ModulClass.LabelE(0)
            tblLabel2.Text = ModulClass.LabelE(1)
            tblLabel3.Text = ModulClass.LabelE(2)
            tblLabel4.Text = ModulClass.LabelE(3)
            tblLabel5.Text = ModulClass.LabelE(4)
            tblLabel6.Text = ModulClass.LabelE(5)

            ' Menu item 0 keeps its caption; items 1 to 7 get Position followed by the six lookup
            ' labels.
            ContextMenu1.MenuItems.Item(1).Text = "Position"
            ContextMenu1.MenuItems.Item(2).Text = ModulClass.LabelE(0)
            ContextMenu1.MenuItems.Item(3).Text = ModulClass.LabelE(1)
            ContextMenu1.MenuItems.Item(4).Text = ModulClass.LabelE(2)
            ContextMenu1.MenuItems.Item(5).Text = ModulClass.LabelE(3)
            ContextMenu1.MenuItems.Item(6).Text = ModulClass.LabelE(4)
            ContextMenu1.MenuItems.Item(7).Text = ModulClass.LabelE(5)

            ' Each drop-down has three columns, the code, the Thai name and the English name, so a
            ' label X gives the captions CodeX, X(thai) and X(Eng).
            With mccCmb1.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(0)
                .Columns(1).Caption = ModulClass.LabelE(0) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(0) & "(Eng)"
            End With
            With mccCmb2.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(1)
                .Columns(1).Caption = ModulClass.LabelE(1) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(1) & "(Eng)"
            End With
            With mccCmb3.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(2)
                .Columns(1).Caption = ModulClass.LabelE(2) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(2) & "(Eng)"
            End With

            With mccCmb4.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(3)
                .Columns(1).Caption = ModulClass.LabelE(3) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(3) & "(Eng)"
            End With

            With mccCmb5.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(4)
                .Columns(1).Caption = ModulClass.LabelE(4) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(4) & "(Eng)"
            End With
            With mccCmb6.DropDownList
                .Columns(0).Caption = "Code" & ModulClass.LabelE(5)
                .Columns(1).Caption = ModulClass.LabelE(5) & "(thai)"
                .Columns(2).Caption = ModulClass.LabelE(5) & "(Eng)"
            End With


        Else

            tblLabel1.Text = ModulClass.LabelT(0)
            tblLabel2.Text = ModulClass.LabelT(1)
            tblLabel3.Text = ModulClass.LabelT(2)
            tblLabel4.Text = ModulClass.LabelT(3)
            tblLabel5.Text = ModulClass.LabelT(4)
            tblLabel6.Text = ModulClass.LabelT(5)

            ContextMenu1.MenuItems.Item(1).Text = "ตำแหน่ง"
            ContextMenu1.MenuItems.Item(2).Text = ModulClass.LabelT(0)
            ContextMenu1.MenuItems.Item(3).Text = ModulClass.LabelT(1)
            ContextMenu1.MenuItems.Item(4).Text = ModulClass.LabelT(2)
            ContextMenu1.MenuItems.Item(5).Text = ModulClass.LabelT(3)
            ContextMenu1.MenuItems.Item(6).Text = ModulClass.LabelT(4)
            ContextMenu1.MenuItems.Item(7).Text = ModulClass.LabelT(5)


            With mccCmb1.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(0)
                .Columns(1).Caption = ModulClass.LabelT(0) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(0) & "(อังกฤษ)"
            End With
            With mccCmb2.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(1)
                .Columns(1).Caption = ModulClass.LabelT(1) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(1) & "(อังกฤษ)"
            End With
            With mccCmb3.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(2)
                .Columns(1).Caption = ModulClass.LabelT(2) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(2) & "(อังกฤษ)"
            End With

            With mccCmb4.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(3)
                .Columns(1).Caption = ModulClass.LabelT(3) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(3) & "(อังกฤษ)"
            End With

            With mccCmb5.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(4)
                .Columns(1).Caption = ModulClass.LabelT(4) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(4) & "(อังกฤษ)"
            End With
            With mccCmb6.DropDownList
                .Columns(0).Caption = "รหัส" & ModulClass.LabelT(5)
                .Columns(1).Caption = ModulClass.LabelT(5) & "(ไทย)"
                .Columns(2).Caption = ModulClass.LabelT(5) & "(อังกฤษ)"
            End With
        End If
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Dim Rs As SqlDataReader
        Dim ObjForm As frmSearchPerson
        Dim i As Integer
        ' IndexOf is 0-based, so the first button at index 0 becomes 1 and matches Res.รับข้อมูล;
        ' the separators at 11 and 12 match no case and do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' The add and delete cases are empty, so those buttons change nothing here.
            Case Res.รับข้อมูล     'add

            Case Res.แก้ไข
                ' Edit unlocks the pay panels and tab. A program type of 2 or 3 uses the Eco
                ' toolbar layout without rights, and any other type passes the add, edit and
                ' delete rights, all read with the same key, 132.
                XpGradientPanel1.Enabled = True
                TabPage3.Enabled = True
                If (Module_Eco.Ck_TypeProgram_Eco = 2) Or (Module_Eco.Ck_TypeProgram_Eco = 3) Then
                    ModuleToolBar.ToolsBarADEEco(tlbMenubar, mDBType.Edit)
                Else
                    ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Edit, ModulClass.CkAdd(132), ModulClass.CkEdit(132), ModulClass.CkDel(132))
                End If

                XpGradientPanel2.Enabled = True
                Button5.Enabled = True
                GroupBox23.Enabled = True
                GroupBox8.Enabled = True
                GroupBox17.Enabled = True
                GroupBox16.Enabled = True

            Case Res.ลบ

            ' The success message appears only after UpdateDataPay returns without an exception,
            ' and the toolbar mode is left as it is.
            Case Res.บันทึก
                ' AcceptChanges marks the current Load row unchanged; its Original version then holds
                ' the salary loaded or last saved (UpdateDataPay puts it there), which CheckLog compares
                ' with the box.
                dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).AcceptChanges()
                UpdateDataPay()
                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK)


            ' Cancel only locks the controls and returns the toolbar to EditOnly; the rows in
            ' dsLoad and dsLoadDetail keep what was typed, since no RejectChanges is made here.
            Case Res.ไม่บันทึก
                If (Module_Eco.Ck_TypeProgram_Eco = 2) Or (Module_Eco.Ck_TypeProgram_Eco = 3) Then
                    ModuleToolBar.ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
                Else
                    ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.EditOnly, ModulClass.CkAdd(132), ModulClass.CkEdit(132), ModulClass.CkDel(132))
                End If

                TabPage3.Enabled = False
                XpGradientPanel1.Enabled = False
                XpGradientPanel2.Enabled = False
            Case Res.หัว                'Move First
                ' Each DS_Move call returns the dataset, which is stored back into dsLoad before
                ' CallShow redraws the form for the new position.
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                CallShow()
            Case Res.ก่อน                'Move Previous
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                CallShow()
            Case Res.ถัด                'Move Next
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                CallShow()
            Case Res.ท้าย               'Move Last
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                CallShow()
            Case Res.หา              'Find
                ' The search form gets this form through fMe, and ChkSearch is set before the
                ' modal ShowDialog; the form is disposed as soon as the dialog closes.
                ObjForm = New frmSearchPerson
                ModulClass.ChkSearch = "FrmPersonOut"
                ObjForm.Case_ = "frmTmpEmp"
                ObjForm.fMe = Me
                ObjForm.ShowDialog()
                ObjForm.Dispose()
                ObjForm = Nothing

            Case Res.ออก            'Close
                Me.Close()
        End Select

    End Sub
    ''' <summary>
    ''' Moves the Load binding to the row whose PersonID equals ID through daLoad.FindNavigation,
    ''' then runs LoadNavigationDetail for that row. It is public, so any form holding this one can
    ''' call it.
    ''' </summary>
    Public Sub _Find(ByVal ID As String)
        daLoad.FindNavigation(Me, ID, "PersonID", "Load", Me.dsLoad, False)
        LoadNavigationDetail()
    End Sub
    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        Dim FileName As String
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "All Files|*.*|Bitmap|*.bmp|GIF|*.gif|JPEG|*.jpg"
            ' FilterIndex is 1-based, so 2 preselects the Bitmap entry rather than All Files.
            .FilterIndex = 2
        End With
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            FileName = OpenFileDialog1.FileName
            Dim oldImage As Image = PictureBox1.Image
            ' Reading the whole file into memory first leaves the file closed while the image is
            ' shown. The old image is disposed only after the box holds the new one.
            PictureBox1.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(FileName)))
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
        ' A cancelled dialog does not stop here when the box already shows a picture; that picture
        ' is encoded and written to the row again.
        If PictureBox1.Image Is Nothing Then Exit Sub
        Dim ms As New System.IO.MemoryStream

        ' RawFormat keeps the format of the loaded image, so a JPEG file is stored as JPEG bytes.
        PictureBox1.Image.Save(ms, PictureBox1.Image.RawFormat)

        Dim bytPicture As Byte() = ms.ToArray
        ms.Close()

        dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("PersonPic") = DirectCast(bytPicture, Object)
        bytPicture = Nothing

    End Sub
    ''' <summary>
    ''' Loads PersonPic for the given id from PNT_Person into PictureBox1, stretched to the box. The
    ''' first returned row is used, and the id is written into the SQL text as a number.
    ''' </summary>
    Public Sub ShowPic(ByVal id As Double)

        Dim ds As DataSet = New DataSet
        Dim da As Mydata = New Mydata(ModulClass.adoConn)
        Try
            ds.Tables("pic").Clear()

        Catch ex As Exception

        End Try

        Try

            ModulClass.sqlStr = " SELECT   PersonPic   FROM PNT_Person  Where personID=" & id

            da.GetDataset(ds, ModulClass.sqlStr, "pic")


            Dim bytPicture As Byte() = DirectCast(ds.Tables("pic").Rows(0).Item("PersonPic"), Byte())
            Dim ms As MemoryStream
            ms = New MemoryStream(bytPicture)
            If IsDBNull(ds.Tables("pic").Rows(0).Item("PersonPic")) Then
                PictureBox1.Image = Nothing
                Exit Sub
            End If
            PictureBox1.Image = Image.FromStream(ms)

            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            bytPicture = Nothing
        Catch ex As Exception
            PictureBox1.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes every grouping level that SetGroup has added.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        GridEX1.RootTable.Groups.Clear()

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' GroupBy names the grid column for SetGroup, so PositionID and Cmb1ID to Cmb6ID must
        ' exist as columns of GridEX1's root table.
        GroupBy = "PositionID"
        SetGroup()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub
    ''' <summary>
    ''' Adds a grouping level on the GroupBy column and keeps the earlier ones. Choosing position
    ''' and then a lookup nests the lookup groups inside each position until the first menu item
    ''' clears them.
    ''' </summary>
    Private Sub SetGroup()
        Dim Tmp As New Janus.Windows.GridEX.GridEXGroup

        Tmp.Column = GridEX1.RootTable.Columns.Item(GroupBy)
        Tmp.GroupPrefix = ""
        GridEX1.RootTable.Groups.Add(Tmp)
        ' The new group is last, so Count is at least 1 here, and index Count - 1 gets the Text
        ' interval, which groups rows by the full text of the value.
        Dim i As Integer = GridEX1.RootTable.Groups.Count
        If i <> 0 Then
            GridEX1.RootTable.Groups(i - 1).GroupInterval = Janus.Windows.GridEX.GroupInterval.Text
        End If
    End Sub
    ''' <summary>
    ''' LoadNavigationDetail runs before the rebinding, CallShow and LoadMarital. It is the same
    ''' call _Find makes after moving the Load position.
    ''' </summary>
    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        LoadNavigationDetail()

        SetDataBindingsDetail()
        CallShow()
        LoadMarital()
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        ' A group header gets its record count appended, so a header A over 12 records becomes A
        ' (12 คน).
        If e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
            e.Row.GroupCaption = e.Row.GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
        ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
            ' Appending an empty string turns a null SexID into text, so Val gives 0, and a
            ' missing sex gets image 4 like any value other than 1.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' This runs for records only. It changes only the displayed text,
            ' showing the code followed by the Thai first and last names.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " " & e.Row.Cells("FNameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If

    End Sub

    Private Sub btnInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitial.Click
        Dim Frm As New frmInitial
        Frm.ShowDialog()
        GetInitialStatus()

    End Sub

    ''' <summary>
    ''' Each lookup button opens its editor modally and refreshes the matching combo only after the
    ''' dialog closes, so the refresh sees whatever the dialog changed.
    ''' </summary>
    Private Sub btnCmb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb1.Click
        Dim Frm As New frmCmb1
        Frm.ShowDialog()
        GetCmb1()
    End Sub
    Private Sub btnCmb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb2.Click
        Dim Frm As New frmCmb2
        Frm.ShowDialog()
        GetCmb2()
    End Sub

    Private Sub btnCmb3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb3.Click
        Dim Frm As New frmCmb3
        Frm.ShowDialog()
        GetCmb3()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim Frm As New frmPosition
        Frm.ShowDialog()
        GetPosition()

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim Frm As New frmCmb4
        Frm.ShowDialog()
        GetCmb4()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim Frm As New frmCmb5
        Frm.ShowDialog()
        GetCmb5()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim Frm As New frmCmb6
        Frm.ShowDialog()
        GetCmb6()
    End Sub

    Private Sub mccInitial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccInitial.TextChanged

    End Sub

    ''' <summary>
    ''' Writes one log row for each pay field whose Original value differs from its control. Each
    ''' field has its own Try, so a failed comparison skips only that field. A LoadDetail row that
    ''' was added and never accepted has no Original version, and an empty LoadDetail table has no
    ''' row at Pos2; both fail this way.
    ''' </summary>
    Private Sub CheckLog()
        Dim TypeSalary As String

        ' Pos1 and Pos2 are form fields set here. SaveLog gets Pos1, so every entry carries the
        ' PersonCode of the current Load row.
        Pos1 = Me.BindingContext(dsLoad, "Load").Position
        Try
            ' The salary comparison is numeric: an Original of 15000 and a box holding 15000.00
            ' give Val 15000, so nothing is logged.
            If dsLoad.Tables("Load").Rows(Pos1).Item("Salary", DataRowVersion.Original) <> Val(txtSalary.Text) Then
                SaveLog(Pos1, "เงินเดือน", dsLoad.Tables("Load").Rows(Pos1).Item("Salary", DataRowVersion.Original), txtSalary.Text)

            End If

        Catch ex As Exception

        End Try

        ' Index 0 means D and 1 means M, the same mapping UpdateDataPay uses when saving.
        Select Case cmbSalary.SelectedIndex
            Case 0
                TypeSalary = "D"
            Case 1
                TypeSalary = "M"

        End Select
        ' Like the other fields, a failed comparison skips only this one.
        Try
            ' Under Option Compare Text a stored d equals D, so a change of case alone is not
            ' logged.
            If dsLoad.Tables("Load").Rows(Pos1).Item("TypeProcessSalary", DataRowVersion.Original) <> TypeSalary Then
                SaveLog(Pos1, "วิธีการคิดค่าจ้าง", dsLoad.Tables("Load").Rows(Pos1).Item("TypeProcessSalary", DataRowVersion.Original), TypeSalary)
            Else
            End If
        Catch ex As Exception
        End Try

        ' LoadDetail has its own binding position, separate from the Load position.
        Pos2 = Me.BindingContext(dsLoadDetail, "LoadDetail").Position
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PayTypeID", DataRowVersion.Original) <> cmbPayType.Value Then
                SaveLog(Pos1, "วิธีการจ่ายเงินเดือน", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PayTypeID", DataRowVersion.Original), Trim(cmbPayType.Value))

            End If
        Catch ex As Exception

        End Try


        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("AccountNO", DataRowVersion.Original) <> txtAccountNO.Text Then
                SaveLog(Pos1, "เลขที่บัญชี", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("AccountNO", DataRowVersion.Original), txtAccountNO.Text)

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("BankNameID", DataRowVersion.Original) <> cmbBankName.Value Then
                ' Str puts a leading space before a non-negative number and Trim removes it, so
                ' bank 5 is logged as 5.
                SaveLog(Pos1, "ชื่อธนาคาร", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("BankNameID", DataRowVersion.Original), Trim(Str(cmbBankName.Value)))

            End If
        Catch ex As Exception

        End Try

        Try
            ' Checkbox states are logged as the text True or False, which Trim produces from the
            ' Boolean.
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period1", DataRowVersion.Original) <> chkPeriod1.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดที่1 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period1", DataRowVersion.Original), Trim(chkPeriod1.Checked))

            End If
        Catch ex As Exception

        End Try

        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period2", DataRowVersion.Original) <> chkPeriod2.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดที่2 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period2", DataRowVersion.Original), Trim(chkPeriod2.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period3", DataRowVersion.Original) <> chkPeriod3.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดที่3 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period3", DataRowVersion.Original), Trim(chkPeriod3.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period4", DataRowVersion.Original) <> chkPeriod4.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดที่4 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period4", DataRowVersion.Original), Trim(chkPeriod4.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period5", DataRowVersion.Original) <> ChkPeriod5.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดที่5 ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("Period5", DataRowVersion.Original), Trim(ChkPeriod5.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PeriodSP", DataRowVersion.Original) <> chkPeriodSP.Checked Then
                SaveLog(Pos1, "งวดประมวลผล งวดพิเศษ ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("PeriodSP", DataRowVersion.Original), Trim(chkPeriodSP.Checked))

            End If
        Catch ex As Exception

        End Try

        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkTax", DataRowVersion.Original) <> chkTax.Checked Then
                SaveLog(Pos1, "คิดภาษี", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkTax", DataRowVersion.Original), Trim(chkTax.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkSSF", DataRowVersion.Original) <> chkSSF.Checked Then
                SaveLog(Pos1, "คิดประกันสังคม", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkSSF", DataRowVersion.Original), Trim(chkSSF.Checked))

            End If
        Catch ex As Exception

        End Try
        Try
            If dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkPF", DataRowVersion.Original) <> chkPF.Checked Then
                SaveLog(Pos1, "คิดกองทุนสำรองเลี้ยงชีพ", dsLoadDetail.Tables("LoadDetail").Rows(Pos2).Item("ChkPF", DataRowVersion.Original), Trim(chkPF.Checked))

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Inserts one PRT_LogFile row with the PersonCode of Load row TmpPos, the field caption, the
    ''' old and new values, the user name and the current time formatted by Module1.ConvertDateTime.
    ''' Each text value has its single quotes doubled so it stays inside its SQL string literal, so
    ''' O'Neil becomes O''Neil. The insert is sent at once through ModulClass.cmdExecute.
    ''' </summary>
    Private Sub SaveLog(ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String)
        ModulClass.sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP) " _
                                                              & "values ('" & Replace(dsLoad.Tables("Load").Rows(TmpPos).Item("PersonCode").ToString(), "'", "''") & "' , '" & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , '" & Replace(ModulClass.UserName, "'", "''") & "'  , '" & Module1.ConvertDateTime(Now) & "'  )  "
        ModulClass.cmdExecute(ModulClass.sqlStr)
    End Sub

    ''' <summary>
    ''' Logs the changed pay fields (CheckLog), then saves the salary and its type to PNT_Person and
    ''' the edited columns of the LoadDetail row, with the tax mode ShowCheck shows unbound, to
    ''' PRT_DataPay, in one transaction. The salary and its type are taken from their boxes and
    ''' then put into the Load row.
    ''' </summary>
    Private Sub UpdateDataPay()
        ' PersonID is taken from the current Load row before anything below writes to the rows.
        Dim PersonID As Object = daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load")
        Dim drDetail As DataRow = Nothing
        Dim TypeSalary As String = Nothing

        ' CheckLog runs first, so its comparisons see the control values and Original versions
        ' before this save writes to either row.
        CheckLog()
        ' Any cmbSalary index other than 0 or 1 leaves TypeSalary as Nothing, and it is passed on
        ' as Nothing.
        Select Case cmbSalary.SelectedIndex
            Case 0
                TypeSalary = "D"
            Case 1
                TypeSalary = "M"
        End Select
        frmPersonDetail.WriteBoundValues(Me.BindingContext(dsLoadDetail, "LoadDetail"))
        ' With an empty LoadDetail table drDetail stays Nothing and is passed on as Nothing.
        If dsLoadDetail.Tables("LoadDetail").Rows.Count <> 0 Then
            drDetail = dsLoadDetail.Tables("LoadDetail").Rows(Me.BindingContext(dsLoadDetail, "LoadDetail").Position)
            ' TaxMode is set only when a radio is checked: C when rdiTaxModeC is on, otherwise P.
            ' With neither checked, the column keeps its value.
            If rdiTaxModeC.Checked Or rdiTaxModeP.Checked Then drDetail("TaxMode") = IIf(rdiTaxModeC.Checked, "C", "P")
        End If

        ' Val reads the leading number in the box, so 12500.50 gives 12500.5 and an empty box
        ' gives 0.
        frmPersonDetail.SaveSalaryAndPay(PersonID, Val(txtSalary.Text), TypeSalary, drDetail, dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position))
    End Sub
End Class
