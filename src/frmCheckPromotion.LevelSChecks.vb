' Four subs each decide a promotion outcome for one S level from a list of yearly grades. They
' report it through the ByRef Detail (ForPromotion followed by the grades still accepted), Group
' (F, N, S or empty) and YearLevel. Each grade is turned into a number by stripping its brackets,
' looking it up in the gradepromotion table and taking that row's Score. The scores are then
' summed, halved or averaged, and compared with fixed thresholds. When LevelE names the method's
' own level, numberYear picks a branch that reads ndr; for any other level numberYear is
' overwritten, so a single branch reads ndrA instead. The subs do not call one another and read
' nothing besides their parameters and that table.
Option Compare Text

Partial Public Class frmCheckPromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles level S1. With LevelE S1, numberYear from 1 to 4 selects a branch over ndr. Any
    ''' other LevelE is treated as two years averaged from ndrA. YearLevel is written only on that
    ''' ndrA path, so every other path leaves the caller's value in place.
    ''' </summary>
    Public Sub checkS1(ByVal LevelE As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim a() As DataRow
        Dim c() As DataRow
        Dim i As Integer
        ' Integer, so each division by 2 below is rounded back to a whole number with ties going
        ' to the even value: a sum of 3 becomes 2, and a sum of -1 becomes 0.
        Dim ScoreOnes As Integer
        Dim numberYears As Integer = numberYear

        ' Option Compare Text makes this test, and the grade matches further down, ignore letter
        ' case.
        If LevelE = "S1" Then
            numberYear = numberYear
        Else
            ' Forces Case 1 and its ndrA branch for every level other than S1.
            numberYear = 2
        End If
        Select Case numberYear - 1
            Case 0
                ' One year only: the first grade alone sets the wording, so ndr needs at least one
                ' row.
                Select Case ndr(0).Item("Grade")
                    Case "B"
                        Detail = ForPromotion & "A"
                        Group = "F"
                    Case "BA"
                        Detail = ForPromotion & "BA or A"
                        Group = "F"
                    Case "A"
                        Detail = ForPromotion & "B or BA or A"
                        Group = "F"
                    ' Any grade other than B, BA or A gets the fixed later-level text and Group N.
                    Case Else
                        Detail = "2 or 3 years Later, Level up"
                        Group = "N"
                End Select

            Case 1
                If LevelE <> "S1" Then
                    ' Reads at most two rows: all of ndrA when it has one row or none, otherwise
                    ' only the first two. With no rows the sum stays 0 and Group becomes N.
                    If ndrA.Count <= numberYear - 1 Then
                        For i = 0 To ndrA.Count - 1
                            ' Brackets are stripped so that a grade written as (BA) matches the BA
                            ' row. A grade with no row in gradepromotion leaves a empty, and a(0)
                            ' then throws.
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    Else
                        For i = 0 To numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    End If


                    ' Halving with rounding: scores 1 and 1 give 1, Group F, YearLevel 2. Scores 1
                    ' and 0 give 0.5, rounded to 0, Group N, YearLevel 3. Scores -1 and -2 give
                    ' -1.5, rounded to -2, Group S, YearLevel 4. Detail is not written on this
                    ' path.
                    ScoreOnes = (ScoreOnes / 2)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                        YearLevel = 2
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"
                        YearLevel = 4
                    Else
                        Group = "N"
                        YearLevel = 3
                    End If
                Else
                    ' LevelE is S1 with two years: all three grades are offered and Group is N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 2
                ' Three years: the first year is skipped and only rows 1 and 2 of ndr are summed.
                For i = 1 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    ScoreOnes = ScoreOnes + c(0).Item("Score")
                Next
                ScoreOnes = (ScoreOnes / 2)
                ' Only averages of 0, -1 or -2 set Detail; any other value leaves Detail as the
                ' caller passed it, while Group is S in every case. Scores 0 and -1 sum to -1,
                ' halve to -0.5 and round to 0, so all three grades are offered.
                Select Case ScoreOnes
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                Group = "S"
            Case 3
                ' Four years: the first two years are skipped and rows 2 and 3 of ndr are summed.
                For i = 2 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    ScoreOnes = ScoreOnes + c(0).Item("Score")
                Next
                ScoreOnes = (ScoreOnes / 2)
                Select Case ScoreOnes
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                Group = "S"
            ' Five or more years, or numberYear below 1, lands here with a fixed message and an
            ' empty Group.
            Case Else

                Detail = "มีการเปลี่ยนแปลงจาก O >> S"
                Group = ""
        End Select
    End Sub
    ''' <summary>
    ''' Same scheme as checkS1 for level S2, except that LevelEST decides where in ndrA the two
    ''' averaged rows start. The accumulator i is a Double, so halves are kept. Scores summing to -1
    ''' average -0.5 and give Group S here, where checkS1 rounds that to 0 and gives N.
    ''' </summary>
    Public Sub checkS2(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim a() As DataRow
        Dim c() As DataRow
        Dim i As Double
        Dim i2 As Integer
        ' Keeps the numberYear passed in before it is overwritten; the LevelEST S1 branch uses it
        ' as a starting index into ndrA.
        Dim numberYears As Integer = numberYear

        If LevelE = "S2" Then
            numberYear = numberYear
        Else
            numberYear = 2
        End If
        ' There is no Case Else, so a numberYear outside 1 to 4 leaves every output as passed in.
        Select Case numberYear - 1
            Case 0
                ' No Case Else here: a grade other than B, BA or A leaves Detail and Group
                ' unchanged.
                Select Case ndr(0).Item("Grade")
                    Case "B"
                        Detail = ForPromotion & "A"
                        Group = "F"
                    Case "BA"
                        Detail = ForPromotion & "BA or A"
                        Group = "F"
                    Case "A"
                        Detail = ForPromotion & "B or BA or A"
                        Group = "F"
                End Select
            Case 1
                If LevelE <> "S2" Then
                    ' With LevelEST S1 the two rows start at the original numberYear, so ndrA must
                    ' hold at least numberYears + 2 rows; numberYears 3, for example, reads rows 3
                    ' and 4.
                    If LevelEST = "S1" Then
                        For i2 = numberYears To numberYears + numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i2).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            i = i + a(0).Item("Score")
                        Next
                    Else
                        ' Any other LevelEST reads rows 0 and 1 of ndrA; unlike checkS1 there is
                        ' no count check, so fewer than two rows makes the index fail.
                        For i2 = 0 To numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i2).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            i = i + a(0).Item("Score")
                        Next
                    End If

                    ' Scores 2 and 0 average 1, giving Group F and YearLevel 2; scores 0 and 1
                    ' average 0.5, giving Group N and YearLevel 3.
                    i = (i / 2)
                    If i >= 1 Then
                        Group = "F"
                        YearLevel = 2
                    ElseIf i < 0 Then
                        Group = "S"
                        YearLevel = 4
                    Else
                        Group = "N"
                        YearLevel = 3
                    End If
                Else
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 2
                For i2 = 1 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i2).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    i = i + c(0).Item("Score")
                Next
                i = (i / 2)
                ' Because i is a Double, an odd sum averages to a half such as -0.5, matches no
                ' case and leaves Detail unchanged.
                Select Case i
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                Group = "S"
            Case 3
                ' Four years: rows 2 and 3 of ndr are summed, and Group is S whatever the average.
                For i2 = 2 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i2).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    i = i + c(0).Item("Score")
                Next
                i = (i / 2)
                Select Case i
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                Group = "S"
        End Select
    End Sub
    ''' <summary>
    ''' Handles level S3. Any level other than S3 is forced to numberYear 3, that is Case 2, which
    ''' averages three rows of ndrA over three rather than halving two.
    ''' </summary>
    Public Sub checkS3(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim a() As DataRow
        Dim c() As DataRow
        Dim i As Integer
        ' Double, so averages keep their fractions and are never rounded.
        Dim ScoreOnes As Double
        Dim numberYears As Integer = numberYear
        ' YearLevel starts at 0, so only the Case 2 averaging path hands back a nonzero value.
        YearLevel = 0
        If LevelE = "S3" Then
            numberYear = numberYear
        Else
            ' Makes numberYear - 1 equal 2 for any level other than S3.
            numberYear = 3
        End If
        Select Case numberYear - 1
            Case 0
                ' A grade other than B, BA or A leaves Detail and Group unchanged.
                Select Case ndr(0).Item("Grade")
                    Case "B"
                        Detail = ForPromotion & "A"
                        Group = "F"
                    Case "BA"
                        Detail = ForPromotion & "BA or A"
                        Group = "F"
                    Case "A"
                        Detail = ForPromotion & "B or BA or A"
                        Group = "F"
                End Select
            Case 1
                If LevelE <> "S3" Then
                    If LevelEST = "S1" Then
                        If Group = "F" Then
                            For i = 0 To 2 + numberYear - 1
                                a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                                ScoreOnes = ScoreOnes + a(0).Item("Score")
                            Next
                        Else
                            For i = 3 To 3 + numberYear - 1
                                a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                                ScoreOnes = ScoreOnes + a(0).Item("Score")
                            Next

                        End If

                    Else
                        For i = 0 To numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    End If
                    ScoreOnes = (ScoreOnes / 2)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"

                    Else
                        Group = "N"

                    End If
                Else
                    ' LevelE S3 with two years offers all three grades with Group N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 2
                If LevelE <> "S3" Then
                    If LevelEST = "S1" Then
                        ' Reads three rows of ndrA starting at the original numberYear;
                        ' numberYears 2 reads rows 2, 3 and 4. The S1 and S2 loops are the same,
                        ' and any other LevelEST adds nothing.
                        For i = numberYears To numberYears + numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    ElseIf LevelEST = "S2" Then
                        For i = numberYears To numberYears + numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    End If
                    ' Divides by three: scores 1, 1, 1 give 1, Group F, YearLevel 3. Scores 1, 0,
                    ' 0 give 0.33, Group N, YearLevel 4. Scores 0, 0, -1 give -0.33, Group S,
                    ' YearLevel 5. A LevelEST other than S1 or S2 leaves the sum at 0 and so gives
                    ' N.
                    ScoreOnes = (ScoreOnes / numberYear)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                        YearLevel = 3
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"
                        YearLevel = 5
                    Else
                        Group = "N"
                        YearLevel = 4
                    End If
                Else
                    ' Reached when LevelE is S3 and numberYear is 3.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                If LevelE <> "S3" Then
                    ScoreOnes = (ScoreOnes / 2)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"

                    Else
                        Group = "N"
                    End If
                Else
                    ' LevelE S3 with four years offers all three grades with Group N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 4
                ' Five years: rows 2 to 4 of ndr are summed but divided by two, so three scores of
                ' 1 give 1.5, match no case and leave Detail unchanged.
                For i = 2 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    ScoreOnes = ScoreOnes + c(0).Item("Score")
                Next
                ScoreOnes = (ScoreOnes / 2)
                Select Case ScoreOnes
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                ' Group is S whether or not Detail was set.
                Group = "S"
        End Select
    End Sub
    ''' <summary>
    ''' Level S4 version. Every LevelE other than S4 goes through Case 2, which averages grades from ndrA.
    ''' </summary>
    Public Sub checkS4(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim a() As DataRow
        Dim c() As DataRow
        Dim i As Integer
        ' Integer, unlike checkS3, so each division here is rounded to a whole number with ties
        ' going to the even value.
        Dim ScoreOnes As Integer
        Dim numberYears As Integer = numberYear
        ' Reset so that only the Case 2 averaging path returns a nonzero YearLevel.
        YearLevel = 0
        If LevelE = "S4" Then
            numberYear = numberYear
        Else
            ' Away from S4, this forces Case 2, the path that averages grades from ndrA.
            numberYear = 3
        End If
        Select Case numberYear - 1
            Case 0
                ' A grade other than B, BA or A leaves Detail and Group unchanged.
                Select Case ndr(0).Item("Grade")
                    Case "B"
                        Detail = ForPromotion & "A"
                        Group = "F"
                    Case "BA"
                        Detail = ForPromotion & "BA or A"
                        Group = "F"
                    Case "A"
                        Detail = ForPromotion & "B or BA or A"
                        Group = "F"
                End Select
            Case 1
                If LevelE <> "S4" Then
                    If LevelEST = "S1" Then
                        If Group = "F" Then
                            For i = 0 To 2 + numberYear - 1
                                a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                                ScoreOnes = ScoreOnes + a(0).Item("Score")
                            Next
                        Else
                            For i = 3 To 3 + numberYear - 1
                                a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                                ScoreOnes = ScoreOnes + a(0).Item("Score")
                            Next

                        End If

                    Else
                        For i = 0 To numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    End If
                    ScoreOnes = (ScoreOnes / 2)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"

                    Else
                        Group = "N"

                    End If
                Else
                    ' LevelE S4 with two years offers all three grades with Group N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 2
                If LevelE <> "S4" Then
                    If LevelEST = "S1" Then
                        ' Three rows of ndrA starting at the original numberYear; the S2 loop
                        ' below is the same, and any other LevelEST leaves the sum at 0 and so
                        ' gives N.
                        For i = numberYears To numberYears + numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    ElseIf LevelEST = "S2" Then
                        For i = numberYears To numberYears + numberYear - 1
                            a = ds.Tables("gradepromotion").Select("grade='" & ndrA(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                            ScoreOnes = ScoreOnes + a(0).Item("Score")
                        Next
                    End If
                    ' Rounding moves the thresholds compared with checkS3. Scores 1, 1, 0 give
                    ' 0.67, rounded to 1: Group F, YearLevel 5. Scores 1, 0, 0 give 0.33, rounded
                    ' to 0: Group N, YearLevel 6. Scores 0, -1, -1 give -0.67, rounded to -1:
                    ' Group S, YearLevel 7.
                    ScoreOnes = (ScoreOnes / numberYear)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                        YearLevel = 5
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"
                        YearLevel = 7
                    Else
                        Group = "N"
                        YearLevel = 6
                    End If
                Else
                    ' Reached when LevelE is S4 and numberYear is 3.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                If LevelE <> "S4" Then
                    ScoreOnes = (ScoreOnes / numberYear)
                    If ScoreOnes >= 1 Then
                        Group = "F"
                        YearLevel = 5
                    ElseIf ScoreOnes < 0 Then
                        Group = "S"
                        YearLevel = 7
                    Else
                        Group = "N"
                        YearLevel = 6
                    End If
                Else
                    ' LevelE S4 with four years offers all three grades with Group N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 4
                ' Five years: rows 2 to 4 of ndr are summed, then halved and rounded. Three scores
                ' of 1 give 1.5, rounded to 2, so no case matches and Detail is unchanged. A sum
                ' of -1 gives -0.5, rounded to 0, so all three grades are offered.
                For i = 2 To numberYear - 1
                    c = ds.Tables("gradepromotion").Select("grade='" & ndr(i).Item("Grade").ToString.Replace("(", "").Replace(")", "") & "'")
                    ScoreOnes = ScoreOnes + c(0).Item("Score")
                Next
                ScoreOnes = (ScoreOnes / 2)
                Select Case ScoreOnes
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select

                ' Group is S whether or not Detail was set.
                Group = "S"
        End Select
    End Sub

End Class
