' Works out promotion advice for levels O1 to O4 from graded year rows. Each routine picks a
' branch from the year count. It maps each row's grade to a Score through the gradepromotion table
' of the form's dataset, averages those scores, and reports the result through the ByRef Detail,
' Group and YearLevel arguments. When LevelE is not the routine's own level, the year count is
' forced to 2 and the rows come from ndrA instead of ndr. Option Compare Text makes every grade
' and level comparison here case-insensitive, so "ba" matches "BA".
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Partial Public Class frmCheckPromotion
    Inherits System.Windows.Forms.Form

#Region "Check Promotion O1 - O4"
    ''' <summary>
    ''' Gives advice for an O1 check. ndr holds the O1 year rows from index 0, and ndrA is read only
    ''' when LevelE is some other level. Every branch writes Group, but Detail is written only in
    ''' some of them, so the caller's value can pass through unchanged. YearLevel is written only in
    ''' the averaged Case 2 path.
    ''' </summary>
    Public Sub checkO1(ByVal LevelE As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim setA, setB, setC As DataRow()
        Dim nyear As Integer = numberYear
        ' Any level other than O1 makes numberYear 2, so only Case 2 runs and its non-O1 branch
        ' scores ndrA.
        If LevelE = "O1" Then
            numberYear = numberYear
        Else
            numberYear = 2
        End If


        Select Case numberYear
            Case 1
                ' Grades are compared as stored, brackets included, so "(B)" does not match "B"
                ' and falls to the Else branch.
                If ndr(0).Item("Grade") = "B" Then
                    Detail = ForPromotion & "A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "BA" Then
                    Detail = ForPromotion & "BA or A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "A" Then
                    Detail = ForPromotion & "B or BA or A"
                    Group = "F"
                Else
                    Detail = "2 or 3 years Later, Level up"
                    Group = "N"
                End If
            Case 2
                ' Scores ndrA rows 0 and 1. This branch sets Group and YearLevel but not Detail.
                If Not LevelE = "O1" Then
                    Dim point As Integer
                    For i = 0 To numberYear - 1
                        ' Brackets are stripped so "(BA)" finds the row for BA. Score comes from
                        ' the first matching gradepromotion row. A grade with no match leaves setA
                        ' empty, and setA(0) then throws IndexOutOfRangeException.
                        setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                        point += setA(0)("Score")
                    Next
                    ' point is an Integer, so the Double quotient is rounded to even on
                    ' assignment. Sums of 3, 1 and -1 give 1.5 → 2, 0.5 → 0 and -0.5 → 0.
                    point = point / 2
                    ' An average of 1 or more gives F with YearLevel 2, a negative one gives S
                    ' with 4, and exactly 0 gives N with 3.
                    If point >= 1 Then
                        Group = "F" : YearLevel = 2
                    ElseIf point < 0 Then
                        Group = "S" : YearLevel = 4
                    Else
                        Group = "N" : YearLevel = 3
                    End If
                Else
                    ' Two O1 years give fixed advice and Group N, leaving YearLevel as passed in.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                Dim point As Integer
                ' Skips the first year's row and scores ndr rows 1 and 2.
                For i = 1 To numberYear - 1
                    setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setB(0)("Score")
                Next
                point = point / 2
                ' Only averages of 0, -1 and -2 choose a Detail. Any other value leaves Detail as
                ' passed in, while Group is still set to S.
                Select Case point
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select
                Group = "S"
            Case 4
                Dim point As Integer
                ' Scores ndr rows 2 and 3 for four years.
                For i = 2 To numberYear - 1
                    setC = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setC(0)("Score")
                Next
                point = point / 2
                Select Case point
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select
                Group = "S"
            ' Covers five or more years, and also zero or negative counts. Only ndr rows 0 and 1
            ' are scored. For example, scores -1 and -2 sum to -3, halving gives -1.5, which
            ' rounds to -2 and chooses "A".
            Case Else
                Dim point As Integer
                For i = 0 To 1
                    Dim setD As DataRow()
                    setD = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setD(0)("Score")
                Next
                point = point / 2
                Select Case point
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
    ''' Follows the checkO1 pattern for O2. LevelEST additionally chooses which ndrA rows are
    ''' averaged when another level is being checked.
    ''' </summary>
    Public Sub checkO2(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim setA, setB, setC As DataRow()
        Dim nyear As Integer = numberYear
        If LevelE = "O2" Then
            numberYear = numberYear
        Else
            numberYear = 2
        End If


        ' There is no Case Else, so a year count outside 1 to 4 leaves Detail, Group and YearLevel
        ' as the caller passed them.
        Select Case numberYear
            Case 1
                ' Unlike checkO1 there is no fallback branch here. A grade other than B, BA or A
                ' leaves Detail and Group unchanged.
                If ndr(0).Item("Grade") = "B" Then
                    Detail = ForPromotion & "A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "BA" Then
                    Detail = ForPromotion & "BA or A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "A" Then
                    Detail = ForPromotion & "B or BA or A"
                    Group = "F"
                End If
            Case 2
                If Not LevelE = "O2" Then
                    Dim point As Integer
                    ' With numberYear fixed at 2, an O1 LevelEST scores ndrA rows 2 and 3 (i runs
                    ' 2 to 3), while other levels score rows 0 and 1.
                    If LevelEST = "O1" Then
                        For i = numberYear To 2 + numberYear - 1
                            setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                    ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setA(0)("Score")
                        Next
                    Else
                        For i = 0 To numberYear - 1
                            setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                    ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setA(0)("Score")
                        Next
                    End If
                    ' Rounds to even like checkO1. Sums of 2, 1 and -1 become 1, 0 and 0, giving
                    ' F, N and N respectively.
                    point = point / 2
                    If point >= 1 Then
                        Group = "F" : YearLevel = 2
                    ElseIf point < 0 Then
                        Group = "S" : YearLevel = 4
                    Else
                        Group = "N" : YearLevel = 3
                    End If
                Else
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                Dim point As Integer
                ' Scores ndr rows 1 and 2 for three O2 years.
                For i = 1 To numberYear - 1
                    setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setB(0)("Score")
                Next
                point = point / 2
                Select Case point
                    Case 0
                        Detail = ForPromotion & "B or BA or A"
                    Case -1
                        Detail = ForPromotion & "BA or A"
                    Case -2
                        Detail = ForPromotion & "A"
                End Select
                Group = "S"
            Case 4
                Dim point As Integer
                ' Scores ndr rows 2 and 3 for four O2 years.
                For i = 2 To numberYear - 1
                    setC = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setC(0)("Score")
                Next
                point = point / 2
                Select Case point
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
    ''' Handles O3. Here Group is both input and output: the caller's incoming Group steers which
    ''' ndrA rows are scored before it is overwritten.
    ''' </summary>
    Public Sub checkO3(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim point As Integer
        ' YearLevel starts at 0, so every branch that does not assign it reports 0.
        YearLevel = 0
        Dim setA, setB, setC As DataRow()
        Dim nyear As Integer = numberYear
        If LevelE = "O3" Then
            numberYear = numberYear
        Else
            numberYear = 2
        End If


        ' There is no Case Else, so a year count above 5 or below 1 changes only YearLevel, which
        ' is already 0.
        Select Case numberYear
            Case 1
                If ndr(0).Item("Grade") = "B" Then
                    Detail = ForPromotion & "A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "BA" Then
                    Detail = ForPromotion & "BA or A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "A" Then
                    Detail = ForPromotion & "B or BA or A"
                    Group = "F"
                End If
            Case 2
                If Not LevelE = "O3" Then
                    If LevelEST = "O1" Then
                        ' Group is read before this routine assigns it. An incoming F scores ndrA
                        ' rows 0 to 3, and any other value scores rows 3 and 4.
                        If Group = "F" Then
                            For i = 0 To 2 + numberYear - 1
                                setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setA(0)("Score")
                            Next
                        Else
                            For i = 3 To 3 + numberYear - 1
                                setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setA(0)("Score")
                            Next
                        End If
                    Else
                        For i = 0 To numberYear - 1
                            setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                    ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setA(0)("Score")
                        Next
                    End If
                    ' The divisor matches the number of rows scored: 4 for an O1 LevelEST with
                    ' incoming F, otherwise 2. For example, scores 1, 1, 0 and 0 sum to 2, and 2/4
                    ' = 0.5 rounds to 0, giving N.
                    point = point / If(LevelEST = "O1" AndAlso Group = "F", 2 + numberYear, numberYear)
                    ' This path sets Group only, so Detail keeps the caller's value and YearLevel
                    ' stays 0.
                    If point >= 1 Then
                        Group = "F"
                    ElseIf point < 0 Then
                        Group = "S"
                    Else
                        Group = "N"
                    End If
                Else
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                If Not LevelE = "O3" Then
                    If LevelEST = "O1" Then
                        For i = nyear To nyear + numberYear - 1
                            setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setB(0)("Score")
                        Next
                    Else
                        If LevelEST = "O2" Then
                            For i = nyear To nyear + numberYear - 1
                                setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setB(0)("Score")
                            Next
                        Else


                        End If
                    End If
                    point = point / numberYear
                    If point >= 1 Then
                        Group = "F" : YearLevel = 3
                    ElseIf point < 0 Then
                        Group = "S" : YearLevel = 5
                    Else
                        Group = "N" : YearLevel = 4
                    End If
                Else
                    ' Fixed advice with Group N, and YearLevel stays at 0.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 4
                If Not LevelE = "O3" Then
                    If LevelEST = "O1" Then


                    Else


                    End If
                    point = point / 2
                    If point >= 1 Then
                        Group = "F"
                    ElseIf point < 0 Then
                        Group = "S"
                    Else
                        Group = "N"
                    End If
                Else
                    Detail = ForPromotion & "B or BA or A"
                    ' Same fixed advice as the three-year branch, again leaving YearLevel at 0.
                    Group = "N"
                End If
            Case 5
                ' For five years, ndr rows 2, 3 and 4 are summed and the total is halved. For
                ' example, scores -1, 0 and -1 sum to -2, which halves to -1 and chooses "BA or
                ' A".
                For i = 2 To numberYear - 1
                    setC = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setC(0)("Score")
                Next
                point = point / 2

                ' As in the other routines, only averages 0, -1 and -2 set Detail, while Group
                ' becomes S in every case.
                Select Case point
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
    ''' Mirrors checkO3 for O4. It reads the incoming Group the same way, but its three- and
    ''' four-year branches report different YearLevel numbers.
    ''' </summary>
    Public Sub checkO4(ByVal LevelE As String, ByVal LevelEST As String, ByVal numberYear As Integer, ByVal ndr() As DataRow, ByVal ndrA() As DataRow, ByVal ForPromotion As String, ByRef Detail As String, ByRef Group As String, ByRef YearLevel As Integer)
        Dim point As Integer
        YearLevel = 0
        Dim setA, setB, setC As DataRow()
        Dim nyear As Integer = numberYear

        If LevelE = "O4" Then
            numberYear = numberYear
        Else
            ' Levels other than O4 are forced to 2, so only Case 2 runs and reads from ndrA.
            numberYear = 2
        End If


        Select Case numberYear
            Case 1
                If ndr(0).Item("Grade") = "B" Then
                    Detail = ForPromotion & "A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "BA" Then
                    Detail = ForPromotion & "BA or A"
                    Group = "F"
                ElseIf ndr(0).Item("Grade") = "A" Then
                    Detail = ForPromotion & "B or BA or A"
                    Group = "F"
                End If
            Case 2
                If Not LevelE = "O4" Then
                    If LevelEST = "O1" Then
                        If Group = "F" Then
                            ' An incoming Group of F scores ndrA rows 0 to 3, and anything else
                            ' scores rows 3 and 4, as in checkO3.
                            For i = 0 To 2 + numberYear - 1
                                setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setA(0)("Score")
                            Next
                        Else
                            For i = 3 To 3 + numberYear - 1
                                setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setA(0)("Score")
                            Next
                        End If
                    Else
                        For i = 0 To numberYear - 1
                            setA = ds.Tables("gradepromotion").Select("grade='" & _
                                                                    ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setA(0)("Score")
                        Next
                    End If
                    ' With an O1 LevelEST and incoming F, the sum is averaged over 4 rows. For
                    ' example, scores 2, 1, 1 and 0 sum to 4, and 4/4 = 1 gives F.
                    point = point / If(LevelEST = "O1" AndAlso Group = "F", 2 + numberYear, numberYear)
                    ' Only Group is written here, so YearLevel keeps the 0 set at the top.
                    If point >= 1 Then
                        Group = "F"
                    ElseIf point < 0 Then
                        Group = "S"
                    Else
                        Group = "N"
                    End If
                Else
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 3
                If Not LevelE = "O4" Then
                    If LevelEST = "O1" Then
                        For i = nyear To nyear + numberYear - 1
                            setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                            point += setB(0)("Score")
                        Next
                    Else
                        If LevelEST = "O2" Then
                            For i = nyear To nyear + numberYear - 1
                                setB = ds.Tables("gradepromotion").Select("grade='" & _
                                                                        ndrA(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                                point += setB(0)("Score")
                            Next
                        Else


                        End If
                    End If
                    point = point / numberYear
                    If point >= 1 Then
                        ' Maps the average to YearLevel 5, 7 or 6 for F, S and N, whereas checkO3
                        ' uses 3, 5 and 4 here.
                        Group = "F" : YearLevel = 5
                    ElseIf point < 0 Then
                        Group = "S" : YearLevel = 7
                    Else
                        Group = "N" : YearLevel = 6
                    End If
                Else
                    ' Fixed advice with Group N for three O4 years, and YearLevel remains 0.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 4
                If Not LevelE = "O4" Then
                    If LevelEST = "O1" Then


                    Else


                    End If
                    point = point / numberYear
                    If point >= 1 Then
                        Group = "F" : YearLevel = 5
                    ElseIf point < 0 Then
                        Group = "S" : YearLevel = 7
                    Else
                        Group = "N" : YearLevel = 6
                    End If
                Else
                    ' Four O4 years also give fixed advice with Group N.
                    Detail = ForPromotion & "B or BA or A"
                    Group = "N"
                End If
            Case 5
                ' Scores ndr rows 2 to 4 and halves the sum. For example, scores 0, 0 and -1 give
                ' -0.5, which rounds to 0 and chooses "B or BA or A".
                For i = 2 To numberYear - 1
                    setC = ds.Tables("gradepromotion").Select("grade='" & _
                                                                ndr(i)("Grade").ToString().Replace("(", "").Replace(")", "") & "'")
                    point += setC(0)("Score")
                Next
                point = point / 2

                ' Averages other than 0, -1 and -2 leave Detail as the caller passed it.
                Select Case point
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
#End Region

End Class
