' Builds fixed-layout text files of provident fund member records and prepares the form that
' drives them. WritetoText and WritetoText_New62 walk the rows of the PersonCode table, pick
' codes, names and dates according to the form's options, and look up each person's employee and
' company contributions before calling PrepareDetailData. Each record is a concatenation of these
' form-level fields with no separators, one line per person. The Load handler fixes the thread
' culture, switches captions to English when needed, and fills the grid and combos. Text
' comparison mode makes string equality tests in this file case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine

Imports System.IO
Imports Janus.Windows.GridEX
Imports System.Globalization
Imports System.Text

Partial Public Class frmDiskPFAIA
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents chkEmpE As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Adapter and dataset pair used by LoadCombo to fill the label group combo.
    ''' </summary>
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' Kept apart from the shared ds so the bank list table survives reloads of other tables.
    ''' </summary>
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet

    ''' <summary>
    ''' Per-record values, overwritten on every loop pass before the line is built.
    ''' </summary>
    Dim SexT As String
    Dim EmpStartDate As String
    Dim EmpMemberDate As String
    Private GetMasterData As GetMaster

#Region "Export แผ่นดิสก์ ของ AIA (Text)"

    ''' <summary>
    ''' Overwrites the file at drive plus file name, using the system default encoding. Each person
    ''' row becomes one line in the "Std" layout. The success message appears only after the writer
    ''' is closed. Any exception closes the writer and shows the error text instead.
    ''' </summary>
    Private Sub WritetoText()
        Dim dtrData, dtrPersonCode As DataRow
        Dim sw As StreamWriter = Nothing
        Dim s As String
        Dim Year, Month, Day As String
        Dim path As String
        Try

            path = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            sw = New StreamWriter(path, False, System.Text.Encoding.Default)
            'Loop เอา EMP ออกเพื่อระบพนักงานแต่ละคน
            For Each dtrPersonCode In dsPersonCode.Tables("PersonCode").Rows

                ' The radio button decides whether the record is keyed by the person code or by
                ' the fund member ID.
                If rbEmpCode.Checked = True Then
                    'เลือก EmpCode
                    EmpCode = dtrPersonCode.Item("PersonCode") & ""
                Else
                    'เลือก กองทุน
                    EmpCode = dtrPersonCode.Item("PFID") & ""
                End If
                If chkEmpE.Checked = True Then
                    EmpNameInt = dtrPersonCode.Item("InitialE") & ""
                    EmpFName = dtrPersonCode.Item("FNameE") & ""
                    EmpLName = dtrPersonCode.Item("LNameE") & ""
                Else
                    EmpNameInt = dtrPersonCode.Item("InitialT") & ""
                    EmpFName = dtrPersonCode.Item("FNameT") & ""
                    EmpLName = dtrPersonCode.Item("LNameT") & ""
                End If
                ' Department code is always blank, so it adds no characters to the line.
                DeptCode = ""
                EmpIDCard = dtrPersonCode.Item("IdentityID") & ""
                EmpTaxID = dtrPersonCode.Item("TaxID") & ""
                EmpSalary = dtrPersonCode.Item("Salary") & ""
                If (dtrPersonCode.Item("StartDate") & "") <> "" Then
                    ' The date is rebuilt as eight characters, day then month then four-digit
                    ' year. For example, 5 March 2019 becomes "05/03/2019", and the three Mid
                    ' pieces join to "05032019".
                    s = Format(dtrPersonCode.Item("StartDate"), "dd/MM/yyyy")
                    Year = Mid(s, 1, 2)
                    Month = Mid(s, 4, 2)
                    Day = Mid(s, 7, 4)
                    EmpStartDate = Year + Month + Day
                Else
                    ' Eight spaces keep the following fields in the same column positions when
                    ' there is no date.
                    EmpStartDate = Space(8)
                End If
                If (dtrPersonCode.Item("PFDateStart") & "") <> "" Then
                    s = Format(dtrPersonCode.Item("PFDateStart"), "dd/MM/yyyy")
                    Year = Mid(s, 1, 2)
                    Month = Mid(s, 4, 2)
                    Day = Mid(s, 7, 4)
                    EmpMemberDate = Year + Month + Day
                Else
                    EmpMemberDate = Space(8)
                End If

                ' Only SexID 1 gives "M"; every other value gives "F".
                If dtrPersonCode.Item("SexID") = 1 Then
                    SexT = "M"
                Else
                    SexT = "F"

                End If

                EmpPF = 0
                ' Only the first matching row is used, and EmpPF stays 0 when the person has no
                ' contribution row.
                dvEmpPF.RowFilter = "PersonID = " & dtrPersonCode.Item("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row.Item("EmpPF")
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dtrPersonCode.Item("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row.Item("ComPF")

                End If
                ' Called only after EmpPF, ComPF and EmpSalary hold this person's values; the
                ' record is built after it returns.
                PrepareDetailData("Std")

                ' Fields are joined without delimiters, so column positions depend on the widths
                ' of the values.
                s = ComCode & EmpCode & EmpNameInt & EmpFName & EmpLName & EmpStartDate & EmpMemberDate & EmpIDCard & EmpTaxID & EmpPFstr & ComPFstr & EmpSalarystr & DeptCode & SexT
                sw.WriteLine(s)
            Next
            sw.Close()

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            If sw IsNot Nothing Then sw.Close()
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as WritetoText, but uses the "New62" mode. Each line adds the fund ID, repeats the
    ''' two contribution strings, and ends with a constant block of zero amounts.
    ''' </summary>
    Private Sub WritetoText_New62()
        Dim dtrData, dtrPersonCode As DataRow
        Dim sw As StreamWriter = Nothing
        Dim s As String
        Dim Year, Month, Day As String
        Dim path As String
        Try

            path = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            sw = New StreamWriter(path, False, System.Text.Encoding.Default)
            'Loop เอา EMP ออกเพื่อระบพนักงานแต่ละคน
            For Each dtrPersonCode In dsPersonCode.Tables("PersonCode").Rows

                If rbEmpCode.Checked = True Then
                    'เลือก EmpCode
                    EmpCode = dtrPersonCode.Item("PersonCode") & ""
                Else
                    'เลือก กองทุน
                    EmpCode = dtrPersonCode.Item("PFID") & ""
                End If
                If chkEmpE.Checked = True Then
                    EmpNameInt = dtrPersonCode.Item("InitialE") & ""
                    EmpFName = dtrPersonCode.Item("FNameE") & ""
                    EmpLName = dtrPersonCode.Item("LNameE") & ""
                Else
                    EmpNameInt = dtrPersonCode.Item("InitialT") & ""
                    EmpFName = dtrPersonCode.Item("FNameT") & ""
                    EmpLName = dtrPersonCode.Item("LNameT") & ""
                End If
                DeptCode = ""
                EmpIDCard = dtrPersonCode.Item("IdentityID") & ""
                EmpTaxID = dtrPersonCode.Item("TaxID") & ""
                EmpSalary = dtrPersonCode.Item("Salary") & ""
                If (dtrPersonCode.Item("StartDate") & "") <> "" Then
                    s = Format(dtrPersonCode.Item("StartDate"), "dd/MM/yyyy")
                    Year = Mid(s, 1, 2)
                    Month = Mid(s, 4, 2)
                    Day = Mid(s, 7, 4)
                    EmpStartDate = Year + Month + Day
                Else
                    EmpStartDate = Space(8)
                End If
                If (dtrPersonCode.Item("PFDateStart") & "") <> "" Then
                    s = Format(dtrPersonCode.Item("PFDateStart"), "dd/MM/yyyy")
                    Year = Mid(s, 1, 2)
                    Month = Mid(s, 4, 2)
                    Day = Mid(s, 7, 4)
                    EmpMemberDate = Year + Month + Day
                Else
                    EmpMemberDate = Space(8)
                End If

                If dtrPersonCode.Item("SexID") = 1 Then
                    SexT = "M"
                Else
                    SexT = "F"

                End If

                ' A blank fund ID becomes an empty string, so nothing is added at this position.
                If (dtrPersonCode.Item("PFID") & "") <> "" Then
                    PFID = dtrPersonCode.Item("PFID") & ""
                Else
                    PFID = ""
                End If

                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & dtrPersonCode.Item("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row.Item("EmpPF")
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dtrPersonCode.Item("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row.Item("ComPF")

                End If
                PrepareDetailData("New62")

                ' The trailing literal is a fixed run of zero amounts written unchanged on every
                ' line.
                s = ComCode & EmpCode & EmpNameInt & EmpFName & EmpLName & EmpStartDate & EmpMemberDate & EmpIDCard & EmpTaxID & EmpPFstr & ComPFstr & EmpSalarystr & DeptCode & SexT & PFID & EmpPFstr & ComPFstr & "          0.00        0.00          0.00        0.00          0.00        0.00          0.00        0.00"
                sw.WriteLine(s)
            Next
            sw.Close()

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            If sw IsNot Nothing Then sw.Close()
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Setting en-US makes date and number formatting in the export use the Gregorian calendar and
    ''' en-US separators, whatever the machine's regional settings are.
    ''' </summary>
    Private Sub frmDiskPFAIA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Me.Left = 0
        Me.Top = 0
        ' Under Option Compare Text these customer checks ignore case. The extra buttons and the
        ' override checkbox appear only for the listed values or when Ck_TypeProgram_Eco is 1.
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" Or ChkCust = "ci" Or ChkCust = "telromex" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            Button5.Visible = True
            Button7.Visible = True
            chkOvrPF.Visible = True

        End If
        If Lang = "E" Then   'ภาษาอังกฤษ
            FMain.Text = ModuleNameCompany & " [ Provident fund (Diskette) (A   IA) ] "
            ' In English mode the grid and combos are rebound to the English-named columns.
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox5, GroupBox3, GroupBox4, GroupBox1, XpGradientPanel2, XpGradientPanel2)
            '-Setgrid
            GridEX1.RootTable.Columns(1).DataMember = "EmpTypeNameE"
            GridEX1.RootTable.Columns(1).Caption = "EmpType"
            'จัดการคอมโบ
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson1.DropDownList.DisplayMember = "FnameE"

            cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson2.DropDownList.DisplayMember = "FnameE"

            'ธนาคาร
            mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            mccBankName.DropDownList.DisplayMember = "BranchPFNameE"
        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน (AIA) ] "

        End If
        txtCoName.Text = CompanyNameT

        Me.Dock = DockStyle.Fill


        ' Runs after the captions and data members are set, so the English or Thai columns are
        ' already in place when data arrives.
        GetEmpType()
        GetComboBankName()
        GetPeriod()
        LoadCombo()

    End Sub

    ''' <summary>
    ''' The bank combo is rebound only when the query returns rows. An empty result leaves the
    ''' current binding untouched.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
        Else
            mccBankName.DataBindings.Clear()
            mccBankName.SetDataBinding(dsBankName, "TBankName")
        End If

    End Sub

    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    ''' <summary>
    ''' Fills the period combo, then reuses the same "Period" table name for the distinct years. The
    ''' table is emptied between the two steps so the year query does not merge into the period
    ''' rows. Errors while emptying it are ignored.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        'ไม่ต้องกรอง SetPeriod ออก เพราะประกัน สังคมก็ใช้ Table Setperiod เหมือน PF
        Try
            ds.Tables("Period").Clear()
            'ลบออกหมดเพราใส่เพือะบางครั้งช้่อมูลไม่ตรงก้บ Edit แต่ไม่ันลบเพราะถ้าลบผ่านจะ Posting ไม่ได้เพราะจะไป search จากตารา period ไม่ตรงกัน
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
        Next

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub GetEmpType()
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")
    End Sub
    ''' <summary>
    ''' Walks every grid row from the first. For each row whose column 0 is checked, it collects the
    ''' value in column 2 into a comma list. For example, checked IDs 3 and 7 build ",3,7", which is
    ''' trimmed to "3,7". With nothing checked, EmpTypeID stays empty.
    ''' </summary>
    Private Sub ChkEmpType()
        EmpTypeID = ""
        Dim txt As String = ""
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                EmpTypeID = EmpTypeID & "," & GridEX1.GetValue(2)
                txt = txt & "," & GridEX1.GetValue(1)
            End If
            ' MoveNext has to run on every pass, or GetValue would keep reading the same row.
            GridEX1.MoveNext()

        Next
        If EmpTypeID = "" Then
        Else
            EmpTypeID = EmpTypeID.Substring(1)
        End If

    End Sub
#End Region

#Region " Send Disk to Bank"


    Private Sub mccBankName_Click(sender As Object, e As EventArgs) Handles mccBankName.Click

    End Sub

    ''' <summary>
    ''' Choosing from the group combo selects the group radio option.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

#End Region


End Class
