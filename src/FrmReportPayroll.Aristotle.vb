Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub aristotle()

        Dim XA As New Microsoft.Office.Interop.Excel.Application
        IncomeList.Clear()
        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try

        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            XA.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(XA)
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
        GetFileExcel()

        Dim tname, NoTawi50 As String

        If chkNoTawi50.Checked = True Then
            NoTawi50 = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            NoTawi50 = "  "
        End If

        If Lang = "E" Or _TorE = "E" Then 'ภาษาอังกฤษ 
            If Trim(MccMonth2.Text) = "" Then

                tname = " of " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                tname = " of " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If
        Else
            If Trim(MccMonth2.Text) = "" Then

                tname = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            Else
                tname = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
            End If

        End If



        Dim XW As Microsoft.Office.Interop.Excel.Workbook
        XW = XA.Workbooks.Add
        Dim XS As Microsoft.Office.Interop.Excel.Worksheet
        XS = XW.Worksheets("sheet1")
        Row = 1
        Col = 1

        Dim r As Microsoft.Office.Interop.Excel.Range

        r = XS.Range("A1", "E5")

        If Lang = "E" Or _TorE = "E" Then 'ภาษาอังกฤษ 
            r.Cells(2, 10).value = CompanyNameT
            r.Cells(3, 10).value = ReportNameT & "  " & tname
        Else
            r.Cells(2, 10).value = CompanyNameT
            r.Cells(3, 10).value = ReportNameT & "  " & tname
        End If


        Dim filename As String = GetFileExcel()
        If filename = "A41L" Then
            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11Field") & ""))
                    r.Cells(4, 1).value = " "
                    r.Cells(4, 2).value = " "
                    r.Cells(4, 3).value = "ชื่อเล่น"
                    r.Cells(4, 4).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11FieldE") & ""))
                    r.Cells(4, 1).value = " "
                    r.Cells(4, 2).value = " "
                    r.Cells(4, 3).value = "ชื่อเล่น"
                    r.Cells(4, 4).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column11NameT")
                End If

            End If


            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12Field") & ""))
                    r.Cells(4, 5).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12FieldE") & ""))
                    r.Cells(4, 5).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column12NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13Field") & ""))
                    r.Cells(4, 6).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13FieldE") & ""))
                    r.Cells(4, 6).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column13NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14Field") & ""))
                    r.Cells(4, 7).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14FieldE") & ""))
                    r.Cells(4, 7).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column14NameT")
                End If

            End If


            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15Field") & ""))
                    r.Cells(4, 8).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15FieldE") & ""))
                    r.Cells(4, 8).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column15NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16Field") & ""))
                    r.Cells(4, 9).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16FieldE") & ""))
                    r.Cells(4, 9).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column16NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17Field") & ""))
                    r.Cells(4, 10).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17FieldE") & ""))
                    r.Cells(4, 10).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column17NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18Field") & ""))
                    r.Cells(4, 11).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18FieldE") & ""))
                    r.Cells(4, 11).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column18NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19Field") & ""))
                    r.Cells(4, 12).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19FieldE") & ""))
                    r.Cells(4, 12).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column19NameT")

                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110Field") & ""))
                    r.Cells(4, 13).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110FieldE") & ""))
                    r.Cells(4, 13).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column110NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111Field") & ""))
                    r.Cells(4, 14).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111FieldE") & ""))
                    r.Cells(4, 14).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column111NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112Field") & ""))
                    r.Cells(4, 15).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112FieldE") & ""))
                    r.Cells(4, 15).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column112NameT")
                End If

            End If


            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113Field") & ""))
                    r.Cells(4, 16).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113FieldE") & ""))
                    r.Cells(4, 16).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column113NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114Field") & ""))
                    r.Cells(4, 17).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114FieldE") & ""))
                    r.Cells(4, 17).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column114NameT")
                End If

            End If

            If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115NameT") & "" <> "" Then
                count_ += 1
                captionListT.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115NameT") & "")
                captionListE.Add(count_, ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115NameE") & "")
                If ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115Field") & "" <> "" Then
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115Field") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115Field") & ""))
                    r.Cells(4, 18).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115NameT")
                Else
                    IncomeList.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115FieldE") & "").Replace("'", ""))
                    incomenot.Add(count_, (ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115FieldE") & ""))
                    r.Cells(4, 18).value = ds.Tables("PRT_ConfigPayrollReport").Rows(0).Item("Column115NameT")
                End If

            End If

        End If

        Dim amount0 As String = ""
        Dim minus As String = ""
        If chkAmountZero.Checked = True Then
            amount0 = " and amount <> 0 "
        End If
        If chkN.Checked = True Then
            minus = " and amount < 0 "
        Else
            minus = ""
        End If

        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If

        Dim temp As String
        Dim XT As String
        Dim temp2 As Object
        Wh = _Wh()
        temp = _getGroupFomulareportExcel(mcc_GroupReport.DropDownList.GetValue("Group1"))
        temp = temp.ToLower

        If temp.IndexOf("|") > 0 Then
            MsgBox("ไม่สามารถส่งออกได้เนื่องจากการจัดกลุ่มไม่ถูกต้อง")
            XW.Close(False)
            XA.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(XA)
            Exit Sub
        End If

        If temp.IndexOf("cmb1") >= 0 Then
            XT = "1"
        ElseIf temp.IndexOf("cmb2") >= 0 Then
            XT = "2"
        ElseIf temp.IndexOf("cmb3") >= 0 Then
            XT = "3"
        ElseIf temp.IndexOf("cmb4") >= 0 Then
            XT = "4"
        ElseIf temp.IndexOf("cmb5") >= 0 Then
            XT = "5"
        ElseIf temp.IndexOf("cmb6") >= 0 Then
            XT = "6"
        ElseIf temp.IndexOf("costcenter") >= 0 Then
            XT = "costcenter"
        ElseIf temp.IndexOf("code") >= 0 Then
            XT = ""
        Else
            XT = "Position"
        End If
        Dim N, N1, N2, k, l, e, F, x As Integer
        N = 0 : N1 = 0 : N2 = 0 : l = 0
        k = 4
        e = 1
        F = 0
        PgBar(0) = IncomeList.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For x = 1 To IncomeList.Count

            temp2 = incomenot.Item(x)
            If temp2 = Nothing Then
                temp2 = "'0'"
            End If

            Try
                ds.Tables("Export").Clear()
            Catch ex As Exception

            End Try

            If XT = "" Then
                sqlStr = " select * from ( select DISTINCT PNT_Person.personcode,pnt_person.fnamet,pnt_person.lnamet ,PNT_PersonDetail.Nickname from PNT_Person LEFT OUTER JOIN    PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & TmpYMP & ") as PNT_Person left join "
                sqlStr = sqlStr & "  ( SELECT  " & temp & " ,SUM(PRT_Payment.Amount) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                sqlStr &= " FROM  PRT_DataPay "
                sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & minus & NoTawi50 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr + " and incometype in('A','E','Z')  " & amount0 & " and PR_ConfigIncome.incomeauto in (" & temp2 & ") "
                sqlStr &= " group by " & temp & "  ) as b on PNT_Person.personcode = b.personcode "
                sqlStr = sqlStr & " order by " & temp

            ElseIf XT = "costcenter" Then
                sqlStr = " select * from ("
                sqlStr = sqlStr & " select * from PRM_" & XT & " ) as PRM_" & XT
                sqlStr &= " left join ("
                sqlStr = sqlStr & "  SELECT  " & temp & " ,SUM(PRT_Payment.Amount) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "

                sqlStr &= " FROM  PRT_DataPay "
                sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & minus & NoTawi50 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr + " and incometype in('A','E','Z')  " & amount0 & " and PR_ConfigIncome.incomeauto in (" & temp2 & ") "
                sqlStr &= " group by " & temp & " "
                sqlStr = sqlStr & " ) as b on PRM_" & XT & "." & XT & "ID = b." & XT & "ID  "
                sqlStr = sqlStr & " order by " & temp.Substring(temp.IndexOf(",") + 1)
            Else
                sqlStr = " select * from ("
                sqlStr = sqlStr & " select * from PNM_cmb" & XT & " ) as PNM_Cmb" & XT
                sqlStr &= " left join ("
                sqlStr = sqlStr & "  SELECT  " & temp & " ,SUM(PRT_Payment.Amount) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "

                sqlStr &= " FROM  PRT_DataPay "
                sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & minus & NoTawi50 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr + " and incometype in('A','E','Z')  " & amount0 & " and PR_ConfigIncome.incomeauto in (" & temp2 & ") "
                sqlStr &= " group by " & temp & " "
                sqlStr = sqlStr & " ) as b on PNM_Cmb" & XT & ".Cmb" & XT & "ID = b.Cmb" & XT & "ID  "
                sqlStr = sqlStr & " order by " & temp.Substring(temp.IndexOf(",") + 1)
            End If
            da.GetDataset(ds, sqlStr, "Export")
            Dim topicTH As Object = captionListT.Item(x) & ""
            Do While r.Cells(4, k).value = ""
                k += 1
            Loop
            If ds.Tables("Export").Rows.Count = 0 Then
            Else


                For Each dr In ds.Tables("Export").Rows

                    N += 1
                    N1 += 1

                    If F = 0 Then

                        If XT = "" Then
                            l += 1
                            r.Cells(4 + l, e).value = "'" & dr("PersonCode") & " " & dr("FNameT")
                            r.Cells(4 + l, e + 1).value = "'"
                            r.Cells(4 + l, e + 2).value = "'" & dr("Nickname")
                        ElseIf XT = "costcenter" Then
                            l += 1
                            r.Cells(4 + l, e).value = "'" & dr(XT & "Code") & " " & dr(XT & "NameT")
                            r.Cells(4 + l, e + 1).value = "'" & dr("NPerson")
                        Else
                            l += 1
                            r.Cells(4 + l, e).value = "'" & dr("Cmb" & XT & "Code") & " " & dr("Cmb" & XT & "NameT")
                            r.Cells(4 + l, e + 1).value = "'" & dr("NPerson")
                        End If

                    End If

                    r.Cells(4 + N1, k).value = Val(dr("amount") & "")

                Next
                F += 1
            End If

            k += 1
            N1 = 0

            System.Windows.Forms.Application.DoEvents()

            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep()
            End If

        Next

        XtraProgressBar1.Visible = False

        XA.Columns.AutoFit()
        XA.Visible = True


    End Sub


End Class
