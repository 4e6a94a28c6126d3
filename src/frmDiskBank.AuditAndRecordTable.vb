' Cross-checks the account numbers in the TRecordBank table against PNT_PersonBrilanixBank and
' writes every difference to a text file. getcolumn builds an empty TRecordBank in a new
' dsRecordBank, which must be filled before chkAudit runs. chkAudit loads the audit table into ds,
' matches rows by PersonCode and writes one line for each mismatch or missing code. Option Compare
' Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop

Imports System.IO

Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDrive As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Holds the TRecordBank table; getcolumn replaces it with a new DataSet each time it runs.
    ''' </summary>
    Dim dsRecordBank As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim AccountCom As String
    Dim PersonID As String
    Dim chkStringfuji As String
    Dim IncomeAuto As String
    Dim W1 As System.IO.StreamWriter
    Sub chkAudit()
        ' The report goes in the folder typed into txtDrive, so D: gives D:\AccountError.txt.
        Dim fileaudit As String = Trim(txtDrive.Text) & "\" & "AccountError.txt"
        ' False overwrites any earlier report, and Encoding.Default writes in the system's ANSI
        ' code page.
        W1 = New StreamWriter(fileaudit, False, System.Text.Encoding.Default)
        ' The table does not exist before the first load, so the error from clearing it is
        ' ignored; on later runs this empties the previous audit rows.
        Try
            ds.Tables("IMBrilanixBank").Clear()
        Catch ex As Exception
        End Try

        ModulClass.sql = "SELECT     PersonID,PersonCode,FnameT,LnameT,Account,Branch  FROM    PNT_PersonBrilanixBank  "
        da.GetDataset(ds, ModulClass.sql, "IMBrilanixBank")

        ' The header line is kept in chkStringfuji so the check after the loop can tell whether
        ' any line followed it.
        chkStringfuji = "เลขที่บัญชีไม่ตรงกัน"
        File_WriteLine(chkStringfuji)
        Dim matchRows As DataRow()
        Try
        For Each dr In dsRecordBank.Tables("TRecordBank").Rows
            matchRows = ds.Tables("IMBrilanixBank").Select(" PersonCode = '" & dr("Personcode") & "' ")
            ' A nonzero length counts as True; if a code appears more than once, only the first
            ' match is compared.
            If matchRows.Length Then
                If matchRows(0)("Account") <> dr("AccountNO") Then
                    chkStringfuji = "รหัส " & dr("PersonCode") & " เลขที่บัญชี HR " & dr("accountno") & " เลขที่บัญชี Audit " & matchRows(0)("Account")
                    File_WriteLine(chkStringfuji)
                End If
            Else
                chkStringfuji = "ไม่พบรหัสพนักงาน  " & dr("PersonCode") & " ในระบบบัญชี "
                File_WriteLine(chkStringfuji)
            End If
        Next
        Finally
        ' Closing here in Finally saves what was written even if the loop throws, for example when
        ' getcolumn never created TRecordBank.
        W1.Close()
        End Try
        ' chkStringfuji still equals the header only if nothing was written after it, so when all
        ' 50 codes match, Notepad is not opened.
        If chkStringfuji <> "เลขที่บัญชีไม่ตรงกัน" Then
            Process.Start("notepad.exe", fileaudit)
        End If

    End Sub
    ''' <summary>
    ''' Builds the empty TRecordBank schema, whose PersonCode and AccountNO columns are the ones
    ''' chkAudit reads.
    ''' </summary>
    Sub getcolumn()
        Dim dtRecordBank As DataTable
        Dim column As DataColumn = Nothing

        dtRecordBank = New DataTable
        dtRecordBank.TableName = "TRecordBank"


        column = New DataColumn("PersonID", GetType(System.Int32))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("PersonCode", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("FNameT", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("LNameT ", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("Amount", GetType(System.Double))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("Company_NameE", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("InitialT", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("InitialE", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("IncomeAuto", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("AccountCom", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("Company_NameT", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("AccountNO", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("BankNameCode", GetType(System.Int32))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("BankNameType", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("Company_Code", GetType(System.String))
        dtRecordBank.Columns.Add(column)


        column = New DataColumn("BankNameE", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("PrepaidNo", GetType(System.Int32))
        dtRecordBank.Columns.Add(column)

        column = New DataColumn("NameEmpEI", GetType(System.String))
        dtRecordBank.Columns.Add(column)

        ' A fresh DataSet drops any earlier TRecordBank and its rows, so the Add below does not
        ' meet a duplicate table name.
        dsRecordBank = New DataSet
        Try
            dsRecordBank.Tables.Add(dtRecordBank)
        Catch ex As Exception

        End Try

    End Sub
End Class
