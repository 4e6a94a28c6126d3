' Picks the report template or spreadsheet layout for the payroll report form from the form's
' PaperSize and NColumn settings, the selected rpt_Name and the rdbTaxX and chkmonth check boxes.
' The Crystal Reports functions build a path under the application's ReportPayroll folder. When
' the settings do not fit a template, most paths show a message box. Any path that assigns no name
' returns Nothing, so callers must check the result before loading a report. The Excel functions
' return a short layout key instead of a path. GetFileReportTortetra also reads the signed-in
' user's WH_Person value from ADM_User to choose among several variants.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms
Imports APIRedim
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports ClosedXML
Imports ClosedXML.Excel
Imports ClosedXML.Style
Imports System.Data.SqlClient

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a template only when PaperSize is 2 and NColumn is not 0, and only for the three
    ''' self-built reports split by the Thai-named groupings checked below. Other PaperSize values
    ''' and NColumn 0 show a message instead.
    ''' </summary>
    Public Function GetFileReportmelrera() As String

        Dim sFilename As String
        ' By the keys GetFileExcel builds, PaperSize 0 to 6 are Legal landscape, Legal portrait,
        ' A4 landscape, A4 portrait, Letter landscape, Letter portrait and A3 landscape, and
        ' NColumn 0 means one line per row.
        Select Case PaperSize
            Case 0
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
            Case 1
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
            Case 2
                If NColumn = 0 Then
                    MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
                ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย Then
                    ' A checked rdbTaxX picks the template whose file name starts with F.
                    ' Otherwise the plain template of the same layout is used.
                    If rdbTaxX.Checked = True Then
                        sFilename = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_cmb1_sybemex.rpt "
                    Else
                        sFilename = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_cmb1_sybemex.rpt "
                    End If
                ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก Then
                    If rdbTaxX.Checked = True Then
                        sFilename = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_cmb2_sybemex.rpt "
                    Else
                        sFilename = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_cmb2_sybemex.rpt "
                    End If
                ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Then
                    If rdbTaxX.Checked = True Then
                        sFilename = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_code_sybemex.rpt "
                    Else
                        sFilename = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_code_sybemex.rpt "
                    End If
                End If
            Case 3
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
            Case 4
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
            Case 5
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
            Case 6
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 2 บรรทัดก่อน")
        End Select

        ' If PaperSize is 2 and NColumn is not 0 but rpt_Name matches none of the three reports,
        ' sFilename is never set and Nothing is returned without a message.
        GetFileReportmelrera = sFilename

    End Function
    ''' <summary>
    ''' Accepts only PaperSize 2 with NColumn 0, the one-line A4 landscape layout, and only for the
    ''' report grouped by code. With any other rpt_Name on that layout it returns Nothing silently.
    ''' </summary>
    Public Function GetFileReportjalsania() As String
        Dim sFilename As String
        Select Case PaperSize
            Case 0
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
            Case 1
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
            Case 2
                If NColumn = 0 Then
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Then
                        If rdbTaxX.Checked = True Then
                            sFilename = Application.StartupPath & "\ReportPayroll\FPayrollReportOT_talnotor.rpt "
                        Else
                            sFilename = Application.StartupPath & "\ReportPayroll\PayrollReportOT_talnotor.rpt "
                        End If
                    End If

                Else
                    MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
                End If
            Case 3
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
            Case 4
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
            Case 5
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
            Case 6
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A4 จำนวน 1 บรรทัดก่อน")
        End Select

        GetFileReportjalsania = sFilename
    End Function
    ''' <summary>
    ''' Works only for PaperSize 0 with NColumn 0, the one-line Legal landscape layout, and the
    ''' report grouped by code. With rdbTaxX checked, the user's WH_Person groups choose among the
    ''' D, STAFF, SUP and default templates.
    ''' </summary>
    Public Function GetFileReportTortetra() As String
        Dim sFilename As String
        Dim Myds As New DataSet
        Dim [myClass] As New Mydata(adoConn)
        Dim tmpstr1 As String
        Dim LTStr1 As Array
        Dim sFilename1 As String
        Select Case PaperSize
            Case 0
                If NColumn = 0 Then
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Then
                        If rdbTaxX.Checked = True Then

                            ' Single quotes in the user name are doubled so they stay inside the
                            ' SQL literal, for example O'Neil becomes O''Neil.
                            ModulClass.sqlStr = " Select WH_Person , UserName  From ADM_User  where  UserName='" & Replace(ModulClass.UserName, "'", "''") & "'"
                            Try
                                Myds.Tables("WH_Person").Clear()
                            Catch ex As Exception
                            End Try
                            [myClass].GetDataset(Myds, ModulClass.sqlStr, "WH_Person")

                            ' If the user has no row in ADM_User, or WH_Person is DBNull, this
                            ' line throws and the exception leaves the method.
                            tmpstr1 = CType(Myds.Tables("WH_Person").Rows(0).Item("WH_Person"), String)

                            'ตัดคำ ( ) ออกให้หมด
                            tmpstr1 = tmpstr1.Replace("(", " ")
                            tmpstr1 = tmpstr1.Replace(")", " ")
                            tmpstr1 = tmpstr1.Replace(" ", "")
                            ' The first 22 characters of the cleaned text are dropped before
                            ' splitting. Text shorter than 22 characters makes Substring throw an
                            ' ArgumentOutOfRangeException.
                            tmpstr1 = tmpstr1.Substring(22)
                            'จบ

                            LTStr1 = tmpstr1.Split(",")
                            If LTStr1.Length <> 0 Then
                                ' Every group is read in order, and the first group with its own
                                ' template decides it. For example, "4,10" picks the STAFF
                                ' template. The counter is the form's field i.
                                For i = 0 To LTStr1.Length - 1
                                    ' Each piece is a string tested against Integer cases, so it
                                    ' is compared as a number. For example, "05" matches Case 5.
                                    Select Case LTStr1(i)
                                        Case 1, 2, 5
                                            ' chkmonth picks the variant with M after Tortetra in
                                            ' its file name. The same choice is repeated in every
                                            ' branch below.
                                            If chkmonth.Checked = True Then
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_TortetraM_D.rpt "
                                            Else
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_Tortetra_D.rpt "
                                            End If
                                            Exit For
                                        Case 4, 13
                                            'STAFF
                                            If chkmonth.Checked = True Then
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_TortetraM_STAFF.rpt "
                                            Else

                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_Tortetra_STAFF.rpt "
                                            End If
                                            Exit For
                                        Case 10, 14
                                            'SUP
                                            If chkmonth.Checked = True Then
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_TortetraM_SUP.rpt "
                                            Else
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_Tortetra_SUP.rpt "
                                            End If
                                            Exit For
                                        ' This branch sets the default template but does not leave
                                        ' the loop, so a later group can still replace it. For
                                        ' example, "7,14" first sets the default and then 14 picks
                                        ' SUP.
                                        Case Else
                                            If chkmonth.Checked = True Then
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_TortetraM.rpt "
                                            Else
                                                sFilename1 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_Tortetra.rpt "
                                            End If

                                    End Select
                                Next
                            Else
                                sFilename1 = ""
                            End If
                        Else
                            ' When rdbTaxX is not checked, a single template is used and the
                            ' user's groups and chkmonth are ignored.
                            sFilename1 = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_Tortetra.rpt "
                        End If
                    End If
                Else
                    ' NColumn other than 0 on Legal landscape only shows the message asking for
                    ' the one-line LE layout.
                    MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
                End If
            Case 1
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
            Case 2
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
            Case 3
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
            Case 4
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
            Case 5
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
            Case 6
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น LE จำนวน 1 บรรทัดก่อน")
        End Select
        ' Returns Nothing when rpt_Name is not the report grouped by code, because no branch
        ' assigns sFilename1 then.
        GetFileReportTortetra = sFilename1
    End Function
    ''' <summary>
    ''' Accepts only PaperSize 6 with NColumn not 0, the two-line A3 landscape layout, and only for
    ''' the report grouped by code. Every other PaperSize shows a message.
    ''' </summary>
    Public Function GetFileReportkosei() As String
        Dim sFilename As String
        Select Case PaperSize
            Case 0
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 1
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 2
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 3
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 4
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 5
                MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
            Case 6
                If NColumn = 0 Then
                    MsgBox("กรุณาเลือกรูปแบบรายงานให้เป็น A3 จำนวน 2 บรรทัดก่อน")
                ElseIf rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Then
                    If rdbTaxX.Checked = True Then
                        sFilename = Application.StartupPath & "\ReportPayroll\FPayrollReportA43L_Daldazo.rpt "
                    Else
                        sFilename = Application.StartupPath & "\ReportPayroll\PayrollReportA43L_Daldazo.rpt "
                    End If
                End If

        End Select

        ' On PaperSize 6 with NColumn not 0 and any other rpt_Name, nothing is assigned and
        ' Nothing is returned without a message.
        GetFileReportkosei = sFilename

    End Function
    ''' <summary>
    ''' Returns a layout key rather than a file path. The key is built from the paper name, 1 or 2
    ''' for NColumn zero or not, and L or P for orientation. For example, PaperSize 3 with NColumn 1
    ''' gives "A42P".
    ''' </summary>
    Public Function GetFileExcel() As String
        Dim sFilename As String
        Select Case PaperSize
            Case 0
                If NColumn = 0 Then
                    sFilename = "Legal1L"
                Else
                    sFilename = "Legal2L"
                End If
            Case 1
                If NColumn = 0 Then
                    sFilename = "Legal1P"
                Else
                    sFilename = "Legal2P"
                End If

            Case 2
                If NColumn = 0 Then
                    sFilename = "A41L"
                Else
                    sFilename = "A42L"
                End If
            Case 3
                If NColumn = 0 Then
                    sFilename = "A41P"
                Else
                    sFilename = "A42P"
                End If
            Case 4
                If NColumn = 0 Then
                    sFilename = "Letter1L"
                Else
                    sFilename = "Letter2L"
                End If
            Case 5
                If NColumn = 0 Then
                    sFilename = "Letter1P"
                Else
                    sFilename = "Letter2P"
                End If
            Case 6
                If NColumn = 0 Then
                    sFilename = "A31L"
                Else
                    sFilename = "A32L"
                End If

        End Select

        ' A PaperSize outside 0 to 6 matches no case and returns Nothing without any message.
        GetFileExcel = sFilename
    End Function
    ''' <summary>
    ''' Gives the key "A32L" only for PaperSize 6 with NColumn not 0. Every other setting shows a
    ''' message and returns Nothing.
    ''' </summary>
    Public Function GetFileExcelmeltelor() As String
        Dim sFilename As String
        Select Case PaperSize
            Case 0
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")

            Case 1
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")

            Case 2
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")
            Case 3
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")
            Case 4
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")
            Case 5
                MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")
            Case 6
                If NColumn = 0 Then
                    MsgBox("กรุณาระบุรูปแบบเป็น A3 2บรรทัด")
                Else
                    sFilename = "A32L"
                End If
        End Select
        GetFileExcelmeltelor = sFilename
    End Function
    ''' <summary>
    ''' Gives the key "A42L" only for PaperSize 2 with NColumn not 0. Every other setting in 0 to 6
    ''' shows a message and returns Nothing.
    ''' </summary>
    Public Function GetFileExcelTaldevex() As String
        Dim sFilename As String
        Select Case PaperSize
            Case 0
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
            Case 1
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
            Case 2
                If NColumn = 0 Then
                    MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
                Else
                    sFilename = "A42L"
                End If
            Case 3
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
            Case 4
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
            Case 5
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
            Case 6
                MsgBox("กรุณาระบุรูปแบบเป็น A4 2บรรทัด")
        End Select
        GetFileExcelTaldevex = sFilename
    End Function

End Class
