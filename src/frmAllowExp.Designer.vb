Partial Class frmAllowExp
    Inherits System.Windows.Forms.Form

    Friend WithEvents xgp3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar2 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents gexAllowExp As Janus.Windows.GridEX.GridEX
    Friend WithEvents chkshowcontri As System.Windows.Forms.CheckBox
    Friend WithEvents chkshowcontri1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLimit22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
End Class
