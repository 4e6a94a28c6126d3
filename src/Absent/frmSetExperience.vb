' This screen's code is not in this source: Set promotion rules by experience/seniority (menu "ตั้งค่าการพิจารณาจากประสบการณ์หรืออายุงาน").
Public Class frmSetExperience
    Inherits System.Windows.Forms.Form
End Class
