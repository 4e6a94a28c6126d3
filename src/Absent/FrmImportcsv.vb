' This screen's code is not in this source: Import CSV to produce certificates (letters) (menu "Import csv. File เพื่อนำเข้าข้อมูลในการออกหนังสือรับรอง").
Public Class FrmImportcsv
    Inherits System.Windows.Forms.Form
End Class
