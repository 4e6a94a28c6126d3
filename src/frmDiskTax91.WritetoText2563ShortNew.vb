' Writes a pipe-delimited text file with one line per person who has tax data, and can also build
' an Excel sheet with ClosedXML that is saved under the startup folder and then opened. Each row
' of the PersonCode table drives one pass. A pass reloads that person's PRT_TmpTax91 rows, filters
' the three preloaded tax views to the same PersonID, and resets and fills the shared Tax91_61
' array through ClearTax91_61 and PrepareDetailData. It then writes a record. Form-level fields
' such as TranNo, EmpTax, EmpTaxCPS, IncomeCode and Payment hold per-person values between these
' calls, and Option Compare Text makes string comparisons case-insensitive.
Option Compare Text
Imports System
Imports System.IO

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxIDCom As System.Windows.Forms.TextBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    ''' <summary>
    ''' The same Tax91 table in dsTax91 is cleared and refilled through this adapter for every
    ''' person.
    ''' </summary>
    Dim daTax91 As New Mydata(adoConn)
    Dim dsTax91 As New DataSet
    Dim dvTax91 As DataView
    Dim dsEmpTaxCom As New DataSet, dsEmpTaxCPS As New DataSet, dsEmpTax As New DataSet
    Dim drWrite As DataRow
    ''' <summary>
    ''' Counts written records: it rises for each person with Tax91 rows and falls back when that
    ''' record is skipped.
    ''' </summary>
    Dim TranNo As Integer
    Dim EmpCode As String
    Dim EmpTax, EmpTaxCPS, EmpTaxCom As Double
    Dim IncomeCode, Payment As String


#Region "2563_Short_New_v2"
    ''' <summary>
    ''' The incoming Tmpsql value is replaced for each record before it is written.
    ''' </summary>
    Private Sub WritetoText2563_Short_New(ByVal Tmpsql As String)
        Dim fsOut2 As StreamWriter = Nothing
        Dim i, C As Integer
        Dim sRet As String
        Dim xlsERP2563 As New ClosedXML.Excel.XLWorkbook

        'for Excel 2563
        Dim wsERP2563 = xlsERP2563.Worksheets.add("sheet1")
        Try
            Dim outfile As String
            outfile = Trim(Me.txtDrive.Text) & Trim(Me.txtFileName.Text)
            ' False truncates any existing file, and Encoding.Default uses the system ANSI code
            ' page.
            fsOut2 = New StreamWriter(outfile, False, System.Text.Encoding.Default)
            'set Value 
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                ' Only a warning: the export continues after the message.
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
            End If

            ' Reset so record counting restarts on every export.
            TranNo = 0
            Dim colEmpTaxCom, colEmpTaxCPS, colEmpTax As DataView
            ' The views cover whole preloaded tables, and RowFilter narrows them to one person per
            ' pass.
            colEmpTax = New DataView(dsEmpTax.Tables("EmpTax"))
            colEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            colEmpTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))


            '2563
            If chkExcel2563.Checked Then
                Dim nPerCode As Integer = dsPersonCode.Tables("PersonCode").Rows.Count

                'Value Row1
                i = 1
                C = 70

                ' Row 1 holds column indexes 0 to 11, and row 2 below holds the Thai headings.
                wsERP2563.Cell(1, 1).SetValue("0")
                wsERP2563.Cell(1, 2).SetValue("1")
                wsERP2563.Cell(1, 3).SetValue("2")
                wsERP2563.Cell(1, 4).SetValue("3")
                wsERP2563.Cell(1, 5).SetValue("4")
                wsERP2563.Cell(1, 6).SetValue("5")
                wsERP2563.Cell(1, 7).SetValue("6")
                wsERP2563.Cell(1, 8).SetValue("7")
                wsERP2563.Cell(1, 9).SetValue("8")
                wsERP2563.Cell(1, 10).SetValue("9")
                wsERP2563.Cell(1, 11).SetValue("10")
                wsERP2563.Cell(1, 12).SetValue("11")

                'Value Row2
                wsERP2563.Cell(2, 1).SetValue("ลำดับที่")
                wsERP2563.Cell(2, 2).SetValue("เลขประชาชน")
                wsERP2563.Cell(2, 3).SetValue("คำนำหน้าชื่อ")
                wsERP2563.Cell(2, 4).SetValue("ชื่อ")
                wsERP2563.Cell(2, 5).SetValue("นามสกุล")
                wsERP2563.Cell(2, 6).SetValue("สถานะผู้มีเงินได้")
                wsERP2563.Cell(2, 7).SetValue("สถานภาพการสมรส")
                wsERP2563.Cell(2, 8).SetValue("คำนำหน้าชื่อคู่สมรส")
                wsERP2563.Cell(2, 9).SetValue("เงินได้พึงประเมิน(ก.1)")
                wsERP2563.Cell(2, 10).SetValue("หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)")
                wsERP2563.Cell(2, 11).SetValue("รวมภาษีที่ต้องชำระ/ได้คืน")
                wsERP2563.Cell(2, 12).SetValue("เงินสมทบกองทุนประกันสังคม(ค.15)")

                ' i is the last used sheet row, and it is raised before each write, so the first
                ' data row lands on row 3.
                i = 2
                C = 11
            End If

            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                Call ClearTax91_61()

                ' PersonID is concatenated without quotes, so the filter treats it as a number.
                colEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                colEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                colEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""
                'Data 
                sqlStr = " SELECT    *        FROM PRT_TmpTax91" & _
                         "           Where PersonID = " & drWrite("PersonID") & "    "

                Try
                    ' On the first pass the Tax91 table does not exist yet, so the error is
                    ' ignored.
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")

                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                If dvTax91.Count > 0 Then
                    'กำหนด รวม ภงด91 
                    TranNo = TranNo + 1

                    If colEmpTax.Count > 0 Then
                        EmpTax = 0
                        ' Only the first matching row's SumTax is used.
                        EmpTax = colEmpTax(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If
                    If colEmpTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = colEmpTaxCPS(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    Call PrepareDetailData()
                    ' And evaluates both sides. For IncomeCode "1", a Payment of "100.00" plus a
                    ' SumTax of 50 gives "150.00".
                    If colEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + colEmpTaxCom(0).Row("SumTax"), "#0.00")
                    End If
                    ' An IncomeCode "3" record with zero payment is not written, and its count is
                    ' undone.
                    If (IncomeCode = "3") And (Payment = "0.00") Then
                        TranNo = TranNo - 1
                        Tmpsql = ""
                    Else
                        Tmpsql = ""
                        ' sRet is 0 when element 60 is at least element 15, and 1 otherwise.
                        If Tax91_61(60) >= Tax91_61(15) Then
                            sRet = 0
                        Else
                            sRet = 1
                        End If

                        ' The record starts with "00 |", spaces are stripped from elements 2, 3, 4
                        ' and 8, and element 15 appears twice.
                        Tmpsql = "00 |" & _
                         Tax91_61(1) & "|" & _
                           Tax91_61(2).Replace(" ", "") & "|" & _
                           Tax91_61(3).Replace(" ", "") & "|" & _
                           Tax91_61(4).Replace(" ", "") & "|" & _
                           Tax91_61(5) & "|" & _
                           Tax91_61(6) & "|" & _
                           Tax91_61(8).Replace(" ", "") & "|" & _
                           Tax91_61(11) & "|" & _
                           Tax91_61(15) & "|" & _
                           Tax91_61(15) & "|" & _
                           Tax91_61(54)

                        fsOut2.WriteLine(Tmpsql)
                        '2563
                        C = 0
                        ' i advances only for written records, so sheet rows stay contiguous.
                        i = i + 1
                        If chkExcel2563.Checked Then
                            Call ExportExcel2563_Short()
                            Dim p As Integer
                            ' p runs from 1 to 13, so each cell takes the trimmed-text branch
                            ' below.
                            For p = 1 To 13
                                C = C + 1
                                'Data
                                Select Case p
                                    'มูลค่า
                                    Case 16 'มูลค่าสินค้าหรือบริการ 1
                                        wsERP2563.Cell(i, C).SetValue("" & Format(Val(Tax91E_61(p) & ""), "#0.00"))
                                    Case Else
                                        wsERP2563.Cell(i, C).SetValue("" & Trim(Tax91E_61(p) & ""))
                                End Select

                            Next
                        End If
                    End If

                End If
            Next
            ' The text file is closed before the Excel work, so a failure there does not leave it
            ' open.
            fsOut2.Close()
            '2563
            If chkExcel2561.Checked Or chkExcel2563.Checked Then
                XtraProgressBar1.Visible = False
                'Copy Folder TmpExcel
                Dim p, namefileTmp As String
                Dim files() As String
                ' The time-stamped name turns 14:05:09 into TmpData140509.xlsx.
                namefileTmp = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
                'Copy File to tmpExcel
                p = ""
                p = Application.StartupPath
                Try
                    ' MkDir throws if the folder already exists, and that error is ignored.
                    MkDir(p + "\tmpExcel")
                Catch ex As Exception

                End Try

                ' Every existing .xlsx in tmpExcel is deleted first, and files that cannot be
                ' deleted are skipped.
                files = Directory.GetFiles(p & "\tmpExcel", "*.xlsx")
                'Clear File In tmpExcel
                For Each FileDel As String In files
                    Try
                        File.Delete(FileDel)
                    Catch ex As Exception
                    End Try
                Next
                xlsERP2563.SaveAs(p & "\tmpExcel\" & namefileTmp)
                Try
                    ' Opens the saved file with its associated application; a failure to launch is
                    ' ignored.
                    Process.Start(p & "\tmpExcel\" & namefileTmp)
                Catch ex As Exception
                End Try
            End If

            MsgBox("บันทึกเรียบร้อย")

        Catch ex As Exception
            ' The file is closed on any error, and the message shows Err.Description.
            If fsOut2 IsNot Nothing Then fsOut2.Close()
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region

End Class
