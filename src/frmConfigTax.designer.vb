Partial Class frmConfigTax
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtfes_2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblfes3 As System.Windows.Forms.Label
    Friend WithEvents txtfes_1 As System.Windows.Forms.TextBox
    Friend WithEvents Lblfes2 As System.Windows.Forms.Label
    Friend WithEvents txtfes As System.Windows.Forms.TextBox
    Friend WithEvents LblFes1 As System.Windows.Forms.Label
    Friend WithEvents txtSSFPay As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents txtSSFMax As System.Windows.Forms.TextBox
    Friend WithEvents txtHealthMax As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents txtOom As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtSportMax As System.Windows.Forms.TextBox
End Class
