<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigRound))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.gbCopy = New System.Windows.Forms.GroupBox
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label208 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.mcc_Company = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSal = New System.Windows.Forms.CheckBox
        Me.chkEA = New System.Windows.Forms.CheckBox
        Me.chkLA = New System.Windows.Forms.CheckBox
        Me.chkLE = New System.Windows.Forms.CheckBox
        Me.chkAB = New System.Windows.Forms.CheckBox
        Me.chkPF = New System.Windows.Forms.CheckBox
        Me.chkSSF = New System.Windows.Forms.CheckBox
        Me.chkTax = New System.Windows.Forms.CheckBox
        Me.chkOT = New System.Windows.Forms.CheckBox
        Me.chkNet = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label170 = New System.Windows.Forms.Label
        Me.Label169 = New System.Windows.Forms.Label
        Me.Label168 = New System.Windows.Forms.Label
        Me.Label167 = New System.Windows.Forms.Label
        Me.Label163 = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPN3 = New System.Windows.Forms.TextBox
        Me.txtPN2 = New System.Windows.Forms.TextBox
        Me.txtPN4 = New System.Windows.Forms.TextBox
        Me.txtPN5 = New System.Windows.Forms.TextBox
        Me.txtPN1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTN3 = New System.Windows.Forms.TextBox
        Me.txtTN2 = New System.Windows.Forms.TextBox
        Me.txtTN4 = New System.Windows.Forms.TextBox
        Me.txtTN5 = New System.Windows.Forms.TextBox
        Me.txtTN1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFN3 = New System.Windows.Forms.TextBox
        Me.txtFN2 = New System.Windows.Forms.TextBox
        Me.txtFN4 = New System.Windows.Forms.TextBox
        Me.txtFN5 = New System.Windows.Forms.TextBox
        Me.txtFN1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label209 = New System.Windows.Forms.Label
        Me.Label210 = New System.Windows.Forms.Label
        Me.Label211 = New System.Windows.Forms.Label
        Me.Label212 = New System.Windows.Forms.Label
        Me.Label213 = New System.Windows.Forms.Label
        Me.Label214 = New System.Windows.Forms.Label
        Me.Label215 = New System.Windows.Forms.Label
        Me.Label216 = New System.Windows.Forms.Label
        Me.Label217 = New System.Windows.Forms.Label
        Me.Label218 = New System.Windows.Forms.Label
        Me.Label219 = New System.Windows.Forms.Label
        Me.Label220 = New System.Windows.Forms.Label
        Me.txtSalP3 = New System.Windows.Forms.TextBox
        Me.txtSalP2 = New System.Windows.Forms.TextBox
        Me.txtSalP4 = New System.Windows.Forms.TextBox
        Me.txtSalP5 = New System.Windows.Forms.TextBox
        Me.txtSalP1 = New System.Windows.Forms.TextBox
        Me.Label221 = New System.Windows.Forms.Label
        Me.Label222 = New System.Windows.Forms.Label
        Me.Label223 = New System.Windows.Forms.Label
        Me.Label224 = New System.Windows.Forms.Label
        Me.Label225 = New System.Windows.Forms.Label
        Me.txtSalT3 = New System.Windows.Forms.TextBox
        Me.txtSalT2 = New System.Windows.Forms.TextBox
        Me.txtSalT4 = New System.Windows.Forms.TextBox
        Me.txtSalT5 = New System.Windows.Forms.TextBox
        Me.txtSalT1 = New System.Windows.Forms.TextBox
        Me.Label226 = New System.Windows.Forms.Label
        Me.Label227 = New System.Windows.Forms.Label
        Me.Label228 = New System.Windows.Forms.Label
        Me.Label229 = New System.Windows.Forms.Label
        Me.Label230 = New System.Windows.Forms.Label
        Me.txtSalF3 = New System.Windows.Forms.TextBox
        Me.txtSalF2 = New System.Windows.Forms.TextBox
        Me.txtSalF4 = New System.Windows.Forms.TextBox
        Me.txtSalF5 = New System.Windows.Forms.TextBox
        Me.txtSalF1 = New System.Windows.Forms.TextBox
        Me.Label231 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label165 = New System.Windows.Forms.Label
        Me.Label166 = New System.Windows.Forms.Label
        Me.Label171 = New System.Windows.Forms.Label
        Me.Label172 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label140 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPO3 = New System.Windows.Forms.TextBox
        Me.txtPO2 = New System.Windows.Forms.TextBox
        Me.txtPO4 = New System.Windows.Forms.TextBox
        Me.txtPO5 = New System.Windows.Forms.TextBox
        Me.txtPO1 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTO3 = New System.Windows.Forms.TextBox
        Me.txtTO2 = New System.Windows.Forms.TextBox
        Me.txtTO4 = New System.Windows.Forms.TextBox
        Me.txtTO5 = New System.Windows.Forms.TextBox
        Me.txtTO1 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtFO3 = New System.Windows.Forms.TextBox
        Me.txtFO2 = New System.Windows.Forms.TextBox
        Me.txtFO4 = New System.Windows.Forms.TextBox
        Me.txtFO5 = New System.Windows.Forms.TextBox
        Me.txtFO1 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label173 = New System.Windows.Forms.Label
        Me.Label174 = New System.Windows.Forms.Label
        Me.Label175 = New System.Windows.Forms.Label
        Me.Label176 = New System.Windows.Forms.Label
        Me.Label177 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtPT3 = New System.Windows.Forms.TextBox
        Me.txtPT2 = New System.Windows.Forms.TextBox
        Me.txtPT4 = New System.Windows.Forms.TextBox
        Me.txtPT5 = New System.Windows.Forms.TextBox
        Me.txtPT1 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtTT3 = New System.Windows.Forms.TextBox
        Me.txtTT2 = New System.Windows.Forms.TextBox
        Me.txtTT4 = New System.Windows.Forms.TextBox
        Me.txtTT5 = New System.Windows.Forms.TextBox
        Me.txtTT1 = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtFT3 = New System.Windows.Forms.TextBox
        Me.txtFT2 = New System.Windows.Forms.TextBox
        Me.txtFT4 = New System.Windows.Forms.TextBox
        Me.txtFT5 = New System.Windows.Forms.TextBox
        Me.txtFT1 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label178 = New System.Windows.Forms.Label
        Me.Label179 = New System.Windows.Forms.Label
        Me.Label180 = New System.Windows.Forms.Label
        Me.Label181 = New System.Windows.Forms.Label
        Me.Label182 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtPS3 = New System.Windows.Forms.TextBox
        Me.txtPS2 = New System.Windows.Forms.TextBox
        Me.txtPS4 = New System.Windows.Forms.TextBox
        Me.txtPS5 = New System.Windows.Forms.TextBox
        Me.txtPS1 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtTS3 = New System.Windows.Forms.TextBox
        Me.txtTS2 = New System.Windows.Forms.TextBox
        Me.txtTS4 = New System.Windows.Forms.TextBox
        Me.txtTS5 = New System.Windows.Forms.TextBox
        Me.txtTS1 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.txtFS3 = New System.Windows.Forms.TextBox
        Me.txtFS2 = New System.Windows.Forms.TextBox
        Me.txtFS4 = New System.Windows.Forms.TextBox
        Me.txtFS5 = New System.Windows.Forms.TextBox
        Me.txtFS1 = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label260 = New System.Windows.Forms.Label
        Me.Label261 = New System.Windows.Forms.Label
        Me.Label262 = New System.Windows.Forms.Label
        Me.Label263 = New System.Windows.Forms.Label
        Me.Label264 = New System.Windows.Forms.Label
        Me.Label265 = New System.Windows.Forms.Label
        Me.Label266 = New System.Windows.Forms.Label
        Me.Label267 = New System.Windows.Forms.Label
        Me.Label268 = New System.Windows.Forms.Label
        Me.txtPPI8 = New System.Windows.Forms.TextBox
        Me.txtPPI7 = New System.Windows.Forms.TextBox
        Me.txtPPI9 = New System.Windows.Forms.TextBox
        Me.txtPPI10 = New System.Windows.Forms.TextBox
        Me.txtPPI6 = New System.Windows.Forms.TextBox
        Me.Label269 = New System.Windows.Forms.Label
        Me.Label270 = New System.Windows.Forms.Label
        Me.Label271 = New System.Windows.Forms.Label
        Me.Label272 = New System.Windows.Forms.Label
        Me.Label273 = New System.Windows.Forms.Label
        Me.txtTPI8 = New System.Windows.Forms.TextBox
        Me.txtTPI7 = New System.Windows.Forms.TextBox
        Me.txtTPI9 = New System.Windows.Forms.TextBox
        Me.txtTPI10 = New System.Windows.Forms.TextBox
        Me.txtTPI6 = New System.Windows.Forms.TextBox
        Me.Label274 = New System.Windows.Forms.Label
        Me.Label275 = New System.Windows.Forms.Label
        Me.Label276 = New System.Windows.Forms.Label
        Me.Label277 = New System.Windows.Forms.Label
        Me.Label278 = New System.Windows.Forms.Label
        Me.txtFPI8 = New System.Windows.Forms.TextBox
        Me.txtFPI7 = New System.Windows.Forms.TextBox
        Me.txtFPI9 = New System.Windows.Forms.TextBox
        Me.txtFPI10 = New System.Windows.Forms.TextBox
        Me.txtFPI6 = New System.Windows.Forms.TextBox
        Me.Label279 = New System.Windows.Forms.Label
        Me.Label237 = New System.Windows.Forms.Label
        Me.Label238 = New System.Windows.Forms.Label
        Me.Label239 = New System.Windows.Forms.Label
        Me.Label240 = New System.Windows.Forms.Label
        Me.Label241 = New System.Windows.Forms.Label
        Me.Label242 = New System.Windows.Forms.Label
        Me.Label243 = New System.Windows.Forms.Label
        Me.Label244 = New System.Windows.Forms.Label
        Me.Label245 = New System.Windows.Forms.Label
        Me.Label246 = New System.Windows.Forms.Label
        Me.Label247 = New System.Windows.Forms.Label
        Me.Label248 = New System.Windows.Forms.Label
        Me.txtPPI3 = New System.Windows.Forms.TextBox
        Me.txtPPI2 = New System.Windows.Forms.TextBox
        Me.txtPPI4 = New System.Windows.Forms.TextBox
        Me.txtPPI5 = New System.Windows.Forms.TextBox
        Me.txtPPI1 = New System.Windows.Forms.TextBox
        Me.Label249 = New System.Windows.Forms.Label
        Me.Label250 = New System.Windows.Forms.Label
        Me.Label251 = New System.Windows.Forms.Label
        Me.Label252 = New System.Windows.Forms.Label
        Me.Label253 = New System.Windows.Forms.Label
        Me.txtTPI3 = New System.Windows.Forms.TextBox
        Me.txtTPI2 = New System.Windows.Forms.TextBox
        Me.txtTPI4 = New System.Windows.Forms.TextBox
        Me.txtTPI5 = New System.Windows.Forms.TextBox
        Me.txtTPI1 = New System.Windows.Forms.TextBox
        Me.Label254 = New System.Windows.Forms.Label
        Me.Label255 = New System.Windows.Forms.Label
        Me.Label256 = New System.Windows.Forms.Label
        Me.Label257 = New System.Windows.Forms.Label
        Me.Label258 = New System.Windows.Forms.Label
        Me.txtFPI3 = New System.Windows.Forms.TextBox
        Me.txtFPI2 = New System.Windows.Forms.TextBox
        Me.txtFPI4 = New System.Windows.Forms.TextBox
        Me.txtFPI5 = New System.Windows.Forms.TextBox
        Me.txtFPI1 = New System.Windows.Forms.TextBox
        Me.Label259 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label183 = New System.Windows.Forms.Label
        Me.Label184 = New System.Windows.Forms.Label
        Me.Label185 = New System.Windows.Forms.Label
        Me.Label186 = New System.Windows.Forms.Label
        Me.Label187 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtPP3 = New System.Windows.Forms.TextBox
        Me.txtPP2 = New System.Windows.Forms.TextBox
        Me.txtPP4 = New System.Windows.Forms.TextBox
        Me.txtPP5 = New System.Windows.Forms.TextBox
        Me.txtPP1 = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtTP3 = New System.Windows.Forms.TextBox
        Me.txtTP2 = New System.Windows.Forms.TextBox
        Me.txtTP4 = New System.Windows.Forms.TextBox
        Me.txtTP5 = New System.Windows.Forms.TextBox
        Me.txtTP1 = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtFP3 = New System.Windows.Forms.TextBox
        Me.txtFP2 = New System.Windows.Forms.TextBox
        Me.txtFP4 = New System.Windows.Forms.TextBox
        Me.txtFP5 = New System.Windows.Forms.TextBox
        Me.txtFP1 = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label188 = New System.Windows.Forms.Label
        Me.Label189 = New System.Windows.Forms.Label
        Me.Label190 = New System.Windows.Forms.Label
        Me.Label191 = New System.Windows.Forms.Label
        Me.Label192 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.Label152 = New System.Windows.Forms.Label
        Me.Label153 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtPAB3 = New System.Windows.Forms.TextBox
        Me.txtPAB2 = New System.Windows.Forms.TextBox
        Me.txtPAB4 = New System.Windows.Forms.TextBox
        Me.txtPAB5 = New System.Windows.Forms.TextBox
        Me.txtPAB1 = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.txtTAB3 = New System.Windows.Forms.TextBox
        Me.txtTAB2 = New System.Windows.Forms.TextBox
        Me.txtTAB4 = New System.Windows.Forms.TextBox
        Me.txtTAB5 = New System.Windows.Forms.TextBox
        Me.txtTAB1 = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtFAB3 = New System.Windows.Forms.TextBox
        Me.txtFAB2 = New System.Windows.Forms.TextBox
        Me.txtFAB4 = New System.Windows.Forms.TextBox
        Me.txtFAB5 = New System.Windows.Forms.TextBox
        Me.txtFAB1 = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label193 = New System.Windows.Forms.Label
        Me.Label194 = New System.Windows.Forms.Label
        Me.Label195 = New System.Windows.Forms.Label
        Me.Label196 = New System.Windows.Forms.Label
        Me.Label197 = New System.Windows.Forms.Label
        Me.Label154 = New System.Windows.Forms.Label
        Me.Label155 = New System.Windows.Forms.Label
        Me.Label156 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.txtPLE3 = New System.Windows.Forms.TextBox
        Me.txtPLE2 = New System.Windows.Forms.TextBox
        Me.txtPLE4 = New System.Windows.Forms.TextBox
        Me.txtPLE5 = New System.Windows.Forms.TextBox
        Me.txtPLE1 = New System.Windows.Forms.TextBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.txtTLE3 = New System.Windows.Forms.TextBox
        Me.txtTLE2 = New System.Windows.Forms.TextBox
        Me.txtTLE4 = New System.Windows.Forms.TextBox
        Me.txtTLE5 = New System.Windows.Forms.TextBox
        Me.txtTLE1 = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.txtFLE3 = New System.Windows.Forms.TextBox
        Me.txtFLE2 = New System.Windows.Forms.TextBox
        Me.txtFLE4 = New System.Windows.Forms.TextBox
        Me.txtFLE5 = New System.Windows.Forms.TextBox
        Me.txtFLE1 = New System.Windows.Forms.TextBox
        Me.Label105 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label198 = New System.Windows.Forms.Label
        Me.Label199 = New System.Windows.Forms.Label
        Me.Label200 = New System.Windows.Forms.Label
        Me.Label201 = New System.Windows.Forms.Label
        Me.Label202 = New System.Windows.Forms.Label
        Me.Label157 = New System.Windows.Forms.Label
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label159 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.txtPLA3 = New System.Windows.Forms.TextBox
        Me.txtPLA2 = New System.Windows.Forms.TextBox
        Me.txtPLA4 = New System.Windows.Forms.TextBox
        Me.txtPLA5 = New System.Windows.Forms.TextBox
        Me.txtPLA1 = New System.Windows.Forms.TextBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.txtTLA3 = New System.Windows.Forms.TextBox
        Me.txtTLA2 = New System.Windows.Forms.TextBox
        Me.txtTLA4 = New System.Windows.Forms.TextBox
        Me.txtTLA5 = New System.Windows.Forms.TextBox
        Me.txtTLA1 = New System.Windows.Forms.TextBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.txtFLA3 = New System.Windows.Forms.TextBox
        Me.txtFLA2 = New System.Windows.Forms.TextBox
        Me.txtFLA4 = New System.Windows.Forms.TextBox
        Me.txtFLA5 = New System.Windows.Forms.TextBox
        Me.txtFLA1 = New System.Windows.Forms.TextBox
        Me.Label120 = New System.Windows.Forms.Label
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label203 = New System.Windows.Forms.Label
        Me.Label204 = New System.Windows.Forms.Label
        Me.Label205 = New System.Windows.Forms.Label
        Me.Label206 = New System.Windows.Forms.Label
        Me.Label207 = New System.Windows.Forms.Label
        Me.Label160 = New System.Windows.Forms.Label
        Me.Label161 = New System.Windows.Forms.Label
        Me.Label162 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.txtPEA3 = New System.Windows.Forms.TextBox
        Me.txtPEA2 = New System.Windows.Forms.TextBox
        Me.txtPEA4 = New System.Windows.Forms.TextBox
        Me.txtPEA5 = New System.Windows.Forms.TextBox
        Me.txtPEA1 = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label127 = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.txtTEA3 = New System.Windows.Forms.TextBox
        Me.txtTEA2 = New System.Windows.Forms.TextBox
        Me.txtTEA4 = New System.Windows.Forms.TextBox
        Me.txtTEA5 = New System.Windows.Forms.TextBox
        Me.txtTEA1 = New System.Windows.Forms.TextBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.Label133 = New System.Windows.Forms.Label
        Me.Label134 = New System.Windows.Forms.Label
        Me.txtFEA3 = New System.Windows.Forms.TextBox
        Me.txtFEA2 = New System.Windows.Forms.TextBox
        Me.txtFEA4 = New System.Windows.Forms.TextBox
        Me.txtFEA5 = New System.Windows.Forms.TextBox
        Me.txtFEA1 = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label236 = New System.Windows.Forms.Label
        Me.chkSPR = New System.Windows.Forms.CheckBox
        Me.BtnDelete = New System.Windows.Forms.Button
        Me.Label235 = New System.Windows.Forms.Label
        Me.Label234 = New System.Windows.Forms.Label
        Me.Label233 = New System.Windows.Forms.Label
        Me.Label232 = New System.Windows.Forms.Label
        Me.grpRound = New Janus.Windows.GridEX.GridEX
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.grpAllow = New Janus.Windows.GridEX.GridEX
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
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
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCopy.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grpRound, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.grpAllow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 512)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(805, 24)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 150
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 30
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Width = 50
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 300
        '
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        '
        'gbCopy
        '
        Me.gbCopy.BackColor = System.Drawing.Color.Transparent
        Me.gbCopy.Controls.Add(Me.GridEX4)
        Me.gbCopy.Controls.Add(Me.Button3)
        Me.gbCopy.Controls.Add(Me.Button4)
        Me.gbCopy.Controls.Add(Me.Label208)
        Me.gbCopy.Controls.Add(Me.Button5)
        Me.gbCopy.Controls.Add(Me.mcc_Company)
        Me.gbCopy.Location = New System.Drawing.Point(272, 136)
        Me.gbCopy.Name = "gbCopy"
        Me.gbCopy.Size = New System.Drawing.Size(396, 356)
        Me.gbCopy.TabIndex = 59
        Me.gbCopy.TabStop = False
        Me.gbCopy.Visible = False
        '
        'GridEX4
        '
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.Info
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout1
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(8, 16)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.Size = New System.Drawing.Size(368, 296)
        Me.GridEX4.TabIndex = 27
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(120, 328)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "ลบทั้งหมด"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(296, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "ปิด"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label208.Location = New System.Drawing.Point(8, 32)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(35, 13)
        Me.Label208.TabIndex = 24
        Me.Label208.Text = "บริษัท"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(208, 328)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "ตกลง"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'mcc_Company
        '
        Me.mcc_Company.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_Company.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mcc_Company.DesignTimeLayout = GridEXLayout2
        Me.mcc_Company.DisplayMember = "Company_NameT"
        Me.mcc_Company.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_Company.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_Company.Location = New System.Drawing.Point(48, 24)
        Me.mcc_Company.Name = "mcc_Company"
        Me.mcc_Company.Size = New System.Drawing.Size(240, 20)
        Me.mcc_Company.TabIndex = 22
        Me.mcc_Company.ValueMember = "ID_Company"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkSal)
        Me.GroupBox1.Controls.Add(Me.chkEA)
        Me.GroupBox1.Controls.Add(Me.chkLA)
        Me.GroupBox1.Controls.Add(Me.chkLE)
        Me.GroupBox1.Controls.Add(Me.chkAB)
        Me.GroupBox1.Controls.Add(Me.chkPF)
        Me.GroupBox1.Controls.Add(Me.chkSSF)
        Me.GroupBox1.Controls.Add(Me.chkTax)
        Me.GroupBox1.Controls.Add(Me.chkOT)
        Me.GroupBox1.Controls.Add(Me.chkNet)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(14, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 429)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'chkSal
        '
        Me.chkSal.Location = New System.Drawing.Point(32, 59)
        Me.chkSal.Name = "chkSal"
        Me.chkSal.Size = New System.Drawing.Size(72, 16)
        Me.chkSal.TabIndex = 19
        Me.chkSal.Text = "ค่าจ้าง"
        '
        'chkEA
        '
        Me.chkEA.Location = New System.Drawing.Point(32, 312)
        Me.chkEA.Name = "chkEA"
        Me.chkEA.Size = New System.Drawing.Size(72, 16)
        Me.chkEA.TabIndex = 18
        Me.chkEA.Text = "ออกก่อน"
        '
        'chkLA
        '
        Me.chkLA.Location = New System.Drawing.Point(32, 280)
        Me.chkLA.Name = "chkLA"
        Me.chkLA.Size = New System.Drawing.Size(72, 16)
        Me.chkLA.TabIndex = 17
        Me.chkLA.Text = "สาย"
        '
        'chkLE
        '
        Me.chkLE.Location = New System.Drawing.Point(32, 248)
        Me.chkLE.Name = "chkLE"
        Me.chkLE.Size = New System.Drawing.Size(72, 16)
        Me.chkLE.TabIndex = 16
        Me.chkLE.Text = "ลางาน"
        '
        'chkAB
        '
        Me.chkAB.Location = New System.Drawing.Point(32, 216)
        Me.chkAB.Name = "chkAB"
        Me.chkAB.Size = New System.Drawing.Size(72, 16)
        Me.chkAB.TabIndex = 15
        Me.chkAB.Text = "ขาดงาน"
        '
        'chkPF
        '
        Me.chkPF.Location = New System.Drawing.Point(32, 184)
        Me.chkPF.Name = "chkPF"
        Me.chkPF.Size = New System.Drawing.Size(96, 16)
        Me.chkPF.TabIndex = 14
        Me.chkPF.Text = "กองทุนสำรองฯ"
        '
        'chkSSF
        '
        Me.chkSSF.Location = New System.Drawing.Point(32, 152)
        Me.chkSSF.Name = "chkSSF"
        Me.chkSSF.Size = New System.Drawing.Size(80, 16)
        Me.chkSSF.TabIndex = 13
        Me.chkSSF.Text = "ประกันสังคม"
        '
        'chkTax
        '
        Me.chkTax.Location = New System.Drawing.Point(32, 120)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(72, 16)
        Me.chkTax.TabIndex = 12
        Me.chkTax.Text = "ภาษี"
        '
        'chkOT
        '
        Me.chkOT.Location = New System.Drawing.Point(32, 88)
        Me.chkOT.Name = "chkOT"
        Me.chkOT.Size = New System.Drawing.Size(72, 16)
        Me.chkOT.TabIndex = 11
        Me.chkOT.Text = "ค่าล่วงเวลา"
        '
        'chkNet
        '
        Me.chkNet.Location = New System.Drawing.Point(32, 32)
        Me.chkNet.Name = "chkNet"
        Me.chkNet.Size = New System.Drawing.Size(72, 16)
        Me.chkNet.TabIndex = 10
        Me.chkNet.Text = "รายได้สุทธิ"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Location = New System.Drawing.Point(191, 77)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(611, 447)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(603, 403)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "รายได้สุทธิ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox3.Controls.Add(Me.Label170)
        Me.GroupBox3.Controls.Add(Me.Label169)
        Me.GroupBox3.Controls.Add(Me.Label168)
        Me.GroupBox3.Controls.Add(Me.Label167)
        Me.GroupBox3.Controls.Add(Me.Label163)
        Me.GroupBox3.Controls.Add(Me.Label138)
        Me.GroupBox3.Controls.Add(Me.Label137)
        Me.GroupBox3.Controls.Add(Me.Label136)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtPN3)
        Me.GroupBox3.Controls.Add(Me.txtPN2)
        Me.GroupBox3.Controls.Add(Me.txtPN4)
        Me.GroupBox3.Controls.Add(Me.txtPN5)
        Me.GroupBox3.Controls.Add(Me.txtPN1)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtTN3)
        Me.GroupBox3.Controls.Add(Me.txtTN2)
        Me.GroupBox3.Controls.Add(Me.txtTN4)
        Me.GroupBox3.Controls.Add(Me.txtTN5)
        Me.GroupBox3.Controls.Add(Me.txtTN1)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtFN3)
        Me.GroupBox3.Controls.Add(Me.txtFN2)
        Me.GroupBox3.Controls.Add(Me.txtFN4)
        Me.GroupBox3.Controls.Add(Me.txtFN5)
        Me.GroupBox3.Controls.Add(Me.txtFN1)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(587, 390)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label170
        '
        Me.Label170.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label170.BackColor = System.Drawing.Color.White
        Me.Label170.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label170.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label170.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label170.Location = New System.Drawing.Point(41, 162)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(40, 22)
        Me.Label170.TabIndex = 219
        Me.Label170.Text = "2"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label169
        '
        Me.Label169.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label169.BackColor = System.Drawing.Color.White
        Me.Label169.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label169.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label169.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label169.Location = New System.Drawing.Point(41, 202)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(40, 22)
        Me.Label169.TabIndex = 218
        Me.Label169.Text = "3"
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label168
        '
        Me.Label168.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label168.BackColor = System.Drawing.Color.White
        Me.Label168.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label168.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label168.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label168.Location = New System.Drawing.Point(41, 242)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(40, 22)
        Me.Label168.TabIndex = 217
        Me.Label168.Text = "4"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label167
        '
        Me.Label167.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label167.BackColor = System.Drawing.Color.White
        Me.Label167.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label167.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label167.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label167.Location = New System.Drawing.Point(41, 282)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(40, 22)
        Me.Label167.TabIndex = 216
        Me.Label167.Text = "5"
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label163
        '
        Me.Label163.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label163.BackColor = System.Drawing.Color.White
        Me.Label163.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label163.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label163.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label163.Location = New System.Drawing.Point(41, 122)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(40, 22)
        Me.Label163.TabIndex = 212
        Me.Label163.Text = "1"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label138
        '
        Me.Label138.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label138.BackColor = System.Drawing.Color.White
        Me.Label138.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label138.Location = New System.Drawing.Point(409, 74)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(112, 24)
        Me.Label138.TabIndex = 211
        Me.Label138.Text = "เป็น"
        Me.Label138.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label137
        '
        Me.Label137.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label137.BackColor = System.Drawing.Color.White
        Me.Label137.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label137.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label137.Location = New System.Drawing.Point(249, 74)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(112, 24)
        Me.Label137.TabIndex = 210
        Me.Label137.Text = "ถึง"
        Me.Label137.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label136
        '
        Me.Label136.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label136.BackColor = System.Drawing.Color.White
        Me.Label136.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label136.Location = New System.Drawing.Point(105, 74)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(112, 24)
        Me.Label136.TabIndex = 209
        Me.Label136.Text = "เริ่ม"
        Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(489, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 24)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "สตางค์"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(489, 282)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 24)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "สตางค์"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(489, 242)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 24)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "สตางค์"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(489, 202)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 24)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "สตางค์"
        '
        'txtPN3
        '
        Me.txtPN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN3.Location = New System.Drawing.Point(409, 202)
        Me.txtPN3.Name = "txtPN3"
        Me.txtPN3.Size = New System.Drawing.Size(72, 22)
        Me.txtPN3.TabIndex = 71
        Me.txtPN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN2
        '
        Me.txtPN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN2.Location = New System.Drawing.Point(409, 162)
        Me.txtPN2.Name = "txtPN2"
        Me.txtPN2.Size = New System.Drawing.Size(72, 22)
        Me.txtPN2.TabIndex = 70
        Me.txtPN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN4
        '
        Me.txtPN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN4.Location = New System.Drawing.Point(409, 242)
        Me.txtPN4.Name = "txtPN4"
        Me.txtPN4.Size = New System.Drawing.Size(72, 22)
        Me.txtPN4.TabIndex = 69
        Me.txtPN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN5
        '
        Me.txtPN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN5.Location = New System.Drawing.Point(409, 282)
        Me.txtPN5.Name = "txtPN5"
        Me.txtPN5.Size = New System.Drawing.Size(72, 22)
        Me.txtPN5.TabIndex = 68
        Me.txtPN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN1
        '
        Me.txtPN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN1.Location = New System.Drawing.Point(409, 122)
        Me.txtPN1.Name = "txtPN1"
        Me.txtPN1.Size = New System.Drawing.Size(72, 22)
        Me.txtPN1.TabIndex = 67
        Me.txtPN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
