' This screen's code is not in this source: Detail settings of the tax forms (tax report screen).
Public Class frmSetDetail
    Inherits System.Windows.Forms.Form
End Class
