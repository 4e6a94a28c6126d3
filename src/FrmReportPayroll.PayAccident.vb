' Builds an accident-debt payment report in a new, visible Excel workbook for employees whose
' accident detail rows fall in a chosen date range. Cal_PayAccident takes the range from one of
' two pairs of date controls, depending on ChkIn. It adds the form-level filters WhereUser,
' WhereChkDelete1 and the clause from _Wh, then loads the result into the shared ds table "Export"
' through da. It then walks the rows in query order and, for each employee, writes a header block,
' one sheet row per payment row and a totals row, while updating XtraProgressBar1. Option Compare
' Text makes the string comparisons in this file ignore case, including the checks for a change of
' employee or code.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports ClosedXML.Excel
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two counters track where the sheet is written. cntR is the offset of the current data row
    ''' from row 7. r1 is the offset of the current employee block: its info row is 4+r1, its letter
    ''' row 6+r1 and its caption row 7+r1. For the first employee r1 is 0, so the block uses rows 4,
    ''' 6 and 7 and data starts at row 8. The workbook is never saved and is left open for the user,
    ''' even when no rows are found.
    ''' </summary>
    Public Sub Cal_PayAccident()
        ' Starts Excel through COM interop; every cell below is written through this object one
        ' Cells call at a time.
        Dim aApp As New Excel.Application()
        Dim sbString As New Text.StringBuilder()
        Dim aBook As Excel.Workbook

        Dim aSheet As Excel.Worksheet

        aBook = aApp.Workbooks.Add()
        ' The first sheet is looked up by name, so this depends on the new workbook's default
        ' first-sheet name.
        aSheet = CType(aBook.Worksheets("sheet1"), Excel.Worksheet)

        Row = 1
        Col = 1

        Dim Rng_head As Excel.Range
        ' Cells on a Range counts from the range's top-left cell and may reach outside it, so
        ' Cells(2, 8) of A1:E5 is sheet cell H2, where the report title goes.
        Rng_head = aSheet.Range("A1", "E5")
        Rng_head.Cells(2, 8).value = "รายงานการชำระค่าอุบัติเหตุ"

        Wh = _Wh()

        ' Both branches build the same query and differ only in the date pair: dtpIN1/dtpIN2 when
        ' ChkIn is checked, otherwise ccbstartPeriod/ccbendPeriod. A change to the columns, joins,
        ' grouping or order has to be made in both.
        If ChkIn.Checked = True Then
            ' This column list is repeated exactly in the GROUP BY below; a column added here must
            ' be added there too, since a selected column that is neither grouped nor aggregated
            ' makes the query fail.
            sqlStr = "  SELECT     PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                       " PNT_Person.Age, PNT_Person.BirthDate, PNT_Person.PassDate, PNT_Person.StartDate, PNT_Person.CompanyID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT, " & _
                       " PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Initial.InitialCode, PNM_Initial.InitialT,  " & _
                       "    PNM_Initial.InitialE, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameE, PNM_Cmb3.Cmb3NameT, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
                       "   PNM_Cmb6.Cmb6NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Level.LevelCode, PNM_Level.LevelT,  " & _
                       "    PNM_Level.LevelE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameE, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionCode, PNM_Position.PositionNameE, " & _
                       "   PNM_Position.PositionNameT, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PRT_Accident_detail_SG.AccidentID, " & _
                       "  PRT_Accident_detail_SG.Personid, PRT_Accident_detail_SG.NO, PRT_Accident_detail_SG.AccidentDate, PRT_Accident_detail_SG.SaveDate, " & _
                        "  PRT_Accident_detail_SG.OrborCode, PRT_Accident_detail_SG.CarCode, PRT_Accident_detail_SG.Remark, PRT_Accident_detail_SG.Datepayment, " & _
                        "     PRT_Accident_detail_SG.Debtemployee, PRT_Accident_detail_SG.DebtRemain, PRT_Accident_detail_SG.TotalDebt, PRT_Accident_detail_SG.debtpayment, " & _
                         "  PRT_Accident_detail_SG.debtpaycash, PRT_Accident_detail_SG.DebtOverdue, PRT_Accident_detail_SG.DebtNet, PRT_Accident_detail_SG.StatusPay, " & _
                         "   PRT_Accident_detail_SG.Datepaycomplete, PRT_Accident_detail_SG.Debtbalances "
            ' The joins start from accident headers and reach PNT_Person through a nested chain
            ' whose last ON ties PRT_Accident_SG.Personid to PNT_Person.PersonID. The lookup
            ' tables (position, employee type, level, initial and the Cmb tables) are outer-joined
            ' to the person, so a missing lookup leaves its columns null instead of dropping the
            ' person.
            sqlStr &= " FROM         PRT_Accident_SG LEFT OUTER JOIN " & _
                        "  PRT_Accident_detail_SG ON PRT_Accident_SG.AccidentID = PRT_Accident_detail_SG.AccidentID LEFT OUTER JOIN " & _
                        " PNM_Position RIGHT OUTER JOIN " & _
                        " PNM_EmpType RIGHT OUTER JOIN " & _
                        "   PNT_Person ON PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID LEFT OUTER JOIN " & _
                        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                        "   PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                         "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                         "   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                       "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON " & _
                       "  PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN " & _
                       "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Accident_SG.Personid = PNT_Person.PersonID "

            ' Dates go in as quoted literals formatted by ConvertDate, and BETWEEN includes both
            ' ends. Because the test is on the detail table, a header with no detail rows has a
            ' null AccidentDate and is filtered out, even though that join is LEFT OUTER.
            ' WhereUser, WhereChkDelete1 and Wh follow the trailing "and" with no separator, so
            ' together they must read as one valid condition.
            sqlStr &= " Where ( PRT_Accident_detail_SG.AccidentDate Between '" & ConvertDate(dtpIN1.Value) & "' And  '" & ConvertDate(dtpIN2.Value) & "' ) and " & WhereUser & WhereChkDelete1 & Wh

            ' Grouping by every selected column only merges rows that match in all of them; no
            ' totals are computed in SQL, as the loop below sums them.
            sqlStr &= " GROUP BY PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
      "   PNT_Person.Age, PNT_Person.BirthDate, PNT_Person.PassDate, PNT_Person.StartDate, PNT_Person.CompanyID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT,  " & _
      "   PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Initial.InitialCode, PNM_Initial.InitialT,  " & _
      "      PNM_Initial.InitialE, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameE, PNM_Cmb3.Cmb3NameT, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
      "      PNM_Cmb6.Cmb6NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Level.LevelCode, PNM_Level.LevelT,  " & _
      "       PNM_Level.LevelE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameE, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionCode, PNM_Position.PositionNameE, " & _
      "      PNM_Position.PositionNameT, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PRT_Accident_detail_SG.AccidentID, " & _
     "   PRT_Accident_detail_SG.Personid, PRT_Accident_detail_SG.NO, PRT_Accident_detail_SG.AccidentDate, PRT_Accident_detail_SG.SaveDate, " & _
     "   PRT_Accident_detail_SG.OrborCode, PRT_Accident_detail_SG.CarCode, PRT_Accident_detail_SG.Remark, PRT_Accident_detail_SG.Datepayment, " & _
      "      PRT_Accident_detail_SG.Debtemployee, PRT_Accident_detail_SG.DebtRemain, PRT_Accident_detail_SG.TotalDebt, PRT_Accident_detail_SG.debtpayment, " & _
     "   PRT_Accident_detail_SG.debtpaycash, PRT_Accident_detail_SG.DebtOverdue, PRT_Accident_detail_SG.DebtNet, PRT_Accident_detail_SG.StatusPay, " & _
     "  PRT_Accident_detail_SG.Datepaycomplete, PRT_Accident_detail_SG.Debtbalances "

            ' The loop needs this order. It detects a new employee only by comparing PersonCode
            ' with the previous row, so each employee's rows must be contiguous; AccidentID and
            ' then NO set the order of rows within an employee.
            sqlStr &= " Order by PNT_Person.PersonCode, PRT_Accident_detail_SG.AccidentID, PRT_Accident_detail_SG.NO "
        Else
            sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                     " PNT_Person.Age, PNT_Person.BirthDate, PNT_Person.PassDate, PNT_Person.StartDate, PNT_Person.CompanyID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT, " & _
                     " PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Initial.InitialCode, PNM_Initial.InitialT,  " & _
                     "    PNM_Initial.InitialE, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameE, PNM_Cmb3.Cmb3NameT, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
                      "    PNM_Cmb6.Cmb6NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Level.LevelCode, PNM_Level.LevelT,  " & _
                      "    PNM_Level.LevelE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameE, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionCode, PNM_Position.PositionNameE, " & _
                      "    PNM_Position.PositionNameT, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PRT_Accident_detail_SG.AccidentID, " & _
                       "  PRT_Accident_detail_SG.Personid, PRT_Accident_detail_SG.NO, PRT_Accident_detail_SG.AccidentDate, PRT_Accident_detail_SG.SaveDate, " & _
                        "  PRT_Accident_detail_SG.OrborCode, PRT_Accident_detail_SG.CarCode, PRT_Accident_detail_SG.Remark, PRT_Accident_detail_SG.Datepayment, " & _
                         "    PRT_Accident_detail_SG.Debtemployee, PRT_Accident_detail_SG.DebtRemain, PRT_Accident_detail_SG.TotalDebt, PRT_Accident_detail_SG.debtpayment, " & _
                         "  PRT_Accident_detail_SG.debtpaycash, PRT_Accident_detail_SG.DebtOverdue, PRT_Accident_detail_SG.DebtNet, PRT_Accident_detail_SG.StatusPay, " & _
                  "   PRT_Accident_detail_SG.Datepaycomplete, PRT_Accident_detail_SG.Debtbalances "
            sqlStr &= " FROM         PRT_Accident_SG LEFT OUTER JOIN " & _
                         "   PRT_Accident_detail_SG ON PRT_Accident_SG.AccidentID = PRT_Accident_detail_SG.AccidentID LEFT OUTER JOIN " & _
                         "   PNM_Position RIGHT OUTER JOIN " & _
                         "  PNM_EmpType RIGHT OUTER JOIN " & _
                         "    PNT_Person ON PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID LEFT OUTER JOIN " & _
                         "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                         "     PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                         "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                         "   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                       "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON " & _
                        "    PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN " & _
                       "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Accident_SG.Personid = PNT_Person.PersonID  "

            ' Same filter as the ChkIn branch, with the period controls supplying the range.
            sqlStr &= "  Where ( PRT_Accident_detail_SG.AccidentDate Between '" & ConvertDate(ccbstartPeriod.Value) & "' And  '" & ConvertDate(ccbendPeriod.Value) & "' ) and " & WhereUser & WhereChkDelete1 & Wh
            sqlStr &= " GROUP BY PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
      "   PNT_Person.Age, PNT_Person.BirthDate, PNT_Person.PassDate, PNT_Person.StartDate, PNT_Person.CompanyID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT,  " & _
      "   PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Initial.InitialCode, PNM_Initial.InitialT,  " & _
      "      PNM_Initial.InitialE, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameE, PNM_Cmb3.Cmb3NameT, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
      "      PNM_Cmb6.Cmb6NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Level.LevelCode, PNM_Level.LevelT,  " & _
      "       PNM_Level.LevelE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameE, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionCode, PNM_Position.PositionNameE, " & _
      "      PNM_Position.PositionNameT, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PRT_Accident_detail_SG.AccidentID, " & _
     "   PRT_Accident_detail_SG.Personid, PRT_Accident_detail_SG.NO, PRT_Accident_detail_SG.AccidentDate, PRT_Accident_detail_SG.SaveDate, " & _
     "   PRT_Accident_detail_SG.OrborCode, PRT_Accident_detail_SG.CarCode, PRT_Accident_detail_SG.Remark, PRT_Accident_detail_SG.Datepayment, " & _
      "      PRT_Accident_detail_SG.Debtemployee, PRT_Accident_detail_SG.DebtRemain, PRT_Accident_detail_SG.TotalDebt, PRT_Accident_detail_SG.debtpayment, " & _
     "   PRT_Accident_detail_SG.debtpaycash, PRT_Accident_detail_SG.DebtOverdue, PRT_Accident_detail_SG.DebtNet, PRT_Accident_detail_SG.StatusPay, " & _
      "  PRT_Accident_detail_SG.Datepaycomplete, PRT_Accident_detail_SG.Debtbalances "

            sqlStr &= " Order by PNT_Person.PersonCode, PRT_Accident_detail_SG.AccidentID, PRT_Accident_detail_SG.NO "
        End If
        ' When "Export" is not yet in ds, as on the first call, the lookup returns Nothing and
        ' Clear throws; the empty Catch lets that case go on to the fill. Clearing keeps rows from
        ' an earlier run out of this report.
        Try
            ds.Tables("Export").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Export")
        Dim cntR As Integer = 0
        Dim r1 As Integer = 0

        ' These hold the previous row's PersonCode, OrborCode and CarCode; an empty CheckPerson
        ' means no row has been written yet.
        Dim CheckPerson As String = ""
        Dim CheckBank As String = ""
        Dim CheckNo As String = ""
        ' Per-employee totals for sheet columns 8 to 15, reset when a new employee starts. Columns
        ' 8 and 11 to 14 add up across the employee's rows. TOTAL, DEBTBALANCES and DebtNet
        ' (columns 9, 10 and 15) are overwritten, so they end up holding the employee's last row.
        ' Example: rows with debtpayment 300 and 200 and DebtNet 1000 then 800 give a totals row
        ' of 500 and 800.
        Dim DEBTEMPLOYEE As Double = 0
        Dim TOTAL As Double = 0
        Dim DEBTBALANCES As Double = 0
        Dim DebtBalancesSum As Double = 0
        Dim debtpayment As Double = 0
        Dim debtpaycash As Double = 0
        Dim DebtOverdue As Double = 0
        Dim DebtNet As Double = 0
        If ds.Tables("Export").Rows.Count <> 0 Then
            ' PgBar(0) is the row count and PgBar(1) the rows done; the bar shows their ratio as a
            ' percentage.
            PgBar(0) = ds.Tables("Export").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dr As DataRow In ds.Tables("Export").Rows

                ' A row opens a new employee block when nothing has been written yet or its
                ' trimmed PersonCode differs from the previous row's; otherwise the Else branch
                ' only adds a data row.
                If CheckPerson = "" Or CheckPerson <> Trim(dr("PersonCode")) Then
                    If CheckPerson <> "" Then
                        ' Closes the previous employee: its totals row goes on the sheet row right
                        ' after its last data row, in the same columns 8 to 15 as the payment
                        ' amounts.
                        cntR = cntR + 1
                        ' The leading apostrophe makes Excel store the value as text, so the
                        ' amounts in this report are text cells, not numbers; the only numeric
                        ' cells written are the No values in column 1.
                        aSheet.Cells(7 + cntR, 8).value = "'" & Val(DEBTEMPLOYEE)
                        aSheet.Cells(7 + cntR, 9).value = "'" & Val(TOTAL)
                        aSheet.Cells(7 + cntR, 10).value = "'" & Val(DEBTBALANCES)
                        aSheet.Cells(7 + cntR, 11).value = "'" & Val(DebtBalancesSum)
                        aSheet.Cells(7 + cntR, 12).value = "'" & Val(debtpayment)
                        aSheet.Cells(7 + cntR, 13).value = "'" & Val(debtpaycash)
                        aSheet.Cells(7 + cntR, 14).value = "'" & Val(DebtOverdue)
                        aSheet.Cells(7 + cntR, 15).value = "'" & Val(DebtNet)
                    End If
                    DEBTEMPLOYEE = 0
                    TOTAL = 0
                    DEBTBALANCES = 0
                    DebtBalancesSum = 0
                    debtpayment = 0
                    debtpaycash = 0
                    DebtOverdue = 0
                    DebtNet = 0
                    ' r1 moves the next block below the totals row, leaving blank rows between
                    ' blocks. Example: if the first employee has two data rows (cntR 1 and 2, rows
                    ' 8 and 9), the totals row is cntR 3 at row 10 and r1 becomes 11. The new info
                    ' row goes to 15, the letter row to 17, the captions to 18, and cntR = r1 + 1
                    ' = 12 puts the first data row at 19.
                    If CheckPerson <> "" Then
                        r1 = 8 + cntR
                    End If

                    ' Info row: captions in columns 1, 4, 7, 10, 13 and 16, with the values next
                    ' to them: code in 2, Cmb1Code in 5, name in 8, birth date in 11, age in 14
                    ' with a label in 15, and start date in 17.
                    aSheet.Cells(4 + r1, 1).value = "รหัสพนักงาน"
                    aSheet.Cells(4 + r1, 4).value = "สังกัด"
                    aSheet.Cells(4 + r1, 5).value = ""
                    aSheet.Cells(4 + r1, 6).value = ""
                    aSheet.Cells(4 + r1, 7).value = "ชื่อ-สกุล"
                    aSheet.Cells(4 + r1, 10).value = "ว/ด/ป เกิด"
                    aSheet.Cells(4 + r1, 13).value = "อายุ"
                    aSheet.Cells(4 + r1, 15).value = "ปี"
                    aSheet.Cells(4 + r1, 16).value = "ว/ด/ป ที่เริ่มงาน"
                    aSheet.Cells(4 + r1, 2).value = "'" & "" & Trim(dr("PersonCode"))
                    aSheet.Cells(4 + r1, 5).value = "'" & dr("Cmb1Code")
                    aSheet.Cells(4 + r1, 8).value = "'" & dr("InitialT") & "" & dr("FnameT") & " " & dr("LnameT")
                    ' Format writes dates as day/month/year text, and the apostrophe stops Excel
                    ' from reparsing that text as a date in its own locale.
                    aSheet.Cells(4 + r1, 11).value = "'" & Format(dr("BirthDate"), "dd/MM/yyyy")
                    aSheet.Cells(4 + r1, 14).value = "'" & dr("Age")
                    aSheet.Cells(4 + r1, 17).value = "'" & Format(dr("StartDate"), "dd/MM/yyyy")
                    ' The letter row labels amount columns 8 to 15 as A to H, and the bracketed
                    ' parts show how a column relates to others, e.g. G over column 14 reads
                    ' E-D-F. These are labels only; none of them is computed here.
                    aSheet.Cells(6 + r1, 8).value = "A"
                    aSheet.Cells(6 + r1, 9).value = "B"
                    aSheet.Cells(6 + r1, 10).value = "(A+B)C"
                    aSheet.Cells(6 + r1, 11).value = "D"
                    aSheet.Cells(6 + r1, 12).value = "E"
                    aSheet.Cells(6 + r1, 13).value = "F"
                    aSheet.Cells(6 + r1, 14).value = "(E-D-F)G"
                    aSheet.Cells(6 + r1, 15).value = "(C-D-F-G)H"

                    ' Caption row; its columns 1 to 7 (accident data and payment date) and 8 to 15
                    ' (amounts) match the writes in both branches below.
                    aSheet.Cells(7 + r1, 1).value = "ลำดับที่"
                    aSheet.Cells(7 + r1, 2).value = "วันที่เกิดเหตุ"
                    aSheet.Cells(7 + r1, 3).value = "วันที่บันทึก"
                    aSheet.Cells(7 + r1, 4).value = "รหัส อบ./Code"
                    aSheet.Cells(7 + r1, 5).value = "รถทะเบียน"
                    aSheet.Cells(7 + r1, 6).value = "หมายเหตุ"
                    aSheet.Cells(7 + r1, 7).value = "วันที่จ่ายเงิน"

                    aSheet.Cells(7 + r1, 8).value = "ยอดหนี้ค้างชำระเพิ่มเติมของลูกจ้าง"
                    aSheet.Cells(7 + r1, 9).value = "ยอดลูกหนี้คงเหลือ"
                    aSheet.Cells(7 + r1, 10).value = "รวมยอดลูกหนี้ค้างชำระ"
                    aSheet.Cells(7 + r1, 11).value = "ยอดหนี้ที่เรียกเก็บ"
                    aSheet.Cells(7 + r1, 12).value = "ยอดหนี้ที่ชำระจริง"
                    aSheet.Cells(7 + r1, 13).value = "ยอดหนี้ที่ชำระเงินสด"
                    aSheet.Cells(7 + r1, 14).value = "ยอดหนี้ค้างชำระ"
                    aSheet.Cells(7 + r1, 15).value = "ยอดลูกหนี้คงเหลือ"


                    ' For the first employee cntR goes from 0 to 1, so data starts at row 8, under
                    ' the captions at row 7; for later employees cntR is set from r1, so data
                    ' starts one row under their caption row 7+r1.
                    If CheckPerson <> "" Then
                        cntR = r1 + 1
                    Else
                        cntR = cntR + 1
                    End If
                    ' The accident columns are written when OrborCode or CarCode differs
                    ' from the previous row's. A row repeating both values shows only its date
                    ' and amounts. CheckBank and CheckNo are not reset for a new employee, so the
                    ' changed CheckPerson makes an employee's first row always show them.
                    If CheckPerson <> Trim(dr("PersonCode")) Or CheckBank <> Trim(dr("OrborCode")) Or CheckNo <> Trim(dr("CarCode")) Then
                        aSheet.Cells(7 + cntR, 1).Value = Val(dr("No"))
                        aSheet.Cells(7 + cntR, 2).Value = "'" & Format(dr("AccidentDate"), "dd/MM/yyyy")
                        aSheet.Cells(7 + cntR, 3).Value = "'" & Format(dr("SaveDate"), "dd/MM/yyyy")
                        aSheet.Cells(7 + cntR, 4).Value = "'" & Trim(dr("OrborCode"))
                        aSheet.Cells(7 + cntR, 5).Value = "'" & Trim(dr("CarCode"))
                        aSheet.Cells(7 + cntR, 6).Value = "'" & dr("Remark")
                    End If

                    ' Payment date and the eight amounts are written for every row, whether or not
                    ' the accident columns were; Val turns each amount into a Double before it is
                    ' joined to the apostrophe.
                    aSheet.Cells(7 + cntR, 7).Value = "'" & Format(dr("Datepayment"), "dd/MM/yyyy")

                    aSheet.Cells(7 + cntR, 8).Value = "'" & Val(dr("Debtemployee"))
                    aSheet.Cells(7 + cntR, 9).Value = "'" & Val(dr("DebtRemain"))
                    aSheet.Cells(7 + cntR, 10).Value = "'" & Val(dr("TotalDebt"))
                    aSheet.Cells(7 + cntR, 11).Value = "'" & Val(dr("Debtbalances"))
                    aSheet.Cells(7 + cntR, 12).Value = "'" & Val(dr("debtpayment"))
                    aSheet.Cells(7 + cntR, 13).Value = "'" & Val(dr("debtpaycash"))
                    aSheet.Cells(7 + cntR, 14).Value = "'" & Val(dr("DebtOverdue"))
                    aSheet.Cells(7 + cntR, 15).Value = "'" & Val(dr("DebtNet"))

                    ' The sheet write reads Debtemployee and this line reads DEBTEMPLOYEE; DataRow
                    ' column lookup by name falls back to ignoring case, so both find the same
                    ' column.
                    DEBTEMPLOYEE = DEBTEMPLOYEE + Val(dr("DEBTEMPLOYEE"))
                    TOTAL = Val(dr("DebtRemain"))
                    DEBTBALANCES = Val(dr("TotalDebt"))
                    DebtBalancesSum = DebtBalancesSum + Val(dr("Debtbalances"))
                    debtpayment = debtpayment + Val(dr("debtpayment"))
                    debtpaycash = debtpaycash + Val(dr("debtpaycash"))
                    DebtOverdue = DebtOverdue + Val(dr("DebtOverdue"))
                    DebtNet = Val(dr("DebtNet"))
                    ' The keys are saved after the writes, so the next row is compared against
                    ' this one.
                    CheckPerson = Trim(dr("PersonCode"))
                    CheckBank = dr("OrborCode")
                    CheckNo = Trim(dr("CarCode"))
                Else
                    ' Same employee: the next data row goes directly below the previous one.
                    cntR = cntR + 1
                    ' Same rule as for an employee's first row: accident columns are written
                    ' when either code changes.
                    If CheckBank <> Trim(dr("OrborCode")) Or CheckNo <> Trim(dr("CarCode")) Then
                        aSheet.Cells(7 + cntR, 1).Value = Val(dr("No"))
                        aSheet.Cells(7 + cntR, 2).Value = "'" & Format(dr("AccidentDate"), "dd/MM/yyyy")
                        aSheet.Cells(7 + cntR, 3).Value = "'" & Format(dr("SaveDate"), "dd/MM/yyyy")
                        aSheet.Cells(7 + cntR, 4).Value = "'" & Trim(dr("OrborCode"))
                        aSheet.Cells(7 + cntR, 5).Value = "'" & Trim(dr("CarCode"))
                        aSheet.Cells(7 + cntR, 6).Value = "'" & dr("Remark")

                    End If


                    aSheet.Cells(7 + cntR, 7).Value = "'" & Format(dr("Datepayment"), "dd/MM/yyyy")

                    aSheet.Cells(7 + cntR, 8).Value = "'" & Val(dr("Debtemployee"))
                    aSheet.Cells(7 + cntR, 9).Value = "'" & Val(dr("DebtRemain"))
                    aSheet.Cells(7 + cntR, 10).Value = "'" & Val(dr("TotalDebt"))
                    aSheet.Cells(7 + cntR, 11).Value = "'" & Val(dr("Debtbalances"))
                    aSheet.Cells(7 + cntR, 12).Value = "'" & Val(dr("debtpayment"))
                    aSheet.Cells(7 + cntR, 13).Value = "'" & Val(dr("debtpaycash"))
                    aSheet.Cells(7 + cntR, 14).Value = "'" & Val(dr("DebtOverdue"))
                    aSheet.Cells(7 + cntR, 15).Value = "'" & Val(dr("DebtNet"))

                    ' Accumulation matches the first-row branch line for line; a change to how one
                    ' branch sums or keeps a column has to be made in the other too.
                    DEBTEMPLOYEE = DEBTEMPLOYEE + Val(dr("Debtemployee"))
                    TOTAL = Val(dr("DebtRemain"))
                    DEBTBALANCES = Val(dr("TotalDebt"))
                    DebtBalancesSum = DebtBalancesSum + Val(dr("Debtbalances"))
                    debtpayment = debtpayment + Val(dr("debtpayment"))
                    debtpaycash = debtpaycash + Val(dr("debtpaycash"))
                    DebtOverdue = DebtOverdue + Val(dr("DebtOverdue"))
                    DebtNet = Val(dr("DebtNet"))
                    CheckPerson = Trim(dr("PersonCode"))
                    CheckBank = dr("OrborCode")
                    CheckNo = Trim(dr("CarCode"))
                End If
                ' DoEvents lets the form repaint the bar during the loop, which runs on the UI
                ' thread, so other queued events, clicks included, can also run before the report
                ' is finished.
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percent of rows done, truncated: with 40 rows, after the 10th row Int(10 /
                    ' 40 * 100) gives 25. The BarMax check stops updates once the bar is full.
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            ' The last employee never meets a change of PersonCode inside the loop, so its totals
            ' row is written here, one row below its last data row.
            cntR = cntR + 1
            aSheet.Cells(7 + cntR, 8).Value = "'" & Val(DEBTEMPLOYEE)
            aSheet.Cells(7 + cntR, 9).Value = "'" & Val(TOTAL)
            aSheet.Cells(7 + cntR, 10).Value = "'" & Val(DEBTBALANCES)
            aSheet.Cells(7 + cntR, 11).Value = "'" & Val(DebtBalancesSum)
            aSheet.Cells(7 + cntR, 12).Value = "'" & Val(debtpayment)
            aSheet.Cells(7 + cntR, 13).Value = "'" & Val(debtpaycash)
            aSheet.Cells(7 + cntR, 14).Value = "'" & Val(DebtOverdue)
            aSheet.Cells(7 + cntR, 15).Value = "'" & Val(DebtNet)
        Else
            ' With no rows, only the title is on the sheet; Excel is still shown below.
            MsgBox("ไม่พบข้อมูลการส่งออก")
        End If

        ' AutoFit through the application's Columns acts on the active sheet, the one filled
        ' above; making Excel visible then hands the unsaved workbook to the user.
        XtraProgressBar1.Visible = False
        aApp.Columns.AutoFit()
        aApp.Visible = True
    End Sub

End Class
