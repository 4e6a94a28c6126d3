''' <summary>
''' The standard messages of the record screens (App.msgBoxNew), in the language of Lang, with
''' the texts of ClassTmsg and ModuleLang. The members are Shared, so the screens reach them both
''' through App.msgBoxNew and through the class name.
''' </summary>
Public Class msgBoxNew

    Private Shared Function TE(ByVal thai As String, ByVal english As String) As String
        Return If(Lang = "E", english, thai)
    End Function

    Public Shared Sub msgSaveComplete()
        MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Shared Sub msgSaveUnComplete()
        MessageBox.Show(Tmsg.ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Shared Sub msgDeleteComplete()
        MessageBox.Show(Tmsg.ลบข้อมูลเรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Shared Sub msgDoNotDelete()
        MessageBox.Show(TE("ข้อมูลนี้ถูกใช้อยู่ ไม่สามารถลบได้", "Data is used !!! Can not delete"), Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Asks to confirm a delete; True for Yes.</summary>
    Public Shared Function msgChkDelete() As Boolean
        Return MessageBox.Show(TE("ต้องการลบข้อมูล Record นี้ใช่ หรือไม่", "Do you want to delete this record?"), TE("ยืนยัน", "Confirm"), _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>Tells that a required field is empty; returns False, so the caller stops.</summary>
    Public Shared Function msgChkData(ByVal FieldName As String) As Boolean
        MessageBox.Show(TE("กรุณาตรวจสอบข้อมูล : ", "Please check your data : ") & FieldName, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    ''' <summary>Tells that the search found nothing; returns False, so the caller stops.</summary>
    Public Shared Function msgSearchNotFound() As Boolean
        MessageBox.Show(TE("ไม่พบข้อมูล", "Data not found"), Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

End Class
