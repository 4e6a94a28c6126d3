' Fills the Tax91E array for the Excel export by copying Tax91 values into new positions, leaving
' unmapped slots as empty strings. Two coded fields are turned into numbers instead of being
' copied.
Option Compare Text

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel()

        ' Slots 1 to 3 are overwritten with empty strings, so nothing left from an earlier call
        ' remains there.
        Tax91E(1) = ""
        Tax91E(2) = ""
        Tax91E(3) = ""
        Tax91E(4) = Tax91(1)
        Tax91E(5) = Tax91(2)
        Tax91E(6) = Tax91(3)
        Tax91E(7) = Tax91(4)
        Tax91E(8) = Tax91(5)

        Dim Nationality As String
        Nationality = Tax91(6)
        ' Codes "0", "1" and "2" become 1, 2 and 3. Any other value leaves Tax91E(9) as it was
        ' before this call.
        If Nationality = "0" Then 'VietNam
            Tax91E(9) = 1
        ElseIf Nationality = "1" Then ' ForeignCountry
            Tax91E(9) = 2
        ElseIf Nationality = "2" Then
            Tax91E(9) = 3
        End If

        Tax91E(10) = Tax91(7)
        Tax91E(11) = Tax91(8)
        Tax91E(12) = Tax91(9)
        Tax91E(13) = Tax91(10)
        Tax91E(14) = Tax91(11)
        Tax91E(15) = Tax91(12)
        Tax91E(16) = Tax91(13)
        ' Source indices 14 to 17 are copied later into slots 53 to 59, and index 20 sets slot 63.
        Tax91E(17) = Tax91(21)
        Tax91E(18) = Tax91(22)
        Tax91E(19) = Tax91(23)
        Tax91E(20) = ""
        Tax91E(21) = ""
        Tax91E(22) = ""
        Tax91E(23) = ""
        Tax91E(24) = ""
        Tax91E(25) = ""
        Tax91E(26) = Tax91(25)
        Tax91E(27) = ""
        Tax91E(28) = Tax91(27)
        Tax91E(29) = ""
        ' Within source indices 29 to 36 each pair is swapped; for example, slot 31 takes
        ' Tax91(29).
        Tax91E(30) = Tax91(30)
        Tax91E(31) = Tax91(29)
        Tax91E(32) = Tax91(32)
        Tax91E(33) = Tax91(31)
        Tax91E(34) = Tax91(34)
        Tax91E(35) = Tax91(33)
        Tax91E(36) = Tax91(36)
        Tax91E(37) = Tax91(35)
        Tax91E(38) = Tax91(37)
        Tax91E(39) = Tax91(38)
        ' Tax91(34) and Tax91(36) are copied a second time here.
        Tax91E(40) = Tax91(34)
        Tax91E(41) = Tax91(36)
        Tax91E(42) = Tax91(39)
        Tax91E(43) = Tax91(42)
        Tax91E(44) = Tax91(43)
        Tax91E(45) = Tax91(44)
        Tax91E(46) = Tax91(45)
        Tax91E(47) = Tax91(46)
        Tax91E(48) = Tax91(47)
        Tax91E(49) = Tax91(48)
        Tax91E(50) = Tax91(49)
        Tax91E(51) = ""
        Tax91E(52) = ""
        Tax91E(53) = Tax91(14)
        Tax91E(54) = Tax91(15)
        Tax91E(55) = ""
        Tax91E(56) = Tax91(16)
        Tax91E(57) = ""
        Tax91E(58) = ""
        Tax91E(59) = Tax91(17)
        Tax91E(60) = ""
        Tax91E(61) = ""
        Tax91E(62) = ""

        Dim P16 As String
        P16 = Tax91(20)

        ' The order is reversed: "0" gives 2 and "1" gives 1. Any other value leaves slot 63
        ' unchanged.
        If P16 = "0" Then 'Income from salaries
            Tax91E(63) = 2
        ElseIf P16 = "1" Then ' Other incomes
            Tax91E(63) = 1
        End If

    End Sub

End Class
