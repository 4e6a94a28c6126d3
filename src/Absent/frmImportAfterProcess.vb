' This screen's code is not in this source: Import post-processing data (menu "Import ข้อมูลหลังประมวลผล").
Public Class frmImportAfterProcess
    Inherits System.Windows.Forms.Form
End Class
