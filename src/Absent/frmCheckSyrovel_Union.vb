' This screen's code is not in this source: Check savings-cooperative data (garvevel, accumulated) (menu "ตรวจสอบข้อมูลสหกรณ์ออมทรัพย์garvevel (ยอดสะสม)").
Public Class frmCheckSyrovel_Union
    Inherits System.Windows.Forms.Form
End Class
