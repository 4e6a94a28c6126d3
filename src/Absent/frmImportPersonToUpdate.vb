' This screen's code is not in this source: Import employee tax allowances (menu "Import ค่าลดหย่อนพนักงาน").
Public Class frmImportPersonToUpdate
    Inherits System.Windows.Forms.Form
End Class
