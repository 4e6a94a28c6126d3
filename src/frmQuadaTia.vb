' Declares the controls and form-level data fields of a Windows Forms form as one part of the
' partial class frmQuadaTia, so every other part of the class can reach them by name. The controls
' fall into a toolbar, groups of text boxes whose names join a category prefix to a column number,
' sixty Janus multi-column combos set out as ten per category, two separate sets of year, month
' and period combos, and a grid. The data fields come in Mydata and DataSet pairs, with DataViews
' over some of them, plus string fields and one integer that keep their values for the life of the
' form. Option Compare Text makes string comparisons in this file case-insensitive, so "ABC" =
' "abc" is True here.
Option Compare Text
Option Explicit On
Imports Tiger
Imports Mydata = PayrollNet.DataClass.Mydata


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Thirteen ToolBarButton fields follow the toolbar. Because they are declared WithEvents, a
    ''' handler with a Handles clause on one of them is attached whenever the field is assigned and
    ''' detached from the old instance when the field is replaced.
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
    ''' <summary>
    ''' ImageList4 is one of five image lists, with img, ImageList1, ImageList2 and ImgView. A
    ''' control draws images only from the list its ImageList property refers to, so an image index
    ''' on a button is a position in that one list and means nothing in the other four.
    ''' </summary>
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBonusID As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' XPGradientPanel comes from the mdobler XPCommonControls library. A Splitter resizes the
    ''' control docked just before it in docking order, so the relative order of Panel1, this panel
    ''' and Splitter1 in their parent decides which one the user resizes.
    ''' </summary>
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Eight MenuItem fields follow ContextMenu1, numbered MenuItem1 to MenuItem8. A ContextMenu
    ''' appears only on a control whose ContextMenu property refers to it.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents img As System.Windows.Forms.ImageList
    ''' <summary>
    ''' OpenFileDialog1.ShowDialog returns DialogResult.OK only when the user confirms a file, so
    ''' FileName carries a new choice only after that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    ''' <summary>
    ''' txtSSF, txtCPS, txtOT, txtSalary and txtPF are single text boxes, one for each category,
    ''' kept apart from the numbered txt_ boxes below. Text is always a String, so any numeric use
    ''' needs a conversion, and an empty box gives an empty string rather than zero.
    ''' </summary>
    Friend WithEvents txtSSF As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCPS As System.Windows.Forms.TextBox
    Friend WithEvents txtOT As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmbPeriod, cmbMonth and cmbYear make one selection set, and cmbPeriod_1, cmbMonth_1 and
    ''' cmbYear_1 make a second one. They are six separate controls, and nothing in these
    ''' declarations links the two sets.
    ''' </summary>
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txt_ boxes join a category prefix (A, O, S, C, OT, CPS, SSF, PF) to a column suffix of
    ''' 1, 3, 4 or 5, and not every pair exists. Suffix 1 and suffix 4 each cover all eight
    ''' prefixes. Suffix 3 covers only PF, SSF, C, O and S, and suffix 5 covers only OT and A. Any
    ''' lookup of these boxes by a built name has to allow for these gaps.
    ''' </summary>
    Friend WithEvents txt_CPS1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_OT1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_A1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_O1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txt_S1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt_C1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txt_SSF1 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txt_PF1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txt_PF3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_SSF3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_C3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_O3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_S3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_OT5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_A5 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txt_PF4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_SSF4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_C4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_O4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_S4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CPS4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_OT4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_A4 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    ''' <summary>
    ''' There are five total boxes, for S, PF, SSF, C and O. No total box exists for A, OT or CPS.
    ''' </summary>
    Friend WithEvents txt_STotal As System.Windows.Forms.TextBox
    Friend WithEvents txt_PFTotal As System.Windows.Forms.TextBox
    Friend WithEvents txt_SSFTotal As System.Windows.Forms.TextBox
    Friend WithEvents txt_CTotal As System.Windows.Forms.TextBox
    Friend WithEvents txt_OTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' txt_Name is a Label despite its txt_ prefix, so the user cannot type into it and only code
    ''' sets its Text.
    ''' </summary>
    Friend WithEvents txt_Name As System.Windows.Forms.Label
    Friend WithEvents lblPersonData As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtTypeProcess As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Sixty MultiColumnCombo fields from Janus GridEX follow, ten for each of the prefixes P, S,
    ''' OT, CPS, SSF and PF, numbered 1 to 10. Their declaration order is mixed, for example P1, P4,
    ''' P3, P2 and then P10 down to P5. Field order has no effect on screen position, which comes
    ''' from each control's Location, Dock and its place in its parent's Controls collection.
    ''' </summary>
    Friend WithEvents mcc_P1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents mcc_P10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_P5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_S2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_OT2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_CPS1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_SSF1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF10 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF9 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF8 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF7 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PF2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents txtPF As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons with the same parent container are mutually exclusive. Checking RadioButton2
    ''' clears RadioButton3 automatically only if both are placed in the same container.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' GridEX2 is a Janus grid, and it shows rows only from the data source it is bound to.
    ''' </summary>
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbPeriod_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmbYear_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth_1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Button names carry no role. What each button does comes from its Click handler and its
    ''' caption.
    ''' </summary>
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents label42 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Fields declared with Dim at class level are Private to frmQuadaTia and start as Nothing, so
    ''' each Mydata and DataSet pair has to be assigned before use. da and ds are the first pair,
    ''' and the same adapter-plus-dataset pattern repeats for Load, Pro, Cost, ProAllow, ProAllowSa,
    ''' ProExp, Allo, AlloUp, AlloRe and AlloCost, eleven pairs in all.
    ''' </summary>
    Dim da As Mydata
    Dim ds As DataSet
    ''' <summary>
    ''' ndr is a DataRow array that stays Nothing until it is assigned. If it is filled from
    ''' DataTable.Select, a search with no matches gives an empty array rather than Nothing, so
    ''' ndr(0) is valid only when Length is at least 1.
    ''' </summary>
    Dim ndr() As DataRow
    Dim daLoad As Mydata
    Dim dsLoad As DataSet
    Dim daPro As Mydata
    Dim dsPro As DataSet
    Dim daCost As Mydata
    Dim dsCost As DataSet
    ''' <summary>
    ''' TYY, TMM and TPP are String fields that stay Nothing until they are assigned. As form-level
    ''' fields they keep their last value between calls, so one assignment serves all later reads
    ''' until it is overwritten.
    ''' </summary>
    Dim TYY As String
    Dim TMM As String
    Dim TPP As String
    ''' <summary>
    ''' WhereYMP is held at form level, so a value built once can be reused by later code until it
    ''' is reassigned.
    ''' </summary>
    Dim WhereYMP As String
    Dim daProAllow As Mydata
    Dim dsProAllow As DataSet
    Dim daProAllowSa As Mydata
    Dim dsProAllowSa As DataSet
    Dim daProExp As Mydata
    Dim dsProExp As DataSet
    Dim daAllo As Mydata
    Dim dsAllo As DataSet
    Dim daAlloUp As Mydata
    Dim dsAlloUp As DataSet
    Dim daAlloRe As Mydata
    Dim dsAlloRe As DataSet
    Dim daAlloCost As Mydata
    Dim dsAlloCost As DataSet
    ''' <summary>
    ''' There are four DataView fields, for the ProAllow, ProExp, ProAllowSa and Allo sets. A
    ''' DataView filters and sorts a DataTable without copying it, so changing RowFilter or Sort
    ''' changes what a bound control shows while the table's rows stay the same. No DataView field
    ''' exists for the Load, Pro, Cost, AlloUp, AlloRe or AlloCost sets.
    ''' </summary>
    Dim dvProAllow As DataView
    Dim dvProExp As DataView
    Dim dvProAllowSa As DataView
    Dim dvAllo As DataView


    ''' <summary>
    ''' TmpPerID is an Integer, so it reads 0 until it is assigned, and it keeps its last value for
    ''' the lifetime of the form instance.
    ''' </summary>
    Dim TmpPerID As Integer
End Class
