' Builds an Excel workbook that lists accident cost and debt records from PRT_Accident_SG, in one
' block per employee. Cal_CalAccident takes its date range from one of two pairs of controls and
' runs a joined query into the shared dataset table "Export". It then walks the rows in
' person-code order. Each new person gets a header block, each accident gets a detail row, and
' each block ends with a totals row. The query string, filter fragments, data helper, dataset and
' progress counter array are form-level state shared with the rest of the class. The finished
' workbook is shown to the user, not saved.
Option Compare Text
Imports Tiger.Report
Imports Tiger.Utility.ReadReg
Imports System.Text
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Tiger.Utility
Imports MThaiNumeral.MthaiNumeral
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one pass: build the query, fill the table, lay out the rows, then
    ''' show Excel. It returns nothing and leaves the workbook open in Excel.
    ''' </summary>
    Public Sub Cal_CalAccident()
        ' Each call creates its own Excel instance through COM interop. It stays hidden until the
        ' end, so all cell writes happen off screen.
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim MyBook As Microsoft.Office.Interop.Excel.Workbook
        Dim MySheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim qry As New StringBuilder
        MyBook = app.Workbooks.Add
        ' Depends on the new workbook having a sheet with this name, because looking up a missing
        ' name raises an error.
        MySheet = MyBook.Worksheets("sheet1")

        Row = 1
        Col = 1
        Dim MyRang As Microsoft.Office.Interop.Excel.Range
        ' Every cell below is addressed through this range's Cells(row, column). Cells counts from
        ' A1 and is not limited to A1:E5, so Cells(2, 8) is H2 and Cells(9, 20) is T9.
        MyRang = MySheet.Range("A1", "E5")
        ' The report title goes in H2, above the first employee block, which starts at row 4.
        MyRang.Cells(2, 8).value = "รายงานการคำนวณค่าอุบัติเหตุ"
        ' Wh holds the extra filter fragment from _Wh. Both branches append it after WhereUser and
        ' WhereChkDelete1.
        Wh = _Wh()
        ' ChkIn selects which pair of date controls bounds AccidentDate. The two branches build
        ' identical SQL apart from those two dates.
        If ChkIn.Checked = True Then
            ' Selects person details, code and name columns from each lookup table, and every
            ' money and status column of the accident record. The loop below reads only part of
            ' these: PersonCode, Cmb1Code, InitialT, the Thai names, BirthDate, Age, StartDate and
            ' the accident columns.
            sqlStr = "  SELECT    PNT_Person.PersonCode, PNT_Person.InitialID AS InitialID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,    " & _
                " PNT_Person.LnameE, PNT_Person.Cmb1ID AS Cmb1ID, " & _
                " PNT_Person.Cmb3ID AS Cmb3ID, PNT_Person.Cmb2ID AS Cmb2ID, PNT_Person.Cmb4ID AS Cmb4ID,  " & _
                " PNT_Person.Cmb5ID AS Cmb5ID, " & _
                " PNT_Person.cmb6ID AS cmb6ID, PNT_Person.PositionID AS PositionID, PNT_Person.EmpTypeID AS EmpTypeID, PNT_Person.Age,   " & _
                " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.LevelID AS LevelID, PNT_Person.CompanyID, " & _
                " PNM_Cmb5.Cmb5Code AS Cmb5Code,   " & _
                " PNM_Cmb5.Cmb5NameT AS Cmb5NameT, PNM_Cmb5.Cmb5NameE AS Cmb5NameE,  " & _
                " PNM_Cmb3.Cmb3Code AS Cmb3Code, PNM_Cmb3.Cmb3NameE AS Cmb3NameE,  " & _
                " PNM_Cmb3.Cmb3NameT AS Cmb3NameT, PNM_Cmb4.Cmb4Code AS Cmb4Code,  " & _
                " PNM_Cmb4.Cmb4NameE AS Cmb4NameE, PNM_Cmb4.Cmb4NameT AS Cmb4NameT, PNM_Cmb2.Cmb2Code AS Cmb2Code, PNM_Cmb2.Cmb2NameE AS Cmb2NameE,  " & _
                " PNM_Cmb6.Cmb6Code AS Cmb6Code, PNM_Cmb6.Cmb6NameT AS Cmb6NameT,    " & _
                " PNM_Cmb6.Cmb6NameE AS Cmb6NameE, PNM_Cmb1.Cmb1Code AS Cmb1Code,  " & _
                " PNM_Cmb1.Cmb1NameE AS Cmb1NameE, PNM_Cmb1.Cmb1NameT AS Cmb1NameT,   " & _
                " PNM_Position.PositionCode AS PositionCode,  " & _
                " PNM_Position.PositionNameT AS PositionNameT, PNM_Initial.InitialCode AS InitialCode, PNM_Initial.InitialT AS InitialT,  " & _
                " PNM_Initial.InitialE AS InitialE, PNM_Level.LevelCode AS LevelCode, PNM_Level.LevelT AS LevelT, PNM_Level.LevelE AS LevelE, " & _
                " PNM_EmpType.EmpTypeCode AS EmpTypeCode,PNM_EmpType.EmpTypeNameT AS EmpTypeNameT, PNM_EmpType.EmpTypeNameE AS EmpTypeNameE,   " & _
                " PRT_Accident_SG.AccidentID AS AccidentID, PRT_Accident_SG.AccidentDate AS AccidentDate, " & _
                " PRT_Accident_SG.NO AS NO, PRT_Accident_SG.Personid AS Personid, " & _
                " PRT_Accident_SG.SaveDate, PRT_Accident_SG.OrborCode, PRT_Accident_SG.CarCode,   " & _
                " PRT_Accident_SG.Remark, PRT_Accident_SG.Repair, PRT_Accident_SG.glass, PRT_Accident_SG.spares, PRT_Accident_SG.Other, PRT_Accident_SG.TotalCostAccident,  " & _
                " PRT_Accident_SG.Employer, PRT_Accident_SG.Debtemployee, PRT_Accident_SG.DebtRemain, PRT_Accident_SG.TotalDebt, PRT_Accident_SG.Debtbalances, " & _
                " PRT_Accident_SG.debtpayment, PRT_Accident_SG.debtpaycash, PRT_Accident_SG.DebtOverdue, PRT_Accident_SG.DebtNet, PRT_Accident_SG.Datepaycomplete,    " & _
                " PRT_Accident_SG.Statuscomplete "
            ' The last join is a RIGHT OUTER JOIN to PRT_Accident_SG, so the accident table is the
            ' preserved side. Every accident row survives the joins, and person and lookup columns
            ' are NULL where no person matches.
            sqlStr += " FROM         PNM_Position RIGHT OUTER JOIN " & _
                " PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN " & _
                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID RIGHT OUTER JOIN " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID RIGHT OUTER JOIN  " & _
                " PRT_Accident_SG ON PNT_Person.PersonID = PRT_Accident_SG.Personid  "
            ' Dates go in as quoted literals from ConvertDate, and BETWEEN includes both ends. The
            ' fragment ends in "and ", so WhereUser must begin with a condition; WhereChkDelete1
            ' and Wh follow it directly.
            sqlStr = sqlStr & " Where ( AccidentDate Between '" & ConvertDate(dtpIN1.Value) & "' And  '" & ConvertDate(dtpIN2.Value) & "' ) and " & WhereUser & _
                WhereChkDelete1 & Wh
            ' GROUP BY names every selected column and no aggregate is used. It therefore merges
            ' only rows that match in every column, acting like DISTINCT over the joined result.
            sqlStr += " group by " & _
                " PNT_Person.PersonCode, PNT_Person.InitialID , PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,   " & _
                " PNT_Person.LnameE, PNT_Person.Cmb1ID ," & _
                " PNT_Person.Cmb3ID , PNT_Person.Cmb2ID , PNT_Person.Cmb4ID , " & _
                " PNT_Person.Cmb5ID ," & _
                " PNT_Person.cmb6ID , PNT_Person.PositionID, PNT_Person.EmpTypeID , PNT_Person.Age,    " & _
                " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.LevelID , PNT_Person.CompanyID, PNM_Cmb5.Cmb5Code , " & _
                " PNM_Cmb5.Cmb5NameT , PNM_Cmb5.Cmb5NameE , PNM_Cmb3.Cmb3Code , PNM_Cmb3.Cmb3NameE ,  " & _
                " PNM_Cmb3.Cmb3NameT , PNM_Cmb4.Cmb4Code , PNM_Cmb4.Cmb4NameE , PNM_Cmb4.Cmb4NameT ,  " & _
                " PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameE , PNM_Cmb6.Cmb6Code , PNM_Cmb6.Cmb6NameT ,   " & _
                " PNM_Cmb6.Cmb6NameE , PNM_Cmb1.Cmb1Code , PNM_Cmb1.Cmb1NameE , PNM_Cmb1.Cmb1NameT ,  " & _
                " PNM_Position.PositionCode , PNM_Position.PositionNameT , PNM_Initial.InitialCode , PNM_Initial.InitialT ,   " & _
                " PNM_Initial.InitialE , PNM_Level.LevelCode , PNM_Level.LevelT , PNM_Level.LevelE , PNM_EmpType.EmpTypeCode ,  " & _
                " PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE , PRT_Accident_SG.AccidentID , PRT_Accident_SG.AccidentDate ,  " & _
                " PRT_Accident_SG.NO , PRT_Accident_SG.Personid , PRT_Accident_SG.SaveDate, PRT_Accident_SG.OrborCode, PRT_Accident_SG.CarCode, " & _
                " PRT_Accident_SG.Remark, PRT_Accident_SG.Repair, PRT_Accident_SG.glass, PRT_Accident_SG.spares, PRT_Accident_SG.Other, PRT_Accident_SG.TotalCostAccident, " & _
                " PRT_Accident_SG.Employer, PRT_Accident_SG.Debtemployee, PRT_Accident_SG.DebtRemain, PRT_Accident_SG.TotalDebt, PRT_Accident_SG.Debtbalances,    " & _
                " PRT_Accident_SG.debtpayment, PRT_Accident_SG.debtpaycash, PRT_Accident_SG.DebtOverdue, PRT_Accident_SG.DebtNet, PRT_Accident_SG.Datepaycomplete,   " & _
                " PRT_Accident_SG.Statuscomplete "
            ' The loop below needs this order, because it opens a new employee block whenever
            ' PersonCode differs from the previous row. Unsorted rows would split one employee
            ' into several blocks, and NO sets the order of detail rows inside a block.
            sqlStr += " Order by PNT_Person.Personcode ,PRT_Accident_SG.NO "
        Else
            ' Same SQL as the ChkIn branch; only the date bounds differ.
            sqlStr = " SELECT    PNT_Person.PersonCode, PNT_Person.InitialID AS InitialID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,    " & _
                " PNT_Person.LnameE, PNT_Person.Cmb1ID AS Cmb1ID, " & _
                " PNT_Person.Cmb3ID AS Cmb3ID, PNT_Person.Cmb2ID AS Cmb2ID, PNT_Person.Cmb4ID AS Cmb4ID,  " & _
                " PNT_Person.Cmb5ID AS Cmb5ID, " & _
                " PNT_Person.cmb6ID AS cmb6ID, PNT_Person.PositionID AS PositionID, PNT_Person.EmpTypeID AS EmpTypeID, PNT_Person.Age,   " & _
                " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.LevelID AS LevelID, PNT_Person.CompanyID, " & _
                " PNM_Cmb5.Cmb5Code AS Cmb5Code,   " & _
                " PNM_Cmb5.Cmb5NameT AS Cmb5NameT, PNM_Cmb5.Cmb5NameE AS Cmb5NameE,  " & _
                " PNM_Cmb3.Cmb3Code AS Cmb3Code, PNM_Cmb3.Cmb3NameE AS Cmb3NameE,  " & _
                " PNM_Cmb3.Cmb3NameT AS Cmb3NameT, PNM_Cmb4.Cmb4Code AS Cmb4Code,  " & _
                " PNM_Cmb4.Cmb4NameE AS Cmb4NameE, PNM_Cmb4.Cmb4NameT AS Cmb4NameT, PNM_Cmb2.Cmb2Code AS Cmb2Code, PNM_Cmb2.Cmb2NameE AS Cmb2NameE,  " & _
                " PNM_Cmb6.Cmb6Code AS Cmb6Code, PNM_Cmb6.Cmb6NameT AS Cmb6NameT,    " & _
                " PNM_Cmb6.Cmb6NameE AS Cmb6NameE, PNM_Cmb1.Cmb1Code AS Cmb1Code,  " & _
                " PNM_Cmb1.Cmb1NameE AS Cmb1NameE, PNM_Cmb1.Cmb1NameT AS Cmb1NameT,   " & _
                " PNM_Position.PositionCode AS PositionCode,  " & _
                " PNM_Position.PositionNameT AS PositionNameT, PNM_Initial.InitialCode AS InitialCode, PNM_Initial.InitialT AS InitialT,  " & _
                " PNM_Initial.InitialE AS InitialE, PNM_Level.LevelCode AS LevelCode, PNM_Level.LevelT AS LevelT, PNM_Level.LevelE AS LevelE, " & _
                " PNM_EmpType.EmpTypeCode AS EmpTypeCode,PNM_EmpType.EmpTypeNameT AS EmpTypeNameT, PNM_EmpType.EmpTypeNameE AS EmpTypeNameE,   " & _
                " PRT_Accident_SG.AccidentID AS AccidentID, PRT_Accident_SG.AccidentDate AS AccidentDate, " & _
                " PRT_Accident_SG.NO AS NO, PRT_Accident_SG.Personid AS Personid, " & _
                " PRT_Accident_SG.SaveDate, PRT_Accident_SG.OrborCode, PRT_Accident_SG.CarCode,   " & _
                " PRT_Accident_SG.Remark, PRT_Accident_SG.Repair, PRT_Accident_SG.glass, PRT_Accident_SG.spares, PRT_Accident_SG.Other, PRT_Accident_SG.TotalCostAccident,  " & _
                " PRT_Accident_SG.Employer, PRT_Accident_SG.Debtemployee, PRT_Accident_SG.DebtRemain, PRT_Accident_SG.TotalDebt, PRT_Accident_SG.Debtbalances, " & _
                " PRT_Accident_SG.debtpayment, PRT_Accident_SG.debtpaycash, PRT_Accident_SG.DebtOverdue, PRT_Accident_SG.DebtNet, PRT_Accident_SG.Datepaycomplete,    " & _
                " PRT_Accident_SG.Statuscomplete "
            sqlStr += " FROM         PNM_Position RIGHT OUTER JOIN " & _
                " PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN " & _
                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID RIGHT OUTER JOIN " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID RIGHT OUTER JOIN  " & _
                " PRT_Accident_SG ON PNT_Person.PersonID = PRT_Accident_SG.Personid  "
            ' Here the range comes from ccbstartPeriod and ccbendPeriod instead of dtpIN1 and
            ' dtpIN2.
            sqlStr = sqlStr & "  Where ( AccidentDate Between '" & ConvertDate(ccbstartPeriod.Value) & "' And  '" & ConvertDate(ccbendPeriod.Value) & "' ) and " & WhereUser & _
                WhereChkDelete1 & Wh

            sqlStr += " group by  " & _
                " PNT_Person.PersonCode, PNT_Person.InitialID , PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,   " & _
                " PNT_Person.LnameE, PNT_Person.Cmb1ID ," & _
                " PNT_Person.Cmb3ID , PNT_Person.Cmb2ID , PNT_Person.Cmb4ID , " & _
                " PNT_Person.Cmb5ID ," & _
                " PNT_Person.cmb6ID , PNT_Person.PositionID, PNT_Person.EmpTypeID , PNT_Person.Age,    " & _
                " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.LevelID , PNT_Person.CompanyID, PNM_Cmb5.Cmb5Code , " & _
                " PNM_Cmb5.Cmb5NameT , PNM_Cmb5.Cmb5NameE , PNM_Cmb3.Cmb3Code , PNM_Cmb3.Cmb3NameE ,  " & _
                " PNM_Cmb3.Cmb3NameT , PNM_Cmb4.Cmb4Code , PNM_Cmb4.Cmb4NameE , PNM_Cmb4.Cmb4NameT ,  " & _
                " PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameE , PNM_Cmb6.Cmb6Code , PNM_Cmb6.Cmb6NameT ,   " & _
                " PNM_Cmb6.Cmb6NameE , PNM_Cmb1.Cmb1Code , PNM_Cmb1.Cmb1NameE , PNM_Cmb1.Cmb1NameT ,  " & _
                " PNM_Position.PositionCode , PNM_Position.PositionNameT , PNM_Initial.InitialCode , PNM_Initial.InitialT ,   " & _
                " PNM_Initial.InitialE , PNM_Level.LevelCode , PNM_Level.LevelT , PNM_Level.LevelE , PNM_EmpType.EmpTypeCode ,  " & _
                " PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE , PRT_Accident_SG.AccidentID , PRT_Accident_SG.AccidentDate ,  " & _
                " PRT_Accident_SG.NO , PRT_Accident_SG.Personid , PRT_Accident_SG.SaveDate, PRT_Accident_SG.OrborCode, PRT_Accident_SG.CarCode, " & _
                " PRT_Accident_SG.Remark, PRT_Accident_SG.Repair, PRT_Accident_SG.glass, PRT_Accident_SG.spares, PRT_Accident_SG.Other, PRT_Accident_SG.TotalCostAccident, " & _
                " PRT_Accident_SG.Employer, PRT_Accident_SG.Debtemployee, PRT_Accident_SG.DebtRemain, PRT_Accident_SG.TotalDebt, PRT_Accident_SG.Debtbalances,    " & _
                " PRT_Accident_SG.debtpayment, PRT_Accident_SG.debtpaycash, PRT_Accident_SG.DebtOverdue, PRT_Accident_SG.DebtNet, PRT_Accident_SG.Datepaycomplete,   " & _
                " PRT_Accident_SG.Statuscomplete "
            sqlStr += " Order by PNT_Person.Personcode ,PRT_Accident_SG.NO "
        End If
        ' Clears rows left in the Export table by an earlier export before it is refilled. On the
        ' first run the table does not exist yet, so ds.Tables returns Nothing and the resulting
        ' exception is swallowed here.
        Try
            ds.Tables("Export").Clear()
        Catch ex As Exception
        End Try

        ' GetDataset runs sqlStr and loads the result into ds under the name Export, which every
        ' read below uses.
        da.GetDataset(ds, sqlStr, "Export")
        ' a is the offset of the last written worksheet row from row 8, so that row is 8 + a. ss
        ' is the base offset of the current employee block, whose headers sit at rows 4 + ss to 8
        ' + ss.
        Dim a, ss As Integer
        a = 0
        ss = 0
        ' Chk holds the trimmed PersonCode of the previous row. Empty means no row has been
        ' written yet.
        Dim Chk As String = ""
        ' One running value per report column A to N, which are worksheet columns 7 to 20. They
        ' are reset at the start of each block and written out as that block's totals row.
        Dim sumsuma, sumsumb, sumsumc, sumsumd, sumsume, sumsumf, sumsumg, sumsumh, sumsumi, sumsumj, sumsumk, sumsuml, sumsumm, sumsumn As Double
        sumsumn = 0.0
        sumsumm = 0.0
        sumsuml = 0.0
        sumsumk = 0.0
        sumsumj = 0.0
        sumsumi = 0.0
        sumsumh = 0.0
        sumsumg = 0.0
        sumsumf = 0.0
        sumsume = 0.0
        sumsumd = 0.0
        sumsumc = 0.0
        sumsumb = 0.0
        sumsuma = 0.0
        If ds.Tables("Export").Rows.Count <> 0 Then
            ' PgBar(0) holds the row count and PgBar(1) the rows processed so far; their ratio
            ' drives the progress bar.
            PgBar(0) = ds.Tables("Export").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each DR As DataRow In ds.Tables("Export").Rows
                ' A new block starts on the first row or when the person code changes. Under
                ' Option Compare Text this comparison ignores letter case, so codes that differ
                ' only in case count as the same person.
                If Chk = "" Or Chk <> Trim(DR("PersonCode")) Then
                    ' Before the next block opens, the previous employee's totals go on the row
                    ' right after that employee's last detail row.
                    If Chk <> "" Then
                        a = a + 1
                        ' The leading apostrophe makes Excel store the value as text, not a
                        ' number; the detail cells below use the same prefix.
                        MyRang.Cells(8 + a, 7).value = "'" & Val(sumsuma)
                        MyRang.Cells(8 + a, 8).value = "'" & Val(sumsumb)
                        MyRang.Cells(8 + a, 9).value = "'" & Val(sumsumc)
                        MyRang.Cells(8 + a, 10).value = "'" & Val(sumsumd)
                        MyRang.Cells(8 + a, 11).value = "'" & Val(sumsume)
                        MyRang.Cells(8 + a, 12).value = "'" & Val(sumsumf)
                        MyRang.Cells(8 + a, 13).value = "'" & Val(sumsumg)
                        MyRang.Cells(8 + a, 14).value = "'" & Val(sumsumh)
                        MyRang.Cells(8 + a, 15).value = "'" & Val(sumsumi)
                        MyRang.Cells(8 + a, 16).value = "'" & Val(sumsumj)
                        MyRang.Cells(8 + a, 17).value = "'" & Val(sumsumk)
                        MyRang.Cells(8 + a, 18).value = "'" & Val(sumsuml)
                        MyRang.Cells(8 + a, 19).value = "'" & Val(sumsumm)
                        MyRang.Cells(8 + a, 20).value = "'" & Val(sumsumn)
                    End If
                    ' The totals restart from zero for the new employee's block.
                    sumsuma = 0.0
                    sumsumb = 0.0
                    sumsumc = 0.0
                    sumsumd = 0.0
                    sumsume = 0.0
                    sumsumf = 0.0
                    sumsumg = 0.0
                    sumsumh = 0.0
                    sumsumi = 0.0
                    sumsumj = 0.0
                    sumsumk = 0.0
                    sumsuml = 0.0
                    sumsumm = 0.0
                    sumsumn = 0.0
                    ' For the first employee ss stays 0, so headers start at row 4. For later ones
                    ' ss = 8 + a, the totals row just written. Example: a first employee with two
                    ' accidents fills rows 9 and 10 and gets totals on row 11 (a = 3). Then ss =
                    ' 11, the next headers take rows 15, 17, 18 and 19, and rows 12 to 14 stay
                    ' blank.
                    If Chk <> "" Then ss = 8 + a
                    ' Row 4 + ss pairs each identity caption with its value one column to the
                    ' right, e.g. the caption in column 1 and the person code in column 2.
                    MyRang.Cells(4 + ss, 1).value = "รหัสพนักงาน"
                    MyRang.Cells(4 + ss, 4).value = "สังกัด"
                    MyRang.Cells(4 + ss, 7).value = "ชื่อ-สกุล"
                    MyRang.Cells(4 + ss, 10).value = "ว/ด/ป เกิด"
                    MyRang.Cells(4 + ss, 13).value = "อายุ"
                    MyRang.Cells(4 + ss, 15).value = "ปี"
                    MyRang.Cells(4 + ss, 16).value = "ว/ด/ป ที่เริ่มงาน"

                    MyRang.Cells(4 + ss, 2).value = "'" & Trim(DR("PersonCode"))
                    MyRang.Cells(4 + ss, 5).value = "'" & DR("Cmb1Code")
                    ' The name is the title prefix joined directly to the first name, then a space
                    ' and the last name.
                    MyRang.Cells(4 + ss, 8).value = "'" & DR("InitialT") & "" & DR("FnameT") & " " & DR("LnameT")
                    ' Dates are formatted dd/MM/yyyy and prefixed so Excel keeps them as typed
                    ' text instead of converting them.
                    MyRang.Cells(4 + ss, 11).value = "'" & Format(DR("BirthDate"), "dd/MM/yyyy")
                    MyRang.Cells(4 + ss, 14).value = "'" & DR("Age")
                    MyRang.Cells(4 + ss, 17).value = "'" & Format(DR("StartDate"), "dd/MM/yyyy")
                    ' Row 6 + ss holds two group captions, one over the cost columns and one over
                    ' the debt columns.
                    MyRang.Cells(6 + ss, 9).value = "ค่าอุบัติเหตุ"
                    MyRang.Cells(6 + ss, 16).value = "ยอดลูกหนี้"

                    ' Row 7 + ss labels columns 7 to 20 with the letters A to N. The bracketed
                    ' formulas, such as E = A+B+C+D and G = E-F, only describe the columns; the
                    ' cells below receive stored values, not computed ones.
                    MyRang.Cells(7 + ss, 7).value = "A"
                    MyRang.Cells(7 + ss, 8).value = "B"
                    MyRang.Cells(7 + ss, 9).value = "C"
                    MyRang.Cells(7 + ss, 10).value = "D"
                    MyRang.Cells(7 + ss, 11).value = "(A+B+C+D)E"
                    MyRang.Cells(7 + ss, 12).value = "F"
                    MyRang.Cells(7 + ss, 13).value = "(E-F)G"
                    MyRang.Cells(7 + ss, 14).value = "H"
                    MyRang.Cells(7 + ss, 15).value = "(G-H)I"
                    MyRang.Cells(7 + ss, 16).value = "J"
                    MyRang.Cells(7 + ss, 17).value = "K"
                    MyRang.Cells(7 + ss, 18).value = "L"
                    MyRang.Cells(7 + ss, 19).value = "(K-J-L)M"
                    MyRang.Cells(7 + ss, 20).value = "(I-J-L-M)N"

                    ' Row 8 + ss is the column title row, directly above the block's first detail
                    ' row.
                    MyRang.Cells(8 + ss, 1).value = "ลำดับที่"
                    MyRang.Cells(8 + ss, 2).value = "วันที่เกิดเหตุ"
                    MyRang.Cells(8 + ss, 3).value = "วันที่บันทึก"
                    MyRang.Cells(8 + ss, 4).value = "รหัส อบ./Code"
                    MyRang.Cells(8 + ss, 5).value = "รถทะเบียน"
                    MyRang.Cells(8 + ss, 6).value = "หมายเหตุ"
                    MyRang.Cells(8 + ss, 7).value = "ค่าซ่อม"
                    MyRang.Cells(8 + ss, 8).value = "ค่ากระจก"
                    MyRang.Cells(8 + ss, 9).value = "ค่าอะไหล่"
                    MyRang.Cells(8 + ss, 10).value = "อื่นๆ"
                    MyRang.Cells(8 + ss, 11).value = "รวมยอด อบ."
                    MyRang.Cells(8 + ss, 12).value = "ยอดกนี้ที่นายจ้างรับภาระ"
                    MyRang.Cells(8 + ss, 13).value = "ยอดหนี้ค้างชำระเพิ่มเติมของลูกจ้าง"
                    MyRang.Cells(8 + ss, 14).value = "ยอดลูกหนี้คงเหลือ"
                    MyRang.Cells(8 + ss, 15).value = "รวมยอดลูกหนี้ค้างชำระ"
                    MyRang.Cells(8 + ss, 16).value = "ยอดหนี้ที่เรียกเก็บ"
                    MyRang.Cells(8 + ss, 17).value = "ยอดหนี้ที่ชำระจริง"
                    MyRang.Cells(8 + ss, 18).value = "ยอดหนี้ที่ชำระเงินสด"
                    MyRang.Cells(8 + ss, 19).value = "ยอดหนี้ค้างชำระ"
                    MyRang.Cells(8 + ss, 20).value = "ยอดลูกหนี้คงเหลือ"

                    ' A block's first detail row is at 8 + a. For a later block, a = ss + 1 places
                    ' it right under the title row at 8 + ss. For the first block a goes from 0 to
                    ' 1, giving row 9.
                    If Chk <> "" Then
                        a = ss + 1
                    Else
                        a = a + 1
                    End If
                    ' NO is written without an apostrophe, so it is the only detail cell Excel
                    ' stores as a number.
                    MyRang.Cells(8 + a, 1).value = Val(DR("NO"))
                    MyRang.Cells(8 + a, 2).value = "'" & Format(DR("AccidentDate"), "dd/MM/yyyy")
                    MyRang.Cells(8 + a, 3).value = "'" & Format(DR("SaveDate"), "dd/MM/yyyy")
                    MyRang.Cells(8 + a, 4).value = "'" & Trim(DR("OrborCode"))
                    MyRang.Cells(8 + a, 5).value = "'" & Trim(DR("CarCode"))
                    MyRang.Cells(8 + a, 6).value = "'" & DR("Remark")
                    MyRang.Cells(8 + a, 7).value = "'" & Val(DR("Repair"))
                    MyRang.Cells(8 + a, 8).value = "'" & Val(DR("glass"))
                    MyRang.Cells(8 + a, 9).value = "'" & Val(DR("spares"))
                    MyRang.Cells(8 + a, 10).value = "'" & Val(DR("Other"))
                    MyRang.Cells(8 + a, 11).value = "'" & Val(DR("TotalCostAccident"))
                    MyRang.Cells(8 + a, 12).value = "'" & Val(DR("Employer"))
                    MyRang.Cells(8 + a, 13).value = "'" & Val(DR("Debtemployee"))
                    MyRang.Cells(8 + a, 14).value = "'" & Val(DR("DebtRemain"))
                    MyRang.Cells(8 + a, 15).value = "'" & Val(DR("TotalDebt"))
                    MyRang.Cells(8 + a, 16).value = "'" & Val(DR("Debtbalances"))
                    MyRang.Cells(8 + a, 17).value = "'" & Val(DR("debtpayment"))
                    MyRang.Cells(8 + a, 18).value = "'" & Val(DR("debtpaycash"))
                    MyRang.Cells(8 + a, 19).value = "'" & Val(DR("DebtOverdue"))
                    MyRang.Cells(8 + a, 20).value = "'" & Val(DR("DebtNet"))
                    ' Most columns add up across the block. DebtRemain, TotalDebt and DebtNet are
                    ' overwritten instead, so the totals row shows the value from the block's last
                    ' row in NO order.
                    sumsuma = sumsuma + Val(DR("Repair"))
                    sumsumb = sumsumb + Val(DR("glass"))
                    sumsumc = sumsumc + Val(DR("spares"))
                    sumsumd = sumsumd + Val(DR("Other"))
                    sumsume = sumsume + Val(DR("TotalCostAccident"))
                    sumsumf = sumsumf + Val(DR("Employer"))
                    sumsumg = sumsumg + Val(DR("Debtemployee"))
                    sumsumh = Val(DR("DebtRemain"))
                    sumsumi = Val(DR("TotalDebt"))
                    sumsumj = sumsumj + Val(DR("Debtbalances"))
                    sumsumk = sumsumk + Val(DR("debtpayment"))
                    sumsuml = sumsuml + Val(DR("debtpaycash"))
                    sumsumm = sumsumm + Val(DR("DebtOverdue"))
                    sumsumn = Val(DR("DebtNet"))
                    ' Saved for the next row's test of whether a new block starts.
                    Chk = Trim(DR("PersonCode"))
                Else
                    ' Same person as the previous row: the detail goes one row lower, with the
                    ' same cell layout and running totals as a block's first row.
                    a = a + 1
                    MyRang.Cells(8 + a, 1).value = Val(DR("NO"))
                    MyRang.Cells(8 + a, 2).value = "'" & Format(DR("AccidentDate"), "dd/MM/yyyy")
                    MyRang.Cells(8 + a, 3).value = "'" & Format(DR("SaveDate"), "dd/MM/yyyy")
                    MyRang.Cells(8 + a, 4).value = "'" & Trim(DR("OrborCode"))
                    MyRang.Cells(8 + a, 5).value = "'" & Trim(DR("CarCode"))
                    MyRang.Cells(8 + a, 6).value = "'" & DR("Remark")
                    MyRang.Cells(8 + a, 7).value = "'" & Val(DR("Repair"))
                    MyRang.Cells(8 + a, 8).value = "'" & Val(DR("glass"))
                    MyRang.Cells(8 + a, 9).value = "'" & Val(DR("spares"))
                    MyRang.Cells(8 + a, 10).value = "'" & Val(DR("Other"))
                    MyRang.Cells(8 + a, 11).value = "'" & Val(DR("TotalCostAccident"))
                    MyRang.Cells(8 + a, 12).value = "'" & Val(DR("Employer"))
                    MyRang.Cells(8 + a, 13).value = "'" & Val(DR("Debtemployee"))
                    MyRang.Cells(8 + a, 14).value = "'" & Val(DR("DebtRemain"))
                    MyRang.Cells(8 + a, 15).value = "'" & Val(DR("TotalDebt"))
                    MyRang.Cells(8 + a, 16).value = "'" & Val(DR("Debtbalances"))
                    MyRang.Cells(8 + a, 17).value = "'" & Val(DR("debtpayment"))
                    MyRang.Cells(8 + a, 18).value = "'" & Val(DR("debtpaycash"))
                    MyRang.Cells(8 + a, 19).value = "'" & Val(DR("DebtOverdue"))
                    MyRang.Cells(8 + a, 20).value = "'" & Val(DR("DebtNet"))


                    sumsuma = sumsuma + Val(DR("Repair"))
                    sumsumb = sumsumb + Val(DR("glass"))
                    sumsumc = sumsumc + Val(DR("spares"))
                    sumsumd = sumsumd + Val(DR("Other"))
                    sumsume = sumsume + Val(DR("TotalCostAccident"))
                    sumsumf = sumsumf + Val(DR("Employer"))
                    sumsumg = sumsumg + Val(DR("Debtemployee"))
                    sumsumh = Val(DR("DebtRemain"))
                    sumsumi = Val(DR("TotalDebt"))
                    sumsumj = sumsumj + Val(DR("Debtbalances"))
                    sumsumk = sumsumk + Val(DR("debtpayment"))
                    sumsuml = sumsuml + Val(DR("debtpaycash"))
                    sumsumm = sumsumm + Val(DR("DebtOverdue"))
                    sumsumn = Val(DR("DebtNet"))
                    Chk = Trim(DR("PersonCode"))
                End If
                ' Lets the form handle pending messages so the progress bar can repaint during the
                ' long run of COM calls.
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                ' The bar shows Int(processed / total * 100); for example, 3 of 8 rows gives
                ' Int(37.5) = 37. Updates stop once BarValue reaches BarMax.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            ' The loop writes totals only when the person changes, so the last employee's totals
            ' are written here, one row below that employee's last detail row.
            a = a + 1
            MyRang.Cells(8 + a, 7).value = "'" & Val(sumsuma)
            MyRang.Cells(8 + a, 8).value = "'" & Val(sumsumb)
            MyRang.Cells(8 + a, 9).value = "'" & Val(sumsumc)
            MyRang.Cells(8 + a, 10).value = "'" & Val(sumsumd)
            MyRang.Cells(8 + a, 11).value = "'" & Val(sumsume)
            MyRang.Cells(8 + a, 12).value = "'" & Val(sumsumf)
            MyRang.Cells(8 + a, 13).value = "'" & Val(sumsumg)
            MyRang.Cells(8 + a, 14).value = "'" & Val(sumsumh)
            MyRang.Cells(8 + a, 15).value = "'" & Val(sumsumi)
            MyRang.Cells(8 + a, 16).value = "'" & Val(sumsumj)
            MyRang.Cells(8 + a, 17).value = "'" & Val(sumsumk)
            MyRang.Cells(8 + a, 18).value = "'" & Val(sumsuml)
            MyRang.Cells(8 + a, 19).value = "'" & Val(sumsumm)
            MyRang.Cells(8 + a, 20).value = "'" & Val(sumsumn)
        Else
            ' With no rows only the title is written; this message tells the user that no data was
            ' found for export.
            MsgBox("ไม่พบข้อมูลการส่งออก")
        End If
        ' Runs in both cases: hides the progress bar, fits every column to its content and shows
        ' Excel with the unsaved workbook.
        XtraProgressBar1.Visible = False
        app.Columns.AutoFit()
        app.Visible = True
    End Sub

End Class
