' This screen's code is not in this source: Import share-purchase amounts (menu "Import จำนวนเงินเพื่อซื้อหุ้น").
Public Class frmImportShare
    Inherits System.Windows.Forms.Form
End Class
