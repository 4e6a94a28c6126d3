' Fills one output row from a source array by copying fields into an output array, with one method
' per output layout. The first three methods read Tax91 and write Tax91E. The others read Tax91_61
' and write Tax91E_61. All four arrays are shared form-level fields, so the source must already
' hold the current record before a method runs. Each method overwrites only the slots it names, so
' every other slot keeps what an earlier call left there. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmDiskTax91
    Inherits Form

    ''' <summary>
    ''' Builds the longest Tax91E layout. Slots 1 to 3 are blank, so source 1 lands in slot 4, and
    ''' the row ends with a flag pair in slots 68 and 69. Slots 66 and 67 are not written here.
    ''' </summary>
    Private Sub ExportExcel2556()
        ''data kuai 1 info
        Tax91E(1) = ""
        Tax91E(2) = ""
        Tax91E(3) = ""


        Tax91E(4) = Tax91(1) 'TIN
        'DateTime =month(month-1)
        Tax91E(5) = Tax91(2)
        Tax91E(6) = Tax91(3)
        Tax91E(7) = Tax91(4)


        ' Only the codes 0, 1 and 2 are copied. Any other value leaves slot 8 untouched, so it
        ' keeps whatever the previous record put there, because the array is shared.
        Select Case Tax91(5)
            Case 0
                Tax91E(8) = 0
                Exit Select
            Case 1
                Tax91E(8) = 1
                Exit Select
            Case 2
                Tax91E(8) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E(9) = Tax91(6)
        Tax91E(10) = Tax91(7)
        Tax91E(11) = Tax91(8)
        Tax91E(12) = Tax91(9)
        Tax91E(13) = Tax91(10)
        Tax91E(14) = Tax91(11)
        ' Source 19 is pulled ahead of sources 12 to 18 so it sits with the identity fields;
        ' sources 12 to 15 are placed further down.
        Tax91E(15) = Tax91(19)

        'date effected


        ' ''data kuai 2 budget
        Tax91E(16) = ""
        Tax91E(17) = ""

        ' This block takes sources 13, 20, 21 and 57 out of sequence.
        Tax91E(18) = Tax91(13)
        Tax91E(19) = Tax91(20) '(38) bonus
        Tax91E(20) = Tax91(21)
        ' Because source 57 is used here, the later run goes from source 56 straight to 58.
        Tax91E(21) = Tax91(57) 'ลดหย่อน

        ''data kuai 3 shift inchome

        Tax91E(22) = Tax91(12) '(12)
        Tax91E(23) = Tax91(22) '(25)
        Tax91E(24) = Tax91(23) '(26)
        Tax91E(25) = Tax91(24) '(27)
        Tax91E(26) = Tax91(25)
        Tax91E(27) = Tax91(26)
        Tax91E(28) = Tax91(27)
        Tax91E(29) = Tax91(28)
        Tax91E(30) = Tax91(29)
        Tax91E(31) = Tax91(30)

        Tax91E(32) = Tax91(31)
        Tax91E(33) = Tax91(32)
        Tax91E(34) = Tax91(33) '(33) OVERTIME
        Tax91E(35) = Tax91(34)
        Tax91E(36) = Tax91(35)
        Tax91E(37) = Tax91(36)
        Tax91E(38) = Tax91(37)
        Tax91E(39) = Tax91(38) '(38)
        Tax91E(40) = Tax91(39)

        Tax91E(41) = Tax91(40)
        Tax91E(42) = Tax91(41)
        Tax91E(43) = Tax91(42)
        Tax91E(44) = Tax91(43)
        Tax91E(45) = Tax91(44)
        Tax91E(46) = Tax91(45)
        Tax91E(47) = Tax91(46)
        Tax91E(48) = Tax91(47)
        Tax91E(49) = Tax91(48)
        Tax91E(50) = Tax91(49)

        Tax91E(51) = Tax91(50)
        Tax91E(52) = Tax91(51)
        Tax91E(53) = Tax91(52)
        Tax91E(54) = Tax91(53)
        Tax91E(55) = Tax91(54)
        Tax91E(56) = Tax91(55)
        Tax91E(57) = Tax91(56)
        ' From slot 58 the indices match again, since source 57 was already used. Source 14 then
        ' goes into slot 62, which pushes sources 62 and 63 to slots 63 and 64.
        Tax91E(58) = Tax91(58)
        Tax91E(59) = Tax91(59)
        Tax91E(60) = Tax91(60)
        Tax91E(61) = Tax91(61)
        Tax91E(62) = Tax91(14)
        Tax91E(63) = Tax91(62)
        Tax91E(64) = Tax91(63)

        Tax91E(65) = Tax91(15)

        ' Derives a three-way flag. It is 1 when source 18 is 1. When source 18 is 0, it is 2 if
        ' source 17 is greater, e.g. source 17 = 3 gives 2, and 0 otherwise, e.g. source 17 = 0
        ' gives 0. Any other source 18 leaves slot 68 as it was.
        Select Case Tax91(18)
            Case 1
                Tax91E(68) = 1
                Exit Select
            Case 0
                If Tax91(17) > Tax91(18) Then
                    Tax91E(68) = 2
                Else
                    Tax91E(68) = 0
                End If
                Exit Select
            Case Else
                Exit Select
        End Select

        ' Slot 69 is 1 only when slot 68 is exactly 1, so flags 0 and 2 both give 0. This check
        ' reads slot 68 rather than source 18, so a value left in slot 68 by an earlier record is
        ' carried through too.
        If Tax91E(68) = 1 Then
            Tax91E(69) = 1
        Else
            Tax91E(69) = 0
        End If
    End Sub

    ''' <summary>
    ''' Uses the same mapping as ExportExcel2556 but with two leading blanks instead of three, so
    ''' each slot moves down by one. Sources 55 and 60 are left out, and the flag pair ends at slots
    ''' 65 and 66.
    ''' </summary>
    Private Sub ExportExcel2558()
        ''data kuai 1 info
        Tax91E(1) = ""
        Tax91E(2) = ""

        Tax91E(3) = Tax91(1) 'TIN
        'DateTime =month(month-1)
        Tax91E(4) = Tax91(2)
        Tax91E(5) = Tax91(3)
        Tax91E(6) = Tax91(4)

        ' The same 0/1/2 copy; any other code leaves slot 7 holding its previous value.
        Select Case Tax91(5)
            Case 0
                Tax91E(7) = 0
                Exit Select
            Case 1
                Tax91E(7) = 1
                Exit Select
            Case 2
                Tax91E(7) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E(8) = Tax91(6)
        Tax91E(9) = Tax91(7)
        Tax91E(10) = Tax91(8)
        Tax91E(11) = Tax91(9)
        Tax91E(12) = Tax91(10)
        Tax91E(13) = Tax91(11)
        Tax91E(14) = Tax91(19)

        'date effected


        ' ''data kuai 2 budget
        Tax91E(15) = ""
        Tax91E(16) = ""

        Tax91E(17) = Tax91(13)
        Tax91E(18) = Tax91(20) '(38) bonus
        Tax91E(19) = Tax91(21)
        Tax91E(20) = Tax91(57) 'ลดหย่อน

        ''data kuai 3 shift inchome

        Tax91E(21) = Tax91(12) '(12)
        Tax91E(22) = Tax91(22) '(25)
        Tax91E(23) = Tax91(23) '(26)
        Tax91E(24) = Tax91(24) '(27)
        Tax91E(25) = Tax91(25)
        Tax91E(26) = Tax91(26)
        Tax91E(27) = Tax91(27)
        Tax91E(28) = Tax91(28)
        Tax91E(29) = Tax91(29)
        Tax91E(30) = Tax91(30)

        Tax91E(31) = Tax91(31)
        Tax91E(32) = Tax91(32)
        Tax91E(33) = Tax91(33) '(33) OVERTIME
        Tax91E(34) = Tax91(34)
        Tax91E(35) = Tax91(35)
        Tax91E(36) = Tax91(36)
        Tax91E(37) = Tax91(37)
        Tax91E(38) = Tax91(38) '(38)
        Tax91E(39) = Tax91(39)

        Tax91E(40) = Tax91(40)
        Tax91E(41) = Tax91(41)
        Tax91E(42) = Tax91(42)
        Tax91E(43) = Tax91(43)
        Tax91E(44) = Tax91(44)
        Tax91E(45) = Tax91(45)
        Tax91E(46) = Tax91(46)
        Tax91E(47) = Tax91(47)
        Tax91E(48) = Tax91(48)
        Tax91E(49) = Tax91(49)

        Tax91E(50) = Tax91(50)
        Tax91E(51) = Tax91(51)
        Tax91E(52) = Tax91(52)
        Tax91E(53) = Tax91(53)
        Tax91E(54) = Tax91(54)
        ' Source 55 is skipped here and source 60 below, so from this point the output and source
        ' indices no longer differ by a fixed amount.
        Tax91E(55) = Tax91(56)
        Tax91E(56) = Tax91(58)
        Tax91E(57) = Tax91(59)
        Tax91E(58) = Tax91(61)
        Tax91E(59) = Tax91(14)
        Tax91E(60) = Tax91(62)
        Tax91E(61) = Tax91(63)

        ' Slots 63 and 64 repeat the values already placed in slots 61 and 62, which are sources
        ' 63 and 15.
        Tax91E(62) = Tax91(15)
        Tax91E(63) = Tax91(63)
        Tax91E(64) = Tax91(15)

        ' The same flag rule as ExportExcel2556, written into slot 65. Slot 66 becomes 1 only when
        ' slot 65 is 1.
        Select Case Tax91(18)
            Case 1
                Tax91E(65) = 1
                Exit Select
            Case 0
                If Tax91(17) > Tax91(18) Then
                    Tax91E(65) = 2
                Else
                    Tax91E(65) = 0
                End If
                Exit Select
            Case Else
                Exit Select
        End Select

        If Tax91E(65) = 1 Then
            Tax91E(66) = 1
        Else
            Tax91E(66) = 0
        End If
    End Sub

    ''' <summary>
    ''' Follows ExportExcel2558's positions but reorders the block around slots 27 to 31 and writes
    ''' blanks into slots 30, 46 and 55. Sources 28, 32, 55 and 60 are not copied, and the flag pair
    ''' moves to slots 66 and 67.
    ''' </summary>
    Private Sub ExportExcel2560()
        ''data kuai 1 info
        Tax91E(1) = ""
        Tax91E(2) = ""

        Tax91E(3) = Tax91(1) 'TIN
        'DateTime =month(month-1)
        Tax91E(4) = Tax91(2)
        Tax91E(5) = Tax91(3)
        Tax91E(6) = Tax91(4)

        Select Case Tax91(5)
            Case 0
                Tax91E(7) = 0
                Exit Select
            Case 1
                Tax91E(7) = 1
                Exit Select
            Case 2
                Tax91E(7) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E(8) = Tax91(6)
        Tax91E(9) = Tax91(7)
        Tax91E(10) = Tax91(8)
        Tax91E(11) = Tax91(9)
        Tax91E(12) = Tax91(10)
        Tax91E(13) = Tax91(11)
        Tax91E(14) = Tax91(19)

        'date effected


        ' ''data kuai 2 budget
        Tax91E(15) = ""
        Tax91E(16) = ""

        Tax91E(17) = Tax91(13)
        Tax91E(18) = Tax91(20) '(38) bonus
        Tax91E(19) = Tax91(21)
        Tax91E(20) = Tax91(57) 'ลดหย่อน

        ''data kuai 3 shift inchome

        Tax91E(21) = Tax91(12) '(12)
        Tax91E(22) = Tax91(22) '(25)
        Tax91E(23) = Tax91(23) '(26)
        Tax91E(24) = Tax91(24) '(27)
        Tax91E(25) = Tax91(25)
        Tax91E(26) = Tax91(26)
        ' Sources 29 to 31 move up two slots, and source 27 is placed after them at slot 31.
        Tax91E(27) = Tax91(29)
        Tax91E(28) = Tax91(30)
        Tax91E(29) = Tax91(31)
        Tax91E(30) = ""

        Tax91E(31) = Tax91(27)
        ' From here each output slot is one below its source index, until the blank at slot 46
        ' brings them level again.
        Tax91E(32) = Tax91(33) '(33) OVERTIME
        Tax91E(33) = Tax91(34)
        Tax91E(34) = Tax91(35)
        Tax91E(35) = Tax91(36)
        Tax91E(36) = Tax91(37)
        Tax91E(37) = Tax91(38) '(38)
        Tax91E(38) = Tax91(39)

        Tax91E(39) = Tax91(40)
        Tax91E(40) = Tax91(41)
        Tax91E(41) = Tax91(42)
        Tax91E(42) = Tax91(43)
        Tax91E(43) = Tax91(44)
        Tax91E(44) = Tax91(45)
        Tax91E(45) = Tax91(46)
        Tax91E(46) = ""
        Tax91E(47) = Tax91(47)
        Tax91E(48) = Tax91(48)

        Tax91E(49) = Tax91(49)
        Tax91E(50) = Tax91(50)
        Tax91E(51) = Tax91(51)
        Tax91E(52) = Tax91(52)
        Tax91E(53) = Tax91(53)
        Tax91E(54) = Tax91(54)
        ' Blank where source 55 would sit; the row continues with source 56 in slot 56.
        Tax91E(55) = ""
        Tax91E(56) = Tax91(56)
        Tax91E(57) = Tax91(58)
        Tax91E(58) = Tax91(59)
        Tax91E(59) = Tax91(61)
        Tax91E(60) = Tax91(14)
        Tax91E(61) = Tax91(62)
        Tax91E(62) = Tax91(63)

        Tax91E(63) = Tax91(15)
        Tax91E(64) = Tax91(63)
        Tax91E(65) = Tax91(15)

        ' The same flag rule, written into slot 66; slot 67 is 1 only when slot 66 is 1.
        Select Case Tax91(18)
            Case 1
                Tax91E(66) = 1
                Exit Select
            Case 0
                If Tax91(17) > Tax91(18) Then
                    Tax91E(66) = 2
                Else
                    Tax91E(66) = 0
                End If
                Exit Select
            Case Else
                Exit Select
        End Select

        If Tax91E(66) = 1 Then
            Tax91E(67) = 1
        Else
            Tax91E(67) = 0
        End If
    End Sub

    ''' <summary>
    ''' Works on the separate Tax91_61 and Tax91E_61 arrays with a different arrangement. Identity
    ''' fields fill slots 3 to 19, then a deduction block with fixed blanks, then the income run and
    ''' a summed slot 63. A single flag goes in slot 69, with no second slot derived from it.
    ''' </summary>
    Private Sub ExportExcel2561()
        ''data kuai 1 info
        Tax91E_61(1) = ""
        Tax91E_61(2) = ""
        Tax91E_61(3) = Tax91_61(1)  'TIN
        'DateTime =month(month-1)
        Tax91E_61(4) = Tax91_61(2)
        Tax91E_61(5) = Tax91_61(3)
        Tax91E_61(6) = Tax91_61(4)

        ' Codes other than 0, 1 and 2 leave slot 7 as it was.
        Select Case Tax91_61(5)
            Case 0
                Tax91E_61(7) = 0
                Exit Select
            Case 1
                Tax91E_61(7) = 1
                Exit Select
            Case 2
                Tax91E_61(7) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E_61(8) = Tax91_61(6)
        Tax91E_61(9) = Tax91_61(7)
        Tax91E_61(10) = Tax91_61(8)
        Tax91E_61(11) = Tax91_61(9)
        Tax91E_61(12) = Tax91_61(10)
        Tax91E_61(13) = Tax91_61(11)
        ' Source 59 is taken here, and source 15 is written twice, into slots 16 and 18, alongside
        ' sources 14 and 63.
        Tax91E_61(14) = Tax91_61(59)
        'date effected
        Tax91E_61(15) = Tax91_61(14)
        Tax91E_61(16) = Tax91_61(15)
        Tax91E_61(17) = Tax91_61(63)
        Tax91E_61(18) = Tax91_61(15)
        Tax91E_61(19) = Tax91_61(19)

        ''data kuai 2 budget
        Tax91E_61(20) = ""
        Tax91E_61(21) = ""

        ' Sources 22 and 28 to 31 fill slots 22 to 26. Slots 27 to 30 are written blank, and
        ' source 32 closes the block.
        Tax91E_61(22) = Tax91_61(22)  'lworkPermit
        Tax91E_61(23) = Tax91_61(28)
        Tax91E_61(24) = Tax91_61(29)
        Tax91E_61(25) = Tax91_61(30)
        Tax91E_61(26) = Tax91_61(31) 'ลดหย่อน กู้บ้าน
        Tax91E_61(27) = "" ' สปส
        Tax91E_61(28) = "" 'กบข
        Tax91E_61(29) = "" 'ปาระกอบ
        Tax91E_61(30) = "" 'ลดหย่อน son
        Tax91E_61(31) = Tax91_61(32)
        ' ''data kuai 3 shift inchome
        Tax91E_61(32) = Tax91_61(23)
        Tax91E_61(33) = Tax91_61(24) '(25)
        Tax91E_61(34) = Tax91_61(25) '(26)
        Tax91E_61(35) = Tax91_61(26) '(27)
        Tax91E_61(36) = "" 'ประกัน
        Tax91E_61(37) = "" 'Taxพฟบ
        Tax91E_61(38) = Tax91_61(27) 'Employee actual salary
        Tax91E_61(39) = Tax91_61(33) 'พนักงาน
        Tax91E_61(40) = Tax91_61(34) '(33) OVERTIME
        Tax91E_61(41) = Tax91_61(35)
        Tax91E_61(42) = Tax91_61(36)
        Tax91E_61(43) = Tax91_61(37)
        Tax91E_61(44) = Tax91_61(38)
        Tax91E_61(45) = Tax91_61(39) '(38)
        Tax91E_61(46) = Tax91_61(40)
        Tax91E_61(47) = Tax91_61(41)
        Tax91E_61(48) = Tax91_61(42)
        Tax91E_61(49) = Tax91_61(43)
        Tax91E_61(50) = Tax91_61(44)
        Tax91E_61(51) = Tax91_61(45)
        Tax91E_61(52) = Tax91_61(46)
        Tax91E_61(53) = Tax91_61(47)
        ' Source 64 is inserted between sources 47 and 48, so the run resumes at slot 55 and the
        ' gap widens to seven, ending with source 54 in slot 61.
        Tax91E_61(54) = Tax91_61(64)
        Tax91E_61(55) = Tax91_61(48) 'B-
        Tax91E_61(56) = Tax91_61(49) 'Bank Pass Book Number
        Tax91E_61(57) = Tax91_61(50)
        Tax91E_61(58) = Tax91_61(51)
        Tax91E_61(59) = Tax91_61(52)
        Tax91E_61(60) = Tax91_61(53)
        Tax91E_61(61) = Tax91_61(54)
        Tax91E_61(62) = ""
        ' Val reads each value from its leading numeric text and gives 0 when there is none, so an
        ' empty or non-numeric field adds nothing. For example, 1200 and 300.5 give 1500.5, and
        ' 1200 with an empty field gives 1200. Source 55 is not copied on its own.
        Tax91E_61(63) = Val(Tax91_61(65)) + Val(Tax91_61(66))
        Tax91E_61(64) = Tax91_61(56)

        ' The tail repeats sources already placed, 11 from slot 13 and 63 from slot 17, and adds
        ' sources 21 and 62.
        Tax91E_61(65) = Tax91_61(11) '(65)
        Tax91E_61(66) = Tax91_61(21) '(69)
        Tax91E_61(67) = Tax91_61(62)
        Tax91E_61(68) = Tax91_61(63)

        ' The same three-way rule as the Tax91E layouts, applied to source 17 and 18 and written
        ' into slot 69.
        Select Case Tax91_61(18)
            Case 1
                Tax91E_61(69) = 1
                Exit Select
            Case 0
                If Tax91_61(17) > Tax91_61(18) Then
                    Tax91E_61(69) = 2
                Else
                    Tax91E_61(69) = 0
                End If
                Exit Select
            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Matches ExportExcel2561 through slot 64, except that slots 20 and 21 get numeric 0 instead
    ''' of empty strings. It writes nothing to slots 65 to 69, so those keep whatever an earlier
    ''' call stored there.
    ''' </summary>
    Private Sub ExportExcel2563()
        ''data kuai 1 info
        Tax91E_61(1) = ""
        Tax91E_61(2) = ""
        Tax91E_61(3) = Tax91_61(1)  'TIN
        'DateTime =month(month-1)
        Tax91E_61(4) = Tax91_61(2)
        Tax91E_61(5) = Tax91_61(3)
        Tax91E_61(6) = Tax91_61(4)

        ' Codes other than 0, 1 and 2 leave slot 7 as it was.
        Select Case Tax91_61(5)
            Case 0
                Tax91E_61(7) = 0
                Exit Select
            Case 1
                Tax91E_61(7) = 1
                Exit Select
            Case 2
                Tax91E_61(7) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E_61(8) = Tax91_61(6)
        Tax91E_61(9) = Tax91_61(7)
        Tax91E_61(10) = Tax91_61(8)
        Tax91E_61(11) = Tax91_61(9)
        Tax91E_61(12) = Tax91_61(10)
        Tax91E_61(13) = Tax91_61(11)
        Tax91E_61(14) = Tax91_61(59)
        'date effected
        Tax91E_61(15) = Tax91_61(14)
        Tax91E_61(16) = Tax91_61(15)
        Tax91E_61(17) = Tax91_61(63)
        Tax91E_61(18) = Tax91_61(15)
        Tax91E_61(19) = Tax91_61(19)

        ''data kuai 2 budget
        Tax91E_61(20) = 0
        Tax91E_61(21) = 0

        Tax91E_61(22) = Tax91_61(22)  'lworkPermit
        Tax91E_61(23) = Tax91_61(28)
        Tax91E_61(24) = Tax91_61(29)
        Tax91E_61(25) = Tax91_61(30)
        Tax91E_61(26) = Tax91_61(31) 'ลดหย่อน กู้บ้าน
        Tax91E_61(27) = "" ' สปส
        Tax91E_61(28) = "" 'กบข
        Tax91E_61(29) = "" 'ปาระกอบ
        Tax91E_61(30) = "" 'ลดหย่อน son
        Tax91E_61(31) = Tax91_61(32)
        ' ''data kuai 3 shift inchome
        Tax91E_61(32) = Tax91_61(23)
        Tax91E_61(33) = Tax91_61(24) '(25)
        Tax91E_61(34) = Tax91_61(25) '(26)
        Tax91E_61(35) = Tax91_61(26) '(27)
        Tax91E_61(36) = "" 'ประกัน
        Tax91E_61(37) = "" 'Taxพฟบ
        Tax91E_61(38) = Tax91_61(27) 'Employee actual salary
        Tax91E_61(39) = Tax91_61(33) 'พนักงาน
        Tax91E_61(40) = Tax91_61(34) '(33) OVERTIME
        Tax91E_61(41) = Tax91_61(35)
        Tax91E_61(42) = Tax91_61(36)
        Tax91E_61(43) = Tax91_61(37)
        Tax91E_61(44) = Tax91_61(38)
        Tax91E_61(45) = Tax91_61(39) '(38)
        Tax91E_61(46) = Tax91_61(40)
        Tax91E_61(47) = Tax91_61(41)
        Tax91E_61(48) = Tax91_61(42)
        Tax91E_61(49) = Tax91_61(43)
        Tax91E_61(50) = Tax91_61(44)
        Tax91E_61(51) = Tax91_61(45)
        Tax91E_61(52) = Tax91_61(46)
        Tax91E_61(53) = Tax91_61(47)
        Tax91E_61(54) = Tax91_61(64)
        Tax91E_61(55) = Tax91_61(48) 'B-
        Tax91E_61(56) = Tax91_61(49) 'Bank Pass Book Number
        Tax91E_61(57) = Tax91_61(50)
        Tax91E_61(58) = Tax91_61(51)
        Tax91E_61(59) = Tax91_61(52)
        Tax91E_61(60) = Tax91_61(53)
        Tax91E_61(61) = Tax91_61(54)
        Tax91E_61(62) = ""
        ' The same Val sum as in ExportExcel2561: missing or non-numeric parts count as 0.
        Tax91E_61(63) = Val(Tax91_61(65)) + Val(Tax91_61(66))
        Tax91E_61(64) = Tax91_61(56)

    End Sub

    ''' <summary>
    ''' Same as ExportExcel2563 except that slot 18 takes source 18 instead of repeating source 15.
    ''' Slots 65 to 69 are likewise left unwritten.
    ''' </summary>
    Private Sub ExportExcel2564()
        ''data kuai 1 info
        Tax91E_61(1) = ""
        Tax91E_61(2) = ""
        Tax91E_61(3) = Tax91_61(1)  'TIN
        'DateTime =month(month-1)
        Tax91E_61(4) = Tax91_61(2)
        Tax91E_61(5) = Tax91_61(3)
        Tax91E_61(6) = Tax91_61(4)

        ' Codes other than 0, 1 and 2 leave slot 7 as it was.
        Select Case Tax91_61(5)
            Case 0
                Tax91E_61(7) = 0
                Exit Select
            Case 1
                Tax91E_61(7) = 1
                Exit Select
            Case 2
                Tax91E_61(7) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E_61(8) = Tax91_61(6)
        Tax91E_61(9) = Tax91_61(7)
        Tax91E_61(10) = Tax91_61(8)
        Tax91E_61(11) = Tax91_61(9)
        Tax91E_61(12) = Tax91_61(10)
        Tax91E_61(13) = Tax91_61(11)
        Tax91E_61(14) = Tax91_61(59)
        'date effected
        Tax91E_61(15) = Tax91_61(14)
        Tax91E_61(16) = Tax91_61(15)
        Tax91E_61(17) = Tax91_61(63)
        ' Source 18 here, where the other Tax91E_61 layouts repeat source 15.
        Tax91E_61(18) = Tax91_61(18)
        Tax91E_61(19) = Tax91_61(19)

        ''data kuai 2 budget
        Tax91E_61(20) = 0
        Tax91E_61(21) = 0

        Tax91E_61(22) = Tax91_61(22)  'lworkPermit
        Tax91E_61(23) = Tax91_61(28)
        Tax91E_61(24) = Tax91_61(29)
        Tax91E_61(25) = Tax91_61(30)
        Tax91E_61(26) = Tax91_61(31) 'ลดหย่อน กู้บ้าน
        Tax91E_61(27) = "" ' สปส
        Tax91E_61(28) = "" 'กบข
        Tax91E_61(29) = "" 'ปาระกอบ
        Tax91E_61(30) = "" 'ลดหย่อน son
        Tax91E_61(31) = Tax91_61(32)
        ' ''data kuai 3 shift inchome
        Tax91E_61(32) = Tax91_61(23)
        Tax91E_61(33) = Tax91_61(24) '(25)
        Tax91E_61(34) = Tax91_61(25) '(26)
        Tax91E_61(35) = Tax91_61(26) '(27)
        Tax91E_61(36) = "" 'ประกัน
        Tax91E_61(37) = "" 'Taxพฟบ
        Tax91E_61(38) = Tax91_61(27) 'Employee actual salary
        Tax91E_61(39) = Tax91_61(33) 'พนักงาน
        Tax91E_61(40) = Tax91_61(34) '(33) OVERTIME
        Tax91E_61(41) = Tax91_61(35)
        Tax91E_61(42) = Tax91_61(36)
        Tax91E_61(43) = Tax91_61(37)
        Tax91E_61(44) = Tax91_61(38)
        Tax91E_61(45) = Tax91_61(39) '(38)
        Tax91E_61(46) = Tax91_61(40)
        Tax91E_61(47) = Tax91_61(41)
        Tax91E_61(48) = Tax91_61(42)
        Tax91E_61(49) = Tax91_61(43)
        Tax91E_61(50) = Tax91_61(44)
        Tax91E_61(51) = Tax91_61(45)
        Tax91E_61(52) = Tax91_61(46)
        Tax91E_61(53) = Tax91_61(47)
        Tax91E_61(54) = Tax91_61(64)
        Tax91E_61(55) = Tax91_61(48) 'B-
        Tax91E_61(56) = Tax91_61(49) 'Bank Pass Book Number
        Tax91E_61(57) = Tax91_61(50)
        Tax91E_61(58) = Tax91_61(51)
        Tax91E_61(59) = Tax91_61(52)
        Tax91E_61(60) = Tax91_61(53)
        Tax91E_61(61) = Tax91_61(54)
        Tax91E_61(62) = ""
        ' Sums the two sources with Val, so an empty or non-numeric side counts as 0.
        Tax91E_61(63) = Val(Tax91_61(65)) + Val(Tax91_61(66))
        Tax91E_61(64) = Tax91_61(56)
    End Sub

    ''' <summary>
    ''' A twelve-slot layout on Tax91E_61 with one leading blank, so source 1 lands in slot 2. Only
    ''' slots 1 to 12 are written, so higher slots keep values from any earlier call that used a
    ''' longer layout.
    ''' </summary>
    Private Sub ExportExcel2563_Short()
        'data kuai 1 info
        Tax91E_61(1) = ""
        Tax91E_61(2) = Tax91_61(1)  'TIN

        'DateTime =month(month-1)
        Tax91E_61(3) = Tax91_61(2)
        Tax91E_61(4) = Tax91_61(3)
        Tax91E_61(5) = Tax91_61(4)

        ' Only 0, 1 and 2 are copied into slot 6; any other code leaves its previous value.
        Select Case Tax91_61(5)
            Case 0
                Tax91E_61(6) = 0
                Exit Select
            Case 1
                Tax91E_61(6) = 1
                Exit Select
            Case 2
                Tax91E_61(6) = 2
                Exit Select
            Case Else
                Exit Select
        End Select

        Tax91E_61(7) = Tax91_61(6)
        ' Sources 7, 9 and 10 are skipped, and source 15 is written to both slots 10 and 11.
        Tax91E_61(8) = Tax91_61(8)
        Tax91E_61(9) = Tax91_61(11)
        Tax91E_61(10) = Tax91_61(15)
        Tax91E_61(11) = Tax91_61(15)
        Tax91E_61(12) = Tax91_61(54)

    End Sub


End Class
