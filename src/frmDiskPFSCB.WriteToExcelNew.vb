' Exports one provident fund contribution row per employee in dsPersonCode to a ClosedXML
' workbook, saves it under tmpExcel in the startup folder and opens it. The thread culture is
' switched from th-TH to en-US for the export and restored on both the success and error paths.
' getTempPF_Log runs before any row is read. Each row's amounts come from the dvEmpPF and dvComPF
' views, optionally replaced by FindPF, and the row is logged through SaveLogPF. Option Compare
' Text makes the ChkCust and Mid comparisons case-insensitive.
Option Compare Text

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form


    Private Sub WriteToExcelnew()
        Dim xlapp As New ClosedXML.Excel.XLWorkbook
        Dim xlsheet As Object
        Dim dt As New Mydata(adoConn)
        Dim rsTmp As DataRow
        Dim ds As New DataSet
        Dim NameFile As String
        Dim irow As Integer
        Dim rsCount() As Long = New Long(2) {} '0=total,1=runing,2=EmpPIS
        ' Index 0 holds the total row count and index 1 the rows processed so far; together they
        ' drive the progress percentage.
        Dim i As Integer
        Dim f As String
        Dim NumRow1 As Integer
        Dim i_CountRec As Integer
        Dim strCom As String = ""
        Dim myCulture As String


        Try
            ' The original culture name is kept so that it can be restored after the export,
            ' including when an exception occurs.
            myCulture = System.Globalization.CultureInfo.CurrentCulture.Name 'Keep User's setting
            If myCulture = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            End If

            ' xlsheet is declared As Object, so every Cell and SetValue call on it is late-bound.
            xlsheet = xlapp.Worksheets.Add("sheet1")

            getTempPF_Log()


            strCom = "ธนาคารไทยพาณิชย์"

            NumRow1 = dsPersonCode.Tables("PersonCode").Rows.Count

            xlsheet.Cell(1, 1).SetValue("No.")
            xlsheet.Cell(1, 2).SetValue("Company Code")
            xlsheet.Cell(1, 3).SetValue("Company Name")
            xlsheet.Cell(1, 4).SetValue("Department Code")
            xlsheet.Cell(1, 5).SetValue("Employee Code")
            xlsheet.Cell(1, 6).SetValue("Title Name")
            xlsheet.Cell(1, 7).SetValue("First Name")
            xlsheet.Cell(1, 8).SetValue("Last Name")
            xlsheet.Cell(1, 9).SetValue("เงินสะสม (Emp Cont.)")
            xlsheet.Cell(1, 10).SetValue("เงินสมทบ(Com Cont.)")
            xlsheet.Cell(1, 11).SetValue("ID.No")
            xlsheet.Cell(1, 12).SetValue("Menu")
            xlsheet.Cell(1, 13).SetValue("SF-1")
            xlsheet.Cell(1, 14).SetValue("SF-2")
            xlsheet.Cell(1, 15).SetValue("SF-3")
            xlsheet.Cell(1, 16).SetValue("SF-4")
            xlsheet.Cell(1, 17).SetValue("SF-5")
            xlsheet.Cell(1, 18).SetValue("SF-6")
            xlsheet.Cell(1, 19).SetValue("SF-7")
            xlsheet.Cell(1, 20).SetValue("SF-8")
            xlsheet.Cell(1, 21).SetValue("SF-9")
            xlsheet.Cell(1, 22).SetValue("SF-10")
            xlsheet.Cell(1, 23).SetValue("SF-11")
            xlsheet.Cell(1, 24).SetValue("SF-12")
            xlsheet.Cell(1, 25).SetValue("SF-13")
            xlsheet.Cell(1, 26).SetValue("SF-14")
            xlsheet.Cell(1, 27).SetValue("SF-15")
            xlsheet.Cell(1, 28).SetValue("SF-16")
            xlsheet.Cell(1, 29).SetValue("SF-17")
            xlsheet.Cell(1, 30).SetValue("SF-18")
            xlsheet.Cell(1, 31).SetValue("SF-19")
            xlsheet.Cell(1, 32).SetValue("SF-20")
            xlsheet.Cell(1, 33).SetValue("Total %")

            xlsheet.Cell(1, 34).SetValue("เบอร์โทรศัพท์")
            xlsheet.Cell(1, 35).SetValue("เบอร์โทรศัพท์มือถือ")
            xlsheet.Cell(1, 36).SetValue("อีเมล")
            xlsheet.Cell(1, 37).SetValue("ต้องการให้ระบบ Gen Password ผ่านทาง E-Mail")

            ' irow is incremented before each write, so data starts on row 2 under the header. i
            ' is the running "No." value and always equals irow - 1.
            irow = 1
            i_CountRec = 1
            rsCount(0) = 0
            rsCount(1) = 0
            rsCount(2) = 0

            rsCount(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            i = 0

            For Each rsTmp In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                rsCount(1) = rsCount(1) + 1
                ' Once BarValue reaches BarMax, the bar and its text stop updating for the
                ' remaining rows.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, the 3rd of 8 rows gives Int(3 / 8 * 100) = Int(37.5) = 37. The
                    ' loop body never runs when the total is 0, so this never divides by zero.
                    XtraProgressBar1.BarValue = (Int((rsCount(1) / rsCount(0)) * 100))
                    XtraProgressBar1.TextBegin = ("Sheet1  " & rsTmp("PersonCode") & "  ")
                    XtraProgressBar1.BarPerformStep(False)
                End If

                irow = irow + 1
                i = i + 1

                ' The radio button chooses whether PersonCode or PFID becomes the exported
                ' employee code. Concatenating "" turns a DBNull value into an empty string.
                If rbEmpCode.Checked = True Then
                    EmpCode = rsTmp("PersonCode") & ""

                Else
                    EmpCode = rsTmp("PFID") & ""
                End If

                EmpPF = 0
                ' The filter is built from the row's PersonID, and only the first match's SumPF is
                ' used. With no match, EmpPF stays 0.
                dvEmpPF.RowFilter = "PersonID = " & rsTmp("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row("SumPF")
                End If

                ' A positive FindPF result replaces the view amount. A zero or negative result
                ' keeps it.
                If FindPF(EmpPF, rsTmp("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, rsTmp("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & rsTmp("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row("ComPF")
                End If

                ' Likewise, a positive FindPF result for "C" replaces the ComPF value taken from
                ' dvComPF.
                If FindPF(EmpPF, rsTmp("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, rsTmp("PersonID"), mccBankName.Value, "C")
                End If


                xlsheet.Cell(irow, 1).SetValue(i)

                If ChkCust = "evterio" Then

                    Try
                        ' For this customer, a fund code starting with "0" is written with a
                        ' leading apostrophe. If anything throws, the code is written unchanged.
                        If Mid(txtFundCode.Text, 1, 1) = "0" Then
                            xlsheet.Cell(irow, 2).SetValue("'" & txtFundCode.Text & "")
                        Else
                            xlsheet.Cell(irow, 2).SetValue("" & txtFundCode.Text & "")
                        End If
                    Catch ex As Exception
                        xlsheet.Cell(irow, 2).SetValue("" & txtFundCode.Text & "")
                    End Try

                Else
                    xlsheet.Cell(irow, 2).SetValue("" & txtFundCode.Text & "")
                End If

                xlsheet.Cell(irow, 3).SetValue(txtCoName.Text)


                ' The department column reads Cmb1NameT for one customer and Cmb2Code for all
                ' others.
                If ChkCust = "draravio" Then
                    xlsheet.Cell(irow, 4).SetValue(rsTmp("Cmb1NameT"))

                Else
                    xlsheet.Cell(irow, 4).SetValue(rsTmp("Cmb2Code"))
                End If

                If ChkCust = "evterio" Then

                    Try
                        ' The same leading-zero apostrophe rule as the fund code is applied to the
                        ' employee code.
                        If Mid(EmpCode, 1, 1) = "0" Then
                            xlsheet.Cell(irow, 5).SetValue("'" & EmpCode & "")
                        Else
                            xlsheet.Cell(irow, 5).SetValue("" & EmpCode & "")
                        End If
                    Catch ex As Exception
                        xlsheet.Cell(irow, 5).SetValue("" & EmpCode & "")
                    End Try

                Else
                    ' For all other customers the employee code is always written as text.
                    xlsheet.Cell(irow, 5).SetValue(EmpCode & "")
                End If

                xlsheet.Cell(irow, 6).SetValue(rsTmp("InitialT"))
                xlsheet.Cell(irow, 7).SetValue(rsTmp("FNameT"))
                xlsheet.Cell(irow, 8).SetValue(rsTmp("LNameT"))
                xlsheet.Cell(irow, 9).SetValue(EmpPF)
                xlsheet.Cell(irow, 10).SetValue(ComPF)
                xlsheet.Cell(irow, 11).SetValue(rsTmp("IdentityID"))
                xlsheet.Cell(irow, 12).SetValue(rsTmp("BranchPFID"))
                ' Columns 13 to 36 are left empty, and column 37 is always "N".
                xlsheet.Cell(irow, 37).SetValue("N")


                ' Each exported row is logged once, with its final employee and company amounts
                ' and the fixed company string.
                Call SaveLogPF(rsTmp("PersonID"), EmpCode, EmpPF, ComPF, strCom)

            Next
            XtraProgressBar1.Visible = False
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(myCulture)

        Catch ex As Exception
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(myCulture)
            MsgBox(Err.Description)
        End Try


        ' The name comes from the time of day; for example, 14:05:09 gives TmpData140509.xlsx.
        NameFile = "TmpData" + Date.Now.ToString("HHmmss") + ".xlsx"
        f = ""
        f = Application.StartupPath
        Try
            ' MkDir throws when the folder already exists, and the empty Catch ignores that.
            MkDir(f & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            ' Every existing .xlsx in tmpExcel is deleted before saving. Files that cannot be
            ' deleted, such as ones still open, are skipped silently.
            Dim ListFiles() As String = System.IO.Directory.GetFiles(f & "\tmpExcel", "*.xlsx")
            For Each Filename As String In ListFiles
                Try
                    System.IO.File.Delete(Filename)
                Catch ex As Exception
                End Try
            Next

            xlapp.SaveAs(f + "\tmpExcel\" + NameFile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' The saved file is opened with whatever application the system associates with .xlsx,
            ' and any failure to launch is ignored.
            System.Diagnostics.Process.Start(f + "\tmpExcel\" + NameFile)
        Catch ex As Exception

        End Try
        ' The workbook is disposed only after it has been saved and launched.
        xlapp.Dispose()


    End Sub

End Class
