''' <summary>
''' The program's start (Sub Main) and the globals the screens share.
''' </summary>
Module Module1

    ''' <summary>The running main window; every screen is parented to it.</summary>
    Public FMain As Form
    ''' <summary>The login window of this session.</summary>
    Public fLogin As Form

    ''' <summary>Customer code of the company (COM_Company.SetupPR).</summary>
    Public ChkCust As String = ""

    ' Program rights of the user (ADM_CkProgram.ProCode).
    Public CkVSalary As Boolean    ' ZVSA
    Public CkESalary As Boolean    ' ZVSA
    Public CkENCP As Boolean       ' ENCP
    Public RPTALLCOM As Boolean
    Public MSALARYAGC As Boolean
    Public MBONUSAGC As Boolean
    Public CkEAfterProcess As Boolean  ' AFP

    ''' <summary>Flags a menu entry sets before it opens a screen.</summary>
    Public CkForm As Boolean
    Public CkForm1 As Boolean

    ''' <summary>Handed between the loan and accident screens and their dialogs: the loaded id, and the instalment whose status changes.</summary>
    Public ckID As String = ""
    Public PayID As Object
    Public PayDetailDate As Object
    Public statuschange As Object

    Public CalWorkOld As Boolean
    ''' <summary>Set by the password dialog that guards some fields.</summary>
    Public ChkPass As Boolean
    ''' <summary>Month, year and period handed to the employee dialogs of the disk screens.</summary>
    Public PFMM As String
    Public PFYY As String
    Public PFPP As String
    ''' <summary>Owner prefix of the database functions (dbo.date1, dbo.date2).</summary>
    Public UserFunction As String = "dbo."
    ''' <summary>Loan codes of the welfare screens as a SQL list, e.g. ('Loan001','Loan002').</summary>
    Public WFType As String = ""

    ''' <summary>Licence seats and concurrent users.</summary>
    Public CkCountUser_ As CkCountUser

    ''' <summary>Schema level stored in the database and the level this program brings it to.</summary>
    Public ckLase_UpdateinDataBase As Integer
    Public ckLaseUpdate As Integer = 1999

    ''' <summary>Connection to the EncriptSalary database, and the day's batch number there.</summary>
    Public sqlEn As String
    Public NOEn As Integer

    Public Tmsg As New ClassTmsg
    Public Report_Name As New C_ReportName
    Public MsgSta As New C_MsgSta
    Public rpt As ReportClass

    Public LoadSQLPayroll As New LoadSQL
    Public GetPersonMaster As New GetMaster
    Public ComboPayroll As New LoadComboPayroll

    ' Mail settings (PRT_ConfigMail) of the report screens.
    Public path_sendmail As String
    Public Host_mail As String
    Public Login_Mail As String
    Public PassWord_mail As String
    Public port_mail As Integer
    Public SSL As Integer
    Public DetailMail As String
    Public subJ As String
    Public Setpws_mailSlip As String
    Public chkPaydate_M As Integer
    ''' <summary>Set by frmConfigEmail: mail sending is set up.</summary>
    Public ckEnable As Boolean

    Private Const RegKey As String = "Software\Tiger\HR"

    ''' <summary>Status texts of the record screens (add / edit / normal).</summary>
    Public Class C_MsgSta
        Public ReadOnly Property เพิ่ม() As String
            Get
                Return Tmsg.สถานะเพิ่ม
            End Get
        End Property
        Public ReadOnly Property แก้ไข() As String
            Get
                Return Tmsg.สถานะแก้ไข
            End Get
        End Property
        Public ReadOnly Property ปกติ() As String
            Get
                Return Tmsg.สถานะปกติ
            End Get
        End Property
    End Class

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        If Not ReadSettings() Then
            MessageBox.Show("กรุณาตั้งค่าฐานข้อมูลก่อน (HKLM\" & RegKey & ": TSVName, TDBName, TUID, TPW)", "การติดตั้งค่า", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If

        ' Login: sets the user, company, language and customer code.
        Dim login As New frmLogin_Cyber
        fLogin = login
        Dim answer As DialogResult = login.ShowDialog()
        ' A dialog stays undisposed after ShowDialog; left to the finalizer it can outlive GDI+ at End.
        login.Dispose()
        If answer <> DialogResult.OK Then End
        LoadLang()

        ' Licence lock and licensed seats.
        If CK_USBLockProgram() Then
            MessageBox.Show(stErrorHasp, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        CkCountUser_ = New CkCountUser
        Dim used As Integer = CkCountUser_.CkCount(TDBName)
        If used > CkCountUser_.CkProgram Then
            MessageBox.Show(If(Lang = "E", "The number of users (" & used & ") exceeds the licence (" & CkCountUser_.CkProgram & ").", _
                            "จำนวนผู้ใช้งาน (" & used & ") เกินจำนวนที่ได้รับอนุญาต (" & CkCountUser_.CkProgram & ")") & vbCrLf & CkCountUser_.MsgT, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        OpenMainWindow()
        Application.Run(FMain)
    End Sub

    ''' <summary>Behind the login and the licence: the schema update, then the main window of the edition as FMain.</summary>
    Public Sub OpenMainWindow()
        ' Schema update to this program's level.
        ckLase_UpdateinDataBase = ReadUpdateLevel()
        If ckLase_UpdateinDataBase < ckLaseUpdate Then
            UpdateDatabase()
            SaveUpdateLevel(ckLase_UpdateinDataBase)
        End If

        ' The labels of the six organisation levels, which the screens show.
        GetLabelName()

        ' Main window of the edition.
        Select Case Ck_TypeProgram_Eco
            Case 2
                CheckMenuEco()
                FMain = New frmMainEco
            Case 3
                CheckMenuEco()
                FMain = New frmMainETelbeLio
            Case Else
                FMain = New frmMainCyber
        End Select
    End Sub

    ''' <summary>Connection settings and edition, from HKLM\Software\Tiger\HR; False when they are not set.</summary>
    Public Function ReadSettings() As Boolean
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegKey)
        If key Is Nothing OrElse key.GetValue("TSVName") Is Nothing Then Return False
        adoConn = 1
        TSVName = key.GetValue("TSVName") & ""
        TDBName = key.GetValue("TDBName") & ""
        TUID = key.GetValue("TUID") & ""
        TPW = key.GetValue("TPW") & ""
        Ck_TypeProgram_Eco = Val(key.GetValue("TypeProgram", 1) & "")
        If Ck_TypeProgram_Eco < 1 Or Ck_TypeProgram_Eco > 3 Then Ck_TypeProgram_Eco = 1
        key.Close()
        sqlcon = "Application Name=TigerPayroll;server=" & TSVName & ";database=" & TDBName & ";uid=" & TUID & ";pwd=" & TPW
        sqlEn = "Application Name=TigerPayroll;server=" & TSVName & ";database=EncriptSalary;uid=" & TUID & ";pwd=" & TPW
        Return True
    End Function

    ''' <summary>The Eco menus read ADM_Menu_Eco, which CrateMenu makes and fills when it is missing.</summary>
    Private Sub CheckMenuEco()
        Dim t As DataTable = QueryTable("SELECT COUNT(*) AS N FROM ADM_Menu_Eco")
        If t Is Nothing OrElse Val(t.Rows(0)("N") & "") = 0 Then CrateMenu()
    End Sub

    ''' <summary>The schema level lives in ADM_UpdateDatabase (one row); a database without it is at level 0.</summary>
    Private Function ReadUpdateLevel() As Integer
        Dim t As DataTable = QueryTable("SELECT MAX(LastUpdate) AS LastUpdate FROM ADM_UpdateDatabase")
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return 0
        Return Val(t.Rows(0)("LastUpdate") & "")
    End Function

    Private Sub SaveUpdateLevel(ByVal level As Integer)
        Try
            ExecuteSql("CREATE TABLE ADM_UpdateDatabase (LastUpdate int NOT NULL)")
        Catch ex As Exception
            ' The table is there already.
        End Try
        ExecuteSql("DELETE FROM ADM_UpdateDatabase")
        ExecuteSql("INSERT INTO ADM_UpdateDatabase (LastUpdate) VALUES (@level)", "@level", level)
    End Sub

    ''' <summary>Runs one SELECT on sqlcon with name/value parameter pairs; Nothing when it fails.</summary>
    Friend Function QueryTable(ByVal sql As String, ByVal ParamArray nameValue() As Object) As DataTable
        Try
            Using cn As New SqlClient.SqlConnection(sqlcon), cmd As New SqlClient.SqlCommand(sql, cn)
                For i As Integer = 0 To nameValue.Length - 2 Step 2
                    cmd.Parameters.AddWithValue(nameValue(i), If(nameValue(i + 1), DBNull.Value))
                Next
                Dim t As New DataTable
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(t)
                End Using
                Return t
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Friend Sub ExecuteSql(ByVal sql As String, ByVal ParamArray nameValue() As Object)
        Using cn As New SqlClient.SqlConnection(sqlcon), cmd As New SqlClient.SqlCommand(sql, cn)
            For i As Integer = 0 To nameValue.Length - 2 Step 2
                cmd.Parameters.AddWithValue(nameValue(i), If(nameValue(i + 1), DBNull.Value))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The main window, for screens that retitle it.</summary>
    Public Function GetMain() As Form
        Return FMain
    End Function

    ''' <summary>A date as SQL literal text (inside '...'): yyyy-MM-dd. Empty for no date.</summary>
    Public Function ConvertDate(ByVal d As Object) As String
        If d Is Nothing OrElse IsDBNull(d) OrElse d.ToString = "" Then Return ""
        Return CDate(d).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A date and time as SQL literal text: yyyy-MM-dd HH:mm:ss.</summary>
    Public Function ConvertDateTime(ByVal d As Object) As String
        If d Is Nothing OrElse IsDBNull(d) OrElse d.ToString = "" Then Return ""
        Return CDate(d).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A date as text for files and text columns: dd/MM/yyyy. Empty for no date.</summary>
    Public Function ConvertDateF(ByVal d As Object) As String
        If d Is Nothing OrElse IsDBNull(d) OrElse d.ToString = "" Then Return ""
        Return CDate(d).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The year of a date as text (yyyy), as PR_ConfigSetPeriod.SetPeriodYear holds it.</summary>
    Public Function Convertyear(ByVal d As Object) As String
        If d Is Nothing OrElse IsDBNull(d) OrElse d.ToString = "" Then Return ""
        Return CDate(d).Year.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
