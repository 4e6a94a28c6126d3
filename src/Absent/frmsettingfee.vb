' This screen's code is not in this source: Bank-fee rate settings (menu "การตั้งค่าอัตราค่าธรรมเนียมธนาคาร").
Public Class frmsettingfee
    Inherits System.Windows.Forms.Form
End Class
