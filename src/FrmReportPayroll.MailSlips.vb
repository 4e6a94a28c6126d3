Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports System.Globalization
Imports System.Threading


Imports System.Drawing.Color
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security.Principal

Imports Janus.Windows.ButtonBar
Imports System.Net.Mail
Imports System.ComponentModel.BackgroundWorker
Imports System.ComponentModel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Public Function SendMails(ByVal n As Integer, Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Long

        Dim loop_ As Integer = 1

        Dim i As Integer = 0
        Dim NameEn As String
        Dim Email As String
        Dim Counter As Integer
        Dim percentage As Integer
        Dim Str As String
        Dim FileName As String
        Dim FileName_Password As String
        Dim Password As String
        Dim NameTH As String
        Dim Code_pass As String
        Dim IdentityID As String
        Dim chkMonth As String
        Dim chkMon As String
        Dim syear As String

        For Each dr In ds.Tables("SendMail_Person").Rows
            Str = ""
            Counter = Counter + 1
            Try
                percentage = CInt(CSng(Counter) / ds.Tables("SendMail_Person").Rows.Count * 100)
                If percentage > highestPercentageReached Then
                    highestPercentageReached = percentage
                    BackgroundWorker1.ReportProgress(percentage)
                End If
            Catch ex As Exception
                percentage = 0
            End Try

            If Module1.ChkCust = "gagan" Then
                IdentityID = dr("PersonCardID") & ""
                Code_pass = dr("personcode") & ""
            Else
                Code_pass = dr("personcode") & ""
            End If
            Email = dr("Email") & ""
            NameTH = dr("FnameT") & " " & dr("LnameT") & ""

            Module1.rpt.RecordSelectionFormula = "   {pr_configincome.id_company}  = " & ModulClass.CompanyID & "   and  {pnt_person.personcode}  = '" & Code_pass.Replace("'", "''") & "'  and {PNT_Person.CompanyID}  = " & ModulClass.CompanyID & "    and  {prt_payment.amount} <>  0 and {PRT_Payment.Payyear}  = '" & TYY & "' "
            Module1.rpt.Refresh()
            Dim tmpFile As String = Path.GetTempFileName()
            P = Path.ChangeExtension(tmpFile, "pdf")
            File.Delete(tmpFile)
            Module1.rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)

            If Module1.ChkCust = "aisin" Or Module1.ChkCust = "ime" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
            End If

            FileName = P
            Password = "<PDF_PASSWORD>"

            If Module1.ChkCust = "datapro" Then
                FileName_Password = "c:\" & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then File.Delete(FileName_Password)
            ElseIf Module1.ChkCust = "chue" Then
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
            ElseIf Module1.ChkCust = "siamoil" Then
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 1, 13)
            ElseIf Module1.ChkCust = "lecruz" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "bct" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "vichaiyut" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด เนื่องจากไม่สามารถลบไฟลล์ที่ใช้งานอยู่ได้ กรุณาเลือกเงื่อนไขใหม่อีกครั้ง หรือ ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Trim(dr("Pws") & "")
            ElseIf Module1.ChkCust = "gagan" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Directory.CreateDirectory(Module1.path_sendmail & ModulClass.CompanyCode)
                FileName_Password = Module1.path_sendmail & ModulClass.CompanyCode & "\" & IdentityID & "_" & Format(clcSDate.Value, "yyyyMMdd") & "_" & Format(clcEDate.Value, "yyyyMMdd") & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = ""
            ElseIf Module1.ChkCust = "pattara" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "pwcias" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MMM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "seisen" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 8, 6)
            ElseIf Module1.ChkCust = "POS" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = ""
            ElseIf Module1.ChkCust = "siegwerk" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                FileName_Password = Application.StartupPath & "\SendMail\" & Code_pass & TYY & TMM & TPP & "_" & Format(Now, "ddMMyyyy HHmmss") & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "ddMMMyyyy")
            ElseIf Module1.ChkCust = "chickentime" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
            ElseIf Module1.ChkCust = "digital" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
            ElseIf Module1.ChkCust = "asus" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Mid(Trim(dr("IdentityID") & ""), 1, 13)
            ElseIf Module1.ChkCust = "sapura" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "nippon" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Dim index As Integer = 0
                Dim rF As Integer = 0
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                index = dr("IdentityID").ToString().Count()
                If index <> 13 Then
                    rF = index - 5
                    Password = Mid(Trim(dr("IdentityID") & ""), Math.Max(rF, 1), 6)
                Else
                    Password = Mid(Trim(dr("IdentityID") & ""), 8, 6)
                End If
            ElseIf Module1.ChkCust = "thales" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
            ElseIf Module1.ChkCust = "prospec" Then
                If File.Exists(Application.StartupPath & "\" & Code_pass & ".pdf") Then File.Delete(Application.StartupPath & "\" & Code_pass & ".pdf")
                FileName_Password = Application.StartupPath & "\" & Code_pass & ".pdf"
            ElseIf Module1.ChkCust = "tk_elevator" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "caretex" Or Module1.ChkCust = "chocfac" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Select Case Module1.Setpws_mailSlip
                    Case "1"
                        If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                        Password = Password.Replace("/", "")
                    Case "2"
                        Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
                    Case "3"
                        Password = Trim(dr("Pws") & "")
                    Case Else
                        Password = "0000"
                End Select
            ElseIf Module1.ChkCust = "kpmg" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                Password = Password.Replace("/", "")
            ElseIf Module1.ChkCust = "aisin" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                FileName_Password = Module1.path_sendmail & Code_pass & "_" & dr("InitialT") & dr("FnameT") & " " & dr("LnameT") & "_" & TPP & TMM & TYY & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Select Case Module1.Setpws_mailSlip
                    Case "1"
                        If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                        Password = Password.Replace("/", "")
                    Case "2"
                        Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
                    Case "3"
                        Password = Trim(dr("Pws") & "")
                    Case Else
                        Password = "0000"
                End Select
            ElseIf Module1.ChkCust = "ime" Then
                Dim curName As String = CultureInfo.CurrentCulture.Name
                If CBool(Trim(dr("chkNation") & "")) Then
                    FileName_Password = Module1.path_sendmail & Code_pass & "_" & dr("InitialE") & dr("FnameE") & " " & dr("LnameE") & "_" & TPP & TMM & TYY & ".pdf"
                Else
                    FileName_Password = Module1.path_sendmail & Code_pass & "_" & dr("InitialT") & dr("FnameT") & " " & dr("LnameT") & "_" & TPP & TMM & TYY & ".pdf"
                End If
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Select Case Module1.Setpws_mailSlip
                    Case "1"
                        If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                        Password = Password.Replace("/", "")
                    Case "2"
                        Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
                    Case "3"
                        Password = Trim(dr("Pws") & "")
                    Case Else
                        Password = "0000"
                End Select
            Else
                Dim curName As String = CultureInfo.CurrentCulture.Name
                Module1.path_sendmail = Application.StartupPath & "\SendMail\" & Format(Now, "ddMMyyyy HHmmss") & "\"
                Directory.CreateDirectory(Module1.path_sendmail)
                FileName_Password = Module1.path_sendmail & Code_pass & TYY & TMM & TPP & ".pdf"
                If File.Exists(FileName_Password) Then
                    Try
                        File.Delete(FileName_Password)
                    Catch ex As Exception
                        MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง", MsgBoxStyle.OkOnly)
                        Exit Function
                    End Try
                End If
                Select Case Module1.Setpws_mailSlip
                    Case "1"
                        If curName = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        Password = Format(dr("Birthdate"), "dd/MM/yyyy")
                        Password = Password.Replace("/", "")
                    Case "2"
                        Password = Mid(Trim(dr("IdentityID") & ""), 10, 4)
                    Case "3"
                        Password = Trim(dr("Pws") & "")
                    Case Else
                        Password = "0000"
                End Select
            End If

            AddPasswordToPDF(FileName, FileName_Password, Password)

            If Module1.ChkCust = "gagan" Then
            Else
                Dim sbMail As New StringBuilder()
                sbMail.Append("The following email was sent to you from the Send Mail sample application:")
                sbMail.Append(vbCrLf)
                sbMail.Append(vbCrLf)
                sbMail.Append("SUBJECT: ")
                If Module1.chkPaydate_M = 1 Then
                    sbMail.Append(Trim("สลิปเงินเดือน ") & " " & Format(calenPayDate.Value, "dd/MMM/yyyy"))
                Else
                    sbMail.Append(Trim("สลิปเงินเดือน"))
                End If
                sbMail.Append(vbCrLf)
                sbMail.Append(vbCrLf)
                sbMail.Append("MESSAGE: ")
                sbMail.Append(Trim("44"))
                sbMail.Append(vbCrLf)

                Dim mail As MailMessage = Nothing
                Dim smtp As SmtpClient = Nothing
                Dim sendWatch As New Stopwatch()
                Try
                    mail = New MailMessage()
                    smtp = New SmtpClient()
                    mail.BodyEncoding = Encoding.GetEncoding(874)
                    mail.IsBodyHtml = False
                    mail.To.Add(Email)
                    mail.From = New MailAddress(Module1.Login_Mail)
                    If Module1.chkPaydate_M = 1 Then
                        mail.Subject = Module1.subJ & " " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        mail.Subject = Module1.subJ
                    End If
                    mail.Body = Module1.DetailMail

                    If Module1.ChkCust = "aisin" Then
                        Try
                            mail.Subject = Module1.subJ & " " & mccMonth.Text & " " & ccmYear.Value.Year & " งวดที่ " & ccmPeriod.Text
                            mail.Body = mail.Body.Replace("</td><td> {ชื่อพนักงาน}</td></tr>", dr("InitialT") & " " & dr("FnameT") & " " & dr("LnameT"))
                            mail.Body = mail.Body.Replace("01/01/2000 00:00:00 AM", CStr(Now))
                        Catch ex As Exception
                            mail.Body = ""
                        End Try
                    ElseIf Module1.ChkCust = "ntt_data" Then
                        mail.Body = Module1.DetailMail
                    ElseIf Module1.ChkCust = "ime" Then
                        Try
                            If ccmYear.Value.Year > 2500 Then
                                syear = CStr(ccmYear.Value.Year - 543)
                                chkMonth_Text(CInt(syear), CInt(mccMonth.Value), chkMonth, chkMon)
                                mail.Body = mail.Body.Replace("(เดือน/ปี)", "(" & chkMonth & "/" & ccmYear.Value.Year & ")")
                                mail.Body = mail.Body.Replace("(Month/Year)", "(" & chkMon & "/" & syear & ")")
                            Else
                                syear = CStr(ccmYear.Value.Year + 543)
                                chkMonth_Text(CInt(syear), CInt(mccMonth.Value), chkMonth, chkMon)
                                mail.Body = mail.Body.Replace("(เดือน/ปี)", "(" & chkMonth & "/" & syear & ")")
                                mail.Body = mail.Body.Replace("(Month/Year)", "(" & chkMon & "/" & ccmYear.Value.Year & ")")
                            End If
                            If CBool(Trim(dr("chkNation") & "")) Then
                                mail.Body = mail.Body.Replace("</td><td> {ชื่อพนักงาน}</td></tr>", dr("InitialE") & " " & dr("FnameE") & " " & dr("LnameE"))
                            Else
                                mail.Body = mail.Body.Replace("</td><td> {ชื่อพนักงาน}</td></tr>", dr("InitialT") & " " & dr("FnameT") & " " & dr("LnameT"))
                            End If
                            mail.Body = mail.Body.Replace("(วัน/เดือน/ปี เป็นตัวเลข)", "(" & calenPayDate.Value.Day & "/" & calenPayDate.Value.Month & "/" & calenPayDate.Value.Year & ")")
                        Catch ex As Exception
                            mail.Body = ""
                        End Try
                    Else
                        Try
                            mail.Body = mail.Body.Replace("</td><td> {ชื่อพนักงาน}</td></tr>", dr("FnameE") & " " & dr("LnameE"))
                        Catch ex As Exception
                            mail.Body = ""
                        End Try
                    End If

                    Dim attach As New Attachment(FileName_Password)
                    mail.Attachments.Add(attach)
                    smtp.Host = Module1.Host_mail
                    If Module1.SSL = 1 Then
                        smtp.EnableSsl = True
                    Else
                        smtp.EnableSsl = False
                    End If
                    If Module1.PassWord_mail = "" Then
                    Else
                        smtp.Credentials = New System.Net.NetworkCredential(Module1.Login_Mail, Module1.PassWord_mail)
                    End If
                    smtp.Port = CInt(Module1.port_mail)
                    sendWatch.Start()
                    smtp.Send(mail)
                Catch ex As Exception
                    If ex.Message = "The operation has timed out." OrElse (TypeOf ex Is SmtpException AndAlso smtp IsNot Nothing AndAlso sendWatch.ElapsedMilliseconds >= smtp.Timeout) Then
                        If ModulClass.Lang = "E" Or _TorE = "E" Then
                            MessageBox.Show("You check setting email please")
                        Else
                            MessageBox.Show("ระบบผิดพลาดกรุณาตรวจสอบอีกครั้ง")
                            MessageBox.Show(ex.Message)
                        End If
                        Exit Function
                    End If
                    If ModulClass.Lang = "E" Or _TorE = "E" Then
                        Str = "( Send to error !! )"
                    Else
                        Str = "( การส่งผิดพลาด !! )"
                    End If
                    loop_ = loop_ - 1
                Finally
                    If mail IsNot Nothing Then mail.Dispose()
                    If smtp IsNot Nothing Then smtp.Dispose()
                End Try

                If File1 = "" Then
                    File1 = P & ""
                Else
                    File1 = File1 & "," & P & ""
                End If
                file_path = Split(File1, ",")
                Module1.rpt.Refresh()
                Me.AddListBox(Code_pass & "  " & NameTH & " " & Str & " ")
                AddLabel("รายการที่ส่งทั้งหมด   " & CStr(loop_) & " คน")
                loop_ = loop_ + 1
            End If

            If BackgroundWorker1.CancellationPending Then
                Thread.Sleep(500)
                BackgroundWorker1.ReportProgress(percentage)
                Exit For
            End If

            Do While btnStop.Text = "Continue"
                Thread.Sleep(1000)
                BackgroundWorker1.ReportProgress(percentage)
                If btnStop.Text = "Pause" Then
                    Exit Do
                End If
            Loop
        Next

        AddListBox2(CStr(Now))
        Return 0

    End Function

End Class
