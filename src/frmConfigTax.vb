' Declares the fields of a Windows Forms form for editing tax settings. The fields cover a status
' bar, a toolbar with its image list, and a three-page tab control. They also cover ten rows of
' text boxes in five parallel families, many single text boxes for amounts and limits, and a Janus
' grid and multi-column combo. Every control field is Friend WithEvents and declared without New,
' so each stays Nothing until the form's initialization creates and assigns it. Below the controls
' are three Mydata and DataSet pairs, each Mydata built from adoConn when the form instance is
' constructed, plus a general da and ds pair.
Imports tiger.number
Imports System.Data.OleDb

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmConfigTax
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any part of this partial class attach handlers with a Handles clause.
    ''' Assigning a different control to one of these fields moves those handlers from the old
    ''' control to the new one. Renaming a field breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' A StatusBar draws its panels only when its ShowPanels property is True; otherwise it shows
    ''' just its Text. Panels appear in the order they were added to the Panels collection, not in
    ''' the order of these field names, so StatusBarPanel3 being declared last says nothing about
    ''' where it sits on screen.
    ''' </summary>
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The tab control owns TabPage1, TabPage2 and TabPage3, with the last one declared further
    ''' down. Controls on a page that is not selected still exist and keep their values, so code can
    ''' read any field on any page at any time after initialization.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The suffixes 1 to 10 are shared by the txtPN, txtTN, txtFN, txtTaxStep and txtTax families,
    ''' including the 8 to 10 controls declared further down. Adding or removing a row of the tax
    ''' table therefore means adding or removing one control in each of the five families.
    ''' </summary>
    Friend WithEvents txtPN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN7 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN7 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The txtTaxStep and txtTax families line up by suffix with txtPN, txtTN and txtFN. Row n of
    ''' the table is the five controls ending in n, and code that walks the rows has to name all
    ''' five per row, because no array or collection ties them together.
    ''' </summary>
    Friend WithEvents txtTaxStep6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Toolbar buttons pick their pictures by ImageIndex from the ImageList assigned to the
    ''' ToolBar. Inserting or removing an image shifts every later index, which changes the icon
    ''' shown on every button that points past that position.
    ''' </summary>
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A ToolBarButton has no Click event of its own. Every press surfaces through the ToolBar's
    ''' ButtonClick event, with the pressed button in the event arguments, so each action must be
    ''' told apart there by comparing against these fields.
    ''' </summary>
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' ToolBar.Buttons is an ordered collection whose order comes from insertion, not from the
    ''' field numbers. ToolBarButton14, 15, 16 and 18, declared further down, can therefore sit
    ''' anywhere on the bar. A separator is also a ToolBarButton, so it raises no action but still
    ''' takes a slot in the collection.
    ''' </summary>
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
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtIDN1 and TextBox3 to TextBox8 carry no naming pattern tied to the tax rows. Their roles
    ''' can only be read from the code that fills or reads them, so check that code before reusing
    ''' or removing any of them.
    ''' </summary>
    Friend WithEvents txtIDN1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' TabPage3 is declared apart from the first two pages, but its place among the tabs depends
    ''' only on the order in which the pages are added to TabControl1.TabPages.
    ''' </summary>
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtLTFPay and txtLTFMax are separate boxes. The same holds for the Social, RMF, Provident
    ''' and Study pairs. Nothing in these declarations ties a pay box to its maximum, so any rule
    ''' that one must not exceed the other has to be enforced in code.
    ''' </summary>
    Friend WithEvents txtLTFMax As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtLTFPay As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtSocialMax As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSocialPay As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtInterest As System.Windows.Forms.TextBox
    Friend WithEvents txtInsureSpouse As System.Windows.Forms.TextBox
    Friend WithEvents txtInsurePerson As System.Windows.Forms.TextBox
    Friend WithEvents txtChildNStudy As System.Windows.Forms.TextBox
    Friend WithEvents txtChildYStudy As System.Windows.Forms.TextBox
    Friend WithEvents txtChild As System.Windows.Forms.TextBox
    Friend WithEvents txtSpouse As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtCollect, txtComfort and txtDonate are plain single-line text boxes with no numeric type.
    ''' Any range or format they must respect is enforced only by the code that validates or saves
    ''' them.
    ''' </summary>
    Friend WithEvents txtCollect As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtComfort As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDonate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFamily As System.Windows.Forms.TextBox
    Friend WithEvents txtSPFamily As System.Windows.Forms.TextBox
    Friend WithEvents txtPF As System.Windows.Forms.TextBox
    Friend WithEvents txtRMFPay As System.Windows.Forms.TextBox
    Friend WithEvents txtRMFMax As System.Windows.Forms.TextBox
    Friend WithEvents txtProvidentPay As System.Windows.Forms.TextBox
    Friend WithEvents txtProvidentMax As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonMoney As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonPercent As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtProvidentMaxPay is a third provident box alongside txtProvidentPay and txtProvidentMax.
    ''' txtPersonMoney and txtPersonPercent likewise form a pair that holds an amount and a
    ''' percentage side by side.
    ''' </summary>
    Friend WithEvents txtProvidentMaxPay As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStudyPay As System.Windows.Forms.TextBox
    Friend WithEvents txtStudyMax As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtInsParent As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents txtOvrAge As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These buttons belong to the same tlbMenubar as ToolBarButton1 to 13. Any ButtonClick handler
    ''' that compares against button fields must include them too, or presses on them fall through
    ''' unhandled.
    ''' </summary>
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtSport As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtHome As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtCPS As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    ''' <summary>
    ''' These panels come from the XPCommonControls assembly. That assembly must be present at run
    ''' time and in the designer, or the form fails to load.
    ''' </summary>
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    ''' <summary>
    ''' A gradient panel is a container. Moving a control between panels changes its parent, and
    ''' with it the coordinate origin of its Location and which panel's Enabled and Visible settings
    ''' it inherits.
    ''' </summary>
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel4 As mdobler.XPCommonControls.XPGradientPanel
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so txthandicap and txtHandicap name the same
    ''' field. A new field whose name differs from this one only in letter case would clash with it.
    ''' </summary>
    Friend WithEvents txthandicap As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtTour As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtPensionInsRate and txtPensionInsNOver are separate text boxes, so a rate typed with a
    ''' percent sign or a thousands separator reaches code as raw text. Whether it is accepted
    ''' depends entirely on how that code parses it.
    ''' </summary>
    Friend WithEvents txtPensionInsNOver As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtPensionInsRate As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtDisabled As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Rows 8 to 10 of the tax table are declared here in their own groups. Each group also has a
    ''' generic TextBox (TextBox20, TextBox14, TextBox1), but these belong to none of the five row
    ''' families, so code iterating rows 1 to 10 by name does not touch them.
    ''' </summary>
    Friend WithEvents txtTaxStep10 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax10 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN10 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN10 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax9 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN9 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxStep8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN8 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN8 As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    ''' <summary>
    ''' Disabling or hiding a GroupBox applies to every control placed inside it. Toggling gbCopy or
    ''' gbfes is therefore enough to switch their whole set of child controls on or off together.
    ''' </summary>
    Friend WithEvents gbCopy As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This grid and the combo below come from the Janus GridEX library. Like the gradient panels,
    ''' they need its assembly to be referenced and deployed with the form.
    ''' </summary>
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' mcc_Company is a Janus multi-column combo. Its list and selected value come from whatever
    ''' data source is bound to it, so reading its value before that binding is set gives nothing
    ''' useful.
    ''' </summary>
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label79 As System.Windows.Forms.Label
    ''' <summary>
    ''' btnsetting, Button1 to Button9 and LblEdit are ordinary controls. A Button's Click fires
    ''' from the mouse and also from the keyboard when the button has focus, or when it is the
    ''' form's AcceptButton or CancelButton.
    ''' </summary>
    Friend WithEvents btnsetting As System.Windows.Forms.Button
    Friend WithEvents gbfes As System.Windows.Forms.GroupBox
    Friend WithEvents LblEdit As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' The four _Max boxes pair with the fes, shopping and other limits edited in gbfes. As with
    ''' the other pay and maximum pairs, no link between a value and its limit exists outside code
    ''' that checks them.
    ''' </summary>
    Friend WithEvents txtShopping_Max As System.Windows.Forms.TextBox
    Friend WithEvents txtfes_2_Max As System.Windows.Forms.TextBox
    Friend WithEvents txtfes_1_Max As System.Windows.Forms.TextBox
    Friend WithEvents txtfes_Max As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtShopping As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Lblfes4 ends the control declarations. Every field above is Friend, so other code in the
    ''' same assembly can reach these controls directly through a form instance.
    ''' </summary>
    Friend WithEvents Lblfes4 As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' Declared with Dim at class level, so these fields are Private to this form, unlike the
    ''' Friend controls above. The DataSet fields start as Nothing and must be assigned before first
    ''' use, or any member access on them throws a NullReferenceException.
    ''' </summary>
    Dim daTax As New Mydata(adoConn)
    ''' <summary>
    ''' dsTax is created empty. It has no tables until something fills it, so indexing Tables(0)
    ''' before the first fill fails with an out-of-range error rather than returning an empty table.
    ''' </summary>
    Dim dsTax As New DataSet
    ''' <summary>
    ''' Each data field gets its own Mydata instance, but daReduce, daTax and da_conFig are all
    ''' given the same adoConn value as it stands at construction. If adoConn is reassigned later,
    ''' these instances do not pick up the change.
    ''' </summary>
    Dim daReduce As New Mydata(adoConn)
    Dim dsReduce As New DataSet
    ''' <summary>
    ''' da_conFig and ds_conFig follow the same pairing as daTax/dsTax and daReduce/dsReduce. Each
    ''' DataSet is a separate object, so filling one leaves the others untouched.
    ''' </summary>
    Dim da_conFig As New Mydata(adoConn)
    Dim ds_conFig As New DataSet
    ''' <summary>
    ''' da is declared without New, so it is Nothing until some code assigns a Mydata to it. Any
    ''' member call on it before that throws NullReferenceException.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' ds is one DataSet shared by every use of da on this form. Filling it again adds tables or
    ''' rows to what is already there unless it is cleared first, so results from different calls
    ''' can end up mixed together.
    ''' </summary>
    Dim ds As New DataSet

End Class
