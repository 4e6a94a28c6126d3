' Fills the shared Msg slots 1 to 16 with user-facing texts in English or Thai, chosen by Lang. A
' slot holds the same message in both languages, so callers index Msg by number. Run LoadLang
' before Msg is read, and again after Lang changes.
Option Compare Text
Option Explicit On
Option Strict On
Module ModuleLang
  Public Sub LoadLang()
    ' Option Compare Text makes this test ignore case; any other value selects Thai.
    If Lang = "E" Then
      Msg(1) = "Notify"
      Msg(2) = "Alert"
      Msg(3) = "Save completed"
      Msg(4) = "Save Failed,Please check Data"
      Msg(5) = "Delete data completed"
      Msg(6) = "Default data error"
      Msg(7) = "Please set the display"
      Msg(8) = "Please select Data"
      Msg(9) = "completely"
      Msg(10) = "Data is used !!! Can not delete"
      Msg(11) = "Results of the work"
      Msg(12) = "Month"
      Msg(13) = "Year"
      Msg(14) = "Period"
      Msg(15) = "income/deduction"
      Msg(16) = "Please check your data"
    Else
      Msg(1) = "แจ้ง"
      Msg(2) = "เตือน"
      Msg(3) = "บันทึกข้อมูลเรียบร้อย"
      Msg(4) = "ไม่สามารถทำการบันทึกข้อมูลได้ กรุณาตรวจสอบข้อมูล"
      Msg(5) = "ลบข้อมูลเรียบร้อย"
      Msg(6) = "การบันทึกข้อมูลเริ่มต้นผิดพลาด"
      Msg(7) = "กรุณาตั้งค่าที่การแสดง"
      Msg(8) = "กรุณาเลือกข้อมูล"
      Msg(9) = "ให้เรียบร้อย"
      Msg(10) = "ข้อมูลนี้ถูกใช้อยู่ ไม่สามารถลบได้"
      Msg(11) = "ผลการทำงาน"
      Msg(12) = "เดือน"
      Msg(13) = "ปี"
      Msg(14) = "งวด"
      Msg(15) = "รายการได้/รายการหัก"
      Msg(16) = "กรุณาตรวจสอบการเลือกข้อมูล"
    End If
  End Sub
End Module
