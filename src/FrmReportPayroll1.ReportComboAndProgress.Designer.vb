Partial Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
End Class
