' This screen's code is not in this source: Export salary/bonus data (meldelio) (menu "Export Data เงินเดือน/โบนัส (meldelio)").
Public Class FrmExportExcelTep
    Inherits System.Windows.Forms.Form
End Class
