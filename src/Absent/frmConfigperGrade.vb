' This screen's code is not in this source: Bonus rates by grade (bonus-rate screen).
Public Class frmConfigperGrade
    Inherits System.Windows.Forms.Form
End Class
