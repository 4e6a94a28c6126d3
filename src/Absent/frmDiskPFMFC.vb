' This screen's code is not in this source: MFC.
Public Class frmDiskPFMFC
    Inherits System.Windows.Forms.Form
    Public Label17 As New Label
    Public DTPEffDate As New DateTimePicker
End Class
