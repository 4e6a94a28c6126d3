' This screen's code is not in this source: Check outstanding debts of employees resigning mid-period (menu "ตรวจสอบเงินค้างชำระสำหรับพนักงานลาออกระหว่างงวด").
Public Class frmCheckOverdue
    Inherits System.Windows.Forms.Form
    Public cmbYear As New ComboBox
    Public cmbMonth As New ComboBox
    Public cmbPeriod As New ComboBox
    Public chkExpResign As String
    Public chkshowE As String
End Class
