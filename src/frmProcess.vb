' A Windows Forms dialog that sets up a processing run. It can cover all employees, an employee
' type, a data group, a range of person codes, or a typed list of codes, with options for tax,
' social security and suspended pay. On load it picks the language columns and shows or hides the
' social security option by period. It then selects "All" and binds the person, group and type
' combos from the shared ds and da. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
#Region " Imports "
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Drawing.Drawing2D
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout13 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcess))
        Dim GridEXLayout14 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.XtraProgressBar3 = New GotXtraCC.XtraProgressBar()
        Me.ProgressBar_Wait1 = New WindowsApplication2.ProgressBar_Wait()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.WDTK = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChkSSF = New System.Windows.Forms.CheckBox()
        Me.ChkCal = New System.Windows.Forms.CheckBox()
        Me.txtEmp = New System.Windows.Forms.TextBox()
        Me.chkNoPay = New System.Windows.Forms.CheckBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.rdiType = New System.Windows.Forms.RadioButton()
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton()
        Me.rdiGroup = New System.Windows.Forms.RadioButton()
        Me.rdiAll = New System.Windows.Forms.RadioButton()
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.P2 = New System.Windows.Forms.Panel()
        Me.P1 = New System.Windows.Forms.Panel()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.WDTK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XtraProgressBar3
        '
        Me.XtraProgressBar3.BackColor1 = System.Drawing.Color.White
        Me.XtraProgressBar3.BackColor2 = System.Drawing.Color.DeepSkyBlue
        Me.XtraProgressBar3.BarColor1 = System.Drawing.Color.White
        Me.XtraProgressBar3.BarColor2 = System.Drawing.Color.HotPink
        Me.XtraProgressBar3.Location = New System.Drawing.Point(16, 40)
        Me.XtraProgressBar3.Name = "XtraProgressBar3"
        Me.XtraProgressBar3.Size = New System.Drawing.Size(336, 32)
        Me.XtraProgressBar3.TabIndex = 3
        '
        'ProgressBar_Wait1
        '
        Me.ProgressBar_Wait1.Location = New System.Drawing.Point(8, 24)
        Me.ProgressBar_Wait1.Name = "ProgressBar_Wait1"
        Me.ProgressBar_Wait1.Size = New System.Drawing.Size(352, 64)
        Me.ProgressBar_Wait1.TabIndex = 2
        Me.ProgressBar_Wait1.Text = "ProgressBar_Wait1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.WDTK)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ChkSSF)
        Me.GroupBox1.Controls.Add(Me.ChkCal)
        Me.GroupBox1.Controls.Add(Me.txtEmp)
        Me.GroupBox1.Controls.Add(Me.chkNoPay)
        Me.GroupBox1.Controls.Add(Me.chkTax)
        Me.GroupBox1.Controls.Add(Me.cmbLimit2)
        Me.GroupBox1.Controls.Add(Me.cmbLimit1)
        Me.GroupBox1.Controls.Add(Me.cmbType)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.rdiType)
        Me.GroupBox1.Controls.Add(Me.rdiPersonCode)
        Me.GroupBox1.Controls.Add(Me.rdiGroup)
        Me.GroupBox1.Controls.Add(Me.rdiAll)
        Me.GroupBox1.Controls.Add(Me.cmbPerson2)
        Me.GroupBox1.Controls.Add(Me.cmbGroup)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbPerson1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(441, 275)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'WDTK
        '
        Me.WDTK.BackColor = System.Drawing.Color.White
        Me.WDTK.Location = New System.Drawing.Point(71, 238)
        Me.WDTK.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.WDTK.Name = "WDTK"
        Me.WDTK.Size = New System.Drawing.Size(73, 20)
        Me.WDTK.TabIndex = 79
        Me.WDTK.Tag = "Charge"
        Me.WDTK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WDTK.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(19, 258)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "in-out during period only"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 242)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "WorkDay"
        Me.Label5.Visible = False
        '
        'ChkSSF
        '
        Me.ChkSSF.Location = New System.Drawing.Point(15, 222)
        Me.ChkSSF.Name = "ChkSSF"
        Me.ChkSSF.Size = New System.Drawing.Size(134, 18)
        Me.ChkSSF.TabIndex = 75
        Me.ChkSSF.Text = "ไม่คำนวณประกันสังคม"
        Me.ChkSSF.Visible = False
        '
        'ChkCal
        '
        Me.ChkCal.AutoSize = True
        Me.ChkCal.BackColor = System.Drawing.Color.Transparent
        Me.ChkCal.Enabled = False
        Me.ChkCal.Location = New System.Drawing.Point(15, 202)
        Me.ChkCal.Name = "ChkCal"
        Me.ChkCal.Size = New System.Drawing.Size(99, 17)
        Me.ChkCal.TabIndex = 74
        Me.ChkCal.Text = "แสดงวิธีคำนวณ"
        Me.ChkCal.UseVisualStyleBackColor = False
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(135, 178)
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(280, 20)
        Me.txtEmp.TabIndex = 37
        '
        'chkNoPay
        '
        Me.chkNoPay.Location = New System.Drawing.Point(246, 204)
        Me.chkNoPay.Name = "chkNoPay"
        Me.chkNoPay.Size = New System.Drawing.Size(152, 16)
        Me.chkNoPay.TabIndex = 36
        Me.chkNoPay.Text = "ไม่รวมพนักงานระงับจ่าย"
        Me.chkNoPay.Visible = False
        '
        'chkTax
        '
        Me.chkTax.Location = New System.Drawing.Point(136, 204)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(104, 16)
        Me.chkTax.TabIndex = 35
        Me.chkTax.Text = "ไม่คำนวณภาษี"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout13.LayoutString = resources.GetString("GridEXLayout13.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout13
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit2.Location = New System.Drawing.Point(296, 120)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit2.TabIndex = 33
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout14.LayoutString = resources.GetString("GridEXLayout14.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout14
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit1.Location = New System.Drawing.Point(136, 120)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit1.TabIndex = 32
        Me.cmbLimit1.ValueMember = ""
        '
        'cmbType
        '
        Me.cmbType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.cmbType.DesignTimeLayout = GridEXLayout15
        Me.cmbType.DisplayMember = "EmpTypeNameT"
        Me.cmbType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbType.Location = New System.Drawing.Point(136, 56)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(280, 20)
        Me.cmbType.TabIndex = 31
        Me.cmbType.ValueMember = "EmpTypeID"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 229)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "ปิด"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(152, 229)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "ประมวล"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'rdiType
        '
        Me.rdiType.Location = New System.Drawing.Point(32, 56)
        Me.rdiType.Name = "rdiType"
        Me.rdiType.Size = New System.Drawing.Size(112, 24)
        Me.rdiType.TabIndex = 28
        Me.rdiType.Text = "ประเภทพนักงาน"
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(32, 152)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 27
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(32, 88)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 26
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Location = New System.Drawing.Point(32, 24)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(104, 24)
        Me.rdiAll.TabIndex = 25
        Me.rdiAll.Text = "ทั้งหมด"
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout16
        Me.cmbPerson2.DisplayMember = "PersonCode"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson2.Location = New System.Drawing.Point(296, 150)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(124, 20)
        Me.cmbPerson2.TabIndex = 22
        Me.cmbPerson2.ValueMember = "PersonCode"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout17
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbGroup.Location = New System.Drawing.Point(136, 88)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(280, 20)
        Me.cmbGroup.TabIndex = 23
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(264, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "ถึง"
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout18
        Me.cmbPerson1.DisplayMember = "PersonCode"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson1.Location = New System.Drawing.Point(136, 152)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson1.TabIndex = 21
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(264, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(72, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "ขอบเขต"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 182)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Ex. 10056,10060,....."
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.Color.Black
        Me.P2.Location = New System.Drawing.Point(40, 97)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(395, 72)
        Me.P2.TabIndex = 3
        Me.P2.Visible = False
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.P1.Controls.Add(Me.XtraProgressBar1)
        Me.P1.Location = New System.Drawing.Point(26, 81)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(398, 72)
        Me.P1.TabIndex = 2
        Me.P1.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.Color.Red
        Me.XtraProgressBar1.Location = New System.Drawing.Point(7, 20)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(376, 32)
        Me.XtraProgressBar1.TabIndex = 34
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.P1)
        Me.XpGradientPanel1.Controls.Add(Me.P2)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(452, 292)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 1
        '
        'frmProcess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(452, 292)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Name = "frmProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ประมวลผล"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.WDTK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Person combos are filled before the group and type combos. Every fill goes through the same
    ''' ds and da, so each result sits in ds under its own table name.
    ''' </summary>
    Public Sub LoadProcess()
        rdiAll.Select()
        GetPersonAll()
        LoadCombo()

    End Sub

    ''' <summary>
    ''' The English column members are set before LoadProcess binds any data, so the lists show
    ''' English names from their first display.
    ''' </summary>
    Private Sub frmProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Because of Option Compare Text, a Lang of "e" also takes this branch.
        If ModulClass.Lang = "E" Then
            App.SetCtrl(Me, XpGradientPanel1, GroupBox1)

            ' Column indexes assume the designer layout: 0 is the name column in the type and
            ' group lists, 1 and 2 are first and last name in the person lists.
            cmbType.DropDownList.Columns(0).DataMember = "EmpTypeNameE"
            cmbType.DisplayMember = "EmpTypeNameE"
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DisplayMember = "tblLabelE"
            cmbPerson1.DropDownList.Columns(1).DataMember = "FNameE"
            cmbPerson1.DropDownList.Columns(2).DataMember = "LNameE"
            cmbPerson2.DropDownList.Columns(1).DataMember = "FNameE"
            cmbPerson2.DropDownList.Columns(2).DataMember = "LNameE"

        End If

        ' This sets the default to unchecked before the period test, so the option is never left
        ' checked from an earlier state.
        ChkSSF.Checked = False
        ' Only periods 11 to 19 show the social security option, and there it starts checked;
        ' every other period keeps it hidden and unchecked.
        If ModulClass.KePeriod = "11" Or ModulClass.KePeriod = "12" Or ModulClass.KePeriod = "13" Or ModulClass.KePeriod = "14" Or ModulClass.KePeriod = "15" Or ModulClass.KePeriod = "16" Or ModulClass.KePeriod = "17" Or ModulClass.KePeriod = "18" Or ModulClass.KePeriod = "19" Then
            ChkSSF.Visible = True
            ChkSSF.Checked = True
        End If


        LoadProcess()
        ' The work-day input and its notes appear only for this ChkCust value.
        If ChkCust = "soldato" Then
            Label5.Visible = True
            Label6.Visible = True
            WDTK.Visible = True
        End If
    End Sub

#Region " Load Data Combo "
    ''' <summary>
    ''' Groups load before employee types. The two calls are independent apart from sharing ds and
    ''' da.
    ''' </summary>
    Private Sub LoadCombo()
        GetPersonLabelGroup()
        GetPersonEmpType()

    End Sub
    Private Sub GetPersonLabelGroup()
        ComboPayroll.GetLabelGroup(ds, da)
        ' With no rows the combo is left unbound rather than bound to an empty table.
        If ds.Tables("LabelGroup").Rows.Count = 0 Then
        Else
            cmbGroup.SetDataBinding(ds, "LabelGroup")
        End If
    End Sub
    Private Sub GetPersonEmpType()
        GetPersonMaster.GetEmpType(ds, da)
        ' As with groups, an empty EmpType table leaves cmbType unbound.
        If ds.Tables("EmpType").Rows.Count = 0 Then
        Else
            cmbType.SetDataBinding(ds, "EmpType")
        End If
    End Sub

    ''' <summary>
    ''' Both person combos bind to the same PersonPeriod table, so the start and end of the code
    ''' range are picked from the same list for the current period.
    ''' </summary>
    Private Sub GetPersonAll()

        ' CInt throws if KePeriod is not numeric.
        ComboPayroll.GetPersonPeriod(ds, da, CInt(ModulClass.KePeriod))

        If ds.Tables("PersonPeriod").Rows.Count = 0 Then
        Else
            cmbPerson1.SetDataBinding(ds, "PersonPeriod")
            cmbPerson2.SetDataBinding(ds, "PersonPeriod")
        End If

    End Sub
#End Region

    Friend WithEvents XtraProgressBar3 As GotXtraCC.XtraProgressBar
    Friend WithEvents ProgressBar_Wait1 As WindowsApplication2.ProgressBar_Wait
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChkSSF As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' P1 and P2 start hidden. P1 holds XtraProgressBar1, and the layout places both panels over
    ''' GroupBox1.
    ''' </summary>
    Friend WithEvents P2 As System.Windows.Forms.Panel
    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
End Class
