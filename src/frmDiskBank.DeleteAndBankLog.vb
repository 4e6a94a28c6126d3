Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net
Imports System.IO.File
Imports WordApp = Microsoft.Office.Interop.Word.Application
Imports WordDoc = Microsoft.Office.Interop.Word.Document
Imports Newtonsoft.Json
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDel As System.Windows.Forms.Button

#Region "Varible"
    Dim TmpEmpType As String
    Dim ds_wp As New DataSet
    Dim da_wp As New Mydata(adoConn)
    Dim daLb As New Mydata(adoConn)
    Dim dsLb As New DataSet
    Dim daLbN As New Mydata(adoConn)
    Dim dsLbN As New DataSet
#End Region

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        Dim sqlstr As String
        If cmbMonth.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก เดือน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a month", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf cmbPeriod.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก งวด", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a Period", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf cmbYear.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก ปี", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a year", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else

            Try

                Try
                    ds_wp.Tables("chkStatusSend").Clear()
                Catch ex As Exception

                End Try
                sqlstr = "select * from TMP_RptWorkplaze where RPT_StatusSend = 1 and  rpt_code = 'Bank' "
                da_wp.GetDataset(ds_wp, sqlstr, "chkStatusSend")
                If ds_wp.Tables("chkStatusSend").Rows.Count <> 0 Then
                    GroupBox13.Visible = True
                    Dim RPTID As Integer
                    Dim RPTCode As String
                    Dim PathAttachment As String
                    Dim Fmonth As String

                    RPTID = Val(ds_wp.Tables("chkStatusSend").Rows(0)("RPT_ID") & "")
                    RPTCode = Trim(CType(ds_wp.Tables("chkStatusSend").Rows(0)("RPT_Code") & "", String))
                    PathAttachment = Trim(CType(ds_wp.Tables("chkStatusSend").Rows(0)("RPT_PathAttach") & "", String))

                    Select Case cmbMonth.Text
                        Case "มกราคม"
                            Fmonth = "01"
                        Case "กุมภาพันธ์"
                            Fmonth = "02"
                        Case "มีนาคม"
                            Fmonth = "03"
                        Case "เมษายน"
                            Fmonth = "04"
                        Case "พฤษภาคม"
                            Fmonth = "05"
                        Case "มิถุนายน"
                            Fmonth = "06"
                        Case "กรกฏาคม"
                            Fmonth = "07"
                        Case "สิงหาคม"
                            Fmonth = "08"
                        Case "กันยายน"
                            Fmonth = "09"
                        Case "ตุลาคม"
                            Fmonth = "10"
                        Case "พฤศจิกายน"
                            Fmonth = "11"
                        Case "ธันวาคม"
                            Fmonth = "12"
                    End Select



                    If lblNum.Text = "" Then
                        If Lang = "T" Then
                            MessageBox.Show("กรุณาเลือก ครั้งที่", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Please select a send number", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If

                    If MessageBox.Show("ต้องการลบข้อมูลใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                    Try
                        dsName2.Tables("chkOpenErorStatus").Clear()
                    Catch ex As Exception
                    End Try
                    sqlstr = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & RPTID & " and WP_Status = 'ERR' and WP_Year ='" & TY & "' and WP_Month='" & TM & "' and WP_Period ='" & TP & "' and WP_Company = " & CompanyID & " and  OpenErorStatus = 0"
                    daName2.GetDataset(dsName2, sqlstr, "chkOpenErorStatus")
                    If dsName2.Tables("chkOpenErorStatus").Rows.Count <> 0 Then
                        If mccBankName.DropDownList.GetValue("Column4") = "SAPH2H" Then
                            MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารรายงานนำส่งธนาคาร  เนื่องจากรายงานนำส่งธนาคาร มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    Try
                        ds_wp.Tables("chkDelFINAL").Clear()
                    Catch ex As Exception
                    End Try
                    sqlstr = "select * from TMP_PayrollWorkplaze where WP_NumSend = " _
                             & lblNum.Text & " and RPT_ID =" & RPTID & " and WP_Status = 'FINAL' and WP_Year ='" & TY & "' and WP_Month='" & TM _
                                  & "' and WP_Period ='" & Trim(TP) & "'  and WP_Company = " & CompanyID
                    da_wp.GetDataset(ds_wp, sqlstr, "chkDelFINAL")

                    If ds_wp.Tables("chkDelFINAL").Rows.Count <> 0 Then
                        MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติ เอกสารนำส่งธนาคารในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Try
                            ds_wp.Tables("chkDelSND").Clear()
                        Catch ex As Exception
                        End Try
                        sqlstr = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & lblNum.Text & " and RPT_ID =" & RPTID & " and WP_Status = 'SND' and WP_Year ='" & TY & "' and WP_Month='" & TM & "' and WP_Period ='" & Trim(TP) & "'  and WP_Company = " & CompanyID
                        da_wp.GetDataset(ds_wp, sqlstr, "chkDelSND")

                        If ds_wp.Tables("chkDelSND").Rows.Count <> 0 Then
                            Try
                                cExecute = New connExecute("")
                                cExecute.BeginTransaction()
                                cmdsqlStr = " delete from  TMP_PayrollWorkplaze where WP_NumSend = " & lblNum.Text & " and RPT_ID =" & RPTID & " and WP_Status = 'SND' and WP_Year ='" & TY & "' and WP_Month='" & TM & "' and WP_Period ='" & Trim(TP) & "'  and WP_Company = " & CompanyID

                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                cExecute.Commit()
                            Catch ex As Exception
                                cExecute.Rollback()
                                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End Try

                            Dim PathAttach As String = ""
                            PathAttach = Trim(CType(ds_wp.Tables("chkDelSND").Rows(0)("RPT_PathAttach"), String))
                            PathAttach = PathAttach.Replace("rptwz/", "")
                            PathAttach = PathAttach.Replace("http://", "ftp://")

                            Try
                                Dim req = DirectCast(FtpWebRequest.Create(PathAttach), System.Net.FtpWebRequest)
                                req.Credentials = New NetworkCredential("FTP_USER", "FTP_PASSWORD")
                                req.Proxy = Nothing
                                req.Method = System.Net.WebRequestMethods.Ftp.DeleteFile
                                Dim resp = DirectCast(req.GetResponse(), System.Net.FtpWebResponse)
                                resp.Close()
                            Catch ex As Exception
                                MessageBox.Show("ไม่มีไฟล์ใน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                            'new 11/05/2563
                            Try
                                ds_wp.Tables("Num").Clear()
                            Catch ex As Exception

                            End Try

                            sqlstr = "select  max (WP_NumSend) as Num from TMP_PayrollWorkplaze where RPT_ID =" & RPTID & " and WP_Status = 'SND' and WP_Year ='" & TY & "' and WP_Month='" & TM _
                                          & "' and WP_Period ='" & Trim(TP) & "'  and WP_Company = " & CompanyID
                            da_wp.GetDataset(ds_wp, sqlstr, "Num")
                            lblNum.Text = Val(ds_wp.Tables("Num").Rows(0)("Num") & "")
                            ' End Enew
                            SaveLogFile("-", 0, "เรียก  เอกสารนำส่งธนาคาร", "-", "-", " ประจำปี " & TY & " เดือน " & TM & " งวด " & TP)


                            MessageBox.Show("ลบข้อมูลสำเร็จ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)

                        Else
                            MessageBox.Show("ไม่มีประวัติการส่งออก กรุณาเลือก ปี/เดือน/งวด ใหม่ ?", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub


    Private Sub GroupBox12_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox12.DoubleClick
        btnDel.Visible = True
    End Sub
    Private Sub AddPasswordToPDF(sourceFile As String, outputFile As String, password As String)

        Dim reader As New iTextSharp.text.pdf.PdfReader(sourceFile)

        iTextSharp.text.pdf.PdfEncryptor.Encrypt(reader, New IO.FileStream(outputFile,
                 FileMode.CreateNew), True, password, Nothing, iTextSharp.text.pdf.PdfWriter.ALLOW_PRINTING)
    End Sub
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        GroupBox12.Visible = False
    End Sub
    Private Sub GetComboBankNameWork()

        Try
            dsName2.Tables("TMP_RptWorkplaze").Clear()
        Catch ex As Exception

        End Try
        sql2 = "select * from TMP_RptWorkplaze where RPT_StatusSend = 0 and  rpt_code ='Bank'"
        daName2.GetDataset(dsName2, sql2, "TMP_RptWorkplaze")
        If dsName2.Tables("TMP_RptWorkplaze").Rows.Count <> 0 Then
            sqlstr = "SELECT PRM_FormatBank.* , PRM_BankName.*   " & _
                            "FROM  PRM_BankName,PRM_FormatBank   where PRM_BankName.BankNameID = PRM_FormatBank.BankNameID order by BanknameT"

            daBankName.GetDataset(dsBankName, sqlstr, "TBankName")
            If dsBankName.Tables("TBankName").Rows.Count = 0 Then
                Exit Sub
            End If
            mccBankName.DataBindings.Clear()

            mccBankName.SetDataBinding(dsBankName, "TBankName")
        Else

            sqlstr = "SELECT PRM_FormatBank.* , PRM_BankName.*   " & _
                     "FROM     PRM_BankName INNER JOIN  " & _
                     " PRM_FormatBank ON PRM_BankName.BankNameID = PRM_FormatBank.BanknameID  " & _
                     " where PRM_FormatBank.FormatBankID = 63 "

            daBankName.GetDataset(dsBankName, sqlstr, "TBankName")

            If dsBankName.Tables("TBankName").Rows.Count = 0 Then
                Exit Sub
            End If
            mccBankName.DataBindings.Clear()

            mccBankName.SetDataBinding(dsBankName, "TBankName")
        End If
    End Sub
    Public Sub GetLogBank()
        Try
            dsLb.Tables("PRT_TmpSendBank").Clear()
        Catch ex As Exception

        End Try
        sql2 = "select * from PRT_TmpSendBank where PayYear = '" & TY & "' and  PayMonth ='" & TM & "' and  PayPeriod ='" & TP & "' and CompanyID=" & CompanyID
        daLb.GetDataset(dsLb, sql2, "PRT_TmpSendBank")
    End Sub
    Public Sub getdataforsavelog()
        Try
            dsLb.Tables("TmpBank").Clear()
        Catch ex As Exception

        End Try
        sql2 = "SELECT   " & _
        " PRT_DataPay.Personid, PRM_PayType.*, PRM_BankName.*, PRM_BranchBank.* FROM         PRM_BranchBank RIGHT OUTER JOIN " & _
                      "      PRT_DataPay ON PRM_BranchBank.BranchBankID = PRT_DataPay.BranchBankID LEFT OUTER JOIN " & _
                      "       PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                      "       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID RIGHT OUTER JOIN " & _
                      "       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID where  CompanyID=" & CompanyID & "  and " & WhereUser & WhereCompany & TmpEmpType

        daLb.GetDataset(dsLb, sql2, "TmpBank")
    End Sub
    Public Sub GetdataFormatebankLog()
        Try
            dsLbN.Tables("TmpBankName").Clear()
        Catch ex As Exception

        End Try
        sqlstr = "SELECT     PRM_BankName.*, PRM_FormatBank.*  " & _
                                "FROM         PRM_BankName LEFT OUTER JOIN   " & _
                                "        PRM_FormatBank ON PRM_BankName.BankNameID = PRM_FormatBank.BanknameID   where BankNameCode = '" & mccBankName.DropDownList.GetValue("Column1") & "' and  Ftype = '" & mccBankName.DropDownList.GetValue("Column4") & "'"
        daLbN.GetDataset(dsLbN, sqlstr, "TmpBankName")
    End Sub

End Class
