Option Compare Text

Imports System.ComponentModel
Imports System.Threading
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports program.Utility
Imports System.IO
Imports System.Drawing.Printing
Imports System.IO.File
Imports System.Globalization

Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Dim TmpBankName As String

    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ModulClass.ChkForm = "addbank"
        Dim F As New frmInputPWS
        F.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If

        OpenFileDialog1.InitialDirectory = "c:\"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
            Dim Sr As New StreamReader(Fs, System.Text.Encoding.Default)
            Dim Stxt As String
            Try
                If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                    FormatBank_Tmp()
                    sqlStr = "drop table PRM_FormatBank "
                    cmdExecute(sqlStr)
                    If adoConn = 1 Then
                        sqlStr = "CREATE TABLE [PRM_FormatBank] (" & _
                        "	[FormatBankID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                        "	[BanknameID] [numeric](30, 0) NULL ," & _
                        "	[FFileName] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
                        "	[FTypeName] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                        "	[FDrive] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                        "	[FType] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
                        "	[ComCode] [int] NULL ," & _
                        "	[BankOnly] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	[BranchCode] [int] NULL ," & _
                        "	CONSTRAINT [PK_PRM_FormatBank] PRIMARY KEY  CLUSTERED " & _
                        "	(                            [FormatBankID] " & _
                        "	)  ON [PRIMARY] " & _
                        ") ON [PRIMARY] "
                    Else
                        sqlStr = "CREATE TABLE PRM_FormatBank ( " & _
                        "FormatBankID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                        "	BanknameID numeric(30,0) NULL," & _
                        "	FFileName varchar(20) NULL," & _
                        "	FTypeName varchar(5) NULL," & _
                        "	FDrive varchar(5) NULL," & _
                        "	FType varchar(20) NULL," & _
                        "	ComCode integer NULL," & _
                        "	BankOnly varchar(1) NULL," & _
                        "	BranchCode integer NULL," & _
                        "                    PRIMARY KEY(FormatBankID) ) "
                    End If
                    cmdExecute(sqlStr)
                    While Sr.Peek > -1
                        Stxt = Sr.ReadLine
                        sqlStr = " insert into PRM_FormatBank( BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode ) values ( "
                        InsertFormatLine(sqlStr, Stxt)
                    End While

                End If
                Sr.Close()
                Fs.Close()
                MsgBox("บันทึกเรียบร้อย", , "")
            Catch ex As Exception
                MsgBox(Err.Description)
            Finally
                Sr.Close()
                Fs.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Inserts one line of a bank format file. insertSql is the insert up to "values ( "; the line holds
    ''' its values as SQL literals, each passed as a parameter: 'text' (a doubled quote inside is one
    ''' quote, N'text' alike), NULL or a number. Example: 1,'SCB',NULL gives 1, "SCB" and NULL. As with
    ''' cmdExecute, a line that fails is left out, with CkCmdError and ErrDes set.
    ''' </summary>
    Friend Shared Sub InsertFormatLine(ByVal insertSql As String, ByVal line As String)
        Dim nameValue As New List(Of Object)
        Dim marks As String = ""
        Dim field As New StringBuilder
        Dim quoted As Boolean = False
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        Try
            ErrDes = ""
            CkCmdError = False
            Do While i <= line.Length
                Dim c As Char = If(i < line.Length, line(i), ","c)
                If inQuote AndAlso c = "'"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = "'"c Then
                    field.Append(c)
                    i += 1
                ElseIf c = "'"c Then
                    If Not inQuote Then field.Clear()
                    inQuote = Not inQuote
                    quoted = True
                ElseIf inQuote OrElse c <> ","c Then
                    If inQuote OrElse Not quoted Then field.Append(c)
                Else
                    marks = marks & ",@p" & (nameValue.Count \ 2 + 1)
                    nameValue.Add("@p" & (nameValue.Count \ 2 + 1))
                    If quoted Then
                        nameValue.Add(field.ToString())
                    ElseIf field.ToString().Trim() = "NULL" Then
                        nameValue.Add(DBNull.Value)
                    Else
                        nameValue.Add(Decimal.Parse(field.ToString(), NumberStyles.Float, CultureInfo.InvariantCulture))
                    End If
                    field.Clear()
                    quoted = False
                End If
                i += 1
            Loop
            ExecuteSql(insertSql & marks.Substring(1) & ")", nameValue.ToArray())
        Catch ex As Exception
            ErrDes = ex.Message
            CkCmdError = True
        End Try
    End Sub

    Private Sub FormatBankDetail_Tmp()
        sqlStr = " INSERT INTO PRM_FormatBankDetail_Tmp_BK (FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near,editdate) " & _
    "SELECT FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near,GETDATE() FROM PRM_FormatBankDetail "
        cmdExecute(sqlStr)

        ''''' PRM_FormatBankDetail_Tmp'''''
        sqlStr = "drop table PRM_FormatBankDetail_Tmp "
        cmdExecute(sqlStr)

        sqlStr = " CREATE TABLE [PRM_FormatBankDetail_Tmp] (" & _
        "	[FormatBankDetailID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
        "	[FormatBankID] [numeric](30, 0) NULL ," & _
        "	[PosRecord] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "	[Ord] [int] NULL ," & _
        "	[OrdDetail] [int] NULL ," & _
        "	[DataName] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[DataField] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[DataVar] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[DataFix] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[DataType] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
        "	[FStart] [int] NULL ," & _
        "	[FLenght] [int] NULL ," & _
        "	[FDecimal] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "	[FDot] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "	[FFormat] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[FDelimitd] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
        "	[TypeYear] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "	[Near] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "editdate datetime NULL," & _
        "	CONSTRAINT [PK_PRM_FormatBankDetail_Tmp] PRIMARY KEY  CLUSTERED " & _
        "(                           [FormatBankDetailID]" & _
        "	)  ON [PRIMARY] " & _
        ") ON [PRIMARY] "
        cmdExecute(sqlStr)

        sqlStr = " INSERT INTO PRM_FormatBankDetail_Tmp (FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near,editdate) " & _
    "SELECT FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near,GETDATE() FROM PRM_FormatBankDetail "
        cmdExecute(sqlStr)

    End Sub

    Private Sub FormatBank_Tmp()
        sqlStr = " INSERT INTO PRM_FormatBank_Tmp_BK  (BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode,editdate) " & _
                 "SELECT BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode,GETDATE() FROM PRM_FormatBank "
        cmdExecute(sqlStr)

        ''''' PRM_FormatBank_Tmp'''''
        sqlStr = "drop table PRM_FormatBank_Tmp "
        cmdExecute(sqlStr)

        sqlStr = " CREATE TABLE [PRM_FormatBank_Tmp] (" & _
        "	[FormatBankID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
        "	[BanknameID] [numeric](30, 0) NULL ," & _
        "	[FFileName] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
        "	[FTypeName] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
        "	[FDrive] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
        "	[FType] [varchar] (20) COLLATE Thai_CI_AS NULL ," & _
        "	[ComCode] [int] NULL ," & _
        "	[BankOnly] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "	[BranchCode] [int] NULL ," & _
        "editdate datetime NULL," & _
            "	CONSTRAINT [PK_PRM_FormatBank_Tmp] PRIMARY KEY  CLUSTERED " & _
        "	(                            [FormatBankID] " & _
        "	)  ON [PRIMARY] " & _
        ") ON [PRIMARY] "
        cmdExecute(sqlStr)

        sqlStr = " INSERT INTO PRM_FormatBank_Tmp (BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode,editdate) " & _
         "SELECT BanknameID,FFileName,FTypeName,FDrive,FType,ComCode,BankOnly,BranchCode,GETDATE() FROM PRM_FormatBank "
        cmdExecute(sqlStr)


    End Sub

    Private Sub BankName_Tmp()
        ''''' PRM_BankName_Tmp_BK'''''
        sqlStr = " INSERT INTO  PRM_BankName_Tmp_BK   (BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType,editdate) " & _
                 "SELECT BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType,GETDATE() FROM PRM_BankName "
        cmdExecute(sqlStr)


        sqlStr = "drop table PRM_BankName_Tmp "
        cmdExecute(sqlStr)

        sqlStr = " CREATE TABLE [PRM_BankName_Tmp] (" & _
        "	[BankNameID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
        "	[BankNameT] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[BankNameE] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[BankName] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
        "	[Detail] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[Detail2] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
        "	[BankNameCode] [varchar] (10) COLLATE Thai_CI_AS NULL ," & _
        "	[BankNameType] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
        "editdate datetime NULL ," & _
        "	CONSTRAINT [PK_PRM_BankName_Tmp] PRIMARY KEY  CLUSTERED " & _
        "	(     [BankNameID] " & _
        "	)  ON [PRIMARY] " & _
        ") ON [PRIMARY] "
        cmdExecute(sqlStr)


        sqlStr = " INSERT INTO  PRM_BankName_Tmp   (BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType,editdate) " & _
                 "SELECT BankNameT,BankNameE,BankName,Detail,Detail2,BankNameCode,BankNameType,GETDATE() FROM PRM_BankName "
        cmdExecute(sqlStr)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ModulClass.ChkForm = "addbank"
        Dim F As New frmInputPWS
        F.ShowDialog()
        If ChkPass = False Then
            Exit Sub
        End If

        OpenFileDialog1.InitialDirectory = "c:\"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
            Dim Sr As New StreamReader(Fs, System.Text.Encoding.Default)
            Dim Stxt As String
            Try
                If MsgBox("ต้องการนำข้อมูลเข้าระบบ ?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                    FormatBankDetail_Tmp()

                    ''''' PRM_FormatBankDetail'''''
                    sqlStr = "drop table PRM_FormatBankDetail "
                    cmdExecute(sqlStr)
                    If adoConn = 1 Then
                        sqlStr = " CREATE TABLE [PRM_FormatBankDetail] (" & _
                        "	[FormatBankDetailID] [numeric](30, 0) IDENTITY (1, 1) NOT NULL ," & _
                        "	[FormatBankID] [numeric](30, 0) NULL ," & _
                        "	[PosRecord] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	[Ord] [int] NULL ," & _
                        "	[OrdDetail] [int] NULL ," & _
                        "	[DataName] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                        "	[DataField] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                        "	[DataVar] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                        "	[DataFix] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                        "	[DataType] [varchar] (50) COLLATE Thai_CI_AS NULL ," & _
                        "	[FStart] [int] NULL ," & _
                        "	[FLenght] [int] NULL ," & _
                        "	[FDecimal] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	[FDot] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	[FFormat] [varchar] (100) COLLATE Thai_CI_AS NULL ," & _
                        "	[FDelimitd] [varchar] (5) COLLATE Thai_CI_AS NULL ," & _
                        "	[TypeYear] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	[Near] [varchar] (1) COLLATE Thai_CI_AS NULL ," & _
                        "	CONSTRAINT [PK_PRM_FormatBankDetail] PRIMARY KEY  CLUSTERED " & _
                        "(                           [FormatBankDetailID]" & _
                        "	)  ON [PRIMARY] " & _
                        ") ON [PRIMARY] "
                    Else
                        sqlStr = " CREATE TABLE PRM_FormatBankDetail (" & _
                        "	FormatBankDetailID numeric(30,0) NOT NULL DEFAULT autoincrement," & _
                        "	FormatBankID numeric(30,0) NULL," & _
                        "	PosRecord varchar(1) NULL," & _
                        "	Ord integer NULL," & _
                        "	OrdDetail integer NULL," & _
                        "	DataName varchar(100) NULL," & _
                        "	DataField varchar(100) NULL," & _
                        "	DataVar varchar(100) NULL," & _
                        "	DataFix varchar(100) NULL," & _
                        "	DataType varchar(50) NULL," & _
                        "	FStart integer NULL," & _
                        "	FLenght integer NULL," & _
                        "	FDecimal varchar(1) NULL," & _
                        "	FDot varchar(1) NULL," & _
                        "	FFormat varchar(100) NULL," & _
                        "	FDelimitd varchar(5) NULL," & _
                        "	TypeYear varchar(1) NULL," & _
                        "	Near varchar(1) NULL," & _
                        "                    PRIMARY KEY(FormatBankDetailID)" & _
                        ") "
                    End If

                    cmdExecute(sqlStr)
                    While Sr.Peek > -1
                        Stxt = Sr.ReadLine
                        sqlStr = " insert into PRM_FormatBankDetail (FormatBankID,PosRecord,Ord,OrdDetail,DataName,DataField,DataVar,DataFix,DataType,FStart,FLenght,FDecimal,FDot,FFormat,FDelimitd,TypeYear,Near ) values ( "
                        InsertFormatLine(sqlStr, Stxt)
                    End While

                End If
                Sr.Close()
                Fs.Close()
                MsgBox("บันทึกเรียบร้อย", , "")

            Catch ex As Exception
                MsgBox(Err.Description)
            Finally
                Sr.Close()
                Fs.Close()
            End Try

        End If
    End Sub

    Private Sub cldSent_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldSent.CloseUp
        If (mccBankName.DropDownList.GetValue("Column1") & "") = "067" Then
            Dim strCulture As String = CultureInfo.CurrentCulture.Name
            If (strCulture = "th-TH") Then
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If
            txtFileName.Text = "BSDCR" & txtComCode.Text & "_" & Format(cldSent.Value, "ddMMyy") & "_1.txt"
            Thread.CurrentThread.CurrentCulture = New CultureInfo(strCulture)
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        cry1.Connect = "dsn=" & "SyrilioSybase" & ";uid=" & TUID & ";pwd=" & TPW
        Select Case TmpBankName
            Case "SCB"
                cry1.set_Formulas(2, "ComCode = " & "'" & txtComCode.Text & "'")
                cry1.set_Formulas(3, "PayD = " & "'" & Format(Cal.Value, "dd/MM/yyyy") & "' ")
                cry1.set_Formulas(4, "TotalRec = " & "'" & txtCnt.Text & "' ")
                cry1.set_Formulas(5, "TAmount = " & "'" & txtAmount.Text & "' ")
                cry1.set_Formulas(6, "Files = " & "'" & txtFileName.Text & "' ")
                cry1.set_Formulas(7, "SDate = " & "'" & Format(cldSent.Value, "dd/MM/yyyy") & "' ")
                cry1.SQLQuery = "select * from Com_Company Where ID_Company = " & CompanyID & " "
                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBankSCB.rpt"
        End Select

        cry1.Action = 1
    End Sub

    Private Sub btnEmailConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailConfig.Click
        Dim frm As New frmConfigEmail
        frm.ShowDialog()
        btnSendMail.Enabled = ckEnable
    End Sub

    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        Dim MyResult As Integer
        Dim ckDistricNull As Integer
        Dim MyNum As Integer = 37
        Dim ConsumerName As String
        Dim Lang As String = ModulClass.Lang
        If MessageBox.Show("ต้องการส่งเมลตามเงื่อนไขนี้ใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ListBox1.Items.Clear()
        Label31.Text = ""
        Panel1.Visible = True
        GroupBox1.Visible = True
        Thread.CurrentThread.CurrentCulture = New CultureInfo(CultureInfo.CurrentCulture.Name)

        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email"
        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN "
        sqlStr = sqlStr & "      PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN "
        sqlStr = sqlStr & "    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN "
        sqlStr = sqlStr & "  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN "
        sqlStr = sqlStr & "    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN "
        sqlStr = sqlStr & "   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN "
        sqlStr = sqlStr & "     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN "
        sqlStr = sqlStr & "   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN "
        sqlStr = sqlStr & "   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN "

        sqlStr = sqlStr & "  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN "
        sqlStr = sqlStr & "    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN "
        sqlStr = sqlStr & "   vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " & _
               " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN "
        sqlStr = sqlStr & "   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN "
        sqlStr = sqlStr & "    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN "
        sqlStr = sqlStr & "    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        sqlStr = sqlStr & " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1 " & " and PRT_Payment.PayYear = '" & Strings.Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Payment.PayMonth ='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Payment.PayPeriod ='" & Strings.Replace(Trim(cmbPeriod.Text), "'", "''").PadLeft(2, "0") & "' "
        sqlStr = sqlStr & WhGroup & ""

        Try
            ds.Tables("SendMail_Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "SendMail_Person")

        'ConfigMail
        sql = "SELECT * FROM PRT_ConfigMail  "
        Try
            ds.Tables("ConfigMail").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "ConfigMail")
        Login_Mail = ds.Tables("ConfigMail").Rows(0).Item("LoginMail")
        PassWord_mail = ds.Tables("ConfigMail").Rows(0).Item("PassWordsMail")
        Host_mail = ds.Tables("ConfigMail").Rows(0).Item("HostMail")
        port_mail = ds.Tables("ConfigMail").Rows(0).Item("PortMail")
        If ds.Tables("ConfigMail").Rows(0).Item("SSL") = False Then
            SSL = 0
        Else
            SSL = 1
        End If
        subJ = ds.Tables("ConfigMail").Rows(0).Item("SubJ")

        If ds.Tables("SendMail_Person").Rows.Count = 0 Then
            MessageBox.Show("ไม่พบรายการที่ต้องการส่ง")
            GroupBox1.Visible = False
            Panel1.Visible = False
            ProgressBar1.Visible = False
            Exit Sub
        End If
        MyResult = 0
        BackgroundWorker1.RunWorkerAsync(MyNum)
        ModulClass.Lang = Lang

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        e.Result = SendMails(CInt(e.Argument), e)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Me.ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Not (e.Error Is Nothing) Then
            MessageBox.Show(e.Error.Message)
            Button8.Visible = True
        ElseIf e.Cancelled Then
            MessageBox.Show("ยกเลิกการส่ง")
            Button8.Visible = True
        Else
            MessageBox.Show("สิ้นสุดการทำงาน")
            Button8.Visible = True
        End If
    End Sub

End Class
