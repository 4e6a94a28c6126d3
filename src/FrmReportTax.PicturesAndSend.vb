' Encodes images as JPEG byte arrays, optionally scaled to a fixed height, and password-protects
' PDFs. It also marshals list box and label updates onto the UI thread and reads company and
' report send settings from the database. btnSave_Click drives the send: it checks the inputs,
' then calls getMonth, GetTMP_RptPelteno and Num in that order, because each one fills form fields
' (txtMonth, txtRPT_ID, lblNum) that the next query reads. The queries share sql2 and the dsName2
' DataSet, each under its own table name. Option Compare Text makes every string "=" and Select
' Case test here case-insensitive, so "pelteno" matches "Pelteno".
Option Compare Text
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by GetTMP_RptPelteno; btnSave_Click stops the send while it is False.
    ''' </summary>
    Private rptPeltenoSettingsOk As Boolean = False

    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    Private f As Func(Of String, Object)
    Private c As Func(Of String, Object)
    ''' <summary>
    ''' Read from the settings row by GetTMP_RptPelteno and used as the RPT_ID filter in every
    ''' TMP_PayrollPelteno query.
    ''' </summary>
    Dim txtRPT_ID As Integer
    Dim sql1, sql2 As String
    Private chkRPT_Code, chkY As String

    ''' <summary>
    ''' Called off the UI thread, it re-runs itself through the delegate field f via Invoke, which
    ''' blocks until the UI thread has added the entry. It returns Nothing in both branches so it
    ''' fits a Func(Of String, Object).
    ''' </summary>
    Public Function AddListBox(ByVal stateInfo As String) As Object

        If Me.InvokeRequired Then
            Me.Invoke(f, New Object() {stateInfo})
        Else
            Me.ListBox1.Items.Add("Thread : " & stateInfo & " time " & Now())
        End If

        Return Nothing

    End Function

#Region "AddListLabel"
    ''' <summary>
    ''' Same thread marshalling as AddListBox, through the delegate field c, but it replaces the
    ''' label text instead of appending.
    ''' </summary>
    Public Function AddLabel(ByVal st1 As String) As Object
        If Me.InvokeRequired Then
            Me.Invoke(c, New Object() {st1})
        Else
            Me.Label31.Text = st1
        End If
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' FileMode.CreateNew throws if outputFile already exists, so the target path must be new. The
    ''' Finally closes the reader even when encryption fails. True selects 128-bit strength, and
    ''' password is the password needed to open the output.
    ''' </summary>
    Private Sub AddPasswordToPDF(ByVal sourceFile As String, ByVal outputFile As String, ByVal password As String)
        Dim reader As New iTextSharp.text.pdf.PdfReader(sourceFile)
        Try
            iTextSharp.text.pdf.PdfEncryptor.Encrypt(reader, New FileStream(outputFile, FileMode.CreateNew), True, password, Nothing, 2052)
        Finally
            reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Encodes im11_ as JPEG and returns the raw bytes boxed as Object.
    ''' </summary>
    Function SavePicture_1() As Object
        Dim p() As Byte
        Dim mstream As New System.IO.MemoryStream
        im11_.Save(mstream, System.Drawing.Imaging.ImageFormat.Jpeg)
        ' ToArray gives only the bytes written, the real JPEG size.
        p = mstream.ToArray()
        mstream.Close()
        Return p
    End Function


    ''' <summary>
    ''' Same as SavePicture_1, but for im1_.
    ''' </summary>
    Function SavePicture_() As Object
        Dim p() As Byte
        Dim mstream As New System.IO.MemoryStream
        im1_.Save(mstream, System.Drawing.Imaging.ImageFormat.Jpeg)
        p = mstream.ToArray()
        mstream.Close()
        Return p
    End Function
    ''' <summary>
    ''' Returns DBNull.Value when xPic is Nothing, is not a byte array (the cast throws), is empty,
    ''' or fails to decode, so callers can store the result directly. A height over 150 is scaled to
    ''' 150 with the aspect ratio kept. For example, 400x300 gives w = 150*400/300 = 200, so
    ''' 200x150. Images 150 or less tall are re-encoded as JPEG at their own size.
    ''' </summary>
    Private Function SavePicture(ByVal xPic As Object) As Object
        'บันทึกรูปภาพ ลง database
        Dim b() As Byte
        Dim mstream As System.IO.MemoryStream
        Dim myimage As Bitmap
        Try
            b = xPic
            If b.Length = 0 Then Return System.DBNull.Value
        Catch ex As Exception
            Return System.DBNull.Value
        End Try

        Try
            mstream = New System.IO.MemoryStream(b)
            Dim mstream2 As System.IO.MemoryStream = New System.IO.MemoryStream
            myimage = New Bitmap(mstream)
            ' resize the image
            If (myimage.Height > 150) Then
                ' The width is computed in Double before CInt, so fractional widths round instead
                ' of truncating.
                Dim w As Double = (150 * myimage.Width) / myimage.Height
                Using srcImage As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                    Using imInput As Bitmap = New Bitmap(srcImage, CInt(w), 150)
                        imInput.Save(mstream2, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End Using
            Else
                myimage.Save(mstream2, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
            myimage.Dispose()
            b = mstream2.ToArray()
            mstream2.Close()
        Catch ex As Exception
            Return System.DBNull.Value
        End Try
        Return b
    End Function


    ''' <summary>
    ''' Same as SavePicture, but the target height is 50. For example, 400x300 gives w = 50*400/300
    ''' = 66.67, which CInt rounds to 67, so 67x50.
    ''' </summary>
    Private Function SavePicture1(ByVal xPic As Object) As Object
        'บันทึกรูปภาพ ลง database
        Dim b() As Byte
        Dim mstream As System.IO.MemoryStream
        Dim myimage As Bitmap
        Try
            b = xPic
            If b.Length = 0 Then Return System.DBNull.Value
        Catch ex As Exception
            Return System.DBNull.Value
        End Try

        Try
            mstream = New System.IO.MemoryStream(b)
            Dim mstream2 As System.IO.MemoryStream = New System.IO.MemoryStream
            myimage = New Bitmap(mstream)
            ' resize the image
            If (myimage.Height > 50) Then
                Dim w As Double = (50 * myimage.Width) / myimage.Height
                Using srcImage As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                    Using imInput As Bitmap = New Bitmap(srcImage, CInt(w), 50)
                        imInput.Save(mstream2, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End Using
            Else
                myimage.Save(mstream2, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
            myimage.Dispose()
            b = mstream2.ToArray()
            mstream2.Close()
        Catch ex As Exception
            Return System.DBNull.Value
        End Try
        Return b
    End Function

    Dim da1 As New Mydata(adoConn)
    Dim ds1 As DataSet
    Dim txtCompany As String

    ''' <summary>
    ''' Clearing first keeps the refill from appending to the old rows. The empty Catch covers the
    ''' case where the table does not exist yet. If no company row matches, txtCompany keeps its
    ''' earlier value.
    ''' </summary>
    Public Sub GetCom()
        Try
            ds1.Tables("COM_Company").Clear()
        Catch ex As Exception
        End Try
        sql1 = "SELECT * FROM  COM_Company" & _
                " WHERE    ID_Company = " & CompanyID
        da1.GetDataset(ds1, sql1, "COM_Company")

        If ds1.Tables("COM_Company").Rows.Count = 0 Then
            Exit Sub
        Else
            txtCompany = ""
            ' Joins the trimmed Company_Code and Company_NameE with no separator. The & "" turns
            ' null column values into empty strings.
            txtCompany = Trim(ds1.Tables("COM_Company").Rows(0).Item("Company_Code") & "") & Trim(ds1.Tables("COM_Company").Rows(0).Item("Company_NameE") & "")
        End If
    End Sub

    Dim txtMonth As String
    ''' <summary>
    ''' Converts the Thai month name in mccMonth into a two-digit string such as "09". Text that
    ''' matches no case leaves txtMonth unchanged, so the queries reuse the last month or an unset
    ''' value.
    ''' </summary>
    Public Sub getMonth()

        Select Case mccMonth.Text
            Case "มกราคม"
                txtMonth = "01"
            Case "กุมภาพันธ์"
                txtMonth = "02"
            Case "มีนาคม"
                txtMonth = "03"
            Case "เมษายน"
                txtMonth = "04"
            Case "พฤษภาคม"
                txtMonth = "05"
            Case "มิถุนายน"
                txtMonth = "06"
            Case "กรกฏาคม"
                txtMonth = "07"
            Case "สิงหาคม"
                txtMonth = "08"
            Case "กันยายน"
                txtMonth = "09"
            Case "ตุลาคม"
                txtMonth = "10"
            Case "พฤศจิกายน"
                txtMonth = "11"
            Case "ธันวาคม"
                txtMonth = "12"

        End Select
    End Sub

    Dim daName2 As New Mydata(adoConn)
    Dim dsName2 As New DataSet
    Dim txtRPT_PathAttach, txtRPT_Code, txtRPT_Spath As String
    Public Sub GetTMP_RptPelteno()
        ' Cleared first, so any early exit below leaves the send blocked.
        rptPeltenoSettingsOk = False
        Try
            dsName2.Tables("TMP_RptPelteno").Clear()
        Catch ex As Exception
        End Try
        ' Single quotes are doubled so a code with an apostrophe stays inside the SQL literal.
        ' Only the first matching row is used.
        sql2 = "select * from TMP_RptPelteno where RPT_StatusSend = 1 and  rpt_code ='" & Replace(Trim(chkRPT_Code & ""), "'", "''") & "'"
        daName2.GetDataset(dsName2, sql2, "TMP_RptPelteno")
        If dsName2.Tables("TMP_RptPelteno").Rows.Count <> 0 Then
            txtRPT_ID = Val("" & dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_ID") & "")
            txtRPT_Code = Trim("" & dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_Code") & "")
            txtRPT_PathAttach = Trim("" & dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_PathAttach") & "")
            txtRPT_Spath = Trim("" & dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_Spath") & "")

            ' A missing report code stops here with the flag still False. A missing attach path
            ' only warns and still sets the flag. Report names other than these two get no checks
            ' at all.
            Select Case rpt_Name
                Case "รายงานสปส.1-10"
                    If txtRPT_Code = "" Then
                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงาน  1-10 ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Exit Sub
                    Else
                        If txtRPT_PathAttach = "" Then
                            MessageBox.Show("กรุณาตั้งค่า Path 1-10  ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Else
                        End If
                    End If
                Case "รายงานภงด. 1"
                    If txtRPT_Code = "" Then
                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงาน Tax(ภงด.1) ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Exit Sub
                    Else
                        If txtRPT_PathAttach = "" Then
                            MessageBox.Show("กรุณาตั้งค่า Path Tax(ภงด.1) ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Else
                        End If
                    End If
                Case Else
            End Select
            rptPeltenoSettingsOk = True
        Else
            ' No active settings row for the code: the flag stays False.
            MessageBox.Show("กรุณาตั้งค่า Path บน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub
    ''' <summary>
    ''' Refreshes lblNum through Num, then refuses the send if a FINAL row already exists for the
    ''' same report, year, month, period and company. Only the two named reports are refused; any
    ''' other report goes on to load the SND rows into the "TMP_PayrollPelteno" table.
    ''' </summary>
    Public Sub getTMP_PayrollPelteno()
        lblNum.Text = ""
        Num()
        Try
            dsName2.Tables("chkFINAL").Clear()
        Catch ex As Exception
        End Try
        ' The period is padded to two digits, so "3" matches a stored "03".
        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'FINAL' and WP_Year ='" & Replace(chkY & "", "'", "''") & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "chkFINAL")
        If dsName2.Tables("chkFINAL").Rows.Count <> 0 Then
            Select Case rpt_Name
                Case "รายงานสปส.1-10"
                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร 1-10 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                Case "รายงานภงด. 1"
                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร ภงด.1 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                Case Else
            End Select
        End If
        Try
            dsName2.Tables("TMP_PayrollPelteno").Clear()
        Catch ex As Exception
        End Try
        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY & "", "'", "''") & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "TMP_PayrollPelteno")

    End Sub

    ''' <summary>
    ''' Aggregate MAX with no GROUP BY always returns one row, so Rows(0) exists. With no SND rows
    ''' the value is null, and Val("") gives 0, so lblNum shows "0".
    ''' </summary>
    Public Sub Num()
        Try
            dsName2.Tables("Num").Clear()
        Catch ex As Exception
        End Try
        sql2 = "select  max (WP_NumSend) as Num from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY & "", "'", "''") & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "Num")
        lblNum.Text = Val("" & dsName2.Tables("Num").Rows(0).Item("Num") & "")
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The whole send only runs for these two customer values, compared case-insensitively.
        If ChkCust = "Pelteno" Or ChkCust = "outsource" Then
            ' lblNum is empty only until Num has first run, since Num always writes a number into
            ' it.
            If lblNum.Text = "" Then
                MessageBox.Show("กรุณากดปุ่ม ภาพก่อนพิมพ์  เพื่อหาข้อมูลเอกสารล่าสุด!!!!!", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
            If mccMonth.Text = "" Then
                If ModulClass.Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก เดือน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    MessageBox.Show("Please select a month", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
                Exit Sub
            End If
            If ccmPeriod.Text = "" Then
                If ModulClass.Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก งวด", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    MessageBox.Show("Please select a Period", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
                Exit Sub
            End If
            If ccmYear.Text = "" Then
                If ModulClass.Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก ปี", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    MessageBox.Show("Please select a year", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
                Exit Sub
            End If
            ' Order matters: getMonth sets txtMonth and GetTMP_RptPelteno sets txtRPT_ID, and both
            ' feed Num and the query below.
            getMonth()
            GetTMP_RptPelteno()
            If Not rptPeltenoSettingsOk Then Exit Sub
            Num()
            ' Looks for an ERR row on the latest send number (from Num) whose OpenErorStatus is
            ' still 0. Such a row blocks the send for the two named reports.
            sql2 = "select * from TMP_PayrollPelteno where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & " and WP_Status = 'ERR' and WP_Year ='" & Replace(chkY & "", "'", "''") & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and WP_Company = " & CompanyID & " and  OpenErorStatus = 0"
            Try
                dsName2.Tables("chkOpenErorStatus").Clear()
            Catch ex As Exception

            End Try
            daName2.GetDataset(dsName2, sql2, "chkOpenErorStatus")
            If dsName2.Tables("chkOpenErorStatus").Rows.Count <> 0 Then
                ' This Select Case has no Case Else, so any other report name with a matching ERR
                ' row still reaches GetPDF_New.
                Select Case rpt_Name
                    Case "รายงานสปส.1-10"
                        MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติเอกสาร 1-10 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Exit Sub
                    Case "รายงานภงด. 1"
                        MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติเอกสาร ภงด. 1 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Exit Sub
                End Select
            End If
            GetPDF_New()
        End If

    End Sub
End Class
