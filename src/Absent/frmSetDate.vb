' This screen's code is not in this source: Set provident-fund dates (menu "กำหนดวันที่กองทุน").
Public Class frmSetDate
    Inherits System.Windows.Forms.Form
End Class
