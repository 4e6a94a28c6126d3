' Appends one CSV line per row of the "Navigation" table to a fixed Emp.CSV and adds each person's
' name to ListBox1. Each line joins Thai names and unit fields, optional salary columns, a current
' and card address block, English fields and formatted dates. For the "obnedor" customer it also
' writes salary plus fixed allowance, averaged other welfare, a total, its text and a resign date.
' Those figures come from SumSalary, AllowOther and FindResignDate, whose tables in ds_Table are
' read right after each call. Option Compare Text makes every string comparison here
' case-insensitive, the ChkCust test included.
Option Compare Text

Imports System.IO
Imports Tiger.Report
Imports word = Microsoft.Office.Interop.Word
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports ClosedXML

Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' openfile runs only when ListBox1 is empty; the loop below fills ListBox1, so a second
        ' click skips this call.
        If ListBox1.Items.Count = 0 Then openfile()
        ' i follows the position of dr, so Rows(i) and dr name the same row; it must be advanced
        ' once at the end of every pass.
        Dim i As Integer = 0
        ' Append creates the file if it is missing and otherwise adds to its end, so each click
        ' adds more lines and no header is ever written; this open sits outside the Try.
        file1 = New FileStream("C:\Lanvavia\Emp.CSV", FileMode.Append, FileAccess.Write, FileShare.Write)
        W1 = New StreamWriter(file1)
        ' The Finally closes the writer and stream even when a row throws; lines written before
        ' the failure stay in the file and the exception still propagates.
        Try
        For Each dr In ds_Navigation.Tables("Navigation").Rows

            ' With S_ckMoney off, both salary columns are written as empty fields, so the column
            ' count does not change.
            If S_ckMoney <> True Then
                _salary = ""
                _salaryText = ""
            Else
                _salary = "" & dr("salary") & ""

                ' Val turns the salary text into a number and gives 0 for an empty or null value;
                ' "15000" reaches ReadBaht as 15000.
                _salaryText = "" & ReadBaht(Val(dr("salary") & "")) & ""
            End If


            ' Only "T" or "E" add a name; any other Lang value leaves ListBox1 unchanged for this
            ' row.
            If ModulClass.Lang = "T" Then
                ListBox1.Items.Add(dr("FnameT") & " " & dr("LnameT"))
            End If
            If ModulClass.Lang = "E" Then
                ListBox1.Items.Add(dr("FnameE") & " " & dr("LnameE"))
            End If

            Dim TL2 As String = ""
            ' TL2 starts with a comma because it is joined directly after str with no separator in
            ' the WriteLine calls.
            TL2 = ("" & "," & CsvField(dr("InitialE")) & "")
            TL2 += ("" & "," & CsvField(dr("FNameE")) & "")
            TL2 += ("" & "," & CsvField(dr("LNameE")) & "")

            TL2 += ("" & "," & CsvField(dr("Cmb1NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("Cmb2NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("Cmb3NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("Cmb4NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("Cmb5NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("Cmb6NameE")) & "")
            TL2 += ("" & "," & CsvField(dr("PositionNameE")) & "")


            ' When T2 is checked, the third argument of ConvertDateToText is forced to False;
            ' otherwise T1.Checked is passed.
            If T2.Checked = True Then


                Try
                    ' A null PassDate becomes Date.MinValue before conversion. If this line
                    ' throws, the empty Catch leaves str holding its earlier value.
                    str = CsvField(Trim("" & dr("CurrentAddress") & "")) & "," & CsvField(Trim("" & dr("CurrentBuilding") & "")) & "," & CsvField(Trim("" & dr("CurrentSoi") & "")) & "," & CsvField(Trim("" & dr("CurrentRoad") & "")) & "," & CsvField(Trim("" & dr("DistrictT") & "")) & "," & CsvField(Trim("" & dr("AmphurT") & "")) & "," & CsvField(Trim("" & dr("ProveNameT") & "")) & "," & CsvField(Trim("" & dr("CardAddress") & "")) & "," & CsvField(Trim("" & dr("CardBuilding") & "")) & "," & CsvField(Trim("" & dr("CardSoi") & "")) & "," & CsvField(Trim("" & dr("CardRoad") & "")) & "," & CsvField(Trim("" & dr("CardDistrictT") & "")) & "," & CsvField(Trim("" & dr("CardAmphurT") & "")) & "," & CsvField(Trim("" & dr("CardProveNameT") & "")) & "," & ConvertDateToText(dr("StartDate"), TextBox1.Text, False) & "," & ConvertDateToText(If(IsDBNull(dr("PassDate")), Date.MinValue, dr("PassDate")), TextBox1.Text, False) & ""
                Catch ex As Exception

                End Try
            Else

                Try

                    str = CsvField(Trim("" & dr("CurrentAddress") & "")) & "," & CsvField(Trim("" & dr("CurrentBuilding") & "")) & "," & CsvField(Trim("" & dr("CurrentSoi") & "")) & "," & CsvField(Trim("" & dr("CurrentRoad") & "")) & "," & CsvField(Trim("" & dr("DistrictT") & "")) & "," & CsvField(Trim("" & dr("AmphurT") & "")) & "," & CsvField(Trim("" & dr("ProveNameT") & "")) & "," & CsvField(Trim("" & dr("CardAddress") & "")) & "," & CsvField(Trim("" & dr("CardBuilding") & "")) & "," & CsvField(Trim("" & dr("CardSoi") & "")) & "," & CsvField(Trim("" & dr("CardRoad") & "")) & "," & CsvField(Trim("" & dr("CardDistrictT") & "")) & "," & CsvField(Trim("" & dr("CardAmphurT") & "")) & "," & CsvField(Trim("" & dr("CardProveNameT") & "")) & "," & ConvertDateToText(dr("StartDate"), TextBox1.Text, T1.Checked) & "," & ConvertDateToText(If(IsDBNull(dr("PassDate")), Date.MinValue, dr("PassDate")), TextBox1.Text, T1.Checked) & ""
                Catch ex As Exception

                End Try
            End If


            If T2.Checked = True Then
                Try
                    ' On failure only a bare comma is added, so the EndDate column keeps its
                    ' place.
                    TL2 += "," & ConvertDateToText(dr("EndDate"), TextBox1.Text, False)
                Catch ex As Exception
                    TL2 += ","
                End Try
            Else
                Try

                    TL2 += "," & ConvertDateToText(dr("EndDate"), TextBox1.Text, T1.Checked)
                Catch ex As Exception
                    TL2 += ","
                End Try
            End If
            ' IdentityID is written without CsvField, unlike the name fields around it.
            TL2 += ("" & "," & dr("IdentityID"))
            If T2.Checked = True Then
                Try
                    TL2 += "," & ConvertDateToText(dr("BirthDate"), TextBox1.Text, False)
                Catch ex As Exception

                    TL2 += ","
                End Try
            Else
                Try
                    TL2 += "," & ConvertDateToText(dr("BirthDate"), TextBox1.Text, T1.Checked)
                Catch ex As Exception

                    TL2 += ","
                End Try
            End If
            If T2.Checked = True Then
                Try
                    ' Rows(i) is the same row as dr because i is advanced in step with the loop.
                    TL2 += "," & ConvertDateToText(ds_Navigation.Tables("Navigation").Rows(i)("PFDateStart"), TextBox1.Text, False)
                Catch ex As Exception

                    TL2 += ","
                End Try
            Else
                Try
                    TL2 += "," & ConvertDateToText(ds_Navigation.Tables("Navigation").Rows(i)("PFDateStart"), TextBox1.Text, T1.Checked)
                Catch ex As Exception

                    TL2 += ","
                End Try
            End If
            TL2 += ("" & "," & ds_Navigation.Tables("Navigation").Rows(i)("SWorkOld"))
            TL2 += ("" & "," & ds_Navigation.Tables("Navigation").Rows(i)("SOld"))

#Region "ฉลาก"

            If ChkCust = "obnedor" Then
                TYY = Trim(cmbYear.Text)
                ' SelectedIndex 0 to 11 maps to month 1 to 12.
                TMM = (cmbMonth.SelectedIndex + 1)
                If CheckBox2.Checked = True Then
                    ' The first AmountMoney of the "SumSalary" table becomes AllowFix; an empty
                    ' table or any exception gives 0.
                    SumSalary(ds_Navigation.Tables("Navigation").Rows(i)("PersonID"))
                    Try
                        If ds_Table.Tables("SumSalary").Rows.Count <> 0 Then
                            AllowFix = Val(ds_Table.Tables("SumSalary").Rows(0)("AmountMoney") & "")
                        Else
                            AllowFix = 0
                        End If
                    Catch ex As Exception
                        AllowFix = 0
                    End Try

                Else
                    AllowFix = 0
                End If
                ' Salary 15000 plus AllowFix 2000 gives "17,000.00" with this format.
                SumSalaryAndWelfare = Format((Val(ds_Navigation.Tables("Navigation").Rows(i)("salary") & "") + AllowFix), "#,###.00")

                If CheckBox3.Checked = True Then
                    AllowOther(ds_Navigation.Tables("Navigation").Rows(i)("PersonID"))
                    OtherWelfare = 0
                    For Each drPay As DataRow In ds_Table.Tables("AllowOther").Rows
                        ' Payments with both month and year blank are skipped.
                        If (drPay("PayMonth") & "") = "" And (drPay("PayYear") & "") = "" Then
                            Continue For
                        End If

                        ' For each payment, the search restarts at the selected month and steps
                        ' back once per month for TextBox2 months. With March and 3, it tries
                        ' "03", "02" and "01"; past January it goes on at "12" of the year before.
                        TMM = (cmbMonth.SelectedIndex + 1)
                        TYY = Trim(cmbYear.Text)
                        ' Exit For stops at the first month that matches, so a payment is counted
                        ' at most once.
                        For A As Integer = 1 To TextBox2.Text
                            ' PadLeft makes month 3 into "03" to match the stored PayMonth.
                            If drPay("PayMonth") = TMM.PadLeft(2, "0"c) And drPay("PayYear") = TYY Then
                                OtherWelfare += Val(drPay("Amount") & "")
                                Exit For
                            End If
                            TMM -= 1
                            If Val(TMM) < 1 Then
                                TMM = 12
                                TYY = CStr(Val(TYY) - 1)
                            End If
                        Next
                    Next
                    ' The sum is averaged over the window length: payments of 900 and 600 within a
                    ' three-month window give 1500 / 3 = 500.
                    OtherWelfare = OtherWelfare / Val(TextBox2.Text)
                Else
                    OtherWelfare = 0
                End If


                Total = SumSalaryAndWelfare + OtherWelfare

                ' Index 4 spells out salary plus fixed allowance only; every other index spells
                ' out the total including other welfare.
                Select Case ComboBox1.SelectedIndex
                    Case 4
                        TotalText = ReadBaht(Val(SumSalaryAndWelfare & ""))
                    Case Else
                        TotalText = ReadBaht(Val(Total & ""))
                End Select

                ' Only the first "PNT_Resign" row is used; with no rows the resign column is
                ' empty.
                FindResignDate(ds_Navigation.Tables("Navigation").Rows(i)("PersonID"))
                If ds_Table.Tables("PNT_Resign").Rows.Count <> 0 Then
                    If T2.Checked = True Then
                        ResignDate = ConvertDateToText(ds_Table.Tables("PNT_Resign").Rows(0)("ResignDate"), TextBox1.Text, False)
                    Else
                        ResignDate = ConvertDateToText(ds_Table.Tables("PNT_Resign").Rows(0)("ResignDate"), TextBox1.Text, T1.Checked)
                    End If
                Else
                    ResignDate = ""

                End If
                ' This line adds sum, other welfare, total, total text and resign date after
                ' TypeProcessSalary, which the line at 196 does not, so the column layout depends
                ' on ChkCust. PersonCardID and PersonCode go in without CsvField.
                W1.WriteLine(CsvField(ds_Navigation.Tables("Navigation").Rows(i)("InitialT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("PositionNameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb1NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb2NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb3NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb4NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb5NameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("Cmb6NameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i)("PersonCardID") & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("FnameT")) & "," & CsvField(ds_Navigation.Tables("Navigation").Rows(i)("LnameT")) & "," & ds_Navigation.Tables("Navigation").Rows(i)("PersonCode") & "," & _salary & "," & _salaryText & "," & str & "" & TL2 & "," & ds_Navigation.Tables("Navigation").Rows(i)("TypeProcessSalary") & "," & SumSalaryAndWelfare & "," & Format(OtherWelfare, "##.00") & "," & Format(Total, "##.00") & "," & TotalText & "," & ResignDate & "," & CsvField(ModulClass.CompanyNameT) & "," & CsvField(ModulClass.CompanyNameE) & "")

            Else
                W1.WriteLine(CsvField(dr("InitialT")) & "," & CsvField(dr("PositionNameT")) & "," & CsvField(dr("Cmb1NameT")) & "," & CsvField(dr("Cmb2NameT")) & "," & CsvField(dr("Cmb3NameT")) & "," & CsvField(dr("Cmb4NameT")) & "," & CsvField(dr("Cmb5NameT")) & "," & CsvField(dr("Cmb6NameT")) & "," & dr("PersonCardID") & "," & CsvField(dr("FnameT")) & "," & CsvField(dr("LnameT")) & "," & dr("PersonCode") & "," & _salary & "," & _salaryText & "," & str & "" & TL2 & "," & ds_Navigation.Tables("Navigation").Rows(i)("TypeProcessSalary") & "," & CsvField(ModulClass.CompanyNameT) & "," & CsvField(ModulClass.CompanyNameE) & "")
            End If


#End Region
            ' This must run on every pass, or Rows(i) would drift from dr.
            i += 1

        Next
        Finally
        ' The writer is closed before the stream so its buffered text is flushed into the file
        ' first.
        W1.Close()
        file1.Close()
        End Try

    End Sub

End Class
