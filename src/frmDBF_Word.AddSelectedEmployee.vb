' Appends one comma-separated line per click to a data file for Word's merge, built from the
' employee row at the current position of the Navigation table in ds_Navigation, and adds that
' employee's name to ListBox1. Button1_Click collects the Thai fields, the salary and its words
' from ReadBaht, the address and date columns, and an English block. Text fields pass through
' CsvField so that embedded commas stay inside one field. When ChkCust equals the literal shown,
' it also totals fixed allowances from SumSalary, averages other welfare from AllowOther over
' TextBox2 months, and looks up a resign date. The file is opened and closed within each click,
' and grd_Detail.MoveNext follows.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        ' openfile() is called only while ListBox1 holds no items, so it runs before the first
        ' name is listed and not on later clicks until the list is emptied.
        If ListBox1.Items.Count = 0 Then
            openfile()
        End If

        ' i is the BindingContext position for ds_Navigation's Navigation member and is used
        ' directly as an index into that table's Rows, so every field below comes from the record
        ' the form is showing.
        i = BindingContext(ds_Navigation, "Navigation").Position
        ' FileMode.Append creates Emp.CSV if it is absent and writes at its end, so each click
        ' adds one line after those of earlier clicks; the Finally below closes the stream even
        ' when a conversion throws.
        file1 = New FileStream("C:\Lanvavia\Emp.CSV", FileMode.Append, FileAccess.Write, FileShare.Write)
        W1 = New StreamWriter(file1)
        Try

        ' With S_ckMoney off, both salary columns are still written but left empty, which keeps
        ' the later columns in place.
        If S_ckMoney = False Then
            _salary = ""
            _salaryText = ""
        Else
            _salary = "" & ds_Navigation.Tables("Navigation").Rows(i).Item("salary") & ""
            _salaryText = ReadBaht(Microsoft.VisualBasic.Val(ds_Navigation.Tables("Navigation").Rows(i).Item("salary") & "")) & ""
        End If
        ' Ticking T2 passes False as the third argument of ConvertDateToText, and otherwise
        ' T1.Checked is passed; the same choice repeats for every date below. A DBNull PassDate is
        ' sent as Date.MinValue, but StartDate goes through CDate unguarded, so a null StartDate
        ' throws and the click ends through Finally without writing a line.
        If T2.Checked = True Then
            str = CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentAddress")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentBuilding")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentSoi")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentRoad")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("DistrictT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("AmphurT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("ProveNameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardAddress")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardBuilding")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardSoi")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardRoad")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardDistrictT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardAmphurT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardProveNameT")) & "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("StartDate")), TextBox1.Text, False) & "," & ConvertDateToText(If(IsDBNull(ds_Navigation.Tables("Navigation").Rows(i).Item("PassDate")), Date.MinValue, ds_Navigation.Tables("Navigation").Rows(i).Item("PassDate")), TextBox1.Text, False)
        Else
            str = CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentAddress")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentBuilding")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentSoi")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CurrentRoad")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("DistrictT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("AmphurT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("ProveNameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardAddress")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardBuilding")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardSoi")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardRoad")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardDistrictT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardAmphurT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("CardProveNameT")) & "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("StartDate")), TextBox1.Text, T1.Checked) & "," & ConvertDateToText(If(IsDBNull(ds_Navigation.Tables("Navigation").Rows(i).Item("PassDate")), Date.MinValue, ds_Navigation.Tables("Navigation").Rows(i).Item("PassDate")), TextBox1.Text, T1.Checked)
        End If

        Dim InitialE As String = ""

        InitialE = "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("InitialE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("FNameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("LNameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb1NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb2NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb3NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb4NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb5NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb6NameE"))
        InitialE += "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("PositionNameE"))
        ' EndDate, BirthDate and PFDateStart may be null or not dates; CDate then throws, and the
        ' Catch writes an empty column so the line keeps the same number of fields.
        Try
            If T2.Checked = True Then
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("EndDate")), TextBox1.Text, False)
            Else
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("EndDate")), TextBox1.Text, T1.Checked)
            End If

        Catch ex As Exception
            InitialE += ","
        End Try

        ' The list shows English names when ModulClass.Lang is "E" and Thai names otherwise; under
        ' Option Compare Text this comparison ignores case, so "e" matches too.
        If ModulClass.Lang = "E" Then
            ListBox1.Items.Add(ds_Navigation.Tables("Navigation").Rows(i).Item("FnameE") & "   " & ds_Navigation.Tables("Navigation").Rows(i).Item("LnameE"))
        Else
            ListBox1.Items.Add(ds_Navigation.Tables("Navigation").Rows(i).Item("FnameT") & "   " & ds_Navigation.Tables("Navigation").Rows(i).Item("LnameT"))
        End If
        InitialE += "," & ds_Navigation.Tables("Navigation").Rows(i).Item("IdentityID")

        Try
            If T2.Checked = True Then
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("BirthDate")), TextBox1.Text, False)
            Else
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("BirthDate")), TextBox1.Text, T1.Checked)
            End If
        Catch ex As Exception
            InitialE += ","
        End Try

        Try
            If T2.Checked = True Then
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("PFDateStart")), TextBox1.Text, False)
            Else
                InitialE += "," & ConvertDateToText(CDate(ds_Navigation.Tables("Navigation").Rows(i).Item("PFDateStart")), TextBox1.Text, T1.Checked)
            End If
        Catch ex As Exception
            InitialE += ","
        End Try

        InitialE += "," & ds_Navigation.Tables("Navigation").Rows(i).Item("SWorkOld")
        InitialE += "," & ds_Navigation.Tables("Navigation").Rows(i).Item("SOld")

        ' Only this branch writes the pay-total and resign columns; the Else line ends after
        ' TypeProcessSalary and the company names, so the two layouts differ in column count.
        If ChkCust = "obnedor" Then

            TYY = Trim(cmbYear.Text)
            TMM = (cmbMonth.SelectedIndex + 1)
            ' AllowFix becomes the sum of AmountMoney × PeriodTotal over the SumSalary rows for
            ' this PersonID, e.g. rows 500×1 and 200×2 give 900; it stays 0 when CheckBox2 is off,
            ' when no rows come back, or when reading them throws.
            If CheckBox2.Checked Then
                SumSalary(CInt(ds_Navigation.Tables("Navigation").Rows(i).Item("PersonID")))
                AllowFix = 0
                Try
                    If ds_Table.Tables("SumSalary").Rows.Count <> 0 Then
                        For Each dr As DataRow In ds_Table.Tables("SumSalary").Rows
                            AllowFix += dr("AmountMoney") * dr("PeriodTotal")
                        Next
                    Else
                        AllowFix = 0
                    End If

                Catch ex As Exception
                    AllowFix = 0
                End Try
            Else
                AllowFix = 0
            End If
            ' A TypeProcesssalary of "D" multiplies salary by 30 before adding AllowFix, so 500
            ' with AllowFix 900 gives 15,900.00; any other type adds salary as stored, so 20000 +
            ' 900 gives 20,900.00.
            If ds_Navigation.Tables("Navigation").Rows(i).Item("TypeProcesssalary") = "D" Then
                SumSalaryAndWelfare = Format(((Microsoft.VisualBasic.Val(ds_Navigation.Tables("Navigation").Rows(i).Item("salary") & "") * 30) + AllowFix), "#,###.00")
            Else
                SumSalaryAndWelfare = Format((Microsoft.VisualBasic.Val(ds_Navigation.Tables("Navigation").Rows(i).Item("salary") & "")) + AllowFix, "#,###.00")
            End If

            If CheckBox3.Checked Then
                OtherWelfare = 0
                AllowOther(CInt(ds_Navigation.Tables("Navigation").Rows(i).Item("PersonID")))
                For Each dr As DataRow In ds_Table.Tables("AllowOther").Rows
                    ' Rows whose PayMonth and PayYear are both empty are passed over without any
                    ' scan.
                    If (dr("PayMonth") & "" = "") And (dr("PayYear") & "" = "") Then
                        GoTo Skip1
                    End If
                    ' TMM and TYY are reset for each row, so every row's scan starts from the
                    ' selected month and year.
                    TMM = (cmbMonth.SelectedIndex + 1)
                    TYY = Trim(cmbYear.Text)
                    ' Months are scanned backwards from the selected one for up to TextBox2
                    ' months, stepping back into the previous year TYY when needed. Each row
                    ' contributes at most its first matching month.
                    For J As Integer = 1 To TextBox2.Text
                        ' The month is zero-padded to two characters before it is compared with
                        ' PayMonth, e.g. 3 becomes "03".
                        If (dr("PayMonth") = TMM.PadLeft(2, "0")) And (dr("PayYear") = TYY) Then
                            OtherWelfare += Microsoft.VisualBasic.Val(dr("Amount") & "")
                            GoTo Skip1
                        Else
                            TMM -= 1
                            ' Dropping below 1 wraps to month 12 of the previous year; with
                            ' TextBox2 = 3 and month 1 selected, the months tried are 01, then 12
                            ' and 11 of the year before.
                            If Microsoft.VisualBasic.Val(TMM) < 1 Then
                                TMM = 12
                                TYY = CStr(Microsoft.VisualBasic.Val(TYY) - 1)
                            End If
                        End If
                    Next
Skip1:
                Next
                ' Dividing by TextBox2 turns the total into a monthly average: amounts of 300 and
                ' 600 found within a 3-month window give 300.
                OtherWelfare = OtherWelfare / Microsoft.VisualBasic.Val(TextBox2.Text)
            Else
                OtherWelfare = 0
            End If
            Total = SumSalaryAndWelfare + OtherWelfare

            ' Index 4 of ComboBox1 spells out only salary plus fixed allowances; every other index
            ' spells out Total, which also includes the averaged other welfare.
            Select Case ComboBox1.SelectedIndex
                Case 4
                    TotalText = ReadBaht(Microsoft.VisualBasic.Val(CStr(SumSalaryAndWelfare) & ""))
                Case Else
                    TotalText = ReadBaht(Microsoft.VisualBasic.Val(CStr(Total) & ""))
            End Select

            ' Only the first row of PNT_Resign is used, and with no rows the resign column is left
            ' empty.
            FindResignDate(CInt(ds_Navigation.Tables("Navigation").Rows(i).Item("PersonID")))
            If ds_Table.Tables("PNT_Resign").Rows.Count <> 0 Then
                If T2.Checked = True Then
                    ResignDate = ConvertDateToText(CDate(ds_Table.Tables("PNT_Resign").Rows(0).Item("ResignDate")), TextBox1.Text, False)
                Else
                    ResignDate = ConvertDateToText(CDate(ds_Table.Tables("PNT_Resign").Rows(0).Item("ResignDate")), TextBox1.Text, T1.Checked)
                End If

            Else
                ResignDate = ""
            End If

            ' Columns run in this order: Thai initial, position and the six Cmb names,
            ' PersonCardID, the Thai names, PersonCode, the salary and its words, the address and
            ' date block in str, the English block in InitialE, then the pay totals, the resign
            ' date and both company names.
            W1.WriteLine(CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("InitialT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("PositionNameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb1NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb2NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb3NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb4NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb5NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb6NameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("PersonCardID") & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("FnameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("LnameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("PersonCode") & "," & _salary & "," & _salaryText & "," & str & InitialE & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("TypeProcessSalary") & "," & SumSalaryAndWelfare & "," & Format(OtherWelfare, "##.00") & "," & Format(Total, "##.00") & "," & TotalText & "," & ResignDate & "," & CsvField(ModulClass.CompanyNameT) & "," & CsvField(ModulClass.CompanyNameE))
        Else
            W1.WriteLine(CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("InitialT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("PositionNameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb1NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb2NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb3NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb4NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb5NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("Cmb6NameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("PersonCardID") & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("FnameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i).Item("LnameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("PersonCode") & "," & _salary & "," & _salaryText & "," & str & InitialE & "," & ds_Navigation.Tables("Navigation").Rows(i).Item("TypeProcessSalary") & "," & CsvField(ModulClass.CompanyNameT) & "," & CsvField(ModulClass.CompanyNameE))
        End If
        Finally
        ' Closing the writer before file1 flushes its buffered text into the stream; both closes
        ' run whether the write succeeded or failed.
        W1.Close()
        file1.Close()
        End Try
        ' An exception inside the Try leaves the method after Finally, so MoveNext is reached only
        ' once the line has been written.
        grd_Detail.MoveNext()

    End Sub

    ''' <summary>
    ''' AllowFix is a form field rather than a local, and it is set afresh on each click in the
    ''' ChkCust branch before it is used.
    ''' </summary>
    Dim AllowFix As Double
    ''' <summary>The amount in Thai words, e.g. 30000 gives สามหมื่นบาทถ้วน (the slip's spelling, ClassC_Slip.Namestr).</summary>
    Private Function ReadBaht(ByVal amount As Double) As String
        Dim text As String = ""
        ' ReadBaht returns whatever text holds after Namestr returns; text is not set anywhere
        ' else in this function.
        ClassC_Slip.Namestr(amount, text)
        Return text
    End Function

    ''' <summary>A text field of the data file: one holding a comma or a double quote is written in double quotes
    ''' (its quotes doubled), which Word's merge reads as one field, e.g. 12/3 Moo 4, Bang Na gives "12/3 Moo 4, Bang Na".</summary>
    Private Function CsvField(ByVal value As Object) As String
        ' Concatenating with "" turns Nothing or a DBNull field into an empty string, so null
        ' columns write nothing instead of failing.
        Dim text As String = "" & value
        ' Plain values such as Bang Na are returned unchanged.
        If text.IndexOf(","c) < 0 And text.IndexOf(""""c) < 0 Then Return text
        ' A value containing a quote is wrapped in quotes and its own quotes are doubled, e.g. 5"
        ' pipe becomes "5"" pipe".
        Return """" & text.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' str holds the address fields plus the start and pass dates for the current click, and it
    ''' sits between the salary words and the English block in the written line.
    ''' </summary>
    Dim str As String
End Class
