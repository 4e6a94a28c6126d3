' This screen's code is not in this source: About program (menu "เกี่ยวกับโปรแกรม").
Public Class FrmAboutCyber
    Inherits System.Windows.Forms.Form
End Class
