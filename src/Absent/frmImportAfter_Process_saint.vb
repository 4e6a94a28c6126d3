' This screen's code is not in this source: Import post-processing data (Dorravel) (menu "Import ข้อมูลหลังประมวลผล_Dorravel").
Public Class frmImportAfter_Process_saint
    Inherits System.Windows.Forms.Form
End Class
