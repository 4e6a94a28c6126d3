' This screen's code is not in this source: Graph: yearly total salary payment (menu "กราฟแสดงผลรวมการจ่ายเงินเดือนประจำปี").
Public Class frmBeforeProcessSummary
    Inherits System.Windows.Forms.Form
End Class
