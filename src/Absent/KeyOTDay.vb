' This screen's code is not in this source: Record overtime (menu "บันทึกการทำโอที").
Public Class KeyOTDay
    Inherits System.Windows.Forms.Form
End Class
