' Exports the current company's rows from PRT_TmpReportTax, joined with person and title data, to
' a new Excel workbook: a header row, then one sheet row per record with eight columns (code,
' title, first name, last name, ID number, income sum, tax, section). The chkna check box picks
' one of two near-copies of the export; only the checked copy fetches TaxID and ChkNation and can
' switch the ID column per person. Inside each copy, ChkCurrent decides whether rows with a
' negative allowance sum are skipped, and the single Type_Process value from
' TAM_ConfigProgramTime, ChkResign and the row's section code decide whether the tax cell is
' filled or blank. The thread culture is moved off th-TH while Excel is driven, and the workbook
' is shown to the user rather than saved. Option Compare Text makes every string "=" here
' case-insensitive, so "EVTERIO" matches "evterio".
Option Compare Text
Imports PayrollNet.ModulClass
Imports System.Data
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports System.Globalization
Imports System
Imports System.Math
Imports System.DateTime

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sqlStr, CompanyID, adoConn and ChkCust are not declared in this method; sqlStr is
    ''' overwritten before use and the other three are only read.
    ''' </summary>
    Private Sub ExportExcelTax()
        Dim rsData As New DataSet
        Dim DbData As New Mydata(adoConn)

        Dim rsPerson As New DataSet
        Dim DbPerson As New Mydata(adoConn)

        Dim rsDeduct As New DataSet
        Dim dbDeduct As New Mydata(adoConn)

        Dim rsPayment As New DataSet
        Dim DbPayment As New Mydata(adoConn)

        Dim dvPerson As DataView
        Dim dvDeduct As DataView
        Dim dvPayment As DataView

        Dim rg As Microsoft.Office.Interop.Excel.Range
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim Indx As Long
        Dim NumRow As Integer
        Dim row As DataRow
        Dim MyCultureInfo As String
        ' nCount(0) holds the number of fetched rows and nCount(1) the number processed so far;
        ' together they give the progress percentage.
        Dim nCount(2) As Long
        Dim iRow As Integer
        Dim ColIndex As Integer
        Dim TotalEmail As Integer


        ' Checked means the query also returns TaxID and ChkNation. The rest of this branch
        ' repeats the Else branch almost line for line, so a change to the sheet layout must be
        ' made in both copies to keep the two exports alike.
        If chkna.Checked Then ''case na-trung TAX ID
            ' CompanyID is pasted straight into the SQL text. The inner joins drop report rows
            ' with no matching person or title. ORDER BY TmpReportTaxID fixes the order of the
            ' sheet rows.
            sqlStr = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                "PRT_TmpReportTax.AllwType1A,  " & _
                                "                     PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " & _
                                "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS, PNT_Person.IdentityID, PNM_Initial.InitialT, PNT_Person.TaxID , PNT_Person.ChkNation " & _
                    " FROM         PRT_TmpReportTax INNER JOIN  " & _
                             "                     PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID INNER JOIN " & _
                             "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID where companyid = " & CompanyID & "  " & _
                 " Order by TmpReportTaxID "


            Try

                ' rsData is new here, so Tables("PersonCode") returns Nothing; the empty Catch
                ' absorbs the error that .Clear then raises.
                rsData.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            DbData.GetDataset(rsData, sqlStr, "PersonCode")

            ' The culture name is saved so the same culture can be rebuilt at the end. Only th-TH
            ' is replaced by en-US; any other culture stays in force while Excel is written.
            MyCultureInfo = System.Globalization.CultureInfo.CurrentCulture.Name
            If MyCultureInfo = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If
            xlBook = xlApp.Workbooks.Add
            ' The sheet is looked up by its name, not by index.
            xlSheet = xlBook.Worksheets("sheet1")


            ' No rows means only a message box is shown, then Excel is closed and the culture put back.
            TotalEmail = rsData.Tables("PersonCode").Rows.Count
            If TotalEmail = 0 Then
                MsgBox("ไม่มีข้อมูลส่งออก", MsgBoxStyle.OkOnly)
                xlBook.Close(False)
                xlApp.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(MyCultureInfo)

            Else
                Try
                ' The range starts at A1. Cells(r, c) counts from that corner and may address past
                ' the range's last row, so data rows 2 to TotalEmail + 1 still land correctly.
                ' Example: 3 records give A1:AZ3 and write rows 2, 3 and 4.
                rg = xlSheet.Range("A1", "AZ" & TotalEmail)

                NumRow = 1
                iRow = 6


                ' Row 1 gets eight captions, one for each column the loop writes below.
                rg.Cells(1, 1).value = "รหัสพนักงาน"
                rg.Cells(1, 2).value = "คำนำหน้าชื่อ"
                rg.Cells(1, 3).value = "ชื่อ"
                rg.Cells(1, 4).value = "นามสกุล"
                rg.Cells(1, 5).value = "เลขที่บัตรประชาชน"

                rg.Cells(1, 6).value = "ยอดรวมรายได้คิดภาษี"
                rg.Cells(1, 7).value = "จำนวนภาษี"
                rg.Cells(1, 8).value = "มาตรา"

                ' NumRow starts at 1, so the first record lands on row 2. iRow starts at 0 because
                ' every column write first increments it.
                NumRow = 1
                iRow = 0
                nCount(0) = 0
                nCount(1) = 0
                nCount(2) = 0
                '*******' Find by Personcode
                nCount(0) = rsData.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' The configuration is read once, before the loop. Only Rows(0) is ever used, so
                ' the table must hold at least one row; an empty table raises an index error
                ' inside the loop, which reaches the outer Catch.
                Dim DbTimeConf As New Mydata(adoConn)
                Dim rsTimeConf As New DataSet
                Dim StrConfig As String
                'ตรวจสอบประเภทเงินว่าจ่ายเงินไหน
                Try
                    rsTimeConf.Tables("TAM_ConfigProgramTime").Clear()
                Catch ex As Exception

                End Try
                StrConfig = "SELECT  Type_Process FROM TAM_ConfigProgramTime "

                DbTimeConf.GetDataset(rsTimeConf, StrConfig, "TAM_ConfigProgramTime")
                For Each row In rsData.Tables("PersonCode").Rows
                    ' DoEvents runs once per record so the form, and its progress bar, can repaint
                    ' while Excel is being filled.
                    System.Windows.Forms.Application.DoEvents()
                    nCount(1) += 1
                    ' The percentage is truncated by Int. Example: record 3 of 8 gives Int(37.5) =
                    ' 37. The bar is only updated while it is below BarMax.
                    If XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                        Me.XtraProgressBar1.BarValue = Int(nCount(1) / nCount(0) * 100)
                        Me.XtraProgressBar1.TextBegin = row("PersonCode") & "  "
                        Me.XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' With ChkCurrent checked, only records whose allowance sum is zero or more
                    ' are written. NumRow advances only for written records, so skipped ones leave
                    ' no blank sheet rows.
                    If ChkCurrent.Checked Then
                        ' Concatenating "" turns a DBNull into an empty string, and Val of that is
                        ' 0, so missing allowances count as zero. Val also stops at the first
                        ' character it cannot parse, such as a comma.
                        If Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "") >= 0 Then
                            NumRow = NumRow + 1
                            iRow = iRow + 1
                            ' For this customer value, a code keeps its leading zero only when it
                            ' starts with "0". Other codes are written raw, so Excel may store
                            ' them as numbers.
                            If ChkCust = "evterio" Then
                                Try
                                    If Mid(row("PersonCode"), 1, 1) = "0" Then
                                        rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                    Else
                                        rg.Cells(NumRow, iRow).value = row("PersonCode")
                                    End If
                                Catch ex As Exception
                                    rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                End Try
                            Else
                                ' A leading apostrophe makes Excel store the value as text, which
                                ' keeps leading zeros; Excel does not display the apostrophe.
                                rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                            End If

                            ' Columns follow the header order: 1 code, 2 title, 3 first name, 4
                            ' last name, 5 ID, 6 income sum, 7 tax, 8 section.
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("InitialT") & ""
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("FNAmeT") & ""
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("LNAmeT") & ""
                            ' ChkNation true puts TaxID in the ID column; otherwise IdentityID is
                            ' used. Either way it is written as text.
                            If row("chkNation") = True Then
                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = "'" & row("TaxID") & ""
                            Else
                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = "'" & row("IdentityID") & ""
                            End If

                            iRow = iRow + 1
                            ' Example: AllwType1A 1000, AllwType2A null, AllwType3A 500.5 and
                            ' AllwType4A null give 1500.5 in column 6.
                            rg.Cells(NumRow, iRow).value = Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "")

                            iRow = iRow + 1
                            ' When Type_Process equals 188 or ChkResign is checked, the tax is
                            ' always written, whatever the section code.
                            If Val(rsTimeConf.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Or ChkResign.Checked Then
                                ''generate always only with resign button

                                rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""


                            Else
                                ' A nonzero AllwType1A combined with section 4020 or 4021 leaves
                                ' the tax cell empty; every other record gets IncTax. And/Or do
                                ' not short-circuit here, so all the checks are evaluated.
                                If Val(row("AllwType1A") & "") <> 0 And (Trim(row("IDAllwSect") & "") = "4020" Or Trim(row("IDAllwSect") & "") = "4021") Then

                                    rg.Cells(NumRow, iRow).value = ""

                                Else
                                    rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                                End If

                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""

                            End If

                            ' Resetting iRow makes the next record start again at column 1.
                            iRow = 0
                        End If

                    Else
                        ' Without ChkCurrent, every fetched record is written, including those
                        ' with a negative allowance sum.
                        NumRow = NumRow + 1
                        iRow = iRow + 1
                        If ChkCust = "evterio" Then
                            Try
                                If Mid(row("PersonCode"), 1, 1) = "0" Then
                                    rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                Else
                                    rg.Cells(NumRow, iRow).value = row("PersonCode")
                                End If
                            Catch ex As Exception
                                rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                            End Try
                        Else
                            rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                        End If

                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("InitialT") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("FNAmeT") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("LNAmeT") & ""
                        If row("chkNation") = True Then

                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = "'" & row("TaxID") & ""
                        Else
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = "'" & row("IdentityID") & ""
                        End If

                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "")

                        iRow = iRow + 1


                        ' Same tax rule as the ChkCurrent path above.
                        If Val(rsTimeConf.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Or ChkResign.Checked Then
                            ''generate always only with resign button
                            rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")

                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""


                        Else
                            If Val(row("AllwType1A") & "") <> 0 And (Trim(row("IDAllwSect") & "") = "4020" Or Trim(row("IDAllwSect") & "") = "4021") Then
                                rg.Cells(NumRow, iRow).value = ""

                            Else
                                rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                            End If

                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""

                        End If

                        iRow = 0
                    End If
                Next
                ' On success Excel is made visible with the unsaved workbook, and the original
                ' culture is rebuilt from the saved name.
                XtraProgressBar1.Visible = False
                xlApp.Visible = True
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(MyCultureInfo)
                Catch exExport As Exception
                    xlBook.Close(False)
                    xlApp.Quit()
                    Throw
                End Try
            End If

        Else  ''case no 
            ' This query has no TaxID or ChkNation, so this branch always writes IdentityID.
            ' ChkResign is not consulted for the tax rule here.
            sqlStr = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                              "PRT_TmpReportTax.AllwType1A,  " & _
                              "                     PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " & _
                              "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS, PNT_Person.IdentityID, PNM_Initial.InitialT " & _
                 "FROM         PRT_TmpReportTax INNER JOIN  " & _
                          "                     PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID INNER JOIN " & _
                           "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID where companyid = " & CompanyID & "  " & _
               " Order by TmpReportTaxID "


            Try

                ' As above, the table does not exist yet, and the empty Catch absorbs the error.
                rsData.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            DbData.GetDataset(rsData, sqlStr, "PersonCode")

            ' Same culture swap and restore as in the chkna branch.
            MyCultureInfo = System.Globalization.CultureInfo.CurrentCulture.Name
            If MyCultureInfo = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If
            xlBook = xlApp.Workbooks.Add
            xlSheet = xlBook.Worksheets("sheet1")


            TotalEmail = rsData.Tables("PersonCode").Rows.Count
            If TotalEmail = 0 Then
                MsgBox("ไม่มีข้อมูลส่งออก", MsgBoxStyle.OkOnly)
                xlBook.Close(False)
                xlApp.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(MyCultureInfo)

            Else
                Try
                ' The range and row numbering work as in the chkna branch: the header is on row 1
                ' and the records start at row 2.
                rg = xlSheet.Range("A1", "AZ" & TotalEmail)

                NumRow = 1
                iRow = 6


                rg.Cells(1, 1).value = "รหัสพนักงาน"
                rg.Cells(1, 2).value = "คำนำหน้าชื่อ"
                rg.Cells(1, 3).value = "ชื่อ"
                rg.Cells(1, 4).value = "นามสกุล"
                rg.Cells(1, 5).value = "เลขที่บัตรประชาชน"

                rg.Cells(1, 6).value = "ยอดรวมรายได้คิดภาษี"
                rg.Cells(1, 7).value = "จำนวนภาษี"
                rg.Cells(1, 8).value = "มาตรา"

                NumRow = 1
                iRow = 0
                nCount(0) = 0
                nCount(1) = 0
                nCount(2) = 0
                '*******' Find by Personcode
                nCount(0) = rsData.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                Dim DbTimeConf As New Mydata(adoConn)
                Dim rsTimeConf As New DataSet
                Dim StrConfig As String
                'ตรวจสอบประเภทเงินว่าจ่ายเงินไหน
                Try
                    rsTimeConf.Tables("TAM_ConfigProgramTime").Clear()
                Catch ex As Exception

                End Try
                StrConfig = "SELECT  Type_Process FROM TAM_ConfigProgramTime "

                ' As above, only the first row of the configuration table is read in the loop.
                DbTimeConf.GetDataset(rsTimeConf, StrConfig, "TAM_ConfigProgramTime")
                For Each row In rsData.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()
                    nCount(1) += 1
                    If XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                        Me.XtraProgressBar1.BarValue = Int(nCount(1) / nCount(0) * 100)
                        Me.XtraProgressBar1.TextBegin = row("PersonCode") & "  "
                        Me.XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' ChkCurrent filters out records with a negative allowance sum, as in the
                    ' chkna branch.
                    If ChkCurrent.Checked Then
                        If Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "") >= 0 Then
                            NumRow = NumRow + 1
                            iRow = iRow + 1
                            If ChkCust = "evterio" Then
                                Try
                                    If Mid(row("PersonCode"), 1, 1) = "0" Then
                                        rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                    Else
                                        rg.Cells(NumRow, iRow).value = row("PersonCode")
                                    End If
                                Catch ex As Exception
                                    rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                End Try
                            Else
                                rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                            End If

                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("InitialT") & ""
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("FNAmeT") & ""
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("LNAmeT") & ""
                            iRow = iRow + 1
                            ' IdentityID is written unconditionally, because this query does not
                            ' return ChkNation.
                            rg.Cells(NumRow, iRow).value = "'" & row("IdentityID") & ""
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "")
                            iRow = iRow + 1
                            ' Only Type_Process 188 forces the tax to be written; here ChkResign
                            ' has no effect.
                            If Val(rsTimeConf.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Then


                                rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""


                            Else
                                ' A nonzero AllwType1A with section 4020 or 4021 leaves the tax
                                ' blank. This path does not look at other records for the same
                                ' person.
                                If Val(row("AllwType1A") & "") <> 0 And (Trim(row("IDAllwSect") & "") = "4020" Or Trim(row("IDAllwSect") & "") = "4021") Then

                                    rg.Cells(NumRow, iRow).value = ""

                                Else
                                    rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                                End If

                                iRow = iRow + 1
                                rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""

                            End If

                            iRow = 0
                        End If

                    Else
                        ' Unfiltered path; this is the only place where the tax rule looks at
                        ' other records that share the IdentityID.
                        NumRow = NumRow + 1
                        iRow = iRow + 1
                        If ChkCust = "evterio" Then
                            Try
                                If Mid(row("PersonCode"), 1, 1) = "0" Then
                                    rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                                Else
                                    rg.Cells(NumRow, iRow).value = row("PersonCode")
                                End If
                            Catch ex As Exception
                                rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                            End Try
                        Else
                            rg.Cells(NumRow, iRow).value = "'" & row("PersonCode")
                        End If

                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("InitialT") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("FNAmeT") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = row("LNAmeT") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = "'" & row("IdentityID") & ""
                        iRow = iRow + 1
                        rg.Cells(NumRow, iRow).value = Val(row("AllwType1A") & "") + Val(row("AllwType2A") & "") + Val(row("AllwType3A") & "") + Val(row("AllwType4A") & "")

                        iRow = iRow + 1


                        ' Type_Process 188 writes IncTax and the section for every record,
                        ' skipping the rule below.
                        If Val(rsTimeConf.Tables("TAM_ConfigProgramTime").Rows(0)("Type_Process") & "") = 188 Then


                            rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""


                        Else
                            ' Records that fail this test simply get IncTax. Records that pass
                            ' reach the IdentityID lookup, which can still fill in the tax.
                            If Val(row("AllwType1A") & "") <> 0 And (Trim(row("IDAllwSect") & "") = "4020" Or Trim(row("IDAllwSect") & "") = "4021") Then
                                ' Rows sharing this IdentityID are collected. Only the pass for
                                ' the current row writes the tax cell. The tax is shown
                                ' only when that row is section 4020 and the row before it is
                                ' section 4010 with a zero AllwType1A.
                                Dim drIdentity() As DataRow = rsData.Tables("PersonCode").Select("IdentityID='" & row("IdentityID") & "'")
                                ' When only one record carries this IdentityID, the tax cell stays
                                ' blank, as in the other paths.
                                If drIdentity.Length > 1 Then
                                    For k As Integer = 0 To drIdentity.Length - 1
                                        ' Only the current record's position k matters; every
                                        ' other index is skipped, so at most one write happens per
                                        ' record.
                                        If drIdentity(k) IsNot row Then Continue For
                                        If k > 0 AndAlso drIdentity(k)("IDAllwSect") = "4020" Then
                                            ' Example: two records share an IdentityID. The first
                                            ' is section 4010 with AllwType1A 0; the second is
                                            ' section 4020 with AllwType1A 5000. The second
                                            ' reaches this line with k = 1, finds a 4010 record
                                            ' with zero before it, and gets its IncTax. Had the
                                            ' first record's AllwType1A been 200, the cell would
                                            ' stay blank.
                                            If drIdentity(k - 1)("IDAllwSect") = "4010" And drIdentity(k - 1)("AllwType1A") = 0 Then
                                                rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                                            Else
                                                rg.Cells(NumRow, iRow).value = ""
                                            End If
                                        Else
                                            ' A 4021 record, or one at position 0, always gets a
                                            ' blank tax cell.
                                            rg.Cells(NumRow, iRow).value = ""
                                        End If
                                    Next
                                Else
                                    rg.Cells(NumRow, iRow).value = ""
                                End If

                            Else
                                rg.Cells(NumRow, iRow).value = Val(row("IncTax") & "")
                            End If

                            iRow = iRow + 1
                            rg.Cells(NumRow, iRow).value = row("IDAllwSect") & ""

                        End If

                        ' Column counter reset so the next record starts at column 1.
                        iRow = 0
                    End If
                Next
                ' Same completion as the chkna branch: the bar is hidden, Excel is shown unsaved,
                ' and the culture is restored.
                XtraProgressBar1.Visible = False
                xlApp.Visible = True
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(MyCultureInfo)
                Catch exExport As Exception
                    ' Same failure handling as above: close without saving, quit Excel, rethrow.
                    xlBook.Close(False)
                    xlApp.Quit()
                    Throw
                End Try
            End If

        End If

    End Sub

End Class
