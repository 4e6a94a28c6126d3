Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Excel Automation "
    Private Sub WriteToExcel_New_Oppenoff(ByVal TmpYMP As String)
        Dim xlSheet As Object
        Dim i As Integer

        Dim wb As New ClosedXML.Excel.XLWorkbook
        Dim dta As Mydata
        Dim dtRow As DataRow
        Dim dts As DataSet
        dta = New Mydata(adoConn)
        dts = New DataSet
        Dim intProgress(2) As Long

        Dim CmpName As String = ""
        Dim Cnt As Integer, TotalEmp As Integer
        Try
            xlSheet = wb.Worksheets.Add("sheet1")

            getTempPF_Log()

            CmpName = "บริษัท ตัวอย่าง จำกัด"

            TotalEmp = dsPersonCode.Tables("PersonCode").Rows.Count
            xlSheet.Cell(1, 1).SetValue("ลำดับที่")
            xlSheet.Cell(1, 2).SetValue("รหัสสังกัด หรือ รหัสแผนก")
            xlSheet.Cell(1, 3).SetValue("รหัสสมาชิก")
            xlSheet.Cell(1, 4).SetValue("คำนำหน้าชื่อ")
            xlSheet.Cell(1, 5).SetValue("ชื่อสมาชิก")
            xlSheet.Cell(1, 6).SetValue("ชื่อสกุลสมาชิก")
            xlSheet.Cell(1, 7).SetValue("เงินสะสม")
            xlSheet.Cell(1, 8).SetValue("เงินสมทบ")
            xlSheet.Cell(1, 9).SetValue("วันที่เป็นสมาชิก")
            xlSheet.Cell(1, 10).SetValue("วันที่เข้างานวันแรก")
            xlSheet.Cell(1, 11).SetValue("วันเดือนปีเกิด")
            xlSheet.Cell(1, 12).SetValue("เลขประจำตัวประชาชน")
            xlSheet.Cell(1, 13).SetValue("เงินเดือน(ถ้ามี)")
            xlSheet.Cell(1, 14).SetValue("นโยบาย(ถ้ามี)")
            Cnt = 1
            i = 1
            intProgress(0) = 0
            intProgress(1) = 0
            intProgress(2) = 0
            intProgress(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim ConCnt As Integer = 0
            For Each dtRow In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                intProgress(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(intProgress(1) / intProgress(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dtRow.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                Cnt += 1
                ConCnt = ConCnt + 1
                If rbEmpCode.Checked = True Then
                    EmpCode = dtRow("PersonCode") & ""
                Else
                    EmpCode = dtRow("PFID") & ""
                End If
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    " & _
                         "FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                          " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                          " and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & dtRow("Personid") & "  " & TmpYMP & _
                          "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If
                ComPF = 0
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    " & _
                         "FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                         " and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & dtRow("Personid") & "  " & TmpYMP & _
                         "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                xlSheet.Cell(Cnt, 1).SetValue(ConCnt & "")
                xlSheet.Cell(Cnt, 2).SetValue(dtRow("Cmb2Code"))
                xlSheet.Cell(Cnt, 3).SetValue(EmpCode & "")
                xlSheet.Cell(Cnt, 4).SetValue(dtRow("InitialT"))
                xlSheet.Cell(Cnt, 5).SetValue(dtRow("FNameT"))
                xlSheet.Cell(Cnt, 6).SetValue(dtRow("LNameT"))
                xlSheet.Cell(Cnt, 7).SetValue(Format(EmpPF, "#0.00"))
                xlSheet.Cell(Cnt, 8).SetValue(Format(ComPF, "#0.00"))
                xlSheet.Cell(Cnt, 9).SetValue(dtRow("PFDateStart") & "")
                xlSheet.Cell(Cnt, 10).SetValue(dtRow("StartDate") & "")
                xlSheet.Cell(Cnt, 11).SetValue(dtRow("BirthDate") & "")
                xlSheet.Cell(Cnt, 12).SetValue(dtRow("IdentityID") & "")
                xlSheet.Cell(Cnt, 13).SetValue("")
                xlSheet.Cell(Cnt, 14).SetValue("")
                SaveLogPF(dtRow("PersonID"), EmpCode, EmpPF, ComPF, CmpName)
            Next dtRow
            XtraProgressBar1.Visible = False
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
        End Try
        Dim tmpPath As String
        Dim tmpFileName As String
        Dim xFilename() As String
        Dim d As String
        tmpFileName = "TmpData" & Now.ToString("HHmmss") & ".xlsx"
        tmpPath = ""
        tmpPath = System.Windows.Forms.Application.StartupPath
        Try
            FileSystem.MkDir(tmpPath & "\tmpExcel")
        Catch ex As Exception
        End Try
        Try
            xFilename = System.IO.Directory.GetFiles(tmpPath & "\tmpExcel", "*.xlsx")
            For Each d In xFilename
                Try
                    System.IO.File.Delete(d)
                Catch ex As Exception

                End Try
            Next
            'Save and showing saved file
            wb.SaveAs(tmpPath & "\tmpExcel\" & tmpFileName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            System.Diagnostics.Process.Start(tmpPath & "\tmpExcel\" & tmpFileName)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
