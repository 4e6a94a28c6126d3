' Pushes one employee record from the row dr1 into the web-side EN_SlipUser table, and runs parts
' of a transfer form. UpdateDataAD builds a parameterized UPDATE keyed on PersonID, binds each
' value in marker order, and runs it against sqlweb. LoadTxt2 reads two saved settings lines and
' then always calls SaveTxt2, so the settings file is recreated when it is missing. Changing the
' period combo calls setpaydate, which refills the shared "paydate" table in ds and copies its pay
' date into CalendarCombo2. Check boxes enable their option groups, and hidden controls are
' revealed by clicking or double-clicking.
Option Compare Text

#Region "Imports"

Imports System.Windows.Forms
Imports System.Text
Imports Janus.Windows.CalendarCombo

#End Region

Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so the Handles clauses in this file can attach to
    ''' their CheckedChanged and similar events.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk50Tawi As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTax91 As System.Windows.Forms.CheckBox
    Friend WithEvents txtPayer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CalendarCombo2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ChkSlip As System.Windows.Forms.CheckBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Previod As System.Windows.Forms.CheckBox
    Friend WithEvents chkAD As System.Windows.Forms.CheckBox
    Friend WithEvents Previod_PaySPBefore As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

    ''' <summary>
    ''' Copies the fields of dr1 into the EN_SlipUser row with the same PersonID. The database
    ''' encrypts PwsNew, PwsTmpNew and Salary through EncryptByPassPhrase, not this code. If no row
    ''' has that PersonID, the update changes nothing and raises no error.
    ''' </summary>
    Sub UpdateDataAD(ByVal updatepassword As Boolean, ByVal pwsweb As String)


        ' A new connExecute on sqlweb is stored in the shared ModulClass.cExecute, replacing
        ' whatever command object it held before.
        ModulClass.cExecute = New connExecute(sqlweb)

        ' The statement has 79 ? markers: 78 in the SET list and one in the WHERE clause. The
        ' sqlParameter_Value calls below supply them in the same order, so adding or moving a
        ' column here means adding or moving its call to the matching position.
        ModulClass.cmdsqlStr = " Update  EN_SlipUser set " _
            & " PersonID =?," _
            & "PersonCode =?," _
            & "NameT =? ," _
            & "NameE =?," _
            & "PWD2 =?," _
            & "CMD1_T =?," _
            & "CMD1_E =?," _
            & "CMD2_T =?," _
            & "CMD2_E =?," _
            & "CMD3_T =?," _
            & "CMD3_E =?," _
            & "CMD4_T =?," _
            & "CMD4_E =?," _
            & "CMD5_T =?," _
            & "CMD5_E =?," _
            & "CMD6_T =?," _
            & "CMD6_E =?," _
            & "PositionT =?," _
            & "PositionE =?," _
            & "CompanyID =?," _
            & "CompanyNameT =?," _
            & "CompanyNameE =?," _
            & "IdentityID=?," _
            & "CurrentAddress=?," _
            & "CurrentBuilding=?," _
            & "CurrentSoi=?," _
            & "CurrentRoad=?," _
            & "CurrentDistrictT=?," _
            & "CurrentAmphurT=?," _
            & "CurrentProvinceT=?," _
            & "CurrentPostID=?," _
            & "CurrentTel=?," _
            & "companyAddressT=?," _
            & "AccountNO=?," _
            & "TaxCom=?," _
            & "EntityID=?," _
            & "TaxID=?," _
            & "ChkNation=?," _
            & " Company_Code =?," _
            & " BirthDate =?," _
            & " ResignStatus =?," _
            & " MateIdentity =?," _
            & " MateInitial =?," _
            & " MateFname =?," _
            & " MateLname =?," _
            & " MateBirth =?," _
            & " WorkSpouseID =?," _
            & " SpouseTaxTypeID =?," _
            & " SPFatherID =?," _
            & " SPMatherID =?," _
            & " MaritalID =?," _
            & " ChildStudy =?," _
            & " ChildNOStudy =?," _
            & " FatherIden =?," _
            & " MotherIden =?," _
            & "PWD =?," _
            & "ChkDeletePerson =? ," _
            & "PwsNew=EncryptByPassPhrase('<passphrase>',?) ," _
            & "PwsTmpNew=EncryptByPassPhrase('<passphrase>',?) ," _
            & "ID_GroupUser=? ," _
            & "EmpTypeNameT=? ," _
            & "EmpTypeNameE=? ," _
            & "TypeProcessSalary=? ," _
            & "BankNameT=? ," _
            & "BankNameE=? ," _
            & "BankName=? ," _
            & "Personpic=? ," _
            & "StatusEncript=?, " _
            & "IdenStu1 =?," _
            & " IdenStu2 =?," _
            & " IdenStu3 =?," _
            & " IdenNStu1 =?," _
            & " IdenNStu2 =?," _
            & " IdenNStu3 =?," _
            & " startdate =?," _
            & " Email =?," _
            & " Salary=EncryptByPassPhrase('<passphrase>',?)," _
            & " ActiveDirectoryPath =?  " _
            & "Where  PersonID =?"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' Appending "" turns a DBNull column into an empty string, so these text columns are
        ' written as "" rather than NULL.
        cExecute.sqlParameter_Value("@P1", "NM", dr1("PersonId") & "")
        cExecute.sqlParameter_Value("@P2", "NV", dr1("PersonCode") & "")
        cExecute.sqlParameter_Value("@P3", "NV", dr1("NameT") & "")
        cExecute.sqlParameter_Value("@P4", "NV", dr1("NameE") & "")
        cExecute.sqlParameter_Value("@P5", "NV", dr1("User2PWD") & "")
        cExecute.sqlParameter_Value("@P6", "NV", dr1("CMD1_T") & "")
        cExecute.sqlParameter_Value("@P7", "NV", dr1("CMD1_E") & "")
        cExecute.sqlParameter_Value("@P8", "NV", dr1("CMD2_T") & "")
        cExecute.sqlParameter_Value("@P9", "NV", dr1("CMD2_E") & "")
        cExecute.sqlParameter_Value("@P10", "NV", dr1("CMD3_T") & "")
        cExecute.sqlParameter_Value("@P11", "NV", dr1("CMD3_E") & "")
        cExecute.sqlParameter_Value("@P12", "NV", dr1("CMD4_T") & "")
        cExecute.sqlParameter_Value("@P13", "NV", dr1("CMD4_E") & "")
        cExecute.sqlParameter_Value("@P14", "NV", dr1("CMD5_T") & "")
        cExecute.sqlParameter_Value("@P15", "NV", dr1("CMD5_E") & "")
        cExecute.sqlParameter_Value("@p16", "NV", dr1("CMD6_T") & "")
        cExecute.sqlParameter_Value("@P17", "NV", dr1("CMD6_E") & "")
        cExecute.sqlParameter_Value("@P18", "NV", dr1("PositionT") & "")
        cExecute.sqlParameter_Value("@P19", "NV", dr1("PositionE") & "")
        cExecute.sqlParameter_Value("@P20", "NV", dr1("CompanyID") & "")
        cExecute.sqlParameter_Value("@P21", "NV", dr1("CompanyNameT") & "")
        cExecute.sqlParameter_Value("@P22", "NV", dr1("CompanyNameE") & "")
        cExecute.sqlParameter_Value("@P23", "NV", dr1("IdentityID") & "")
        cExecute.sqlParameter_Value("@P24", "NV", dr1("CurrentAddress") & "")
        cExecute.sqlParameter_Value("@P25", "NV", dr1("CurrentBuilding") & "")
        cExecute.sqlParameter_Value("@P26", "NV", dr1("CurrentSoi") & "")
        cExecute.sqlParameter_Value("@P27", "NV", dr1("CurrentRoad") & "")
        cExecute.sqlParameter_Value("@P28", "NV", dr1("CurrentDistrictT") & "")
        cExecute.sqlParameter_Value("@P29", "NV", dr1("CurrentAmphurT") & "")
        cExecute.sqlParameter_Value("@P30", "NV", dr1("CurrentProvinceT") & "")
        cExecute.sqlParameter_Value("@P31", "NV", dr1("CurrentPostID") & "")
        cExecute.sqlParameter_Value("@P32", "NV", dr1("CurrentTel") & "")
        cExecute.sqlParameter_Value("@P33", "NV", dr1("CompanyAddressT") & "")
        cExecute.sqlParameter_Value("@P34", "NV", dr1("AccountNO") & "")
        cExecute.sqlParameter_Value("@P35", "NV", dr1("TaxCom") & "")
        cExecute.sqlParameter_Value("@P36", "NV", dr1("EntityID") & "")
        cExecute.sqlParameter_Value("@P37", "NV", dr1("TaxID") & "")


        ' Nullable bit and date columns are checked explicitly so that NULL stays NULL. Dates that
        ' are present go through ConvertDateF before binding.
        If IsDBNull(dr1("ChkNation")) = True Then
            cExecute.sqlParameter_Value("@P38", "B", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P38", "B", dr1("ChkNation"))
        End If
        cExecute.sqlParameter_Value("@P39", "NV", dr1("Company_Code") & "")

        If IsDBNull(dr1("BirthDate")) = True Then
            cExecute.sqlParameter_Value("@P40", "NV", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P40", "NV", ConvertDateF(dr1("BirthDate")))
        End If
        If IsDBNull(dr1("ResignStatus")) = True Then
            cExecute.sqlParameter_Value("@P41", "B", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P41", "B", dr1("ResignStatus"))
        End If
        cExecute.sqlParameter_Value("@P42", "NV", dr1("MateIdentity") & "")
        cExecute.sqlParameter_Value("@P43", "NV", dr1("MateInitial") & "")
        cExecute.sqlParameter_Value("@P44", "NV", dr1("MateFname") & "")
        cExecute.sqlParameter_Value("@P45", "NV", dr1("MateLname") & "")
        If IsDBNull(dr1("MateBirth")) = True Then
            cExecute.sqlParameter_Value("@P46", "NV", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P46", "NV", ConvertDateF(dr1("MateBirth")))
        End If

        ' These values are bound as read, without the & "" step, so a NULL in dr1 is passed
        ' straight to the command.
        cExecute.sqlParameter_Value("@P47", "C", dr1("WorkSpouseID"))
        cExecute.sqlParameter_Value("@P48", "C", dr1("SpouseTaxTypeID"))
        cExecute.sqlParameter_Value("@P49", "NV", dr1("SPFatherID") & "")
        cExecute.sqlParameter_Value("@P50", "NV", dr1("SPMatherID") & "")
        cExecute.sqlParameter_Value("@P51", "NM", dr1("MaritalID"))
        cExecute.sqlParameter_Value("@P52", "NM", dr1("ChildStudy"))
        cExecute.sqlParameter_Value("@P53", "NM", dr1("ChildNOStudy"))
        cExecute.sqlParameter_Value("@P54", "NV", dr1("FatherIden") & "")
        cExecute.sqlParameter_Value("@P55", "NV", dr1("MotherIden") & "")
        cExecute.sqlParameter_Value("@P56", "NV", dr1("PWD"))
        cExecute.sqlParameter_Value("@P57", "NV", dr1("ChkDeletePerson"))
        ' When updatepassword is True, PwsNew and PwsTmpNew both get dr1's Pws. Otherwise
        ' PwsTmpNew takes pwsweb instead; for example, with pwsweb "abc", PwsNew gets Pws while
        ' PwsTmpNew gets "abc".
        If updatepassword = True Then
            cExecute.sqlParameter_Value("@P58", "C", dr1("Pws"))
            cExecute.sqlParameter_Value("@P59", "C", dr1("Pws"))
        Else
            cExecute.sqlParameter_Value("@P58", "C", dr1("Pws"))
            cExecute.sqlParameter_Value("@P59", "C", pwsweb)
        End If
        If IsDBNull(dr1("ID_GroupUser")) = True Then
            cExecute.sqlParameter_Value("@P60", "NM", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P60", "NM", dr1("ID_GroupUser"))
        End If
        cExecute.sqlParameter_Value("@P61", "NV", dr1("EmpTypeNameT") & "")
        cExecute.sqlParameter_Value("@P62", "NV", dr1("EmpTypeNameE") & "")
        cExecute.sqlParameter_Value("@P63", "C", dr1("TypeProcessSalary"))
        cExecute.sqlParameter_Value("@P64", "NV", dr1("BankNameT") & "")
        cExecute.sqlParameter_Value("@P65", "NV", dr1("BankNameE") & "")
        cExecute.sqlParameter_Value("@P66", "NV", dr1("BankName") & "")
        If IsDBNull(dr1("Personpic")) = True Then
            cExecute.sqlParameter_Value("@P67", "IM", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P67", "IM", dr1("Personpic"))
        End If
        ' StatusEncript is always set to 1 by this update, whatever dr1 holds.
        cExecute.sqlParameter_Value("@P68", "B", 1)

        cExecute.sqlParameter_Value("@P69", "NV", dr1("IdenStu1") & "")
        cExecute.sqlParameter_Value("@P70", "NV", dr1("IdenStu2") & "")
        cExecute.sqlParameter_Value("@P71", "NV", dr1("IdenStu3") & "")
        cExecute.sqlParameter_Value("@P72", "NV", dr1("IdenNStu1") & "")
        cExecute.sqlParameter_Value("@P73", "NV", dr1("IdenNStu2") & "")
        cExecute.sqlParameter_Value("@P74", "NV", dr1("IdenNStu3") & "")
        If IsDBNull(dr1("startdate")) = True Then
            cExecute.sqlParameter_Value("@P75", "NV", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P75", "NV", ConvertDateF(dr1("startdate")))
        End If
        cExecute.sqlParameter_Value("@P76", "NV", dr1("Email") & "")
        cExecute.sqlParameter_Value("@P77", "NV", dr1("Salary"))
        cExecute.sqlParameter_Value("@P78", "C", dr1("ActiveDirectoryPath"))
        ' The last value fills the WHERE PersonID marker, using the same PersonId as the first
        ' parameter.
        cExecute.sqlParameter_Value("@P79", "NM", dr1("PersonId") & "")

        ' A failure is shown with the person code and then swallowed, so the method returns
        ' normally and the caller gets no sign that this row was not updated.
        Try
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            MsgBox(" error at personcode " & dr1("PersonCode") & vbCrLf & ex.Message)


        End Try


    End Sub



    ''' <summary>
    ''' Writes two lines to ReportSign_Slip.Txt in the program's startup folder: first txtPayer,
    ''' then MccConfigReport. LoadTxt2 reads them back in that same order.
    ''' </summary>
    Public Sub SaveTxt2()
        Try

            Dim Filename As String = Application.StartupPath & "\ReportSign_Slip.Txt"

            ' False makes the writer overwrite any earlier file instead of appending, and UTF-8
            ' lets non-ASCII text round-trip through LoadTxt2.
            Dim writers = New IO.StreamWriter(Filename, False, System.Text.Encoding.UTF8)
            writers.WriteLine(txtPayer.Text & "")
            writers.WriteLine(MccConfigReport.Text & "")
            writers.Close()

        Catch ex As Exception
            ' Any failure to write is reported in a message box and not rethrown.
            MsgBox("ไม่สามารถสร้าง Text File ได้", MsgBoxStyle.OkOnly, "")
        End Try

    End Sub
    ''' <summary>
    ''' Restores txtPayer and MccConfigReport from the first two lines of the settings file. Control
    ''' reaches L0 both after a successful read and on any error, such as a missing file. SaveTxt2
    ''' therefore runs every time and rewrites the file from the current text boxes.
    ''' </summary>
    Public Sub LoadTxt2()
        On Error GoTo L0
        Dim Filename As String = Application.StartupPath & "\ReportSign_Slip.Txt"

        Dim f As New IO.FileStream(Filename, IO.FileMode.Open, IO.FileAccess.Read)
        Dim sr As New IO.StreamReader(f)
        ' ReadLine returns Nothing past the end of the file, and & "" turns that into an empty
        ' string, so a file with fewer lines leaves the box empty.
        txtPayer.Text = sr.ReadLine & ""

        MccConfigReport.Text = sr.ReadLine & ""
        sr.Close()
L0:
        SaveTxt2()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each new period selection refreshes the pay date shown in CalendarCombo2.
    ''' </summary>
    Private Sub ccmPeriod_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccmPeriod.SelectedValueChanged
        setpaydate()
    End Sub

    ''' <summary>
    ''' Looks up the configured pay date for the current company and the selected year, month and
    ''' period, and shows it in CalendarCombo2.
    ''' </summary>
    Sub setpaydate()

        Try
            ' Clear throws when the "paydate" table does not exist yet, as on the first call. That
            ' exception is ignored so the lookup still runs.
            ds.Tables("paydate").Clear()
        Catch ex As Exception

        End Try

        ' Month and period are trimmed and left-padded with "0" to two characters, so month 3 and
        ' period 1 match stored values '03' and '01'. The year comes from the date in ccmYear, and
        ' single quotes are doubled before being placed in the literal.
        sqlStr = " select * from PR_ConfigSetPeriod where ID_Company =  " & CompanyID & " and SetPeriodYear = '" & ccmYear.Value.Year & "'  and  SetPeriodMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "' and  SetPeriodPeriod = '" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'"

        da.GetDatasetweb(ds, sqlStr, "paydate")
        ' With no matching row, CalendarCombo2 keeps its previous date. With several matching
        ' rows, the first one is used.
        If ds.Tables("paydate").Rows.Count <> 0 Then
            CalendarCombo2.Value = CDate(ds.Tables("paydate").Rows(0)("SetPeriodDatePay"))
        End If

    End Sub

    ''' <summary>
    ''' The slip options in GroupBox1 are usable only while ChkSlip is checked; unchecking it
    ''' disables the whole box.
    ''' </summary>
    Private Sub ChkSlip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSlip.CheckedChanged
        If ChkSlip.Checked = True Then
            GroupBox1.Enabled = True

        Else
            GroupBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' GroupBox2 follows Chk50Tawi the same way, enabled only while the box is checked.
    ''' </summary>
    Private Sub Chk50Tawi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk50Tawi.CheckedChanged
        If Chk50Tawi.Checked = True Then
            GroupBox2.Enabled = True

        Else
            GroupBox2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CalendarCombo1 can be edited only while ChkTax91 is checked.
    ''' </summary>
    Private Sub ChkTax91_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTax91.CheckedChanged
        If ChkTax91.Checked = True Then
            CalendarCombo1.Enabled = True

        Else
            CalendarCombo1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clicking Label10 reveals Previod, Previod_PaySPBefore and Label12. Nothing in this file
    ''' hides them again.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        Previod.Visible = True
        Previod_PaySPBefore.Visible = True
        Label12.Visible = True


    End Sub

    ''' <summary>
    ''' Double-clicking GroupBox3 makes chkAD visible. This file never hides it again.
    ''' </summary>
    Private Sub GroupBox3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.DoubleClick
        chkAD.Visible = True
    End Sub
End Class
