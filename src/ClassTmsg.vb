' Supplies fixed user-interface message texts in Thai or English, one read-only property per
' message. Every getter chooses its text by comparing Lang with "T": a match returns the Thai
' wording, and any other value returns the English wording. Option Compare Text makes that
' comparison case-insensitive, so "t" also selects Thai. Nothing is cached and the class holds no
' state, so each read reflects Lang at that moment and no call order is required.
Option Compare Text

''' <summary>
''' Instances carry no fields, so any number of them return identical text for the same Lang value.
''' </summary>
Public Class ClassTmsg

    ''' <summary>
    ''' Every property below repeats this Thai-or-English pattern; a new message should follow it so
    ''' that both languages stay covered.
    ''' </summary>
    Public ReadOnly Property แจ้ง() As String
        Get
            Return If(Lang = "T", "แจ้ง", "Inform")
        End Get
    End Property

    Public ReadOnly Property เตือน() As String
        Get
            Return If(Lang = "T", "เตือน", "Alert")
        End Get
    End Property

    ''' <summary>
    ''' The English text matches that of บันทึกเสร็จเรียบร้อย, so both properties show "Save
    ''' Complete" in English while their Thai texts differ.
    ''' </summary>
    Public ReadOnly Property บันทึกข้อมูลเรียบร้อย() As String
        Get
            Return If(Lang = "T", "บันทึกข้อมูลเรียบร้อย", "Save Complete")
        End Get
    End Property

    ''' <summary>
    ''' The Thai text puts a space where the property name has an underscore.
    ''' </summary>
    Public ReadOnly Property ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล() As String
        Get
            Return If(Lang = "T", "ไม่สามารถทำการบันทึกข้อมูลได้ กรุณาตรวจสอบข้อมูล", "Can not save data! Please check the information.")
        End Get
    End Property

    Public ReadOnly Property ลบข้อมูลเรียบร้อย() As String
        Get
            Return If(Lang = "T", "ลบข้อมูลเรียบร้อย", "Deleted complete")
        End Get
    End Property

    Public ReadOnly Property พนักงาน() As String
        Get
            Return If(Lang = "T", "พนักงาน", "Employee")
        End Get
    End Property

    Public ReadOnly Property ผลการทำงาน() As String
        Get
            Return If(Lang = "T", "ผลการทำงาน", "Results of the work")
        End Get
    End Property

    Public ReadOnly Property กรุณาเลือกข้อมูล() As String
        Get
            Return If(Lang = "T", "กรุณาเลือกข้อมูล", "Please select data")
        End Get
    End Property

    ''' <summary>
    ''' ให้เรียบร้อย and เสร็จเรียบร้อย both return "Completed" in English, although their Thai
    ''' texts differ.
    ''' </summary>
    Public ReadOnly Property ให้เรียบร้อย() As String
        Get
            Return If(Lang = "T", "ให้เรียบร้อย", "Completed")
        End Get
    End Property

    Public ReadOnly Property เดือน() As String
        Get
            Return If(Lang = "T", "เดือน", "Month")
        End Get
    End Property

    Public ReadOnly Property ปี() As String
        Get
            Return If(Lang = "T", "ปี", "Year")
        End Get
    End Property

    Public ReadOnly Property งวด() As String
        Get
            Return If(Lang = "T", "งวด", "Period")
        End Get
    End Property

    Public ReadOnly Property รายการ() As String
        Get
            Return If(Lang = "T", "รายการ", "List")
        End Get
    End Property

    Public ReadOnly Property กรุณาเลือกงวดที่ต้องการประมวลผล() As String
        Get
            Return If(Lang = "T", "กรุณาเลือกงวดที่ต้องการประมวลผล", "Please select the desired process")
        End Get
    End Property

    Public ReadOnly Property กรุณาเลือกเดือนที่ต้องการประมวลผล() As String
        Get
            Return If(Lang = "T", "กรุณาเลือกเดือนที่ต้องการประมวลผล", "Please select the month you want to process")
        End Get
    End Property

    Public ReadOnly Property กรุณาเลือกปีที่ต้องการประมวลผล() As String
        Get
            Return If(Lang = "T", "กรุณาเลือกปีที่ต้องการประมวลผล", "Please select the year you want to process")
        End Get
    End Property

    Public ReadOnly Property ยังไม่ได้มีการดึงข้อมูลที่ระบบเวลา() As String
        Get
            Return If(Lang = "T", "ยังไม่ได้มีการดึงข้อมูลที่ระบบเวลา", "Do not have to retrieve the system time")
        End Get
    End Property

    Public ReadOnly Property กรุณาเลือกข้อมูลพนักงานให้เรียบร้อย() As String
        Get
            Return If(Lang = "T", "กรุณาเลือกข้อมูลพนักงานให้เรียบร้อย", "Please Completed the employee information")
        End Get
    End Property

    Public ReadOnly Property ไม่มีข้อมูลจากระบบเวลา() As String
        Get
            Return If(Lang = "T", "ไม่มีข้อมูลจากระบบเวลา", "No information from the system time")
        End Get
    End Property

    ''' <summary>
    ''' The English text of this question, like the other question texts below, ends with "Yes or
    ''' No", so the choice is spelled out in the message itself.
    ''' </summary>
    Public ReadOnly Property คุณต้องการดึงข้อมูลจากระบบเวลาใช่หรือไม่() As String
        Get
            Return If(Lang = "T", "คุณต้องการดึงข้อมูลจากระบบเวลาใช่หรือไม่", "You want to retrieve data from the system Yes or No")
        End Get
    End Property

    Public ReadOnly Property ดึงข้อมูลเรียบร้อย() As String
        Get
            Return If(Lang = "T", "ดึงข้อมูลเรียบร้อย", "Complete retrieved")
        End Get
    End Property

    ''' <summary>
    ''' Unlike the save-failure message above, the Thai text keeps the underscore from the property
    ''' name, and the English text contains " _ ".
    ''' </summary>
    Public ReadOnly Property ไม่สามารถทำการดึงข้อมูลได้_กรุณาตรวจสอบข้อมูล() As String
        Get
            Return If(Lang = "T", "ไม่สามารถทำการดึงข้อมูลได้_กรุณาตรวจสอบข้อมูล", "Can not to retrieve information _ please check")
        End Get
    End Property

    Public ReadOnly Property มีการประมวลผลแล้วคุณต้องการประมวลผลซ้ำใช่ไม่() As String
        Get
            Return If(Lang = "T", "มีการประมวลผลแล้วคุณต้องการประมวลผลซ้ำใช่ไม่", "The process then repeats, do you want to process")
        End Get
    End Property

    ''' <summary>
    ''' The Thai text ends with a trailing space and the English text does not, so text joined after
    ''' it is separated only in Thai.
    ''' </summary>
    Public ReadOnly Property ประมวลผลเรียบร้อย() As String
        Get
            Return If(Lang = "T", "ประมวลผลเรียบร้อย ", "Processed complete")
        End Get
    End Property

    Public ReadOnly Property มีการแก้ไขข้อมูล_ต้องการเปลี่ยนแปลงข้อมูลแก้ไข() As String
        Get
            Return If(Lang = "T", "มีการแก้ไขข้อมูล ต้องการเปลี่ยนแปลงข้อมูลแก้ไข", "Have edit data. Want to change the information")
        End Get
    End Property

    Public ReadOnly Property บันทึกเสร็จเรียบร้อย() As String
        Get
            Return If(Lang = "T", "บันทึกเสร็จเรียบร้อย", "Save Complete")
        End Get
    End Property

    Public ReadOnly Property คุณต้องการที่เปิดไฟล์หรือไม่() As String
        Get
            Return If(Lang = "T", "คุณต้องการที่เปิดไฟล์หรือไม่", "Do you want to open the file Yes or No")
        End Get
    End Property

    Public ReadOnly Property ข้อความ() As String
        Get
            Return If(Lang = "T", "ข้อความ", "Message")
        End Get
    End Property

    Public ReadOnly Property ไม่สามารถเปิดไฟล์ได้() As String
        Get
            Return If(Lang = "T", "ไม่สามารถเปิดไฟล์ได้", "Can not open file")
        End Get
    End Property

    Public ReadOnly Property คำเตือน() As String
        Get
            Return If(Lang = "T", "คำเตือน", "Warning")
        End Get
    End Property

    Public ReadOnly Property ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงือนไขผิดพลาด() As String
        Get
            Return If(Lang = "T", "ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงือนไขผิดพลาด", "Can not export data because of error condition")
        End Get
    End Property

    ''' <summary>
    ''' Neither this text nor ส่งระบบเงินเดือนใช่หรือไม่ has leading or trailing spaces in either
    ''' language, so anything joined to them must supply its own spacing.
    ''' </summary>
    Public ReadOnly Property คุณต้องการที่จะโอน() As String
        Get
            Return If(Lang = "T", "คุณต้องการที่จะโอน", "Do you want to transfer")
        End Get
    End Property

    Public ReadOnly Property ส่งระบบเงินเดือนใช่หรือไม่() As String
        Get
            Return If(Lang = "T", "ส่งระบบเงินเดือนใช่หรือไม่", "Send payroll system Yes or No")
        End Get
    End Property

    Public ReadOnly Property เสร็จเรียบร้อย() As String
        Get
            Return If(Lang = "T", "เสร็จเรียบร้อย", "Completed")
        End Get
    End Property

    ''' <summary>
    ''' The three status texts, for add, modify and normal, share the สถานะ prefix in Thai and end
    ''' in "status" in English.
    ''' </summary>
    Public ReadOnly Property สถานะเพิ่ม() As String
        Get
            Return If(Lang = "T", "สถานะเพิ่ม", "Add status")
        End Get
    End Property

    Public ReadOnly Property สถานะแก้ไข() As String
        Get
            Return If(Lang = "T", "สถานะแก้ไข", "Modify status")
        End Get
    End Property

    Public ReadOnly Property สถานะปกติ() As String
        Get
            Return If(Lang = "T", "สถานะปกติ", "Normal status")
        End Get
    End Property

    ''' <summary>
    ''' The Thai text ends with "ครั้งที่ " and a trailing space, so a count appended to it stays
    ''' separated. The English text ends in "that" with no trailing space.
    ''' </summary>
    Public ReadOnly Property ไม่สามารถเข้าระบบได้Lock() As String
        Get
            Return If(Lang = "T", "ไม่สามารถเข้าระบบได้ เนื่องจากรหัส หรือ ชื่อผู้ใช้ผิด ครั้งที่ ", "Can not access the system. Because of the wrong password or user name that")
        End Get
    End Property
    ''' <summary>
    ''' The Thai text contains a double space before ผิดเท่ากับ, and neither language ends with a
    ''' space, so a number appended directly would touch the last word.
    ''' </summary>
    Public ReadOnly Property ผิดเกิน_ระบบจะทำการ_lock() As String
        Get
            Return If(Lang = "T", "ระบบจะทำการ lock ไม่ให้เข้าระบบได้เมื่อ  ผิดเท่ากับ", "The system will lock the login when wrong equal")
        End Get
    End Property
    ''' <summary>
    ''' The Thai text ends with a space and the English "Time" has none, so the same surrounding
    ''' text gets different spacing in each language.
    ''' </summary>
    Public ReadOnly Property ครั้ง() As String
        Get
            Return If(Lang = "T", "ครั้ง ", "Time")
        End Get
    End Property
    ''' <summary>
    ''' The property name is spelled ระบจะทำการlockUser while its Thai text reads ระบบจะทำการ;
    ''' callers must use the name exactly as written.
    ''' </summary>
    Public ReadOnly Property ระบจะทำการlockUser() As String
        Get
            Return If(Lang = "T", "ระบบจะทำการ Lock User นี้เนื่องจากใส่รหัสผิด ตามที่กำหนด", "Lock User will be required due to incorrect")
        End Get
    End Property
    ''' <summary>
    ''' The property name ends in "lok" while both texts contain "lock"; renaming it means updating
    ''' every caller.
    ''' </summary>
    Public ReadOnly Property userนี้โดนlok() As String
        Get
            Return If(Lang = "T", "รหัสผู้ใช้นี้ โดน lock", "Username is lock")
        End Get
    End Property

    Public ReadOnly Property ผู้ใช้ไม่ถูกต้อง() As String
        Get
            Return If(Lang = "T", "ผู้ใช้ไม่ถูกต้อง", "User name is not correct")
        End Get
    End Property

    Public ReadOnly Property รหัสผ่านไม่ถูกต้อง() As String
        Get
            Return If(Lang = "T", "รหัสผ่านไม่ถูกต้อง", "Password is not correct")
        End Get
    End Property
    ''' <summary>
    ''' Together with ผู้ใช้ไม่ถูกต้อง and รหัสผ่านไม่ถูกต้อง, this forms the set of credential
    ''' error texts, each a full sentence with no trailing space in either language.
    ''' </summary>
    Public ReadOnly Property ยืนยันรหัสผ่านไม่ถูกต้อง() As String
        Get
            Return If(Lang = "T", "ยืนยันรหัสผ่านไม่ถูกต้อง", "Confirm password is incorrect")
        End Get
    End Property

End Class
