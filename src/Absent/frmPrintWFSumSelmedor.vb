' This screen's code is not in this source: Monthly loan balance summary (menu "รายงานสรุปยอดเงินกู้แต่ละเดือน").
Public Class frmPrintWFSumSelmedor
    Inherits System.Windows.Forms.Form
End Class
