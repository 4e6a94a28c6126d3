Option Compare Text
Option Explicit On
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports ClosedXML.Excel
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Text
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    Dim dsFormatBank As New DataSet
    Dim TmpAmount As Double
    Dim drRecord As DataRow
    Dim daAcc As New Mydata(adoConn)
    Dim dsAcc As New DataSet
#Region "ธนาคารออมสิน"

    Private Sub ExportExcel_ICBC_New()
        Dim sFilename As String
        Dim book As New XLWorkbook
        Dim sheetData As Object = book.Worksheets.Add("sheet1")
        Dim currentRow, currentCol As Int32
        currentRow = 1
        currentCol = 1
        sheetData.Cell(1, 1).SetValue("Cr. A/C No")
        sheetData.Cell(1, 2).SetValue("Cr. Client Name")
        sheetData.Cell(1, 3).SetValue("Dr. Amount")
        sheetData.Cell(1, 4).SetValue("Remark")
        Dim myPos(2) As Long
        myPos(0) = dsRecordBank.Tables("TRecordBank").Rows.Count
        myPos(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        If Trim(MccConfigReport.Text) <> "" Then
            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                PersonID = drRecord("Personid")
                Call GetNetSalary()
                TmpAmount = Val(drRecord("Amount") & "")
                If TmpAmount > 0 Then
                    currentRow = currentRow + 1
                    sheetData.Cell(currentRow, currentCol).SetValue(drRecord("AccountNo"))
                    sheetData.Cell(currentRow, currentCol + 1).SetValue(drRecord("NameEmp"))
                    sheetData.Cell(currentRow, currentCol + 2).SetValue(Format(drRecord("Amount"), "0.00"))
                End If
                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                Application.DoEvents()
                myPos(1) = myPos(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(myPos(1) / myPos(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            dsFormatBank.Clear()   ' Clear ค่าเก่าออกจาก dsFormatData
            dsRecordBank.Clear()
        Else
            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                PersonID = drRecord("Personid")

                TmpAmount = Val(drRecord("Amount") & "")
                If TmpAmount > 0 Then
                    If TmpAmount > 0 Then
                        currentRow = currentRow + 1
                        sheetData.Cell(currentRow, currentCol).SetValue(drRecord("AccountNo"))
                        sheetData.Cell(currentRow, currentCol + 1).SetValue(drRecord("NameEmp"))
                        sheetData.Cell(currentRow, currentCol + 2).SetValue(Format(drRecord("Amount"), "0.00"))
                    End If
                End If
                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                Application.DoEvents()
                myPos(1) = myPos(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(myPos(1) / myPos(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            dsFormatBank.Clear()   ' Clear ค่าเก่าออกจาก dsFormatData
            dsRecordBank.Clear()
        End If
        XtraProgressBar1.Visible = False
        Dim appPath As String = ""

        sFilename = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        appPath = Application.StartupPath
        Try
            MkDir(appPath & "\tmpExcel")
        Catch ex As Exception

        End Try


        Try
            Dim myfiles() As String = System.IO.Directory.GetFiles(appPath & "\tmpExcel", "*.xlsx")
            For Each filename As String In myfiles
                Try
                    File.Delete(filename)
                Catch ex As Exception
                End Try
            Next
            book.SaveAs(appPath & "\tmpExcel\" & sFilename)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        book.Dispose()
        Try
            Process.Start(appPath & "\tmpExcel\" & sFilename)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ExportExcel_ICBC()
        Dim objExcel As Excel.Application = New Excel.ApplicationClass
        Dim objBook1 As Excel.Workbook
        Dim objSheet As Excel.Worksheet
        objBook1 = objExcel.Workbooks.Add

        objSheet = CType(objBook1.Worksheets("sheet1"), Excel.Worksheet)
        Dim currentRow, currentCol As Int32
        Dim xlsRange As Excel.Range
        currentRow = 1
        currentCol = 1
        xlsRange = objSheet.Range("A1", "E5")

        xlsRange.Cells(1, 1).value = "Cr. A/C No"
        xlsRange.Cells(1, 2).value = "Cr. Client Name"
        xlsRange.Cells(1, 3).value = "Dr. Amount"
        xlsRange.Cells(1, 4).value = "Remark"


        Dim myPos(2) As Long
        myPos(0) = dsRecordBank.Tables("TRecordBank").Rows.Count
        myPos(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        If Trim(MccConfigReport.Text) <> "" Then
            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                PersonID = drRecord("Personid")
                Call GetNetSalary()
                TmpAmount = Val(drRecord("Amount") & "")
                If TmpAmount > 0 Then
                    currentRow = currentRow + 1

                    xlsRange.Cells(currentRow, currentCol).value = drRecord("AccountNo")
                    xlsRange.Cells(currentRow, currentCol + 1).value = drRecord("NameEmp")
                    xlsRange.Cells(currentRow, currentCol + 2).value = Format(drRecord("Amount"), "0.00")
                End If
                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                Application.DoEvents()
                myPos(1) = myPos(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(myPos(1) / myPos(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            dsFormatBank.Clear()   ' Clear ค่าเก่าออกจาก dsFormatData
            dsRecordBank.Clear()
        Else
            For Each drRecord In dsRecordBank.Tables("TRecordBank").Rows

                PersonID = drRecord("Personid")

                TmpAmount = Val(drRecord("Amount") & "")
                If TmpAmount > 0 Then
                    If TmpAmount > 0 Then
                        currentRow = currentRow + 1

                        xlsRange.Cells(currentRow, currentCol).value = drRecord("AccountNo")
                        xlsRange.Cells(currentRow, currentCol + 1).value = drRecord("NameEmp")
                        xlsRange.Cells(currentRow, currentCol + 2).value = Format(drRecord("Amount"), "0.00")
                    End If
                End If
                daRecordBank.DS_MoveNext(Me, dsRecordBank, "TRecordBank")
                Application.DoEvents()
                myPos(1) = myPos(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(myPos(1) / myPos(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            dsFormatBank.Clear()   ' Clear ค่าเก่าออกจาก dsFormatData
            dsRecordBank.Clear()
        End If
        XtraProgressBar1.Visible = False

        objExcel.Columns.AutoFit()
        objExcel.Visible = True
        If Marshal.IsComObject(objExcel) Then
            Marshal.ReleaseComObject(xlsRange)
            Marshal.ReleaseComObject(objSheet)
            Marshal.ReleaseComObject(objBook1)
            Marshal.ReleaseComObject(objExcel)
        End If

    End Sub
#End Region
#Region "ไฟล์เขียน "
    Private Sub checkBank()
        Dim r As DataRow
        Dim AC As String
        Dim TP As String
        Dim nfile As String
        AC = ""
        TP = ""
        nfile = Trim(txtDrive.Text) & "\เลขที่บัญชีซ้ำ.txt"
        W1 = New StreamWriter(nfile, False, System.Text.Encoding.Default) ' ให้เขียนไฟล์
        Try
        sqlStr = "select PNT_Person.personcode ,accountno FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " _
                 & " where (PNT_Person.ChkDeletePerson = 1)  And CompanyID = " & CompanyID _
                & "  And ResignStatus  = 1  and  AccountNO in " _
                 & "(SELECT PRT_DataPay.AccountNO " _
                 & " FROM         PNT_Person INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID" _
                 & " WHERE   (PNT_Person.ChkDeletePerson = 1)  And CompanyID = " & CompanyID _
                & "  And ResignStatus  = 1   and accountno <> ''  group BY PRT_DataPay.AccountNO HAVING      (COUNT(PRT_DataPay.AccountNO) > 1)) " _
                 & " order by AccountNO desc "
        Try
            dsAcc.Tables("Acc").Clear()
        Catch ex As Exception
        End Try
        daAcc.GetDataset(dsAcc, sqlStr, "Acc")
        TP = "เลขที่บัญชีซ้ำ"
        Call File_WriteLine(TP)
        For Each r In dsAcc.Tables("Acc").Rows
            TP = "รหัส " & r("PersonCode") & " เลขที่บัญชี " & r("accountno")
            Call File_WriteLine(TP)
        Next
        Finally
            W1.Close()
        End Try
        If dsAcc.Tables("Acc").Rows.Count <> 0 Then
            Process.Start("notepad.exe", nfile)
        End If

    End Sub

    Private Sub checkQuery(ByVal sqlcon As String)
        Dim AC As String
        Dim TP As String
        Dim nfile As String
        AC = ""
        TP = ""
        nfile = Trim(txtDrive.Text) & "\Query.txt"
        W1 = New StreamWriter(nfile, False, System.Text.Encoding.Default) ' ให้เขียนไฟล์

        Call File_WriteLine(sqlcon)
        W1.Close()

        Process.Start("notepad.exe", nfile)

    End Sub
    Private Sub check0()
        Dim r As DataRow
        Dim AC As String
        Dim TP As String
        Dim nfile As String
        AC = ""
        TP = ""
        nfile = Trim(txtDrive.Text) & "\แจ้งเตือนเมื่อมียอดน้อยกว่าเท่ากับ 0.txt"
        W1 = New StreamWriter(nfile, False, System.Text.Encoding.Default) ' ให้เขียนไฟล์
        Try
        sqlRecord = " select Pnt_Person.PersonID , Pnt_Person.PersonCode ,Pnt_Person.FNameT , Pnt_Person.LNameT , " _
                     & "   PRt_Payment.Amount  ,Com_Company.Company_NameE , PNM_Initial.InitialT , PNM_Initial.InitialE , " _
                     & " IncomeAuto,Pr_ConfigCompany.AccountCom ,Com_Company.Company_NameT , " _
                     & " PRT_DataPay.AccountNO , BankNameCode ,BankNameType  ,Com_Company.Company_NameE , Company_Code  ,BankNameE ," _
                     & " PRT_DataPay.PrepaidNo  ," _
                     & " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameEmpEI " _
                     & " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial " _
                     & " where    PNt_Person.PersonId = Prt_Payment.PersonId and " _
                     & " PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and " _
                     & " Pnt_Person.PersonId = PRT_DataPay.PersonID and " _
                     & " Com_Company.ID_Company  = PNT_Person.CompanyID and  " _
                     & " PRT_DataPay.BanknameID = PRM_BankName.BankNameID and  PNT_Person.InitialID = PNM_Initial.InitialID and  " _
                     & "   IncomeAuto = 'A0'  and PayPeriod = " _
                    & "'" & Me.TP & "' and Paymonth = '" & TM & "'  and PayYear = '" & TY & "' and PRT_DataPay.PayTypeID = 'B'  " _
                    & " and Amount <= 0 " & WhGroup & " Order by PersonCode "

        Try
            dsRecordBank.Tables("TRecordBank0").Clear()
        Catch ex As Exception
        End Try
        daRecordBank.GetDataset(dsRecordBank, sqlRecord, "TRecordBank0")
        TP = "แจ้งเตือนเมื่อมียอดน้อยกว่าเท่ากับ 0"
        Call File_WriteLine(TP)
        For Each r In dsRecordBank.Tables("TRecordBank0").Rows
            TP = "รหัส " & r("PersonCode") & " ยอดเงิน " & r("Amount")
            Call File_WriteLine(TP)
        Next
        Finally
            W1.Close()
        End Try
        If dsRecordBank.Tables("TRecordBank0").Rows.Count <> 0 Then
            Process.Start("notepad.exe", nfile)
        End If

    End Sub

#End Region
End Class
