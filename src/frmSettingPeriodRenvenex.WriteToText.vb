' Writes a text file with one line per person in the PersonCode table. Each line joins the company
' code, an employee identifier, two fund strings, fixed fillers, a branch code and up to ten code
' and percentage pairs. WritetoText takes the path from the two text boxes and calls getPersonpfID
' to reload the PFID table when rbPFCode is checked. For each person it picks the identifier,
' looks up the sums in dvEmpPF and dvComPF, calls PrepareDetailData and PreparePF, then writes the
' line. Option Compare Text makes string comparisons such as mccBankName.Text = "" ignore case.
Option Compare Text

Imports System.IO
Imports System.Windows
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, WritetoText reloads the PFID table through getPersonpfID before any line is
    ''' written.
    ''' </summary>
    Friend WithEvents rbPFCode As System.Windows.Forms.RadioButton
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An empty Text lets each person's BranchPFID replace BranchPF for that person's line.
    ''' </summary>
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox

    ''' <summary>
    ''' ComCode is placed unchanged at the start of every output line.
    ''' </summary>
    Public ComCode As String
    ''' <summary>
    ''' True writes PersonCode as the identifier; False writes the PFID found for that PersonCode in
    ''' the PFID table, or nothing when no row matches.
    ''' </summary>
    Public EmpCodeS As Boolean
    Public BranchPF As String
    Public FileNameS As String

    ''' <summary>
    ''' EmpPF and ComPF are reset to 0 for each person, so a person missing from the views gets 0
    ''' rather than the previous person's sum.
    ''' </summary>
    Dim EmpPF As Double
    Dim ComPF As Double
    Dim EmpPFstr As String
    Dim ComPFstr As String
    Dim EmpCode As String

    ''' <summary>
    ''' Writes the whole file in one pass. Any exception stops the loop, closes the writer and shows
    ''' the error text, so the file keeps only the lines written before the failing person.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim da As New Mydata(adoConn)
        Dim dr As DataRow
        Dim dsPerson As New DataSet
        Dim sw As StreamWriter = Nothing
        Try
            FileNameS = txtFileName.Text

            ' The two values are joined with no separator, so "C:\out\" and "pf.txt" give
            ' "C:\out\pf.txt", while "C:\out" gives "C:\outpf.txt".
            Dim PathFile = Trim(txtDrive.Text) & Trim(FileNameS)
            ' False overwrites any existing file. Encoding.Default is the system ANSI code page,
            ' so characters outside that page are not kept as typed.
            sw = New StreamWriter(PathFile, False, System.Text.Encoding.Default)
            Dim SQL, Result, TotalTH As String
            Dim PFRenvenex1Code1, PFRenvenex1P1 As String
            Dim PFRenvenex1Code2, PFRenvenex1P2 As String
            Dim PFRenvenex1Code3, PFRenvenex1P3 As String
            Dim PFRenvenex2Code1, PFRenvenex2P1 As String
            Dim PFRenvenex2Code2, PFRenvenex2P2 As String
            Dim PFRenvenex2Code3, PFRenvenex2P3 As String
            Dim PFRenvenex3Code1, PFRenvenex3P1 As String
            Dim PFRenvenex3Code2, PFRenvenex3P2 As String
            Dim PFRenvenex4Code1, PFRenvenex4P1 As String
            Dim PFRenvenex5Code1, PFRenvenex5P1 As String
            Dim PFRenvenex6Code1, PFRenvenex6P1 As String
            Dim PFRenvenex6Code2, PFRenvenex6P2 As String
            Dim h As Integer
            Dim S1, S2, S3, S4, S5, strDiv As String
            ' Without this refresh, the lookup below reads whatever the PFID table holds from an
            ' earlier load.
            If rbPFCode.Checked = True Then
                getPersonpfID()
            End If
            ' If dsPersonCode has no PersonCode table, Tables returns Nothing and For Each throws.
            ' Control then goes to the Catch, leaving the file created but empty.
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' Clearing all twenty slot variables keeps one person's plans from carrying into
                ' the next person's line.
                PFRenvenex1Code1 = ""
                PFRenvenex1P1 = ""
                PFRenvenex2Code1 = ""
                PFRenvenex2P1 = ""
                PFRenvenex3Code1 = ""
                PFRenvenex3P1 = ""
                PFRenvenex4Code1 = ""
                PFRenvenex4P1 = ""
                PFRenvenex5Code1 = ""
                PFRenvenex5P1 = ""
                PFRenvenex6Code1 = ""
                PFRenvenex6P1 = ""
                PFRenvenex6Code2 = ""
                PFRenvenex6P2 = ""
                PFRenvenex1Code2 = ""
                PFRenvenex1P2 = ""
                PFRenvenex2Code2 = ""
                PFRenvenex2P2 = ""
                PFRenvenex3Code2 = ""
                PFRenvenex3P2 = ""

                If EmpCodeS = True Then
                    EmpCode = dr.Item("PersonCode") & ""
                Else
                    Dim dr2() As DataRow
                    ' PersonCode is compared as a quoted string, and only the first match is used
                    ' when several rows share a code.
                    dr2 = ds.Tables("PFID").Select("PersonCode='" & dr.Item("PersonCode") & "'")
                    If dr2.Length <> 0 Then
                        EmpCode = dr2(0).Item("PFID") & ""
                    Else
                        EmpCode = ""
                    End If
                End If
                EmpPF = 0
                ' The filter compares PersonID as a number, and only the first matching row's
                ' SumPF is taken.
                dvEmpPF.RowFilter = "PersonID = " & dr.Item("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row.Item("SumPF")
                End If
                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dr.Item("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row.Item("ComPF")
                End If

                ' This call comes after EmpPF and ComPF are set for this person and before
                ' BranchPF may be replaced and the line is built.
                Call PrepareDetailData()

                If mccBankName.Text = "" Then
                    If Not IsDBNull(dr.Item("BranchPFID")) Then
                        ' BranchPF is right-aligned to three characters, so "12" becomes " 12" and
                        ' "12345" becomes "123". When a bank is chosen or BranchPFID is null,
                        ' BranchPF keeps the value PrepareDetailData took from the bank combo.
                        BranchPF = dr.Item("BranchPFID")
                        ' S4s and S3s are strings that hold numbers. VB converts them back to
                        ' numbers for the subtraction and for the >= comparison.
                        Dim S4s, S3s As String
                        S4s = Len(BranchPF)
                        S3s = 3 - S4s
                        If S3s >= 0 Then
                            BranchPF = Space(S3s) & BranchPF
                        Else
                            BranchPF = Mid(BranchPF, 1, 3)
                        End If


                    End If
                End If

                If Not IsDBNull(dr.Item("PFRenvenex_Code")) Then
                    ' Only the code column is tested for null. Appending "" turns a null
                    ' percentage into an empty string before Trim, and PreparePF fills the last
                    ' two arguments.
                    Call PreparePF(Trim(dr.Item("PFRenvenex_Code")), Trim(dr.Item("PFRenvenex1_P") & ""), PFRenvenex1Code1, PFRenvenex1P1)
                    ' A zero or empty percentage blanks both the code and the percentage, so that
                    ' plan is left out of the line; each of the ten slots follows this rule.
                    If PFRenvenex1P1 = 0 Then
                        PFRenvenex1Code1 = ""
                        PFRenvenex1P1 = ""
                    Else
                        PFRenvenex1Code1 = PFRenvenex1Code1
                        PFRenvenex1P1 = PFRenvenex1P1
                    End If
                Else
                    PFRenvenex1Code1 = ""
                    PFRenvenex1P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_2")) Then
                    ' Same handling as the first slot, reading PFRenvenex_2 and PFRenvenex2_P.
                    Call PreparePF(Trim(dr.Item("PFRenvenex_2")), Trim(dr.Item("PFRenvenex2_P") & ""), PFRenvenex2Code1, PFRenvenex2P1)
                    If PFRenvenex2P1 = 0 Then
                        PFRenvenex2Code1 = ""
                        PFRenvenex2P1 = ""
                    Else
                        PFRenvenex2Code1 = PFRenvenex2Code1
                        PFRenvenex2P1 = PFRenvenex2P1
                    End If
                Else
                    PFRenvenex2Code1 = ""
                    PFRenvenex2P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_3")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_3")), Trim(dr.Item("PFRenvenex3_P") & ""), PFRenvenex3Code1, PFRenvenex3P1)
                    If PFRenvenex3P1 = 0 Then
                        PFRenvenex3Code1 = ""
                        PFRenvenex3P1 = ""
                    Else
                        PFRenvenex3Code1 = PFRenvenex3Code1
                        PFRenvenex3P1 = PFRenvenex3P1
                    End If
                Else
                    PFRenvenex3Code1 = ""
                    PFRenvenex3P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_4")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_4")), Trim(dr.Item("PFRenvenex4_P") & ""), PFRenvenex4Code1, PFRenvenex4P1)
                    If PFRenvenex4P1 = 0 Then
                        PFRenvenex4Code1 = ""
                        PFRenvenex4P1 = ""
                    Else
                        PFRenvenex4Code1 = PFRenvenex4Code1
                        PFRenvenex4P1 = PFRenvenex4P1
                    End If
                Else
                    PFRenvenex4Code1 = ""
                    PFRenvenex4P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_5")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_5")), Trim(dr.Item("PFRenvenex5_P") & ""), PFRenvenex5Code1, PFRenvenex5P1)
                    If PFRenvenex5P1 = 0 Then
                        PFRenvenex5Code1 = ""
                        PFRenvenex5P1 = ""
                    Else
                        PFRenvenex5Code1 = PFRenvenex5Code1
                        PFRenvenex5P1 = PFRenvenex5P1
                    End If
                Else
                    PFRenvenex5Code1 = ""
                    PFRenvenex5P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_6")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_6")), Trim(dr.Item("PFRenvenex6_P") & ""), PFRenvenex6Code1, PFRenvenex6P1)
                    If PFRenvenex6P1 = 0 Then
                        PFRenvenex6Code1 = ""
                        PFRenvenex6P1 = ""
                    Else
                        PFRenvenex6Code1 = PFRenvenex6Code1
                        PFRenvenex6P1 = PFRenvenex6P1
                    End If
                Else
                    PFRenvenex6Code1 = ""
                    PFRenvenex6P1 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_7")) Then
                    ' PFRenvenex_7 is written into the PFRenvenex6Code2 pair, as are columns 8 to
                    ' 10 into the other Code2 pairs below.
                    Call PreparePF(Trim(dr.Item("PFRenvenex_7")), Trim(dr.Item("PFRenvenex7_P") & ""), PFRenvenex6Code2, PFRenvenex6P2)
                    If PFRenvenex6P2 = 0 Then
                        PFRenvenex6Code2 = ""
                        PFRenvenex6P2 = ""
                    Else
                        PFRenvenex6Code2 = PFRenvenex6Code2
                        PFRenvenex6P2 = PFRenvenex6P2
                    End If
                Else
                    PFRenvenex6Code2 = ""
                    PFRenvenex6P2 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_8")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_8")), Trim(dr.Item("PFRenvenex8_P") & ""), PFRenvenex1Code2, PFRenvenex1P2)
                    If PFRenvenex1P2 = 0 Then
                        PFRenvenex1Code2 = ""
                        PFRenvenex1P2 = ""
                    Else
                        PFRenvenex1Code2 = PFRenvenex1Code2
                        PFRenvenex1P2 = PFRenvenex1P2
                    End If
                Else
                    PFRenvenex1Code2 = ""
                    PFRenvenex1P2 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_9")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_9")), Trim(dr.Item("PFRenvenex9_P") & ""), PFRenvenex2Code2, PFRenvenex2P2)
                    If PFRenvenex2P2 = 0 Then
                        PFRenvenex2Code2 = ""
                        PFRenvenex2P2 = ""
                    Else
                        PFRenvenex2Code2 = PFRenvenex2Code2
                        PFRenvenex2P2 = PFRenvenex2P2
                    End If
                Else
                    PFRenvenex2Code2 = ""
                    PFRenvenex2P2 = ""
                End If
                If Not IsDBNull(dr.Item("PFRenvenex_10")) Then
                    Call PreparePF(Trim(dr.Item("PFRenvenex_10")), Trim(dr.Item("PFRenvenex10_P") & ""), PFRenvenex3Code2, PFRenvenex3P2)
                    If PFRenvenex3P2 = 0 Then
                        PFRenvenex3Code2 = ""
                        PFRenvenex3P2 = ""
                    Else
                        PFRenvenex3Code2 = PFRenvenex3Code2
                        PFRenvenex3P2 = PFRenvenex3P2
                    End If
                Else
                    PFRenvenex3Code2 = ""
                    PFRenvenex3P2 = ""
                End If

                Dim sql1 As String

                ' Fields follow the source columns PFRenvenex_Code, then PFRenvenex_2 to PFRenvenex_10, not
                ' the variable names, because PFRenvenex_7 to PFRenvenex_10 fill the Code2 variables.
                ' The fixed fillers are 10 spaces, WriteZero(1), 11 spaces, the three-character
                ' branch and 7 spaces. An empty slot adds no characters, so the pairs after it
                ' start further left.
                sql1 = ComCode & EmpCode & EmpPFstr & ComPFstr & Space(10) & WriteZero(1) & Space(11) & BranchPF & Space(7) _
            & PFRenvenex1Code1 & PFRenvenex1P1 _
            & PFRenvenex2Code1 & PFRenvenex2P1 _
            & PFRenvenex3Code1 & PFRenvenex3P1 _
            & PFRenvenex4Code1 & PFRenvenex4P1 _
            & PFRenvenex5Code1 & PFRenvenex5P1 _
            & PFRenvenex6Code1 & PFRenvenex6P1 _
            & PFRenvenex6Code2 & PFRenvenex6P2 _
            & PFRenvenex1Code2 & PFRenvenex1P2 _
            & PFRenvenex2Code2 & PFRenvenex2P2 _
            & PFRenvenex3Code2 & PFRenvenex3P2

                ' WriteLine ends each line with Environment.NewLine, which is CR LF on Windows.
                sw.WriteLine(sql1)
            Next
            ' Close flushes the buffered text to disk. The confirmation box appears only when
            ' every row was written.
            sw.Close()

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception

            ' The writer is closed on failure too, which releases the file and keeps the lines
            ' already written. Err.Description shows the message of the caught exception.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' WritetoText reads these three fields but does not fill them, so they must hold data before
    ''' it runs. A view that is Nothing throws when RowFilter is set.
    ''' </summary>
    Dim dsPersonCode As New DataSet
    Dim dvEmpPF As DataView
    Dim dvComPF As DataView
    ''' <summary>
    ''' Loads PersonID, PersonCode and PFID for the persons that match WhereUser and WhereCompany.
    ''' The LEFT OUTER JOINs let those conditions use columns of the joined master tables while
    ''' keeping persons that have no match. DISTINCT removes the repeated rows the joins can
    ''' produce.
    ''' </summary>
    Public Sub getPersonpfID()

        sqlStr = "  SELECT DISTINCT PNT_Person.PersonID, PNT_Person.PersonCode,PNT_Person.PFID  FROM   PNT_Person  LEFT OUTER JOIN" _
               & "      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
               & "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
               & "        PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
               & "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
               & "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
               & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
               & "         PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" _
               & "        PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
               & "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
               & "            PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID  " _
               & " where   " & WhereUser & WhereCompany

        Try
            ' Clearing first removes rows from an earlier load. On the first call the table does
            ' not exist yet, Tables returns Nothing, and the empty Catch ignores the resulting
            ' error.
            ds.Tables("PFID").Clear()
        Catch ex As Exception

        End Try
        ' The result goes into ds under the name PFID, which WritetoText searches by PersonCode
        ' when EmpCodeS is False.
        da.GetDataset(ds, sqlStr, "PFID")

    End Sub

End Class
