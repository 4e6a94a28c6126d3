' This screen's code is not in this source: Confirm data changes (menu "ยืนยันการปรับปรุงข้อมูล").
Public Class frmComfirmResign2
    Inherits System.Windows.Forms.Form
End Class
