' Fills the report object's formula slots for a two-part column layout from one configuration row,
' with columns 101 to 120 in one part and 201 to 220 in the other. For each column it either
' writes a value formula pair built by FindFC from the configured field, or, when the column's
' name marks it as a total-income or total-deduct column, blanks that pair and writes the figure
' from the first row of TmpTotalIncomeDeduct into a separate slot. It then writes a label formula
' for every column. FindFC leaves its results in the shared FC1 and FC2 fields, and each pair of
' formulas is read straight from them. Option Compare Text makes every name test below
' case-insensitive.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits Form

    ''' <summary>
    ''' Writes into fixed indexes of cry1.Formulas, so the report must expect each index under the
    ''' formula name written into it. Each entry is a string of the form name = formula text. It
    ''' needs drConfigReportPR to carry the NameT, NameE, field and fieldE columns for every
    ''' position it reads. Column 1nn uses key number 1 followed by n, so column 105 reads
    ''' Column15NameT and column 110 reads Column110NameT. When any column is a total column, the
    ''' TmpTotalIncomeDeduct table must exist in ds and hold at least one row, because Rows(0)
    ''' throws on an empty table.
    ''' </summary>
    Private Sub Reportcompare()


        ' Column 101 takes one of three paths: the total-income pair, the total-deduct pair, or an
        ' ordinary value pair from Column11field. Only the Thai name is tested for DBNull; the
        ' English name is read only once the Thai one is present.
        If Not IsDBNull(drConfigReportPR("Column11NameT")) Then
            ' Appending "" turns a DBNull English name into an empty string before Trim, so the
            ' comparison never sees DBNull. Because of Option Compare Text, "  total income " also
            ' matches once trimmed. Either the Thai label or the English label alone is enough.
            If Trim(drConfigReportPR("Column11NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column11NameE") & "") = "Total Income" Then
                ' In a total column the value formula and its companion become an empty string
                ' literal, and the figure goes to its own slot (214 here), named FCol101-1.
                cry1.Formulas(22) = "FCol101  =''"
                ' The total is joined to the formula as plain text, so a TotalIncome of 25000.5
                ' gives "FCol101-1  =25000.5". The digits follow the default conversion of the
                ' stored value. For columns 101 to 120 the total-income slots are 214, 215, … 223
                ' and then 225 to 234.
                cry1.Formulas(214) = "FCol101-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(23) = "FC101_1 = ''"
            ElseIf Trim(drConfigReportPR("Column11NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column11NameE") & "") = "Total Deduct" Then
                cry1.Formulas(22) = "FCol101  =''"
                ' For columns 101 to 120 the total-deduct slots run from 235 to 254, one per
                ' column in order.
                cry1.Formulas(235) = "FCol101-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(23) = "FC101_1 = ''"
            Else
                ' FindFC takes GetFCol1's result and leaves its output in FC1 and FC2. The two
                ' lines after it must read them before the next FindFC call, because every call
                ' overwrites both fields.
                FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
                ' For column 1nn the value slot is 22 + 2 × (nn − 1) and its companion is the next
                ' index. Column 101 uses 22 and 23, and column 105 uses 30 and 31.
                cry1.Formulas(22) = "FCol101  =" & FC1
                cry1.Formulas(23) = "FC101_1 = " & FC2
            End If
        Else
            ' With a DBNull Thai name, an English name of "Total Income" or "Total Deduct" is not
            ' consulted, so such a column is still filled as an ordinary value column.
            FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
            cry1.Formulas(22) = "FCol101  =" & FC1
            cry1.Formulas(23) = "FC101_1 = " & FC2
        End If
        ' As for column 101, a DBNull Thai name does not skip the column: the outer Else still
        ' fills both value slots from the configured field.
        If Not IsDBNull(drConfigReportPR("Column12NameT")) Then
            ' Column 102 reads the Column12 keys. It uses value slots 24 and 25, total-income slot
            ' 215 and total-deduct slot 236.
            If Trim(drConfigReportPR("Column12NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column12NameE") & "") = "Total Income" Then
                cry1.Formulas(24) = "FCol102  =''"
                cry1.Formulas(215) = "FCol102-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(25) = "FC102_1 = ''"
            ElseIf Trim(drConfigReportPR("Column12NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column12NameE") & "") = "Total Deduct" Then
                cry1.Formulas(24) = "FCol102  =''"
                cry1.Formulas(236) = "FCol102-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(25) = "FC102_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
                cry1.Formulas(24) = "FCol102  =" & FC1
                cry1.Formulas(25) = "FC102_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
            cry1.Formulas(24) = "FCol102  =" & FC1
            cry1.Formulas(25) = "FC102_1 = " & FC2
        End If

        ' Column 103 reads the Column13 keys. It uses value slots 26 and 27, total-income slot 216
        ' and total-deduct slot 237.
        If Not IsDBNull(drConfigReportPR("Column13NameT")) Then
            If Trim(drConfigReportPR("Column13NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column13NameE") & "") = "Total Income" Then
                cry1.Formulas(26) = "FCol103  =''"
                cry1.Formulas(216) = "FCol103-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(27) = "FC103_1 = ''"
            ElseIf Trim(drConfigReportPR("Column13NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column13NameE") & "") = "Total Deduct" Then
                cry1.Formulas(26) = "FCol103  =''"
                cry1.Formulas(237) = "FCol103-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(27) = "FC103_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
                cry1.Formulas(26) = "FCol103  =" & FC1
                cry1.Formulas(27) = "FC103_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
            cry1.Formulas(26) = "FCol103  =" & FC1
            cry1.Formulas(27) = "FC103_1 = " & FC2
        End If
        ' Column 104 reads the Column14 keys. It uses value slots 28 and 29, total-income slot 217
        ' and total-deduct slot 238.
        If Not IsDBNull(drConfigReportPR("Column14NameT")) Then
            If Trim(drConfigReportPR("Column14NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column14NameE") & "") = "Total Income" Then
                cry1.Formulas(28) = "FCol104  =''"
                cry1.Formulas(217) = "FCol104-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(29) = "FC104_1 = ''"
            ElseIf Trim(drConfigReportPR("Column14NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column14NameE") & "") = "Total Deduct" Then
                cry1.Formulas(28) = "FCol104  =''"
                cry1.Formulas(238) = "FCol104-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(29) = "FC104_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
                cry1.Formulas(28) = "FCol104  =" & FC1
                cry1.Formulas(29) = "FC104_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
            cry1.Formulas(28) = "FCol104  =" & FC1
            cry1.Formulas(29) = "FC104_1 = " & FC2
        End If

        ' Column 105 reads the Column15 keys. It uses value slots 30 and 31, total-income slot 218
        ' and total-deduct slot 239.
        If Not IsDBNull(drConfigReportPR("Column15NameT")) Then
            If Trim(drConfigReportPR("Column15NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column15NameE") & "") = "Total Income" Then
                cry1.Formulas(30) = "FCol105  =''"
                cry1.Formulas(218) = "FCol105-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(31) = "FC105_1 = ''"
            ElseIf Trim(drConfigReportPR("Column15NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column15NameE") & "") = "Total Deduct" Then
                cry1.Formulas(30) = "FCol105  =''"
                cry1.Formulas(239) = "FCol105-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(31) = "FC105_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
                cry1.Formulas(30) = "FCol105  =" & FC1
                cry1.Formulas(31) = "FC105_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
            cry1.Formulas(30) = "FCol105  =" & FC1
            cry1.Formulas(31) = "FC105_1 = " & FC2
        End If
        ' Column 106 reads the Column16 keys. It uses value slots 32 and 33, total-income slot 219
        ' and total-deduct slot 240.
        If Not IsDBNull(drConfigReportPR("Column16NameT")) Then
            If Trim(drConfigReportPR("Column16NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column16NameE") & "") = "Total Income" Then
                cry1.Formulas(32) = "FCol106  =''"
                cry1.Formulas(219) = "FCol106-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(33) = "FC106_1 = ''"
            ElseIf Trim(drConfigReportPR("Column16NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column16NameE") & "") = "Total Deduct" Then
                cry1.Formulas(32) = "FCol106  =''"
                cry1.Formulas(240) = "FCol106-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(33) = "FC106_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
                cry1.Formulas(32) = "FCol106  =" & FC1
                cry1.Formulas(33) = "FC106_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
            cry1.Formulas(32) = "FCol106  =" & FC1
            cry1.Formulas(33) = "FC106_1 = " & FC2
        End If

        ' Column 107 reads the Column17 keys. It uses value slots 34 and 35, total-income slot 220
        ' and total-deduct slot 241.
        If Not IsDBNull(drConfigReportPR("Column17NameT")) Then
            If Trim(drConfigReportPR("Column17NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column17NameE") & "") = "Total Income" Then
                cry1.Formulas(34) = "FCol107  =''"
                cry1.Formulas(220) = "FCol107-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(35) = "FC107_1 = ''"
            ElseIf Trim(drConfigReportPR("Column17NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column17NameE") & "") = "Total Deduct" Then
                cry1.Formulas(34) = "FCol107  =''"
                cry1.Formulas(241) = "FCol107-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(35) = "FC107_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
                cry1.Formulas(34) = "FCol107  =" & FC1
                cry1.Formulas(35) = "FC107_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
            cry1.Formulas(34) = "FCol107  =" & FC1
            cry1.Formulas(35) = "FC107_1 = " & FC2
        End If
        ' Column 108 reads the Column18 keys. It uses value slots 36 and 37, total-income slot 221
        ' and total-deduct slot 242. From here on the value formula names have a single space
        ' before the equals sign.
        If Not IsDBNull(drConfigReportPR("Column18NameT")) Then
            If Trim(drConfigReportPR("Column18NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column18NameE") & "") = "Total Income" Then
                cry1.Formulas(36) = "FCol108  =''"
                cry1.Formulas(221) = "FCol108-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(37) = "FC108_1 = ''"
            ElseIf Trim(drConfigReportPR("Column18NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column18NameE") & "") = "Total Deduct" Then
                cry1.Formulas(36) = "FCol108  =''"
                cry1.Formulas(242) = "FCol108-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(37) = "FC108_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
                cry1.Formulas(36) = "FCol108 =" & FC1
                cry1.Formulas(37) = "FC108_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
            cry1.Formulas(36) = "FCol108 =" & FC1
            cry1.Formulas(37) = "FC108_1 = " & FC2
        End If

        ' Column 109 reads the Column19 keys. It uses value slots 38 and 39, total-income slot 222
        ' and total-deduct slot 243.
        If Not IsDBNull(drConfigReportPR("Column19NameT")) Then
            If Trim(drConfigReportPR("Column19NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column19NameE") & "") = "Total Income" Then
                cry1.Formulas(38) = "FCol109  =''"
                cry1.Formulas(222) = "FCol109-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(39) = "FC109_1 = ''"
            ElseIf Trim(drConfigReportPR("Column19NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column19NameE") & "") = "Total Deduct" Then
                cry1.Formulas(38) = "FCol109  =''"
                cry1.Formulas(243) = "FCol109-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(39) = "FC109_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
                cry1.Formulas(38) = "FCol109 =" & FC1
                cry1.Formulas(39) = "FC109_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
            cry1.Formulas(38) = "FCol109 =" & FC1
            cry1.Formulas(39) = "FC109_1 = " & FC2
        End If

        ' Column 110 reads the Column110 keys, not Column10. It uses value slots 40 and 41,
        ' total-income slot 223 and total-deduct slot 244.
        If Not IsDBNull(drConfigReportPR("Column110NameT")) Then
            If Trim(drConfigReportPR("Column110NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column110NameE") & "") = "Total Income" Then
                cry1.Formulas(40) = "FCol110  =''"
                cry1.Formulas(223) = "FCol110-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(41) = "FC110_1 = ''"
            ElseIf Trim(drConfigReportPR("Column110NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column110NameE") & "") = "Total Deduct" Then
                cry1.Formulas(40) = "FCol110  =''"
                cry1.Formulas(244) = "FCol110-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(41) = "FC110_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
                cry1.Formulas(40) = "FCol110 =" & FC1
                cry1.Formulas(41) = "FC110_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
            cry1.Formulas(40) = "FCol110 =" & FC1
            cry1.Formulas(41) = "FC110_1 = " & FC2
        End If
        ' Column 111 reads the Column111 keys. It uses value slots 42 and 43, total-income slot
        ' 225 and total-deduct slot 245.
        If Not IsDBNull(drConfigReportPR("Column111NameT")) Then
            If Trim(drConfigReportPR("Column111NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column111NameE") & "") = "Total Income" Then
                cry1.Formulas(42) = "FCol111  =''"
                cry1.Formulas(225) = "FCol111-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(43) = "FC111_1 = ''"
            ElseIf Trim(drConfigReportPR("Column111NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column111NameE") & "") = "Total Deduct" Then
                cry1.Formulas(42) = "FCol111  =''"
                cry1.Formulas(245) = "FCol111-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(43) = "FC111_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
                cry1.Formulas(42) = "FCol111 =" & FC1
                cry1.Formulas(43) = "FC111_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
            cry1.Formulas(42) = "FCol111 =" & FC1
            cry1.Formulas(43) = "FC111_1 = " & FC2
        End If

        ' Column 112 reads the Column112 keys. It uses value slots 44 and 45, total-income slot
        ' 226 and total-deduct slot 246.
        If Not IsDBNull(drConfigReportPR("Column112NameT")) Then
            If Trim(drConfigReportPR("Column112NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column112NameE") & "") = "Total Income" Then
                cry1.Formulas(44) = "FCol112  =''"
                cry1.Formulas(226) = "FCol112-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(45) = "FC112_1 = ''"
            ElseIf Trim(drConfigReportPR("Column112NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column112NameE") & "") = "Total Deduct" Then
                cry1.Formulas(44) = "FCol112  =''"
                cry1.Formulas(246) = "FCol112-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(45) = "FC112_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
                cry1.Formulas(44) = "FCol112 =" & FC1
                cry1.Formulas(45) = "FC112_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
            cry1.Formulas(44) = "FCol112 =" & FC1
            cry1.Formulas(45) = "FC112_1 = " & FC2
        End If

        ' Column 113 reads the Column113 keys. It uses value slots 46 and 47, total-income slot
        ' 227 and total-deduct slot 247.
        If Not IsDBNull(drConfigReportPR("Column113NameT")) Then
            If Trim(drConfigReportPR("Column113NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column113NameE") & "") = "Total Income" Then
                cry1.Formulas(46) = "FCol113  =''"
                cry1.Formulas(227) = "FCol113-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(47) = "FC113_1 = ''"
            ElseIf Trim(drConfigReportPR("Column113NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column113NameE") & "") = "Total Deduct" Then
                cry1.Formulas(46) = "FCol113  =''"
                cry1.Formulas(247) = "FCol113-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(47) = "FC113_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
                cry1.Formulas(46) = "FCol113 =" & FC1
                cry1.Formulas(47) = "FC113_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
            cry1.Formulas(46) = "FCol113 =" & FC1
            cry1.Formulas(47) = "FC113_1 = " & FC2
        End If

        ' Column 114 reads the Column114 keys. It uses value slots 48 and 49, total-income slot
        ' 228 and total-deduct slot 248.
        If Not IsDBNull(drConfigReportPR("Column114NameT")) Then
            If Trim(drConfigReportPR("Column114NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column114NameE") & "") = "Total Income" Then
                cry1.Formulas(48) = "FCol114  =''"
                cry1.Formulas(228) = "FCol114-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(49) = "FC114_1 = ''"
            ElseIf Trim(drConfigReportPR("Column114NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column114NameE") & "") = "Total Deduct" Then
                cry1.Formulas(48) = "FCol114  =''"
                cry1.Formulas(248) = "FCol114-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(49) = "FC114_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
                cry1.Formulas(48) = "FCol114 =" & FC1
                cry1.Formulas(49) = "FC114_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
            cry1.Formulas(48) = "FCol114 =" & FC1
            cry1.Formulas(49) = "FC114_1 = " & FC2
        End If

        ' Column 115 reads the Column115 keys. It uses value slots 50 and 51, total-income slot
        ' 229 and total-deduct slot 249.
        If Not IsDBNull(drConfigReportPR("Column115NameT")) Then
            If Trim(drConfigReportPR("Column115NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column115NameE") & "") = "Total Income" Then
                cry1.Formulas(50) = "FCol115  =''"
                cry1.Formulas(229) = "FCol115-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(51) = "FC115_1 = ''"
            ElseIf Trim(drConfigReportPR("Column115NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column115NameE") & "") = "Total Deduct" Then
                cry1.Formulas(50) = "FCol115  =''"
                cry1.Formulas(249) = "FCol115-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(51) = "FC115_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
                cry1.Formulas(50) = "FCol115 =" & FC1
                cry1.Formulas(51) = "FC115_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
            cry1.Formulas(50) = "FCol115 =" & FC1
            cry1.Formulas(51) = "FC115_1 = " & FC2
        End If

        ' Column 116 reads the Column116 keys. It uses value slots 52 and 53, total-income slot
        ' 230 and total-deduct slot 250.
        If Not IsDBNull(drConfigReportPR("Column116NameT")) Then
            If Trim(drConfigReportPR("Column116NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column116NameE") & "") = "Total Income" Then
                cry1.Formulas(52) = "FCol116  =''"
                cry1.Formulas(230) = "FCol116-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(53) = "FC116_1 = ''"
            ElseIf Trim(drConfigReportPR("Column116NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column116NameE") & "") = "Total Deduct" Then
                cry1.Formulas(52) = "FCol116  =''"
                cry1.Formulas(250) = "FCol116-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(53) = "FC116_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
                cry1.Formulas(52) = "FCol116 =" & FC1
                cry1.Formulas(53) = "FC116_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
            cry1.Formulas(52) = "FCol116 =" & FC1
            cry1.Formulas(53) = "FC116_1 = " & FC2
        End If

        ' Column 117 reads the Column117 keys. It uses value slots 54 and 55, total-income slot
        ' 231 and total-deduct slot 251.
        If Not IsDBNull(drConfigReportPR("Column117NameT")) Then
            If Trim(drConfigReportPR("Column117NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column117NameE") & "") = "Total Income" Then
                cry1.Formulas(54) = "FCol117  =''"
                cry1.Formulas(231) = "FCol117-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(55) = "FC117_1 = ''"
            ElseIf Trim(drConfigReportPR("Column117NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column117NameE") & "") = "Total Deduct" Then
                cry1.Formulas(54) = "FCol117  =''"
                cry1.Formulas(251) = "FCol117-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(55) = "FC117_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
                cry1.Formulas(54) = "FCol117 =" & FC1
                cry1.Formulas(55) = "FC117_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
            cry1.Formulas(54) = "FCol117 =" & FC1
            cry1.Formulas(55) = "FC117_1 = " & FC2
        End If
        'Find Column 118
        If Not IsDBNull(drConfigReportPR("Column118NameT")) Then
            ' Column 118 uses value slots 56 and 57, total-income slot 232 and total-deduct slot
            ' 252.
            If Trim(drConfigReportPR("Column118NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column118NameE") & "") = "Total Income" Then
                cry1.Formulas(56) = "FCol118  =''"
                cry1.Formulas(232) = "FCol118-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(57) = "FC118_1 = ''"
            ElseIf Trim(drConfigReportPR("Column118NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column118NameE") & "") = "Total Deduct" Then
                cry1.Formulas(56) = "FCol118  =''"
                cry1.Formulas(252) = "FCol118-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(57) = "FC118_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
                cry1.Formulas(56) = "FCol118 =" & FC1
                cry1.Formulas(57) = "FC118_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
            cry1.Formulas(56) = "FCol118 =" & FC1
            cry1.Formulas(57) = "FC118_1 = " & FC2
        End If
        'Find Column 119
        If Not IsDBNull(drConfigReportPR("Column119NameT")) Then
            ' Column 119 uses value slots 58 and 59, total-income slot 233 and total-deduct slot
            ' 253.
            If Trim(drConfigReportPR("Column119NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column119NameE") & "") = "Total Income" Then
                cry1.Formulas(58) = "FCol119  =''"
                cry1.Formulas(233) = "FCol119-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(59) = "FC119_1 = ''"
            ElseIf Trim(drConfigReportPR("Column119NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column119NameE") & "") = "Total Deduct" Then
                cry1.Formulas(58) = "FCol119  =''"
                cry1.Formulas(253) = "FCol119-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(59) = "FC119_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
                cry1.Formulas(58) = "FCol119 =" & FC1
                cry1.Formulas(59) = "FC119_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
            cry1.Formulas(58) = "FCol119 =" & FC1
            cry1.Formulas(59) = "FC119_1 = " & FC2
        End If
        'Find Column 120
        If Not IsDBNull(drConfigReportPR("Column120NameT")) Then
            ' Column 120 is the last of the first part. It uses value slots 60 and 61,
            ' total-income slot 234 and total-deduct slot 254.
            If Trim(drConfigReportPR("Column120NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column120NameE") & "") = "Total Income" Then
                cry1.Formulas(60) = "FCol120  =''"
                cry1.Formulas(234) = "FCol120-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
                cry1.Formulas(61) = "FC120_1 = ''"
            ElseIf Trim(drConfigReportPR("Column120NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column120NameE") & "") = "Total Deduct" Then
                cry1.Formulas(60) = "FCol120  =''"
                cry1.Formulas(254) = "FCol120-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
                cry1.Formulas(61) = "FC120_1 = ''"
            Else
                FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
                cry1.Formulas(60) = "FCol120 =" & FC1
                cry1.Formulas(61) = "FC120_1 = " & FC2
            End If
        Else
            FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
            cry1.Formulas(60) = "FCol120 =" & FC1
            cry1.Formulas(61) = "FC120_1 = " & FC2
        End If

        ' The second part's value pairs are always filled from the configured field, with no total
        ' check. A total column in this part therefore keeps its value formulas, and only its
        ' label is blanked further down. Column 201 uses slots 62 and 63.
        FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
        cry1.Formulas(62) = "FCol201 =" & FC1
        cry1.Formulas(63) = "FC201_1 = " & FC2
        'Find Column 202
        FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
        ' Column 202 uses slots 64 and 65, following the same FindFC then FC1 and FC2 order.
        cry1.Formulas(64) = "FCol202 =" & FC1
        cry1.Formulas(65) = "FC202_1 = " & FC2
        'Find Column 203
        FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
        ' Column 203 uses slots 66 and 67.
        cry1.Formulas(66) = "FCol203 =" & FC1
        cry1.Formulas(67) = "FC203_1 = " & FC2
        'Find Column 204
        FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
        ' Column 204 uses slots 68 and 69, the last index before this method's writes jump ahead.
        cry1.Formulas(68) = "FCol204 =" & FC1
        cry1.Formulas(69) = "FC204_1 = " & FC2
        'Find Column 205
        FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
        ' From column 205 on, the value slot is 120 + 2 × (nn − 5), so 205 uses 120 and 121 and
        ' 220 uses 150 and 151. Slots 70 to 119 are not written by this method.
        cry1.Formulas(120) = "FCol205 =" & FC1
        cry1.Formulas(121) = "FC205_1 = " & FC2
        'Find Column 206
        FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
        ' Column 206 uses slots 122 and 123.
        cry1.Formulas(122) = "FCol206 =" & FC1
        cry1.Formulas(123) = "FC206_1 = " & FC2
        'Find Column 207
        FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
        ' Column 207 uses slots 124 and 125.
        cry1.Formulas(124) = "FCol207 =" & FC1
        cry1.Formulas(125) = "FC207_1 = " & FC2
        'Find Column 208
        FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
        ' Column 208 uses slots 126 and 127.
        cry1.Formulas(126) = "FCol208 =" & FC1
        cry1.Formulas(127) = "FC208_1 = " & FC2
        'Find Column 209
        FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
        ' Column 209 uses slots 128 and 129.
        cry1.Formulas(128) = "FCol209 =" & FC1
        cry1.Formulas(129) = "FC209_1 = " & FC2
        'Find Column 210
        FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
        ' Column 210 reads Column210field and uses slots 130 and 131.
        cry1.Formulas(130) = "FCol210 =" & FC1
        cry1.Formulas(131) = "FC210_1 = " & FC2
        'Find Column 211
        FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
        ' Column 211 uses slots 132 and 133.
        cry1.Formulas(132) = "FCol211 =" & FC1
        cry1.Formulas(133) = "FC211_1 = " & FC2
        'Find Column 212
        FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
        ' Column 212 uses slots 134 and 135.
        cry1.Formulas(134) = "FCol212 =" & FC1
        cry1.Formulas(135) = "FC212_1 = " & FC2
        'Find Column 213
        FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
        ' Column 213 uses slots 136 and 137.
        cry1.Formulas(136) = "FCol213 =" & FC1
        cry1.Formulas(137) = "FC213_1 = " & FC2
        'Find Column 214
        FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
        ' Column 214 uses slots 138 and 139.
        cry1.Formulas(138) = "FCol214 =" & FC1
        cry1.Formulas(139) = "FC214_1 = " & FC2
        'Find Column 215
        FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
        ' Column 215 uses slots 140 and 141.
        cry1.Formulas(140) = "FCol215 =" & FC1
        cry1.Formulas(141) = "FC215_1 = " & FC2
        'Find Column 216
        FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
        ' Column 216 uses slots 142 and 143.
        cry1.Formulas(142) = "FCol216 =" & FC1
        cry1.Formulas(143) = "FC216_1 = " & FC2
        'Find Column 217
        FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
        ' Column 217 uses slots 144 and 145.
        cry1.Formulas(144) = "FCol217 =" & FC1
        cry1.Formulas(145) = "FC217_1 = " & FC2
        'Find Column 218
        FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
        ' Column 218 uses slots 146 and 147.
        cry1.Formulas(146) = "FCol218 =" & FC1
        cry1.Formulas(147) = "FC218_1 = " & FC2
        'Find Column 219
        FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
        ' Column 219 uses slots 148 and 149.
        cry1.Formulas(148) = "FCol219 =" & FC1
        cry1.Formulas(149) = "FC219_1 = " & FC2
        'Find Column 220
        FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
        ' Column 220 uses slots 150 and 151, the last value pair written here.
        cry1.Formulas(150) = "FCol220 =" & FC1
        cry1.Formulas(151) = "FC220_1 = " & FC2


        ' The label formulas for columns 101 to 120 go to slots 152 to 171. They are written for
        ' every column, including the total columns blanked above. The opening quote and two
        ' spaces come before the call, while the closing quote and a trailing space are appended
        ' to the field text inside GetFCol1's argument. A Column11fieldE of Salary therefore
        ' passes Salary " to GetFCol1, and the formula reads FCol101E = "  followed by whatever
        ' GetFCol1 returns.
        cry1.Formulas(152) = "FCol101E = " & """" & "  " & GetFCol1(drConfigReportPR("Column11fieldE") & "" & " "" ")
        cry1.Formulas(153) = "FCol102E = " & """" & "  " & GetFCol1(drConfigReportPR("Column12fieldE") & "" & " "" ")
        cry1.Formulas(154) = "FCol103E = " & """" & "  " & GetFCol1(drConfigReportPR("Column13fieldE") & "" & " "" ")
        cry1.Formulas(155) = "FCol104E = " & """" & "  " & GetFCol1(drConfigReportPR("Column14fieldE") & "" & " "" ")
        cry1.Formulas(156) = "FCol105E = " & """" & "  " & GetFCol1(drConfigReportPR("Column15fieldE") & "" & " "" ")
        cry1.Formulas(157) = "FCol106E = " & """" & "  " & GetFCol1(drConfigReportPR("Column16fieldE") & "" & " "" ")
        cry1.Formulas(158) = "FCol107E = " & """" & "  " & GetFCol1(drConfigReportPR("Column17fieldE") & "" & " "" ")
        cry1.Formulas(159) = "FCol108E = " & """" & "  " & GetFCol1(drConfigReportPR("Column18fieldE") & "" & " "" ")
        cry1.Formulas(160) = "FCol109E = " & """" & "  " & GetFCol1(drConfigReportPR("Column19fieldE") & "" & " "" ")
        ' The numbering continues past column 109, so column 110 reads Column110fieldE and lands
        ' in slot 161.
        cry1.Formulas(161) = "FCol110E = " & """" & "  " & GetFCol1(drConfigReportPR("Column110fieldE") & "" & " "" ")
        cry1.Formulas(162) = "FCol111E = " & """" & "  " & GetFCol1(drConfigReportPR("Column111fieldE") & "" & " "" ")
        cry1.Formulas(163) = "FCol112E = " & """" & "  " & GetFCol1(drConfigReportPR("Column112fieldE") & "" & " "" ")
        cry1.Formulas(164) = "FCol113E = " & """" & "  " & GetFCol1(drConfigReportPR("Column113fieldE") & "" & " "" ")
        cry1.Formulas(165) = "FCol114E = " & """" & "  " & GetFCol1(drConfigReportPR("Column114fieldE") & "" & " "" ")
        cry1.Formulas(166) = "FCol115E = " & """" & "  " & GetFCol1(drConfigReportPR("Column115fieldE") & "" & " "" ")
        cry1.Formulas(167) = "FCol116E = " & """" & "  " & GetFCol1(drConfigReportPR("Column116fieldE") & "" & " "" ")
        cry1.Formulas(168) = "FCol117E = " & """" & "  " & GetFCol1(drConfigReportPR("Column117fieldE") & "" & " "" ")
        cry1.Formulas(169) = "FCol118E = " & """" & "  " & GetFCol1(drConfigReportPR("Column118fieldE") & "" & " "" ")
        cry1.Formulas(170) = "FCol119E = " & """" & "  " & GetFCol1(drConfigReportPR("Column119fieldE") & "" & " "" ")
        ' Column 120's label is slot 171, directly before the second part's labels, which start at
        ' 172.
        cry1.Formulas(171) = "FCol120E = " & """" & "  " & GetFCol1(drConfigReportPR("Column120fieldE") & "" & " "" ")

        ' The second part's labels test total deduct before total income, which is the reverse of
        ' the first part. A row whose names match both totals is therefore treated as total deduct
        ' here but as total income above. The figure slots are the same indexes the first part
        ' uses, and this section runs later, so column 201 being a total overwrites slot 235 or
        ' 214 even if column 101 set it.
        If Not IsDBNull(drConfigReportPR("Column21NameT")) Then
            If Trim(drConfigReportPR("Column21NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column21NameE") & "") = "Total Deduct" Then
                ' Only the label is blanked in a total column. The value pair at slots 62 and 63
                ' still holds FindFC's output from earlier in the method.
                cry1.Formulas(172) = "FCol201E =''"
                ' The formula is named FCol201-1 but sits in slot 235, the slot column 101 uses
                ' for its deduct total.
                cry1.Formulas(235) = "FCol201-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column21NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column21NameE") & "") = "Total Income" Then
                cry1.Formulas(172) = "FCol201E =''"
                ' Slot 214 is shared with column 101's total-income formula, and this later write
                ' replaces it.
                cry1.Formulas(214) = "FCol201-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                ' The label slot for column 2nn is 171 + nn, so 201 is 172 and 220 is 191. The
                ' quote handling is the same as for the first part's labels.
                cry1.Formulas(172) = "FCol201E = " & """" & "  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
            End If
        Else
            ' With a DBNull Thai name the English name is not tested, so the column always gets an
            ' ordinary label.
            cry1.Formulas(172) = "FCol201E = " & """" & "  " & GetFCol1(drConfigReportPR("Column21fieldE") & "" & " "" ")
        End If

        ' Column 202's label is slot 173. Its deduct total shares slot 236 and its income total
        ' shares slot 215 with column 102.
        If Not IsDBNull(drConfigReportPR("Column22NameT")) Then
            If Trim(drConfigReportPR("Column22NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column22NameE") & "") = "Total Deduct" Then
                cry1.Formulas(173) = "FCol202E =''"
                cry1.Formulas(236) = "FCol202-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column22NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column22NameE") & "") = "Total Income" Then
                cry1.Formulas(173) = "FCol202E =''"
                cry1.Formulas(215) = "FCol202-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(173) = "FCol202E = " & """" & "  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(173) = "FCol202E = " & """" & "  " & GetFCol1(drConfigReportPR("Column22fieldE") & "" & " "" ")
        End If
        ' Column 203's label is slot 174. Its totals share slots 237 and 216 with column 103.
        If Not IsDBNull(drConfigReportPR("Column23NameT")) Then
            If Trim(drConfigReportPR("Column23NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column23NameE") & "") = "Total Deduct" Then
                cry1.Formulas(174) = "FCol203E =''"
                cry1.Formulas(237) = "FCol203-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column23NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column23NameE") & "") = "Total Income" Then
                cry1.Formulas(174) = "FCol203E =''"
                cry1.Formulas(216) = "FCol203-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(174) = "FCol203E = " & """" & "  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(174) = "FCol203E = " & """" & "  " & GetFCol1(drConfigReportPR("Column23fieldE") & "" & " "" ")
        End If

        ' Column 204's label is slot 175. Its totals share slots 238 and 217 with column 104.
        If Not IsDBNull(drConfigReportPR("Column24NameT")) Then
            If Trim(drConfigReportPR("Column24NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column24NameE") & "") = "Total Deduct" Then
                cry1.Formulas(175) = "FCol204E =''"
                cry1.Formulas(238) = "FCol204-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column24NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column24NameE") & "") = "Total Income" Then
                cry1.Formulas(175) = "FCol204E =''"
                cry1.Formulas(217) = "FCol204-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(175) = "FCol204E = " & """" & "  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(175) = "FCol204E = " & """" & "  " & GetFCol1(drConfigReportPR("Column24fieldE") & "" & " "" ")
        End If

        ' Column 205's label is slot 176. Its totals share slots 239 and 218 with column 105.
        If Not IsDBNull(drConfigReportPR("Column25NameT")) Then
            If Trim(drConfigReportPR("Column25NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column25NameE") & "") = "Total Deduct" Then
                cry1.Formulas(176) = "FCol205E =''"
                cry1.Formulas(239) = "FCol205-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column25NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column25NameE") & "") = "Total Income" Then
                cry1.Formulas(176) = "FCol205E =''"
                cry1.Formulas(218) = "FCol205-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(176) = "FCol205E = " & """" & "  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(176) = "FCol205E = " & """" & "  " & GetFCol1(drConfigReportPR("Column25fieldE") & "" & " "" ")
        End If


        ' Column 206's label is slot 177. Its totals share slots 240 and 219 with column 106.
        If Not IsDBNull(drConfigReportPR("Column26NameT")) Then
            If Trim(drConfigReportPR("Column26NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column26NameE") & "") = "Total Deduct" Then
                cry1.Formulas(177) = "FCol206E =''"
                cry1.Formulas(240) = "FCol206-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column26NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column26NameE") & "") = "Total Income" Then
                cry1.Formulas(177) = "FCol206E =''"
                cry1.Formulas(219) = "FCol206-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(177) = "FCol206E = " & """" & "  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(177) = "FCol206E = " & """" & "  " & GetFCol1(drConfigReportPR("Column26fieldE") & "" & " "" ")
        End If


        ' Column 207's label is slot 178. Its totals share slots 241 and 220 with column 107.
        If Not IsDBNull(drConfigReportPR("Column27NameT")) Then
            If Trim(drConfigReportPR("Column27NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column27NameE") & "") = "Total Deduct" Then
                cry1.Formulas(178) = "FCol207E =''"
                cry1.Formulas(241) = "FCol207-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column27NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column27NameE") & "") = "Total Income" Then
                cry1.Formulas(178) = "FCol207E =''"
                cry1.Formulas(220) = "FCol207-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(178) = "FCol207E = " & """" & "  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(178) = "FCol207E = " & """" & "  " & GetFCol1(drConfigReportPR("Column27fieldE") & "" & " "" ")
        End If


        ' Column 208's label is slot 179. Its totals share slots 242 and 221 with column 108.
        If Not IsDBNull(drConfigReportPR("Column28NameT")) Then
            If Trim(drConfigReportPR("Column28NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column28NameE") & "") = "Total Deduct" Then
                cry1.Formulas(179) = "FCol208E =''"
                cry1.Formulas(242) = "FCol208-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column28NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column28NameE") & "") = "Total Income" Then
                cry1.Formulas(179) = "FCol208E =''"
                cry1.Formulas(221) = "FCol208-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(179) = "FCol208E = " & """" & "  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(179) = "FCol208E = " & """" & "  " & GetFCol1(drConfigReportPR("Column28fieldE") & "" & " "" ")
        End If

        ' Column 209's label is slot 180. Its totals share slots 243 and 222 with column 109.
        If Not IsDBNull(drConfigReportPR("Column29NameT")) Then
            If Trim(drConfigReportPR("Column29NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column29NameE") & "") = "Total Deduct" Then
                cry1.Formulas(180) = "FCol209E =''"
                cry1.Formulas(243) = "FCol209-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column29NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column29NameE") & "") = "Total Income" Then
                cry1.Formulas(180) = "FCol209E =''"
                cry1.Formulas(222) = "FCol209-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(180) = "FCol209E = " & """" & "  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(180) = "FCol209E = " & """" & "  " & GetFCol1(drConfigReportPR("Column29fieldE") & "" & " "" ")
        End If

        ' Column 210 reads the Column210 keys. Its label is slot 181, and its totals share slots
        ' 244 and 223 with column 110.
        If Not IsDBNull(drConfigReportPR("Column210NameT")) Then
            If Trim(drConfigReportPR("Column210NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column210NameE") & "") = "Total Deduct" Then
                cry1.Formulas(181) = "FCol210E =''"
                cry1.Formulas(244) = "FCol210-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column210NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column210NameE") & "") = "Total Income" Then
                cry1.Formulas(181) = "FCol210E =''"
                cry1.Formulas(223) = "FCol210-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(181) = "FCol210E = " & """" & "  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(181) = "FCol210E = " & """" & "  " & GetFCol1(drConfigReportPR("Column210fieldE") & "" & " "" ")
        End If

        ' Column 211's label is slot 182. It writes deduct slot 245, which column 111 also uses,
        ' and income slot 224, which no first-part column writes.
        If Not IsDBNull(drConfigReportPR("Column211NameT")) Then
            If Trim(drConfigReportPR("Column211NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column211NameE") & "") = "Total Deduct" Then
                cry1.Formulas(182) = "FCol211E =''"
                cry1.Formulas(245) = "FCol211-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column211NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column211NameE") & "") = "Total Income" Then
                cry1.Formulas(182) = "FCol211E =''"
                cry1.Formulas(224) = "FCol211-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(182) = "FCol211E = " & """" & "  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(182) = "FCol211E = " & """" & "  " & GetFCol1(drConfigReportPR("Column211fieldE") & "" & " "" ")
        End If
        'Find Column 212
        If Not IsDBNull(drConfigReportPR("Column212NameT")) Then
            If Trim(drConfigReportPR("Column212NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column212NameE") & "") = "Total Deduct" Then
                cry1.Formulas(183) = "FCol212E =''"
                cry1.Formulas(246) = "FCol212-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column212NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column212NameE") & "") = "Total Income" Then
                cry1.Formulas(183) = "FCol212E =''"
                cry1.Formulas(225) = "FCol212-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(183) = "FCol212E = " & """" & "  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(183) = "FCol212E = " & """" & "  " & GetFCol1(drConfigReportPR("Column212fieldE") & "" & " "" ")
        End If
        'Find Column 213
        If Not IsDBNull(drConfigReportPR("Column213NameT")) Then
            If Trim(drConfigReportPR("Column213NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column213NameE") & "") = "Total Deduct" Then
                cry1.Formulas(184) = "FCol213E =''"
                cry1.Formulas(247) = "FCol213-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column213NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column213NameE") & "") = "Total Income" Then
                cry1.Formulas(184) = "FCol213E =''"
                cry1.Formulas(226) = "FCol213-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(184) = "FCol213E = " & """" & "  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(184) = "FCol213E = " & """" & "  " & GetFCol1(drConfigReportPR("Column213fieldE") & "" & " "" ")
        End If
        'Find Column 214
        If Not IsDBNull(drConfigReportPR("Column214NameT")) Then
            If Trim(drConfigReportPR("Column214NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column214NameE") & "") = "Total Deduct" Then
                cry1.Formulas(185) = "FCol214E =''"
                cry1.Formulas(248) = "FCol214-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column214NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column214NameE") & "") = "Total Income" Then
                cry1.Formulas(185) = "FCol214E =''"
                cry1.Formulas(227) = "FCol214-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(185) = "FCol214E = " & """" & "  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(185) = "FCol214E = " & """" & "  " & GetFCol1(drConfigReportPR("Column214fieldE") & "" & " "" ")
        End If
        'Find Column 215
        If Not IsDBNull(drConfigReportPR("Column215NameT")) Then
            If Trim(drConfigReportPR("Column215NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column215NameE") & "") = "Total Deduct" Then
                cry1.Formulas(186) = "FCol215E =''"
                cry1.Formulas(249) = "FCol215-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column215NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column215NameE") & "") = "Total Income" Then
                cry1.Formulas(186) = "FCol215E =''"
                cry1.Formulas(228) = "FCol215-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(186) = "FCol215E = " & """" & "  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(186) = "FCol215E = " & """" & "  " & GetFCol1(drConfigReportPR("Column215fieldE") & "" & " "" ")
        End If
        'Find Column 216
        If Not IsDBNull(drConfigReportPR("Column216NameT")) Then
            If Trim(drConfigReportPR("Column216NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column216NameE") & "") = "Total Deduct" Then
                cry1.Formulas(187) = "FCol216E =''"
                cry1.Formulas(250) = "FCol216-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column216NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column216NameE") & "") = "Total Income" Then
                cry1.Formulas(187) = "FCol216E =''"
                cry1.Formulas(229) = "FCol216-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(187) = "FCol216E = " & """" & "  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(187) = "FCol216E = " & """" & "  " & GetFCol1(drConfigReportPR("Column216fieldE") & "" & " "" ")
        End If
        'Find Column 217
        If Not IsDBNull(drConfigReportPR("Column217NameT")) Then
            If Trim(drConfigReportPR("Column217NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column217NameE") & "") = "Total Deduct" Then
                cry1.Formulas(188) = "FCol217E =''"
                cry1.Formulas(251) = "FCol217-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column217NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column217NameE") & "") = "Total Income" Then
                cry1.Formulas(188) = "FCol217E =''"
                cry1.Formulas(230) = "FCol217-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(188) = "FCol217E = " & """" & "  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(188) = "FCol217E = " & """" & "  " & GetFCol1(drConfigReportPR("Column217fieldE") & "" & " "" ")
        End If
        'Find Column 218
        If Not IsDBNull(drConfigReportPR("Column218NameT")) Then
            If Trim(drConfigReportPR("Column218NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column218NameE") & "") = "Total Deduct" Then
                cry1.Formulas(189) = "FCol218E =''"
                cry1.Formulas(252) = "FCol218-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column218NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column218NameE") & "") = "Total Income" Then
                cry1.Formulas(189) = "FCol218E =''"
                cry1.Formulas(231) = "FCol218-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(189) = "FCol218E = " & """" & "  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(189) = "FCol218E = " & """" & "  " & GetFCol1(drConfigReportPR("Column218fieldE") & "" & " "" ")
        End If
        'Find Column 219
        If Not IsDBNull(drConfigReportPR("Column219NameT")) Then
            If Trim(drConfigReportPR("Column219NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column219NameE") & "") = "Total Deduct" Then
                cry1.Formulas(190) = "FCol219E =''"
                cry1.Formulas(253) = "FCol219-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column219NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column219NameE") & "") = "Total Income" Then
                cry1.Formulas(190) = "FCol219E =''"
                cry1.Formulas(232) = "FCol219-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(190) = "FCol219E = " & """" & "  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
            End If
        Else
            cry1.Formulas(190) = "FCol219E = " & """" & "  " & GetFCol1(drConfigReportPR("Column219fieldE") & "" & " "" ")
        End If
        'Find Column 220
        If Not IsDBNull(drConfigReportPR("Column220NameT")) Then
            If Trim(drConfigReportPR("Column220NameT") & "") = "รวมรายหัก" Or Trim(drConfigReportPR("Column220NameE") & "") = "Total Deduct" Then
                cry1.Formulas(191) = "FCol220E =''"
                cry1.Formulas(254) = "FCol220-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalDeduct")
            ElseIf Trim(drConfigReportPR("Column220NameT") & "") = "รวมรายได้" Or Trim(drConfigReportPR("Column220NameE") & "") = "Total Income" Then
                cry1.Formulas(191) = "FCol220E =''"
                cry1.Formulas(233) = "FCol220-1  =" & ds.Tables("TmpTotalIncomeDeduct").Rows(0).Item("TotalIncome")
            Else
                cry1.Formulas(191) = "FCol220E = " & """" & "  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")
            End If
        Else
            ' The method returns after this, leaving every slot it wrote set for the report that
            ' reads cry1.Formulas.
            cry1.Formulas(191) = "FCol220E = " & """" & "  " & GetFCol1(drConfigReportPR("Column220fieldE") & "" & " "" ")
        End If

    End Sub

End Class
