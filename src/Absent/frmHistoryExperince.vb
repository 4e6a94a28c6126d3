' This screen's code is not in this source: Record prior work experience (menu "บันทึกประสบการณ์การทำงานจากที่อื่น").
Public Class frmHistoryExperince
    Inherits System.Windows.Forms.Form
End Class
