' This screen's code is not in this source: Import post-processing data (F_N) (menu "Import ข้อมูลหลังประมวลผล (F_N)").
Public Class frmImportF_N
    Inherits System.Windows.Forms.Form
End Class
