' Builds readable captions for report conditions by turning the codes in each condition into names
' from lookup tables. chkword takes a condition fragment, keeps the text before its first dot, and
' maps the field it names to a label. It then asks _chnamecmb for the caption. _chnamecmb scans
' the TmpSelect table in ds_ and resolves each condition row's code or code range against the
' lookup table that the label selects, loaded into ds. It hands back the label followed by the
' names through its ByRef argument. Option Compare Text makes both Select Case matches ignore
' letter case.
Option Compare Text
Imports ClosedXML.Excel
Imports System
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wh is expected to look like " and (  PNM_Cmb1.something". Splitting on "." and keeping
    ''' element 0 leaves " and (  PNM_Cmb1", which must match a case exactly apart from letter case,
    ''' spaces included. The caption comes back in STWord. Any other prefix leaves wr unset, so
    ''' STWord becomes Nothing.
    ''' </summary>
    Sub chkword(ByVal Wh As String, ByRef STWord As String)
        Dim Convert() As String = Wh.Split(".")
        Dim wr As String

        Wh = Convert(0)

        Select Case Wh
            Case " and (  PNM_Cmb1"
                ' The six PNM_Cmb fields take their labels from ModulClass.LabelT indexes 0 to 5
                ' in field order. Position, level and employee type use fixed labels instead.
                ' _chnamecmb picks its lookup table by these same strings, so both lists must stay
                ' in step.
                _chnamecmb(ModulClass.LabelT(0), wr)
            Case " and (  PNM_Cmb2"
                _chnamecmb(ModulClass.LabelT(1), wr)
            Case " and (  PNM_Cmb3"
                _chnamecmb(ModulClass.LabelT(2), wr)
            Case " and (  PNM_Cmb4"
                _chnamecmb(ModulClass.LabelT(3), wr)
            Case " and (  PNM_Cmb5"
                _chnamecmb(ModulClass.LabelT(4), wr)
            Case " and (  PNM_Cmb6"
                _chnamecmb(ModulClass.LabelT(5), wr)
            Case " and (  PNM_Position"
                _chnamecmb("ตำแหน่ง", wr)
            Case " and (  PNM_Level"
                _chnamecmb("ระดับพนักงาน", wr)
            Case " and (  PNM_EmpType"
                _chnamecmb("ประเภทพนักงาน", wr)
        End Select

        STWord = wr
    End Sub
    ''' <summary>
    ''' The caption comes out through WC as WordST, a space, then the resolved names. Only TmpSelect
    ''' rows whose P_ID is 1 are read, and Ckcol supplies each row's condition text. The lookup
    ''' table depends on WordST alone, so every such row is resolved against it. When several rows
    ''' resolve, the later one overwrites namecode.
    ''' </summary>
    Function _chnamecmb(ByVal WordST As String, ByRef WC As String) As String
        Dim str As String = ""
        Dim namecode As String
        Dim TmpDr() As DataRow
        ' TmpSelect is read from ds_, while every lookup below reads from ds, a different
        ' variable.
        For Each dr As DataRow In ds_.Tables("TmpSelect").Rows
            If dr("P_ID") = 1 Then
                Dim _word = Ckcol(dr)
                ' A range is recognised by "Between" appearing after the first character, and
                ' anything else goes to the single-code branch. Trace: " Between 01 And 05" loses
                ' "Between", has "And" turned into "/", and splits into the bounds "  01 " and "
                ' 05". Each bound is looked up on its own.
                If _word.IndexOf("Between") > 0 Then

                    _word = _word.Replace("Between", "")
                    ' String.Replace matches case exactly whatever Option Compare says, so both
                    ' spellings of the joining word are replaced separately.
                    _word = _word.Replace("And", "/")
                    _word = _word.Replace("and", "/")

                    Dim ss() As Object = _word.ToString.Split("/")
                    ' namecode must start as Nothing for the joining logic below. The caption from
                    ' an earlier row is kept in prevName so it can be put back if no bound of this
                    ' range resolves.
                    Dim prevName As String = namecode
                    namecode = Nothing

                    Select Case WordST
                        Case ModulClass.LabelT(0)

                            ' The loader runs again for every condition row before the Cmb1 table
                            ' is queried. Each bound goes into the filter with its spaces intact,
                            ' giving for example " Cmb1Code=   01 ".
                            GetPersonMaster.GetCmb1(ds, da)

                            For i As Integer = 0 To ss.Length - 1

                                TmpDr = ds.Tables("Cmb1").Select(" Cmb1Code= " & ss(i) & "")

                                If TmpDr.Length <> 0 Then
                                    ' The first bound found starts the caption and later bounds
                                    ' are joined with " ถึง ". If no bound matches, namecode
                                    ' keeps any earlier value.
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb1NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb1NameT"))
                                    End If
                                End If

                            Next
                        ' The remaining range cases repeat the Cmb1 pattern, each with its own
                        ' loader, table name, code column and NameT column. Those names must match
                        ' what each GetPersonMaster loader puts into ds.
                        Case ModulClass.LabelT(1)

                            GetPersonMaster.GetCmb2(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Cmb2").Select(" Cmb2Code= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb2NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb2NameT"))
                                    End If
                                End If
                            Next
                        Case ModulClass.LabelT(2)

                            GetPersonMaster.GetCmb3(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Cmb3").Select(" Cmb3Code= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb3NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb3NameT"))
                                    End If
                                End If
                            Next
                        Case ModulClass.LabelT(3)

                            GetPersonMaster.GetCmb4(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Cmb4").Select(" Cmb4Code= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb4NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb4NameT"))
                                    End If
                                End If
                            Next
                        Case ModulClass.LabelT(4)

                            GetPersonMaster.GetCmb5(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Cmb5").Select(" Cmb5Code= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb5NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb5NameT"))
                                    End If
                                End If
                            Next
                        Case ModulClass.LabelT(5)

                            GetPersonMaster.GetCmb6(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Cmb6").Select(" Cmb6Code= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("Cmb6NameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("Cmb6NameT"))
                                    End If
                                End If
                            Next
                        ' Position, level and employee type are selected by the fixed labels that
                        ' chkword passes, not by LabelT.
                        Case "ตำแหน่ง"

                            GetPersonMaster.GetPosition(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Position").Select(" PositionCode= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("PositionNameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("PositionNameT"))
                                    End If
                                End If
                            Next
                        Case "ระดับพนักงาน"

                            GetPersonMaster.Getlevel(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("Level").Select(" LevelCode= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("LevelNameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("LevelNameT"))
                                    End If
                                End If
                            Next
                        Case "ประเภทพนักงาน"

                            GetPersonMaster.GetEmpType(ds, da)

                            For i As Integer = 0 To ss.Length - 1
                                TmpDr = ds.Tables("EmpType").Select(" EmpTypeCode= " & ss(i) & "")
                                If TmpDr.Length <> 0 Then
                                    If namecode Is Nothing Then
                                        namecode = TmpDr(0)("EmpTypeNameT")
                                    Else
                                        namecode = namecode & (" ถึง " & TmpDr(0)("EmpTypeNameT"))
                                    End If
                                End If
                            Next
                    End Select
                    ' If both bounds of a range such as 98 to 99 are absent from the lookup table,
                    ' namecode is still Nothing here and the earlier row's caption is restored.
                    If namecode Is Nothing Then namecode = prevName
                Else
                    ' A single condition such as "=03" becomes "03" here. Only "=" is removed, so
                    ' any other text in the condition goes into the filter expression unchanged.
                    ' namecode changes only on a match, so an unknown code keeps whatever an
                    ' earlier row produced.
                    _word = _word.Replace("=", "")
                    Select Case WordST
                        ' Each case loads its table and takes the name from the first matching row
                        ' only.
                        Case ModulClass.LabelT(0)

                            GetPersonMaster.GetCmb1(ds, da)
                            TmpDr = ds.Tables("Cmb1").Select(" Cmb1Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb1NameT")
                            End If
                        Case ModulClass.LabelT(1)

                            GetPersonMaster.GetCmb2(ds, da)

                            TmpDr = ds.Tables("Cmb2").Select(" Cmb2Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb2NameT")
                            End If
                        Case ModulClass.LabelT(2)

                            GetPersonMaster.GetCmb3(ds, da)
                            TmpDr = ds.Tables("Cmb3").Select(" Cmb3Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb3NameT")
                            End If
                        Case ModulClass.LabelT(3)

                            GetPersonMaster.GetCmb4(ds, da)
                            TmpDr = ds.Tables("Cmb4").Select(" Cmb4Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb4NameT")
                            End If
                        Case ModulClass.LabelT(4)

                            GetPersonMaster.GetCmb5(ds, da)
                            TmpDr = ds.Tables("Cmb5").Select(" Cmb5Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb5NameT")
                            End If
                        Case ModulClass.LabelT(5)

                            GetPersonMaster.GetCmb6(ds, da)
                            TmpDr = ds.Tables("Cmb6").Select(" Cmb6Code= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("Cmb6NameT")
                            End If
                        Case "ตำแหน่ง"

                            GetPersonMaster.GetPosition(ds, da)
                            TmpDr = ds.Tables("Position").Select(" PositionCode= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("PositionNameT")
                            End If
                        Case "ระดับพนักงาน"

                            GetPersonMaster.Getlevel(ds, da)
                            TmpDr = ds.Tables("Level").Select(" LevelCode= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("LevelNameT")
                            End If
                        Case "ประเภทพนักงาน"

                            GetPersonMaster.GetEmpType(ds, da)

                            TmpDr = ds.Tables("EmpType").Select(" EmpTypeCode= " & _word & "")
                            If TmpDr.Length <> 0 Then
                                namecode = TmpDr(0)("EmpTypeNameT")
                            End If
                    End Select
                End If
            End If
        Next
        ' namecode may still be Nothing here. Concatenating Nothing yields an empty string, so WC
        ' becomes WordST followed by a lone space rather than Nothing.
        WC = WordST & " " & namecode
        Return str
    End Function

End Class
