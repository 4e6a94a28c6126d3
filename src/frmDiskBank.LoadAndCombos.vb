' Sets up the bank-diskette form. On load it fills the employee-type grid, the period and year
' combos, the bank, branch, label-group and report lookups, and it shows or hides controls
' according to the language and the ChkCust value. Most lookups have their own adapter and DataSet
' pair, but the period, branch, config and bank-name loads all share the ds and da objects, each
' in its own named table. Because Option Compare Text is set, every ChkCust string comparison
' ignores case.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Cal As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cldSent As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents txtAcccom As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GBYMP2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents banknameSouce As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Each adapter is built with the shared adoConn when the form is created, so that connection
    ''' must already exist before the form is constructed.
    ''' </summary>
    Dim daEmpType As New Mydata(adoConn)
    Dim dsEmpType As New DataSet
    Dim EmpTypeID As String
    Dim daPP As New Mydata(adoConn)
    Dim dsPP As New DataSet
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    Private GetMasterData As GetMaster
    Dim daL As New Mydata(adoConn)
    Dim dsL As New DataSet
    ''' <summary>
    ''' Only File_WriteLine sets this flag in the code shown, and it is Public so callers can read
    ''' it after a run.
    ''' </summary>
    Public IsError As Boolean

    ' ====================
    ''' <summary>
    ''' Any line written here marks the run as failed, because IsError is set before the write. W1
    ''' must already be open, or the write throws.
    ''' </summary>
    Sub File_WriteLine(ByVal txt_WriteLine As String)
        IsError = True
        W1.WriteLine(txt_WriteLine)
    End Sub

    ''' <summary>
    ''' Builds EmpTypeID as a comma-separated list of column-2 values from the checked rows of
    ''' GridEX4. For example, if rows with IDs 1 and 3 are checked, the text grows to ",1,3" and
    ''' then loses its leading comma to become "1,3".
    ''' </summary>
    Private Sub ChkEmpType()
        EmpTypeID = ""
        Dim EmpType As String = ""
        ' The loop moves the grid's current row and reads GetValue from it, so it must start from
        ' the first row.
        GridEX4.MoveFirst()
        Dim i As Integer
        For i = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                EmpTypeID = EmpTypeID & "," & GridEX4.GetValue(2)
                EmpType = EmpType & "," & GridEX4.GetValue(1)
            End If
            GridEX4.MoveNext()
        Next
        ' If no row is checked, EmpTypeID stays empty. The Substring call is skipped here because
        ' it would only strip a leading comma.
        If EmpTypeID = "" Then
            Exit Sub
        Else
            EmpTypeID = EmpTypeID.Substring(1)
        End If
    End Sub

    Private Sub CheckLog1()
        Dim iCount As Integer
        Dim ProcessPeriod As String = ""
        ' Str adds a leading space to positive numbers, which Trim removes before padding. For
        ' example, a month SelectedIndex of 2 gives "3", which becomes "03".
        ProcessPeriod = ProcessPeriod & " งวดการประมวล " & Trim(cmbYear.Text) & " - " & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & " - " & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & " - " & Trim(cmbPeriod.Text)
        SaveLogFile("-", 0, "ปิดสิ้นเดือน", "-", "-", ProcessPeriod)
    End Sub

    Private Sub frmDiskBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            App.SetCtrl(Me, XpGradientPanel1, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, GroupBox6, GroupBox7, GroupBox8, GroupBox9, TabControl1)
            ' In English mode, the second column of each grid is rebound to the English-name
            ' field.
            GridEX4.RootTable.Columns("Column2").DataMember = "EmpTypeNameE"
            GridEX2.RootTable.Columns("Column2").DataMember = "BranchBankNameE"
        End If
        Me.Left = 0
        Me.Top = 0
        Me.GetMasterData.GetEmpType(dsEmpType, daEmpType)

        Me.GridEX4.DataSource = dsEmpType.Tables("EmpType")
        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then
            GridEX3.Visible = True
            Label8.Visible = False
            cmbPeriod.Visible = False
        End If
        ' The formatted date string is converted back to a date when it is assigned.
        Cal.Value = Format(Now, "dd/MMM/yyyy")
        cldSent.Value = Format(Now, "dd/MMM/yyyy")
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Bank Diskette ] "
        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งธนาคาร ] "
        End If
        Me.Dock = DockStyle.Fill


        If ChkCust = "Pelteno" Then
            GetComboBankNameWork()
        Else
            GetComboBankName()
        End If
        ' GetPeriod must run before GetBranch, Getconfig and GetBankName, because they all reuse
        ' ds and da. GetPeriod also leaves the "Period" table holding year rows.
        GetPeriod()
        LoadCombo()
        GetBranch()

        If ChkCust = "miralin" Then
            txtAcccom.Visible = True
            Label24.Visible = True
            Getconfig()
            ' This reads only the first config row. If the company has no config row, Rows(0)
            ' throws.
            txtAcccom.Text = ds.Tables("ConfigCompany").Rows(0)("AccountCom")
        End If

        If ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik" Then GetAllPeriod()
        GetComboReport()
        loadDri()
        If ChkCust = "elnevio" Or ChkCust = "tellefen" Then
            chkAccount2.Visible = True
        End If

        If ChkCust = "quaranex" Then
            GBYMP2.Visible = True
            ' GetPeriod2 fills the "Period" table in the shared ds again, using the same steps as
            ' GetPeriod, but for the second year and period combos.
            GetPeriod2()
        End If

        If ChkCust = "obvetia" Or ChkCust = "galvevex" Then
            chkobvetia.Visible = True
            chkobvetia.Location = New System.Drawing.Point(53, 38)
        End If

        If ChkCust = "elvivik" Then
            chkobvetia.Visible = True
            chkobvetia.Location = New System.Drawing.Point(53, 38)
            chkobvetia.Text = "Special"
        End If

        Call GetBankName()

        ' In add-and-subtract program mode, GroupBox7 is hidden and getdefault runs last, after
        ' every lookup has been loaded.
        If Ck_TypeProgram_Eco = ENM_TypeProgram_Eco.AddandSubtract Then
            GroupBox7.Visible = False
            getdefault()
        End If
    End Sub
    Sub Getconfig()
        sqlStr = "select * from PR_ConfigCompany where ID_Company =" & CompanyID
        da.GetDataset(ds, sqlStr, "ConfigCompany")
    End Sub
    ''' <summary>
    ''' Errors are shown to the user here, and dsL may then lack the MccReport table.
    ''' </summary>
    Sub loadDri()
        Try
            ' The query reads the bank path and the show and edit settings for the current company
            ' into dsL, under the table name "MccReport".
            sqlStr = "Select BankPath,BankShow,BankEdit From  COM_Company  where  ID_Company =" & CompanyID
            daL.GetDataset(dsL, sqlStr, "MccReport")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Sub GetBranch()
        GetMasterData.GetBranchBank(ds, da)
        GridEX2.DataSource = ds.Tables("BranchBank")
    End Sub
    Sub GetAllPeriod()
        ComboPayroll.GetPeriod(dsPP, daPP)
        GridEX3.DataSource = dsPP.Tables("Period")

    End Sub

    Public Sub GetComboReport()
        Dim da As New Mydata(adoConn)
        Dim drr As DataSet
        drr = New DataSet()
        drr.Clear()
        sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  where ReportType = 2"
        da.GetDataset(drr, sqlStr, "MccReport")
        ' The report combo binds to a new local DataSet each time, so calling this again replaces
        ' the earlier list instead of adding to it.
        MccConfigReport.SetDataBinding(drr, "MccReport")
    End Sub

    Private Sub LoadCombo()

        ComboPayroll.GetLabelGroup(dsLabel, daLabel)

        ' If dsLabel already has a table named "LabelGroup", Tables.Add throws and the error is
        ' ignored. The cost-center row is then added to that existing table.
        Try
            Dim dt As New DataTable
            dt.TableName = "LabelGroup"
            dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
            dt.Columns.Add(New DataColumn("tblLabelT", GetType(String)))
            dt.Columns.Add(New DataColumn("tblLabelE", GetType(String)))
            dt.Columns.Add(New DataColumn("tblName", GetType(String)))
            dsLabel.Tables.Add(dt)
        Catch ex As Exception

        End Try
        ' The cost-center entry (ID 13) is always added after the loaded label groups, so it
        ' appears last in cmbGroup.
        dr = dsLabel.Tables("LabelGroup").NewRow
        dr.Item("ID") = 13
        dr.Item("tblLabelT") = "กลุ่มค่าใช้จ่าย"
        dr.Item("tblLabelE") = "CostCenter"
        dr.Item("tblName") = "PRM_Costcenter"
        dsLabel.Tables("LabelGroup").Rows.Add(dr)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    Private Sub GetPeriod()
        Dim i As Integer = 0

        ComboPayroll.GetPeriod(ds, da)

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Insert at index i puts the rows in the order the query returned them, as long as the
            ' combo starts empty.
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        Try
            ' The period rows are cleared so that the year query, which reuses the "Period" table
            ' name, leaves only year rows. If the table does not exist, the exception is ignored.
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
        Next

    End Sub

    ''' <summary>
    ''' Repeats the steps of GetPeriod, but fills cmbPeriod2 and cmbYear2 instead.
    ''' </summary>
    Private Sub GetPeriod2()
        Dim i As Integer = 0

        ComboPayroll.GetPeriod(ds, da)

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
        Next

    End Sub

    Private Sub GetComboBankName()


        ' Each bank name is joined to its format rows on BankNameID, so a bank with no format row
        ' never appears in the combo.
        sqlStr = "SELECT PRM_FormatBank.* , PRM_BankName.*   FROM  PRM_BankName,PRM_FormatBank   where PRM_BankName.BankNameID = PRM_FormatBank.BankNameID order by BanknameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")

        ' When the query returns no rows, the method exits before rebinding, so mccBankName keeps
        ' whatever binding it had before.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        End If

        mccBankName.DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")


    End Sub

    Private Sub GetBankName()
        GetPersonMaster.GetBankName(ds, da)
        banknameSouce.SetDataBinding(ds, "BankName")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The grid's pending cell edits are pushed into the data first, and then the current row
        ' edit is ended. Only after that does Update send the changed rows of "TGridEX" to the
        ' database.
        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        daGridEX.Update(dsGridEX, "TGridEX")
        ' The grid is disabled after a save, so no further edits can be made until it is enabled
        ' again.
        GridEX1.Enabled = False
        MsgBox("บันทึกเรียบร้อย")

    End Sub


End Class
