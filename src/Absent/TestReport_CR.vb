' This screen's code is not in this source: TEST_Report.
Public Class TestReport_CR
    Inherits System.Windows.Forms.Form
End Class
