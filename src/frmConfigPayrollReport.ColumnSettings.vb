Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmConfigPayrollReport
    Inherits System.Windows.Forms.Form

    Private da As New Mydata(adoConn)
    Private da_conFig As New Mydata(adoConn)
    Private ds_conFig As New DataSet
    Private sql As String

#Region " Config Datasource "
    Private file1 As System.IO.FileStream
    Private r1 As System.IO.StreamReader
#End Region

    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSettingTotal As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents txtReportNameTN As System.Windows.Forms.TextBox
    Friend WithEvents txtReportCodeN As System.Windows.Forms.TextBox
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub GetDesGrid()
        If ColumnName = "" Then
            Exit Sub
        End If
        Try
            ds.Tables("Income").Clear()
        Catch ex As Exception

        End Try

        sql = "select * from PR_ConfigIncome where IncomeAuto Not IN(" & ColumnName & ") and IncomeShow= 1  and ID_Company = " & CompanyID & " Order by IncomeType,IncomeID"
        da.GetDataset(ds, sql, "Income")
        GridEX1.SetDataBinding(ds, "Income")
    End Sub

    Private Sub txtReportCode_LostFocus(sender As Object, e As System.EventArgs) Handles txtReportCode.LostFocus
        ShowData(CountList)
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim frm As New frmReportCode
        ReportType = "0"
        frm.ShowDialog()
        txtReportCode.Text = ReportCode
        ShowData(CountList)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        If Lang = "E" Then
            If MsgBox("Do you want Delete Report ? ", MsgBoxStyle.YesNo, "Alert") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("ต้องการลบรายงาน ? ", MsgBoxStyle.YesNo, "คำเตือน") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ChkForm = "DeleteReport"
        Dim frm = New frmInputPWS
        frm.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If
        GetConfig()
        Try
            ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
            ndr(0).Delete()
            daConfig.Update(ds, "Config")
            msgBoxNew.msgDeleteComplete()
            ClearCtrl()
            SetDefault()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            msgBoxNew.msgDoNotDelete()
        End Try

    End Sub


    Private Sub ClearCtrl()
        txtReportCode.Text = ""
        txtReportNameE.Text = ""
        txtReportNameT.Text = ""
        txtColumnNameT.Text = ""
        txtColumnNameE.Text = ""
        Try
            ds.Tables("Write").Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetDefault()
        RadioButton1.Text = "Column1"
        RadioButton2.Text = "Column2"
        RadioButton3.Text = "Column3"
        RadioButton4.Text = "Column4"
        RadioButton5.Text = "Column5"
        RadioButton6.Text = "Column6"
        RadioButton7.Text = "Column7"
        RadioButton8.Text = "Column8"
        RadioButton9.Text = "Column9"
        RadioButton10.Text = "Column10"
        RadioButton11.Text = "Column11"
        RadioButton12.Text = "Column12"
        RadioButton13.Text = "Column13"
        RadioButton14.Text = "Column14"
        RadioButton15.Text = "Column15"
        RadioButton16.Text = "Column16"
        RadioButton17.Text = "Column17"
        RadioButton18.Text = "Column18"
        RadioButton19.Text = "Column19"
        RadioButton20.Text = "Column20"

        RadioButton40.Text = "Column1"
        RadioButton39.Text = "Column2"
        RadioButton38.Text = "Column3"
        RadioButton37.Text = "Column4"
        RadioButton36.Text = "Column5"
        RadioButton35.Text = "Column6"
        RadioButton34.Text = "Column7"
        RadioButton33.Text = "Column8"
        RadioButton32.Text = "Column9"
        RadioButton31.Text = "Column10"
        RadioButton30.Text = "Column11"
        RadioButton29.Text = "Column12"
        RadioButton28.Text = "Column13"
        RadioButton27.Text = "Column14"
        RadioButton26.Text = "Column15"
        RadioButton25.Text = "Column16"
        RadioButton24.Text = "Column17"
        RadioButton23.Text = "Column18"
        RadioButton22.Text = "Column19"
        RadioButton21.Text = "Column20"

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        EnableColumn()
    End Sub

    Private Sub EnableColumn1(ByVal c1 As Boolean, ByVal c2 As Boolean, ByVal c3 As Boolean, ByVal c4 As Boolean, ByVal c5 As Boolean, ByVal c6 As Boolean,
                            ByVal c7 As Boolean, ByVal c8 As Boolean, ByVal c9 As Boolean, ByVal c10 As Boolean, ByVal c11 As Boolean, ByVal c12 As Boolean,
                            ByVal c13 As Boolean, ByVal c14 As Boolean, ByVal c15 As Boolean, ByVal c16 As Boolean, ByVal c17 As Boolean, ByVal c18 As Boolean,
                            ByVal c19 As Boolean, ByVal c20 As Boolean)

        RadioButton1.Enabled = c1
        RadioButton2.Enabled = c2
        RadioButton3.Enabled = c3
        RadioButton4.Enabled = c4
        RadioButton5.Enabled = c5
        RadioButton6.Enabled = c6
        RadioButton7.Enabled = c7
        RadioButton8.Enabled = c8
        RadioButton9.Enabled = c9
        RadioButton10.Enabled = c10
        RadioButton11.Enabled = c11
        RadioButton12.Enabled = c12
        RadioButton13.Enabled = c13
        RadioButton14.Enabled = c14
        RadioButton15.Enabled = c15
        RadioButton16.Enabled = c16
        RadioButton17.Enabled = c17
        RadioButton18.Enabled = c18
        RadioButton19.Enabled = c19
        RadioButton20.Enabled = c20

    End Sub

    Private Sub EnableColumn2(ByVal c1 As Boolean, ByVal c2 As Boolean, ByVal c3 As Boolean, ByVal c4 As Boolean, ByVal c5 As Boolean, ByVal c6 As Boolean,
                            ByVal c7 As Boolean, ByVal c8 As Boolean, ByVal c9 As Boolean, ByVal c10 As Boolean, ByVal c11 As Boolean, ByVal c12 As Boolean,
                            ByVal c13 As Boolean, ByVal c14 As Boolean, ByVal c15 As Boolean, ByVal c16 As Boolean, ByVal c17 As Boolean, ByVal c18 As Boolean,
                            ByVal c19 As Boolean, ByVal c20 As Boolean)

        RadioButton40.Enabled = c1
        RadioButton39.Enabled = c2
        RadioButton38.Enabled = c3
        RadioButton37.Enabled = c4
        RadioButton36.Enabled = c5
        RadioButton35.Enabled = c6
        RadioButton34.Enabled = c7
        RadioButton33.Enabled = c8
        RadioButton32.Enabled = c9
        RadioButton31.Enabled = c10
        RadioButton30.Enabled = c11
        RadioButton29.Enabled = c12
        RadioButton28.Enabled = c13
        RadioButton27.Enabled = c14
        RadioButton26.Enabled = c15
        RadioButton25.Enabled = c16
        RadioButton24.Enabled = c17
        RadioButton23.Enabled = c18
        RadioButton22.Enabled = c19
        RadioButton21.Enabled = c20

    End Sub

    Private Sub EnableColumn()
        Select Case ComboBox2.SelectedIndex
            Case 0
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)

            Case 1
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)

            Case 2
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False)

            Case 3
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)

            Case 4
                EnableColumn1(True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, True, True, True, True, True, False, False, False, False, False, False)

            Case 5
                EnableColumn1(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)
                EnableColumn2(True, True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False)

        End Select

    End Sub

    Private Sub frmConfigPayrollReport_Closed(sender As Object, e As System.EventArgs) Handles MyBase.Closed
        Module1.FMain.Text = ModuleNameCompany
    End Sub

    Private Sub btnSettingTotal_Click(sender As System.Object, e As System.EventArgs) Handles btnSettingTotal.Click

        If txtReportCode.Text = "" Then
            MsgBox("กรุณาเลือกเลขที่รายงานก่อน")
            Dim frm As New frmReportCode
            ReportType = "0"
            frm.ShowDialog()
            txtReportCode.Text = ReportCode
            ShowData(CountList)
        End If

        ndr = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then
            Exit Sub
        End If
        Dim frm1 As New frmConfigTotalIncome
        frm1.Reportid = CInt(ndr(0)(1))
        frm1.Reportcode = CStr(ndr(0)(2))
        frm1.ShowDialog()

    End Sub

    Private Sub Label5_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Label5.DoubleClick
        If Ck_TypeProgram_Eco = 3 Then
            Exit Sub
        End If
        btnSettingTotal.Visible = True
    End Sub

    Private Sub chkDefault_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked = True Then
            chkDefaultReport()
            If ds.Tables("chkDefault").Rows.Count <> 0 Then
                MsgBox("ไม่สามารถกำหนดค่าเริ่มต้นได้  เนื่องจากมีการกำหนดรายงานอื่นเป็นค่าเริ่มต้นใช้งานแล้ว")
                chkDefault.Checked = False
            End If
        End If
    End Sub

    Sub chkDefaultReport()
        Try
            ds.Tables("chkDefault").Clear()
        Catch ex As Exception

        End Try
        sql = "select * from PRT_ConfigPayrollReport  where CompanyID = " & CompanyID & " and chkDefault = 1 and ReportType = 0 and ReportCode <> '" & txtReportCode.Text.Replace("'", "''") & "'"
        daConfig.GetDataset(ds, sql, "chkDefault")
    End Sub

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click
        If txtReportCode.Text <> "" Then
            XpGradientPanel2.Visible = True
            txtReportCodeN.Text = txtReportCode.Text
            txtReportNameTN.Text = txtReportNameT.Text
            getcompany()
        End If
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        XpGradientPanel2.Visible = False
    End Sub
    Sub getcompany()
        Try
            ds_conFig.Tables("COM_Company").Clear()
        Catch ex As Exception

        End Try
        Dim strWhere As String
        If CompanyLish() = "" Then
            strWhere = " Where ID_Company <> " & CompanyID

        Else
            strWhere = " and ID_Company <> " & CompanyID

        End If
        sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE  FROM COM_Company  " & CompanyLish() & strWhere & "   "

        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
        If ds_conFig.Tables("COM_Company").Rows.Count <= 0 Then
            sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE  FROM COM_Company  "
            da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
        End If
        If Lang = "E" Then
            mcc_Company.DropDownList.DisplayMember = "Company_NameE"
        End If
        mcc_Company.DataBindings.Clear()
        mcc_Company.SetDataBinding(ds_conFig, "COM_Company")
        mcc_Company.Value = ds_conFig.Tables("COM_Company").Rows(0)("ID_Company")
    End Sub

    Function CompanyLish() As String
        Try

            file1 = New System.IO.FileStream("c:\LanvaVia\CompanyLish.txt", IO.FileMode.Open)
            r1 = New System.IO.StreamReader(file1)
            CompanyLish = ""
            CompanyLish = r1.ReadLine()
            r1.Close()
            file1.Close()
        Catch Ex As Exception
            CompanyLish = ""
            Exit Function
        End Try
        If sqlStr <> "" Then
            If CompanyLish = "" Then
                Exit Function
            Else
                CompanyLish = " Where id_Company in(" & CompanyLish & ") "
            End If
        Else
            CompanyLish = ""
        End If
    End Function

End Class
