''' <summary>
''' The login: user name and password of ADM_User, the company (COM_Company, which the user must
''' be linked to in ADM_ckCompany) and the language. On OK it sets the session globals (UserID,
''' UserName, UserPWS, CompanyID, CompanyCode, CompanyNameT/E, Lang, ModuleName, ChkCust and the
''' program rights of ADM_CkProgram) and closes with DialogResult.OK.
''' </summary>
Public Class frmLogin_Cyber
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblUserName As New Label
    Friend WithEvents txtUserName As New TextBox
    Friend WithEvents lblPassword As New Label
    Friend WithEvents txtPassword As New TextBox
    Friend WithEvents lblCompany As New Label
    Friend WithEvents cmbCompany As New ComboBox
    Friend WithEvents lblLang As New Label
    Friend WithEvents cmbLang As New ComboBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Private dtCompany As DataTable

    Public Sub New()
        Text = "Login"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 190)
        Dim y As Integer = 15
        For Each p As Object() In New Object()() {New Object() {lblUserName, "ชื่อผู้ใช้ / User", txtUserName}, _
                                                  New Object() {lblPassword, "รหัสผ่าน / Password", txtPassword}, _
                                                  New Object() {lblCompany, "บริษัท / Company", cmbCompany}, _
                                                  New Object() {lblLang, "ภาษา / Language", cmbLang}}
            Dim l As Label = p(0), c As Control = p(2)
            l.Text = p(1) : l.SetBounds(12, y + 3, 130, 20)
            c.SetBounds(145, y, 200, 22)
            Controls.Add(l) : Controls.Add(c)
            y += 32
        Next
        txtPassword.UseSystemPasswordChar = True
        cmbCompany.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLang.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLang.Items.AddRange(New Object() {"ภาษาไทย", "English"})
        cmbLang.SelectedIndex = 0
        btnOK.Text = "OK" : btnOK.SetBounds(185, y + 5, 75, 26)
        btnCancel.Text = "Cancel" : btnCancel.SetBounds(270, y + 5, 75, 26)
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.Add(btnOK) : Controls.Add(btnCancel)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmLogin_Cyber_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dtCompany = QueryTable("SELECT ID_Company, Company_Code, Company_NameT, Company_NameE, SetupPR FROM COM_Company ORDER BY Company_Code")
        If dtCompany Is Nothing Then
            MessageBox.Show("ไม่สามารถติดต่อฐานข้อมูลได้ / Cannot connect to the database" & vbCrLf & TSVName & " / " & TDBName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = DialogResult.Cancel
            Return
        End If
        For Each r As DataRow In dtCompany.Rows
            cmbCompany.Items.Add(Trim(r("Company_Code") & "") & "  " & Trim(r("Company_NameT") & ""))
        Next
        If cmbCompany.Items.Count > 0 Then cmbCompany.SelectedIndex = 0
        ' The company chosen with Default Company on this computer comes first.
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Tiger\HR")
        If key IsNot Nothing Then
            Dim def As Object = key.GetValue("DefaultCompany")
            key.Close()
            For i As Integer = 0 To dtCompany.Rows.Count - 1
                If def IsNot Nothing AndAlso Val(dtCompany.Rows(i)("ID_Company") & "") = Val(def & "") Then cmbCompany.SelectedIndex = i
            Next
        End If
    End Sub

    Private Sub cmbLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLang.SelectedIndexChanged
        Lang = If(cmbLang.SelectedIndex = 1, "E", "T")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Lang = If(cmbLang.SelectedIndex = 1, "E", "T")
        Dim user As DataTable = QueryTable("SELECT ID_User, UserName, Pwd, Pwd2, WH_Person FROM ADM_User WHERE UserName = @user", "@user", txtUserName.Text.Trim)
        If user Is Nothing OrElse user.Rows.Count = 0 Then
            MessageBox.Show(Tmsg.ผู้ใช้ไม่ถูกต้อง, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUserName.Focus()
            Return
        End If
        Dim u As DataRow = user.Rows(0)
        If Not PasswordMatches(u, txtPassword.Text) Then
            MessageBox.Show(Tmsg.รหัสผ่านไม่ถูกต้อง, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.SelectAll()
            txtPassword.Focus()
            Return
        End If
        If cmbCompany.SelectedIndex < 0 Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล, Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim c As DataRow = dtCompany.Rows(cmbCompany.SelectedIndex)
        Dim link As DataTable = QueryTable("SELECT ID_User FROM ADM_ckCompany WHERE ID_User = @user AND ID_Company = @company", _
                                           "@user", u("ID_User"), "@company", c("ID_Company"))
        If link Is Nothing OrElse link.Rows.Count = 0 Then
            MessageBox.Show(If(Lang = "E", "This user has no access to the company.", "ผู้ใช้นี้ไม่มีสิทธิ์เข้าใช้บริษัทนี้"), Tmsg.เตือน, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        UserID = u("ID_User") & ""
        UserName = Trim(u("UserName") & "")
        UserPWS = txtPassword.Text
        CompanyID = CInt(c("ID_Company"))
        CompanyCode = Trim(c("Company_Code") & "")
        CompanyNameT = Trim(c("Company_NameT") & "")
        CompanyNameE = Trim(c("Company_NameE") & "")
        ChkCust = Trim(c("SetupPR") & "")
        LangG = Lang
        ModuleName = "Payroll"
        ' The person filters the screens put after their WHERE: the user's own condition on PNT_Person
        ' (ADM_User.WH_Person, none when empty), the company, active (ResignStatus 1) and not deleted.
        WhereUser = If(Trim(u("WH_Person") & "") = "", " 1 = 1 ", " " & u("WH_Person") & " ")
        WhereCompany = " and PNT_Person.CompanyID = " & CompanyID & " "
        WherePersonStatus0 = " and PNT_Person.ResignStatus = 0 "
        WherePersonStatus1 = " and PNT_Person.ResignStatus = 1 "
        WhereChkDelete1 = " and PNT_Person.ChkDeletePerson = 1 "

        Dim prog As DataTable = QueryTable("SELECT ProCode FROM ADM_CkProgram WHERE UserID = @user", "@user", u("ID_User"))
        Dim codes As New List(Of String)
        If prog IsNot Nothing Then
            For Each r As DataRow In prog.Rows
                codes.Add(UCase(Trim(r("ProCode") & "")))
            Next
        End If
        CkVSalary = codes.Contains("ZVSA")
        CkESalary = CkVSalary
        CkENCP = codes.Contains("ENCP")
        RPTALLCOM = codes.Contains("RPTALLCOM")
        MSALARYAGC = codes.Contains("MSALARYAGC")
        MBONUSAGC = codes.Contains("MBONUSAGC")
        CkEAfterProcess = codes.Contains("AFP")

        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>ADM_User keeps the password in Pwd and MyCrypt.Encrypt of it in Pwd2.</summary>
    Private Function PasswordMatches(ByVal u As DataRow, ByVal pwd As String) As Boolean
        If Not IsDBNull(u("Pwd")) AndAlso (u("Pwd") & "") <> "" Then Return String.Equals(u("Pwd") & "", pwd, StringComparison.Ordinal)
        If Not IsDBNull(u("Pwd2")) AndAlso (u("Pwd2") & "") <> "" Then
            Dim cc As New MyCrypt
            Return String.Equals(cc.Encrypt(pwd), u("Pwd2") & "", StringComparison.Ordinal)
        End If
        Return pwd = ""
    End Function

End Class
