' This screen's code is not in this source: API Export.
Public Class frmAPI_Export_Venus
    Inherits System.Windows.Forms.Form
End Class
