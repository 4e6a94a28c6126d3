' Declares the controls and instance fields of a Windows Forms form, as one part of a partial
' class. The form has a tab control with eleven pages, a legacy toolbar and status bar, Janus
' GridEX grids, a multi-column combo, and gradient panels. Most numbered text boxes come in sets
' of five that share a prefix and take suffixes 1 to 5. Three prefixes run to 10. Paired Mydata
' and DataSet fields hold state that every member of the class can share. Each field is Nothing
' until something assigns it, so any member that reads a field must run after that field has been
' set.
Imports System.Data.SqlClient
Partial Public Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' StatusBar1 and its five StatusBarPanel fields are numbered 1 to 5 but declared in the order
    ''' 1, 2, 4, 5, 3. Field order does not affect what appears. Panels show in the order of the
    ''' status bar's Panels collection, so renaming or reordering these fields changes nothing on
    ''' screen.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' An ImageList holds images that other controls refer to by index or key. Inserting or
    ''' removing an image shifts the indexes of every image after it, and that changes what any
    ''' control using an index displays.
    ''' </summary>
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' TabControl1 shows its pages in the order of its TabPages collection, not in the order these
    ''' TabPage fields are declared. TabPage6 to TabPage11 are declared further down and belong to
    ''' the same form.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' With the legacy ToolBar control, the toolbar raises one ButtonClick event for all of its
    ''' buttons. A handler tells buttons apart through the event argument's Button property. Each
    ''' button's ImageIndex selects an image from the toolbar's ImageList, so reordering ImageList4
    ''' changes which icon each button shows.
    ''' </summary>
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
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txtPN boxes form a set of five with suffixes 1 to 5, declared in the order 3, 2, 4, 5,
    ''' 1. Declaration order does not set tab order or layout; each control's TabIndex and Location
    ''' properties do. Code that walks the set by suffix must name all five boxes.
    ''' </summary>
    Friend WithEvents txtPN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txtTN boxes are a second set of five with the same suffix pattern and the same scrambled
    ''' declaration order as txtPN.
    ''' </summary>
    Friend WithEvents txtTN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txtFN boxes complete the third set of five. Together the PN, TN and FN prefixes give
    ''' three parallel rows that line up by suffix.
    ''' </summary>
    Friend WithEvents txtFN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' GroupBox3 and TabPage6 to TabPage9 are container controls. A child control moves, hides and
    ''' is disposed along with its parent container.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' GroupBox6 and the long run of Label fields below it are plain labels. Because they are
    ''' Friend, any code in the same assembly can rewrite their Text, not only this form.
    ''' </summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label201 As System.Windows.Forms.Label
    Friend WithEvents Label202 As System.Windows.Forms.Label
    Friend WithEvents Label203 As System.Windows.Forms.Label
    Friend WithEvents Label204 As System.Windows.Forms.Label
    Friend WithEvents Label205 As System.Windows.Forms.Label
    Friend WithEvents Label206 As System.Windows.Forms.Label
    Friend WithEvents Label207 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    ''' <summary>
    ''' gbCopy groups the GridEX4 grid, three buttons, a label and mcc_Company. mcc_Company is a
    ''' Janus MultiColumnCombo, a combo box whose drop-down list is a multi-column grid.
    ''' </summary>
    Friend WithEvents gbCopy As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label208 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' ToolBarButton14 to ToolBarButton16 and ToolBarButton18 are ToolBarButton fields like those
    ''' above. A ToolBarButton appears and raises clicks only once it is in a ToolBar's Buttons
    ''' collection.
    ''' </summary>
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' TabPage10 and GroupBox12 contain labels and the three txtSal sets declared below.
    ''' </summary>
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label209 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents Label221 As System.Windows.Forms.Label
    Friend WithEvents Label222 As System.Windows.Forms.Label
    Friend WithEvents Label223 As System.Windows.Forms.Label
    Friend WithEvents Label224 As System.Windows.Forms.Label
    Friend WithEvents Label225 As System.Windows.Forms.Label
    Friend WithEvents Label226 As System.Windows.Forms.Label
    Friend WithEvents Label227 As System.Windows.Forms.Label
    Friend WithEvents Label228 As System.Windows.Forms.Label
    Friend WithEvents Label229 As System.Windows.Forms.Label
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents Label231 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txtSalP, txtSalT and txtSalF sets repeat the five-box, suffix 1 to 5 pattern of the PN,
    ''' TN and FN sets. Each set is again declared in the order 3, 2, 4, 5, 1.
    ''' </summary>
    Friend WithEvents txtSalP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalP4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalP5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalT4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalT5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalF3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalF2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalF4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalF5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSalF1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TabPage11 holds two XPGradientPanel controls from the mdobler.XPCommonControls library. Each
    ''' panel carries a group box with a GridEX grid, grpAllow here and grpRound below.
    ''' </summary>
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents grpAllow As Janus.Windows.GridEX.GridEX
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpRound As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label234 As System.Windows.Forms.Label
    Friend WithEvents Label233 As System.Windows.Forms.Label
    Friend WithEvents Label232 As System.Windows.Forms.Label
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents Label236 As System.Windows.Forms.Label
    ''' <summary>
    ''' BtnDelete is a standard Button. Its Click event can be wired with a Handles clause only
    ''' because the field is declared WithEvents.
    ''' </summary>
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' GroupBox14 holds the txtPPI, txtTPI and txtFPI sets. Unlike the other five-box sets, these
    ''' three prefixes each run to suffix 10.
    ''' </summary>
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents Label238 As System.Windows.Forms.Label
    Friend WithEvents Label239 As System.Windows.Forms.Label
    Friend WithEvents Label240 As System.Windows.Forms.Label
    Friend WithEvents Label241 As System.Windows.Forms.Label
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents Label244 As System.Windows.Forms.Label
    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents Label247 As System.Windows.Forms.Label
    Friend WithEvents Label248 As System.Windows.Forms.Label
    ''' <summary>
    ''' The first five txtPPI boxes, suffixes 1 to 5, declared in the order 3, 2, 4, 5, 1.
    ''' </summary>
    Friend WithEvents txtPPI3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI1 As System.Windows.Forms.TextBox
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents Label250 As System.Windows.Forms.Label
    Friend WithEvents Label251 As System.Windows.Forms.Label
    Friend WithEvents Label252 As System.Windows.Forms.Label
    Friend WithEvents Label253 As System.Windows.Forms.Label
    Friend WithEvents txtTPI3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI1 As System.Windows.Forms.TextBox
    Friend WithEvents Label254 As System.Windows.Forms.Label
    Friend WithEvents Label255 As System.Windows.Forms.Label
    Friend WithEvents Label256 As System.Windows.Forms.Label
    Friend WithEvents Label257 As System.Windows.Forms.Label
    Friend WithEvents Label258 As System.Windows.Forms.Label
    Friend WithEvents txtFPI3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI1 As System.Windows.Forms.TextBox
    Friend WithEvents Label259 As System.Windows.Forms.Label
    Friend WithEvents Label260 As System.Windows.Forms.Label
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents Label263 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Friend WithEvents Label265 As System.Windows.Forms.Label
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents Label267 As System.Windows.Forms.Label
    Friend WithEvents Label268 As System.Windows.Forms.Label
    ''' <summary>
    ''' The txtPPI boxes with suffixes 6 to 10 follow the same scrambled order shifted by five: 8,
    ''' 7, 9, 10, 6. The txtTPI and txtFPI boxes with suffixes 6 to 10 below repeat that order.
    ''' </summary>
    Friend WithEvents txtPPI8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI7 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI9 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI10 As System.Windows.Forms.TextBox
    Friend WithEvents txtPPI6 As System.Windows.Forms.TextBox
    Friend WithEvents Label269 As System.Windows.Forms.Label
    Friend WithEvents Label270 As System.Windows.Forms.Label
    Friend WithEvents Label271 As System.Windows.Forms.Label
    Friend WithEvents Label272 As System.Windows.Forms.Label
    Friend WithEvents Label273 As System.Windows.Forms.Label
    Friend WithEvents txtTPI8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI10 As System.Windows.Forms.TextBox
    Friend WithEvents txtTPI6 As System.Windows.Forms.TextBox
    Friend WithEvents Label274 As System.Windows.Forms.Label
    Friend WithEvents Label275 As System.Windows.Forms.Label
    Friend WithEvents Label276 As System.Windows.Forms.Label
    Friend WithEvents Label277 As System.Windows.Forms.Label
    Friend WithEvents Label278 As System.Windows.Forms.Label
    Friend WithEvents txtFPI8 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI7 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI9 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI10 As System.Windows.Forms.TextBox
    Friend WithEvents txtFPI6 As System.Windows.Forms.TextBox
    Friend WithEvents Label279 As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckBox starts with Checked set to False. CheckedChanged fires whenever Checked changes,
    ''' including when code sets it, so setting these boxes while loading values also runs any
    ''' attached handler.
    ''' </summary>
    Friend WithEvents chkSPR As System.Windows.Forms.CheckBox
    Friend WithEvents chkSal As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Class-level Dim fields are Private, and because they are not WithEvents, no Handles clause
    ''' can target them. comm uses the SqlCommand type from the System.Data.SqlClient import at the
    ''' top and is Nothing until assigned.
    ''' </summary>
    Dim comm As SqlCommand
    Dim da As Mydata
    Dim ds As DataSet
    ''' <summary>
    ''' Each Mydata field is paired with a DataSet field of the same suffix, such as daSal with
    ''' dsSal or daNet with dsNet. A DataSet field holds no tables until it is assigned. Reading its
    ''' Tables before then throws NullReferenceException.
    ''' </summary>
    Dim daSal As Mydata
    Dim dsSal As DataSet
    Dim daNet As Mydata
    Dim dsNet As DataSet
    Dim daOT As Mydata
    Dim dsOT As DataSet
    Dim daTax As Mydata
    Dim dsTax As DataSet
    Dim daSSF As Mydata
    Dim dsSSF As DataSet
    Dim daPF As Mydata
    Dim dsPF As DataSet
    Dim daAB As Mydata
    Dim dsAB As DataSet
    Dim daLE As Mydata
    Dim dsLE As DataSet
    Dim daLA As Mydata
    Dim dsLA As DataSet
    Dim daEA As Mydata
    Dim dsEA As DataSet
    ''' <summary>
    ''' da_conFig and ds_conFig follow the same pairing and start as Nothing like the other pairs.
    ''' </summary>
    Dim da_conFig As Mydata
    Dim ds_conFig As DataSet
    ''' <summary>
    ''' daLoadAllow with dsLoadAllow, and daLoadRound with dsLoadRound, are two more pairs. The
    ''' second pair lists its DataSet first, which does not change anything.
    ''' </summary>
    Dim daLoadAllow As Mydata
    Dim dsLoadAllow As DataSet
    Dim dsLoadRound As DataSet
    Dim daLoadRound As Mydata
    ''' <summary>
    ''' sqlstr2 starts as Nothing. In VB the &amp; operator treats Nothing as an empty string, so
    ''' appending to it before any assignment yields only the appended text.
    ''' </summary>
    Dim sqlstr2 As String
    ''' <summary>
    ''' DaConfigIncomeRound is typed as PR_ConfigIncomeRound and stays Nothing until an instance is
    ''' assigned. Calling any of its members before then throws NullReferenceException.
    ''' </summary>
    Dim DaConfigIncomeRound As PR_ConfigIncomeRound
    ''' <summary>
    ''' TmpType starts as Nothing. A VB = comparison treats a Nothing string as equal to "", while
    ''' an Is Nothing test tells the two apart.
    ''' </summary>
    Dim TmpType As String
    ''' <summary>
    ''' daLoadRoundDelete and dsLoadRoundDelete form another Mydata and DataSet pair that starts as
    ''' Nothing.
    ''' </summary>
    Dim daLoadRoundDelete As Mydata
    Dim dsLoadRoundDelete As DataSet
    ''' <summary>
    ''' daPFisuzu and dsPFisuzu are the last Mydata and DataSet pair, also Nothing until assigned.
    ''' </summary>
    Dim daPFisuzu As Mydata
    Dim dsPFisuzu As DataSet
    ''' <summary>
    ''' TmpID_P is a String field and follows the same Nothing versus "" comparison rules as
    ''' TmpType.
    ''' </summary>
    Dim TmpID_P As String
    Dim DV As DataView

End Class
