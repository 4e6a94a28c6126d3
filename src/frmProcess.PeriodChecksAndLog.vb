' Decides whether a payroll run pays fixed salary ("P") or uses time data ("T"), checks that the
' needed periods are set up, and records run logs. GetStartEndPeriod resets the shared
' ChkPeriodWork flag, calls GetPeriodPayroll and GetPeriodTime, and reads the flag after each
' call. ChkusePeriodTime reads the mode for a whole period, and ChkSalaryCalTmpTime reads it for
' one person. Both lookups share daTmpTime and dsTmpTime, each under its own table name. Option
' Compare Text makes string tests such as ChkCust = "jalnonor" ignore case.
Option Compare Text

Imports System
Imports System.Data.SqlClient

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data

Imports System.IO

Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    Dim logWriter As System.IO.StreamWriter
    Public IsError As Boolean
    ''' <summary>
    ''' Count of persons in the run, reported only in the CheckLog summary.
    ''' </summary>
    Private CountPersonProcess As Integer
    Private daTmpTime As New Mydata(adoConn)
    ''' <summary>
    ''' Shared result set for both lookups. Each lookup clears its own table before filling it, so
    ''' rows from earlier calls do not pile up.
    ''' </summary>
    Private dsTmpTime As New DataSet

    Friend WithEvents cmbType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiType As System.Windows.Forms.RadioButton
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

#Region "Check Start End Period"
    Private Sub GetStartEndPeriod()
        ' Reset so that the test below sees only what GetPeriodPayroll leaves, not a value left
        ' from an earlier run.
        ChkPeriodWork = False
        GetPeriodPayroll()
        If ChkPeriodWork = False Then
            MsgBox("ไม่ได้ตั้งงวดการประมวล ระบบเงินเดือน", MsgBoxStyle.Information, "ERROR")
        Else 'ChkPeriodWork = True
            ' With fixed pay, only the "jalnonor" setting lets the period's own setup switch the
            ' run to time data.
            If Process_PersonID.TmpSalaryCal = "P" Then
                If ChkCust = "jalnonor" Then
                    ' Gives "T" only when the period's UseTime is True. A null value, a missing
                    ' row or a failed query keeps "P".
                    Process_PersonID.TmpSalaryCal = ChkusePeriodTime(KePeriod, KeMonth, KeYear)
                    If Process_PersonID.TmpSalaryCal = "T" Then
                        GetPeriodTime()
                        If ChkPeriodWork = False Then
                            MsgBox("ไม่มีข้อมูลจากระบบเวลา")
                        End If
                    End If
                End If
            Else 'Process_PersonID.TmpSalaryCal = "T"
                ' Time-based runs need time-period data. Under "dormetro" a missing time period is
                ' accepted without a message.
                GetPeriodTime()
                If ChkPeriodWork = False Then
                    If ChkCust = "dormetro" Then
                        ' 1 รอบเวลา
                    Else
                        MsgBox("ไม่มีข้อมูลจากระบบเวลา")
                    End If
                End If
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Any line written here marks the run as failed. logWriter must already be open.
    ''' </summary>
    Public Sub File_WriteLineP(ByVal txt_WriteLineP As String)
        Me.IsError = True
        logWriter.WriteLine(txt_WriteLineP)
    End Sub
    ''' <summary>
    ''' The radio buttons are tested in turn, so the last checked one sets the prefix. If none is
    ''' checked, the message starts with only the period text. With 25 persons, the message ends
    ''' with "จำนวน 25 คน".
    ''' </summary>
    Private Sub CheckLog()
        Dim TmpLogMsg As String = ""
        If Me.rdiAll.Checked = True Then
            TmpLogMsg = "ประมวลผล" + " --> " + "ทั้งหมด "
        End If
        If Me.rdiType.Checked = True Then
            TmpLogMsg = "ประมวลผล" + " --> " + Me.cmbType.Text
        End If
        If Me.rdiGroup.Checked = True Then
            TmpLogMsg = "ประมวลผล" + " --> " + Me.cmbGroup.Text + " -->  " + Me.cmbLimit1.Text + " - " + Me.cmbLimit2.Text
        End If
        If Me.rdiPersonCode.Checked = True Then
            TmpLogMsg = "ประมวลผล -->  รหัสพนักงาน " + Me.cmbPerson1.Text + " - " + Me.cmbPerson2.Text
        End If
        TmpLogMsg = TmpLogMsg & " งวดการประมวล " & KeYear & " - " & KeMonth & " - " & KePeriod & " จำนวน " & CountPersonProcess & " คน"
        SaveLogFile("-", 0, "ประมวลผล", "-", "-", TmpLogMsg)
    End Sub


    ''' <summary>
    ''' Single quotes are doubled so the text values stay inside their SQL literals. PersonCode is
    ''' always '-', and the time comes from ConvertDateTime(Now).
    ''' </summary>
    Private Sub SaveLog(ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String)
        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP) values ('-' , '" & Replace(TmpEditType, "'", "''") & _
        "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & _
        "' , '" & Replace(UserName, "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  )  "


        cmdExecute(sqlStr)
    End Sub
#Region "ChkTimeperson"
    ''' <summary>
    ''' Periods "01" and "02" always give "P", and "04" and "05" always give "T". Any other period
    ''' uses the person's ck_security: True gives "P", False gives "T", and null gives the passed-in
    ''' mode. For example, period "03" with ck_security False returns "T".
    ''' </summary>
    Public Function ChkSalaryCalTmpTime(ByVal chktimePersonid As Integer, ByVal tmpSalaryCalTmpTime As String) As String

        If KePeriod = "01" Or KePeriod = "02" Then
            ChkSalaryCalTmpTime = "P"
            Return ChkSalaryCalTmpTime
        ElseIf KePeriod = "04" Or KePeriod = "05" Then
            ChkSalaryCalTmpTime = "T"
            Return ChkSalaryCalTmpTime
        Else
            ' เช็ค ck_security
            Try
                ' On the first call the table does not exist yet, so Clear throws and the empty
                ' Catch skips it.
                dsTmpTime.Tables("TmpSalaryCalTmpTime").Clear()
            Catch ex As Exception

            End Try

            ' The person id is an Integer, so it is joined into the SQL without quotes.
            sqlStr = " select  ck_security  from TAP_DataTime where Personid=" & chktimePersonid


            Try
                daTmpTime.GetDataset(dsTmpTime, sqlStr, "TmpSalaryCalTmpTime")
                ' Only the first row is read. If there is no row, Rows(0) throws, and the Catch
                ' returns the passed-in mode.
                If IsDBNull(dsTmpTime.Tables("TmpSalaryCalTmpTime").Rows(0)("ck_security")) = True Then
                    ChkSalaryCalTmpTime = tmpSalaryCalTmpTime
                Else
                    If dsTmpTime.Tables("TmpSalaryCalTmpTime").Rows(0)("ck_security") = True Then ' จ่ายเต็ม
                        ChkSalaryCalTmpTime = "P"
                    Else 'ไม่จ่ายเต็ม
                        ChkSalaryCalTmpTime = "T"
                    End If

                End If

                Return ChkSalaryCalTmpTime
            Catch ex As Exception
                ChkSalaryCalTmpTime = tmpSalaryCalTmpTime
            End Try

        End If


    End Function
    ' เช็คว่าคำนวณคนละรอบหรือไม่
    Public Function ChkusePeriodTime(ByVal chktimePeriod As String, ByVal chktimeMonth As String, ByVal chktimeYear As String) As String

        Try
            ' Same as above: the first call has no table to clear yet.
            dsTmpTime.Tables("ChkusePeriodTime").Clear()
        Catch ex As Exception

        End Try
        ' Each value is quoted with its single quotes doubled, because these columns are compared
        ' as text.
        sqlStr = " select * from PR_ConfigSetPeriod where SetPeriodPeriod='" & Replace(chktimePeriod, "'", "''") & "' and SetPeriodMonth='" & Replace(chktimeMonth, "'", "''") & "' and SetPeriodYear='" & Replace(chktimeYear, "'", "''") & "'"
        Try
            daTmpTime.GetDataset(dsTmpTime, sqlStr, "ChkusePeriodTime")
            If IsDBNull(dsTmpTime.Tables("ChkusePeriodTime").Rows(0)("UseTime")) = True Then
                ChkusePeriodTime = "P"
            Else
                If dsTmpTime.Tables("ChkusePeriodTime").Rows(0)("UseTime") = True Then
                    ChkusePeriodTime = "T"
                Else
                    ChkusePeriodTime = "P"
                End If

            End If
        Catch ex As Exception
            ChkusePeriodTime = "P"
        End Try

    End Function
#End Region

End Class
