' This screen's code is not in this source: Bank file format set-up (bank disk screen).
Public Class frmCheckFormat
    Inherits System.Windows.Forms.Form
End Class
