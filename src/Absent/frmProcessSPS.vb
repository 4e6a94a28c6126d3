' This screen's code is not in this source: Calculate wages (labour rate) (menu "คำนวณเงินได้(อัตราแรง)").
Public Class frmProcessSPS
    Inherits System.Windows.Forms.Form
End Class
