' This screen's code is not in this source: Import grades for bonus rates (bonus-rate screen).
Public Class frmImportGrade
    Inherits System.Windows.Forms.Form
End Class
