Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports ClosedXML.Excel
Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form


    Private Sub WriteToExcel_New_Oppenoff(ByVal TmpYMP As String)
        Dim wb As ClosedXML.Excel.XLWorkbook = New ClosedXML.Excel.XLWorkbook
        Dim ws As Object
        Dim objmydata As New Mydata(adoConn)
        Dim CrCode As String
        Dim DrCode As String

        Dim Ds_EXL As New DataSet
        Dim CoCode As String
        Dim TmpFile As String
        Dim ns1, ns2, i As Integer
        Dim Ef As String
        Dim CountRecord(2) As Long
        Dim UpName As String = ""

        Dim aryFiles() As String
        Dim busChkPF As String
        Dim RowPerCom As Integer
        Dim iSheet As Integer
        Dim BankCode As String
        Dim curRow As String
        Dim YearPF As String, MonthPF As String, DayPF As String
        Try
            ws = wb.Worksheets.Add("sheet1")

            RowPerCom = dsPersonCode.Tables("PersonCode").Rows.Count
            getTempPF_Log()
            UpName = "ธนาคารกสิกรไทย(TFB)"
            If Lang = "E" Then
                ws.Cell(1, 1).SetValue("CompanyID")
                ws.Cell(1, 2).SetValue("EmployeeID")
                ws.Cell(1, 3).SetValue("DeptCode")
                ws.Cell(1, 4).SetValue("TitleName")
                ws.Cell(1, 5).SetValue("FirstName")
                ws.Cell(1, 6).SetValue("LastName")
                ws.Cell(1, 7).SetValue("IdentityID")
                ws.Cell(1, 8).SetValue("DataDate")
                ws.Cell(1, 9).SetValue("ForwAmt")
                ws.Cell(1, 10).SetValue("EmpAmt")
                ws.Cell(1, 11).SetValue("CompAmt")
                ws.Cell(1, 12).SetValue("Remark")

            Else
                ws.Cell(1, 1).SetValue("รหัสบริษัท")
                ws.Cell(1, 2).SetValue("รหัสพนักงาน")
                ws.Cell(1, 3).SetValue("รหัสสังกัด")
                ws.Cell(1, 4).SetValue("คำนำหน้าชื่อ")
                ws.Cell(1, 5).SetValue("ชื่อ")
                ws.Cell(1, 6).SetValue("นามสกุล")
                ws.Cell(1, 7).SetValue("เลขบัตรประชาชน")
                ws.Cell(1, 8).SetValue("วันที่ข้อมูล")
                ws.Cell(1, 9).SetValue("ยอดเงินคำนวณ")
                ws.Cell(1, 10).SetValue("เงินสะสม")
                ws.Cell(1, 11).SetValue("เงินสมทบ")
                ws.Cell(1, 12).SetValue("หมายเหตุ")

            End If
            ns1 = 1
            ns2 = 1

            CountRecord(0) = 0
            CountRecord(1) = 0
            CountRecord(2) = 0
            CountRecord(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            i = 0
            For Each rowPer As DataRow In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                CountRecord(1) = CountRecord(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(((CountRecord(1) / CountRecord(0)) * 100))
                    XtraProgressBar1.TextBegin = "Sheet1  " & rowPer("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                ns1 = ns1 + 1
                i = i + 1
                If rbEmpCode.Checked = True Then
                    EmpCode = rowPer("PersonCode") & ""
                Else
                    EmpCode = rowPer("PFID") & ""
                End If

                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    " & _
                                            "FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                            "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  PRT_Payment.Personid  = " & rowPer("Personid") & "  " & TmpYMP & _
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
                                            "FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                            "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  PRT_Payment.Personid  = " & rowPer("Personid") & "  " & TmpYMP & _
                                            "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")


                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount * PR_ConfigIncome.IncomeTypeNum) as SumAllAmountPF    " & _
                                               "FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                               "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                                               "LEFT OUTER JOIN    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (PRT_Payment.chkPF  =1 ) and  PRT_Payment.Personid  = " & rowPer("Personid") & "  " & TmpYMP & _
                                              "   and  PR_ConfigIncome.ID_Company = " & CompanyID & "   Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "
                Try
                    ds.Tables("SumAllAmountPF").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "SumAllAmountPF")

                SumAllAmountPF = 0
                If ds.Tables("SumAllAmountPF").Rows.Count > 0 Then
                    SumAllAmountPF = ds.Tables("SumAllAmountPF").Rows(0).Item("SumAllAmountPF")
                End If


                DayPF = Format(DTP1.Value.Day, "00")
                MonthPF = Format(DTP1.Value.Month, "00")
                YearPF = Format(DTP1.Value.Year, "00")
                If Val(YearPF < 2500) <> 0 Then
                    YearPF = Val(YearPF) + 543
                End If
                EffDate = DayPF & MonthPF & YearPF

                ws.Cell(ns1, 1).SetValue(txtCoCode.Text)
                ws.Cell(ns1, 2).SetValue(EmpCode)
                ws.Cell(ns1, 3).SetValue(rowPer("Cmb2Code"))
                ws.Cell(ns1, 4).SetValue(rowPer("InitialT"))
                ws.Cell(ns1, 5).SetValue(rowPer("FNameT"))
                ws.Cell(ns1, 6).SetValue(rowPer("LNameT"))
                ws.Cell(ns1, 7).SetValue(rowPer("IdentityID"))
                ws.Cell(ns1, 8).SetValue(EffDate)
                ws.Cell(ns1, 9).SetValue(Format(SumAllAmountPF, "#0.00"))
                ws.Cell(ns1, 10).SetValue(Format(EmpPF, "#0.00"))
                ws.Cell(ns1, 11).SetValue(Format(ComPF, "#0.00"))
                ws.Cell(ns1, 12).SetValue("")
                EmpPFstr = Format(EmpPF, "#0.00")
                ComPFstr = Format(ComPF, "#0.00")
                SaveLogPF(rowPer("PersonID"), EmpCode, EmpPFstr, ComPFstr, UpName)
            Next

            XtraProgressBar1.Visible = False

        Catch ex As Exception
            XtraProgressBar1.Visible = False
            MsgBox(Err.Description)
            Exit Sub
        End Try

        TmpFile = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

        CrCode = ""

        CrCode = Application.StartupPath()

        Try
            MkDir(CrCode & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            aryFiles = Directory.GetFiles(CrCode & "\tmpExcel", "*.xlsx")

            For Each strFile As String In aryFiles
                Try
                    File.Delete(strFile)
                Catch ex As Exception

                End Try

            Next

            wb.SaveAs(CrCode & "\tmpExcel\" & TmpFile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            System.Diagnostics.Process.Start(CrCode & "\tmpExcel\" & TmpFile)
        Catch ex As Exception
        End Try


    End Sub

End Class
