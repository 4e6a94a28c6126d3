' Builds a provident fund listing for every person row in dsPersonCode as a ClosedXML workbook,
' saves it as an .xlsx file under the application folder and opens it. Each row combines person
' details with an employee amount and a company amount, which come from filtered data views and
' are then possibly overridden by FindPF. SaveLogPF is called once per exported row with the same
' formatted amounts that go into the sheet. Export errors stop the method before anything is
' saved. Save and open errors are reported or ignored separately.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Globalization
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileSystem
Imports System.IO

Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These form-level fields hold the current person's values. Each loop pass overwrites them, so
    ''' after the export they keep the last row's values.
    ''' </summary>
    Dim EmpCode As String, EmpFName As String, EmpLName As String
    Dim EmpPFstr As String
    Dim ComPFstr As String
    Dim EmpNT As String
    Dim SDate, BDate As String
    Dim IDIden As String, PFDate As String

    Private Sub WriteToExcel_Oppenoff()
        Dim ExPath As String
        Dim xlApp As New ClosedXML.Excel.XLWorkbook
        Dim dt As New Mydata(adoConn)
        Dim stAction As String
        Dim ds As New DataSet
        Dim stFile As String
        Dim drow As DataRow
        Dim n As Integer, idx As Integer, jdx As Integer, kdx As Integer
        Dim SumRec(2) As Long
        Dim stComName As String = ""

        Dim nowformat As String = Globalization.CultureInfo.CurrentCulture.Name
        Try
            'Export to Excel
            ' Under th-TH the default calendar is Buddhist, so dates would format with Buddhist
            ' years. Formatting is switched to en-US until the culture is restored below.
            If (nowformat = "th-TH") Then
                Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If

            ' wks is typed as Object under Option Strict Off, so the Cell and SetValue calls below
            ' are resolved late, at run time.
            Dim wks As Object = xlApp.Worksheets.Add("sheet1")
            getTempPF_Log()
            ' This fixed name is passed to SaveLogPF for every row and is never written to the
            ' sheet.
            stComName = "ธนาคารกรุงศรีอยุธยา"


            n = 1 : idx = 1
            'for header only
            wks.Cell(1, 1).SetValue("ลำดับที่")
            wks.Cell(1, 2).SetValue("ประเภทการเปลี่ยนแปลง")
            wks.Cell(1, 3).SetValue("รหัสแผนก")
            wks.Cell(1, 4).SetValue("รหัสสมาชิก")
            wks.Cell(1, 5).SetValue("คำนำหน้า")
            wks.Cell(1, 6).SetValue("ชื่อ")
            wks.Cell(1, 7).SetValue("นามสกุล")
            wks.Cell(1, 8).SetValue("ประเภทสมาชิก")
            wks.Cell(1, 9).SetValue("วันเดือนปีเกิด")
            wks.Cell(1, 10).SetValue("เลขที่บัตรประชาชน")
            wks.Cell(1, 11).SetValue("วันที่เข้าทำงาน")
            wks.Cell(1, 12).SetValue("วันที่เข้ากองทุน")
            wks.Cell(1, 13).SetValue("เงินสะสม")
            wks.Cell(1, 14).SetValue("เงินสมทบ")

            n = 1 : idx = 1
            SumRec(0) = 0
            SumRec(1) = 0
            SumRec(2) = 0
            ' SumRec(0) takes the number of person rows. The other two slots stay zero.
            SumRec(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            For Each drow In dsPersonCode.Tables("PersonCode").Rows
                'for detail only
                n = n + 1

                ' The member-code column shows either PersonCode or PFID, depending on the radio
                ' button.
                If rbEmpCode.Checked = True Then
                    EmpCode = drow("PersonCode") & ""
                Else
                    EmpCode = drow("PFID") & ""
                End If
                EmpFName = drow("FNameT") & ""
                EmpLName = drow("LNameT") & ""
                EmpNT = drow("InitialT") & ""
                IDIden = drow("IdentityID") & ""
                ' Dates are converted while the thread culture may be en-US. A null PFDatestart
                ' leaves the fund-entry cell empty instead of being converted.
                SDate = ConvertDateF(drow("StartDate"))
                BDate = ConvertDateF(drow("BirthDate"))
                If IsDBNull(drow("PFDatestart")) = True Then
                    PFDate = ""
                Else
                    PFDate = ConvertDateF(drow("PFDatestart"))
                End If

                EmpPF = 0
                ' Only the first view row matching this PersonID is used. When nothing matches,
                ' EmpPF stays 0.
                dvEmpPF.RowFilter = "PersonID = " & drow("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row("SumPF")
                End If
                ' FindPF is called twice with the same arguments, and its result replaces EmpPF
                ' only when it is positive. For example, a SumPF of 1500 with FindPF returning 0
                ' keeps 1500.
                If FindPF(EmpPF, drow("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, drow("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & drow("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row("ComPF")

                End If
                ' The company amount follows the same rule, using the "C" flag and ComPF as the
                ' starting value.
                If FindPF(ComPF, drow("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(ComPF, drow("PersonID"), mccBankName.Value, "C")
                Else
                End If

                ' Val then Format gives two decimals, so 1500.5 becomes "1500.50". The amount is
                ' written to the cell as text.
                EmpPFstr = Format(Val(EmpPF), "0.00")
                ComPFstr = Format(Val(ComPF), "0.00")

                ' n starts at 1 and is incremented before writing, so the first data row is sheet
                ' row 2 with sequence number 1.
                wks.Cell(n, 1).SetValue(CStr(n - 1))
                wks.Cell(n, 2).SetValue("")
                wks.Cell(n, 3).SetValue("")
                wks.Cell(n, 4).SetValue(EmpCode)
                wks.Cell(n, 5).SetValue(EmpNT)
                wks.Cell(n, 6).SetValue(EmpFName)
                wks.Cell(n, 7).SetValue(EmpLName)
                wks.Cell(n, 8).SetValue("")
                wks.Cell(n, 9).SetValue(BDate)
                wks.Cell(n, 10).SetValue(IDIden)
                wks.Cell(n, 11).SetValue(SDate)
                wks.Cell(n, 12).SetValue(PFDate)
                wks.Cell(n, 13).SetValue(EmpPFstr)
                wks.Cell(n, 14).SetValue(ComPFstr)

                ' The log receives the same strings that were written to columns 13 and 14.
                SaveLogPF(drow("PersonID"), EmpCode, EmpPFstr, ComPFstr, stComName)

            Next

            XtraProgressBar1.Visible = False


        Catch ex As Exception
            ' After the message, Finally still runs before the method exits, and no file is saved.
            MsgBox(Err.Description)
            Exit Sub
        Finally
            ' Runs even when the export fails partway, so the culture is always restored.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(nowformat)
        End Try

        ' The time-stamped name makes each export a new file in the temporary folder.
        stFile = "TmpData" & Now.ToString("HHmmss") & ".xlsx"
        ExPath = ""
        ExPath = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists, and that error is ignored.
            MkDir(ExPath & "\tmpExcel")
        Catch ex As Exception
        End Try

        Try
            ' Earlier .xlsx exports in the folder are deleted first. A file that cannot be
            ' deleted, for example one still open, is skipped.
            For Each MyFile As String In Directory.GetFiles(ExPath & ("\tmpExcel"), "*.xlsx")
                Try
                    File.Delete(MyFile)
                Catch ex As Exception
                End Try
            Next

            xlApp.SaveAs(ExPath & "\tmpExcel\" & stFile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' The saved file opens with the application associated with .xlsx. A failure to start
            ' it is ignored silently.
            System.Diagnostics.Process.Start(ExPath & "\tmpExcel\" & stFile)
        Catch ex As Exception
        End Try


    End Sub

End Class
