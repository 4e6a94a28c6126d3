' Writes a fixed-layout text export with one line per person from dsPersonCode's "PersonCode"
' table to the file named by the drive and file-name boxes. For each person it resolves an
' employee code (PersonCode or a looked-up PFID) and reads contributions from dvEmpPF and dvComPF.
' It formats start and membership dates under a temporarily forced en-US culture and runs
' PreparePF over ten code/share column pairs. It leans on shared form state: datasets and views
' must already be filled, and ComCode, EmpName and EmpNameE are read as already set, with
' PrepareDetailDataNew called per person before the line is built. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    '-------------------- TEXT PF before 2562 ---------------------

    Private Sub WritetoText2562(ByVal Tmpsql As String)
        Dim s As String
        Dim my As New Mydata(adoConn)
        Dim Perid As DataRow

        Dim dsPFvalue As New DataSet
        Dim i As Integer
        Dim Rws() As DataRow
        Dim tmpValue As String

        Dim TampPF1_M As String
        Dim TampPF168_M As String
        Dim TampPF169_M As String
        Dim TampPF170_M As String
        Dim TampPF171_M As String
        Dim TampPF172_M As String
        Dim TampPF173_M As String
        Dim TampPF174_M As String
        Dim TampPF175_M As String
        Dim TampPF176_M As String

        Dim TampPF1_P As String
        Dim TampPF168_P As String
        Dim TampPF169_P As String
        Dim TampPF170_P As String
        Dim TampPF171_P As String
        Dim TampPF172_P As String
        Dim TampPF173_P As String
        Dim TampPF174_P As String
        Dim TampPF175_P As String
        Dim TampPF176_P As String
        Dim sFile As String
        Dim txt As System.IO.StreamWriter = Nothing
        Dim bcommit As Boolean
        Try
            FileNameS = txtFileName.Text

            ' The trimmed drive text and file name are joined with no separator added, so the
            ' drive box must end in its own separator, e.g. "C:\" and "PF.TXT" give "C:\PF.TXT".
            sFile = Trim(txtDrive.Text) & Trim(FileNameS)
            ' Append is False, so an existing file of that name is overwritten; Encoding.Default
            ' writes in the system's ANSI code page rather than UTF-8.
            txt = New System.IO.StreamWriter(sFile, False, System.Text.Encoding.Default)
            ' The box is reset only after the writer has opened the typed name, so the reset
            ' affects the next export, not this one.
            txtFileName.Text = "PFMEM.TXT"
            ' When the PF-code option is chosen, getPersonpfID runs once before the loop, ahead of
            ' the PFID lookups made per person below.
            If rbPFCode.Checked = True Then
                getPersonpfID()
            End If

            ' Each row of the PersonCode table yields exactly one output line, in table order.
            For Each Perid In dsPersonCode.Tables("PersonCode").Rows

                ' All twenty slot variables are cleared per person so values from the previous row
                ' never carry into this one.
                TampPF1_M = ""
                TampPF1_P = ""
                TampPF169_M = ""
                TampPF169_P = ""
                TampPF170_M = ""
                TampPF170_P = ""
                TampPF171_M = ""
                TampPF171_P = ""
                TampPF172_M = ""
                TampPF172_P = ""
                TampPF173_M = ""
                TampPF173_P = ""
                TampPF174_M = ""
                TampPF174_P = ""
                TampPF175_M = ""
                TampPF175_P = ""
                TampPF176_M = ""
                TampPF176_P = ""
                TampPF168_M = ""
                TampPF168_P = ""

                ' With EmpCodeS true the person's own code is used; otherwise the first matching
                ' row in ds's PFID table supplies it, and a person with no match gets an empty
                ' code.
                If EmpCodeS = True Then
                    EmpCode = Perid("PersonCode") & ""
                Else

                    Rws = ds.Tables("PFID").Select("PersonCode='" & Perid("PersonCode") & "'")
                    If Rws.Length <> 0 Then
                        EmpCode = Rws(0)("PFID") & ""
                    Else
                        EmpCode = ""
                    End If
                End If

                ' Both contribution amounts default to 0 when the filtered view has no row for
                ' this PersonID, e.g. a person absent from dvComPF gets ComPF = 0.
                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & Perid("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & Perid("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If

                ' Appending "" turns DBNull name parts into empty strings instead of throwing.
                EmpNameIN = Perid("InitialT") & ""
                EmpNameINE = Perid("InitialE") & ""
                EmpFName = Perid("FNameT") & ""
                EmpLName = Perid("LNameT") & ""
                EmpFNameE = Perid("FNameE") & ""
                EmpLNameE = Perid("LNameE") & ""

                ' The culture is forced to en-US only around the date formatting so "ddMMyyyy"
                ' yields Gregorian years with Latin digits whatever the machine's culture; a start
                ' date of 5 March 2020 becomes "05032020". The saved culture name is restored
                ' right after.
                Dim currentCulture As String
                currentCulture = System.Globalization.CultureInfo.CurrentCulture.Name
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                ' The membership date falls back to the start date when PFDateStart is null.
                If IsDBNull(Perid("PFDateStart")) Then
                    EmpMemberDate = Format(Perid("StartDate"), "ddMMyyyy")
                Else
                    EmpMemberDate = Format(Perid("PFDateStart"), "ddMMyyyy")
                End If
                EmpStartDate = Format(Perid("StartDate"), "ddMMyyyy")
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(currentCulture)

                EmpID = Perid("IdentityID")

                ' Runs after the name, date and ID fields are set for this person, so anything it
                ' derives from them reflects the current row.
                PrepareDetailDataNew()

                ' Each of the ten blocks passes a code column and its share column to PreparePF,
                ' which fills the _M and _P pair by reference; a null code leaves both empty. Code
                ' slot 1 fills TampPF1, slots 2 to 9 fill TampPF169 to TampPF176, and slot 10
                ' fills TampPF168.
                If Not IsDBNull(Perid("PFRenvenex_Code")) Then
                    PreparePF(Trim(Perid("PFRenvenex_Code")), Trim(Perid("PFRenvenex1_P") & ""), TampPF1_M, TampPF1_P)
                    ' A zero or empty share blanks both parts, so the slot is written empty.
                    If CDbl(TampPF1_P) = 0 Then
                        TampPF1_M = ""
                        TampPF1_P = ""
                    Else
                        TampPF1_M = TampPF1_M
                        TampPF1_P = TampPF1_P
                    End If
                Else
                    TampPF1_M = ""
                    TampPF1_P = ""
                End If
                'PF บิดา
                If Not IsDBNull(Perid("PFRenvenex_2")) Then
                    PreparePF(Trim(Perid("PFRenvenex_2")), Trim(Perid("PFRenvenex2_P") & ""), TampPF169_M, TampPF169_P)

                    If CDbl(TampPF169_P) = 0 Then
                        TampPF169_M = ""
                        TampPF169_P = ""
                    Else
                        TampPF169_M = TampPF169_M
                        TampPF169_P = TampPF169_P
                    End If
                Else
                    TampPF169_M = ""
                    TampPF169_P = ""
                End If
                'PF มารดา
                If Not IsDBNull(Perid("PFRenvenex_3")) Then
                    PreparePF(Trim(Perid("PFRenvenex_3")), Trim(Perid("PFRenvenex3_P") & ""), TampPF170_M, TampPF170_P)

                    If CDbl(TampPF170_P) = 0 Then
                        TampPF170_M = ""
                        TampPF170_P = ""
                    Else
                        TampPF170_M = TampPF170_M
                        TampPF170_P = TampPF170_P
                    End If
                Else
                    TampPF170_M = ""
                    TampPF170_P = ""
                End If
                'PF คู่สมรส
                If Not IsDBNull(Perid("PFRenvenex_4")) Then
                    PreparePF(Trim(Perid("PFRenvenex_4")), Trim(Perid("PFRenvenex4_P") & ""), TampPF171_M, TampPF171_P)

                    If CDbl(TampPF171_P) = 0 Then
                        TampPF171_M = ""
                        TampPF171_P = ""
                    Else
                        TampPF171_M = TampPF171_M
                        TampPF171_P = TampPF171_P
                    End If
                Else
                    TampPF171_M = ""
                    TampPF171_P = ""
                End If

                'PF ประกัน
                If Not IsDBNull(Perid("PFRenvenex_5")) Then
                    PreparePF(Trim(Perid("PFRenvenex_5")), Trim(Perid("PFRenvenex5_P") & ""), TampPF172_M, TampPF172_P)

                    If CDbl(TampPF172_P) = 0 Then
                        TampPF172_M = ""
                        TampPF172_P = ""
                    Else
                        TampPF172_M = TampPF172_M
                        TampPF172_P = TampPF172_P
                    End If
                Else
                    TampPF172_M = ""
                    TampPF172_P = ""
                End If

                'PF ทุพลภาพ
                If Not IsDBNull(Perid("PFRenvenex_6")) Then
                    PreparePF(Trim(Perid("PFRenvenex_6")), Trim(Perid("PFRenvenex6_P") & ""), TampPF173_M, TampPF173_P)

                    If CDbl(TampPF173_P) = 0 Then
                        TampPF173_M = ""
                        TampPF173_P = ""
                    Else
                        TampPF173_M = TampPF173_M
                        TampPF173_P = TampPF173_P
                    End If
                Else
                    TampPF173_M = ""
                    TampPF173_P = ""
                End If

                'PF การศึกษา
                If Not IsDBNull(Perid("PFRenvenex_7")) Then
                    PreparePF(Trim(Perid("PFRenvenex_7")), Trim(Perid("PFRenvenex7_P") & ""), TampPF174_M, TampPF174_P)

                    If CDbl(TampPF174_P) = 0 Then
                        TampPF174_M = ""
                        TampPF174_P = ""
                    Else
                        TampPF174_M = TampPF174_M
                        TampPF174_P = TampPF174_P
                    End If
                Else
                    TampPF174_M = ""
                    TampPF174_P = ""
                End If

                ' Slot 8 follows the same pattern, filling the TampPF175 pair.
                If Not IsDBNull(Perid("PFRenvenex_8")) Then
                    PreparePF(Trim(Perid("PFRenvenex_8")), Trim(Perid("PFRenvenex8_P") & ""), TampPF175_M, TampPF175_P)

                    If CDbl(TampPF175_P) = 0 Then
                        TampPF175_M = ""
                        TampPF175_P = ""
                    Else
                        TampPF175_M = TampPF175_M
                        TampPF175_P = TampPF175_P
                    End If
                Else
                    TampPF175_M = ""
                    TampPF175_P = ""
                End If

                'PF กู้ยืม
                If Not IsDBNull(Perid("PFRenvenex_9")) Then
                    PreparePF(Trim(Perid("PFRenvenex_9")), Trim(Perid("PFRenvenex9_P") & ""), TampPF176_M, TampPF176_P)

                    If CDbl(TampPF176_P) = 0 Then
                        TampPF176_M = ""
                        TampPF176_P = ""
                    Else
                        TampPF176_M = TampPF176_M
                        TampPF176_P = TampPF176_P
                    End If
                Else
                    TampPF176_M = ""
                    TampPF176_P = ""
                End If

                ' Slot 10 is stored in the TampPF168 pair and written last, at index 20, although
                ' its variable number is the lowest.
                If Not IsDBNull(Perid("PFRenvenex_10")) Then
                    PreparePF(Trim(Perid("PFRenvenex_10")), Trim(Perid("PFRenvenex10_P") & ""), TampPF168_M, TampPF168_P)

                    If CDbl(TampPF168_P) = 0 Then
                        TampPF168_M = ""
                        TampPF168_P = ""
                    Else
                        TampPF168_M = TampPF168_M
                        TampPF168_P = TampPF168_P
                    End If
                Else
                    TampPF168_M = ""
                    TampPF168_P = ""
                End If

                Dim ArrPM2() As String
                ' ReDim with upper bound 20 gives 21 elements, indices 0 to 20, one per field
                ' below.
                ReDim ArrPM2(20)

                ' Every line starts with the constant "N", followed by ComCode, a form-level value
                ' shared by all lines.
                ArrPM2(0) = "N"
                ArrPM2(1) = ComCode
                ArrPM2(2) = EmpCode
                ArrPM2(3) = EmpNameE
                ArrPM2(4) = EmpName
                ' Blank runs of 5, 25 and 13 spaces fill the positions between fields.
                ArrPM2(5) = Space(5)
                ArrPM2(6) = EmpID
                ArrPM2(7) = Space(25)
                ArrPM2(8) = EmpStartDate
                ArrPM2(9) = EmpMemberDate
                ArrPM2(10) = Space(13)
                ' Only the _M half of each pair is written; the _P share only decides whether the
                ' slot is blanked.
                ArrPM2(11) = TampPF1_M
                ArrPM2(12) = TampPF169_M
                ArrPM2(13) = TampPF170_M
                ArrPM2(14) = TampPF171_M
                ArrPM2(15) = TampPF172_M 'PF ประกัน
                ArrPM2(16) = TampPF173_M 'PF ทุพลภาพ
                ArrPM2(17) = TampPF174_M 'PF การศึกษา
                ArrPM2(18) = TampPF175_M
                ArrPM2(19) = TampPF176_M
                ArrPM2(20) = TampPF168_M
                Dim memberLine As String
                ' Fields are joined with no separators, so each field's position in the line
                ' depends on the lengths of all fields before it.
                memberLine = ArrPM2(0) & ArrPM2(1) & ArrPM2(2) & ArrPM2(3) & ArrPM2(4) & ArrPM2(5) & ArrPM2(6) & ArrPM2(7) & ArrPM2(8) & ArrPM2(9) & ArrPM2(10) & ArrPM2(11) & ArrPM2(12) & ArrPM2(13) & ArrPM2(14) & ArrPM2(15) & ArrPM2(16) & ArrPM2(17) & ArrPM2(18) & ArrPM2(19) & ArrPM2(20)

                txt.WriteLine(memberLine)

            Next
            ' Closing here flushes the file before the success message; the Finally block's second
            ' Close on the same writer has no further effect.
            txt.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception
            ' On any error only the message is shown; the Finally block still closes the writer,
            ' so lines written before the failure stay in the file.
            MsgBox(Err.Description)

        Finally
            If txt IsNot Nothing Then
                txt.Close()
            End If
        End Try
    End Sub

End Class
