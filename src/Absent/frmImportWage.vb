' This screen's code is not in this source: Import previous accumulated income (YTD) (menu "Import รายได้สะสมเดิม").
Public Class frmImportWage
    Inherits System.Windows.Forms.Form
End Class
