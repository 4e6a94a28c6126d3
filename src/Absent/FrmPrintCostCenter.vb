' This screen's code is not in this source: Expense group (cost centre) report (menu "รายงานกลุ่มค่าใช้จ่าย (Cost Center)").
Public Class FrmPrintCostCenter
    Inherits System.Windows.Forms.Form
End Class
