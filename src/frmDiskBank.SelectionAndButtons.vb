Option Compare Text
Option Strict Off
Option Explicit On 
Imports System.IO

Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Private daGridEX As New Mydata(adoConn)
    Private dsGridEX As New DataSet
    Private daCmbGroup As New Mydata(adoConn)
    Private dsCmbGroup As New DataSet
    Private daPersonID As New Mydata(adoConn)
    Private dsPersonID As New DataSet
    Private BankID As Integer
    Private BankCode, BranchCode As String
    Private dsName_P As New DataSet
    Private daName_P As New Mydata(adoConn)
    Private c As Func(Of String, Object)

    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkAccount2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAuthorization As System.Windows.Forms.TextBox
    Friend WithEvents txtHSBCnet As System.Windows.Forms.TextBox
    Friend WithEvents txtHexagon As System.Windows.Forms.TextBox

    Private Sub loadtext()
        On Error GoTo L0
        Dim REFile As FileStream
        Dim tmpstr As String = System.Windows.Forms.Application.StartupPath & "\AddressBOA.Txt"
        REFile = New FileStream(tmpstr, FileMode.Open, FileAccess.Read)
        Dim reader As StreamReader = New StreamReader(REFile)

        txtHexagon.Text = reader.ReadLine() & ""
        txtHSBCnet.Text = reader.ReadLine() & ""
        txtAuthorization.Text = reader.ReadLine() & ""
        reader.Close()
L0:
        SaveAddressBOA()
    End Sub
    Sub SaveAddressBOA()
        Try
            Dim tmpstr As String = System.Windows.Forms.Application.StartupPath & "\AddressBOA.Txt"
            Dim writer As StreamWriter = New StreamWriter(tmpstr, False, System.Text.Encoding.UTF8)
            'assign address to writer stream
            writer.WriteLine(txtHexagon.Text & "")
            writer.WriteLine(txtHSBCnet.Text & "")
            writer.WriteLine(txtAuthorization.Text & "")
            writer.Close()
        Catch ex As Exception
            MsgBox("ไม่สามารถสร้าง Text File ได้")
        End Try
    End Sub
    Private Sub GetFormatBank1()
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  and PRM_FormatBank.FormatBankID  = " & BankID & "   "
        Try
            ds.Tables("TFormatBank1").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        Dim ComCodeLeng As Integer
        ComCodeLeng = CInt(da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1"))
        If ComCodeLeng = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = ComCodeLeng
            txtComCode.Enabled = True
        End If
        ComCodeLeng = CInt(da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1"))
        If ComCodeLeng = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = ComCodeLeng
            txtBranchCode.Enabled = True
        End If
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
        If mccBankName.DropDownList.GetValue("Column1") & "" = "031" And ((mccBankName.DropDownList.GetValue("Column4") & "" = "iFile") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "Internet_MRI") Or (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay")) Then
            txtComCode.Enabled = True
        End If
    End Sub
    Private Sub GetFormatBankGridEX()
        sqlStr = "select PRM_FormatBankDetail.* from  PRM_FormatBankDetail where   PRM_FormatBankDetail.FormatBankID  = " & BankID & "   order by PRM_FormatBankDetail.Ord"
        Try
            dsGridEX.Tables("TGridEX").Clear()
        Catch
        End Try
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub

    Private Sub cmbGroup_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.CloseUp
    End Sub

    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        If cmbGroup.Text = "" Then Exit Sub
        Dim Table_Name, Field_Name As String
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch
        End Try
        If cmbGroup.Value = 1 Then
            Table_Name = "PNM_Cmb1"
            Field_Name = "Cmb1Code"
            cmbLimit1.DisplayMember = "Cmb1NameT"
            cmbLimit1.ValueMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            cmbLimit2.DisplayMember = "Cmb1NameT"
            cmbLimit2.ValueMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
        ElseIf cmbGroup.Value = 2 Then
            Table_Name = "PNM_Cmb2"
            Field_Name = "Cmb2Code"
            cmbLimit1.DisplayMember = "Cmb2NameT"
            cmbLimit1.ValueMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            cmbLimit2.DisplayMember = "Cmb2NameT"
            cmbLimit2.ValueMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
        ElseIf cmbGroup.Value = 3 Then
            Table_Name = "PNM_Cmb3"
            Field_Name = "Cmb3Code"
            cmbLimit1.DisplayMember = "Cmb3NameT"
            cmbLimit1.ValueMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            cmbLimit2.DisplayMember = "Cmb3NameT"
            cmbLimit2.ValueMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
        ElseIf cmbGroup.Value = 4 Then
            Table_Name = "PNM_Cmb4"
            Field_Name = "Cmb4Code"
            cmbLimit1.DisplayMember = "Cmb4NameT"
            cmbLimit1.ValueMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            cmbLimit2.DisplayMember = "Cmb4NameT"
            cmbLimit2.ValueMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
        ElseIf cmbGroup.Value = 5 Then
            Table_Name = "PNM_Cmb5"
            Field_Name = "Cmb5Code"
            cmbLimit1.DisplayMember = "Cmb5NameT"
            cmbLimit1.ValueMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            cmbLimit2.DisplayMember = "Cmb5NameT"
            cmbLimit2.ValueMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
        ElseIf cmbGroup.Value = 6 Then
            Table_Name = "PNM_Cmb6"
            Field_Name = "Cmb6Code"
            cmbLimit1.DisplayMember = "Cmb6NameT"
            cmbLimit1.ValueMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            cmbLimit2.DisplayMember = "Cmb6NameT"
            cmbLimit2.ValueMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
        ElseIf cmbGroup.Value = 7 Then
            Table_Name = "PNM_Position"
            Field_Name = "PositionCode"
            cmbLimit1.DisplayMember = "PositionNameT"
            cmbLimit1.ValueMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
            cmbLimit2.DisplayMember = "PositionNameT"
            cmbLimit2.ValueMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
        ElseIf cmbGroup.Value = 8 Then
            Table_Name = "PNM_Level"
            Field_Name = "LevelCode"
            cmbLimit1.DisplayMember = "LevelT"
            cmbLimit1.ValueMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
            cmbLimit2.DisplayMember = "LevelT"
            cmbLimit2.ValueMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
        ElseIf cmbGroup.Value = 9 Then
            Table_Name = "PNM_Contract"
            Field_Name = "ContractID"
            cmbLimit1.DisplayMember = "ContractT"
            cmbLimit1.ValueMember = "ContractID"
            cmbLimit1.DropDownList.Columns(0).DataMember = "ContractT"
            cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
            cmbLimit2.DisplayMember = "ContractT"
            cmbLimit2.ValueMember = "ContractID"
            cmbLimit2.DropDownList.Columns(0).DataMember = "ContractT"
            cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
        ElseIf cmbGroup.Value = 10 Then
            Table_Name = "PNM_EmpType"
            Field_Name = "EmpTypeCode"
            cmbLimit1.DisplayMember = "EmpTypeNameT"
            cmbLimit1.ValueMember = "EmpTypeCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            cmbLimit2.DisplayMember = "EmpTypeNameT"
            cmbLimit2.ValueMember = "EmpTypeCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
        ElseIf cmbGroup.Value = 11 Then
            Table_Name = "PNM_TypeProcessSalary"
            Field_Name = "TypeProcessSalaryCode"
            cmbLimit1.DisplayMember = "TypeProcessSalaryNameT"
            cmbLimit1.ValueMember = "TypeProcessSalaryCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"
            cmbLimit2.DisplayMember = "TypeProcessSalaryNameT"
            cmbLimit2.ValueMember = "TypeProcessSalaryCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
            cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"
        ElseIf cmbGroup.Value = 13 Then
            Table_Name = "PRM_Costcenter"
            Field_Name = "CostcenterCode"
            cmbLimit1.DisplayMember = "CostcenterNameT"
            cmbLimit1.ValueMember = "CostcenterCode"
            cmbLimit1.DropDownList.Columns(0).DataMember = "CostcenterCode"
            cmbLimit1.DropDownList.Columns(1).DataMember = "CostcenterNameT"
            cmbLimit2.DisplayMember = "CostcenterNameT"
            cmbLimit2.ValueMember = "CostcenterCode"
            cmbLimit2.DropDownList.Columns(0).DataMember = "CostcenterCode"
            cmbLimit2.DropDownList.Columns(1).DataMember = "CostcenterNameT"
        End If
        sqlStr = "Select * From " & Table_Name & " order by " & Field_Name & " "
        da.GetDataset(ds, sqlStr, "Limit")
        sqlStr = "Select * From " & Table_Name & " order by " & Field_Name & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If ChkCust = "elvivik" Then
            If rdiPersonCode.Checked = True Then
                Call ChkPeriod()
                TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")    'Month
                TY = Trim(cmbYear.Text)        'Year
                Try
                    dsName_P.Tables("PersonPayment").Clear()
                Catch
                End Try
                sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT,FNameE,LNameE ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID  from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & "  and  PayPeriod  in  ( " & PeriodStr & " )  and  PayMonth = '" & TM & "'  and PayYear = '" & TY.Replace("'", "''") & "'  "


                daName_P.GetDataset(dsName_P, sqlStr, "PersonPayment")
                If dsName_P.Tables("PersonPayment").Rows.Count = 0 Then
                    Exit Sub
                End If
                cmbPerson1.DataSource = dsName_P.Tables("PersonPayment")
                cmbPerson2.DataSource = dsName_P.Tables("PersonPayment")
            End If
        Else
            If rdiPersonCode.Checked = True Then
                TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")    'Month
                TP = Trim(cmbPeriod.Text).PadLeft(2, "0")     'Period
                TY = Trim(cmbYear.Text)        'Year
                ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
                If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                    Exit Sub
                End If
                cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
                cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
            End If
        End If
    End Sub

    Private Sub frmDiskBank_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tmp_frmConfigReportBank As frmConfigReportBank = New frmConfigReportBank()
        tmp_frmConfigReportBank.ShowDialog()
        Call GetComboReport()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Acc2 As Boolean = False
        Dim Oth As Boolean = False
        Dim tmp_FrmReportPayroll As New FrmReportPayroll
        If MccConfigReport.Text = "" Then
            ChkDiskBank = "A"
            If ChkCust = "galvevex" Or ChkCust = "obvetia" Then
                If chkobvetia.Checked = True Then
                    Oth = chkobvetia.Checked
                    TmpIncomeAutoBank = getColOth()
                End If
            End If
        Else
            TmpIncomeAutoBank = GetCol()
            ChkDiskBank = "S"
            If chkAccount2.Checked = True Then
                ChkBank2 = "Y"
            Else
                ChkBank2 = "N"
            End If
            If ChkCust = "tellefen" Then
                Acc2 = chkAccount2.Checked
            End If
        End If
        tmp_FrmReportPayroll.rpt_Name = Report_Name.รายงานนำส่งธนาคาร
        tmp_FrmReportPayroll.acc2 = Acc2
        tmp_FrmReportPayroll.Oth = Oth
        tmp_FrmReportPayroll.ShowDialog()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ChkForm = "addbank"
        Dim tmp_frmInputPWS As New frmInputPWS
        tmp_frmInputPWS.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If
        GridEX1.Enabled = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ChkForm = "addbank"
        Dim tmp_frmInputPWS As New frmInputPWS
        tmp_frmInputPWS.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If
        OpenFileDialog1.InitialDirectory = "c:\"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim REFile As New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
            Dim reader As New StreamReader(REFile, System.Text.Encoding.Default)
            Try
                Dim dataTemplate As String
                If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    BankName_Tmp()
                    sqlStr = "drop table PRM_BankName "
                    Call cmdExecute(sqlStr)
                    If adoConn = 1 Then
                        sqlStr = " CREATE TABLE [PRM_BankName] (	[BankNameID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ,	[BankNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & "	[BankNameE] [varchar] (100) COLLATE Thai_CI_AS NULL ,	[BankName] [varchar] (10) COLLATE Thai_CI_AS NULL ," & "	[Detail] [varchar] (100) COLLATE Thai_CI_AS NULL ,	[Detail2] [varchar] (100) COLLATE Thai_CI_AS NULL ," & "	[BankNameCode] [varchar] (10) COLLATE Thai_CI_AS NULL ,	[BankNameType] [varchar] (1) COLLATE Thai_CI_AS NULL ," & "	CONSTRAINT [PK_PRM_BankName] PRIMARY KEY  CLUSTERED " & "	(     [BankNameID] 	)  ON [PRIMARY] ) ON [PRIMARY] "
                    Else
                        sqlStr = " CREATE TABLE PRM_BankName (	BankNameID numeric(30,0) NOT NULL DEFAULT autoincrement,	BankNameT varchar(100) NULL,	BankNameE varchar(100) NULL,	BankName varchar(10) NULL," & "	Detail varchar(100) NULL,	Detail2 varchar(100) NULL,	BankNameCode varchar(10) NULL,	BankNameType varchar(1) NULL, " & "                   PRIMARY KEY(BankNameID) )  "
                    End If
                    Call cmdExecute(sqlStr)
                    While reader.Peek() > -1
                        dataTemplate = reader.ReadLine()
                        sqlStr = " insert into PRM_BankName ( BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType ) values ( "
                        Call InsertFormatLine(sqlStr, dataTemplate)
                    End While
                End If
                MsgBox("บันทึกเรียบร้อย")
            Catch ex As Exception
                MsgBox(Err.Description)
            Finally
                reader.Close()
                REFile.Close()
            End Try
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private Sub ChkPeriod()
        Dim k As Integer
        PeriodStr = ""
        GridEX3.MoveFirst()
        For k = 0 To GridEX3.RowCount - 1
            If GridEX3.GetValue(0) = True Then
                PeriodStr = PeriodStr & "," & "'" & GridEX3.GetValue(1) & "'"
            End If
            GridEX3.MoveNext()
        Next


        If (ChkCust = "rex" Or ChkCust = "garlarex") And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี) Then

        Else
            If PeriodStr = "" Then
                MsgBox("ระบุงงวดการจ่ายเงิน ", MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End If
        If PeriodStr <> "" Then
            PeriodStr = PeriodStr.Substring(1)
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportMelbevan.
    Public rpt_Name As String
End Class
