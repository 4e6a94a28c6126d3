' Exports provident-fund amounts for the persons in dsPersonCode to a one-sheet Excel workbook,
' and totals the matching temporary PF rows. WriteToExcel_Stone writes a header row, then one row
' per person with the employee and employer amounts. Each amount comes first from the dvEmpPF or
' dvComPF view and is replaced by FindPF when that returns a positive figure; each row is also
' passed to SaveLogPF. The workbook is saved in a tmpExcel folder under the startup path, after
' older .xlsx files there are deleted, and is then opened. SumOvrPF runs three queries under the
' same shared filter strings and stores the employee sum, employer sum and person count in the
' form's fields.
Option Compare Text
Imports System.IO
Imports System.Xml.Serialization
Imports System.Security.AccessControl
Imports Newtonsoft.Json
Imports System.Math
Imports System.DirectoryServices
Imports PayrollNet.Utility
Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------

    Private TotalEPF As Double
    ''' <summary>
    ''' Like TotalEPF, these are zeroed and then filled by SumOvrPF; TmpYMP is appended last to the
    ''' shared WHERE text in each of its three queries.
    ''' </summary>
    Private TotalCPF As Double
    Private TotalCntPF As Double
    Private TmpYMP As String
    ''' <summary>
    ''' Rows follow the order of the PersonCode table. The save and open steps run even when the
    ''' loop fails, so a partly filled sheet is still saved.
    ''' </summary>
    Private Sub WriteToExcel_Stone()
        Dim isFile As String, isFilename As String
        Dim rowIndex As Integer      'ลำดับของRow
        Dim isFrdate As Boolean
        Dim iPos As Integer

        Dim MyADO_Log As Mydata
        Dim dt As DataRow
        Dim XTemp As String
        Dim XTemp2 As String
        MyADO_Log = New Mydata(adoConn)
        Dim ds_Log As DataSet
        ds_Log = New DataSet

        'create a sheet into the workbook
        '------------------------------
        Dim strArr() As Long = New Long(2) {}
        Dim wb As New ClosedXML.Excel.XLWorkbook()
        Dim BankName As String = ""
        '----------------------------------------
        Try
            Dim Excel As Object
            Dim XEmpCode As String

            Dim CntData As Integer     'จำนวนข้อมูล
            Dim CntCol As Integer      'จำนวนคอลัม
            Dim ColIndex As Integer      'ลำดับของRow

            ' Excel is a late-bound Object holding the ClosedXML worksheet, so its Cell and
            ' SetValue calls are resolved at run time.
            Excel = wb.Worksheets.Add("sheet1")

            CntData = dsPersonCode.Tables("PersonCode").Rows.Count
            getTempPF_Log()

            BankName = "ธนาคารไทยพาณิชย์"

            Excel.Cell(1, 1).SetValue("Company Code")
            Excel.Cell(1, 2).SetValue("Company Name")
            Excel.Cell(1, 3).SetValue("Department Code")
            Excel.Cell(1, 4).SetValue("รหัสพนักงาน")
            Excel.Cell(1, 5).SetValue("คำนำหน้าชื่อ")
            Excel.Cell(1, 6).SetValue("ชื่อ")
            Excel.Cell(1, 7).SetValue("นามสกุล")

            Excel.Cell(1, 8).SetValue("เงินสะสมกองทุน")
            Excel.Cell(1, 9).SetValue("เงินสมทบกองทุน")


            ' rowIndex starts on the header row and is incremented before each write, so the first
            ' person lands on row 2.
            rowIndex = 1
            ColIndex = 1
            '-------------------------------------
            '------------------------------------
            strArr(0) = 0
            strArr(1) = 0
            strArr(2) = 0
            ' strArr(0) holds the total and strArr(1) the running count; with 200 persons, the
            ' 50th gives Int(50/200*100) = 25 percent. With no persons the loop never runs, so
            ' there is no division by zero.
            strArr(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim n As Integer
            n = 0
            Dim tmp As Double
            Dim tmp1 As Double
            tmp = 0
            tmp1 = 0
            For Each dt In dsPersonCode.Tables("PersonCode").Rows
                ' DoEvents lets the form repaint the progress bar during a long export.
                System.Windows.Forms.Application.DoEvents()
                strArr(1) = strArr(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(strArr(1) / strArr(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dt("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                rowIndex = rowIndex + 1        'บรรทัดที่เริ่มใส่ข้อมูล   
                n = n + 1

                ' The radio button picks the code sent to the log: PersonCode, or PFID otherwise.
                ' A DBNull becomes an empty string through the & "".
                If Me.rbEmpCode.Checked = True Then
                    EmpCode = dt("PersonCode") & ""
                Else
                    EmpCode = dt("PFID") & ""  'tokenID
                End If

                ' EmpPF is reset for each person, so a person with no dvEmpPF row gets 0 rather
                ' than the previous person's amount.
                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & dt("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If
                If FindPF(EmpPF, dt("PersonID"), Me.mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, dt("PersonID"), Me.mccBankName.Value, "E")
                Else
                    ' ไม่พบข้อมูลเพื่อหา EmpPFstr
                End If


                ' The employer share follows the same pattern, with FindPF asked for "C" instead
                ' of "E".
                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dt("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If

                If FindPF(EmpPF, dt("PersonID"), Me.mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, dt("PersonID"), Me.mccBankName.Value, "C")
                End If
                '----------------------------------------------

                Excel.Cell(rowIndex, 1).SetValue(Me.txtCoCode.Text)
                Excel.Cell(rowIndex, 2).SetValue(Me.txtCoName.Text)
                '----------------------------------------------
                Excel.Cell(rowIndex, 3).SetValue(dt("Cmb2Code") & "")
                Excel.Cell(rowIndex, 4).SetValue(dt("PersonCode") & "")

                Excel.Cell(rowIndex, 5).SetValue(dt("InitialT"))
                Excel.Cell(rowIndex, 6).SetValue(dt("FNameT"))
                Excel.Cell(rowIndex, 7).SetValue(dt("LNameT"))


                '------------
                Excel.Cell(rowIndex, 8).SetValue(EmpPF)
                Excel.Cell(rowIndex, 9).SetValue(ComPF)

                ' One log call per person, with the same code, amounts and fixed bank name used
                ' for the row.
                SaveLogPF(dt("PersonID"), EmpCode, EmpPF, ComPF, BankName)
            Next

            XtraProgressBar1.Visible = False

        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
        End Try
        ' The name carries the current time; at 14:05:09 it is TmpData140509.xlsx.
        isFile = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

        isFilename = ""
        isFilename = Application.StartupPath
        Try
            ' MkDir throws when the folder already exists, and the empty catch lets that case
            ' continue.
            MkDir(isFilename & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            Dim files() As String
            ' Old exports are removed first, so the folder keeps only the newest file. A file that
            ' cannot be deleted, such as one still open, is skipped.
            files = Directory.GetFiles(isFilename & "\tmpExcel", "*.xlsx")


            For Each file In files
                Try
                    System.IO.File.Delete(file)
                Catch ex As Exception
                End Try
            Next

            ' A failed save, like a folder that cannot be listed, is shown to the user.
            wb.SaveAs(isFilename & "\tmpExcel\" & isFile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the saved file with its associated program; any failure to start it is
            ' ignored.
            System.Diagnostics.Process.Start(isFilename & "\tmpExcel\" & isFile)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub SumOvrPF()
        Dim MyADO_Log As Mydata
        MyADO_Log = New Mydata(adoConn)
        Dim ds_Log As DataSet
        ds_Log = New DataSet

        ' Each of the three queries joins PRT_PFOvr, so the employee total, the employer total and
        ' the count cover only persons who have a PRT_PFOvr row.
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in (  SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN                      " & _
                 "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      " & _
                 "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      " & _
                 "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN                      " & _
                 "PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID   " & _
                 " where   PRT_DataPAy.chkPF  = 1  " & _
                       "and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                       "and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                       " and amount > 0 " & _
                       " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            ' This clears rows left by the previous query. On the first pass the table does not
            ' exist yet, so Tables("PF") yields Nothing and the exception is swallowed.
            ds_Log.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        MyADO_Log.GetDataset(ds_Log, sqlStr, "PF")
        ' Each total is zeroed before it is read, so an empty result leaves 0.
        TotalEPF = 0
        If ds_Log.Tables("PF").Rows.Count > 0 Then
            ' SUM returns NULL when no rows match. The & "" turns that DBNull into "", and Val("")
            ' gives 0.
            TotalEPF = Val(ds_Log.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If

        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
               " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                 "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                   "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                   "PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID   " & _
                 " where   PRT_DataPAy.chkPF  = 1  " & _
                       "and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                       "and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                       " and amount > 0 " & _
                       " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        Try
            ds_Log.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        MyADO_Log.GetDataset(ds_Log, sqlStr, "PF")
        TotalCPF = 0
        If ds_Log.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(ds_Log.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If

        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
              " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                  "PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID   " & _
                " where   PRT_DataPAy.chkPF  = 1  " & _
                       "and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                       "and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                       " and amount > 0 " & _
                       " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        Try
            ds_Log.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        MyADO_Log.GetDataset(ds_Log, sqlStr, "PF")
        TotalCntPF = 0
        If ds_Log.Tables("PF").Rows.Count > 0 Then
            ' COUNT always returns a number, so no Val guard is used here.
            TotalCntPF = ds_Log.Tables("PF").Rows(0).Item("CntPF")
        End If
    End Sub

End Class
