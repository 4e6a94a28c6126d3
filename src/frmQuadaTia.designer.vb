Partial Class frmQuadaTia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuadaTia))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout13 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout14 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout19 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout20 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout21 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout22 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout23 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout24 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout25 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout26 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout27 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout28 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout29 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout30 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout31 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout32 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout33 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout34 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout35 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout36 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout37 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout38 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout39 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout40 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout41 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout42 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout43 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout44 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout45 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout46 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout47 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout48 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout49 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout50 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout51 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout52 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout53 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout54 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout55 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout56 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout57 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout58 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout59 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout60 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout61 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTypeProcess = New System.Windows.Forms.TextBox
        Me.txtSSF = New System.Windows.Forms.TextBox
        Me.cmbMonth_1 = New System.Windows.Forms.ComboBox
        Me.cmbYear_1 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbPeriod_1 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPF = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblPersonData = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txt_Name = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCPS = New System.Windows.Forms.TextBox
        Me.label42 = New System.Windows.Forms.Label
        Me.txtOT = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSalary = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBonusID = New System.Windows.Forms.TextBox
        Me.txtPersonID = New System.Windows.Forms.TextBox
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txt_PFTotal = New System.Windows.Forms.TextBox
        Me.txt_SSFTotal = New System.Windows.Forms.TextBox
        Me.txt_CTotal = New System.Windows.Forms.TextBox
        Me.txt_OTotal = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txt_STotal = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.mcc_PF10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PF1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_SSF1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_CPS1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_OT1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_S1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P10 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P9 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P8 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P7 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_P1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txt_PF10 = New System.Windows.Forms.TextBox
        Me.txt_SSF10 = New System.Windows.Forms.TextBox
        Me.txt_C10 = New System.Windows.Forms.TextBox
        Me.txt_O10 = New System.Windows.Forms.TextBox
        Me.txt_S10 = New System.Windows.Forms.TextBox
        Me.txt_CPS10 = New System.Windows.Forms.TextBox
        Me.txt_OT10 = New System.Windows.Forms.TextBox
        Me.txt_A10 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txt_PF9 = New System.Windows.Forms.TextBox
        Me.txt_SSF9 = New System.Windows.Forms.TextBox
        Me.txt_C9 = New System.Windows.Forms.TextBox
        Me.txt_O9 = New System.Windows.Forms.TextBox
        Me.txt_S9 = New System.Windows.Forms.TextBox
        Me.txt_CPS9 = New System.Windows.Forms.TextBox
        Me.txt_OT9 = New System.Windows.Forms.TextBox
        Me.txt_A9 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txt_PF8 = New System.Windows.Forms.TextBox
        Me.txt_SSF8 = New System.Windows.Forms.TextBox
        Me.txt_C8 = New System.Windows.Forms.TextBox
        Me.txt_O8 = New System.Windows.Forms.TextBox
        Me.txt_S8 = New System.Windows.Forms.TextBox
        Me.txt_CPS8 = New System.Windows.Forms.TextBox
        Me.txt_OT8 = New System.Windows.Forms.TextBox
        Me.txt_A8 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txt_PF7 = New System.Windows.Forms.TextBox
        Me.txt_SSF7 = New System.Windows.Forms.TextBox
        Me.txt_C7 = New System.Windows.Forms.TextBox
        Me.txt_O7 = New System.Windows.Forms.TextBox
        Me.txt_S7 = New System.Windows.Forms.TextBox
        Me.txt_CPS7 = New System.Windows.Forms.TextBox
        Me.txt_OT7 = New System.Windows.Forms.TextBox
        Me.txt_A7 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txt_PF6 = New System.Windows.Forms.TextBox
        Me.txt_SSF6 = New System.Windows.Forms.TextBox
        Me.txt_C6 = New System.Windows.Forms.TextBox
        Me.txt_O6 = New System.Windows.Forms.TextBox
        Me.txt_S6 = New System.Windows.Forms.TextBox
        Me.txt_CPS6 = New System.Windows.Forms.TextBox
        Me.txt_OT6 = New System.Windows.Forms.TextBox
        Me.txt_A6 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txt_PF5 = New System.Windows.Forms.TextBox
        Me.txt_SSF5 = New System.Windows.Forms.TextBox
        Me.txt_C5 = New System.Windows.Forms.TextBox
        Me.txt_O5 = New System.Windows.Forms.TextBox
        Me.txt_S5 = New System.Windows.Forms.TextBox
        Me.txt_CPS5 = New System.Windows.Forms.TextBox
        Me.txt_OT5 = New System.Windows.Forms.TextBox
        Me.txt_A5 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txt_PF4 = New System.Windows.Forms.TextBox
        Me.txt_SSF4 = New System.Windows.Forms.TextBox
        Me.txt_C4 = New System.Windows.Forms.TextBox
        Me.txt_O4 = New System.Windows.Forms.TextBox
        Me.txt_S4 = New System.Windows.Forms.TextBox
        Me.txt_CPS4 = New System.Windows.Forms.TextBox
        Me.txt_OT4 = New System.Windows.Forms.TextBox
        Me.txt_A4 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txt_PF3 = New System.Windows.Forms.TextBox
        Me.txt_SSF3 = New System.Windows.Forms.TextBox
        Me.txt_C3 = New System.Windows.Forms.TextBox
        Me.txt_O3 = New System.Windows.Forms.TextBox
        Me.txt_S3 = New System.Windows.Forms.TextBox
        Me.txt_CPS3 = New System.Windows.Forms.TextBox
        Me.txt_OT3 = New System.Windows.Forms.TextBox
        Me.txt_A3 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_PF2 = New System.Windows.Forms.TextBox
        Me.txt_SSF2 = New System.Windows.Forms.TextBox
        Me.txt_C2 = New System.Windows.Forms.TextBox
        Me.txt_O2 = New System.Windows.Forms.TextBox
        Me.txt_S2 = New System.Windows.Forms.TextBox
        Me.txt_CPS2 = New System.Windows.Forms.TextBox
        Me.txt_OT2 = New System.Windows.Forms.TextBox
        Me.txt_A2 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txt_PF1 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_SSF1 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_C1 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_O1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txt_S1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txt_CPS1 = New System.Windows.Forms.TextBox
        Me.txt_OT1 = New System.Windows.Forms.TextBox
        Me.txt_A1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Clear"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "By Position"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "By CMB1"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "By CMB2"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "By CMB3"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "By CMB4"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "By CMB5"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "By CMB6"
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "")
        Me.img.Images.SetKeyName(1, "")
        Me.img.Images.SetKeyName(2, "")
        Me.img.Images.SetKeyName(3, "")
        Me.img.Images.SetKeyName(4, "")
        Me.img.Images.SetKeyName(5, "")
        Me.img.Images.SetKeyName(6, "")
        Me.img.Images.SetKeyName(7, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(5, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(1195, 58)
        Me.tlbMenubar.TabIndex = 14
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "เพิ่ม"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "แก้ไข"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "ลบ"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Text = "บันทึก"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Text = "ยกเลิก"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Text = "แรก"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Text = "ก่อนหน้า"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Text = "ถัดไป"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Text = "สุดท้าย"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Text = "ค้นหา"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 10
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Text = "ออก"
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "")
        Me.ImageList4.Images.SetKeyName(1, "")
        Me.ImageList4.Images.SetKeyName(2, "")
        Me.ImageList4.Images.SetKeyName(3, "")
        Me.ImageList4.Images.SetKeyName(4, "")
        Me.ImageList4.Images.SetKeyName(5, "")
        Me.ImageList4.Images.SetKeyName(6, "")
        Me.ImageList4.Images.SetKeyName(7, "")
        Me.ImageList4.Images.SetKeyName(8, "")
        Me.ImageList4.Images.SetKeyName(9, "")
        Me.ImageList4.Images.SetKeyName(10, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtTypeProcess)
        Me.GroupBox1.Controls.Add(Me.txtSSF)
        Me.GroupBox1.Controls.Add(Me.cmbMonth_1)
        Me.GroupBox1.Controls.Add(Me.cmbYear_1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cmbPeriod_1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtPF)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.lblPersonData)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txt_Name)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCPS)
        Me.GroupBox1.Controls.Add(Me.label42)
        Me.GroupBox1.Controls.Add(Me.txtOT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSalary)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPersonCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtBonusID)
        Me.GroupBox1.Controls.Add(Me.txtPersonID)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(971, 122)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'txtTypeProcess
        '
        Me.txtTypeProcess.BackColor = System.Drawing.Color.White
        Me.txtTypeProcess.Enabled = False
        Me.txtTypeProcess.Location = New System.Drawing.Point(662, 16)
        Me.txtTypeProcess.Name = "txtTypeProcess"
        Me.txtTypeProcess.Size = New System.Drawing.Size(92, 20)
        Me.txtTypeProcess.TabIndex = 465
        '
        'txtSSF
        '
        Me.txtSSF.BackColor = System.Drawing.Color.White
        Me.txtSSF.Enabled = False
        Me.txtSSF.Location = New System.Drawing.Point(662, 46)
        Me.txtSSF.Name = "txtSSF"
        Me.txtSSF.Size = New System.Drawing.Size(92, 20)
        Me.txtSSF.TabIndex = 175
        '
        'cmbMonth_1
        '
        Me.cmbMonth_1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth_1.Items.AddRange(New Object() {"มกราคม(January)", "กุมภาพันธ์(February)", "มีนาคม(March)", "เมษายน(April)", "พฤษภาคม(May)", "มิถุนายน(June)", "กรกฏาคม(July)", "สิงหาคม(August)", "กันยายน(September)", "ตุลาคม(October)", "พฤศจิกายน(November)", "ธันวาคม(December)"})
        Me.cmbMonth_1.Location = New System.Drawing.Point(796, 67)
        Me.cmbMonth_1.Name = "cmbMonth_1"
        Me.cmbMonth_1.Size = New System.Drawing.Size(85, 21)
        Me.cmbMonth_1.TabIndex = 469
        Me.cmbMonth_1.Visible = False
        '
        'cmbYear_1
        '
        Me.cmbYear_1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear_1.Location = New System.Drawing.Point(797, 44)
        Me.cmbYear_1.Name = "cmbYear_1"
        Me.cmbYear_1.Size = New System.Drawing.Size(48, 21)
        Me.cmbYear_1.TabIndex = 471
        Me.cmbYear_1.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(753, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 15)
        Me.Label10.TabIndex = 471
        Me.Label10.Text = "ปี"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label10.Visible = False
        '
        'cmbPeriod_1
        '
        Me.cmbPeriod_1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod_1.Location = New System.Drawing.Point(851, 43)
        Me.cmbPeriod_1.Name = "cmbPeriod_1"
        Me.cmbPeriod_1.Size = New System.Drawing.Size(40, 21)
        Me.cmbPeriod_1.TabIndex = 470
        Me.cmbPeriod_1.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(764, 71)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 469
        Me.Label11.Text = "เดือน"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'txtPF
        '
        Me.txtPF.BackColor = System.Drawing.Color.White
        Me.txtPF.Enabled = False
        Me.txtPF.Location = New System.Drawing.Point(662, 73)
        Me.txtPF.Name = "txtPF"
        Me.txtPF.Size = New System.Drawing.Size(92, 20)
        Me.txtPF.TabIndex = 470
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(897, 44)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(37, 16)
        Me.Label36.TabIndex = 470
        Me.Label36.Text = "งวด"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label36.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(629, 73)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(20, 13)
        Me.Label37.TabIndex = 469
        Me.Label37.Text = "PF"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(577, 17)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(89, 24)
        Me.Label35.TabIndex = 466
        Me.Label35.Text = "วิธีการคิดค่าจ้าง"
        '
        'lblPersonData
        '
        Me.lblPersonData.BackColor = System.Drawing.SystemColors.Info
        Me.lblPersonData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersonData.Location = New System.Drawing.Point(105, 43)
        Me.lblPersonData.Name = "lblPersonData"
        Me.lblPersonData.Size = New System.Drawing.Size(344, 65)
        Me.lblPersonData.TabIndex = 464
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(265, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(42, 13)
        Me.Label34.TabIndex = 463
        Me.Label34.Text = "ชื่อ-สกุล"
        '
        'txt_Name
        '
        Me.txt_Name.BackColor = System.Drawing.SystemColors.Info
        Me.txt_Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt_Name.Location = New System.Drawing.Point(313, 16)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(233, 20)
        Me.txt_Name.TabIndex = 462
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(629, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 174
        Me.Label4.Text = "SSF"
        '
        'txtCPS
        '
        Me.txtCPS.BackColor = System.Drawing.Color.White
        Me.txtCPS.Enabled = False
        Me.txtCPS.Location = New System.Drawing.Point(521, 92)
        Me.txtCPS.Name = "txtCPS"
        Me.txtCPS.Size = New System.Drawing.Size(92, 20)
        Me.txtCPS.TabIndex = 173
        '
        'label42
        '
        Me.label42.AutoSize = True
        Me.label42.Location = New System.Drawing.Point(466, 95)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(28, 13)
        Me.label42.TabIndex = 172
        Me.label42.Text = "CPS"
        '
        'txtOT
        '
        Me.txtOT.BackColor = System.Drawing.Color.White
        Me.txtOT.Enabled = False
        Me.txtOT.Location = New System.Drawing.Point(521, 69)
        Me.txtOT.Name = "txtOT"
        Me.txtOT.Size = New System.Drawing.Size(92, 20)
        Me.txtOT.TabIndex = 171
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(466, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "OT"
        '
        'txtSalary
        '
        Me.txtSalary.BackColor = System.Drawing.Color.White
        Me.txtSalary.Enabled = False
        Me.txtSalary.Location = New System.Drawing.Point(521, 46)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(92, 20)
        Me.txtSalary.TabIndex = 168
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(464, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 167
        Me.Label2.Text = "เงินเดือน"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(225, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 20)
        Me.Button1.TabIndex = 163
        Me.Button1.Text = "..."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 144
        Me.Label6.Text = "ข้อมูลพนักงาน"
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Location = New System.Drawing.Point(105, 16)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(120, 20)
        Me.txtPersonCode.TabIndex = 141
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "รหัสพนักงาน"
        '
        'txtBonusID
        '
        Me.txtBonusID.BackColor = System.Drawing.Color.White
        Me.txtBonusID.Location = New System.Drawing.Point(356, 51)
        Me.txtBonusID.Name = "txtBonusID"
        Me.txtBonusID.Size = New System.Drawing.Size(45, 20)
        Me.txtBonusID.TabIndex = 147
        '
        'txtPersonID
        '
        Me.txtPersonID.BackColor = System.Drawing.Color.White
        Me.txtPersonID.Location = New System.Drawing.Point(292, 52)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(45, 20)
        Me.txtPersonID.TabIndex = 146
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(7, 29)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(48, 21)
        Me.cmbYear.TabIndex = 468
        '
        'cmbPeriod
        '
        Me.cmbPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod.Location = New System.Drawing.Point(147, 29)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(40, 21)
        Me.cmbPeriod.TabIndex = 461
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม(January)", "กุมภาพันธ์(February)", "มีนาคม(March)", "เมษายน(April)", "พฤษภาคม(May)", "มิถุนายน(June)", "กรกฏาคม(July)", "สิงหาคม(August)", "กันยายน(September)", "ตุลาคม(October)", "พฤศจิกายน(November)", "ธันวาคม(December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(59, 29)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(85, 21)
        Me.cmbMonth.TabIndex = 460
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.XpGradientPanel2)
        Me.Panel1.Location = New System.Drawing.Point(210, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(990, 536)
        Me.Panel1.TabIndex = 17
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.Button4)
        Me.XpGradientPanel2.Controls.Add(Me.Button3)
        Me.XpGradientPanel2.Controls.Add(Me.Button2)
        Me.XpGradientPanel2.Controls.Add(Me.txt_PFTotal)
        Me.XpGradientPanel2.Controls.Add(Me.txt_SSFTotal)
        Me.XpGradientPanel2.Controls.Add(Me.txt_CTotal)
        Me.XpGradientPanel2.Controls.Add(Me.txt_OTotal)
        Me.XpGradientPanel2.Controls.Add(Me.Label33)
        Me.XpGradientPanel2.Controls.Add(Me.txt_STotal)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(977, 535)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 278
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(179, 454)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 31)
        Me.Button4.TabIndex = 631
        Me.Button4.Text = "Salary"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(97, 454)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 31)
        Me.Button3.TabIndex = 630
        Me.Button3.Text = "Cost Center"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(14, 454)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 31)
        Me.Button2.TabIndex = 630
        Me.Button2.Text = "ProJect"
        '
        'txt_PFTotal
        '
        Me.txt_PFTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PFTotal.Enabled = False
        Me.txt_PFTotal.Location = New System.Drawing.Point(837, 461)
        Me.txt_PFTotal.Name = "txt_PFTotal"
        Me.txt_PFTotal.Size = New System.Drawing.Size(126, 20)
        Me.txt_PFTotal.TabIndex = 625
        Me.txt_PFTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSFTotal
        '
        Me.txt_SSFTotal.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSFTotal.Enabled = False
        Me.txt_SSFTotal.Location = New System.Drawing.Point(703, 461)
        Me.txt_SSFTotal.Name = "txt_SSFTotal"
        Me.txt_SSFTotal.Size = New System.Drawing.Size(126, 20)
        Me.txt_SSFTotal.TabIndex = 625
        Me.txt_SSFTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CTotal
        '
        Me.txt_CTotal.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_CTotal.Enabled = False
        Me.txt_CTotal.Location = New System.Drawing.Point(572, 461)
        Me.txt_CTotal.Name = "txt_CTotal"
        Me.txt_CTotal.Size = New System.Drawing.Size(126, 20)
        Me.txt_CTotal.TabIndex = 625
        Me.txt_CTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OTotal
        '
        Me.txt_OTotal.BackColor = System.Drawing.SystemColors.Info
        Me.txt_OTotal.Enabled = False
        Me.txt_OTotal.Location = New System.Drawing.Point(440, 461)
        Me.txt_OTotal.Name = "txt_OTotal"
        Me.txt_OTotal.Size = New System.Drawing.Size(126, 20)
        Me.txt_OTotal.TabIndex = 625
        Me.txt_OTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(264, 464)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 625
        Me.Label33.Text = "Total"
        '
        'txt_STotal
        '
        Me.txt_STotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_STotal.Enabled = False
        Me.txt_STotal.Location = New System.Drawing.Point(308, 461)
        Me.txt_STotal.Name = "txt_STotal"
        Me.txt_STotal.Size = New System.Drawing.Size(126, 20)
        Me.txt_STotal.TabIndex = 625
        Me.txt_STotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Button15)
        Me.GroupBox2.Controls.Add(Me.Button14)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.mcc_PF10)
        Me.GroupBox2.Controls.Add(Me.mcc_PF9)
        Me.GroupBox2.Controls.Add(Me.mcc_PF8)
        Me.GroupBox2.Controls.Add(Me.mcc_PF7)
        Me.GroupBox2.Controls.Add(Me.mcc_PF6)
        Me.GroupBox2.Controls.Add(Me.mcc_PF5)
        Me.GroupBox2.Controls.Add(Me.mcc_PF4)
        Me.GroupBox2.Controls.Add(Me.mcc_PF3)
        Me.GroupBox2.Controls.Add(Me.mcc_PF2)
        Me.GroupBox2.Controls.Add(Me.mcc_PF1)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF10)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF9)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF8)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF7)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF6)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF5)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF4)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF3)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF2)
        Me.GroupBox2.Controls.Add(Me.mcc_SSF1)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS10)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS9)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS8)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS7)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS6)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS5)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS4)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS3)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS2)
        Me.GroupBox2.Controls.Add(Me.mcc_CPS1)
        Me.GroupBox2.Controls.Add(Me.mcc_OT10)
        Me.GroupBox2.Controls.Add(Me.mcc_OT9)
        Me.GroupBox2.Controls.Add(Me.mcc_OT8)
        Me.GroupBox2.Controls.Add(Me.mcc_OT7)
        Me.GroupBox2.Controls.Add(Me.mcc_OT6)
        Me.GroupBox2.Controls.Add(Me.mcc_OT5)
        Me.GroupBox2.Controls.Add(Me.mcc_OT4)
        Me.GroupBox2.Controls.Add(Me.mcc_OT3)
        Me.GroupBox2.Controls.Add(Me.mcc_OT2)
        Me.GroupBox2.Controls.Add(Me.mcc_OT1)
        Me.GroupBox2.Controls.Add(Me.mcc_S10)
        Me.GroupBox2.Controls.Add(Me.mcc_S9)
        Me.GroupBox2.Controls.Add(Me.mcc_S8)
        Me.GroupBox2.Controls.Add(Me.mcc_S7)
        Me.GroupBox2.Controls.Add(Me.mcc_S6)
        Me.GroupBox2.Controls.Add(Me.mcc_S5)
        Me.GroupBox2.Controls.Add(Me.mcc_S4)
        Me.GroupBox2.Controls.Add(Me.mcc_S3)
        Me.GroupBox2.Controls.Add(Me.mcc_S2)
        Me.GroupBox2.Controls.Add(Me.mcc_S1)
        Me.GroupBox2.Controls.Add(Me.mcc_P10)
        Me.GroupBox2.Controls.Add(Me.mcc_P9)
        Me.GroupBox2.Controls.Add(Me.mcc_P8)
        Me.GroupBox2.Controls.Add(Me.mcc_P7)
        Me.GroupBox2.Controls.Add(Me.mcc_P6)
        Me.GroupBox2.Controls.Add(Me.mcc_P5)
        Me.GroupBox2.Controls.Add(Me.mcc_P4)
        Me.GroupBox2.Controls.Add(Me.mcc_P3)
        Me.GroupBox2.Controls.Add(Me.mcc_P2)
        Me.GroupBox2.Controls.Add(Me.mcc_P1)
        Me.GroupBox2.Controls.Add(Me.txt_PF10)
        Me.GroupBox2.Controls.Add(Me.txt_SSF10)
        Me.GroupBox2.Controls.Add(Me.txt_C10)
        Me.GroupBox2.Controls.Add(Me.txt_O10)
        Me.GroupBox2.Controls.Add(Me.txt_S10)
        Me.GroupBox2.Controls.Add(Me.txt_CPS10)
        Me.GroupBox2.Controls.Add(Me.txt_OT10)
        Me.GroupBox2.Controls.Add(Me.txt_A10)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txt_PF9)
        Me.GroupBox2.Controls.Add(Me.txt_SSF9)
        Me.GroupBox2.Controls.Add(Me.txt_C9)
        Me.GroupBox2.Controls.Add(Me.txt_O9)
        Me.GroupBox2.Controls.Add(Me.txt_S9)
        Me.GroupBox2.Controls.Add(Me.txt_CPS9)
        Me.GroupBox2.Controls.Add(Me.txt_OT9)
        Me.GroupBox2.Controls.Add(Me.txt_A9)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txt_PF8)
        Me.GroupBox2.Controls.Add(Me.txt_SSF8)
        Me.GroupBox2.Controls.Add(Me.txt_C8)
        Me.GroupBox2.Controls.Add(Me.txt_O8)
        Me.GroupBox2.Controls.Add(Me.txt_S8)
        Me.GroupBox2.Controls.Add(Me.txt_CPS8)
        Me.GroupBox2.Controls.Add(Me.txt_OT8)
        Me.GroupBox2.Controls.Add(Me.txt_A8)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.txt_PF7)
        Me.GroupBox2.Controls.Add(Me.txt_SSF7)
        Me.GroupBox2.Controls.Add(Me.txt_C7)
        Me.GroupBox2.Controls.Add(Me.txt_O7)
        Me.GroupBox2.Controls.Add(Me.txt_S7)
        Me.GroupBox2.Controls.Add(Me.txt_CPS7)
        Me.GroupBox2.Controls.Add(Me.txt_OT7)
        Me.GroupBox2.Controls.Add(Me.txt_A7)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.txt_PF6)
        Me.GroupBox2.Controls.Add(Me.txt_SSF6)
        Me.GroupBox2.Controls.Add(Me.txt_C6)
        Me.GroupBox2.Controls.Add(Me.txt_O6)
        Me.GroupBox2.Controls.Add(Me.txt_S6)
        Me.GroupBox2.Controls.Add(Me.txt_CPS6)
        Me.GroupBox2.Controls.Add(Me.txt_OT6)
        Me.GroupBox2.Controls.Add(Me.txt_A6)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txt_PF5)
        Me.GroupBox2.Controls.Add(Me.txt_SSF5)
        Me.GroupBox2.Controls.Add(Me.txt_C5)
        Me.GroupBox2.Controls.Add(Me.txt_O5)
        Me.GroupBox2.Controls.Add(Me.txt_S5)
        Me.GroupBox2.Controls.Add(Me.txt_CPS5)
        Me.GroupBox2.Controls.Add(Me.txt_OT5)
        Me.GroupBox2.Controls.Add(Me.txt_A5)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txt_PF4)
        Me.GroupBox2.Controls.Add(Me.txt_SSF4)
        Me.GroupBox2.Controls.Add(Me.txt_C4)
        Me.GroupBox2.Controls.Add(Me.txt_O4)
        Me.GroupBox2.Controls.Add(Me.txt_S4)
        Me.GroupBox2.Controls.Add(Me.txt_CPS4)
        Me.GroupBox2.Controls.Add(Me.txt_OT4)
        Me.GroupBox2.Controls.Add(Me.txt_A4)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txt_PF3)
        Me.GroupBox2.Controls.Add(Me.txt_SSF3)
        Me.GroupBox2.Controls.Add(Me.txt_C3)
        Me.GroupBox2.Controls.Add(Me.txt_O3)
        Me.GroupBox2.Controls.Add(Me.txt_S3)
        Me.GroupBox2.Controls.Add(Me.txt_CPS3)
        Me.GroupBox2.Controls.Add(Me.txt_OT3)
        Me.GroupBox2.Controls.Add(Me.txt_A3)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txt_PF2)
        Me.GroupBox2.Controls.Add(Me.txt_SSF2)
        Me.GroupBox2.Controls.Add(Me.txt_C2)
        Me.GroupBox2.Controls.Add(Me.txt_O2)
        Me.GroupBox2.Controls.Add(Me.txt_S2)
        Me.GroupBox2.Controls.Add(Me.txt_CPS2)
        Me.GroupBox2.Controls.Add(Me.txt_OT2)
        Me.GroupBox2.Controls.Add(Me.txt_A2)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txt_PF1)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txt_SSF1)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txt_C1)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txt_O1)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txt_S1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txt_CPS1)
        Me.GroupBox2.Controls.Add(Me.txt_OT1)
        Me.GroupBox2.Controls.Add(Me.txt_A1)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(3, 134)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(971, 313)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Salay Allocation"
        '
        'Button15
        '
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button15.Location = New System.Drawing.Point(912, 282)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(48, 23)
        Me.Button15.TabIndex = 694
        Me.Button15.Text = "Del_10"
        '
        'Button14
        '
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button14.Location = New System.Drawing.Point(912, 256)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(48, 23)
        Me.Button14.TabIndex = 693
        Me.Button14.Text = "Del_9"
        '
        'Button13
        '
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button13.Location = New System.Drawing.Point(912, 230)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(48, 23)
        Me.Button13.TabIndex = 692
        Me.Button13.Text = "Del_8"
        '
        'Button12
        '
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button12.Location = New System.Drawing.Point(912, 203)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(48, 23)
        Me.Button12.TabIndex = 691
        Me.Button12.Text = "Del_7"
        '
        'Button11
        '
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button11.Location = New System.Drawing.Point(912, 175)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(48, 23)
        Me.Button11.TabIndex = 690
        Me.Button11.Text = "Del_6"
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(912, 148)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(48, 23)
        Me.Button10.TabIndex = 689
        Me.Button10.Text = "Del_5"
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(912, 121)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(48, 23)
        Me.Button9.TabIndex = 688
        Me.Button9.Text = "Del_4"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(912, 94)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(48, 23)
        Me.Button8.TabIndex = 687
        Me.Button8.Text = "Del_3"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(912, 67)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(48, 23)
        Me.Button7.TabIndex = 686
        Me.Button7.Text = "Del_2"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(912, 40)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 23)
        Me.Button5.TabIndex = 685
        Me.Button5.Text = "Del_1"
        '
        'mcc_PF10
        '
        Me.mcc_PF10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.mcc_PF10.DesignTimeLayout = GridEXLayout1
        Me.mcc_PF10.DisplayMember = "CostCenterCode"
        Me.mcc_PF10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF10.Location = New System.Drawing.Point(779, 285)
        Me.mcc_PF10.Name = "mcc_PF10"
        Me.mcc_PF10.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF10.TabIndex = 684
        Me.mcc_PF10.Tag = "CostCentreE"
        Me.mcc_PF10.ValueMember = "CostCenterID"
        '
        'mcc_PF9
        '
        Me.mcc_PF9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mcc_PF9.DesignTimeLayout = GridEXLayout2
        Me.mcc_PF9.DisplayMember = "CostCenterCode"
        Me.mcc_PF9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF9.Location = New System.Drawing.Point(779, 258)
        Me.mcc_PF9.Name = "mcc_PF9"
        Me.mcc_PF9.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF9.TabIndex = 683
        Me.mcc_PF9.Tag = "CostCentreE"
        Me.mcc_PF9.ValueMember = "CostCenterID"
        '
        'mcc_PF8
        '
        Me.mcc_PF8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mcc_PF8.DesignTimeLayout = GridEXLayout3
        Me.mcc_PF8.DisplayMember = "CostCenterCode"
        Me.mcc_PF8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF8.Location = New System.Drawing.Point(779, 231)
        Me.mcc_PF8.Name = "mcc_PF8"
        Me.mcc_PF8.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF8.TabIndex = 682
        Me.mcc_PF8.Tag = "CostCentreE"
        Me.mcc_PF8.ValueMember = "CostCenterID"
        '
        'mcc_PF7
        '
        Me.mcc_PF7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.mcc_PF7.DesignTimeLayout = GridEXLayout4
        Me.mcc_PF7.DisplayMember = "CostCenterCode"
        Me.mcc_PF7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF7.Location = New System.Drawing.Point(779, 204)
        Me.mcc_PF7.Name = "mcc_PF7"
        Me.mcc_PF7.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF7.TabIndex = 681
        Me.mcc_PF7.Tag = "CostCentreE"
        Me.mcc_PF7.ValueMember = "CostCenterID"
        '
        'mcc_PF6
        '
        Me.mcc_PF6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.mcc_PF6.DesignTimeLayout = GridEXLayout5
        Me.mcc_PF6.DisplayMember = "CostCenterCode"
        Me.mcc_PF6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF6.Location = New System.Drawing.Point(779, 177)
        Me.mcc_PF6.Name = "mcc_PF6"
        Me.mcc_PF6.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF6.TabIndex = 680
        Me.mcc_PF6.Tag = "CostCentreE"
        Me.mcc_PF6.ValueMember = "CostCenterID"
        '
        'mcc_PF5
        '
        Me.mcc_PF5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.mcc_PF5.DesignTimeLayout = GridEXLayout6
        Me.mcc_PF5.DisplayMember = "CostCenterCode"
        Me.mcc_PF5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF5.Location = New System.Drawing.Point(779, 150)
        Me.mcc_PF5.Name = "mcc_PF5"
        Me.mcc_PF5.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF5.TabIndex = 679
        Me.mcc_PF5.Tag = "CostCentreE"
        Me.mcc_PF5.ValueMember = "CostCenterID"
        '
        'mcc_PF4
        '
        Me.mcc_PF4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.mcc_PF4.DesignTimeLayout = GridEXLayout7
        Me.mcc_PF4.DisplayMember = "CostCenterCode"
        Me.mcc_PF4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF4.Location = New System.Drawing.Point(779, 123)
        Me.mcc_PF4.Name = "mcc_PF4"
        Me.mcc_PF4.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF4.TabIndex = 678
        Me.mcc_PF4.Tag = "CostCentreE"
        Me.mcc_PF4.ValueMember = "CostCenterID"
        '
        'mcc_PF3
        '
        Me.mcc_PF3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.mcc_PF3.DesignTimeLayout = GridEXLayout8
        Me.mcc_PF3.DisplayMember = "CostCenterCode"
        Me.mcc_PF3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF3.Location = New System.Drawing.Point(779, 96)
        Me.mcc_PF3.Name = "mcc_PF3"
        Me.mcc_PF3.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF3.TabIndex = 677
        Me.mcc_PF3.Tag = "CostCentreE"
        Me.mcc_PF3.ValueMember = "CostCenterID"
        '
        'mcc_PF2
        '
        Me.mcc_PF2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.mcc_PF2.DesignTimeLayout = GridEXLayout9
        Me.mcc_PF2.DisplayMember = "CostCenterCode"
        Me.mcc_PF2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF2.Location = New System.Drawing.Point(779, 69)
        Me.mcc_PF2.Name = "mcc_PF2"
        Me.mcc_PF2.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF2.TabIndex = 676
        Me.mcc_PF2.Tag = "CostCentreE"
        Me.mcc_PF2.ValueMember = "CostCenterID"
        '
        'mcc_PF1
        '
        Me.mcc_PF1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_PF1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.mcc_PF1.DesignTimeLayout = GridEXLayout10
        Me.mcc_PF1.DisplayMember = "CostCenterCode"
        Me.mcc_PF1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PF1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_PF1.Location = New System.Drawing.Point(779, 42)
        Me.mcc_PF1.Name = "mcc_PF1"
        Me.mcc_PF1.Size = New System.Drawing.Size(68, 20)
        Me.mcc_PF1.TabIndex = 675
        Me.mcc_PF1.Tag = "CostCentreE"
        Me.mcc_PF1.ValueMember = "CostCenterID"
        '
        'mcc_SSF10
        '
        Me.mcc_SSF10.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
        Me.mcc_SSF10.DesignTimeLayout = GridEXLayout11
        Me.mcc_SSF10.DisplayMember = "CostCenterCode"
        Me.mcc_SSF10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF10.Location = New System.Drawing.Point(646, 285)
        Me.mcc_SSF10.Name = "mcc_SSF10"
        Me.mcc_SSF10.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF10.TabIndex = 674
        Me.mcc_SSF10.Tag = "CostCentreE"
        Me.mcc_SSF10.ValueMember = "CostCenterID"
        '
        'mcc_SSF9
        '
        Me.mcc_SSF9.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.mcc_SSF9.DesignTimeLayout = GridEXLayout12
        Me.mcc_SSF9.DisplayMember = "CostCenterCode"
        Me.mcc_SSF9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF9.Location = New System.Drawing.Point(646, 258)
        Me.mcc_SSF9.Name = "mcc_SSF9"
        Me.mcc_SSF9.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF9.TabIndex = 673
        Me.mcc_SSF9.Tag = "CostCentreE"
        Me.mcc_SSF9.ValueMember = "CostCenterID"
        '
        'mcc_SSF8
        '
        Me.mcc_SSF8.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout13.LayoutString = resources.GetString("GridEXLayout13.LayoutString")
        Me.mcc_SSF8.DesignTimeLayout = GridEXLayout13
        Me.mcc_SSF8.DisplayMember = "CostCenterCode"
        Me.mcc_SSF8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF8.Location = New System.Drawing.Point(646, 231)
        Me.mcc_SSF8.Name = "mcc_SSF8"
        Me.mcc_SSF8.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF8.TabIndex = 672
        Me.mcc_SSF8.Tag = "CostCentreE"
        Me.mcc_SSF8.ValueMember = "CostCenterID"
        '
        'mcc_SSF7
        '
        Me.mcc_SSF7.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout14.LayoutString = resources.GetString("GridEXLayout14.LayoutString")
        Me.mcc_SSF7.DesignTimeLayout = GridEXLayout14
        Me.mcc_SSF7.DisplayMember = "CostCenterCode"
        Me.mcc_SSF7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF7.Location = New System.Drawing.Point(646, 204)
        Me.mcc_SSF7.Name = "mcc_SSF7"
        Me.mcc_SSF7.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF7.TabIndex = 671
        Me.mcc_SSF7.Tag = "CostCentreE"
        Me.mcc_SSF7.ValueMember = "CostCenterID"
        '
        'mcc_SSF6
        '
        Me.mcc_SSF6.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.mcc_SSF6.DesignTimeLayout = GridEXLayout15
        Me.mcc_SSF6.DisplayMember = "CostCenterCode"
        Me.mcc_SSF6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF6.Location = New System.Drawing.Point(646, 177)
        Me.mcc_SSF6.Name = "mcc_SSF6"
        Me.mcc_SSF6.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF6.TabIndex = 670
        Me.mcc_SSF6.Tag = "CostCentreE"
        Me.mcc_SSF6.ValueMember = "CostCenterID"
        '
        'mcc_SSF5
        '
        Me.mcc_SSF5.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.mcc_SSF5.DesignTimeLayout = GridEXLayout16
        Me.mcc_SSF5.DisplayMember = "CostCenterCode"
        Me.mcc_SSF5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF5.Location = New System.Drawing.Point(646, 150)
        Me.mcc_SSF5.Name = "mcc_SSF5"
        Me.mcc_SSF5.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF5.TabIndex = 669
        Me.mcc_SSF5.Tag = "CostCentreE"
        Me.mcc_SSF5.ValueMember = "CostCenterID"
        '
        'mcc_SSF4
        '
        Me.mcc_SSF4.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.mcc_SSF4.DesignTimeLayout = GridEXLayout17
        Me.mcc_SSF4.DisplayMember = "CostCenterCode"
        Me.mcc_SSF4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF4.Location = New System.Drawing.Point(646, 123)
        Me.mcc_SSF4.Name = "mcc_SSF4"
        Me.mcc_SSF4.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF4.TabIndex = 668
        Me.mcc_SSF4.Tag = "CostCentreE"
        Me.mcc_SSF4.ValueMember = "CostCenterID"
        '
        'mcc_SSF3
        '
        Me.mcc_SSF3.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.mcc_SSF3.DesignTimeLayout = GridEXLayout18
        Me.mcc_SSF3.DisplayMember = "CostCenterCode"
        Me.mcc_SSF3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF3.Location = New System.Drawing.Point(646, 96)
        Me.mcc_SSF3.Name = "mcc_SSF3"
        Me.mcc_SSF3.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF3.TabIndex = 667
        Me.mcc_SSF3.Tag = "CostCentreE"
        Me.mcc_SSF3.ValueMember = "CostCenterID"
        '
        'mcc_SSF2
        '
        Me.mcc_SSF2.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout19.LayoutString = resources.GetString("GridEXLayout19.LayoutString")
        Me.mcc_SSF2.DesignTimeLayout = GridEXLayout19
        Me.mcc_SSF2.DisplayMember = "CostCenterCode"
        Me.mcc_SSF2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF2.Location = New System.Drawing.Point(646, 69)
        Me.mcc_SSF2.Name = "mcc_SSF2"
        Me.mcc_SSF2.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF2.TabIndex = 666
        Me.mcc_SSF2.Tag = "CostCentreE"
        Me.mcc_SSF2.ValueMember = "CostCenterID"
        '
        'mcc_SSF1
        '
        Me.mcc_SSF1.BackColor = System.Drawing.Color.Thistle
        Me.mcc_SSF1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout20.LayoutString = resources.GetString("GridEXLayout20.LayoutString")
        Me.mcc_SSF1.DesignTimeLayout = GridEXLayout20
        Me.mcc_SSF1.DisplayMember = "CostCenterCode"
        Me.mcc_SSF1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SSF1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_SSF1.Location = New System.Drawing.Point(646, 42)
        Me.mcc_SSF1.Name = "mcc_SSF1"
        Me.mcc_SSF1.Size = New System.Drawing.Size(68, 20)
        Me.mcc_SSF1.TabIndex = 665
        Me.mcc_SSF1.Tag = "CostCentreE"
        Me.mcc_SSF1.ValueMember = "CostCenterID"
        '
        'mcc_CPS10
        '
        Me.mcc_CPS10.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout21.LayoutString = resources.GetString("GridEXLayout21.LayoutString")
        Me.mcc_CPS10.DesignTimeLayout = GridEXLayout21
        Me.mcc_CPS10.DisplayMember = "CostCenterCode"
        Me.mcc_CPS10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS10.Location = New System.Drawing.Point(515, 285)
        Me.mcc_CPS10.Name = "mcc_CPS10"
        Me.mcc_CPS10.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS10.TabIndex = 664
        Me.mcc_CPS10.Tag = "CostCentreE"
        Me.mcc_CPS10.ValueMember = "CostCenterID"
        '
        'mcc_CPS9
        '
        Me.mcc_CPS9.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout22.LayoutString = resources.GetString("GridEXLayout22.LayoutString")
        Me.mcc_CPS9.DesignTimeLayout = GridEXLayout22
        Me.mcc_CPS9.DisplayMember = "CostCenterCode"
        Me.mcc_CPS9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS9.Location = New System.Drawing.Point(515, 258)
        Me.mcc_CPS9.Name = "mcc_CPS9"
        Me.mcc_CPS9.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS9.TabIndex = 663
        Me.mcc_CPS9.Tag = "CostCentreE"
        Me.mcc_CPS9.ValueMember = "CostCenterID"
        '
        'mcc_CPS8
        '
        Me.mcc_CPS8.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout23.LayoutString = resources.GetString("GridEXLayout23.LayoutString")
        Me.mcc_CPS8.DesignTimeLayout = GridEXLayout23
        Me.mcc_CPS8.DisplayMember = "CostCenterCode"
        Me.mcc_CPS8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS8.Location = New System.Drawing.Point(515, 231)
        Me.mcc_CPS8.Name = "mcc_CPS8"
        Me.mcc_CPS8.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS8.TabIndex = 662
        Me.mcc_CPS8.Tag = "CostCentreE"
        Me.mcc_CPS8.ValueMember = "CostCenterID"
        '
        'mcc_CPS7
        '
        Me.mcc_CPS7.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout24.LayoutString = resources.GetString("GridEXLayout24.LayoutString")
        Me.mcc_CPS7.DesignTimeLayout = GridEXLayout24
        Me.mcc_CPS7.DisplayMember = "CostCenterCode"
        Me.mcc_CPS7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS7.Location = New System.Drawing.Point(515, 204)
        Me.mcc_CPS7.Name = "mcc_CPS7"
        Me.mcc_CPS7.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS7.TabIndex = 661
        Me.mcc_CPS7.Tag = "CostCentreE"
        Me.mcc_CPS7.ValueMember = "CostCenterID"
        '
        'mcc_CPS6
        '
        Me.mcc_CPS6.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout25.LayoutString = resources.GetString("GridEXLayout25.LayoutString")
        Me.mcc_CPS6.DesignTimeLayout = GridEXLayout25
        Me.mcc_CPS6.DisplayMember = "CostCenterCode"
        Me.mcc_CPS6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS6.Location = New System.Drawing.Point(515, 177)
        Me.mcc_CPS6.Name = "mcc_CPS6"
        Me.mcc_CPS6.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS6.TabIndex = 660
        Me.mcc_CPS6.Tag = "CostCentreE"
        Me.mcc_CPS6.ValueMember = "CostCenterID"
        '
        'mcc_CPS5
        '
        Me.mcc_CPS5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout26.LayoutString = resources.GetString("GridEXLayout26.LayoutString")
        Me.mcc_CPS5.DesignTimeLayout = GridEXLayout26
        Me.mcc_CPS5.DisplayMember = "CostCenterCode"
        Me.mcc_CPS5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS5.Location = New System.Drawing.Point(515, 150)
        Me.mcc_CPS5.Name = "mcc_CPS5"
        Me.mcc_CPS5.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS5.TabIndex = 659
        Me.mcc_CPS5.Tag = "CostCentreE"
        Me.mcc_CPS5.ValueMember = "CostCenterID"
        '
        'mcc_CPS4
        '
        Me.mcc_CPS4.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout27.LayoutString = resources.GetString("GridEXLayout27.LayoutString")
        Me.mcc_CPS4.DesignTimeLayout = GridEXLayout27
        Me.mcc_CPS4.DisplayMember = "CostCenterCode"
        Me.mcc_CPS4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS4.Location = New System.Drawing.Point(515, 123)
        Me.mcc_CPS4.Name = "mcc_CPS4"
        Me.mcc_CPS4.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS4.TabIndex = 658
        Me.mcc_CPS4.Tag = "CostCentreE"
        Me.mcc_CPS4.ValueMember = "CostCenterID"
        '
        'mcc_CPS3
        '
        Me.mcc_CPS3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout28.LayoutString = resources.GetString("GridEXLayout28.LayoutString")
        Me.mcc_CPS3.DesignTimeLayout = GridEXLayout28
        Me.mcc_CPS3.DisplayMember = "CostCenterCode"
        Me.mcc_CPS3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS3.Location = New System.Drawing.Point(515, 96)
        Me.mcc_CPS3.Name = "mcc_CPS3"
        Me.mcc_CPS3.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS3.TabIndex = 657
        Me.mcc_CPS3.Tag = "CostCentreE"
        Me.mcc_CPS3.ValueMember = "CostCenterID"
        '
        'mcc_CPS2
        '
        Me.mcc_CPS2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout29.LayoutString = resources.GetString("GridEXLayout29.LayoutString")
        Me.mcc_CPS2.DesignTimeLayout = GridEXLayout29
        Me.mcc_CPS2.DisplayMember = "CostCenterCode"
        Me.mcc_CPS2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS2.Location = New System.Drawing.Point(515, 69)
        Me.mcc_CPS2.Name = "mcc_CPS2"
        Me.mcc_CPS2.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS2.TabIndex = 656
        Me.mcc_CPS2.Tag = "CostCentreE"
        Me.mcc_CPS2.ValueMember = "CostCenterID"
        '
        'mcc_CPS1
        '
        Me.mcc_CPS1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.mcc_CPS1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout30.LayoutString = resources.GetString("GridEXLayout30.LayoutString")
        Me.mcc_CPS1.DesignTimeLayout = GridEXLayout30
        Me.mcc_CPS1.DisplayMember = "CostCenterCode"
        Me.mcc_CPS1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_CPS1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_CPS1.Location = New System.Drawing.Point(515, 42)
        Me.mcc_CPS1.Name = "mcc_CPS1"
        Me.mcc_CPS1.Size = New System.Drawing.Size(68, 20)
        Me.mcc_CPS1.TabIndex = 655
        Me.mcc_CPS1.Tag = "CostCentreE"
        Me.mcc_CPS1.ValueMember = "CostCenterID"
        '
        'mcc_OT10
        '
        Me.mcc_OT10.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout31.LayoutString = resources.GetString("GridEXLayout31.LayoutString")
        Me.mcc_OT10.DesignTimeLayout = GridEXLayout31
        Me.mcc_OT10.DisplayMember = "CostCenterCode"
        Me.mcc_OT10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT10.Location = New System.Drawing.Point(383, 285)
        Me.mcc_OT10.Name = "mcc_OT10"
        Me.mcc_OT10.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT10.TabIndex = 654
        Me.mcc_OT10.Tag = "CostCentreE"
        Me.mcc_OT10.ValueMember = "CostCenterID"
        '
        'mcc_OT9
        '
        Me.mcc_OT9.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout32.LayoutString = resources.GetString("GridEXLayout32.LayoutString")
        Me.mcc_OT9.DesignTimeLayout = GridEXLayout32
        Me.mcc_OT9.DisplayMember = "CostCenterCode"
        Me.mcc_OT9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT9.Location = New System.Drawing.Point(383, 258)
        Me.mcc_OT9.Name = "mcc_OT9"
        Me.mcc_OT9.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT9.TabIndex = 653
        Me.mcc_OT9.Tag = "CostCentreE"
        Me.mcc_OT9.ValueMember = "CostCenterID"
        '
        'mcc_OT8
        '
        Me.mcc_OT8.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout33.LayoutString = resources.GetString("GridEXLayout33.LayoutString")
        Me.mcc_OT8.DesignTimeLayout = GridEXLayout33
        Me.mcc_OT8.DisplayMember = "CostCenterCode"
        Me.mcc_OT8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT8.Location = New System.Drawing.Point(383, 231)
        Me.mcc_OT8.Name = "mcc_OT8"
        Me.mcc_OT8.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT8.TabIndex = 652
        Me.mcc_OT8.Tag = "CostCentreE"
        Me.mcc_OT8.ValueMember = "CostCenterID"
        '
        'mcc_OT7
        '
        Me.mcc_OT7.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout34.LayoutString = resources.GetString("GridEXLayout34.LayoutString")
        Me.mcc_OT7.DesignTimeLayout = GridEXLayout34
        Me.mcc_OT7.DisplayMember = "CostCenterCode"
        Me.mcc_OT7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT7.Location = New System.Drawing.Point(383, 204)
        Me.mcc_OT7.Name = "mcc_OT7"
        Me.mcc_OT7.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT7.TabIndex = 651
        Me.mcc_OT7.Tag = "CostCentreE"
        Me.mcc_OT7.ValueMember = "CostCenterID"
        '
        'mcc_OT6
        '
        Me.mcc_OT6.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout35.LayoutString = resources.GetString("GridEXLayout35.LayoutString")
        Me.mcc_OT6.DesignTimeLayout = GridEXLayout35
        Me.mcc_OT6.DisplayMember = "CostCenterCode"
        Me.mcc_OT6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT6.Location = New System.Drawing.Point(383, 177)
        Me.mcc_OT6.Name = "mcc_OT6"
        Me.mcc_OT6.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT6.TabIndex = 650
        Me.mcc_OT6.Tag = "CostCentreE"
        Me.mcc_OT6.ValueMember = "CostCenterID"
        '
        'mcc_OT5
        '
        Me.mcc_OT5.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout36.LayoutString = resources.GetString("GridEXLayout36.LayoutString")
        Me.mcc_OT5.DesignTimeLayout = GridEXLayout36
        Me.mcc_OT5.DisplayMember = "CostCenterCode"
        Me.mcc_OT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT5.Location = New System.Drawing.Point(383, 150)
        Me.mcc_OT5.Name = "mcc_OT5"
        Me.mcc_OT5.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT5.TabIndex = 649
        Me.mcc_OT5.Tag = "CostCentreE"
        Me.mcc_OT5.ValueMember = "CostCenterID"
        '
        'mcc_OT4
        '
        Me.mcc_OT4.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout37.LayoutString = resources.GetString("GridEXLayout37.LayoutString")
        Me.mcc_OT4.DesignTimeLayout = GridEXLayout37
        Me.mcc_OT4.DisplayMember = "CostCenterCode"
        Me.mcc_OT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT4.Location = New System.Drawing.Point(383, 123)
        Me.mcc_OT4.Name = "mcc_OT4"
        Me.mcc_OT4.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT4.TabIndex = 648
        Me.mcc_OT4.Tag = "CostCentreE"
        Me.mcc_OT4.ValueMember = "CostCenterID"
        '
        'mcc_OT3
        '
        Me.mcc_OT3.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout38.LayoutString = resources.GetString("GridEXLayout38.LayoutString")
        Me.mcc_OT3.DesignTimeLayout = GridEXLayout38
        Me.mcc_OT3.DisplayMember = "CostCenterCode"
        Me.mcc_OT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT3.Location = New System.Drawing.Point(383, 96)
        Me.mcc_OT3.Name = "mcc_OT3"
        Me.mcc_OT3.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT3.TabIndex = 647
        Me.mcc_OT3.Tag = "CostCentreE"
        Me.mcc_OT3.ValueMember = "CostCenterID"
        '
        'mcc_OT2
        '
        Me.mcc_OT2.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout39.LayoutString = resources.GetString("GridEXLayout39.LayoutString")
        Me.mcc_OT2.DesignTimeLayout = GridEXLayout39
        Me.mcc_OT2.DisplayMember = "CostCenterCode"
        Me.mcc_OT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT2.Location = New System.Drawing.Point(383, 69)
        Me.mcc_OT2.Name = "mcc_OT2"
        Me.mcc_OT2.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT2.TabIndex = 646
        Me.mcc_OT2.Tag = "CostCentreE"
        Me.mcc_OT2.ValueMember = "CostCenterID"
        '
        'mcc_OT1
        '
        Me.mcc_OT1.BackColor = System.Drawing.SystemColors.Info
        Me.mcc_OT1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout40.LayoutString = resources.GetString("GridEXLayout40.LayoutString")
        Me.mcc_OT1.DesignTimeLayout = GridEXLayout40
        Me.mcc_OT1.DisplayMember = "CostCenterCode"
        Me.mcc_OT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_OT1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_OT1.Location = New System.Drawing.Point(383, 42)
        Me.mcc_OT1.Name = "mcc_OT1"
        Me.mcc_OT1.Size = New System.Drawing.Size(68, 20)
        Me.mcc_OT1.TabIndex = 645
        Me.mcc_OT1.Tag = "CostCentreE"
        Me.mcc_OT1.ValueMember = "CostCenterID"
        '
        'mcc_S10
        '
        Me.mcc_S10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout41.LayoutString = resources.GetString("GridEXLayout41.LayoutString")
        Me.mcc_S10.DesignTimeLayout = GridEXLayout41
        Me.mcc_S10.DisplayMember = "CostCenterCode"
        Me.mcc_S10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S10.Location = New System.Drawing.Point(251, 285)
        Me.mcc_S10.Name = "mcc_S10"
        Me.mcc_S10.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S10.TabIndex = 644
        Me.mcc_S10.Tag = "CostCentreE"
        Me.mcc_S10.ValueMember = "CostCenterID"
        '
        'mcc_S9
        '
        Me.mcc_S9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout42.LayoutString = resources.GetString("GridEXLayout42.LayoutString")
        Me.mcc_S9.DesignTimeLayout = GridEXLayout42
        Me.mcc_S9.DisplayMember = "CostCenterCode"
        Me.mcc_S9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S9.Location = New System.Drawing.Point(251, 258)
        Me.mcc_S9.Name = "mcc_S9"
        Me.mcc_S9.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S9.TabIndex = 643
        Me.mcc_S9.Tag = "CostCentreE"
        Me.mcc_S9.ValueMember = "CostCenterID"
        '
        'mcc_S8
        '
        Me.mcc_S8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout43.LayoutString = resources.GetString("GridEXLayout43.LayoutString")
        Me.mcc_S8.DesignTimeLayout = GridEXLayout43
        Me.mcc_S8.DisplayMember = "CostCenterCode"
        Me.mcc_S8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S8.Location = New System.Drawing.Point(251, 231)
        Me.mcc_S8.Name = "mcc_S8"
        Me.mcc_S8.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S8.TabIndex = 642
        Me.mcc_S8.Tag = "CostCentreE"
        Me.mcc_S8.ValueMember = "CostCenterID"
        '
        'mcc_S7
        '
        Me.mcc_S7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout44.LayoutString = resources.GetString("GridEXLayout44.LayoutString")
        Me.mcc_S7.DesignTimeLayout = GridEXLayout44
        Me.mcc_S7.DisplayMember = "CostCenterCode"
        Me.mcc_S7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S7.Location = New System.Drawing.Point(251, 204)
        Me.mcc_S7.Name = "mcc_S7"
        Me.mcc_S7.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S7.TabIndex = 641
        Me.mcc_S7.Tag = "CostCentreE"
        Me.mcc_S7.ValueMember = "CostCenterID"
        '
        'mcc_S6
        '
        Me.mcc_S6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout45.LayoutString = resources.GetString("GridEXLayout45.LayoutString")
        Me.mcc_S6.DesignTimeLayout = GridEXLayout45
        Me.mcc_S6.DisplayMember = "CostCenterCode"
        Me.mcc_S6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S6.Location = New System.Drawing.Point(251, 177)
        Me.mcc_S6.Name = "mcc_S6"
        Me.mcc_S6.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S6.TabIndex = 640
        Me.mcc_S6.Tag = "CostCentreE"
        Me.mcc_S6.ValueMember = "CostCenterID"
        '
        'mcc_S5
        '
        Me.mcc_S5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout46.LayoutString = resources.GetString("GridEXLayout46.LayoutString")
        Me.mcc_S5.DesignTimeLayout = GridEXLayout46
        Me.mcc_S5.DisplayMember = "CostCenterCode"
        Me.mcc_S5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S5.Location = New System.Drawing.Point(251, 150)
        Me.mcc_S5.Name = "mcc_S5"
        Me.mcc_S5.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S5.TabIndex = 639
        Me.mcc_S5.Tag = "CostCentreE"
        Me.mcc_S5.ValueMember = "CostCenterID"
        '
        'mcc_S4
        '
        Me.mcc_S4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout47.LayoutString = resources.GetString("GridEXLayout47.LayoutString")
        Me.mcc_S4.DesignTimeLayout = GridEXLayout47
        Me.mcc_S4.DisplayMember = "CostCenterCode"
        Me.mcc_S4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S4.Location = New System.Drawing.Point(251, 123)
        Me.mcc_S4.Name = "mcc_S4"
        Me.mcc_S4.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S4.TabIndex = 638
        Me.mcc_S4.Tag = "CostCentreE"
        Me.mcc_S4.ValueMember = "CostCenterID"
        '
        'mcc_S3
        '
        Me.mcc_S3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout48.LayoutString = resources.GetString("GridEXLayout48.LayoutString")
        Me.mcc_S3.DesignTimeLayout = GridEXLayout48
        Me.mcc_S3.DisplayMember = "CostCenterCode"
        Me.mcc_S3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S3.Location = New System.Drawing.Point(251, 96)
        Me.mcc_S3.Name = "mcc_S3"
        Me.mcc_S3.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S3.TabIndex = 637
        Me.mcc_S3.Tag = "CostCentreE"
        Me.mcc_S3.ValueMember = "CostCenterID"
        '
        'mcc_S2
        '
        Me.mcc_S2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout49.LayoutString = resources.GetString("GridEXLayout49.LayoutString")
        Me.mcc_S2.DesignTimeLayout = GridEXLayout49
        Me.mcc_S2.DisplayMember = "CostCenterCode"
        Me.mcc_S2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S2.Location = New System.Drawing.Point(251, 69)
        Me.mcc_S2.Name = "mcc_S2"
        Me.mcc_S2.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S2.TabIndex = 636
        Me.mcc_S2.Tag = "CostCentreE"
        Me.mcc_S2.ValueMember = "CostCenterID"
        '
        'mcc_S1
        '
        Me.mcc_S1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mcc_S1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout50.LayoutString = resources.GetString("GridEXLayout50.LayoutString")
        Me.mcc_S1.DesignTimeLayout = GridEXLayout50
        Me.mcc_S1.DisplayMember = "CostCenterCode"
        Me.mcc_S1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_S1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_S1.Location = New System.Drawing.Point(251, 42)
        Me.mcc_S1.Name = "mcc_S1"
        Me.mcc_S1.Size = New System.Drawing.Size(68, 20)
        Me.mcc_S1.TabIndex = 635
        Me.mcc_S1.Tag = "CostCentreE"
        Me.mcc_S1.ValueMember = "CostCenterID"
        '
        'mcc_P10
        '
        Me.mcc_P10.BackColor = System.Drawing.Color.White
        Me.mcc_P10.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout51.LayoutString = resources.GetString("GridEXLayout51.LayoutString")
        Me.mcc_P10.DesignTimeLayout = GridEXLayout51
        Me.mcc_P10.DisplayMember = "ProjectCode"
        Me.mcc_P10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P10.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P10.Location = New System.Drawing.Point(31, 285)
        Me.mcc_P10.Name = "mcc_P10"
        Me.mcc_P10.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P10.TabIndex = 634
        Me.mcc_P10.Tag = "ProJectE"
        Me.mcc_P10.ValueMember = "ProJectID"
        '
        'mcc_P9
        '
        Me.mcc_P9.BackColor = System.Drawing.Color.White
        Me.mcc_P9.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout52.LayoutString = resources.GetString("GridEXLayout52.LayoutString")
        Me.mcc_P9.DesignTimeLayout = GridEXLayout52
        Me.mcc_P9.DisplayMember = "ProjectCode"
        Me.mcc_P9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P9.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P9.Location = New System.Drawing.Point(31, 258)
        Me.mcc_P9.Name = "mcc_P9"
        Me.mcc_P9.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P9.TabIndex = 633
        Me.mcc_P9.Tag = "ProJectE"
        Me.mcc_P9.ValueMember = "ProJectID"
        '
        'mcc_P8
        '
        Me.mcc_P8.BackColor = System.Drawing.Color.White
        Me.mcc_P8.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout53.LayoutString = resources.GetString("GridEXLayout53.LayoutString")
        Me.mcc_P8.DesignTimeLayout = GridEXLayout53
        Me.mcc_P8.DisplayMember = "ProjectCode"
        Me.mcc_P8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P8.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P8.Location = New System.Drawing.Point(31, 231)
        Me.mcc_P8.Name = "mcc_P8"
        Me.mcc_P8.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P8.TabIndex = 632
        Me.mcc_P8.Tag = "ProJectE"
        Me.mcc_P8.ValueMember = "ProJectID"
        '
        'mcc_P7
        '
        Me.mcc_P7.BackColor = System.Drawing.Color.White
        Me.mcc_P7.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout54.LayoutString = resources.GetString("GridEXLayout54.LayoutString")
        Me.mcc_P7.DesignTimeLayout = GridEXLayout54
        Me.mcc_P7.DisplayMember = "ProjectCode"
        Me.mcc_P7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P7.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P7.Location = New System.Drawing.Point(31, 204)
        Me.mcc_P7.Name = "mcc_P7"
        Me.mcc_P7.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P7.TabIndex = 631
        Me.mcc_P7.Tag = "ProJectE"
        Me.mcc_P7.ValueMember = "ProJectID"
        '
        'mcc_P6
        '
        Me.mcc_P6.BackColor = System.Drawing.Color.White
        Me.mcc_P6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout55.LayoutString = resources.GetString("GridEXLayout55.LayoutString")
        Me.mcc_P6.DesignTimeLayout = GridEXLayout55
        Me.mcc_P6.DisplayMember = "ProjectCode"
        Me.mcc_P6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P6.Location = New System.Drawing.Point(31, 177)
        Me.mcc_P6.Name = "mcc_P6"
        Me.mcc_P6.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P6.TabIndex = 630
        Me.mcc_P6.Tag = "ProJectE"
        Me.mcc_P6.ValueMember = "ProJectID"
        '
        'mcc_P5
        '
        Me.mcc_P5.BackColor = System.Drawing.Color.White
        Me.mcc_P5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout56.LayoutString = resources.GetString("GridEXLayout56.LayoutString")
        Me.mcc_P5.DesignTimeLayout = GridEXLayout56
        Me.mcc_P5.DisplayMember = "ProjectCode"
        Me.mcc_P5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P5.Location = New System.Drawing.Point(31, 150)
        Me.mcc_P5.Name = "mcc_P5"
        Me.mcc_P5.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P5.TabIndex = 629
        Me.mcc_P5.Tag = "ProJectE"
        Me.mcc_P5.ValueMember = "ProJectID"
        '
        'mcc_P4
        '
        Me.mcc_P4.BackColor = System.Drawing.Color.White
        Me.mcc_P4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout57.LayoutString = resources.GetString("GridEXLayout57.LayoutString")
        Me.mcc_P4.DesignTimeLayout = GridEXLayout57
        Me.mcc_P4.DisplayMember = "ProjectCode"
        Me.mcc_P4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P4.Location = New System.Drawing.Point(31, 123)
        Me.mcc_P4.Name = "mcc_P4"
        Me.mcc_P4.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P4.TabIndex = 628
        Me.mcc_P4.Tag = "ProJectE"
        Me.mcc_P4.ValueMember = "ProJectID"
        '
        'mcc_P3
        '
        Me.mcc_P3.BackColor = System.Drawing.Color.White
        Me.mcc_P3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout58.LayoutString = resources.GetString("GridEXLayout58.LayoutString")
        Me.mcc_P3.DesignTimeLayout = GridEXLayout58
        Me.mcc_P3.DisplayMember = "ProjectCode"
        Me.mcc_P3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P3.Location = New System.Drawing.Point(31, 96)
        Me.mcc_P3.Name = "mcc_P3"
        Me.mcc_P3.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P3.TabIndex = 627
        Me.mcc_P3.Tag = "ProJectE"
        Me.mcc_P3.ValueMember = "ProJectID"
        '
        'mcc_P2
        '
        Me.mcc_P2.BackColor = System.Drawing.Color.White
        Me.mcc_P2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout59.LayoutString = resources.GetString("GridEXLayout59.LayoutString")
        Me.mcc_P2.DesignTimeLayout = GridEXLayout59
        Me.mcc_P2.DisplayMember = "ProjectCode"
        Me.mcc_P2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P2.Location = New System.Drawing.Point(31, 69)
        Me.mcc_P2.Name = "mcc_P2"
        Me.mcc_P2.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P2.TabIndex = 626
        Me.mcc_P2.Tag = "ProJectE"
        Me.mcc_P2.ValueMember = "ProJectID"
        '
        'mcc_P1
        '
        Me.mcc_P1.BackColor = System.Drawing.Color.White
        Me.mcc_P1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout60.LayoutString = resources.GetString("GridEXLayout60.LayoutString")
        Me.mcc_P1.DesignTimeLayout = GridEXLayout60
        Me.mcc_P1.DisplayMember = "ProjectCode"
        Me.mcc_P1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_P1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_P1.Location = New System.Drawing.Point(31, 42)
        Me.mcc_P1.Name = "mcc_P1"
        Me.mcc_P1.Size = New System.Drawing.Size(96, 20)
        Me.mcc_P1.TabIndex = 625
        Me.mcc_P1.Tag = "ProJectE"
        Me.mcc_P1.ValueMember = "ProJectID"
        '
        'txt_PF10
        '
        Me.txt_PF10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF10.Enabled = False
        Me.txt_PF10.Location = New System.Drawing.Point(854, 285)
        Me.txt_PF10.Name = "txt_PF10"
        Me.txt_PF10.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF10.TabIndex = 624
        Me.txt_PF10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF10
        '
        Me.txt_SSF10.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF10.Enabled = False
        Me.txt_SSF10.Location = New System.Drawing.Point(720, 285)
        Me.txt_SSF10.Name = "txt_SSF10"
        Me.txt_SSF10.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF10.TabIndex = 622
        Me.txt_SSF10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C10
        '
        Me.txt_C10.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C10.Enabled = False
        Me.txt_C10.Location = New System.Drawing.Point(589, 285)
        Me.txt_C10.Name = "txt_C10"
        Me.txt_C10.Size = New System.Drawing.Size(52, 20)
        Me.txt_C10.TabIndex = 620
        Me.txt_C10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O10
        '
        Me.txt_O10.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O10.Enabled = False
        Me.txt_O10.Location = New System.Drawing.Point(457, 285)
        Me.txt_O10.Name = "txt_O10"
        Me.txt_O10.Size = New System.Drawing.Size(52, 20)
        Me.txt_O10.TabIndex = 618
        Me.txt_O10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S10
        '
        Me.txt_S10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S10.Enabled = False
        Me.txt_S10.Location = New System.Drawing.Point(325, 285)
        Me.txt_S10.Name = "txt_S10"
        Me.txt_S10.Size = New System.Drawing.Size(52, 20)
        Me.txt_S10.TabIndex = 616
        Me.txt_S10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS10
        '
        Me.txt_CPS10.BackColor = System.Drawing.Color.White
        Me.txt_CPS10.Location = New System.Drawing.Point(212, 285)
        Me.txt_CPS10.Name = "txt_CPS10"
        Me.txt_CPS10.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS10.TabIndex = 614
        Me.txt_CPS10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT10
        '
        Me.txt_OT10.BackColor = System.Drawing.Color.White
        Me.txt_OT10.Location = New System.Drawing.Point(173, 285)
        Me.txt_OT10.Name = "txt_OT10"
        Me.txt_OT10.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT10.TabIndex = 613
        Me.txt_OT10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A10
        '
        Me.txt_A10.BackColor = System.Drawing.Color.White
        Me.txt_A10.Location = New System.Drawing.Point(133, 285)
        Me.txt_A10.Name = "txt_A10"
        Me.txt_A10.Size = New System.Drawing.Size(33, 20)
        Me.txt_A10.TabIndex = 610
        Me.txt_A10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 291)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(19, 13)
        Me.Label28.TabIndex = 612
        Me.Label28.Text = "10"
        '
        'txt_PF9
        '
        Me.txt_PF9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF9.Enabled = False
        Me.txt_PF9.Location = New System.Drawing.Point(854, 258)
        Me.txt_PF9.Name = "txt_PF9"
        Me.txt_PF9.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF9.TabIndex = 609
        Me.txt_PF9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF9
        '
        Me.txt_SSF9.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF9.Enabled = False
        Me.txt_SSF9.Location = New System.Drawing.Point(720, 258)
        Me.txt_SSF9.Name = "txt_SSF9"
        Me.txt_SSF9.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF9.TabIndex = 607
        Me.txt_SSF9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C9
        '
        Me.txt_C9.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C9.Enabled = False
        Me.txt_C9.Location = New System.Drawing.Point(589, 258)
        Me.txt_C9.Name = "txt_C9"
        Me.txt_C9.Size = New System.Drawing.Size(52, 20)
        Me.txt_C9.TabIndex = 605
        Me.txt_C9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O9
        '
        Me.txt_O9.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O9.Enabled = False
        Me.txt_O9.Location = New System.Drawing.Point(457, 258)
        Me.txt_O9.Name = "txt_O9"
        Me.txt_O9.Size = New System.Drawing.Size(52, 20)
        Me.txt_O9.TabIndex = 603
        Me.txt_O9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S9
        '
        Me.txt_S9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S9.Enabled = False
        Me.txt_S9.Location = New System.Drawing.Point(325, 258)
        Me.txt_S9.Name = "txt_S9"
        Me.txt_S9.Size = New System.Drawing.Size(52, 20)
        Me.txt_S9.TabIndex = 601
        Me.txt_S9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS9
        '
        Me.txt_CPS9.BackColor = System.Drawing.Color.White
        Me.txt_CPS9.Location = New System.Drawing.Point(212, 258)
        Me.txt_CPS9.Name = "txt_CPS9"
        Me.txt_CPS9.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS9.TabIndex = 599
        Me.txt_CPS9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT9
        '
        Me.txt_OT9.BackColor = System.Drawing.Color.White
        Me.txt_OT9.Location = New System.Drawing.Point(173, 258)
        Me.txt_OT9.Name = "txt_OT9"
        Me.txt_OT9.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT9.TabIndex = 598
        Me.txt_OT9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A9
        '
        Me.txt_A9.BackColor = System.Drawing.Color.White
        Me.txt_A9.Location = New System.Drawing.Point(133, 258)
        Me.txt_A9.Name = "txt_A9"
        Me.txt_A9.Size = New System.Drawing.Size(33, 20)
        Me.txt_A9.TabIndex = 595
        Me.txt_A9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 264)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(13, 13)
        Me.Label29.TabIndex = 597
        Me.Label29.Text = "9"
        '
        'txt_PF8
        '
        Me.txt_PF8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF8.Enabled = False
        Me.txt_PF8.Location = New System.Drawing.Point(854, 231)
        Me.txt_PF8.Name = "txt_PF8"
        Me.txt_PF8.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF8.TabIndex = 594
        Me.txt_PF8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF8
        '
        Me.txt_SSF8.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF8.Enabled = False
        Me.txt_SSF8.Location = New System.Drawing.Point(720, 231)
        Me.txt_SSF8.Name = "txt_SSF8"
        Me.txt_SSF8.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF8.TabIndex = 592
        Me.txt_SSF8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C8
        '
        Me.txt_C8.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C8.Enabled = False
        Me.txt_C8.Location = New System.Drawing.Point(589, 231)
        Me.txt_C8.Name = "txt_C8"
        Me.txt_C8.Size = New System.Drawing.Size(52, 20)
        Me.txt_C8.TabIndex = 590
        Me.txt_C8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O8
        '
        Me.txt_O8.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O8.Enabled = False
        Me.txt_O8.Location = New System.Drawing.Point(457, 231)
        Me.txt_O8.Name = "txt_O8"
        Me.txt_O8.Size = New System.Drawing.Size(52, 20)
        Me.txt_O8.TabIndex = 588
        Me.txt_O8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S8
        '
        Me.txt_S8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S8.Enabled = False
        Me.txt_S8.Location = New System.Drawing.Point(325, 231)
        Me.txt_S8.Name = "txt_S8"
        Me.txt_S8.Size = New System.Drawing.Size(52, 20)
        Me.txt_S8.TabIndex = 586
        Me.txt_S8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS8
        '
        Me.txt_CPS8.BackColor = System.Drawing.Color.White
        Me.txt_CPS8.Location = New System.Drawing.Point(212, 231)
        Me.txt_CPS8.Name = "txt_CPS8"
        Me.txt_CPS8.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS8.TabIndex = 584
        Me.txt_CPS8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT8
        '
        Me.txt_OT8.BackColor = System.Drawing.Color.White
        Me.txt_OT8.Location = New System.Drawing.Point(173, 231)
        Me.txt_OT8.Name = "txt_OT8"
        Me.txt_OT8.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT8.TabIndex = 583
        Me.txt_OT8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A8
        '
        Me.txt_A8.BackColor = System.Drawing.Color.White
        Me.txt_A8.Location = New System.Drawing.Point(133, 231)
        Me.txt_A8.Name = "txt_A8"
        Me.txt_A8.Size = New System.Drawing.Size(33, 20)
        Me.txt_A8.TabIndex = 580
        Me.txt_A8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 237)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 13)
        Me.Label30.TabIndex = 582
        Me.Label30.Text = "8"
        '
        'txt_PF7
        '
        Me.txt_PF7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF7.Enabled = False
        Me.txt_PF7.Location = New System.Drawing.Point(854, 204)
        Me.txt_PF7.Name = "txt_PF7"
        Me.txt_PF7.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF7.TabIndex = 579
        Me.txt_PF7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF7
        '
        Me.txt_SSF7.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF7.Enabled = False
        Me.txt_SSF7.Location = New System.Drawing.Point(720, 204)
        Me.txt_SSF7.Name = "txt_SSF7"
        Me.txt_SSF7.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF7.TabIndex = 577
        Me.txt_SSF7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C7
        '
        Me.txt_C7.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C7.Enabled = False
        Me.txt_C7.Location = New System.Drawing.Point(589, 204)
        Me.txt_C7.Name = "txt_C7"
        Me.txt_C7.Size = New System.Drawing.Size(52, 20)
        Me.txt_C7.TabIndex = 575
        Me.txt_C7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O7
        '
        Me.txt_O7.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O7.Enabled = False
        Me.txt_O7.Location = New System.Drawing.Point(457, 204)
        Me.txt_O7.Name = "txt_O7"
        Me.txt_O7.Size = New System.Drawing.Size(52, 20)
        Me.txt_O7.TabIndex = 573
        Me.txt_O7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S7
        '
        Me.txt_S7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S7.Enabled = False
        Me.txt_S7.Location = New System.Drawing.Point(325, 204)
        Me.txt_S7.Name = "txt_S7"
        Me.txt_S7.Size = New System.Drawing.Size(52, 20)
        Me.txt_S7.TabIndex = 571
        Me.txt_S7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS7
        '
        Me.txt_CPS7.BackColor = System.Drawing.Color.White
        Me.txt_CPS7.Location = New System.Drawing.Point(212, 204)
        Me.txt_CPS7.Name = "txt_CPS7"
        Me.txt_CPS7.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS7.TabIndex = 569
        Me.txt_CPS7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT7
        '
        Me.txt_OT7.BackColor = System.Drawing.Color.White
        Me.txt_OT7.Location = New System.Drawing.Point(173, 204)
        Me.txt_OT7.Name = "txt_OT7"
        Me.txt_OT7.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT7.TabIndex = 568
        Me.txt_OT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A7
        '
        Me.txt_A7.BackColor = System.Drawing.Color.White
        Me.txt_A7.Location = New System.Drawing.Point(133, 204)
        Me.txt_A7.Name = "txt_A7"
        Me.txt_A7.Size = New System.Drawing.Size(33, 20)
        Me.txt_A7.TabIndex = 565
        Me.txt_A7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 210)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 567
        Me.Label31.Text = "7"
        '
        'txt_PF6
        '
        Me.txt_PF6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF6.Enabled = False
        Me.txt_PF6.Location = New System.Drawing.Point(854, 177)
        Me.txt_PF6.Name = "txt_PF6"
        Me.txt_PF6.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF6.TabIndex = 564
        Me.txt_PF6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF6
        '
        Me.txt_SSF6.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF6.Enabled = False
        Me.txt_SSF6.Location = New System.Drawing.Point(720, 177)
        Me.txt_SSF6.Name = "txt_SSF6"
        Me.txt_SSF6.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF6.TabIndex = 562
        Me.txt_SSF6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C6
        '
        Me.txt_C6.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C6.Enabled = False
        Me.txt_C6.Location = New System.Drawing.Point(589, 177)
        Me.txt_C6.Name = "txt_C6"
        Me.txt_C6.Size = New System.Drawing.Size(52, 20)
        Me.txt_C6.TabIndex = 560
        Me.txt_C6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O6
        '
        Me.txt_O6.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O6.Enabled = False
        Me.txt_O6.Location = New System.Drawing.Point(457, 177)
        Me.txt_O6.Name = "txt_O6"
        Me.txt_O6.Size = New System.Drawing.Size(52, 20)
        Me.txt_O6.TabIndex = 558
        Me.txt_O6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S6
        '
        Me.txt_S6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S6.Enabled = False
        Me.txt_S6.Location = New System.Drawing.Point(325, 177)
        Me.txt_S6.Name = "txt_S6"
        Me.txt_S6.Size = New System.Drawing.Size(52, 20)
        Me.txt_S6.TabIndex = 556
        Me.txt_S6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS6
        '
        Me.txt_CPS6.BackColor = System.Drawing.Color.White
        Me.txt_CPS6.Location = New System.Drawing.Point(212, 177)
        Me.txt_CPS6.Name = "txt_CPS6"
        Me.txt_CPS6.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS6.TabIndex = 554
        Me.txt_CPS6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT6
        '
        Me.txt_OT6.BackColor = System.Drawing.Color.White
        Me.txt_OT6.Location = New System.Drawing.Point(173, 177)
        Me.txt_OT6.Name = "txt_OT6"
        Me.txt_OT6.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT6.TabIndex = 553
        Me.txt_OT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A6
        '
        Me.txt_A6.BackColor = System.Drawing.Color.White
        Me.txt_A6.Location = New System.Drawing.Point(133, 177)
        Me.txt_A6.Name = "txt_A6"
        Me.txt_A6.Size = New System.Drawing.Size(33, 20)
        Me.txt_A6.TabIndex = 550
        Me.txt_A6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 183)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(13, 13)
        Me.Label32.TabIndex = 552
        Me.Label32.Text = "6"
        '
        'txt_PF5
        '
        Me.txt_PF5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF5.Enabled = False
        Me.txt_PF5.Location = New System.Drawing.Point(854, 150)
        Me.txt_PF5.Name = "txt_PF5"
        Me.txt_PF5.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF5.TabIndex = 549
        Me.txt_PF5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF5
        '
        Me.txt_SSF5.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF5.Enabled = False
        Me.txt_SSF5.Location = New System.Drawing.Point(720, 150)
        Me.txt_SSF5.Name = "txt_SSF5"
        Me.txt_SSF5.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF5.TabIndex = 547
        Me.txt_SSF5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C5
        '
        Me.txt_C5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C5.Enabled = False
        Me.txt_C5.Location = New System.Drawing.Point(589, 150)
        Me.txt_C5.Name = "txt_C5"
        Me.txt_C5.Size = New System.Drawing.Size(52, 20)
        Me.txt_C5.TabIndex = 545
        Me.txt_C5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O5
        '
        Me.txt_O5.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O5.Enabled = False
        Me.txt_O5.Location = New System.Drawing.Point(457, 150)
        Me.txt_O5.Name = "txt_O5"
        Me.txt_O5.Size = New System.Drawing.Size(52, 20)
        Me.txt_O5.TabIndex = 543
        Me.txt_O5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S5
        '
        Me.txt_S5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S5.Enabled = False
        Me.txt_S5.Location = New System.Drawing.Point(325, 150)
        Me.txt_S5.Name = "txt_S5"
        Me.txt_S5.Size = New System.Drawing.Size(52, 20)
        Me.txt_S5.TabIndex = 541
        Me.txt_S5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS5
        '
        Me.txt_CPS5.BackColor = System.Drawing.Color.White
        Me.txt_CPS5.Location = New System.Drawing.Point(212, 150)
        Me.txt_CPS5.Name = "txt_CPS5"
        Me.txt_CPS5.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS5.TabIndex = 539
        Me.txt_CPS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT5
        '
        Me.txt_OT5.BackColor = System.Drawing.Color.White
        Me.txt_OT5.Location = New System.Drawing.Point(173, 150)
        Me.txt_OT5.Name = "txt_OT5"
        Me.txt_OT5.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT5.TabIndex = 538
        Me.txt_OT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A5
        '
        Me.txt_A5.BackColor = System.Drawing.Color.White
        Me.txt_A5.Location = New System.Drawing.Point(133, 150)
        Me.txt_A5.Name = "txt_A5"
        Me.txt_A5.Size = New System.Drawing.Size(33, 20)
        Me.txt_A5.TabIndex = 535
        Me.txt_A5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 156)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 13)
        Me.Label27.TabIndex = 537
        Me.Label27.Text = "5"
        '
        'txt_PF4
        '
        Me.txt_PF4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF4.Enabled = False
        Me.txt_PF4.Location = New System.Drawing.Point(854, 123)
        Me.txt_PF4.Name = "txt_PF4"
        Me.txt_PF4.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF4.TabIndex = 534
        Me.txt_PF4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF4
        '
        Me.txt_SSF4.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF4.Enabled = False
        Me.txt_SSF4.Location = New System.Drawing.Point(720, 123)
        Me.txt_SSF4.Name = "txt_SSF4"
        Me.txt_SSF4.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF4.TabIndex = 532
        Me.txt_SSF4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C4
        '
        Me.txt_C4.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C4.Enabled = False
        Me.txt_C4.Location = New System.Drawing.Point(589, 123)
        Me.txt_C4.Name = "txt_C4"
        Me.txt_C4.Size = New System.Drawing.Size(52, 20)
        Me.txt_C4.TabIndex = 530
        Me.txt_C4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O4
        '
        Me.txt_O4.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O4.Enabled = False
        Me.txt_O4.Location = New System.Drawing.Point(457, 123)
        Me.txt_O4.Name = "txt_O4"
        Me.txt_O4.Size = New System.Drawing.Size(52, 20)
        Me.txt_O4.TabIndex = 528
        Me.txt_O4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S4
        '
        Me.txt_S4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S4.Enabled = False
        Me.txt_S4.Location = New System.Drawing.Point(325, 123)
        Me.txt_S4.Name = "txt_S4"
        Me.txt_S4.Size = New System.Drawing.Size(52, 20)
        Me.txt_S4.TabIndex = 526
        Me.txt_S4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS4
        '
        Me.txt_CPS4.BackColor = System.Drawing.Color.White
        Me.txt_CPS4.Location = New System.Drawing.Point(212, 123)
        Me.txt_CPS4.Name = "txt_CPS4"
        Me.txt_CPS4.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS4.TabIndex = 524
        Me.txt_CPS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT4
        '
        Me.txt_OT4.BackColor = System.Drawing.Color.White
        Me.txt_OT4.Location = New System.Drawing.Point(173, 123)
        Me.txt_OT4.Name = "txt_OT4"
        Me.txt_OT4.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT4.TabIndex = 523
        Me.txt_OT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A4
        '
        Me.txt_A4.BackColor = System.Drawing.Color.White
        Me.txt_A4.Location = New System.Drawing.Point(133, 123)
        Me.txt_A4.Name = "txt_A4"
        Me.txt_A4.Size = New System.Drawing.Size(33, 20)
        Me.txt_A4.TabIndex = 520
        Me.txt_A4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 129)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(13, 13)
        Me.Label26.TabIndex = 522
        Me.Label26.Text = "4"
        '
        'txt_PF3
        '
        Me.txt_PF3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF3.Enabled = False
        Me.txt_PF3.Location = New System.Drawing.Point(854, 96)
        Me.txt_PF3.Name = "txt_PF3"
        Me.txt_PF3.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF3.TabIndex = 519
        Me.txt_PF3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF3
        '
        Me.txt_SSF3.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF3.Enabled = False
        Me.txt_SSF3.Location = New System.Drawing.Point(720, 96)
        Me.txt_SSF3.Name = "txt_SSF3"
        Me.txt_SSF3.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF3.TabIndex = 517
        Me.txt_SSF3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C3
        '
        Me.txt_C3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C3.Enabled = False
        Me.txt_C3.Location = New System.Drawing.Point(589, 96)
        Me.txt_C3.Name = "txt_C3"
        Me.txt_C3.Size = New System.Drawing.Size(52, 20)
        Me.txt_C3.TabIndex = 515
        Me.txt_C3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O3
        '
        Me.txt_O3.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O3.Enabled = False
        Me.txt_O3.Location = New System.Drawing.Point(457, 96)
        Me.txt_O3.Name = "txt_O3"
        Me.txt_O3.Size = New System.Drawing.Size(52, 20)
        Me.txt_O3.TabIndex = 513
        Me.txt_O3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S3
        '
        Me.txt_S3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S3.Enabled = False
        Me.txt_S3.Location = New System.Drawing.Point(325, 96)
        Me.txt_S3.Name = "txt_S3"
        Me.txt_S3.Size = New System.Drawing.Size(52, 20)
        Me.txt_S3.TabIndex = 511
        Me.txt_S3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS3
        '
        Me.txt_CPS3.BackColor = System.Drawing.Color.White
        Me.txt_CPS3.Location = New System.Drawing.Point(212, 96)
        Me.txt_CPS3.Name = "txt_CPS3"
        Me.txt_CPS3.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS3.TabIndex = 509
        Me.txt_CPS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT3
        '
        Me.txt_OT3.BackColor = System.Drawing.Color.White
        Me.txt_OT3.Location = New System.Drawing.Point(173, 96)
        Me.txt_OT3.Name = "txt_OT3"
        Me.txt_OT3.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT3.TabIndex = 508
        Me.txt_OT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A3
        '
        Me.txt_A3.BackColor = System.Drawing.Color.White
        Me.txt_A3.Location = New System.Drawing.Point(133, 96)
        Me.txt_A3.Name = "txt_A3"
        Me.txt_A3.Size = New System.Drawing.Size(33, 20)
        Me.txt_A3.TabIndex = 505
        Me.txt_A3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(7, 102)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(13, 13)
        Me.Label25.TabIndex = 507
        Me.Label25.Text = "3"
        '
        'txt_PF2
        '
        Me.txt_PF2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF2.Enabled = False
        Me.txt_PF2.Location = New System.Drawing.Point(854, 69)
        Me.txt_PF2.Name = "txt_PF2"
        Me.txt_PF2.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF2.TabIndex = 504
        Me.txt_PF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SSF2
        '
        Me.txt_SSF2.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF2.Enabled = False
        Me.txt_SSF2.Location = New System.Drawing.Point(720, 69)
        Me.txt_SSF2.Name = "txt_SSF2"
        Me.txt_SSF2.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF2.TabIndex = 502
        Me.txt_SSF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_C2
        '
        Me.txt_C2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C2.Enabled = False
        Me.txt_C2.Location = New System.Drawing.Point(589, 69)
        Me.txt_C2.Name = "txt_C2"
        Me.txt_C2.Size = New System.Drawing.Size(52, 20)
        Me.txt_C2.TabIndex = 500
        Me.txt_C2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_O2
        '
        Me.txt_O2.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O2.Enabled = False
        Me.txt_O2.Location = New System.Drawing.Point(457, 69)
        Me.txt_O2.Name = "txt_O2"
        Me.txt_O2.Size = New System.Drawing.Size(52, 20)
        Me.txt_O2.TabIndex = 498
        Me.txt_O2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_S2
        '
        Me.txt_S2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S2.Enabled = False
        Me.txt_S2.Location = New System.Drawing.Point(325, 69)
        Me.txt_S2.Name = "txt_S2"
        Me.txt_S2.Size = New System.Drawing.Size(52, 20)
        Me.txt_S2.TabIndex = 496
        Me.txt_S2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CPS2
        '
        Me.txt_CPS2.BackColor = System.Drawing.Color.White
        Me.txt_CPS2.Location = New System.Drawing.Point(212, 69)
        Me.txt_CPS2.Name = "txt_CPS2"
        Me.txt_CPS2.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS2.TabIndex = 494
        Me.txt_CPS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT2
        '
        Me.txt_OT2.BackColor = System.Drawing.Color.White
        Me.txt_OT2.Location = New System.Drawing.Point(173, 69)
        Me.txt_OT2.Name = "txt_OT2"
        Me.txt_OT2.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT2.TabIndex = 493
        Me.txt_OT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A2
        '
        Me.txt_A2.BackColor = System.Drawing.Color.White
        Me.txt_A2.Location = New System.Drawing.Point(133, 69)
        Me.txt_A2.Name = "txt_A2"
        Me.txt_A2.Size = New System.Drawing.Size(33, 20)
        Me.txt_A2.TabIndex = 490
        Me.txt_A2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(13, 13)
        Me.Label24.TabIndex = 492
        Me.Label24.Text = "2"
        '
        'txt_PF1
        '
        Me.txt_PF1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PF1.Enabled = False
        Me.txt_PF1.Location = New System.Drawing.Point(854, 42)
        Me.txt_PF1.Name = "txt_PF1"
        Me.txt_PF1.Size = New System.Drawing.Size(52, 20)
        Me.txt_PF1.TabIndex = 489
        Me.txt_PF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(861, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(20, 13)
        Me.Label22.TabIndex = 488
        Me.Label22.Text = "PF"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(780, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 13)
        Me.Label23.TabIndex = 487
        Me.Label23.Text = "Cost PF"
        '
        'txt_SSF1
        '
        Me.txt_SSF1.BackColor = System.Drawing.Color.Thistle
        Me.txt_SSF1.Enabled = False
        Me.txt_SSF1.Location = New System.Drawing.Point(720, 42)
        Me.txt_SSF1.Name = "txt_SSF1"
        Me.txt_SSF1.Size = New System.Drawing.Size(52, 20)
        Me.txt_SSF1.TabIndex = 485
        Me.txt_SSF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(727, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 13)
        Me.Label20.TabIndex = 484
        Me.Label20.Text = "SSF"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(646, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 483
        Me.Label21.Text = "Cost SSF"
        '
        'txt_C1
        '
        Me.txt_C1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt_C1.Enabled = False
        Me.txt_C1.Location = New System.Drawing.Point(589, 42)
        Me.txt_C1.Name = "txt_C1"
        Me.txt_C1.Size = New System.Drawing.Size(52, 20)
        Me.txt_C1.TabIndex = 481
        Me.txt_C1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(596, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 480
        Me.Label18.Text = "CPS"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(515, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 479
        Me.Label19.Text = "Cost CPS"
        '
        'txt_O1
        '
        Me.txt_O1.BackColor = System.Drawing.SystemColors.Info
        Me.txt_O1.Enabled = False
        Me.txt_O1.Location = New System.Drawing.Point(457, 42)
        Me.txt_O1.Name = "txt_O1"
        Me.txt_O1.Size = New System.Drawing.Size(52, 20)
        Me.txt_O1.TabIndex = 477
        Me.txt_O1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(464, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 13)
        Me.Label16.TabIndex = 476
        Me.Label16.Text = "OT"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(383, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 475
        Me.Label17.Text = "Cost OT"
        '
        'txt_S1
        '
        Me.txt_S1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_S1.Enabled = False
        Me.txt_S1.Location = New System.Drawing.Point(325, 42)
        Me.txt_S1.Name = "txt_S1"
        Me.txt_S1.Size = New System.Drawing.Size(52, 20)
        Me.txt_S1.TabIndex = 473
        Me.txt_S1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(332, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 472
        Me.Label15.Text = "Salary"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(251, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 470
        Me.Label14.Text = "Cost Salary"
        '
        'txt_CPS1
        '
        Me.txt_CPS1.BackColor = System.Drawing.Color.White
        Me.txt_CPS1.Location = New System.Drawing.Point(212, 42)
        Me.txt_CPS1.Name = "txt_CPS1"
        Me.txt_CPS1.Size = New System.Drawing.Size(33, 20)
        Me.txt_CPS1.TabIndex = 468
        Me.txt_CPS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OT1
        '
        Me.txt_OT1.BackColor = System.Drawing.Color.White
        Me.txt_OT1.Location = New System.Drawing.Point(173, 42)
        Me.txt_OT1.Name = "txt_OT1"
        Me.txt_OT1.Size = New System.Drawing.Size(33, 20)
        Me.txt_OT1.TabIndex = 467
        Me.txt_OT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_A1
        '
        Me.txt_A1.BackColor = System.Drawing.Color.White
        Me.txt_A1.Location = New System.Drawing.Point(133, 42)
        Me.txt_A1.Name = "txt_A1"
        Me.txt_A1.Size = New System.Drawing.Size(33, 20)
        Me.txt_A1.TabIndex = 462
        Me.txt_A1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(212, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 466
        Me.Label13.Text = "CPS%"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(176, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 13)
        Me.Label12.TabIndex = 465
        Me.Label12.Text = "OT%"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(132, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 464
        Me.Label8.Text = "Alloc%"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 463
        Me.Label7.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 462
        Me.Label5.Text = "Project Code"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 600)
        Me.Splitter1.TabIndex = 16
        Me.Splitter1.TabStop = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.GridEX2)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.TextBox9)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(5, 58)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(199, 542)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(63, 58)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton3.TabIndex = 446
        Me.RadioButton3.Text = "ตาราง"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(15, 54)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(54, 24)
        Me.RadioButton2.TabIndex = 445
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ข้อมูล"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GridEX2
        '
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.GridEX2.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.GridEX2.CardWidth = 173
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout61.LayoutString = resources.GetString("GridEXLayout61.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout61
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.EmptyRows = True
        Me.GridEX2.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(6, 100)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(187, 436)
        Me.GridEX2.TabIndex = 444
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(122, 52)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(65, 28)
        Me.Button6.TabIndex = 82
        Me.Button6.Text = "แสดง"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.LightCyan
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Location = New System.Drawing.Point(147, 59)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(37, 20)
        Me.TextBox9.TabIndex = 80
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(7, 10)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(41, 15)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "ปี"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(59, 12)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(39, 13)
        Me.Label39.TabIndex = 36
        Me.Label39.Text = "เดือน"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(147, 9)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 16)
        Me.Label40.TabIndex = 37
        Me.Label40.Text = "งวด"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label41.Location = New System.Drawing.Point(8, 75)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(177, 25)
        Me.Label41.TabIndex = 448
        Me.Label41.Text = "คลิกขวาที่ตารางเพื่อจัดกลุ่มข้อมูล"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label41.Visible = False
        '
        'frmQuadaTia
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1200, 600)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmQuadaTia"
        Me.Text = "frmQuadaTia"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.XpGradientPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
