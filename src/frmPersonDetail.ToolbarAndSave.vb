' Loads the person screen's lookup lists into the shared ds through GetPersonMaster, captions its
' six classification combos by language, and runs the toolbar that edits, saves, cancels, pages
' through and searches the person rows in dsLoad. The toolbar's save case hands off to one save
' routine, chosen by ChkCust. The usual one, UpdateDataPay, first pushes every bound box into the
' current Load and LoadDetail rows; UpdateEditedColumns then sends only the columns that differ
' from their loaded values. The shared routines work through the cExecute and cmdsqlStr in scope,
' so a caller opens a transaction before UpdateEditedColumns and commits or rolls back after it;
' rows get AcceptChanges only after a commit, so their loaded versions match what the last
' successful save wrote.
Option Compare Text
Imports System.Data
Imports PayrollNet.ModulClass
Imports Janus.Windows.GridEX
Imports System.IO
Imports System.Drawing.Imaging
Imports ClosedXML.Excel
Imports System.Drawing
Imports System.Data.SqlClient
Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Get routine asks GetPersonMaster to fill a named table in the form's ds and then binds
    ''' that table by the same name. Here the combo and grid drop-down 12 take two different tables,
    ''' Cmb5 and Cmb5_Code.
    ''' </summary>
    Private Sub GetCmb5()
        GetPersonMaster.GetCmb5(ds, da)
        mccCmb5.DataSource = ds.Tables("Cmb5")
        GetPersonMaster.GetCmb5_Code(ds, da)
        Me.GridEX1.DropDowns(12).DataSource = ds.Tables("Cmb5_Code")

    End Sub
    ''' <summary>
    ''' Same pairing for the sixth classification, with the code table going to grid drop-down 13.
    ''' </summary>
    Private Sub GetCmb6()
        GetPersonMaster.GetCmb6(ds, da)
        mccCmb6.DataSource = ds.Tables("Cmb6")
        GetPersonMaster.GetCmb6_Code(ds, da)
        Me.GridEX1.DropDowns(13).DataSource = ds.Tables("Cmb6_Code")

    End Sub

    Private Sub GetBranchSSF()
        GetPersonMaster.GetBranchSSF(ds, da)
        cmbBranchSSF.DataSource = ds.Tables("BranchSSF")
    End Sub

    Private Sub GetcmbBranchTax()
        GetPersonMaster.GetBranchTax(ds, da)
        cmbBranchTax.DataSource = ds.Tables("BranchTax")
    End Sub
    Private Sub GetBranchTaxadd()
        GetPersonMaster.GetBranchTaxadd(ds, da)
        MultiColumnCombo1.DataSource = ds.Tables("BranchTaxadd")
    End Sub

    Private Sub GetCurrency()
        GetPersonMaster.GetCurrency(ds, da)
        MMCurrancy.DataSource = ds.Tables("Currency")

    End Sub
    Private Sub GetSalaryCode()
        GetPersonMaster.GetSalaryCode(ds, da)
        mccSalarycode.DataSource = ds.Tables("SalaryCode")
    End Sub
    Private Sub GetBranchPF()
        GetPersonMaster.GetBranchPF(ds, da)
        cmbBranchProvident.DataSource = ds.Tables("BranchPF")
    End Sub
    Private Sub GetBranchBank()
        GetPersonMaster.GetBranchBank(ds, da)
        cmbBranchBank.DataSource = ds.Tables("BranchBank")
    End Sub
    ''' <summary>
    ''' The three bank combos bind to the one BankName table, so refilling it changes the list in
    ''' all three.
    ''' </summary>
    Private Sub GetBankName()
        GetPersonMaster.GetBankName(ds, da)
        cmbBankName.DataSource = ds.Tables("BankName")
        mccBankSouce.DataSource = ds.Tables("BankName")
        cmbBankName2.DataSource = ds.Tables("BankName")
    End Sub

    Private Sub GetTaxType()
        GetPersonMaster.GetTaxType(ds, da)
        cmbTaxType.DataSource = ds.Tables("TaxType")
    End Sub
    Private Sub GetPayType()
        GetPersonMaster.GetPayType(ds, da)
        cmbPayType.DataSource = ds.Tables("PayType")
    End Sub

    Private Sub GetWorkSpouse()
        GetPersonMaster.GetWorkSpouse(ds, da)
        cmbSpouseWS.DataSource = ds.Tables("WorkSpouse")
    End Sub

    Private Sub GetSpouseTaxType()
        GetPersonMaster.GetSpouseTaxType(ds, da)
        cmbTaxTypeSP.DataSource = ds.Tables("SpouseTaxType")
    End Sub

    '***************************************************************************************

    Private Sub SetLabel()
        ' Lang "E" chooses the LabelE captions; any other value, empty included, chooses LabelT.
        ' Option Compare Text makes this test, and every ChkCust test below, ignore case. Index n
        ' of the label array captions the nth of tblLabel1 to tblLabel6, context menu item n+2 and
        ' the nth of mccCmb1 to mccCmb6, whose columns 0, 1 and 2 get code, Thai and English
        ' captions. For example, LabelE(0) = "Dept" gives "CodeDept", "Dept(thai)" and
        ' "Dept(Eng)", with no space added.
        If Lang = "E" Then
            tblLabel1.Text = LabelE(0)
            tblLabel2.Text = LabelE(1)
            tblLabel3.Text = LabelE(2)
            tblLabel4.Text = LabelE(3)
            tblLabel5.Text = LabelE(4)
            tblLabel6.Text = LabelE(5)
            ContextMenu1.MenuItems(1).Text = "Position"
            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)
            With mccCmb1.DropDownList
                .Columns(0).Caption = "Code" & LabelE(0)
                .Columns(1).Caption = LabelE(0) & "(thai)"
                .Columns(2).Caption = LabelE(0) & "(Eng)"
            End With
            With mccCmb2.DropDownList
                .Columns(0).Caption = "Code" & LabelE(1)
                .Columns(1).Caption = LabelE(1) & "(thai)"
                .Columns(2).Caption = LabelE(1) & "(Eng)"
            End With
            With mccCmb3.DropDownList
                .Columns(0).Caption = "Code" & LabelE(2)
                .Columns(1).Caption = LabelE(2) & "(thai)"
                .Columns(2).Caption = LabelE(2) & "(Eng)"
            End With
            With mccCmb4.DropDownList
                .Columns(0).Caption = "Code" & LabelE(3)
                .Columns(1).Caption = LabelE(3) & "(thai)"
                .Columns(2).Caption = LabelE(3) & "(Eng)"
            End With
            With mccCmb5.DropDownList
                .Columns(0).Caption = "Code" & LabelE(4)
                .Columns(1).Caption = LabelE(4) & "(thai)"
                .Columns(2).Caption = LabelE(4) & "(Eng)"
            End With
            With mccCmb6.DropDownList
                .Columns(0).Caption = "Code" & LabelE(5)
                .Columns(1).Caption = LabelE(5) & "(thai)"
                .Columns(2).Caption = LabelE(5) & "(Eng)"
            End With
        Else
            ' The Thai branch keeps the same index layout, so a new classification has to be added
            ' to both branches.
            tblLabel1.Text = LabelT(0)
            tblLabel2.Text = LabelT(1)
            tblLabel3.Text = LabelT(2)
            tblLabel4.Text = LabelT(3)
            tblLabel5.Text = LabelT(4)
            tblLabel6.Text = LabelT(5)
            ContextMenu1.MenuItems(1).Text = "ตำแหน่ง"
            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)
            With mccCmb1.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(0)
                .Columns(1).Caption = LabelT(0) & "(ไทย)"
                .Columns(2).Caption = LabelT(0) & "(อังกฤษ)"
            End With
            With mccCmb2.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(1)
                .Columns(1).Caption = LabelT(1) & "(ไทย)"
                .Columns(2).Caption = LabelT(1) & "(อังกฤษ)"
            End With
            With mccCmb3.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(2)
                .Columns(1).Caption = LabelT(2) & "(ไทย)"
                .Columns(2).Caption = LabelT(2) & "(อังกฤษ)"
            End With
            With mccCmb4.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(3)
                .Columns(1).Caption = LabelT(3) & "(ไทย)"
                .Columns(2).Caption = LabelT(3) & "(อังกฤษ)"
            End With
            With mccCmb5.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(4)
                .Columns(1).Caption = LabelT(4) & "(ไทย)"
                .Columns(2).Caption = LabelT(4) & "(อังกฤษ)"
            End With
            With mccCmb6.DropDownList
                .Columns(0).Caption = "รหัส" & LabelT(5)
                .Columns(1).Caption = LabelT(5) & "(ไทย)"
                .Columns(2).Caption = LabelT(5) & "(อังกฤษ)"
            End With
        End If
    End Sub

    '*****************************************************************************************
    '***********************   Toolbar menubar   **********************************************
    '*****************************************************************************************

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Buttons are matched by their zero-based position plus one, so inserting or moving a
        ' toolbar button shifts every case. Cases 1 and 3, and any position not listed, do
        ' nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
            Case 2 '"แก้ไข")
                ' Edit enables the edit panels. Ck_TypeProgram_Eco values 2 and 3 set the toolbar
                ' without the add, edit and delete permission flags that the other values pass.
                Me.XpGradientPanel1.Enabled = True
                Me.TabPage3.Enabled = True
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(Me.tlbMenubar, mDBType.Edit)
                    Me.XpGradientPanel2.Enabled = True
                    Me.Button5.Enabled = True
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.Edit, CkAdd(2), CkEdit(2), CkDel(2))
                    Me.XpGradientPanel2.Enabled = True
                    Me.Button5.Enabled = True
                End If
                ' The tax percent box is editable only while Chk95 is checked.
                If Chk95.Checked = True Then
                    Me.txtTaxPer.Enabled = True
                Else
                    Me.txtTaxPer.Enabled = False
                End If
                ' Entering edit sets ChkSaveData and all 28 chksavelog flags to True; the save
                ' case sets the same flags again after saving.
                ChkSaveData = True
                chksavelog1 = True
                chksavelog2 = True
                chksavelog3 = True
                chksavelog4 = True
                chksavelog5 = True
                chksavelog6 = True
                chksavelog7 = True
                chksavelog8 = True
                chksavelog9 = True
                chksavelog10 = True
                chksavelog11 = True
                chksavelog12 = True
                chksavelog13 = True
                chksavelog14 = True
                chksavelog15 = True
                chksavelog16 = True
                chksavelog17 = True
                chksavelog18 = True
                chksavelog19 = True
                chksavelog20 = True
                chksavelog21 = True
                chksavelog22 = True
                chksavelog23 = True
                chksavelog24 = True
                chksavelog25 = True
                chksavelog26 = True
                chksavelog27 = True
                chksavelog28 = True

                ' For this ChkCust value the bank name, account, branch and Button4 follow
                ' EditBank, which overrides the panel enabling above.
                If ChkCust = "lanbedor" Then
                    If EditBank = False Then
                        Me.cmbBankName.Enabled = False
                        Me.txtAccountNO.Enabled = False
                        Me.cmbBranchBank.Enabled = False
                        Me.Button4.Enabled = False
                    Else
                        Me.cmbBankName.Enabled = True
                        Me.txtAccountNO.Enabled = True
                        Me.cmbBranchBank.Enabled = True
                        Me.Button4.Enabled = True
                    End If
                End If

            Case 3
            Case 4 '"บันทึก")
                ' Ends the pending edit on the current Load row, so the checks and saves below
                ' read the values now in the boxes.
                Me.BindingContext(dsLoad, "Load").EndCurrentEdit()
                ' This ChkCust value checks a salary limit before saving. GetMaxSalary loads dr
                ' from PNT_Person and GetCkSit loads dr_GpUser, and both must run before dr and
                ' dr_GpUser are read below.
                If ChkCust = "zenritra" Then
                    GetMaxSalary()
                    GetCkSit()
                    ' A null MaxSalary or EmpTypeID reads as 0, and on the next line an empty
                    ' salary box reads as 0.
                    MaxS = If(IsDBNull(dr("MaxSalary")), 0, dr("MaxSalary"))
                    EmpTypeID = If(IsDBNull(dr("EmpTypeID")), 0, dr("EmpTypeID"))
                    sSalary = IIf(txtSalary.Text & "" = "", 0, txtSalary.Text)

                    ' The limit applies only when EmpTypeID is 2, the user's group is not 2 and
                    ' MaxS is not 0. For example, MaxS 30000 with 35000 typed shows the limit
                    ' message, puts the stored salary back into the box and leaves without saving,
                    ' setting the flags or showing the success message. With 30000 typed the save
                    ' goes ahead, since only a larger amount is refused.
                    If EmpTypeID = 2 Then
                        If dr_GpUser("ID_GroupUser") = 2 Then
                            Call UpdateDataPay()
                        Else
                            If MaxS = 0 Then
                                Call UpdateDataPay()
                            Else
                                If sSalary > MaxS Then
                                    MessageBox.Show(" จำนวนเงินเดือนที่ระบุเกินที่กำหนด  (Limit = " & MaxS & " )")
                                    txtSalary.Text = If(IsDBNull(dr("Salary")), 0, dr("Salary"))
                                    Exit Sub
                                Else
                                    Call UpdateDataPay()
                                End If
                            End If
                        End If
                    Else
                        Call UpdateDataPay()
                    End If
                Else
                    ' Only the non-zenritra path sets chksavePF.
                    chksavePF = True
                    ' chk6month runs only when the first LoadDetail row has a PFDateExit.
                    If ChkCust = "obnedor" And IsDBNull(dsLoadDetail.Tables("LoadDetail").Rows(0)("PFDateExit")) = False Then
                        Call chk6month()
                    End If
                    If ChkCust = "elvonix" Then
                        chk1year()
                        chkResingPF()
                    End If
                    ' For this ChkCust value each filled national ID box must hold exactly 13
                    ' characters. The first box that fails shows its message and leaves before any
                    ' save runs.
                    If ChkCust = "dalvato" Then
                        Try
                            If txtIdenStu1.TextLength <> 13 And txtIdenStu1.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdenStu2.TextLength <> 13 And txtIdenStu2.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdenStu3.TextLength <> 13 And txtIdenStu3.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdenNStu1.TextLength <> 13 And txtIdenNStu1.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdenNStu2.TextLength <> 13 And txtIdenNStu2.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdenNStu3.TextLength <> 13 And txtIdenNStu3.Text <> "" Then
                                MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            ' The parent and spouse boxes also accept a numeric zero, so "0" or
                            ' "000" passes while "123" fails; the child boxes have no such
                            ' exception.
                            If txtFather.TextLength <> 13 And txtFather.Text <> "" AndAlso Not (IsNumeric(txtFather.Text) AndAlso CDbl(txtFather.Text) = 0) Then
                                MessageBox.Show("เลขที่บัตรประชาชนบิดาไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtMather.TextLength <> 13 And txtMather.Text <> "" AndAlso Not (IsNumeric(txtMather.Text) AndAlso CDbl(txtMather.Text) = 0) Then
                                MessageBox.Show("เลขที่บัตรประชาชนมารดาไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtIdentitySW.TextLength <> 13 And txtIdentitySW.Text <> "" AndAlso Not (IsNumeric(txtIdentitySW.Text) AndAlso CDbl(txtIdentitySW.Text) = 0) Then
                                MessageBox.Show("เลขที่บัตรประชาชนคู่สมรสไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtSPFather.TextLength <> 13 And txtSPFather.Text <> "" AndAlso Not (IsNumeric(txtSPFather.Text) AndAlso CDbl(txtSPFather.Text) = 0) Then
                                MessageBox.Show("เลขที่บัตรประชาชนบิดาคู่สมรสไม่ครบ 13 หลัก")
                                Exit Sub
                            End If
                            If txtSPMather.TextLength <> 13 And txtSPMather.Text <> "" AndAlso Not (IsNumeric(txtSPMather.Text) AndAlso CDbl(txtSPMather.Text) = 0) Then
                                MessageBox.Show("เลขที่บัตรประชาชนมารดาคู่สมรสไม่ครบ 13 หลัก")
                                Exit Sub
                            End If

                        Catch ex As Exception

                        End Try

                    End If
                    ' One main save routine runs per ChkCust value, and brasafen adds
                    ' UpdateCasino. Values not named in this chain save through UpdateDataPay,
                    ' followed by the extra routine named for them in the Select Case, if any.
                    If ChkCust = "vandapac" Then
                        Call UpdateDataPayTorderel()
                    Else
                        If ChkCust = "dorbenorIAS" Then
                            Call UpdateDataPaypwcIAS()
                        Else
                            If ChkCust = "brasafen" Then
                                UpdateDataPayBRASAFEN()
                                UpdateCasino()
                            Else
                                If ChkCust = "solrador" Or ChkCust = "caldalix" Or ChkCust = "draravio" Then
                                    Call UpdateDataPayBRASAFEN()
                                Else
                                    If ChkCust = "cyrirel" Then
                                        Call UpdateDataCyrirel()
                                    Else
                                        If ChkCust = "torvevio" Or ChkCust = "zaltanix" Then
                                            Call UpdateDatatorvevio()
                                        Else
                                            Call UpdateDataPay()
                                            ' telleFen runs Updateelnevio and then UpdatetelleFen;
                                            ' elvivik shares Updateelnevio with elnevio.
                                            Select Case ChkCust
                                                Case "casino"
                                                    UpdateCasino()
                                                Case "elnevio"
                                                    Call Updateelnevio()
                                                Case "garrivex"
                                                    Call Updategarrivex()
                                                Case "telleFen"
                                                    Call Updateelnevio()
                                                    Call UpdatetelleFen()
                                                Case "galvevex"
                                                    Call UpdatetelleFen()
                                                Case "zalnorex"
                                                    Call Updatezalnorex()
                                                Case "elvivik"
                                                    Call Updateelnevio()
                                                Case "selraria"
                                                    Call UpdateDataselraria_N()
                                            End Select
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Reached after every save route. Only the validation and salary-limit exits above
                ' skip these flags and the success message.
                ChkSaveData = True
                chksavelog1 = True
                chksavelog2 = True
                chksavelog3 = True
                chksavelog4 = True
                chksavelog5 = True
                chksavelog6 = True
                chksavelog7 = True
                chksavelog8 = True
                chksavelog9 = True
                chksavelog10 = True
                chksavelog11 = True
                chksavelog12 = True
                chksavelog13 = True
                chksavelog14 = True
                chksavelog15 = True
                chksavelog16 = True
                chksavelog17 = True
                chksavelog18 = True
                chksavelog19 = True
                chksavelog20 = True
                chksavelog21 = True
                chksavelog22 = True
                chksavelog23 = True
                chksavelog24 = True
                chksavelog25 = True
                chksavelog26 = True
                chksavelog27 = True
                chksavelog28 = True
                MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK)
            ' Cancel puts the toolbar back in EditOnly mode and disables the panels; it leaves the
            ' row data as it is.
            Case 5 '"ยกเลิกการแก้ไข")

                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(Me.tlbMenubar, mDBType.EditOnly)
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.EditOnly, CkAdd(2), CkEdit(2), CkDel(2))
                End If
                Me.XpGradientPanel1.Enabled = False
                Me.TabPage3.Enabled = False
                Me.XpGradientPanel2.Enabled = False
            Case 6
                ' Each move returns the dataset, which is reassigned, and CallShow then shows the
                ' new current row.
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                CallShow()

            Case 7
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                CallShow()

            Case 8 '"ถัดไป")
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                CallShow()

            Case 9
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                CallShow()

            Case 10
                ' The search dialog is modal. ChkSearch, Case_ and fMe tell it which caller opened
                ' it and hand it this form, and it is disposed once closed.
                Dim frmS As New frmSearchPerson
                ChkSearch = "FrmPerson"
                frmS.Case_ = "frmTmpEmp"
                frmS.fMe = Me
                frmS.ShowDialog()
                frmS.Dispose()
            Case 13 ' Close

                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Clearing ckUser drops the rows of the previous call. On the first call the table does not
    ''' exist yet, and the exception is ignored.
    ''' </summary>
    Private Sub GetCkSit()
        Try
            ds.Tables("ckUser").Clear()
        Catch ex As Exception
        End Try

        ' Joins the user to the company link for the logged-in UserName, with its quotes doubled,
        ' and the current CompanyID; D1 is the server's current time.
        sqlStr = " SELECT  ADM_User.* , getdate() as D1  FROM ADM_User INNER JOIN ADM_ckCompany ON ADM_User.ID_User = ADM_ckCompany.ID_User WHERE ADM_User.UserName ='" & Replace(ModulClass.UserName & "", "'", "''") & "' and  ADM_ckCompany.ID_Company =" & CompanyID & ""
        da.GetDataset(ds, sqlStr, "ckUser")

        ' The first matching row becomes dr_GpUser. With no match the row lookup throws and the
        ' save stops.
        dr_GpUser = ds.Tables("ckUser").Rows(0)
    End Sub

    Private Sub GetMaxSalary()
        Try
            ds.Tables("ckPerson").Clear()
        Catch ex As Exception
        End Try

        ' CDec fails on a non-numeric PersonID box. The invariant format keeps a dot as the
        ' decimal separator, so 1234 is sent as 1234 whatever the regional settings.
        Dim personId As Decimal = CDec(txtPersonID.Text)
        sqlStr = " Select PersonID, MaxSalary, EmpTypeID, Salary From PNT_Person Where PersonID= " & personId.ToString(System.Globalization.CultureInfo.InvariantCulture) & ""
        da.GetDataset(ds, sqlStr, "ckPerson")

        ' dr holds the limit, employee type and stored salary that the save case reads.
        dr = ds.Tables("ckPerson").Rows(0)
    End Sub

    ''' <summary>
    ''' Moves to the record with this PersonID and then loads its detail. Casino and brasafen also
    ''' load the extra data that their save path writes with UpdateCasino.
    ''' </summary>
    Public Sub _Find(ByVal ID As String)
        daLoad.FindNavigation(Me, ID, "PersonID", "Load", dsLoad, False)
        LoadNavigationDetail()
        If ChkCust = "casino" Or ChkCust = "brasafen" Then
            LoadNavigationCasino()
        End If
    End Sub
    '----------------------------------
    'holp picture

    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click

        ' FilterIndex is one-based, so 2 opens the dialog on the Bitmap filter.
        Dim strmBLOBData As New MemoryStream

        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "All Files|*.*|Bitmap|*.bmp|GIF|*.gif|JPEG|*.jpg"
            .FilterIndex = 2
        End With

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim oldImage As Image = PictureBox1.Image
            ' Reading the bytes into memory leaves the file unlocked, and the old image is
            ' disposed only after the new one is shown.
            PictureBox1.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(OpenFileDialog1.FileName)))
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
        ' When the dialog is cancelled, the current image, if there is one, is still written back
        ' into the row.
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If

        PictureBox1.Image.Save(strmBLOBData, PictureBox1.Image.RawFormat)
        Dim arrImage() As Byte = strmBLOBData.ToArray
        strmBLOBData.Close()
        ' The bytes come from the image's own RawFormat, so a JPEG stays a JPEG. They go to the
        ' current Load row's PersonPic, which UpdateEditedColumns later sends with the IM kind
        ' because a byte array column has TypeCode Object.
        dsLoad.Tables("Load").Rows(BindingContext(dsLoad, "Load").Position)("PersonPic") = arrImage
        arrImage = Nothing

    End Sub

    ''' <summary>
    ''' Uses its own ds and da, so the form's lookup tables are left alone.
    ''' </summary>
    Public Sub ShowPic(ByVal id As Double)
        Dim ds As New DataSet
        Dim da As New Mydata(adoConn)

        Try
            ds.Tables("pic").Clear()
        Catch ex As Exception
        End Try
        Try
            sqlStr = " SELECT   PersonPic   FROM PNT_Person  Where personID=" & id

            da.GetDataset(ds, sqlStr, "pic")
            ' A null picture fails this cast and a missing row fails the lookup; in both cases the
            ' Catch clears the picture box.
            Dim v As Byte() = CType(ds.Tables("pic").Rows(0)("PersonPic"), Byte())
            Dim ms As New MemoryStream(v)
            If IsDBNull(ds.Tables("pic").Rows(0)("PersonPic")) Then
                PictureBox1.Image = Nothing
            Else
                PictureBox1.Image = Image.FromStream(ms)
                PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

                v = Nothing
            End If

        Catch ex As Exception
            PictureBox1.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes every grouping from the grid.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.GridEX1.RootTable.Groups.Clear()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Each grouping item sets GroupBy to a column name and lets SetGroup apply it.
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

    ' UpdateDataCyrirel's code is not in this source.
    Private Sub UpdateDataCyrirel()
    End Sub

    ''' <summary>
    ''' Saves what the screen edits for the person on screen: the edited columns of the Load row to
    ''' PNT_Person (salary, IDs, spouse and parents, a picture chosen with btnPic) and of the
    ''' LoadDetail row to PRT_DataPay (payment type, bank and account, periods, tax, SSF, PF and
    ''' the allowances), with the salary type and the tax mode, which ShowCheck shows unbound.
    ''' Each changed field the resigned-staff screens log is logged first (CheckLog). Both rows are
    ''' written in one transaction; on failure nothing is saved and the user is told.
    ''' </summary>
    Private Sub UpdateDataPay()
        Dim PersonID As Object = daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load")
        Dim drLoad As DataRow = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)
        Dim drDetail As DataRow = Nothing

        ' EndCurrentEdit does not read the boxes under Mono, so every bound box writes its value.
        WriteBoundValues(Me.BindingContext(dsLoad, "Load"))
        WriteBoundValues(Me.BindingContext(dsLoadDetail, "LoadDetail"))
        ' Index 0 stores D and index 1 stores M; with nothing selected the loaded type stays.
        Select Case cmbSalary.SelectedIndex
            Case 0
                drLoad("TypeProcessSalary") = "D"
            Case 1
                drLoad("TypeProcessSalary") = "M"
        End Select
        ' With no LoadDetail row, drDetail stays Nothing and is passed on as Nothing;
        ' UpdateEditedColumns then sends nothing to PRT_DataPay.
        If dsLoadDetail.Tables("LoadDetail").Rows.Count <> 0 Then
            drDetail = dsLoadDetail.Tables("LoadDetail").Rows(Me.BindingContext(dsLoadDetail, "LoadDetail").Position)
            ' If neither tax mode option is checked, TaxMode keeps its loaded value.
            If rdiTaxModeC.Checked Or rdiTaxModeP.Checked Then drDetail("TaxMode") = IIf(rdiTaxModeC.Checked, "C", "P")
        End If
        CheckLog(drLoad, "Salary", "เงินเดือน", "TypeProcessSalary", "วิธีการคิดค่าจ้าง")
        ' The arguments come in pairs: a column name, then its Thai caption.
        CheckLog(drDetail, "PayTypeID", "วิธีการจ่ายเงินเดือน", "AccountNO", "เลขที่บัญชี", "BankNameID", "ชื่อธนาคาร", "Period1", "งวดประมวลผล งวดที่1 ", "Period2", "งวดประมวลผล งวดที่2 ", "Period3", "งวดประมวลผล งวดที่3 ", "Period4", "งวดประมวลผล งวดที่4 ", "Period5", "งวดประมวลผล งวดที่5 ", "PeriodSP", "งวดประมวลผล งวดพิเศษ ", "ChkTax", "คิดภาษี", "ChkSSF", "คิดประกันสังคม", "ChkPF", "คิดกองทุนสำรองเลี้ยงชีพ")

        cExecute = New connExecute("")
        ' Both tables are written in one transaction. AcceptChanges runs only after Commit, so a
        ' failed save leaves the edits pending and a retry sends them again.
        cExecute.BeginTransaction()
        Try
            UpdateEditedColumns("PNT_Person", drLoad, PersonID)
            UpdateEditedColumns("PRT_DataPay", drDetail, PersonID)
            cExecute.Commit()
            drLoad.AcceptChanges()
            If drDetail IsNot Nothing Then drDetail.AcceptChanges()
        Catch ex As Exception
            cExecute.Rollback()

            ' Err.Description carries the text of the exception caught above.
            MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Writes what each box bound through this manager shows into the current row, as leaving the
    ''' box does; a box whose text its column can't take, such as an empty number, keeps the
    ''' loaded value. The Out screens use it as well.
    ''' </summary>
    Friend Shared Sub WriteBoundValues(ByVal bm As BindingManagerBase)
        ' Position -1 means the manager has no rows, so there is nothing to write.
        If bm.Position < 0 Then Exit Sub
        For Each b As Binding In bm.Bindings
            ' Each binding gets its own Try, so one box that fails to convert does not stop the
            ' rest.
            Try
                b.WriteValue()
            Catch ex As Exception
            End Try
        Next
        ' EndCurrentEdit closes the row's edit, so the written values become the current version
        ' that UpdateEditedColumns compares.
        bm.EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' The Out screens' save: the salary and its type (kept when TypeSalary is Nothing) to PNT_Person
    ''' and the edited columns of the pay row to PRT_DataPay, in one transaction; once saved, the
    ''' person's loaded row holds the saved salary and type. On failure nothing is saved and the user
    ''' is told.
    ''' </summary>
    Friend Shared Sub SaveSalaryAndPay(ByVal PersonID As Object, ByVal Salary As Double, ByVal TypeSalary As String, ByVal drDetail As DataRow, ByVal drLoad As DataRow)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            ' The three parameters below are added in the order of the ? marks.
            cmdsqlStr = "Update PNT_Person Set Salary = ? , TypeProcessSalary = ISNULL(?, TypeProcessSalary) where PersonID=?"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Salary)
            cExecute.sqlParameter_Value("@p2", "NV", TypeSalary)
            cExecute.sqlParameter_Value("@p3", "NM", PersonID)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")

            ' The pay row's changes go through the same open transaction, so a failure there rolls
            ' back the salary too.
            UpdateEditedColumns("PRT_DataPay", drDetail, PersonID)
            cExecute.Commit()
            If drDetail IsNot Nothing Then drDetail.AcceptChanges()
            ' The loaded row is updated and accepted only after Commit. Its loaded version then
            ' equals the saved salary, so a later UpdateEditedColumns on it won't resend that
            ' salary.
            drLoad("Salary") = Salary
            If TypeSalary IsNot Nothing Then drLoad("TypeProcessSalary") = TypeSalary
            drLoad.AcceptChanges()
        Catch ex As Exception
            cExecute.Rollback()

            MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the columns of a loaded row whose value differs from the loaded one to the person's
    ''' row of TableName, within cExecute's open transaction. Nothing is sent when no column
    ''' changed. P_ID is the row number GetDataset adds. The Out screens save through it as well.
    ''' </summary>
    Friend Shared Sub UpdateEditedColumns(ByVal TableName As String, ByVal dr As DataRow, ByVal PersonID As Object)
        Dim cols As New List(Of DataColumn)
        Dim i As Integer
        ' A row with no Original version, such as one added and never accepted, is skipped just
        ' like a Nothing row.
        If dr Is Nothing OrElse Not dr.HasVersion(DataRowVersion.Original) Then Exit Sub
        For Each col As DataColumn In dr.Table.Columns
            ' P_ID and PersonID are never written. Every other column is compared, loaded value
            ' against current value, with Equals, under which two DBNull values count as equal.
            ' For example, Salary changed from 20000 to 25000 with AccountNO unchanged yields one
            ' column, Salary.
            If col.ColumnName <> "P_ID" And col.ColumnName <> "PersonID" AndAlso Not dr(col, DataRowVersion.Original).Equals(dr(col)) Then cols.Add(col)
        Next
        If cols.Count = 0 Then Exit Sub

        cmdsqlStr = "Update " & TableName & " Set "
        For i = 0 To cols.Count - 1
            ' Column names are bracketed, so two changes give "Update PRT_DataPay Set [Salary] = ?
            ' , [ChkTax] = ?".
            cmdsqlStr = cmdsqlStr & IIf(i = 0, "", " , ") & "[" & cols(i).ColumnName & "] = ?"
        Next
        cExecute.sqlStr = cmdsqlStr & " where PersonID=?"
        cExecute.cmdConnection()
        For i = 0 To cols.Count - 1
            ' The column's DataType picks the parameter kind: strings NV, booleans B, dates D,
            ' Double and Single DO, Object types such as the picture's byte array IM, and every
            ' other type, Int32 and Decimal among them, NM.
            Select Case Type.GetTypeCode(cols(i).DataType)
                Case TypeCode.String
                    cExecute.sqlParameter_Value("@p" & i + 1, "NV", dr(cols(i)))
                Case TypeCode.Boolean
                    cExecute.sqlParameter_Value("@p" & i + 1, "B", dr(cols(i)))
                Case TypeCode.DateTime
                    cExecute.sqlParameter_Value("@p" & i + 1, "D", dr(cols(i)))
                Case TypeCode.Double, TypeCode.Single
                    cExecute.sqlParameter_Value("@p" & i + 1, "DO", dr(cols(i)))
                Case TypeCode.Object
                    cExecute.sqlParameter_Value("@p" & i + 1, "IM", dr(cols(i)))
                Case Else
                    cExecute.sqlParameter_Value("@p" & i + 1, "NM", dr(cols(i)))
            End Select
        Next
        ' PersonID is the last parameter, numbered after the columns; with two changed columns it
        ' is @p3, matching the where clause.
        cExecute.sqlParameter_Value("@p" & cols.Count + 1, "NM", PersonID)
        cExecute.Transaction()
        ' Runs inside the caller's transaction, and the caller commits or rolls back.
        cExecute.ExecuteNonQuery("")
    End Sub

    ' UpdateDataPayBRASAFEN's code is not in this source.
    Private Sub UpdateDataPayBRASAFEN()
    End Sub

    ' UpdateDataPayTorderel's code is not in this source.
    Private Sub UpdateDataPayTorderel()
    End Sub

    ' UpdateDataPaypwcIAS's code is not in this source.
    Private Sub UpdateDataPaypwcIAS()
    End Sub

    ' UpdateDatatorvevio's code is not in this source.
    Private Sub UpdateDatatorvevio()
    End Sub

    ' chk1year's code is not in this source.
    Private Sub chk1year()
    End Sub

    ' chk6month's code is not in this source.
    Private Sub chk6month()
    End Sub

    ' chkResingPF's code is not in this source.
    Private Sub chkResingPF()
    End Sub
End Class
