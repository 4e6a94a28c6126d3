' Declares the controls of a Windows form with many numbered text-box series, radio buttons, combo
' boxes, grids and two tab controls, plus the data holders the rest of frmConfigProvidentF works
' with. The control fields are Friend and WithEvents, so other code in the assembly can reach them
' and any method with a Handles clause on one of them is hooked up whenever that field is
' assigned. Below the controls come four Mydata objects, each built from adoConn and paired with a
' DataSet, then a PR_ConfigPF field and a DataView. The Mydata and DataSet fields are created as
' soon as the form object is constructed, while DaConfigSetPF and DV stay Nothing until some code
' assigns them. Option Compare Text makes string =, <, >, Like and Select Case comparisons in this
' file ignore case and follow the culture's text sort order; the setting applies per file, so the
' class's other parts use their own.
Option Compare Text

Partial Public Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A StatusBar shows its panels only while ShowPanels is True; otherwise it shows just its own
    ''' Text.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' The panels appear in the order of the StatusBar's Panels collection, not the order of these
    ''' fields, so panel 3 being declared after 4 and 5 has no effect on layout.
    ''' </summary>
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A ToolBarButton has no Click event of its own. Each click on a button arrives as this
    ''' ToolBar's ButtonClick, with e.Button holding the button that was pressed, so handlers must
    ''' tell buttons apart by that reference or its properties. Buttons 14 to 16 and 18 are declared
    ''' further down, and their place on the bar follows the Buttons collection.
    ''' </summary>
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDN1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The txtPFT, txtPFF and txtPAge series each run from 1 to 9, with 8 and 9 declared further
    ''' down. That makes nine boxes per series. A TextBox's Text is always a String, so numeric use
    ''' needs a conversion: Val("") gives 0, while CDbl("") throws an InvalidCastException.
    ''' </summary>
    Friend WithEvents txtPFT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT7 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF7 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge7 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Eighth and ninth members of the txtPFT, txtPFF and txtPAge series above.
    ''' </summary>
    Friend WithEvents txtPFT8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFT9 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPFF9 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAge9 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checking a RadioButton clears only the other radio buttons that share its parent control.
    ''' Which of these options exclude each other therefore depends on the container each one sits
    ''' in, not on the order of declaration.
    ''' </summary>
    Friend WithEvents rdiMuch As System.Windows.Forms.RadioButton
    Friend WithEvents rdiSmall As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rdiProb As System.Windows.Forms.RadioButton
    Friend WithEvents rdiProvident As System.Windows.Forms.RadioButton
    Friend WithEvents rdiStart As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rdiAge As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Controls on a TabPage that is not selected still exist and keep their values, so their
    ''' contents can be read whichever tab is showing.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Two sets of rows numbered 1 to 3 are declared in descending order: this C-suffixed set, and
    ''' the unsuffixed set starting at cmbType3. Each ComboBox reports SelectedIndex -1 and
    ''' SelectedItem Nothing until an item is chosen.
    ''' </summary>
    Friend WithEvents cmbTypeC3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTypeC2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCondC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMC32 As System.Windows.Forms.TextBox
    Friend WithEvents txtMC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCondC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMC22 As System.Windows.Forms.TextBox
    Friend WithEvents txtMC2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbTypeC1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCondC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMC12 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' VB identifiers ignore case, so txtMc1 already uses the name txtMC1. The same holds for
    ''' txtcond2 and txtcond1 against txtCond2 and txtCond1, so adding fields with those spellings
    ''' would clash.
    ''' </summary>
    Friend WithEvents txtMc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbType3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCond3 As System.Windows.Forms.TextBox
    Friend WithEvents txtM3 As System.Windows.Forms.TextBox
    Friend WithEvents txtcond2 As System.Windows.Forms.TextBox
    Friend WithEvents txtM22 As System.Windows.Forms.TextBox
    Friend WithEvents txtM2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtcond1 As System.Windows.Forms.TextBox
    Friend WithEvents txtM12 As System.Windows.Forms.TextBox
    Friend WithEvents txtM1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Belongs to the unsuffixed row set above, declared apart from txtM3 and txtCond3.
    ''' </summary>
    Friend WithEvents txtM32 As System.Windows.Forms.TextBox
    Friend WithEvents gbCopy As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents P2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A CheckBox's Checked is True for both Checked and Indeterminate states, so code that needs
    ''' to tell them apart must read CheckState instead.
    ''' </summary>
    Friend WithEvents chkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These are Janus MultiColumnCombo controls, which show their list as a grid in the drop-down.
    ''' cmbLimit1 and cmbLimit2 are declared as a pair, like cmbPerson1 and cmbPerson2 below.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' When the form is shown with ShowDialog, clicking a button whose DialogResult property is not
    ''' None sets the form's DialogResult and closes it. This happens after the button's Click
    ''' handlers run.
    ''' </summary>
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdiType As System.Windows.Forms.RadioButton
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A second TabControl whose two pages are TabPage3 and TabPage4. Like TabControl1, controls on
    ''' its unselected page keep their values.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TextBox41 through TextBox76 form a further block of 36 boxes.
    ''' </summary>
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox74 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox75 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents XpGradientPanel4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' grpLevel is a Janus GridEX grid despite its prefix, not a GroupBox.
    ''' </summary>
    Friend WithEvents grpLevel As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents calen1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkcutPeriod As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' TC_M1 to TC_M9 are nine more text boxes, declared out of numeric order.
    ''' </summary>
    Friend WithEvents TC_M8 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M9 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M6 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M7 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M3 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M2 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M4 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M5 As System.Windows.Forms.TextBox
    Friend WithEvents TC_M1 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton

    ''' <summary>
    ''' Field initializers run during construction of each form object, after the base Form
    ''' constructor and before the rest of the constructor body. Each Mydata here therefore receives
    ''' adoConn as it stands at that moment, so it must be set up before any instance of this form
    ''' is created.
    ''' </summary>
    Private daLoad As New Mydata(adoConn)
    ''' <summary>
    ''' A new DataSet has no tables. Reading dsLoad.Tables(0) before anything has filled it throws
    ''' an IndexOutOfRangeException rather than returning Nothing.
    ''' </summary>
    Private dsLoad As New DataSet

    ''' <summary>
    ''' Second Mydata and DataSet pair, built from the same adoConn at the same point in
    ''' construction.
    ''' </summary>
    Private da_conFig As New Mydata(adoConn)
    Private ds_conFig As New DataSet

    ''' <summary>
    ''' Third Mydata and DataSet pair. Like the others, it lives as long as the form object and
    ''' holds no tables until filled.
    ''' </summary>
    Private daLoadLevel As New Mydata(adoConn)
    Private dsLoadLevel As New DataSet

    ''' <summary>
    ''' Fourth pair, declared DataSet first; field order only decides the order in which these
    ''' initializers run.
    ''' </summary>
    Private dsLoadSetPF As New DataSet
    Private daLoadSetPF As New Mydata(adoConn)
    ''' <summary>
    ''' Dim at class level declares a Private field. DaConfigSetPF has no initializer, so it is
    ''' Nothing until assigned, and any member access before then throws a NullReferenceException.
    ''' </summary>
    Dim DaConfigSetPF As PR_ConfigPF
    ''' <summary>
    ''' A DataView filters and sorts rows of a DataTable without copying them. Its RowFilter and
    ''' Sort follow the table's CaseSensitive setting, not this file's Option Compare Text. DV is
    ''' Nothing until assigned.
    ''' </summary>
    Dim DV As DataView

End Class
