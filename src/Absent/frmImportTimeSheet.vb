' This screen's code is not in this source: Import pre-processing data (.csv) (menu "Import ข้อมูลก่อนการประมวลผล (.csv)").
Public Class frmImportTimeSheet
    Inherits System.Windows.Forms.Form
End Class
