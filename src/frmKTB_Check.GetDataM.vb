Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Utility.ModDate
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Remoting.Messaging

Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports Newtonsoft.Json

Imports System.Security.Cryptography
Imports System.Runtime.Remoting.Metadata.W3cXsd2001

Imports ClosedXML.Excel
Imports log4net
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Drawing

Imports DocumentFormat.OpenXml.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports DocumentFormat.OpenXml.Office2010.Word
Imports System.Data.OleDb

Partial Public Class frmKTB_Check
    Inherits System.Windows.Forms.Form

    Public Sub getDataM()
        Try
            dscom.Tables("Export").Clear()
        Catch ex As Exception
        End Try
        Dim dtExport As New DataTable
        dtExport.TableName = "Export"
        dtExport.Columns.Add(New DataColumn("PersonID", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("Personcode", GetType(String)))
        dtExport.Columns.Add(New DataColumn("IdentityID", GetType(String)))
        dtExport.Columns.Add(New DataColumn("FnameT", GetType(String)))
        dtExport.Columns.Add(New DataColumn("LnameT", GetType(String)))
        dtExport.Columns.Add(New DataColumn("Resignstatus", GetType(String)))
        dtExport.Columns.Add(New DataColumn("AmountPeriod", GetType(String)))
        dtExport.Columns.Add(New DataColumn("AmountB1", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("AmountB2", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("AmountA1", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("AmountA2", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("A0", GetType(Double)))
        dtExport.Columns.Add(New DataColumn("Remark_Code", GetType(String)))

        Try
            dscom.Tables.Add(dtExport)
        Catch ex As Exception
        End Try
        GridEX1.SetDataBinding(dscom, "Export")
        PRT_PaymentM()

        If dsName.Tables("chkPR_ConfigIncome").Rows.Count <> 0 Then
            Try
                dscom.Tables("Export").Clear()
            Catch ex As Exception
            End Try
            For Each dr In dsName.Tables("chkPR_ConfigIncome").Rows
                txtBefore1 = 0
                txtBefore2 = 0
                txtAfter1 = 0
                txtAfter2 = 0
                If xIncome(1) = dr("incomeAuto") Then
                    Try
                        dsName2.Tables("chkPRT_Amount").Clear()
                    Catch ex As Exception
                    End Try

                    sqlStr = "SELECT * from PRT_Amount "
                    sqlStr += "Where AmountYear ='" & Trim(W_Y & "") & "' and AmountMonth ='" & Trim(W_M & "") & "' and AmountPeriod ='" & dr("PayPeriod") & "' " _
                        & "and  IncomeAuto ='" & Trim(xIncome(1) & "") & "' " _
                        & "and PersonID=" & Val(dr("PersonID") & "") & " Order by PersonID , AmountPeriod "
                    daName2.GetDataset(dsName2, sqlStr, "chkPRT_Amount")

                    If CheckBox2.Checked = True Then
                        If dsName2.Tables("chkPRT_Amount").Rows.Count <> 0 Then

                            Dim sdr As DataRow()
                            sdr = dtExport.Select("personid=" & dr("personid") & " and AmountPeriod = '" & Trim(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountPeriod") & "") & "'")
                            If sdr.Length > 0 Then
                                dr2 = sdr(0)
                                'grid Column
                                dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountMoney") & "")
                                dr2("AmountA1") = Val(dr("Amount") & "")
                                'End of Grid Column

                                ' Get A0
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr += "FROM  PRT_Payment "
                                sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "'"
                                sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")

                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                End If
                                ' End Get A0
                            Else
                                dr2 = dtExport.NewRow()
                                If (Lang = "T") Then
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameT")
                                    dr2("LnameT") = dr("LnameT")
                                    dr2("IdentityID") = dr("IdentityID")

                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "ปกติ"
                                    Else
                                        dr2("Resignstatus") = "ลาออก"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                Else
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameE")
                                    dr2("LnameT") = dr("LnameE")
                                    dr2("IdentityID") = dr("IdentityID")

                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "Regular"
                                    Else
                                        dr2("Resignstatus") = "Resign status"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                End If
                                'grid Column
                                dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountMoney") & "")
                                dr2("AmountA1") = Val(dr("Amount") & "")
                                'End of Grid Column

                                ' Get A0
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr += "FROM  PRT_Payment "
                                sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "'"
                                sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")

                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                End If
                                ' End Get A0
                                dtExport.Rows.Add(dr2)
                            End If
                        Else
                        End If
                    Else
                        '========== กรณีที่ ไม่ เลือก ==========

                        ' ========== เช็คมีประวัติการประมวลผล ในรายการเงินเดือน หรือไม่ ==========
                        If dsName2.Tables("chkPRT_Amount").Rows.Count <> 0 Then
                            ' ======= กรณีเช็ค มีประวัติ =======
                            txtBefore1 = Val(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountMoney") & "")

                            txtAfter1 = Val(dr("Amount") & "")
                            If txtBefore1 = txtAfter1 Then
                            Else
                                Dim sdr As DataRow()
                                sdr = dtExport.Select("personid=" & dr("personid") & " and AmountPeriod = '" & Trim(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountPeriod") & "") & "'")
                                If sdr.Length > 0 Then
                                    dr2 = sdr(0)
                                    'grid Column
                                    dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountMoney") & "")
                                    dr2("AmountA1") = Val(dr("Amount") & "")
                                    'End of Grid Column
                                Else
                                    dr2 = dtExport.NewRow()
                                    If (Lang = "T") Then
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameT")
                                        dr2("LnameT") = dr("LnameT")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "ปกติ"
                                        Else
                                            dr2("Resignstatus") = "ลาออก"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    Else
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameE")
                                        dr2("LnameT") = dr("LnameE")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "Regular"
                                        Else
                                            dr2("Resignstatus") = "Resign status"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    End If
                                    'grid Column
                                    dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0)("AmountMoney") & "")
                                    dr2("AmountA1") = Val(dr("Amount") & "")
                                    'End of Grid Column
                                    ' Get A0
                                    Try
                                        ds.Tables("chkA").Clear()
                                    Catch ex As Exception
                                    End Try
                                    sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                    sqlStr += "FROM  PRT_Payment "
                                    sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "'  and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "' "
                                    sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                    sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                    da.GetDataset(ds, sqlStr, "chkA")

                                    If ds.Tables("chkA").Rows.Count <> 0 Then
                                        dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                    End If
                                    ' End Get A0
                                    dtExport.Rows.Add(dr2)
                                End If
                            End If
                        Else
                            ' ======= กรณีเช็ค ไม่ มีประวัติ =======
                        End If
                    End If
                Else
                End If

                If xIncome(2) = dr("incomeAuto") Then
                    Try
                        dsName2.Tables("chkPRT_Amount2").Clear()
                    Catch ex As Exception
                    End Try

                    sqlStr = "SELECT * from PRT_Amount "
                    sqlStr += "Where AmountYear ='" & Trim(W_Y & "") & "' and AmountMonth ='" & Trim(W_M & "") & "' and AmountPeriod ='" & dr("PayPeriod") & "' " _
                        & "and  IncomeAuto ='" & Trim(xIncome(2) & "") & "' " _
                        & "and PersonID=" & Val(dr("PersonID") & "") & " Order by PersonID , AmountPeriod "
                    daName2.GetDataset(dsName2, sqlStr, "chkPRT_Amount2")

                    If CheckBox2.Checked = True Then
                        If dsName2.Tables("chkPRT_Amount2").Rows.Count <> 0 Then
                            Dim sdr As DataRow()
                            sdr = dtExport.Select("personid=" & dr("PersonID") & " and AmountPeriod = '" & Trim(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountPeriod") & "") & "'")
                            If sdr.Length > 0 Then
                                dr2 = sdr(0)
                                'grid Column
                                dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountMoney") & "")
                                dr2("AmountA2") = Val(dr("Amount") & "")
                                'End of Grid Column

                                ' Get A0
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr += "FROM  PRT_Payment "
                                sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "'  and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "' "
                                sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")

                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                End If
                                ' End Get A0
                            Else
                                dr2 = dtExport.NewRow()
                                If (Lang = "T") Then
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameT")
                                    dr2("LnameT") = dr("LnameT")
                                    dr2("IdentityID") = dr("IdentityID")
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "ปกติ"
                                    Else
                                        dr2("Resignstatus") = "ลาออก"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                Else
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameE")
                                    dr2("LnameT") = dr("LnameE")
                                    dr2("IdentityID") = dr("IdentityID")
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "Regular"
                                    Else
                                        dr2("Resignstatus") = "Resign status"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                End If
                                'grid Column
                                dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountMoney") & "")
                                dr2("AmountA2") = Val(dr("Amount") & "")
                                'End of Grid Column

                                ' Get A0
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr += "FROM  PRT_Payment "
                                sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "'  and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "' "
                                sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")

                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                End If
                                ' End Get A0
                                dtExport.Rows.Add(dr2)
                            End If
                        Else
                        End If
                    Else
                        '========== กรณีที่ ไม่ เลือก ==========

                        ' ========== เช็คมีประวัติการประมวลผล ในรายการเงินเดือน หรือไม่ ==========
                        If dsName2.Tables("chkPRT_Amount2").Rows.Count <> 0 Then
                            ' ======= กรณีเช็ค มีประวัติ =======
                            txtBefore2 = Val(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountMoney") & "")

                            txtAfter2 = Val(dr("Amount") & "")
                            If txtBefore2 = txtAfter2 Then
                            Else
                                If dtExport.Select("personid=" & dr("personid") & " and AmountPeriod = '" & Trim(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountPeriod") & "") & "'").Length > 0 Then
                                    dr2 = dtExport.Select("personid=" & dr("personid") & " and AmountPeriod = '" & Trim(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountPeriod") & "") & "'")(0)
                                    'grid Column
                                    dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountMoney") & "")
                                    dr2("AmountA2") = Val(dr("Amount") & "")
                                    'End of Grid Column
                                Else
                                    dr2 = dtExport.NewRow()
                                    If (Lang = "T") Then
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameT")
                                        dr2("LnameT") = dr("LnameT")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "ปกติ"
                                        Else
                                            dr2("Resignstatus") = "ลาออก"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    Else
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameE")
                                        dr2("LnameT") = dr("LnameE")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "Regular"
                                        Else
                                            dr2("Resignstatus") = "Resign status"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    End If
                                    'grid Column
                                    dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0)("AmountMoney") & "")
                                    dr2("AmountA2") = Val(dr("Amount") & "")
                                    'End of Grid Column

                                    ' Get A0
                                    Try
                                        ds.Tables("chkA").Clear()
                                    Catch ex As Exception
                                    End Try
                                    sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                    sqlStr += "FROM  PRT_Payment "
                                    sqlStr += " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "'  and PRT_Payment.PayPeriod ='" & dr("PayPeriod") & "' "
                                    sqlStr += " and  PRT_Payment.IncomeAuto = 'A0'"
                                    sqlStr += " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                    da.GetDataset(ds, sqlStr, "chkA")

                                    If ds.Tables("chkA").Rows.Count <> 0 Then
                                        dr2("A0") = Val(ds.Tables("chkA").Rows(0)("Amount") & "")
                                    End If
                                    ' End Get A0
                                    dtExport.Rows.Add(dr2)
                                End If
                            End If
                        Else
                            ' ======= กรณีเช็ค ไม่ มีประวัติ =======
                        End If
                    End If
                Else
                End If

            Next
            GridEX1.SetDataBinding(dtExport, Nothing)
            GridEX1.Refresh()
        Else
            MessageBox.Show("ไม่มีประวัติการประมวลผล ในรายการหักกองทุนเพื่อการศึกษา", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmBeforeProcessEVSAVIO, frmDiskBank, frmPersonBeforeProcess.
    Dim daName2 As Mydata
    Dim dr2 As DataRow
    Private dscom As DataSet
    Dim dsName2 As DataSet

    Dim txtBefore1, txtBefore2, txtAfter1, txtAfter2 As Double
End Class
