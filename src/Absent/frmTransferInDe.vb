' This screen's code is not in this source: Transfer lost goods & guarantees (menu "โอนค่าสินค้าสุญหาย และเงินค้ำประกัน").
Public Class frmTransferInDe
    Inherits System.Windows.Forms.Form
End Class
