' This screen's code is not in this source: Set recurring income tied to position (Obnedor) (menu "ตั้งค่ารายการได้ประจำผูกกับตำแหน่ง (Obnedor)").
Public Class frmIncomePosition
    Inherits System.Windows.Forms.Form
End Class
