' Keeps an audit trail for the payroll calculation settings form. It compares each setting as
' first loaded into row 0 of the "Load" table in dsLoad with the current state of the form's radio
' buttons, check boxes and text boxes. LogCheck walks the settings in a fixed order and, for each
' one that differs, calls SaveLogFile with an edit type, the old and new values and a note.
' SaveLogFile turns each call into one INSERT into PRT_LogFile and runs it through cmdExecute.
' Because the old side is read from dsLoad, LogCheck reports changes correctly only while dsLoad
' still holds the values from before the edit. Option Compare Text makes every string comparison
' and Select Case match in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Tiger

Partial Public Class frmConfigCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs at least one row in the Load table, since every read indexes Rows(0). Each coded
    ''' setting follows one pattern: map the stored code to a description, derive the new code and
    ''' description from a control, and log only when the codes differ. Several edited settings give
    ''' several log rows, one per setting, in the order below.
    ''' </summary>
    Private Sub LogCheck()
        ' TmpBoolean is never reassigned, so it stays True and serves only as the True and False
        ' case labels in the Chk30 block.
        Dim TmpBoolean As Boolean = True
        Dim TmpOldInfo As String
        Dim TmpOldStatus As String
        Dim TmpNewStatus As String
        Dim TmpNewInfo As String
        ' Appending "" turns a DBNull column into an empty string before Trim. An empty code
        ' matches none of the cases and never equals the new code, so that setting is logged as
        ' changed on every save.
        Dim TmpOldString As String = Trim((dsLoad.Tables("Load").Rows(0).Item("SalaryCal") & ""))
        ' Under Option Compare Text a stored "p" or "t" also matches these cases.
        Select Case TmpOldString
            Case "P" : TmpOldInfo = "การคิดเงินใช้ข้อมูลจากระบบเงินเดือน"
            Case "T" : TmpOldInfo = "การคิดเงินใช้ข้อมูลจากระบบเวลา"
        End Select

        ' Any state other than rdiTime checked counts as "P", so the new code is always one of the
        ' two codes even if no radio button is checked.
        If rdiTime.Checked Then
            TmpNewStatus = "T"
            TmpNewInfo = "การคิดเงินใช้ข้อมูลจากระบบเวลา"
        Else
            TmpNewStatus = "P"
            TmpNewInfo = "การคิดเงินใช้ข้อมูลจากระบบเงินเดือน"
        End If
        ' Example: stored "T" with rdiTime unchecked gives new code "P", and "T" <> "P" writes one
        ' row holding both descriptions. Stored "t" with rdiTime checked writes nothing, because
        ' the comparison ignores case.
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการคิดเงินเดือน", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("CWorkPeriod") & ""))
        Select Case TmpOldString
            Case "P" : TmpOldInfo = "ค่าจ้างตัดงวดตามระบบเงินเดือน (กรณีคิดจากระบบเวลา)"
            Case "T" : TmpOldInfo = "ค่าจ้างตัดงวดตามระบบเวลา (กรณีคิดจากระบบเวลา)"
        End Select

        ' Here the checked state maps to "P" and the unchecked state to "T", the reverse order of
        ' the salary source block above.
        If chkWorkPeriod.Checked Then
            TmpNewStatus = "P"
            TmpNewInfo = "ค่าจ้างตัดงวดตามระบบเงินเดือน (กรณีคิดจากระบบเวลา)"
        Else
            TmpNewStatus = "T"
            TmpNewInfo = "ค่าจ้างตัดงวดตามระบบระบบเวลา (กรณีคิดจากระบบเวลา)"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการนับวันทำงาน", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        ' The stored text is converted to Boolean here, such as "True" or "False". An empty or
        ' null column counts as False, as the check box shows it.
        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("Chk30") & ""))
        ' AndAlso short-circuits, so CBool is never called on an empty string.
        Dim TmpOldBoolean As Boolean = TmpOldString <> "" AndAlso CBool(TmpOldString)
        ' The first case matches False and the second matches True.
        Select Case TmpOldBoolean
            Case Not (TmpBoolean) : TmpOldInfo = "เข้าระหว่างงวด ( คิดนับหักจากฐานวันในแต่ละเดือน )"
            Case (TmpBoolean) : TmpOldInfo = "เข้าระหว่างงวด ( คิดนับหักจากฐาน30 )"
        End Select

        If chk30.Checked Then
            TmpNewInfo = "เข้าระหว่างงวด ( คิดนับหักจากฐาน30 )"
        Else
            TmpNewInfo = "เข้าระหว่างงวด ( คิดนับหักจากฐานวันในแต่ละเดือน )"
        End If
        ' This setting is compared as Booleans, not as codes, so the stored text "true" and a
        ' checked box count as equal.
        If TmpOldBoolean <> chk30.Checked Then
            SaveLogFile("-", 0, "แก้ไขการนับวันทำงาน", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If


        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("ChkRealWD") & ""))
        Select Case TmpOldString
            Case "Y" : TmpOldInfo = "ฐานการคิดค่าจ้างคิดจากจำนวนวันแต่ละงวด"
            Case "N" : TmpOldInfo = "ฐานการคิดค่าจ้างคิดจากจำนวนวันปกติ"
        End Select

        ' The stored codes for this setting are "Y" for checked and "N" for unchecked.
        If chkRealWD.Checked Then
            TmpNewStatus = "Y"
            TmpNewInfo = "ฐานการคิดค่าจ้างคิดจากจำนวนวันแต่ละงวด"
        Else
            TmpNewStatus = "N"
            TmpNewInfo = "ฐานการคิดค่าจ้างคิดจากจำนวนวันปกติ"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการคิดค่าจ้าง", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        '//ประกันสังคม
        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("SSFCal") & ""))
        Select Case TmpOldString
            Case "P" : TmpOldInfo = "ตั้งค่าประกันสังคม คิดทุกงวด"
            Case "M" : TmpOldInfo = "ตั้งค่าประกันสังคม คิดงวดสิ้นเดือน"
        End Select

        ' Checked gives "P" and anything else gives "M", the same code pair later used for tax and
        ' the fund.
        If rbSSF_CalPeriod.Checked Then
            TmpNewStatus = "P"
            TmpNewInfo = "ตั้งค่าประกันสังคม คิดทุกงวด"
        Else
            TmpNewStatus = "M"
            TmpNewInfo = "ตั้งค่าประกันสังคม คิดงวดสิ้นเดือน"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการตั้งค่าการคิดประกันสังคม", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        ' The numeric settings are compared as text. The column is trimmed but the text box is
        ' not, so "750" stored against "750.00" or "750 " on screen counts as a change. It is
        ' logged with the trimmed stored text as the old value and the raw box text as the new
        ' value.
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSFEmpPay") & "") <> txtEPay.Text Then SaveLogFile("-", 0, "แก้ไขพนักงานสะสม", Trim(dsLoad.Tables("Load").Rows(0).Item("SSFEmpPay") & ""), txtEPay.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSFComPay") & "") <> txtCPay.Text Then SaveLogFile("-", 0, "แก้ไขบริษัทสะสม", Trim(dsLoad.Tables("Load").Rows(0).Item("SSFComPay") & ""), txtCPay.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SalaryMax") & "") <> txtSalaryMax.Text Then SaveLogFile("-", 0, "แก้ไขฐานเงินเดือนไม่เกิน", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SalaryMax") & ""), txtSalaryMax.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SalaryMin") & "") <> txtSalaryMin.Text Then SaveLogFile("-", 0, "แก้ไขฐานเงินเดือนขั้นต่ำ", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SalaryMin") & ""), txtSalaryMin.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMax") & "") <> txtSSFMax.Text Then SaveLogFile("-", 0, "แก้ไขหักประกันสังคมไม่เกิน", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMax") & ""), txtSSFMax.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMin") & "") <> txtSSFMin.Text Then SaveLogFile("-", 0, "แก้ไขหักประกันสังคมขั้นต่ำ", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMin") & ""), txtSSFMin.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        ' The five overtime rate columns follow the same text comparison, one log row per
        ' differing level.
        If Trim(dsLoad.Tables("Load").Rows(0).Item("OT1") & "") <> txtOT1.Text Then SaveLogFile("-", 0, "อัตราค่าแรงโอทีระดับที่ 1", Trim(dsLoad.Tables("Load").Rows(0).Item("OT1") & ""), txtOT1.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("OT2") & "") <> txtOT2.Text Then SaveLogFile("-", 0, "อัตราค่าแรงโอทีระดับที่ 2", Trim(dsLoad.Tables("Load").Rows(0).Item("OT2") & ""), txtOT2.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("OT3") & "") <> txtOT3.Text Then SaveLogFile("-", 0, "อัตราค่าแรงโอทีระดับที่ 3", Trim(dsLoad.Tables("Load").Rows(0).Item("OT3") & ""), txtOT3.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("OT4") & "") <> txtOT4.Text Then SaveLogFile("-", 0, "อัตราค่าแรงโอทีระดับที่ 4", Trim(dsLoad.Tables("Load").Rows(0).Item("OT4") & ""), txtOT4.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("OT5") & "") <> txtOT5.Text Then SaveLogFile("-", 0, "อัตราค่าแรงโอทีระดับที่ 5", Trim(dsLoad.Tables("Load").Rows(0).Item("OT5") & ""), txtOT5.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMax_C") & "") <> txtSSFMax_C.Text Then SaveLogFile("-", 0, "แก้ไขหักประกันสังคมบริษัทไม่เกิน", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMax_C") & ""), txtSSFMax_C.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")
        If Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMin_C") & "") <> txtSSFMin_C.Text Then SaveLogFile("-", 0, "แก้ไขหักประกันสังคมบริษัทขั้นต่ำ", Trim(dsLoad.Tables("Load").Rows(0).Item("SSF_SocialMin_C") & ""), txtSSFMin_C.Text, "สถานะแก้ไข - หน้าตั้งค่าบริษัท")

        ' The stored codes for this setting are "D" when rdiDeduc is checked and "W" otherwise.
        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("CSalaryPeriod") & ""))
        Select Case TmpOldString
            Case "D" : TmpOldInfo = "คิดแบบนับหัก"
            Case "W" : TmpOldInfo = "คิดตามวันทำงานจริง"
        End Select

        If rdiDeduc.Checked Then
            TmpNewStatus = "D"
            TmpNewInfo = "คิดแบบนับหัก"
        Else
            TmpNewStatus = "W"
            TmpNewInfo = "คิดตามวันทำงานจริง"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการคิดเงินเดือน(เข้าออกระหว่างงวด)", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        '//ภาษี
        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("TaxCal") & ""))
        Select Case TmpOldString
            Case "P" : TmpOldInfo = "ตั้งค่าภาษี คิดทุกงวด"
            Case "M" : TmpOldInfo = "ตั้งค่าภาษี คิดงวดสิ้นเดือน"
        End Select

        ' Same "P"/"M" scheme as social security, read from the TaxCal column.
        If rbTax_CalPeriod.Checked Then
            TmpNewStatus = "P"
            TmpNewInfo = "ตั้งค่าภาษี คิดทุกงวด"
        Else
            TmpNewStatus = "M"
            TmpNewInfo = "ตั้งค่าภาษี คิดงวดสิ้นเดือน"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการตั้งค่าการคิดภาษี", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

        '//กองทุน
        TmpOldString = Trim((dsLoad.Tables("Load").Rows(0).Item("PFCal") & ""))
        Select Case TmpOldString
            Case "P" : TmpOldInfo = "ตั้งค่ากองทุน คิดทุกงวด"
            Case "M" : TmpOldInfo = "ตั้งค่ากองทุน คิดงวดสิ้นเดือน"
        End Select

        ' Same "P"/"M" scheme again, read from the PFCal column. This is the last setting checked.
        If rbPF_CalPeriod.Checked Then
            TmpNewStatus = "P"
            TmpNewInfo = "ตั้งค่ากองทุน คิดทุกงวด"
        Else
            TmpNewStatus = "M"
            TmpNewInfo = "ตั้งค่ากองทุน คิดงวดสิ้นเดือน"
        End If
        If TmpOldString <> TmpNewStatus Then
            SaveLogFile("-", 0, "แก้ไขการตั้งค่าการคิดกองทุน", TmpOldInfo, TmpNewInfo, "สถานะแก้ไข - หน้าตั้งค่าการคิดเงินเดือน")
        End If

    End Sub
    ''' <summary>
    ''' Writes one row per call. Every text parameter, and the UserName, ComName and CompanyNameT
    ''' values, has each single quote doubled so the value stays inside its SQL string literal. For
    ''' example, it's is written as it''s. LUP gets the current time as formatted by
    ''' ConvertDateTime, and CompanyID is inserted as it stands.
    ''' </summary>
    Sub SaveLogFile(ByVal TmpPersonCode As String, ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String, ByVal TmpMem As String)

        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , Mem , ComName , CompanyName , companyID ) values (" _
& "'" & Replace(TmpPersonCode, "'", "''") & "'  , '" & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , '" & Replace(UserName, "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  , '" & Replace(TmpMem, "'", "''") & "' , '" & Replace(ComName, "'", "''") & "'  , '" & Replace(CompanyNameT, "'", "''") & "', '" & CompanyID & "' )  "

        ' sqlStr is not local to this method, so each call overwrites the statement left by the
        ' previous call before cmdExecute runs it.
        cmdExecute(sqlStr)
    End Sub
End Class
