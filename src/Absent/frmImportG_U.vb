' This screen's code is not in this source: Import lost-goods list (menu "Import รายการสินค้าสูญหาย").
Public Class frmImportG_U
    Inherits System.Windows.Forms.Form
End Class
