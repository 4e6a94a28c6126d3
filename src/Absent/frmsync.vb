' This screen's code is not in this source: Sync Database Web.
Public Class frmsync
    Inherits System.Windows.Forms.Form
End Class
