' This screen's code is not in this source: Calculate salary adjustment (Tessaly) (menu "คำนวณการปรับเงินเดือน_Tessaly").
Public Class frmCal_ChangeSal_Venus
    Inherits System.Windows.Forms.Form
End Class
