' Builds the bank payment report as a password-protected PDF, uploads it to an FTP folder and
' records the send in TMP_PayrollPelteno. btnSave_Click checks the inputs and loads the report
' settings through GetTMP_RptPelteno, which sets rptPeltenoSettingsOk. It then blocks the send if
' unopened error rows exist, and only then calls GetPDF_New. GetPDF_New fills the Crystal report,
' encrypts it with iTextSharp, uploads it, and then calls SaveTMP_PayrollPelteno to insert the
' send row. The file name and the stored send number both use lblNum plus one, so lblNum must hold
' the last send number before the chain starts.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text.pdf
Imports System.Data
Imports System.Data.OleDb
Imports System.Net


Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by GetTMP_RptPelteno, and True only when a settings row was found and passed the
    ''' per-report checks; btnSave_Click stops on False for the non-outsource path.
    ''' </summary>
    Private rptPeltenoSettingsOk As Boolean = False


    ''' <summary>
    ''' Server-side path of the uploaded PDF, built in GetPDF_New from RPT_Spath and stored as
    ''' RPT_PathAttach by SaveTMP_PayrollPelteno.
    ''' </summary>
    Dim SPath As String
    ''' <summary>
    ''' Server-side path of the extra bank file when the bank is SAPH2H, otherwise empty; stored as
    ''' RPT_BankPathAttach.
    ''' </summary>
    Dim SPathW As String
    Dim rptDocument As ReportClass
    ''' <summary>
    ''' Year prefix of the uploaded file name and the year used by the duplicate check in
    ''' SaveTMP_PayrollPelteno.
    ''' </summary>
    Dim chkY As String
    ''' <summary>
    ''' Name given on the FTP server to the local file read from FileName_D in the SAPH2H branch.
    ''' </summary>
    Dim FileName_W As String
    Dim FileName_D As String

    ''' <summary>
    ''' When this second month has text, the period heading shows a month range instead of a single
    ''' month.
    ''' </summary>
    Friend WithEvents cmbMonth2 As System.Windows.Forms.ComboBox

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only these two customer values do anything; any other ChkCust makes the button a no-op.
        If ChkCust = "Pelteno" Or ChkCust = "outsource" Then
            ' lblNum holds the last send number; later code adds one to it for the file name and
            ' the new record, so an empty label must not reach that point.
            If lblNum.Text = "" Then
                MessageBox.Show("กรุณากดปุ่ม ภาพก่อนพิมพ์  เพื่อหาข้อมูลเอกสารล่าสุด!!!!!", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Month, period and year are checked in this order, and each missing one stops with a
            ' message in Thai or English depending on Lang.
            If cmbMonth.Text = "" Then
                If Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก เดือน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Please select a month", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            If cmbPeriod.Text = "" Then
                If Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก งวด", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Please select a Period", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            If cmbYear.Text = "" Then
                If Lang = "T" Then
                    MessageBox.Show("กรุณาเลือก ปี", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Please select a year", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            ' getMonth runs before the settings load and the error query, which read TM along with
            ' TY and TP.
            getMonth()

            If ChkCust = "outsource" Then
                ' The outsource path does not test rptPeltenoSettingsOk, so it continues whatever
                ' that loader finds.
                GetTMP_RptPelteno_O()
            Else
                GetTMP_RptPelteno()
                If Not rptPeltenoSettingsOk Then Exit Sub
            End If


            Num()
            Try
                dsName2.Tables("chkOpenErorStatus").Clear()
            Catch ex As Exception

            End Try

            ' Looks for error rows with this send number that have not been opened (OpenErorStatus
            ' = 0); text values have their quotes doubled.
            sql2 = "select * from TMP_PayrollPelteno where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & " and WP_Status = 'ERR' and WP_Year ='" & Replace(TY, "'", "''") & "' and WP_Month='" & Replace(TM, "'", "''") & "' and WP_Period ='" & Replace(TP, "'", "''") & "' and WP_Company = " & CompanyID & " and  OpenErorStatus = 0"
            daName2.GetDataset(dsName2, sql2, "chkOpenErorStatus")
            If dsName2.Tables("chkOpenErorStatus").Rows.Count <> 0 Then
                ' Unopened error rows block the send only when the selected bank's Column4 is
                ' SAPH2H; other banks go on to the export.
                If mccBankName.DropDownList.GetValue("Column4") = "SAPH2H" Then
                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารรายงานนำส่งธนาคาร  เนื่องจากรายงานนำส่งธนาคาร มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            GetPDF_New()

        End If

    End Sub

    Public Sub GetPDF_New()
        Dim Col(3) As String
        Dim iRowMerg(3) As Integer
        Dim iColMerg(3) As Integer
        rptDocument.Load(Application.StartupPath & "\ReportPayroll\ReportToBank.rpt ")
        rptDocument.Refresh()
        Dim sPath4 As String
        Dim PeriodXLS As String
        ' The current culture name is saved so it can be restored once the heading text is
        ' formatted.
        Dim CurrCult2 As String = System.Globalization.CultureInfo.CurrentCulture.Name
        If Lang = "E" Then
            ' English forces en-US month names and year, and Thai forces th-TH, whose calendar
            ' gives a Buddhist-era year in the Paydate part.
            If CurrCult2 = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            End If
        Else
            If CurrCult2 = "en-US" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
            End If
        End If

        If Lang = "E" Then
            If Trim(cmbMonth2.Text) = "" Then
                PeriodXLS = cmbMonth.Text & "  " & cmbYear.Text & "  ( Paydate  " & Format(Cal.Value, "dd/MMM/yyyy") & " ) "
            Else
                PeriodXLS = cmbMonth.Text & "  " & cmbMonth2.Text & "" & cmbYear.Text & "  ( Paydate  " & Format(Cal.Value, "dd/MMM/yyyy") & " ) "
            End If
        Else
            If Trim(cmbMonth2.Text) = "" Then
                PeriodXLS = " เดือน " & cmbMonth.Text & "  " & cmbYear.Text & "  ( วันที่จ่าย  " & Format(Cal.Value, "dd/MMM/yyyy") & " ) "
            Else
                PeriodXLS = " เดือน " & cmbMonth.Text & "   -  " & cmbMonth2.Text & "  " & cmbYear.Text & "  ( วันที่จ่าย  " & Format(Cal.Value, "dd/MMM/yyyy") & " ) "
            End If
        End If
        ' Restores the saved culture so later formatting on this thread is unaffected.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CurrCult2)
        If Lang = "E" Then
            ' Crystal formula text is a quoted string literal, so values are wrapped in single
            ' quotes and quotes in company names are doubled.
            rptDocument.DataDefinition.FormulaFields("TXT_ReportName").Text = "'Bank Payment Report  " & PeriodXLS & " '"
            rptDocument.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameE & "", "'", "''") & " '"
        Else
            rptDocument.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & Report_Name.รายงานนำส่งธนาคาร & " " & PeriodXLS & " '"
            rptDocument.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameT & "", "'", "''") & " '"
        End If
        rptDocument.DataDefinition.FormulaFields("Fee").Text = ""
        rptDocument.DataDefinition.FormulaFields("Detail").Text = "'S'"
        rptDocument.DataDefinition.FormulaFields("_Group1").Text = ""
        rptDocument.DataDefinition.FormulaFields("_SGroup2").Text = "2"
        rptDocument.DataDefinition.FormulaFields("_SGroup3").Text = "2"
        ' iRowMerg is not filled in this method, so each _NGroup formula receives 0.
        rptDocument.DataDefinition.FormulaFields("_NGroup1").Text = "" & iRowMerg(1) & ""
        rptDocument.DataDefinition.FormulaFields("_NGroup2").Text = "" & iRowMerg(2) & ""
        rptDocument.DataDefinition.FormulaFields("_NGroup3").Text = "" & iRowMerg(3) & ""
        rptDocument._Master_Table("PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_EmpType,PNM_Initial,PNM_Position,PNT_Person,PRM_BankName,PRM_BranchBank,PRM_CostCenter,PRM_PayType,PRT_DataPay")
        Dim sql As String = "SELECT  *  FROM Com_Company where  Id_company = " & CompanyID
        rptDocument._Table("Com_Company", sql)

        ' Selects positive A0 payments for the chosen period, month and year, restricted by
        ' WhereUser and by the company's persons.
        sql = "SELECT " &
            "*  " &
            "FROM         PRT_Payment INNER JOIN " &
            "PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN " &
            "PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID  " &
            "where    " & WhereUser & " and PRT_Payment.PayPeriod='" & Replace(TP, "'", "''") & "' and PRT_Payment.PayMonth='" & Replace(TM, "'", "''") & "' and PRT_Payment.PayYear='" & Replace(TY, "'", "''") & "' and PRT_Payment.Amount >0     and PRT_Payment.IncomeAuto = 'A0'  " &
            "and PNT_Person.companyid = " & CompanyID
        rptDocument._Table("PRT_Payment", sql)

        ' Creates the company folder on the FTP server; any failure, including the folder already
        ' existing, is ignored so the upload can still proceed.
        sPath4 = txtRPT_PathAttach & txtCompany
        Try
            Dim FTPRequest As FtpWebRequest = DirectCast(WebRequest.Create(sPath4), FtpWebRequest)
            FTPRequest.Proxy = Nothing
            FTPRequest.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim FTPResponse As FtpWebResponse = DirectCast(FTPRequest.GetResponse(), FtpWebResponse)
            FTPResponse.Close()
        Catch ex As Exception

        End Try

        ' sPath4 now points to the report-code folder inside the company folder, and the uploads
        ' below go into it.
        sPath4 = "" & txtRPT_PathAttach & txtCompany & "/" & txtRPT_Code
        Try
            Dim FTPRequest As FtpWebRequest = DirectCast(WebRequest.Create(sPath4), FtpWebRequest)
            FTPRequest.Proxy = Nothing
            FTPRequest.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim FTPResponse As FtpWebResponse = DirectCast(FTPRequest.GetResponse(), FtpWebResponse)
            FTPResponse.Close()
        Catch ex As Exception

        End Try

        Try
            ' Exports the filled report to PDF in memory and reads it back with iTextSharp so it
            ' can be encrypted without touching disk.
            Dim fin As System.IO.MemoryStream = rptDocument.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)
            Dim r As New PdfReader(fin)
            Dim stamper As PdfEncryptor
            Dim fout As New MemoryStream()
            Dim Passwrd As String
            Passwrd = ""
            ' The open password comes from the first TMP_RptPelteno row. When there are no rows or
            ' the value is DBNull, Passwrd stays empty.
            If dsName2.Tables("TMP_RptPelteno").Rows.Count <> 0 Then
                If IsDBNull(dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_PWS_Open")) = False Then
                    Passwrd = dsName2.Tables("TMP_RptPelteno").Rows(0).Item("RPT_PWS_Open")
                Else
                    Passwrd = ""
                End If
            End If
            ' Uses 128-bit encryption, Passwrd as the open password, no owner password, and
            ' printing as the only permission.
            PdfEncryptor.Encrypt(r, fout, True, Passwrd, Nothing, PdfWriter.ALLOW_PRINTING)
            Dim bytesinfile() As Byte = fout.ToArray()
            Dim PrevName As String = ""
            Dim sFileName2 As String

            ' A new upper-case GUID makes each uploaded name unique even when a send is repeated
            ' for the same period.
            sFileName2 = PrevName & Guid.NewGuid.ToString.ToUpper & ""
            ' Name is year, month, two-digit period, next send number, then the GUID; period "3"
            ' with lblNum "4" gives ...03 5_GUID.pdf, since "4" + 1 is added numerically.
            Dim ftpFilenameTo As String = "" & sPath4 & "/" & chkY & TM & Trim(cmbPeriod.Text).PadLeft(2, "0") & "" & lblNum.Text + 1 & "_" & sFileName2 & ".pdf"
            ' The same file name is kept under the RPT_Spath base, and this path is what gets
            ' stored in the database.
            SPath = "" & txtRPT_Spath & txtCompany & "/" & txtRPT_Code & "/" & chkY & TM & Trim(cmbPeriod.Text).PadLeft(2, "0") & "" & lblNum.Text + 1 & "_" & sFileName2 & ".pdf"

            Dim ftpRequest = CType(WebRequest.Create(ftpFilenameTo), FtpWebRequest)
            ftpRequest.Proxy = Nothing
            ftpRequest.UseBinary = True
            ' Active mode, binary transfer and no kept-alive connection are set for each upload.
            ftpRequest.UsePassive = False
            ftpRequest.KeepAlive = False
            ftpRequest.Method = WebRequestMethods.Ftp.UploadFile 'If ftp supports uploadfile method use uploadfile instead of append file
            Using ftpStream As Stream = ftpRequest.GetRequestStream()
                ftpStream.Write(bytesinfile, 0, bytesinfile.Length)
                ftpStream.Close()
            End Using
            Dim response As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
            response.Close()
            If mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H" Then

                ' For SAPH2H the local bank file at FileName_D is also uploaded into the same
                ' folder, in ASCII mode because UseBinary is False.
                Dim bytesinfile_B() As Byte = System.IO.File.ReadAllBytes(FileName_D)
                Dim ftpFilenameTo_B As String = "" & sPath4 & "/" & FileName_W
                SPathW = "" & txtRPT_Spath & txtCompany & "/" & txtRPT_Code & "/" & FileName_W & ""

                Dim ftpRequest_B = CType(WebRequest.Create(ftpFilenameTo_B), FtpWebRequest)
                ftpRequest_B.Proxy = Nothing
                ftpRequest_B.UseBinary = False
                ftpRequest_B.UsePassive = False
                ftpRequest_B.KeepAlive = False
                ftpRequest_B.Method = WebRequestMethods.Ftp.UploadFile 'If ftp supports uploadfile method use uploadfile instead of append file
                Using ftpStream_B As Stream = ftpRequest_B.GetRequestStream()
                    ftpStream_B.Write(bytesinfile_B, 0, bytesinfile_B.Length)
                    ftpStream_B.Close()
                End Using
                Dim response_B As FtpWebResponse = CType(ftpRequest_B.GetResponse(), FtpWebResponse)
                response_B.Close()
            Else
                SPathW = ""
            End If


            ' The record is inserted only after every upload has succeeded; any exception above
            ' skips it and shows one FTP failure message.
            SaveTMP_PayrollPelteno()
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถส่งไฟล์ไปยัง ftp ได้", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Public Sub SaveTMP_PayrollPelteno()

        Try
            dsName2.Tables("chkNum").Clear()
        Catch ex As Exception
        End Try
        ''Query Check Data ซ้ำ    
        sql2 = "select * from TMP_PayrollPelteno where WP_NumSend = " & Val(lblNum.Text & "") + 1 & " and RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "chkNum")
        If dsName2.Tables("chkNum").Rows.Count = 0 Then
            Try
                ' Opens a transaction around the single insert so a failure can be rolled back.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The placeholders are unnamed, so the parameter calls below must stay in the same
                ' order as this column list.
                cmdsqlStr = " Insert into TMP_PayrollPelteno (RPT_ID,Send_Date,RPT_PathAttach,WP_Year,WP_Month,WP_Period,WP_NumSend,WP_Company,WP_UserSend,WP_Status,RPT_BankPathAttach) values(?,?,?,?,?,?,?,?,?,?,?)  "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.sqlParameter_Value("@P1", "NM", Trim(txtRPT_ID & ""))
                cExecute.sqlParameter_Value("@P2", "D", Date.Now)
                cExecute.sqlParameter_Value("@P3", "NV", Trim(SPath & ""))
                cExecute.sqlParameter_Value("@P4", "NV", Trim(TY & ""))
                cExecute.sqlParameter_Value("@P5", "NV", Trim(TM & ""))
                cExecute.sqlParameter_Value("@P6", "NV", Trim(TP & ""))
                ' Val reads "4" as 4, so 5 is stored, and an empty label as 0.
                cExecute.sqlParameter_Value("@P7", "NM", Val(lblNum.Text & "") + 1)
                cExecute.sqlParameter_Value("@P8", "NM", CompanyID)
                cExecute.sqlParameter_Value("@P9", "NV", UserID)
                cExecute.sqlParameter_Value("@P10", "NV", "SND")
                cExecute.sqlParameter_Value("@P11", "NV", Trim(SPathW & ""))
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                SaveLogFile("", 0, "ส่งออกรายงานนำส่งธนาคาร วางบน Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & cmbPeriod.Text & "_" & (Val(lblNum.Text & "") + 1), "", "", "รายงานนำส่งธนาคาร")
                MessageBox.Show("ส่งออกเรียบร้อยแล้ว ตรวจสอบข้อมูลได้ตาม Path ที่ตั้งค่าไว้", Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Rollback is wrapped because the failure may have happened before the transaction
                ' was usable.
                Try
                    cExecute.Rollback()
                Catch
                End Try
                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Num runs again after either success or failure of the insert.
            Num()

        Else
            MessageBox.Show("ไม่สามารถส่งออกได้ เนื่องจากมีประวัติการส่งออกในปีเดือนงวด นี้แล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub




    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Sub GetTMP_RptPelteno()
        ' Reset first so that any early Exit Sub below leaves the settings marked as not usable.
        rptPeltenoSettingsOk = False
        Try
            dsName2.Tables("TMP_RptPelteno").Clear()
        Catch ex As Exception

        End Try

        ' Only settings rows enabled for sending (RPT_StatusSend = 1) with the matching report
        ' code are read.
        sql2 = "select * from TMP_RptPelteno where RPT_StatusSend = 1 and  rpt_code ='" & Trim(chkRPT_Code & "").Replace("'", "''") & "'"

        daName2.GetDataset(dsName2, sql2, "TMP_RptPelteno")

        If dsName2.Tables("TMP_RptPelteno").Rows.Count <> 0 Then

            ' When several rows match, only the first supplies the ID, code, FTP path and server
            ' path.
            txtRPT_ID = Val(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_ID") & "")
            txtRPT_Code = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_Code") & "")
            txtRPT_PathAttach = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_PathAttach") & "")
            txtRPT_Spath = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_Spath") & "")

            ' Only these two report names require a code and an FTP path; any other name is
            ' accepted as loaded.
            Select Case rpt_Name

                Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                    If txtRPT_Code = "" Then

                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานกองทุนสำรองเลี้ยงชีพ ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If

                    If txtRPT_PathAttach = "" Then

                        MessageBox.Show("กรุณาตั้งค่า Path รายงานกองทุนสำรองเลี้ยงชีพ  ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If

                Case "รายงานการจ่ายเงินเดือนสร้างเอง"

                    If txtRPT_Code = "" Then

                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานการจ่ายเงินเดือนสร้างเอง ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If

                    If txtRPT_PathAttach = "" Then

                        MessageBox.Show("กรุณาตั้งค่า Path รายงานการจ่ายเงินเดือนสร้างเอง  ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If


                Case Else


            End Select
            ' Reached only when a row exists and the checks for the current report name passed.
            rptPeltenoSettingsOk = True
        Else

            ' No matching row leaves the flag False and the module-level settings unchanged from
            ' earlier calls.
            MessageBox.Show("กรุณาตั้งค่า Path บน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub
End Class
