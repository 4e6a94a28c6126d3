' Settings form for publishing pay slips to the web. On load it fills the period list, the month
' grid and the slip layout combo from payroll tables, then checks the registry for the web
' database settings and opens the setup dialog if they are absent. UpdatePassword runs separately:
' it copies each slip user's passwords into encrypted columns through the sqlweb connection. Data
' adapters and data sets are created in Load, so other methods must run after it.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports Janus.Windows.GridEX
Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection used by both commands in UpdatePassword; it must hold the web database connection
    ''' before that method is called.
    ''' </summary>
    Public sqlweb As String
    ''' <summary>
    ''' Adapter and data set pairs are kept per purpose: da/ds for periods, daMccReport/dsMccReport
    ''' for slip layouts, ds_Table for months and ds_trWeb for password rows.
    ''' </summary>
    Dim da As Mydata
    Dim ds As DataSet
    Dim daMccReport As Mydata
    Dim dsMccReport As DataSet
    Dim LoadTableMaster As ConnLoadTableMaster
    Dim ds_Table As DataSet
    Dim ds_trWeb As DataSet

    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Makes the data sets the handlers read, sets the years and dates to today, fills the periods,
    ''' months and slip layouts, reads the signer and layout saved last time, and checks that the web
    ''' database is set.
    ''' </summary>
    Private Sub frmTranferForWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn)
        ds = New DataSet
        daMccReport = New Mydata(adoConn)
        dsMccReport = New DataSet
        ds_Table = New DataSet
        ds_trWeb = New DataSet
        da_PR = New Mydata(adoConn)
        ds_PR = New DataSet
        da_tr = New Mydata(adoConn)
        ds_tr = New DataSet
        ccmYear.Value = Now
        ccmYear1.Value = Now
        calen1.Value = Now
        Period()
        LoadComboReport()
        LoadTxt2()
        ConDatabase()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim frm As New frmConfigEn
        frm.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Public Sub UpdatePassword()
        Dim da As New Mydata(adoConn, sqlweb)
        sqlStr = "  select Personid , pws , PwsTmp from EN_SlipUser "
        Try
            ' The table is missing on the first call, so Clear throws and is ignored; on later
            ' calls clearing stops GetDataset from appending duplicate rows.
            ds_trWeb.Tables("Findpws").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds_trWeb, sqlStr, "Findpws")

        ' Both commands use sqlweb, so the lookup and the update run against the same database.
        Dim Local As New connExecute(sqlweb)
        Dim Web As New connExecute(sqlweb)

        Local.sqlStr = " select Personid , pws , PwsTmp from EN_SlipUser where Personid = ? "
        Local.cmdConnection()

        ' The positional ? markers are filled in the order the parameters are added below: plain
        ' password, temporary password, then PersonID.
        cmdsqlStr = "Update EN_SlipUser  Set PwsNew = EncryptByPassPhrase('YOUR_PASSPHRASE',?)  , PwsTmpNew = EncryptByPassPhrase('YOUR_PASSPHRASE',?) where PersonID=? "

        Web.sqlStr = cmdsqlStr
        Web.cmdConnection()
        ' One statement is prepared and reused for every user, with only the parameter values
        ' changing per row.
        For Each RowLoacal As DataRow In ds_trWeb.Tables("Findpws").Rows
            Local.sqlParameter_Value("@p1", "NM", RowLoacal.Item("PersonID"))
            If Local.ExecuteScalar <> "" Then
                Using reader As Object = Local.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read Then
                        ' Appending "" turns a DBNull column into an empty string before Trim, so
                        ' users without a password still get a value.
                        Web.sqlParameter_Value("@p1", "C", Trim(RowLoacal.Item("pws") & ""))
                        Web.sqlParameter_Value("@p2", "C", Trim(RowLoacal.Item("PwsTmp") & ""))
                        ' Val turns a non-numeric PersonID into 0, which matches no user and
                        ' updates nothing.
                        Web.sqlParameter_Value("@p3", "NM", Val(RowLoacal.Item("PersonID") & ""))

                        ' Errors are swallowed per user, so one failed update does not stop the
                        ' rest of the loop.
                        Try
                            Web.ExecuteNonQuery("")
                        Catch ex As Exception

                        End Try

                    End If
                End Using
            End If
        Next
    End Sub
    Private Sub Period()
        Dim i As Integer = 0
        Module1.ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Inserting at index i keeps the combo in the same order as the rows returned by
            ' GetPeriod.
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        LoadTableMaster.PRM_Month(ds_Table)
        mccMonth.SetDataBinding(ds_Table, "PRM_Month")
    End Sub
    Public Sub LoadComboReport()
        Try
            dsMccReport.Tables("MccReport").Clear()
        Catch ex As Exception
        End Try
        ' This matches the SlipWebTiger layout for the current company or a layout with no
        ' company, so a shared layout also qualifies.
        sqlStr = "Select ReportID , ReportCode , ReportNameT  , ReportNameE  From PRT_ConfigPayrollReport  Where ReportType = 1 and ReportCode = 'SlipWebTiger' and (CompanyID = " & CompanyID & " or CompanyID is null )  "
        daMccReport.GetDataset(dsMccReport, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(dsMccReport, "MccReport")
        If dsMccReport.Tables("MccReport").Rows.Count = 0 Then
            ' With no matching layout, the user is told to create slip format 3 named SlipwebTiger
            ' before continuing.
            System.Windows.Forms.MessageBox.Show("กรูณาตั้งค่า Slip ให้เรียบร้อย โดยให้ใช้รูปแบบ Slip แบบที่ 3 และตั้งชื่อ Slip เป็น 'SlipwebTiger' " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub ConDatabase()
        Dim KeyReg_En As Microsoft.Win32.RegistryKey
        Dim DataSourceEn, DataBaseEn, UserEn, PasswordEn, TypeConDatabase As String
        ' Opens the key read-only; it returns Nothing if the key does not exist, which sends
        ' control to the setup prompt.
        KeyReg_En = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Tiger\HR")
        If KeyReg_En IsNot Nothing AndAlso KeyReg_En.GetValue("ServerNameweb") <> Nothing Then
            Try
                DataSourceEn = CType(KeyReg_En.GetValue("ServerNameweb"), String)
                DataBaseEn = CType(KeyReg_En.GetValue("DatabaseNameweb"), String)
                UserEn = CType(KeyReg_En.GetValue("UserIDweb"), String)
                PasswordEn = CType(KeyReg_En.GetValue("Passwordweb"), String)
                Try
                    ' Falls back to "2" only if reading or converting this value throws.
                    TypeConDatabase = CType(KeyReg_En.GetValue("TypeDatabaseweb"), String)
                Catch ex As Exception
                    TypeConDatabase = "2"
                End Try
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("กรุณาตั้งค่าฐานข้อมูลที่ต้องการ Sync ก่อน", "การติดตั้งค่า", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim frm As New frmConfigEn
            frm.ShowDialog()
        End If
        ' The key is closed on both paths, because either branch can leave it open.
        If KeyReg_En IsNot Nothing Then KeyReg_En.Close()
    End Sub

End Class
