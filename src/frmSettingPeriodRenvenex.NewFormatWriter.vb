' Builds a fixed-width provident fund contribution text file, one line per person, and also opens
' the matching contribution report, shows or hides the new-format options, and deletes one
' period's investment percentage rows. WritetoText_New drives the export: for each person row it
' sets EmpCode, EmpPF and ComPF, then PrepareDetailData pads those and ComCode, BranchPF, EmpPFstr
' and ComPFstr in place. PreparePF then formats each of the ten fund code and percent pairs. These
' values pass between methods through fields outside the methods, so the preparers must run before
' each line is concatenated. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.io
Imports System.Math
Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents chkNewFormate As System.Windows.Forms.CheckBox
    Friend WithEvents GBNew As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Data set whose "PPFRenvenex" table is read by WritetoText_New; it must be filled before the
    ''' export runs.
    ''' </summary>
    Dim dsMPF As DataSet

    ''' <summary>
    ''' Year, month and period keys that btnDel_Click uses to choose which PRT_PFRenvenexP rows to
    ''' delete.
    ''' </summary>
    Dim TYY As String
    Dim TMM As String
    Dim TPP As String

    ''' <summary>
    ''' Name, ID and date parts that PrepareDetailDataNew reads and pads in place; they must be set
    ''' before it runs.
    ''' </summary>
    Dim EmpNameINE As String
    Dim EmpNameIN As String
    Dim EmpFName As String
    Dim EmpLName As String
    Dim EmpFNameE As String
    Dim EmpLNameE As String
    Dim EmpNameE As String
    Dim EmpName As String
    Dim EmpID As String
    Dim EmpStartDate As String
    Dim EmpMemberDate As String

    ''' <summary>
    ''' Writes one fixed-width line per row of dsPersonCode's "PersonCode" table to the path in
    ''' txtDrive plus txtFileName, then reports success. Any exception closes the file, which keeps
    ''' the lines already written, and shows the error text.
    ''' </summary>
    Private Sub WritetoText_New(ByVal Tmpsql As String)
        Dim db As New Mydata(adoConn)
        Dim SW As StreamWriter = Nothing
        Try
            Dim StrPrint As String

            Dim BC1 As String
            Dim BC1p As String
            Dim DC1 As String
            Dim DC1p As String
            Dim EC1 As String
            Dim EC1p As String
            Dim FC1 As String
            Dim FC1p As String
            Dim GC1 As String
            Dim GC1p As String
            Dim HC1 As String
            Dim HC1p As String
            Dim IC1 As String
            Dim IC1p As String
            Dim JC1 As String
            Dim JC1p As String
            Dim KC1 As String
            Dim KC1p As String
            Dim LC1 As String
            Dim LC1p As String
            Dim SaveFullPath As String
            FileNameS = txtFileName.Text
            SaveFullPath = Trim(txtDrive.Text) & Trim(FileNameS)
            ' False overwrites an existing file instead of appending to it.
            SW = New StreamWriter(SaveFullPath, False, System.Text.Encoding.Default)

            For Each tmpData As DataRow In dsMPF.Tables("PPFRenvenex").Rows
            Next
            ' EmpCode is set again from the row on each pass, so PrepareDetailData's in-place
            ' padding never pads an already padded value.
            For Each dr As DataRow In dsPersonCode.Tables("PersonCode").Rows
                BC1 = "" : IC1 = "" : DC1 = "" : JC1 = "" : EC1 = "" : KC1 = ""
                FC1 = "" : LC1 = "" : GC1 = "" : BC1p = "" : EC1p = "" : FC1p = ""
                GC1p = "" : HC1p = "" : HC1 = "" : IC1p = "" : JC1p = "" : KC1p = ""
                LC1p = "" : DC1p = ""
                ' EmpCodeS picks whether the line carries the person code or the PFID; a null
                ' value becomes an empty string through the & "".
                If EmpCodeS = True Then
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If

                EmpPF = 0
                ' The filter compares PersonID without quotes, so it matches numerically. Only the
                ' first matching row is read, and a person with no match keeps 0.
                dvEmpPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If
                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If
                ' Must follow the EmpCode, EmpPF and ComPF assignments, because it reads and
                ' reformats those fields.
                PrepareDetailData()
                ' With no text in mccBankName, the branch comes from the person's BranchPFID
                ' instead. If that is null, the value set by PrepareDetailData stays.
                If mccBankName.Text = "" Then
                    If Not IsDBNull(dr("BranchPFID")) Then
                        BranchPF = dr("BranchPFID")
                        Dim tminTmp As String
                        Dim tminTmp1 As String
                        ' Right-justifies to 3 characters or keeps the first 3, e.g. "7" gives "
                        ' 7" and "1234" gives "123".
                        tminTmp = Len(BranchPF)
                        tminTmp1 = 3 - tminTmp
                        If tminTmp1 >= 0 Then
                            BranchPF = Space(tminTmp1) & BranchPF
                        Else
                            BranchPF = Mid(BranchPF, 1, 3)
                        End If
                    End If
                End If

                If Not IsDBNull(dr("PFRenvenex_Code")) Then
                    ' The percent column is joined with "" first, so a null percent becomes empty
                    ' text and PreparePF turns it into "    .00", which the zero test below
                    ' blanks.
                    PreparePF(Trim(dr("PFRenvenex_Code")), Trim(dr("PFRenvenex1_P") & ""), BC1, BC1p)
                    ' Comparing the padded percent text with 0 converts it to a number, so a zero
                    ' or empty percentage ("   0.00", "     .0" or "    .00") blanks both the code
                    ' and the percent of this slot.
                    If BC1p = 0 Then
                        BC1 = "" : BC1p = ""
                    Else
                        BC1 = BC1
                        BC1p = BC1p
                    End If
                Else
                    BC1 = "" : BC1p = ""
                End If
                ' Slots 2 to 10 follow the same rule. Their variable letters differ from the
                ' column numbers, but StrPrint writes them in column order.
                If Not IsDBNull(dr("PFRenvenex_2")) Then
                    PreparePF(Trim(dr("PFRenvenex_2")), Trim(dr("PFRenvenex2_P") & ""), IC1, IC1p)
                    If IC1p = 0 Then
                        IC1 = "" : IC1p = ""
                    Else
                        IC1 = IC1
                        IC1p = IC1p
                    End If
                Else
                    IC1 = "" : IC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_3")) Then
                    PreparePF(Trim(dr("PFRenvenex_3")), Trim(dr("PFRenvenex3_P") & ""), DC1, DC1p)
                    If DC1p = 0 Then
                        DC1 = "" : DC1p = ""
                    Else
                        DC1 = DC1
                        DC1p = DC1p
                    End If
                Else
                    DC1 = "" : DC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_4")) Then
                    PreparePF(Trim(dr("PFRenvenex_4")), Trim(dr("PFRenvenex4_P") & ""), JC1, JC1p)
                    If JC1p = 0 Then
                        JC1 = "" : JC1p = ""
                    Else
                        JC1 = JC1
                        JC1p = JC1p
                    End If
                Else
                    JC1 = "" : JC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_5")) Then
                    PreparePF(Trim(dr("PFRenvenex_5")), Trim(dr("PFRenvenex5_P") & ""), EC1, EC1p)
                    If EC1p = 0 Then
                        EC1 = "" : EC1p = ""
                    Else
                        EC1 = EC1
                        EC1p = EC1p
                    End If
                Else
                    EC1 = "" : EC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_6")) Then
                    PreparePF(Trim(dr("PFRenvenex_6")), Trim(dr("PFRenvenex6_P") & ""), KC1, KC1p)
                    If KC1p = 0 Then
                        KC1 = "" : KC1p = ""
                    Else
                        KC1 = KC1
                        KC1p = KC1p
                    End If
                Else
                    KC1 = "" : KC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_7")) Then
                    PreparePF(Trim(dr("PFRenvenex_7")), Trim(dr("PFRenvenex7_P") & ""), FC1, FC1p)
                    If FC1p = 0 Then
                        FC1 = "" : FC1p = ""
                    Else
                        FC1 = FC1
                        FC1p = FC1p
                    End If
                Else
                    FC1 = "" : FC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_8")) Then
                    PreparePF(Trim(dr("PFRenvenex_8")), Trim(dr("PFRenvenex8_P") & ""), LC1, LC1p)
                    If LC1p = 0 Then
                        LC1 = "" : LC1p = ""
                    Else
                        LC1 = LC1
                        LC1p = LC1p
                    End If
                Else
                    LC1 = "" : LC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_9")) Then
                    PreparePF(Trim(dr("PFRenvenex_9")), Trim(dr("PFRenvenex9_P") & ""), GC1, GC1p)
                    If GC1p = 0 Then
                        GC1 = "" : GC1p = ""
                    Else
                        GC1 = GC1
                        GC1p = GC1p
                    End If
                Else
                    GC1 = "" : GC1p = ""
                End If
                If Not IsDBNull(dr("PFRenvenex_10")) Then
                    PreparePF(Trim(dr("PFRenvenex_10")), Trim(dr("PFRenvenex10_P") & ""), HC1, HC1p)
                    If HC1p = 0 Then
                        HC1 = "" : HC1p = ""
                    Else
                        HC1 = HC1
                        HC1p = HC1p
                    End If
                Else
                    HC1 = "" : HC1p = ""
                End If

                ' The fixed part is company code 5, employee code 15, employee and company amounts
                ' 11 each, 10 spaces, "0", 11 spaces, branch 3 and 7 spaces, 74 characters in all.
                ' The ten code/percent pairs follow in the order PFRenvenex_Code, PFRenvenex_2 …
                ' PFRenvenex_10. A blanked pair adds no characters, so the pairs after it move left.
                StrPrint = ComCode & EmpCode & EmpPFstr & ComPFstr & Space(10) & WriteZero(1) & Space(11) & BranchPF & Space(7) & BC1 & BC1p & IC1 & IC1p & DC1 & DC1p & JC1 & JC1p & EC1 & EC1p & KC1 & KC1p & FC1 & FC1p & LC1 & LC1p & GC1 & GC1p & HC1 & HC1p

                ' Lines have different lengths, because blanked slots add nothing.
                SW.WriteLine(StrPrint)
            Next
            ' Closing flushes the buffered lines before the success message appears.
            SW.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch Exp As Exception
            ' SW is still Nothing if opening the file failed, so the check avoids a second
            ' exception inside the handler.
            If SW IsNot Nothing Then SW.Close()
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Returns through ByRef a fund code right-justified in 7 characters (truncated to its first 7
    ''' if longer) and a percent text built one of two ways, depending on whether the input has a
    ''' decimal point.
    ''' </summary>
    Private Sub PreparePF(ByVal PFCK1 As String, ByVal PFPK1 As String, ByRef PFC1 As String, ByRef PFP1 As String)

        PFCK1 = PFCK1
        Dim tminTmp As String
        Dim tminTmp1 As String
        tminTmp = Len(PFCK1)
        tminTmp1 = 7 - tminTmp
        If tminTmp1 >= 0 Then
            PFC1 = Space(tminTmp1) & PFCK1
        Else
            PFC1 = Mid(PFCK1, 1, 7)
        End If

        ' With a point, the value is rounded to two decimals and multiplied by 100, and a point is
        ' put in front. For example, "12.5" becomes "12.50", then 1250, then "  .1250". Zero gives
        ' "     .0".
        If PFPK1.IndexOf(".") > -1 Then
            PFPK1 = Format(Val(PFPK1), "0.00") * 100
            tminTmp = Len(PFPK1)
            tminTmp1 = 7 - tminTmp
            If tminTmp1 >= 0 Then
                PFP1 = Space(tminTmp1 - 1) & "." & PFPK1
            Else
                PFP1 = Mid(PFPK1, 1, 7)
            End If
        Else
            ' Without a point, ".00" is appended after left padding. For example, "10" gives "
            ' 10.00" and empty text gives "    .00". Text longer than 5 characters keeps its first
            ' 5 and gets no ".00".
            tminTmp = Len(PFPK1)
            tminTmp1 = 5 - tminTmp
            If tminTmp1 >= 0 Then
                PFP1 = Space(tminTmp1 - 1) & PFPK1 & ".00"
            Else
                PFP1 = Mid(PFPK1, 1, 5)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns cnt zeros; a count of zero or less returns empty text. PrepareDetailData relies on
    ''' this for the amount fields.
    ''' </summary>
    Function WriteZero(ByVal cnt As Integer)
        Dim tmp As String
        Dim i As Integer

        tmp = ""
        For i = 1 To cnt
            tmp = tmp & "0"
        Next
        Return tmp
    End Function
    ''' <summary>
    ''' Returns cnt spaces; unlike Space, a negative count returns empty text instead of throwing.
    ''' </summary>
    Function WriteSpec(ByVal cnt As Integer)
        Dim tmp As String
        Dim i As Integer

        tmp = ""
        For i = 1 To cnt
            tmp = tmp & " "
        Next
        Return tmp
    End Function
    ''' <summary>
    ''' Pads the shared fields for the classic line format: company code zero-filled to 5, employee
    ''' code right-justified to 15, branch right-justified to 3, and both amounts as zero-filled
    ''' 11-digit whole hundredths.
    ''' </summary>
    Private Sub PrepareDetailData()

        ComCode = Trim(txtComCode.Text)
        Dim tminTmp As Integer
        Dim tminTmp1 As Integer
        tminTmp = Len(ComCode)
        tminTmp1 = 5 - tminTmp
        If tminTmp1 >= 0 Then
            ' "123" becomes "00123", while "1234567" is cut to "12345".
            ComCode = WriteZero(tminTmp1) & ComCode
        Else
            ComCode = Mid(ComCode, 1, 5)
        End If
        EmpCode = EmpCode

        tminTmp = Len(EmpCode)
        tminTmp1 = 15 - tminTmp
        If tminTmp1 >= 0 Then
            EmpCode = Space(tminTmp1) & EmpCode
        Else
            EmpCode = Mid(EmpCode, 1, 15)
        End If

        ' Sets the default branch for every line from mccBankName.Value; WritetoText_New may
        ' replace it per person afterwards.
        BranchPF = Trim(mccBankName.Value)
        tminTmp = Len(BranchPF)
        tminTmp1 = 3 - tminTmp
        If tminTmp1 >= 0 Then
            BranchPF = Space(tminTmp1) & BranchPF
        Else
            BranchPF = Mid(BranchPF, 1, 3)
        End If

        ' Turns the amount into hundredths: 1500.25 becomes "1500.25", then 150025, then
        ' "00000150025". More than 11 digits gets no zeros and no truncation, so the line grows
        ' longer.
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100
        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

    End Sub
    ''' <summary>
    ''' Pads fields for a wider layout: company code space-padded to 5, employee code left-justified
    ''' to 15, the two full names to 45 and 75, ID to 13, both dates to 8, and branch
    ''' right-justified to 3. Each field is cut to its width when longer.
    ''' </summary>
    Private Sub PrepareDetailDataNew()

        ComCode = Trim(txtComCode.Text)
        Dim tminTmp As Integer
        Dim tminTmp1 As Integer
        tminTmp = Len(ComCode)
        tminTmp1 = 5 - tminTmp
        If tminTmp1 >= 0 Then
            ' Unlike PrepareDetailData, this pads with spaces rather than zeros, and the employee
            ' code below is left-justified rather than right-justified.
            ComCode = Space(tminTmp1) & ComCode
        Else
            ComCode = Mid(ComCode, 1, 5)
        End If
        EmpCode = EmpCode

        tminTmp = Len(EmpCode)
        tminTmp1 = 15 - tminTmp
        If tminTmp1 >= 0 Then
            EmpCode = EmpCode & Space(tminTmp1)
        Else
            EmpCode = Mid(EmpCode, 1, 15)
        End If

        ' Parts are joined with single spaces even when one is empty, so an empty middle part
        ' leaves two spaces in a row.
        EmpNameE = EmpNameINE & " " & EmpFNameE & " " & EmpLNameE
        tminTmp = Len(EmpNameE)
        tminTmp1 = 45 - tminTmp
        If tminTmp1 >= 0 Then
            EmpNameE = EmpNameE & Space(tminTmp1)
        Else
            EmpNameE = Mid(EmpNameE, 1, 45)
        End If
        EmpName = EmpNameIN & " " & EmpFName & " " & EmpLName
        tminTmp = Len(EmpName)
        tminTmp1 = 75 - tminTmp
        If tminTmp1 >= 0 Then
            EmpName = EmpName & Space(tminTmp1)
        Else
            EmpName = Mid(EmpName, 1, 75)
        End If
        EmpID = EmpID
        tminTmp = Len(EmpID)
        tminTmp1 = 13 - tminTmp
        If tminTmp1 >= 0 Then
            EmpID = EmpID & Space(tminTmp1)
        Else
            EmpID = Mid(EmpID, 1, 13)
        End If
        EmpStartDate = EmpStartDate
        tminTmp = Len(EmpStartDate)
        tminTmp1 = 8 - tminTmp
        If tminTmp1 >= 0 Then
            EmpStartDate = EmpStartDate & Space(tminTmp1)
        Else
            EmpStartDate = Mid(EmpStartDate, 1, 8)
        End If
        EmpMemberDate = EmpMemberDate
        tminTmp = Len(EmpMemberDate)
        tminTmp1 = 8 - tminTmp
        If tminTmp1 >= 0 Then
            EmpMemberDate = EmpMemberDate & Space(tminTmp1)
        Else
            EmpMemberDate = Mid(EmpMemberDate, 1, 8)
        End If

        BranchPF = Trim(mccBankName.Value)
        tminTmp = Len(BranchPF)
        tminTmp1 = 3 - tminTmp
        If tminTmp1 >= 0 Then
            BranchPF = Space(tminTmp1) & BranchPF
        Else
            BranchPF = Mid(BranchPF, 1, 3)
        End If

    End Sub

    ''' <summary>
    ''' Opens the payroll report form as a modal dialog for this fund. ChkForm and the formula slots
    ''' 1 and 40 set the title and fund name, and the fund value, ID choice and company code are
    ''' passed on before it is shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim objf As New FrmReportPayroll
        ChkForm = "renvenexNew"
        objf.cry1.Formulas(1) = "TXT_ReportName = 'Contribution Report'"
        objf.cry1.Formulas(40) = "FundName = 'RENVENEX MASTER POOLED REGISTERED PROVIDENT FUND'"
        objf.TmpPFNameRpt = mccBankName.Value
        objf.TmpIDShow = rbEmpCode.Checked
        objf.TmpComCode_tis = txtComCode.Text
        objf.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพTiscoNew
        objf.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checking shows GBNew and sets the default file name; unchecking only hides the group and
    ''' keeps whatever file name is there.
    ''' </summary>
    Private Sub chkNewFormate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNewFormate.CheckedChanged
        If chkNewFormate.Checked = True Then
            GBNew.Visible = True
            txtFileName.Text = "PFMEM.TXT"
        Else
            GBNew.Visible = False
        End If
    End Sub
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click

        ' When ChkCloseMonth reports the period as closed, only a message is shown and nothing is
        ' deleted.
        If ChkCloseMonth() Then
            MsgBox("ไม่สามารถลบข้อมูล % การลงทุนในปี " + cmbYear.Text + " เดือน " + cmbMonth.Text + " งวด " + cmbPeriod.Text + " ได้  เนื่องจากมีการปิดงวดการจ่ายเงินไปแล้ว ", MsgBoxStyle.OkOnly, "")
        Else
            ChkForm = "closeyearDe"
            Dim objf As New frmInputPWS
            objf.ShowDialog()
            ' frmInputPWS reports its result through the shared ChkPass flag, which is read only
            ' after the dialog closes.
            If ChkPass = False Then
                Exit Sub
            End If
            If MsgBox("ต้องการ ลบข้อมูล % การลงทุนในปี " + cmbYear.Text + " เดือน " + cmbMonth.Text + " งวด " + cmbPeriod.Text + "", vbYesNo, "") = vbYes Then
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    ' The key values are taken from TYY, TMM and TPP, not from the combo boxes
                    ' named in the message, and single quotes are doubled.
                    cmdsqlStr = "Delete from PRT_PFRenvenexP " & _
                             " where PFRenvenex_Year='" & Replace(TYY & "", "'", "''") & "' and  PFRenvenex_Month='" & Replace(TMM & "", "'", "''") & _
                             "' and  PFRenvenex_Period='" & Replace(TPP & "", "'", "''") & "'"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch Exp As Exception
                    MsgBox(Err.Description)
                    ' Rolls back the open transaction so a failed delete leaves no rows removed.
                    cExecute.Rollback()
                    Exit Sub
                End Try
            End If

        End If
    End Sub
End Class
