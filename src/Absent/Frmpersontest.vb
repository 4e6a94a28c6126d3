' This screen's code is not in this source: Choose the employees who file PND.91 themselves (PND.91 file screens).
Public Class Frmpersontest
    Inherits System.Windows.Forms.Form
End Class
