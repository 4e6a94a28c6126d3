Option Compare Text
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Public Sub bfcoffee()
        Dim wb As New ClosedXML.Excel.XLWorkbook
        Dim ws As IXLWorksheet = wb.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ws.Cell(1, 1).SetValue(Format(calenPayDate.Value, "yyyyMMdd"))
        ws.Cell(2, 1).SetValue("COMPANY CODE")
        ws.Cell(2, 2).SetValue("EMPLOYEE CODE")
        ws.Cell(2, 3).SetValue("TRANSACTION CODE")
        ws.Cell(2, 4).SetValue("AMOUNT / DAY / HOUR")
        ws.Cell(2, 5).SetValue("INCREASING DATE / PENSION AGE")
        ws.Cell(2, 6).SetValue("UPDATE TYPE")
        If mccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >= " & " '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") _
          & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <= " & " '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0"c).Replace("'", "''") & "' "

        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c).Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()
        Dim rowcount As Integer = 0
        Dim rowIndex As Integer = 0
        Dim cells As Integer = 0
        Dim colIndex As Integer = 0
        sqlStr = "select * from PRM_SalaryCode "
        Try
            ds.Tables("PRM_SalaryCode").Clear()
        Catch ex As Exception
        End Try
        Dim daCode As New Mydata(adoConn)
        daCode.GetDataset(ds, sqlStr, "PRM_SalaryCode")
        PgBar(0) = ds.Tables("PRM_SalaryCode").Rows.Count
        PgBar(1) = 0


        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        rowcount = 2


        For Each rowSalarycode As DataRow In ds.Tables("PRM_SalaryCode").Rows

            sqlStr = "  SELECT  PR_ConfigIncome.IncomeCode ,PR_ConfigIncome.incomeFix,PR_ConfigIncome.incometype , SUM(PRT_Payment.Amount * PR_ConfigIncome.incomeTypenum) AS amount  "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
            sqlStr &= " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
            sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
            sqlStr &= " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
            sqlStr &= " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "


            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & " and PR_ConfigIncome.IncomeShow = 1 and Amount <>0 " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z')  and  PRT_DataPay.SalaryCodeID= " & rowSalarycode!SalaryCodeID
            sqlStr &= " group by PR_ConfigIncome.IncomeCode ,PR_ConfigIncome.incomeFix,PR_ConfigIncome.incometype "

            Try
                ds.Tables("Export").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Export")


            If ds.Tables("Export").Rows.Count <> 0 Then

                For Each row1 As DataRow In ds.Tables("Export").Rows()

                    ws.Cell(rowcount, 1).SetValue(CompanyCode)
                    ws.Cell(rowcount, 2).SetValue(rowSalarycode!SalaryCode)
                    ws.Cell(rowcount, 3).SetValue(row1!IncomeCode)
                    ws.Cell(rowcount, 4).SetValue(row1!amount)
                    ws.Cell(rowcount, 5).SetValue(Format(ccbstartPeriod.Value, "yyyyMMdd"))

                    If row1!incomeFix = True Then
                        ws.Cell(rowcount, 6).SetValue("M")
                    Else
                        ws.Cell(rowcount, 6).SetValue("")
                    End If

                    rowcount = rowcount + 1
                Next
            End If

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If


        Next
        XtraProgressBar1.Visible = False
        Dim timeFilename As String = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
        Dim tmpPath As String = ""
        tmpPath = Application.StartupPath
        Try
            MkDir(tmpPath & "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            Dim filesIo() As String = System.IO.Directory.GetFiles(tmpPath & "\tmpExcel", "*.xlsx")
            For Each file As String In filesIo
                Try
                    System.IO.File.Delete(file)
                Catch ex As Exception

                End Try

            Next


            wb.SaveAs(tmpPath & "\tmpExcel\" & timeFilename)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            Process.Start(tmpPath & "\tmpExcel\" & timeFilename)
        Catch ex As Exception

        End Try

    End Sub

End Class
