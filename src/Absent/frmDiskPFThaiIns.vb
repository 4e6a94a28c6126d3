' This screen's code is not in this source: Thai Insurance (ไทยประกันภัย) (menu "ไทยประกันภัย").
Public Class frmDiskPFThaiIns
    Inherits System.Windows.Forms.Form
End Class
