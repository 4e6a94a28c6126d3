' Imports remarks for payroll slips from a comma-separated text file into PRT_Remarktmp_Slip for
' the selected period, month and year. Each line's employee code is looked up in PNT_Person for
' the current company. A matched code updates that person's existing remark row or adds a new one,
' and the row is saved at once. Codes with no match are written to Person_ERR.txt, which opens in
' Notepad after the run.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'เพิ่ม Remark บนสลิป PRT_Remarktmp
        'เลือก เดือน งวด ปี 
        'เลือกไฟล์  text ที่download มาจก e-mailของผู้ใช้

        Dim FN As String = (Application.StartupPath & "\" & "Person_ERR.txt")
        ' With Option Compare Text the padded string is compared to the number 0 as a value, so a
        ' month value of 0 becomes "00" and is rejected.
        If Trim(mccMonth.Value).PadLeft(2, "0") = 0 Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Trim(ccmPeriod.Text).PadLeft(2, "0") = 0 Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Trim(ccmYear.Value.Year) = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            OpenFileDialog1.InitialDirectory = "c:\"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim fs As FileStream = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
                Dim sr As StreamReader = New StreamReader(fs)

                Try

                    If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", vbYesNo, "") = vbYes Then
                        ' The error list is overwritten on each run and uses the system's default
                        ' ANSI encoding.
                        W1 = New StreamWriter(FN, False, System.Text.Encoding.Default)

                        Dim line As String = "รหัสพนักงานที่ไม่พบในระบบ"
                        Call File_WriteLine(line)
                        Dim SearchStr() As String
                        Dim RefNo As Long, c As String
                        daRe = New Mydata(adoConn)

                        ' Peek returns -1 only at the end of the stream, so every line is read,
                        ' blank ones included.
                        Do While sr.Peek() > -1
                            line = sr.ReadLine()
                            ' Field 0 is the employee code and field 1 the remark. A remark that
                            ' contains a comma is cut at its first comma; a line with the code alone
                            ' gets an empty remark.
                            SearchStr = (line & ",").Split(",")
                            ' Doubling apostrophes keeps the code inside the SQL literal. Only the
                            ' first matching person is used below.
                            sql = "select PersonID,PersonCode from PNT_Person where PersonCode='" & SearchStr(0).Replace("'", "''") & "' and CompanyID='" & CompanyID & "'" & WherePersonStatus1
                            Try
                                ' Clear throws when ds has no Person table yet, as on the first
                                ' pass; the empty Catch lets the lookup go on.
                                ds.Tables("Person").Clear()
                            Catch ex As Exception
                            End Try
                            da.GetDataset(ds, sql, "Person")
                            If ds.Tables("Person").Rows.Count <> 0 Then
                                dr = ds.Tables("Person").Rows(0)
                                RefNo = ds.Tables("Person").Rows(0).Item("PersonID")
                                'เรียก remark เดิมที่เคยมี มาแก้ไข เพิ่มเติม
                                sql = "select * from PRT_Remarktmp_Slip where PersonID='" & dr("PersonID") & "' and Remarktmp_Period='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "' and Remarktmp_Month='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and Remarktmp_Year='" & ccmYear.Value.Year & "' and CompanyID=" & CompanyID

                                Try
                                    ds.Tables("PRT_Remarktmp").Clear()
                                Catch ex As Exception

                                End Try
                                daRe.GetDataset(ds, sql, "PRT_Remarktmp")

                                ' An existing row keeps the remark as read, while a new row gets
                                ' it trimmed.
                                If ds.Tables("PRT_Remarktmp").Rows.Count <> 0 Then
                                    dr = ds.Tables("PRT_Remarktmp").Rows(0)
                                    c = SearchStr(1)
                                    dr("TmpRemark") = c
                                    dr("UID") = UserName
                                    dr("DT") = ConvertDateTime(Now)
                                Else
                                    dr = ds.Tables("PRT_Remarktmp").NewRow
                                    dr("PersonID") = RefNo
                                    dr("Remarktmp_Period") = Trim(ccmPeriod.Text).PadLeft(2, "0")
                                    dr("Remarktmp_Month") = Trim(mccMonth.Value).PadLeft(2, "0")
                                    dr("Remarktmp_Year") = ccmYear.Value.Year
                                    dr("CompanyID") = CompanyID
                                    dr("UID") = UserName
                                    dr("DT") = ConvertDateTime(Now)
                                    c = Trim(SearchStr(1))
                                    dr("TmpRemark") = c
                                    ds.Tables("PRT_Remarktmp").Rows.Add(dr)
                                End If
                                ' Ends any pending edit through the form's binding before the
                                ' adapter writes the table.
                                Me.BindingContext(ds, "PRT_Remarktmp").EndCurrentEdit()
                                ' Each person is saved as it is reached, so rows already saved
                                ' stay saved if a later line throws.
                                daRe.Update(ds, "PRT_Remarktmp")

                                ' A failure while logging is ignored so it does not stop the
                                ' import.
                                Try
                                    SaveLogFile(Trim(SearchStr(0)) & "", 0, "Import Remark Slip", "", dr("TmpRemark"), "Import Remark Slip- ปี" & ccmYear.Value.Year & " เดือน" & Trim(mccMonth.Value).PadLeft(2, "0") & " งวด " & Trim(ccmPeriod.Text).PadLeft(2, "0") & "")
                                Catch ex As Exception
                                End Try
                            Else
                                ' The trimmed code goes into the error list.
                                Call File_WriteLine(Trim(SearchStr(0)))
                            End If
                        Loop
                        ' Reached only when every line has been processed without an exception.
                        MessageBox.Show("บันทึกเรียบร้อย", "ผลการทำงาน")
                    End If

                Catch ex As Exception
                    ' Any exception ends the loop here, leaving the remaining lines unread.
                    MessageBox.Show("ไม่สามารถบันทึกได้", "ผลการทำงาน")
                Finally
                    ' Runs on both success and failure; the error file writer is closed separately
                    ' below.
                    sr.Close()
                    fs.Close()
                End Try

            End If
            ' After a Yes answer W1 is still open here, so the error list is closed and shown even
            ' when the import stopped early.
            If Not W1 Is Nothing Then
                W1.Close()
                W1 = Nothing
                Process.Start("notepad.exe", Application.StartupPath & "\" & "Person_ERR.txt")
            End If

        End If
    End Sub
End Class
