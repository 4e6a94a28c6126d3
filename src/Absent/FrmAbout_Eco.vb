' This screen's code is not in this source: About program (menu "เกี่ยวกับโปรแกรม").
Public Class FrmAbout_Eco
    Inherits System.Windows.Forms.Form
End Class
