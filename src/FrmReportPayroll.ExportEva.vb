' Exports one month's evaluation scores to an Excel sheet, pairing each evaluated person with
' their latest salary change in the chosen period. ExportEva_E writes English headers and the
' English name columns, and ExportEva writes the same eight columns with Thai headers and the
' Thai-name columns. Both methods fill two tables in the shared dataset ds: salary changes first,
' then evaluation rows, which are matched to salary changes by person ID. Each export saves into a
' tmpExcel folder under the startup path, clearing older .xlsx files there first, and then opens
' the new file. Getpath and Savepath read and upsert the single '.xlsx' row of PRM_SetAuto, and
' Savepath syncs txtPosition with the stored path.
Option Compare Text

Imports ClosedXML.Excel
Imports System.IO
Imports System.Data
Imports Janus.Windows.GridEX
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Linq
Imports Janus.Windows
Imports Janus.Data
Imports System.Security.Cryptography
Imports Janus.Windows.EditControls

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the English version of the export; ExportEva below is the same flow using the T name
    ''' columns.
    ''' </summary>
    Private Sub ExportEva_E()

        Dim workbook = New XLWorkbook()
        Dim ws2 = workbook.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ws2.Cell(1, 1).SetValue("ID")
        ws2.Cell(1, 2).SetValue("Name")
        ws2.Cell(1, 3).SetValue("Department")
        ws2.Cell(1, 4).SetValue("Position")
        ws2.Cell(1, 5).SetValue("Length of service")
        ws2.Cell(1, 6).SetValue("Previous Salary")
        ws2.Cell(1, 7).SetValue("Current Salary")
        ws2.Cell(1, 8).SetValue("Evaluation Score")

        ' Year and month filter appended only to the evaluation query; single quotes in the values
        ' are doubled so a name such as O'Neil stays inside the SQL literal.
        TmpYMP = " and  EVM_Year.yea_nameT =  '" & Replace(EvaP_Year, "'", "''") & "'  and EVM_Month.mon_nameT  =  '" & Replace(EvaP_Month, "'", "''") & "' "
        Wh = _Wh()
        ' Salary-change query limited to ChangeDate between the two period pickers and ordered
        ' newest first, so the per-person lookup in the loop picks the most recent change.
        sqlStr = "select PNT_Person.Personid,PNT_Person.Personcode ,PNM_Initial.InitialT, PNT_Person.FNameT , PNT_Person.LNameT ,InitialE, PNT_Person.FNameE , PNT_Person.LNameE , PNM_Cmb1.cmb1nameT, PNM_Cmb1.cmb1nameE , PNM_Position.PositionnameT ,PNM_Position.PositionnameE," _
                + UserFunction _
                + "date1(PNT_Person.StartDate, GETDATE()) AS SWorkOld ,PNT_ChangeSalary.NewSalary,PNT_ChangeSalary.OldSalary " _
                + "FROM   PNT_ChangeSalary LEFT OUTER JOIN " _
                + "     PNM_JG ON PNT_ChangeSalary.JGOld = PNM_JG.JG LEFT OUTER JOIN " _
                + "    PNM_JG AS PNM_JG_1 ON PNT_ChangeSalary.JGNew = PNM_JG_1.JGID LEFT OUTER JOIN " _
                + "      PNT_Person ON PNT_ChangeSalary.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " _
                + "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
                + "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                + "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                + "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                + "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                + "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                + " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                + "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                + "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " _
                 + " Where  " & WhereUser _
                 & WhereCompany & WhereChkDelete1 & Wh &
                 " and  ( PNT_ChangeSalary.ChangeDate  between '" _
                & ConvertDate(ccbstartPeriod.Value.Date) _
                & "' and '" & ConvertDate(ccbendPeriod.Value.Date) _
                & "')  Order by ChangeDate  Desc "
        ' Clear fails if the table does not exist yet, as on the first export, and that exception
        ' is ignored; otherwise old rows would mix with the new load.
        Try
            ds.Tables("PNT_ChangeSalary").Clear()
        Catch ex As Exception
        End Try
        Dim daSalary As Mydata = New Mydata(adoConn)
        daSalary.GetDataset(ds, sqlStr, "PNT_ChangeSalary")

        ' The RIGHT OUTER JOIN onto EVP_MainEvolution keeps every evaluation row that passes the
        ' filters, and EVP_MainEvolution.* supplies the Finalpoint column written to column 8.
        sqlStr = "select EVP_MainEvolution.* , PNT_Person.Personid,PNT_Person.Personcode ,PNM_Initial.InitialT, PNT_Person.FNameT , PNT_Person.LNameT ,InitialE, PNT_Person.FNameE , PNT_Person.LNameE , PNM_Cmb1.cmb1nameT, PNM_Cmb1.cmb1nameE , PNM_Position.PositionnameT ,PNM_Position.PositionnameE," _
            + UserFunction _
            + "date1(PNT_Person.StartDate, GETDATE()) AS SWorkOld, PNT_Person.Salary   " _
            + "FROM      PNM_Position RIGHT OUTER JOIN    PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN" _
            + "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
            + "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID RIGHT OUTER JOIN" _
            + "  EVP_MainEvolution ON PNT_Person.PersonID = EVP_MainEvolution.PersonID LEFT OUTER JOIN" _
            + "    EVM_Month ON EVP_MainEvolution.mon_id = EVM_Month.mon_id LEFT OUTER JOIN" _
            + "        EVM_Year ON EVP_MainEvolution.yea_id = EVM_Year.yea_id LEFT OUTER JOIN" _
            + "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
            + "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " _
             + " Where  " & WhereUser & WhereCompany & WhereChkDelete1 & Wh _
             & " and PNT_Person.CompanyID = " & CompanyID & TmpYMP


        Try
            ds.Tables("EVP_MainEvolution").Clear()
        Catch ex As Exception
        End Try
        Dim daEva As Mydata = New Mydata(adoConn)
        daEva.GetDataset(ds, sqlStr, "EVP_MainEvolution")
        'Loop Count Record In Dataset

        PgBar(0) = ds.Tables("EVP_MainEvolution").Rows.Count
        ' PgBar(0) holds the row total and PgBar(1) the rows done; if there are no rows, the loop
        ' body never runs, so the division below never sees a zero total.
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' Data starts under the header row written in row 1.
        Dim xlRow As Integer = 2
        For Each dtR As DataRow In ds.Tables("EVP_MainEvolution").Rows  ' Loop Dataset
            ' Appending "" turns a DBNull value into an empty string before Trim, so a missing
            ' code gives a blank cell instead of an error.
            ws2.Cell(xlRow, 1).SetValue(Trim(dtR("PersonCode") & ""))
            ws2.Cell(xlRow, 2).SetValue(Trim(dtR("InitialE") & "") & " " & Trim(dtR("FNameE") & "") & " " & Trim(dtR("LNameE") & ""))
            ws2.Cell(xlRow, 3).SetValue(dtR("cmb1nameE"))
            ws2.Cell(xlRow, 4).SetValue(dtR("PositionnameE"))
            ws2.Cell(xlRow, 5).SetValue(dtR("SWorkOld"))
            ' Finds this person's salary changes in the already loaded period data rather than
            ' querying again; element 0 is taken as the latest change because of the descending
            ' order of that query.
            Dim DtOld() As DataRow = ds.Tables("PNT_ChangeSalary").Select(" Personid = " & dtR("Personid") & "")
            If DtOld.Length <> 0 Then
                ws2.Cell(xlRow, 6).SetValue(DtOld(0).Item("OldSalary"))
                ws2.Cell(xlRow, 7).SetValue(DtOld(0).Item("NewSalary"))
            Else
                ' With no change in the period, the previous salary is shown as 0 and the current
                ' salary comes from the person's salary column.
                ws2.Cell(xlRow, 6).SetValue(0)
                ws2.Cell(xlRow, 7).SetValue(dtR("Salary"))
            End If
            ws2.Cell(xlRow, 8).SetValue(dtR("Finalpoint"))
            xlRow = xlRow + 1
            ' Lets the form repaint the progress bar and handle input during a long export.
            Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percent of rows done, truncated; for example 3 of 8 rows gives Int(37.5) = 37.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False

        ' Time-stamped name, for example an export at 14:05:09 becomes TmpData140509.xlsx.
        Dim fileName As String = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

        Dim fo As String = ""

        fo = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists, which is expected after the first
            ' export and ignored.
            MkDir(fo & "\tmpExcel")
        Catch ex As Exception
        End Try
        Try
            ' Each export removes earlier .xlsx files so the folder keeps only recent output; a
            ' file still open elsewhere cannot be deleted and is skipped.
            Dim xsFile() As String = Directory.GetFiles(fo & "\tmpExcel", "*.xlsx")
            For Each f As String In xsFile
                Try
                    File.Delete(f)
                Catch ex As Exception
                End Try
            Next

            workbook.SaveAs(fo & "\tmpExcel\" & fileName)
        Catch ex As Exception
            ' A failed save is reported, but the code still goes on to try opening the file below.
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the workbook with whatever program the system associates with .xlsx; failures
            ' are silently ignored.
            Process.Start(fo & "\tmpExcel\" & fileName)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Thai-language variant: same queries, lookup and file handling as ExportEva_E, but with Thai
    ''' header text and the InitialT, FNameT, LNameT, cmb1nameT and PositionnameT columns.
    ''' </summary>
    Private Sub ExportEva()
        Dim workbook = New XLWorkbook()
        Dim ws2 = workbook.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ws2.Cell(1, 1).SetValue("รหัสพนักงาน")
        ws2.Cell(1, 2).SetValue("รายชื่อพนักงาน")
        ws2.Cell(1, 3).SetValue("แผนก")
        ws2.Cell(1, 4).SetValue("ตำแหน่ง")
        ws2.Cell(1, 5).SetValue("อายุงาน")
        ws2.Cell(1, 6).SetValue("เงินเดือนก่อนหน้า")
        ws2.Cell(1, 7).SetValue("เงินเเดือนปัจจุบัน")
        ws2.Cell(1, 8).SetValue("คะแนนการประเมิน Evaluation")

        TmpYMP = " and  EVM_Year.yea_nameT =  '" & Replace(EvaP_Year, "'", "''") & "'  and EVM_Month.mon_nameT  =  '" & Replace(EvaP_Month, "'", "''") & "' "
        Wh = _Wh()
        ' Must stay identical in filters to the salary query in ExportEva_E so both language
        ' versions report the same salary figures.
        sqlStr = "select PNT_Person.Personid,PNT_Person.Personcode ,PNM_Initial.InitialT, PNT_Person.FNameT , PNT_Person.LNameT ,InitialE, PNT_Person.FNameE , PNT_Person.LNameE , PNM_Cmb1.cmb1nameT, PNM_Cmb1.cmb1nameE , PNM_Position.PositionnameT ,PNM_Position.PositionnameE," _
                + UserFunction _
                + "date1(PNT_Person.StartDate, GETDATE()) AS SWorkOld ,PNT_ChangeSalary.NewSalary,PNT_ChangeSalary.OldSalary " _
                + "FROM   PNT_ChangeSalary LEFT OUTER JOIN " _
                + "     PNM_JG ON PNT_ChangeSalary.JGOld = PNM_JG.JG LEFT OUTER JOIN " _
                + "    PNM_JG AS PNM_JG_1 ON PNT_ChangeSalary.JGNew = PNM_JG_1.JGID LEFT OUTER JOIN " _
                + "      PNT_Person ON PNT_ChangeSalary.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " _
                + "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
                + "    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                + "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                + "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                + "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                + "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                + " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                + "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                + "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " _
                 + " Where  " & WhereUser _
                 & WhereCompany & WhereChkDelete1 & Wh &
                 " and  ( PNT_ChangeSalary.ChangeDate  between '" _
                & ConvertDate(ccbstartPeriod.Value.Date) _
                & "' and '" & ConvertDate(ccbendPeriod.Value.Date) _
                & "')  Order by ChangeDate  Desc "
        Try
            ds.Tables("PNT_ChangeSalary").Clear()
        Catch ex As Exception
        End Try
        Dim daSalary As Mydata = New Mydata(adoConn)
        daSalary.GetDataset(ds, sqlStr, "PNT_ChangeSalary")

        sqlStr = "select EVP_MainEvolution.* , PNT_Person.Personid,PNT_Person.Personcode ,PNM_Initial.InitialT, PNT_Person.FNameT , PNT_Person.LNameT ,InitialE, PNT_Person.FNameE , PNT_Person.LNameE , PNM_Cmb1.cmb1nameT, PNM_Cmb1.cmb1nameE , PNM_Position.PositionnameT ,PNM_Position.PositionnameE," _
            + UserFunction _
            + "date1(PNT_Person.StartDate, GETDATE()) AS SWorkOld, PNT_Person.Salary   " _
            + "FROM      PNM_Position RIGHT OUTER JOIN    PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN" _
            + "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
            + "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID RIGHT OUTER JOIN" _
            + "  EVP_MainEvolution ON PNT_Person.PersonID = EVP_MainEvolution.PersonID LEFT OUTER JOIN" _
            + "    EVM_Month ON EVP_MainEvolution.mon_id = EVM_Month.mon_id LEFT OUTER JOIN" _
            + "        EVM_Year ON EVP_MainEvolution.yea_id = EVM_Year.yea_id LEFT OUTER JOIN" _
            + "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
            + "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " _
             + " Where  " & WhereUser & WhereCompany & WhereChkDelete1 & Wh _
             & " and PNT_Person.CompanyID = " & CompanyID & TmpYMP


        Try
            ds.Tables("EVP_MainEvolution").Clear()
        Catch ex As Exception
        End Try
        Dim daEva As Mydata = New Mydata(adoConn)
        daEva.GetDataset(ds, sqlStr, "EVP_MainEvolution")
        'Loop Count Record In Dataset

        PgBar(0) = ds.Tables("EVP_MainEvolution").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Dim xlRow As Integer = 2
        For Each dtR As DataRow In ds.Tables("EVP_MainEvolution").Rows  ' Loop Dataset
            ws2.Cell(xlRow, 1).SetValue(Trim(dtR("PersonCode") & ""))
            ' Name is built from the Thai prefix, first and last name columns, each trimmed and
            ' joined with single spaces.
            ws2.Cell(xlRow, 2).SetValue(Trim(dtR("InitialT") & "") & " " & Trim(dtR("FNameT") & "") & " " & Trim(dtR("LNameT") & ""))
            ws2.Cell(xlRow, 3).SetValue(dtR("cmb1nameT"))
            ws2.Cell(xlRow, 4).SetValue(dtR("PositionnameT"))
            ws2.Cell(xlRow, 5).SetValue(dtR("SWorkOld"))
            ' Same person-ID match against PNT_ChangeSalary; it only works because this table was
            ' loaded earlier in this method with the current period.
            Dim DtOld() As DataRow = ds.Tables("PNT_ChangeSalary").Select(" Personid = " & dtR("Personid") & "")
            If DtOld.Length <> 0 Then
                ws2.Cell(xlRow, 6).SetValue(DtOld(0).Item("OldSalary"))
                ws2.Cell(xlRow, 7).SetValue(DtOld(0).Item("NewSalary"))
            Else
                ws2.Cell(xlRow, 6).SetValue(0)
                ws2.Cell(xlRow, 7).SetValue(dtR("Salary"))
            End If
            ' Finalpoint is written as returned by the query, with no conversion applied.
            ws2.Cell(xlRow, 8).SetValue(dtR("Finalpoint"))
            xlRow = xlRow + 1
            Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False

        ' Second-level time stamp: two exports within the same second reuse the same name, but the
        ' earlier file has already been deleted by then.
        Dim fileName As String = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

        Dim fo As String = ""

        fo = Application.StartupPath

        Try
            MkDir(fo & "\tmpExcel")
        Catch ex As Exception
        End Try
        Try
            ' Clearing and saving share one Try, so a failure reading the folder also skips the
            ' save and shows the error text.
            Dim xsFile() As String = Directory.GetFiles(fo & "\tmpExcel", "*.xlsx")
            For Each f As String In xsFile
                Try
                    File.Delete(f)
                Catch ex As Exception
                End Try
            Next

            workbook.SaveAs(fo & "\tmpExcel\" & fileName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            Process.Start(fo & "\tmpExcel\" & fileName)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Loads the PRM_SetAuto rows for the '.xlsx' format into the SetAuto table of ds, using the
    ''' form's shared data adapter da; Savepath relies on this table to decide between insert and
    ''' update.
    ''' </summary>
    Sub Getpath()

        sqlStr = "Select * from PRM_SetAuto where FomatType_='.xlsx'"
        Try
            ' Clear is guarded because the SetAuto table does not exist before the first load.
            ds.Tables("SetAuto").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "SetAuto")

    End Sub

    ''' <summary>
    ''' Stores txtPosition's text as the saved .xlsx path: it inserts a row when none exists,
    ''' otherwise updates the existing '.xlsx' row or rows, then reloads and shows the stored value.
    ''' </summary>
    Sub Savepath()

        Getpath()
        If ds.Tables("SetAuto").Rows.Count = 0 Then
            Try
                cExecute = New connExecute("")
                ' The placeholders are '?', so the order of the sqlParameter_Value calls below
                ' must match the column order in this statement.
                sqlStr = "Insert Into PRM_SetAuto (Datalog_path,Filename,FomatType_,Input_date,Input_Time,ComName,UserName)values(?,?,?,?,?,?,?)"
                cExecute.sqlStr = sqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "C", Trim(Me.txtPosition.Text) & "")
                cExecute.sqlParameter_Value("@p2", "C", "")
                cExecute.sqlParameter_Value("@p3", "C", ".xlsx")
                ' Input_date is stored as the trimmed text of today's date, while Filename and
                ' Input_Time are left blank.
                cExecute.sqlParameter_Value("@p4", "C", Trim(Now.Date & ""))
                cExecute.sqlParameter_Value("@p5", "C", "")
                cExecute.sqlParameter_Value("@p6", "C", ComName)
                cExecute.sqlParameter_Value("@p7", "C", UserName)
                ' Transaction is started before the command runs and committed after it; any error
                ' anywhere in the block is ignored, so nothing tells the user a save failed.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
            End Try
        Else
            Try
                cExecute = New connExecute("")
                ' FomatType_ is the lookup key here and is not changed, so the update binds six
                ' values against the insert's seven.
                sqlStr = " Update PRM_SetAuto Set Datalog_path=?,Filename=?,Input_date=?,Input_Time=?,ComName=?,UserName=? where FomatType_='.xlsx'"
                cExecute.sqlStr = sqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "C", Trim(Me.txtPosition.Text) & "")
                cExecute.sqlParameter_Value("@p2", "C", "")
                cExecute.sqlParameter_Value("@p3", "C", Trim(Now.Date & ""))
                cExecute.sqlParameter_Value("@p4", "C", "")
                cExecute.sqlParameter_Value("@p5", "C", ComName)
                cExecute.sqlParameter_Value("@p6", "C", UserName)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
            End Try
        End If

        ' Reads the row back so the text box shows what the database actually holds; if the save
        ' failed and no row exists, txtPosition keeps what the user typed.
        Getpath()
        If ds.Tables("SetAuto").Rows.Count <> 0 Then
            txtPosition.Text = Trim(ds.Tables("SetAuto").Rows(0).Item("Datalog_path") & "")

        End If
    End Sub
End Class
