' Lists a company's employees in a grid and opens Word templates for them. The list can be
' filtered by a group-code range or an employee-code range, and can include resigned staff. On
' load the form builds two WHERE fragments from the user's restriction, makes sure the
' ADM_WordReport table exists, checks a permission row, and writes a header-only Emp.CSV. It then
' fills and binds the shared dataset, whose "Navigation" table is refilled by Load_DataOption
' whenever the filter radios or range combos change. Template documents are copied into a fixed
' folder on drive C, opened with their associated program, and deleted when the form closes.
' Option Compare Text makes every string comparison here, including the ChkCust, Lang and
' control-name tests, case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the grids and combos: "Navigation" is refilled by Load_DataOption and bound to
    ''' grd_Detail, while "ADM_WordReport" is refilled by LoadR and bound to both mcc_GroupReport
    ''' and GridEX1.
    ''' </summary>
    Dim ds_Navigation As New DataSet
    ''' <summary>
    ''' Fills ds_Navigation through GetDataset with whatever sqlStr holds at the moment of the call.
    ''' </summary>
    Dim da_Navigation As New Mydata(adoConn)
    ''' <summary>
    ''' Set to True by CkEditMoney only when a matching permission row exists for the current user,
    ''' and False otherwise.
    ''' </summary>
    Dim S_ckMoney As Boolean
    ''' <summary>
    ''' file1 and W1 are opened in Load only to write the CSV header line, and are closed there
    ''' again.
    ''' </summary>
    Dim file1 As System.IO.FileStream
    Dim W1 As System.IO.StreamWriter
    ''' <summary>
    ''' Filter fragment that Load_DataOption appends after the CompanyID condition. It is empty or
    ''' starts with " and ", and keeps its old value when no branch there assigns it.
    ''' </summary>
    Dim wh As String
    ''' <summary>
    ''' Reset to 0 when the default template is opened in Button4_Click.
    ''' </summary>
    Public typeName As Integer
    ''' <summary>
    ''' Built in Load: with no user restriction it limits rows to active (Resignstatus=1),
    ''' not-deleted employees of the current company. L_Wh_NoResig holds the same conditions without
    ''' the Resignstatus test.
    ''' </summary>
    Dim L_Wh As String
    Dim L_Wh_NoResig As String

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents grd_Detail As Janus.Windows.GridEX.GridEX
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its Value is treated as the raw bytes of a stored Word file in Button3_Click.
    ''' </summary>
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents mcc_SelectGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccE_Cm1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccS_Cm1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccE_Emp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccS_Emp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdb_Cm1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_IDEmp As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_All As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When checked, Load_DataOption leaves out the Resignstatus=1 condition, so resigned employees
    ''' are listed too.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its SelectedIndex picks which certificate template Button4_Click copies and opens.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button

    ''' <summary>
    ''' Queries ADM_CkProgram for the current UserID and the fixed program code, and sets S_ckMoney
    ''' to True if any row comes back. The flag is reset first, so a permission removed since the
    ''' last call is seen on the next one.
    ''' </summary>
    Public Function CkEditMoney() As Boolean
        Dim ds_Car As New DataSet
        Dim da_Car As New Mydata(adoConn)
        S_ckMoney = False
        sqlStr = "SELECT   * FROM  ADM_CkProgram WHERE  ProCode='ZVSA'  and  UserID = " & ModulClass.UserID
        da_Car.GetDataset(ds_Car, sqlStr, "ADM_CkProgram")
        If ds_Car.Tables("ADM_CkProgram").Rows.Count > 0 Then
            S_ckMoney = True
        End If
    End Function

    Private Sub frmDBF_Word_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' For this customer value the year, month and certificate controls are shown, and the
        ' stored-template picker and its buttons are hidden.
        If ChkCust = "obnedor" Then
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            cmbYear.Visible = True
            cmbMonth.Visible = True
            TextBox2.Visible = True
            ComboBox1.Visible = True
            CheckBox2.Visible = True
            Label2.Visible = False
            mcc_GroupReport.Visible = False
            Button14.Visible = False
            Button3.Visible = False
        End If

        Call LoadData()
        XpGradientPanel2.BringToFront()
        If Lang = "E" Then SetCtrl(Me, XpGradientPanel1, XpGradientPanel2, GroupBox1, GroupBox2)
        ' Example: with CompanyID 5 and no WhereUser, L_Wh becomes "  Where
        ' (PNT_Person.Resignstatus=1 and PNT_Person.chkDeletePerson=1 and
        ' PNT_Person.CompanyID=5)". With WhereUser "X=1" it becomes "  Where X=1 and (...)" with
        ' the same conditions appended.
        If Trim(ModulClass.WhereUser) <> "" Then
            L_Wh = "  Where " & ModulClass.WhereUser
        Else
            L_Wh = ""
        End If
        If L_Wh = "" Then
            L_Wh = "  Where (PNT_Person.Resignstatus=1 and PNT_Person.chkDeletePerson=1 and PNT_Person.CompanyID=" & CompanyID & ")"
            L_Wh_NoResig = "  Where (  PNT_Person.chkDeletePerson=1 and PNT_Person.CompanyID=" & CompanyID & ")"
        Else
            ' L_Wh_NoResig must be built before L_Wh is extended, because it reuses the original
            ' user restriction as its prefix.
            L_Wh_NoResig = L_Wh & " and (  PNT_Person.chkDeletePerson=1  and PNT_Person.CompanyID=" & CompanyID & ")"
            L_Wh = L_Wh & " and (PNT_Person.Resignstatus=1 and PNT_Person.chkDeletePerson=1  and PNT_Person.CompanyID=" & CompanyID & ")"
        End If

        ' Create runs before LoadR so that the ADM_WordReport table exists when it is queried.
        Call Create()
        Call CkEditMoney()
        Getyear()
        ' Both steps ignore errors: MkDir fails when the folder already exists, and Delete removes
        ' a CSV left over from an earlier session.
        Try
            MkDir("C:\Lanvavia")
        Catch ex As Exception
        End Try
        Try
            File.Delete("C:\Lanvavia\Emp.CSV")
        Catch ex As Exception
        End Try

        ' FileMode.Create truncates any existing file, and FileShare.Read lets another program
        ' read the file while this stream is open.
        file1 = New FileStream("C:\Lanvavia\Emp.CSV", FileMode.Create, FileAccess.Write, FileShare.Read)
        W1 = New System.IO.StreamWriter(file1)

        ' Only the column header line is written here; its order fixes the field order of the CSV.
        W1.WriteLine("InitialT,PositionNameT,Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PersonCardID,FnameT,LnameT,ID_Emp,salary,salaryText,CurrentAddress,CurrentBuilding,CurrentSoi,CurrentRoad,District,Amphur,ProveName,CardAddress,CardBuilding,CardSoi,CardRoad,CardDistrict,CardAmphur,CardProveName,StartDate,PassDate,InitialE,FNameE,LNameE,Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE,PositionNameE,DateEnd,IdentityID,BirthDate,PFDatestart,Work_Age,Age,TypeProcessSalary,Company_NameT,Company_NameE")

        W1.Close()
        file1.Close()
        ' Fills "Navigation" before grd_Detail is bound to it.
        Call Load_DataOption()

        grd_Detail.SetDataBinding(ds_Navigation, "Navigation")

        ' In English mode grid columns 2 and 3 are rebound to the FnameE and LnameE fields.
        If Lang = "E" Then
            grd_Detail.RootTable.Columns(2).DataMember = "FnameE"
            grd_Detail.RootTable.Columns(3).DataMember = "LnameE"
        End If
        LoadR()
        mcc_GroupReport.SetDataBinding(ds_Navigation, "ADM_WordReport")
        GridEX1.SetDataBinding(ds_Navigation, "ADM_WordReport")
        Call Load_DataSelect()
        ' Handlers are attached only after the first load, so filter clicks cannot call
        ' Load_DataOption before the data and bindings are in place.
        Call setOptinClick()
    End Sub

    ''' <summary>
    ''' Reloads all stored templates into "ADM_WordReport". Clear throws on the first call because
    ''' the table does not exist yet in the dataset, which is why it is wrapped in Try.
    ''' </summary>
    Sub LoadR()
        Try
            ds_Navigation.Tables("ADM_WordReport").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " SELECT  * FROM  ADM_WordReport  "
        da_Navigation.GetDataset(ds_Navigation, sqlStr, "ADM_WordReport")
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Try


            ' The selected combo value is expected to be a Byte array. A Nothing value or another
            ' type raises an exception that the Catch ignores, so no document opens.
            Dim bytes() As Byte = mcc_GroupReport.Value
            ' Tmp.doc is overwritten each time (FileMode.Create). The stream is closed before
            ' Process.Start so the associated program can open the file.
            Dim s_Path As String = "C:\Lanvavia\Tmp.doc"
            Dim strm As New IO.FileStream(s_Path, IO.FileMode.Create, IO.FileAccess.Write)
            strm.Write(bytes, 0, bytes.Length)
            strm.Flush()
            strm.Close()
            Reset()
            Process.Start(s_Path)
        Catch ex As Exception

        End Try
        ' Runs whether or not the document opened.
        txtFileName.Text = ""
    End Sub

    ''' <summary>
    ''' Issues CREATE TABLE for ADM_WordReport inside a transaction. If the table already exists the
    ''' statement fails, the Catch rolls back and nothing changes, so this can run on every load.
    ''' adoConn 1 selects the SQL Server syntax with IDENTITY; any other value uses the DBA-owned
    ''' autoincrement form.
    ''' </summary>
    Sub Create()
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            If adoConn = 1 Then
                cmdsqlStr = "CREATE TABLE [ADM_WordReport]([ID_Report] [numeric](18, 0) IDENTITY (1, 1) NOT NULL, " & _
               "[Report_FileName] [nvarchar](200) COLLATE Thai_CI_AS NULL,  " & _
                "[Word_File] [image] NULL, " & _
                "CONSTRAINT [PK_ADM_WordReport] PRIMARY KEY CLUSTERED " & _
               "([ID_Report]) ON [PRIMARY]) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            Else
                cmdsqlStr = " CREATE TABLE DBA.ADM_WordReport (ID_report  numeric(9,0) NOT NULL DEFAULT autoincrement,Report_FileName  varchar(200) NULL,Word_File  image NULL,PRIMARY KEY ( ID_report ));"
            End If
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
        End Try
    End Sub


    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        If ChkCust = "obnedor" Then
            ' An empty template choice stops here with a message in the current language.
            If ComboBox1.Text = "" Then
                If Lang = "T" Then MessageBox.Show("กรุณาเลือกรูปแบบของหนังสือรับรอง")
                If Lang = "E" Then MessageBox.Show("Please choose the type of certificate")
            Else
                ' Each case deletes the previous local copy first, because File.Copy without
                ' overwrite fails when the destination exists. The copy itself is not inside a
                ' Try, so a missing template in the startup folder raises an exception out of this
                ' handler.
                Select Case ComboBox1.SelectedIndex
                    Case 0
                        Try
                            File.Delete("C:\Lanvavia\tmpWithVaryIncome.doc")
                        Catch ex As Exception
                        End Try
                        File.Copy(Application.StartupPath & "\tmpWithVaryIncome.doc", "C:\Lanvavia\tmpWithVaryIncome.doc")
                        Process.Start("C:\Lanvavia\tmpWithVaryIncome.doc")

                    Case 1
                        Try
                            File.Delete("C:\Lanvavia\tmpWithvaryIncome_Emp.doc")
                        Catch ex As Exception
                        End Try
                        System.IO.File.Copy(Application.StartupPath & "\tmpWithvaryIncome_Emp.doc", "C:\Lanvavia\tmpWithvaryIncome_Emp.doc")
                        Process.Start("C:\Lanvavia\tmpWithvaryIncome_Emp.doc")
                    Case 2
                        Try
                            File.Delete("C:\Lanvavia\tmpResign.doc")
                        Catch ex As Exception
                        End Try
                        File.Copy(Application.StartupPath & "\tmpResign.doc", "C:\Lanvavia\tmpResign.doc")
                        Process.Start("C:\Lanvavia\tmpResign.doc")
                End Select
                ListBox1.Items.Clear()
            End If
        Else
            ' Default path: shows the save panel, enables naming and saving, then opens a fresh
            ' copy of tmp.doc. A failed copy is ignored, and Process.Start then opens whatever
            ' file is at that path or throws if there is none.
            XpGradientPanel2.Visible = True
            txtFileName.Enabled = True
            btnSave.Enabled = True
            Try
                File.Delete("C:\Lanvavia\tmp.doc")
            Catch ex As Exception
            End Try
            Try
                File.Copy(Application.StartupPath & "\tmp.doc", "C:\Lanvavia\tmp.doc")
            Catch ex As Exception
            End Try
            Process.Start("C:\Lanvavia\tmp.doc")
            ListBox1.Items.Clear()
            typeName = 0

        End If
    End Sub


    ''' <summary>
    ''' Removes the temporary documents and Emp.CSV and ignores any delete error, such as a file
    ''' still open or never created. In the customer branch, the file removed depends on
    ''' ComboBox1.SelectedIndex at close time.
    ''' </summary>
    Private Sub frmDBF_Word_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If ChkCust = "obnedor" Then
            Select Case ComboBox1.SelectedIndex
                Case 0
                    Try
                        File.Delete("C:\Lanvavia\tmpResign.doc")
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        File.Delete("C:\Lanvavia\tmpNosal.doc")
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        File.Delete("C:\Lanvavia\tmpWithVaryIncome.doc")
                    Catch ex As Exception
                    End Try
                Case 3
                    Try
                        File.Delete("C:\Lanvavia\tmpOnlyFixedIncome.doc")
                    Catch ex As Exception
                    End Try
            End Select
            Try
                File.Delete("C:\Lanvavia\Emp.CSV")
            Catch ex As Exception
            End Try
        Else
            Try
                File.Delete("c:\Lanvavia\tmp.doc")
            Catch ex As Exception
            End Try
            Try
                File.Delete("c:\Lanvavia\Emp.CSV")
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Attaches one shared handler to the three filter radios and another to the four range combos.
    ''' </summary>
    Sub setOptinClick()
        AddHandler rdb_All.Click, AddressOf rdb_Click
        AddHandler rdb_Cm1.Click, AddressOf rdb_Click
        AddHandler rdb_IDEmp.Click, AddressOf rdb_Click

        AddHandler mccE_Cm1.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccS_Cm1.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccS_Emp.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccE_Emp.CloseUp, AddressOf mcc_CloseUp
    End Sub

    ''' <summary>
    ''' Closing a range combo checks the radio for that filter mode and then reloads, so picking a
    ''' bound applies it at once.
    ''' </summary>
    Private Sub mcc_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo
        mcc = CType(sender, Janus.Windows.GridEX.EditControls.MultiColumnCombo)
        Select Case mcc.Name
            Case "mccE_Cm1", "mccS_Cm1"
                rdb_Cm1.Checked = True
            Case "mccE_Emp", "mccS_Emp"
                rdb_IDEmp.Checked = True
        End Select
        Load_DataOption()
    End Sub

    Private Sub rdb_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Load_DataOption()
    End Sub

    ''' <summary>
    ''' Builds wh from the checked radio, then refills "Navigation". Example: in group mode with
    ''' mcc_SelectGroup.Value 2, start 10 and end 20, wh becomes " and (PNT_Person.Cmb2ID between 10
    ''' and 20) ".
    ''' </summary>
    Sub Load_DataOption()
        If rdb_All.Checked = True Then
            wh = ""
        End If

        If rdb_Cm1.Checked = True Then
            ' With no group chosen it returns before clearing, so the grid keeps its previous rows
            ' and wh keeps its previous value.
            If Trim(mcc_SelectGroup.Text + "") = "" Then
                Exit Sub
            End If
            ' A group Value of 0 or below leaves wh unchanged. Val of an empty bound gives 0, so
            ' an unset start or end becomes 0.
            If mcc_SelectGroup.Value > 0 Then
                wh = " and (PNT_Person.Cmb" & mcc_SelectGroup.Value & "ID between " & Val(mccS_Cm1.Value & "") & " and " & Val(mccE_Cm1.Value & "") & ") "
            End If
        End If
        If rdb_IDEmp.Checked = True Then
            ' Employee codes are compared as strings, and single quotes are doubled so a code
            ' containing an apostrophe stays inside the SQL literal. Example: start "E001" and end
            ' "E050" give " and (PNT_Person.PersonCode between 'E001' and 'E050') ".
            wh = " and (PNT_Person.PersonCode between '" & Replace(Trim(mccS_Emp.Text + ""), "'", "''") & "' and '" & Replace(Trim(mccE_Emp.Text + ""), "'", "''") & "') "
        End If


        ' Clear throws on the first load, when "Navigation" does not exist yet, hence the empty
        ' Catch.
        Try
            ds_Navigation.Tables("Navigation").Clear()
        Catch ex As Exception
        End Try
        ' Both queries use the same joins. INNER JOINs to the position, group, initial and pay
        ' tables drop employees missing any of those rows, while address and contract columns come
        ' from LEFT JOINs and may be null. The checked branch includes resigned employees; the
        ' other one adds Resignstatus=1.
        If CheckBox1.Checked = True Then

            sqlStr = " SELECT  PNT_Person.PersonID,Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE, " & _
                     "PNM_Initial.InitialE,  PNM_Initial.InitialT,  PNM_Position.PositionNameT,PNM_Position.PositionNameE, " & _
                     "PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT,PNM_Cmb3.Cmb3NameT,  PNM_Cmb4.Cmb4NameT,  PNM_Cmb5.Cmb5NameT,  PNM_Cmb6.Cmb6NameT, " & _
                     "PNT_Person.PersonCode, PNT_Person.PersonCardID , PNT_Person.FnameT, PNT_Person.FnameE,  " & _
                     " PNT_Person.StartDate , " & _
                     " PNT_Person.PassDate , " & _
                     " PNT_Person.EndDate , " & _
                     " PNT_Person.LnameT,PNT_Person.LnameE, " & _
                     " PNT_Person.FnameE, " & _
                     " PNT_Person.LnameE,PNT_Person.Salary , " & _
                     " PNT_Person.CurrentAddress, PNT_Person.CurrentBuilding, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad,  " & _
                     " PNM_District_2.DistrictT, PNM_District_2.DistrictE, PNM_Amphur_2.AmphurT, PNM_Amphur_2.AmphurE, PNM_Province_2.ProveNameT,  " & _
                     " PNM_Province_2.ProveNameE, PNT_Person.CardAddress, PNT_Person.CardBuilding, PNT_Person.CardSoi, PNT_Person.CardRoad,  " & _
                     " PNM_District_1.DistrictT AS CardDistrictT, PNM_District_1.DistrictE AS CardDistrictE, PNM_Amphur_1.AmphurT AS CardAmphurT,  " & _
                     " PNM_Amphur_1.AmphurE AS CardAmphurE, PNM_Province_1.ProveNameT AS CardProveNameT, PNM_Province_1.ProveNameE AS CardProveNameE " & _
                     ",PNT_Person.IdentityID,PNT_Person.BirthDate  " & _
                     ",PRT_DataPay.PFDateStart  ,dbo.date1(StartDate, GETDATE()) AS SWorkOld , dbo.date1(BirthDate, GETDATE()) AS SOld , TypeProcessSalary" &
                     ", PNM_Contract.ContractID, PNM_Contract.ContractT, PNM_Contract.ContractE, ContactNo, ContractBegin,ContractExpire   " & _
                     " FROM  PNT_Person INNER JOIN  PNM_Position ON PNT_Person.PositionID =  PNM_Position.PositionID " & _
                     "INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =" & _
                     " PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN    " & _
                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON  PNT_Person.Cmb5ID = " & _
                     " PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON  PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON " & _
                     " PNT_Person.InitialID =  PNM_Initial.InitialID   LEFT OUTER JOIN PNM_Amphur PNM_Amphur_1 ON" & _
                     " PNT_Person.CardAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN   PNM_Province PNM_Province_1 ON" & _
                     " PNT_Person.CardProvince = PNM_Province_1.ProvID  LEFT OUTER JOIN  PNM_District PNM_District_1 ON" & _
                     " PNT_Person.CardDistric = PNM_District_1.DistrictID LEFT OUTER JOIN   PNM_Amphur PNM_Amphur_2 ON" & _
                     " PNT_Person.CurrentAmphur = PNM_Amphur_2.AmphurID LEFT OUTER JOIN   PNM_District PNM_District_2 ON" & _
                     " PNT_Person.CurrentDistric = PNM_District_2.DistrictID LEFT OUTER JOIN     PNM_Province PNM_Province_2 ON" & _
                     " PNT_Person.CurrentProvince = PNM_Province_2.ProvID  INNER JOIN  PRT_DataPay ON  PNT_Person.PersonID = " &
                     " PRT_DataPay.PersonID                   LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID   " &
                     " Where PNT_Person.CompanyID=" & CompanyID & " " & wh & " order by PNT_Person.PersonCode"

        Else

            sqlStr = " SELECT  PNT_Person.PersonID,Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE, " & _
                     "PNM_Initial.InitialE,  PNM_Initial.InitialT,  PNM_Position.PositionNameT, PNM_Position.PositionNameE, " & _
                     "PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT,PNM_Cmb3.Cmb3NameT,  PNM_Cmb4.Cmb4NameT,  PNM_Cmb5.Cmb5NameT,  PNM_Cmb6.Cmb6NameT, " & _
                     "PNT_Person.PersonCode, PNT_Person.PersonCardID , PNT_Person.LnameT,PNT_Person.FnameT,  " & _
                     " PNT_Person.StartDate , " & _
                     " PNT_Person.PassDate , " & _
                     " PNT_Person.EndDate , " & _
                     " PNT_Person.LnameE, " & _
                     " PNT_Person.FnameE, " & _
                     " PNT_Person.LnameE,PNT_Person.Salary , " & _
                     " PNT_Person.CurrentAddress, PNT_Person.CurrentBuilding, PNT_Person.CurrentSoi, PNT_Person.CurrentRoad,  " & _
                     " PNM_District_2.DistrictT, PNM_District_2.DistrictE, PNM_Amphur_2.AmphurT, PNM_Amphur_2.AmphurE, PNM_Province_2.ProveNameT,  " & _
                     " PNM_Province_2.ProveNameE, PNT_Person.CardAddress, PNT_Person.CardBuilding, PNT_Person.CardSoi, PNT_Person.CardRoad,  " & _
                     " PNM_District_1.DistrictT AS CardDistrictT, PNM_District_1.DistrictE AS CardDistrictE, PNM_Amphur_1.AmphurT AS CardAmphurT,  " & _
                     " PNM_Amphur_1.AmphurE AS CardAmphurE, PNM_Province_1.ProveNameT AS CardProveNameT, PNM_Province_1.ProveNameE AS CardProveNameE " & _
                     ",PNT_Person.IdentityID,PNT_Person.BirthDate  " & _
                     ",PRT_DataPay.PFDateStart  ,dbo.date1(StartDate, GETDATE()) AS SWorkOld , dbo.date1(BirthDate, GETDATE()) AS SOld , TypeProcessSalary" & _
                     ", PNM_Contract.ContractID,PNM_Contract.ContractT, PNM_Contract.ContractE, ContactNo, ContractBegin,ContractExpire  " & _
                     " FROM  PNT_Person INNER JOIN  PNM_Position ON PNT_Person.PositionID =  PNM_Position.PositionID " & _
                     "INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =" & _
                     " PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN   " & _
                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON  PNT_Person.Cmb5ID = " & _
                     " PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON  PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON " & _
                     " PNT_Person.InitialID =  PNM_Initial.InitialID   LEFT OUTER JOIN PNM_Amphur PNM_Amphur_1 ON" & _
                     " PNT_Person.CardAmphur = PNM_Amphur_1.AmphurID LEFT OUTER JOIN   PNM_Province PNM_Province_1 ON" & _
                     " PNT_Person.CardProvince = PNM_Province_1.ProvID  LEFT OUTER JOIN  PNM_District PNM_District_1 ON" & _
                     " PNT_Person.CardDistric = PNM_District_1.DistrictID LEFT OUTER JOIN   PNM_Amphur PNM_Amphur_2 ON" & _
                     " PNT_Person.CurrentAmphur = PNM_Amphur_2.AmphurID LEFT OUTER JOIN   PNM_District PNM_District_2 ON" & _
                     " PNT_Person.CurrentDistric = PNM_District_2.DistrictID LEFT OUTER JOIN     PNM_Province PNM_Province_2 ON" & _
                     " PNT_Person.CurrentProvince = PNM_Province_2.ProvID  INNER JOIN  PRT_DataPay ON  PNT_Person.PersonID = " & _
                     " PRT_DataPay.PersonID         LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID  " & _
                     " Where PNT_Person.CompanyID=" & CompanyID & " " & wh & " and PNT_Person.Resignstatus=1 order by PNT_Person.PersonCode"

        End If
        ' Refills "Navigation", so grd_Detail, which is bound to it, shows the new rows.
        da_Navigation.GetDataset(ds_Navigation, sqlStr, "Navigation")
    End Sub


End Class
