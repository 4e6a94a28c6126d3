' This screen's code is not in this source: Send accident charges to deductions (menu "ส่งข้อมูลการเกิดอุบัติเหตุเข้ารายการหัก").
Public Class frmSenttoDeduct
    Inherits System.Windows.Forms.Form
End Class
