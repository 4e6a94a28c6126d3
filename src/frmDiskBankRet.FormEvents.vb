Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel

Partial Public Class frmDiskBankRet
    Inherits System.Windows.Forms.Form

    Private Sub frmDiskBankRet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0 : Me.Top = 0
        Cal.Value = Format(Now(), "dd/MMM/yyyy")
        cldSent.Value = Format(Now(), "dd/MMM/yyyy")
        If ModulClass.Lang = "E" Then
            FMain.Text = ModulClass.ModuleNameCompany & " [ Bank Diskette ] "
        Else
            FMain.Text = ModulClass.ModuleNameCompany & " [ แผ่นดิสก์ส่งธนาคาร ] "
        End If
        Me.Dock = DockStyle.Fill
        GetComboBankName()
        GetPeriod()
        LoadCombo()
        GetBranch()
        GetComboReport()
    End Sub
    Sub GetBranch()
        GetMasterData.GetBranchBank(ds, da)
        GridEX2.DataSource = ds.Tables("BranchBank")
    End Sub
    Sub GetComboReport()
        Dim da As New Mydata(ModulClass.adoConn)
        Dim ds As New DataSet
        ds.Clear()
        sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  where ReportType = 2"
        da.GetDataset(ds, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(ds, "MccReport")
    End Sub
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    Private Sub GetPeriod()
        Dim Temp As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For Temp = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(Temp, ds.Tables("Period").Rows(Temp)("SetPeriodPeriod"))
        Next
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For Temp = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(Temp, ds.Tables("Period").Rows(Temp)("SetPeriodYear"))
        Next


    End Sub
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_FormatBank.* , PRM_BankName.* " & _
        "  FROM  PRM_BankName,PRM_FormatBank " & _
        "  where PRM_BankName.BankNameID = PRM_FormatBank.BankNameID" & _
        " order by BanknameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        End If
        CType(mccBankName, Control).DataBindings.Clear()
        mccBankName.SetDataBinding(dsBankName, "TBankName")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GridEX1.UpdateData()
        Me.BindingContext(dsGridEX, "TGridEX").EndCurrentEdit()
        daGridEX.Update(dsGridEX, "TGridEX")
        CType(GridEX1, Control).Enabled = False
        MsgBox("บันทึกเรียบร้อย")
    End Sub
    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged
        BankID = Val(mccBankName.Value)
        If BankID <> 0 Then
            GetFormatBankGridEX()
            GetFormatBank1()
            lblFtype.Text = "รูปแบบ : " & CType(mccBankName.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Column4") & ""
        End If
        GetBranch()
    End Sub
    Private Sub GetFormatBank1()
        Dim FieldLength As Integer
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank where" & _
          "  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  and PRM_FormatBank.FormatBankID  = " & BankID & "   "
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & _
        da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")
        FieldLength = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        Select Case FieldLength
            Case 0
                txtComCode.Text = ""
                txtComCode.Enabled = False
            Case Else
                txtComCode.Text = ""
                txtComCode.MaxLength = FieldLength
                txtComCode.Enabled = True
        End Select
        FieldLength = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        Select Case FieldLength
            Case 0
                txtBranchCode.Text = ""
                txtBranchCode.Enabled = False
            Case Else
                txtBranchCode.Text = ""
                txtBranchCode.MaxLength = FieldLength
                txtBranchCode.Enabled = True
        End Select
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
    End Sub
    Private Sub GetFormatBankGridEX()
        sqlStr = "select PRM_FormatBankDetail.* from  PRM_FormatBankDetail where  " & _
          " PRM_FormatBankDetail.FormatBankID  = " & BankID & "   order by PRM_FormatBankDetail.Ord"
        Try
            dsGridEX.Tables("TGridEX").Clear()
        Catch ex As Exception
        End Try
        daGridEX.GetDataset(dsGridEX, sqlStr, "TGridEX")
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()

    End Sub

    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim Tb, Fiel As String
        If CType(cmbGroup, Control).Text = "" Then
            Exit Sub
        End If
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try
        If cmbGroup.Value = 1 Then
            Tb = "PNM_Cmb1" : Fiel = "Cmb1Code"
            cmbLimit1.DisplayMember = "Cmb1NameT" : cmbLimit1.ValueMember = "Cmb1Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            cmbLimit2.DisplayMember = "Cmb1NameT" : cmbLimit2.ValueMember = "Cmb1Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
        ElseIf cmbGroup.Value = 2 Then
            Tb = "PNM_Cmb2" : Fiel = "Cmb2Code"
            cmbLimit1.DisplayMember = "Cmb2NameT" : cmbLimit1.ValueMember = "Cmb2Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            cmbLimit2.DisplayMember = "Cmb2NameT" : cmbLimit2.ValueMember = "Cmb2Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
        ElseIf cmbGroup.Value = 3 Then
            Tb = "PNM_Cmb3" : Fiel = "Cmb3Code"
            cmbLimit1.DisplayMember = "Cmb3NameT" : cmbLimit1.ValueMember = "Cmb3Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            cmbLimit2.DisplayMember = "Cmb3NameT" : cmbLimit2.ValueMember = "Cmb3Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
        ElseIf cmbGroup.Value = 4 Then
            Tb = "PNM_Cmb4" : Fiel = "Cmb4Code"
            cmbLimit1.DisplayMember = "Cmb4NameT" : cmbLimit1.ValueMember = "Cmb4Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            cmbLimit2.DisplayMember = "Cmb4NameT" : cmbLimit2.ValueMember = "Cmb4Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
        ElseIf cmbGroup.Value = 5 Then
            Tb = "PNM_Cmb5" : Fiel = "Cmb5Code"
            cmbLimit1.DisplayMember = "Cmb5NameT" : cmbLimit1.ValueMember = "Cmb5Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            cmbLimit2.DisplayMember = "Cmb5NameT" : cmbLimit2.ValueMember = "Cmb5Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
        ElseIf cmbGroup.Value = 6 Then
            Tb = "PNM_Cmb6" : Fiel = "Cmb6Code"
            cmbLimit1.DisplayMember = "Cmb6NameT" : cmbLimit1.ValueMember = "Cmb6Code"
            cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code" : cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            cmbLimit2.DisplayMember = "Cmb6NameT" : cmbLimit2.ValueMember = "Cmb6Code"
            cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code" : cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
        End If
        sqlStr = "Select * From " & Tb & " order by " & Fiel & " "
        da.GetDataset(ds, sqlStr, "Limit")
        sqlStr = "Select * From " & Tb & " order by " & Fiel & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
        Else
            cmbLimit1.SetDataBinding(dsCmbGroup, "Limit") : cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
        End If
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
        If rdiPersonCode.Checked = True Then
            TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
            TY = Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
            Else
                cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
                cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
            End If
        End If
    End Sub
    Private Sub frmDiskBankRet_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModulClass.ModuleNameCompany
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmConfigReportBank
        frm.ShowDialog()
        GetComboReport()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm1 As New FrmReportPayroll
        If CType(MccConfigReport, Control).Text = "" Then
            ModulClass.ChkDiskBank = "A"
        Else
            ModulClass.TmpIncomeAutoBank = GetCol()
            ModulClass.ChkDiskBank = "S"
        End If
        frm1.rpt_Name = PayrollNet.Report_Name.รายงานนำส่งธนาคาร

        frm1.ShowDialog()

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If InputBox("ใส่ Password ", "รหัสผ่าน") = ModulClass.UserPWS Then
            CType(GridEX1, Control).Enabled = True
        End If

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If InputBox("ใส่ Password ", "รหัสผ่าน") = ModulClass.UserPWS Then
            Dim Line As String
            Dim fs As FileStream
            Dim sr As StreamReader
            OpenFileDialog1.InitialDirectory = "c:\"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                fs = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, System.Text.Encoding.Default)
                Try
                    If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                        sqlStr = "drop table PRM_BankName "
                        ModulClass.cmdExecute(sqlStr)
                        If ModulClass.adoConn = 1 Then
                            Dim sqlUpdate = " CREATE TABLE [PRM_BankName] (" & _
                            vbTab & "[BankNameID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                            vbTab & "[BankNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[BankNameE] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[BankName] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[Detail] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[Detail2] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[BankNameCode] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[BankNameType] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "CONSTRAINT [PK_PRM_BankName] PRIMARY KEY  CLUSTERED " & _
                            vbTab & "(     [BankNameID] " & _
                            vbTab & ")  ON [PRIMARY] " & _
                            ") ON [PRIMARY] "
                            sqlStr = sqlUpdate
                        Else
                            Dim sqlUpdate = " CREATE TABLE PRM_BankName (" & _
                            vbTab & "BankNameID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                            vbTab & "BankNameT varchar(100) NULL," & _
                            vbTab & "BankNameE varchar(100) NULL," & _
                            vbTab & "BankName varchar(10) NULL," & _
                            vbTab & "Detail varchar(100) NULL," & _
                            vbTab & "Detail2 varchar(100) NULL," & _
                            vbTab & "BankNameCode varchar(10) NULL," & _
                            vbTab & "BankNameType varchar(1) NULL," & _
                            "                    PRIMARY KEY(BankNameID) " & _
                            ") " & _
                            " "
                            sqlStr = sqlUpdate
                        End If
                        cmdExecute(sqlStr)

                        Do While sr.Peek() > -1
                            Line = sr.ReadLine()
                            sqlStr = " insert into PRM_BankName ( BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType ) values ( "
                            frmDiskBank.InsertFormatLine(sqlStr, Line)
                        Loop
                    End If
                    sr.Close()
                    fs.Close()
                    MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
                Catch ex As Exception
                    sr.Close()
                    fs.Close()

                    MsgBox(Err.Description)

                End Try
            End If
        End If

    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If InputBox("ใส่ Password ", "รหัสผ่าน") = ModulClass.UserPWS Then
            Dim Line As String
            Dim fs As FileStream
            Dim sr As StreamReader
            OpenFileDialog1.InitialDirectory = "c:\"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                fs = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, System.Text.Encoding.Default)
                Try
                    If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                        sqlStr = "drop table PRM_FormatBank "
                        ModulClass.cmdExecute(sqlStr)
                        If ModulClass.adoConn = 1 Then
                            Dim sqlUpdate = "CREATE TABLE [PRM_FormatBank] (" & _
                            vbTab & "[FormatBankID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                            vbTab & "[BanknameID] [numeric](30, 0) NULL ," & _
                            vbTab & "[FFileName] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FTypeName] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FDrive] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FType] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[ComCode] [int] NULL ," & _
                            vbTab & "[BankOnly] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[BranchCode] [int] NULL ," & _
                            vbTab & "CONSTRAINT [PK_PRM_FormatBank] PRIMARY KEY  CLUSTERED " & _
                            vbTab & "(                            [FormatBankID] " & _
                            vbTab & ")  ON [PRIMARY] " & _
                            ") ON [PRIMARY] "
                            sqlStr = sqlUpdate
                        Else
                            Dim sqlUpdate = "CREATE TABLE PRM_FormatBank ( " & _
                            "FormatBankID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                            vbTab & "BanknameID numeric(30,0) NULL," & _
                            vbTab & "FFileName varchar(20) NULL," & _
                            vbTab & "FTypeName varchar(5) NULL," & _
                            vbTab & "FDrive varchar(5) NULL," & _
                            vbTab & "FType varchar(20) NULL," & _
                            vbTab & "ComCode integer NULL," & _
                            vbTab & "BankOnly varchar(1) NULL," & _
                            vbTab & "BranchCode integer NULL," & _
                            "                    PRIMARY KEY(FormatBankID) " & _
                            ") "
                            sqlStr = sqlUpdate
                        End If
                        cmdExecute(sqlStr)

                        Do While sr.Peek() > -1
                            Line = sr.ReadLine()
                            sqlStr = " insert into PRM_FormatBank( BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode ) values ( "
                            frmDiskBank.InsertFormatLine(sqlStr, Line)
                        Loop
                    End If
                    sr.Close()
                    fs.Close()
                    MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
                Catch ex As Exception
                    sr.Close()
                    fs.Close()

                    MsgBox(Err.Description)

                End Try
            End If
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If InputBox("ใส่ Password ", "รหัสผ่าน") = ModulClass.UserPWS Then
            Dim Line As String
            Dim fs As FileStream
            Dim sr As StreamReader
            OpenFileDialog1.InitialDirectory = "c:\"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                fs = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, System.Text.Encoding.Default)
                Try
                    If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                        sqlStr = "drop table PRM_FormatBankDetail "
                        ModulClass.cmdExecute(sqlStr)
                        If ModulClass.adoConn = 1 Then

                            Dim sqlUpdate = " CREATE TABLE [PRM_FormatBankDetail] (" & _
                            vbTab & "[FormatBankDetailID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                            vbTab & "[FormatBankID] [numeric](30, 0) NULL ," & _
                            vbTab & "[PosRecord] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[Ord] [int] NULL ," & _
                            vbTab & "[OrdDetail] [int] NULL ," & _
                            vbTab & "[DataName] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[DataField] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[DataVar] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[DataFix] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[DataType] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FStart] [int] NULL ," & _
                            vbTab & "[FLenght] [int] NULL ," & _
                            vbTab & "[FDecimal] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FDot] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FFormat] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[FDelimitd] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[TypeYear] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "[Near] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                            vbTab & "CONSTRAINT [PK_PRM_FormatBankDetail] PRIMARY KEY  CLUSTERED " & _
                            "(                           [FormatBankDetailID]" & _
                            vbTab & ")  ON [PRIMARY] " & _
                            ") ON [PRIMARY] "
                            sqlStr = sqlUpdate
                        Else
                            Dim sqlUpdate = " CREATE TABLE PRM_FormatBankDetail (" & _
                            vbTab & "FormatBankDetailID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                            vbTab & "FormatBankID numeric(30,0) NULL," & _
                            vbTab & "PosRecord varchar(1) NULL," & _
                            vbTab & "Ord integer NULL," & _
                            vbTab & "OrdDetail integer NULL," & _
                            vbTab & "DataName varchar(100) NULL," & _
                            vbTab & "DataField varchar(100) NULL," & _
                            vbTab & "DataVar varchar(100) NULL," & _
                            vbTab & "DataFix varchar(100) NULL," & _
                            vbTab & "DataType varchar(50) NULL," & _
                            vbTab & "FStart integer NULL," & _
                            vbTab & "FLenght integer NULL," & _
                            vbTab & "FDecimal varchar(1) NULL," & _
                            vbTab & "FDot varchar(1) NULL," & _
                            vbTab & "FFormat varchar(100) NULL," & _
                            vbTab & "FDelimitd varchar(5) NULL," & _
                            vbTab & "TypeYear varchar(1) NULL," & _
                            vbTab & "Near varchar(1) NULL," & _
                            "                    PRIMARY KEY(FormatBankDetailID)" & _
                            ") "
                            sqlStr = sqlUpdate
                        End If
                        cmdExecute(sqlStr)

                        Do While sr.Peek() > -1
                            Line = sr.ReadLine()
                            sqlStr = " insert into PRM_FormatBankDetail (FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near ) values ( "
                            frmDiskBank.InsertFormatLine(sqlStr, Line)
                        Loop
                    End If
                    sr.Close()
                    fs.Close()
                    MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
                Catch ex As Exception
                    sr.Close()
                    fs.Close()

                    MsgBox(Err.Description)

                End Try
            End If
        End If
    End Sub

    Private Sub btnOK_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnOK.DragOver

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskBank.
    Private BankCode As String
    Private BankID As Integer
    Dim daBankName As New Mydata(adoConn)
    Private daCmbGroup As New Mydata(adoConn)
    Private daGridEX As New Mydata(adoConn)
    Dim daLabel As New Mydata(adoConn)
    Private daPersonID As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Private dsCmbGroup As New DataSet
    Private dsGridEX As New DataSet
    Dim dsLabel As New DataSet
    Private dsPersonID As New DataSet
End Class
