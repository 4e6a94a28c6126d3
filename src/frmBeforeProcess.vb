' Declares one part of the partial class frmBeforeProcess: the form's controls, plus the private
' data fields that its other parts work with. Each data subject gets its own Mydata object built
' on adoConn and its own DataSet, and eight of the fourteen also get a DataView, so every
' subject's rows are held apart from the others. The fields ending in _Temp repeat the daProAllow
' and daProExp sets, and matching _Temp text boxes sit beside the plain sum boxes. Option Compare
' Text makes string comparisons in this file case-insensitive; other files of the same partial
' class keep their own setting.
Option Compare Text

Imports Janus.Windows.EditControls
Imports Janus.Windows.GridEX
Imports mdobler.XPCommonControls.XPGradientPanel
Imports mdobler.XPCommonControls
Imports System.Windows.Forms.Form
Imports System.Windows.Forms


Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the other parts of the class attach handlers to these controls with Handles
    ''' clauses. Friend makes each control reachable from any code in the same assembly, not only
    ''' from this form.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents smallIcons As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    ''' <summary>
    ''' mskOT and mskDay have Be counterparts, mskOTBe and mskDayBe, just as daDataPerson has
    ''' daDataPersonBe further down. All four are Janus MaskEdit controls, not standard TextBoxes.
    ''' </summary>
    Friend WithEvents mskOT As Janus.Windows.GridEX.EditControls.MaskEdit
    Friend WithEvents mskDay As Janus.Windows.GridEX.EditControls.MaskEdit
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents mskOTBe As Janus.Windows.GridEX.EditControls.MaskEdit
    Friend WithEvents mskDayBe As Janus.Windows.GridEX.EditControls.MaskEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GridExp As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridAllow As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtSSFCom As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtSumExp As System.Windows.Forms.TextBox
    Friend WithEvents txtSumAllow As System.Windows.Forms.TextBox
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtYMP As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCmb6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridEX5 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XpGradientPanel4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel5 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GridEX6 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX7 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' The _Temp boxes txtSSFCom_Temp, txtTotal_Temp, txtSumExp_Temp and txtSumAllow_Temp parallel
    ''' txtSSFCom, txtTotal, txtSumExp and txtSumAllow. txtPFCom_Temp has no plain twin declared
    ''' here.
    ''' </summary>
    Friend WithEvents txtPFCom_Temp As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtSSFCom_Temp As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal_Temp As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSumExp_Temp As System.Windows.Forms.TextBox
    Friend WithEvents txtSumAllow_Temp As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents BtnExp As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteAllow As System.Windows.Forms.Button
    Friend WithEvents ChkCal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtOT4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtOT2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' GroupBy and GroupByAll start as Nothing and keep that value until another part of the class
    ''' assigns them.
    ''' </summary>
    Private GroupBy As String
    Private GroupByAll As String
    ''' <summary>
    ''' ck is typed Object, so any member call made on it is late-bound and resolved only at run
    ''' time. Such calls compile only while Option Strict is Off for the file that makes them.
    ''' </summary>
    Private ck As Object

    ''' <summary>
    ''' A class-level Dim is Private. Each Mydata here is created by a field initializer, which runs
    ''' while the form instance is being constructed, before the rest of the constructor body.
    ''' adoConn is therefore read at that moment, once per form instance; every Mydata in this class
    ''' is built from whatever adoConn holds then.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    ''' <summary>
    ''' Every DataSet and DataView here starts new and empty. A DataView made with New has no Table
    ''' until one is assigned, so it cannot filter or sort rows before that.
    ''' </summary>
    Dim dsLoad As New DataSet

    Dim daCombo As New Mydata(adoConn)
    Dim dsCombo As New DataSet

    Dim daDataPerson As New Mydata(adoConn)
    Dim dsDataPerson As New DataSet
    Dim dvDataPerson As New DataView

    Dim daDataPersonBe As New Mydata(adoConn)
    Dim dsDataPersonBe As New DataSet
    Dim dvDataPersonBe As New DataView

    ''' <summary>
    ''' da and ds are the only pair whose names carry no subject. tmpID and sqlStr2 are class-level
    ''' strings, so a value set in one method stays visible to later calls until it is reassigned.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Private tmpID As String
    Private sqlStr2 As String

    Dim daPro As New Mydata(adoConn)
    Dim dsPro As New DataSet
    Dim TmpPeriod As String

    Dim daProAllow As New Mydata(adoConn)
    Dim dsProAllow As New DataSet
    Dim dvProAllow As New DataView

    Dim daProExp As New Mydata(adoConn)
    Dim dsProExp As New DataSet
    Dim dvProExp As New DataView

    ''' <summary>
    ''' In VB.NET, the As String on this line applies to all three names, so TYY, TMM and TPP are
    ''' all String. The same rule makes TmpTP, TmpTM and TmpTY all String, and DDA21 and DDA22 both
    ''' Double. The strings start as Nothing and the Doubles start as 0.
    ''' </summary>
    Dim TYY, TMM, TPP As String
    ''' <summary>
    ''' WhereYMP lives at class level, so a value built in one method can be reused by any later
    ''' method on the same form instance.
    ''' </summary>
    Dim WhereYMP As String
    Dim TmpTP, TmpTM, TmpTY As String

    ''' <summary>
    ''' Func is only declared here, not created, so it stays Nothing until a C_ProcessSalary is
    ''' assigned to it elsewhere in the class.
    ''' </summary>
    Dim Func As C_ProcessSalary

    ''' <summary>
    ''' dr_GpUser also starts as Nothing. It holds a single DataRow, not a table.
    ''' </summary>
    Dim dr_GpUser As DataRow


    Dim daInDe As New Mydata(adoConn)
    Dim dsInDe As New DataSet
    Dim dvDataInDe As New DataView

    Dim daDe As New Mydata(adoConn)
    Dim dsDe As New DataSet
    Dim dvDataDe As New DataView

    Dim dachkSSF As New Mydata(adoConn)
    Dim dschkSSF As New DataSet


    Dim DDA21, DDA22 As Double

    ''' <summary>
    ''' chkshowE is the only Public field in this file, and the class itself is Public, so code in
    ''' other assemblies can set it as well. It starts as Nothing.
    ''' </summary>
    Public chkshowE As String


    ''' <summary>
    ''' These two _Temp sets mirror daProAllow/dsProAllow/dvProAllow and daProExp/dsProExp/dvProExp.
    ''' Each has its own Mydata, DataSet and DataView, so rows loaded into a _Temp DataSet are kept
    ''' apart from the plain one.
    ''' </summary>
    Dim dsProAllow_Temp As New DataSet
    Dim daProAllow_Temp As New Mydata(adoConn)
    Dim dvProAllow_Temp As New DataView

    Dim dsProExp_Temp As New DataSet
    Dim daProExp_Temp As New Mydata(adoConn)
    Dim dvProExp_Temp As New DataView

    ''' <summary>
    ''' daOTsetting and dsOTsetting form a pair with no DataView, like the Load, Combo, Pro and
    ''' chkSSF pairs and the plain da and ds. Field initializers run in declaration order, so here
    ''' the DataSet is created before its Mydata, the reverse of most pairs above.
    ''' </summary>
    Dim dsOTsetting As New DataSet
    Dim daOTsetting As New Mydata(adoConn)

End Class
