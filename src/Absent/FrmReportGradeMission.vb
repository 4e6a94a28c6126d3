' This screen's code is not in this source: Grade distribution report (count/%) (menu "รายงานแยกเกรดตามจำนวน/แยกตาม(%)").
Public Class FrmReportGradeMission
    Inherits System.Windows.Forms.Form
    Public rpt_Name As String
End Class
