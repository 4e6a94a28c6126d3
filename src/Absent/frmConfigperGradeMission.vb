' This screen's code is not in this source: Bonus rates by grade, customers mission/sus (bonus-rate screen).
Public Class frmConfigperGradeMission
    Inherits System.Windows.Forms.Form
End Class
