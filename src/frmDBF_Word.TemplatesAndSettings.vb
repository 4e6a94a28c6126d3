' Lets the user manage Word report templates held in the ADM_WordReport table, keep a date format
' string in a small text file, fill lookup tables, and format dates under a chosen culture. A
' template is saved by reading a temporary .doc file into bytes and inserting it; deletes and
' renames go through the same connExecute transaction sequence, and inserts and deletes then call
' LoadR. GetPattenName and Getyear each fill a named table in the shared DataSet ds through da.
' save and LoadData pass TextBox1's text through FormatDate.txt under the startup folder. With
' Option Compare Text, string comparisons such as Lang = "T" and the culture-name checks ignore
' case.
Option Compare Text
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' da runs queries on adoConn and fills tables into ds, and both are kept for the form's
    ''' lifetime.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Button2_Click resets these five strings to empty.
    ''' </summary>
    Dim _salary As String
    Dim _salaryText As String
    Dim OldSalary As String
    Dim NewSalary As String
    Dim DiffSalary As String

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        GroupBox3.Visible = False
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If GroupBox3.Visible = True Then
            GroupBox3.Visible = False
        Else

            GroupBox3.Visible = True
        End If
    End Sub

    Private Sub GetPattenName()

        Try
            ' Clearing first stops a reload from adding rows to the old ones. If the table does
            ' not exist yet, as on the first call, the lookup gives Nothing and the error is
            ' swallowed.
            ds.Tables("PNM_RunningDoc").Clear()

        Catch ex As Exception

        End Try
        ' Only rows for the current CompanyID are loaded.
        sqlStr = " Select * from PNM_RunningDoc Where CompanyID=" & CompanyID & ""
        da.GetDataset(ds, sqlStr, "PNM_RunningDoc")

    End Sub


    Sub save()

        Try
            ' FileMode.Create below would truncate the file anyway, so a failed delete is ignored.
            ' The TmpFileTime folder must exist, or the FileStream constructor throws out of save.
            If File.Exists(Application.StartupPath & "\TmpFileTime\FormatDate.txt") Then
                File.Delete(Application.StartupPath & "\TmpFileTime\FormatDate.txt")
            End If
        Catch ex As Exception

        End Try

        Dim file1 As FileStream = New FileStream(Application.StartupPath & "\TmpFileTime\FormatDate.txt", FileMode.Create, FileAccess.Write, _
                                                FileShare.Read)
        Dim W1 As New StreamWriter(file1)
        ' Appending "" turns a Nothing text into an empty string, so a line is always written.
        W1.WriteLine(TextBox1.Text & "")

        W1.Close()
        file1.Close()
    End Sub

    Sub LoadData()

        Try
            ' Any failure, such as a missing file, leaves TextBox1 as it was. An empty file makes
            ' ReadLine return Nothing, which clears the box.
            Dim file2 As FileStream = New FileStream(Application.StartupPath & "\TmpFileTime\FormatDate.txt", FileMode.Open, FileAccess.Read)

            Dim R1 As New StreamReader(file2)
            TextBox1.Text = R1.ReadLine()

            R1.Close()
            file2.Close()
        Catch ex As Exception

        End Try

    End Sub

    Sub Getyear()
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try

        ' DISTINCT with ORDER BY gives each year once, ascending, and the loop inserts them at
        ' positions 0 to n-1 in that order.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        Dim i As Integer

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

        Dim current_M As Integer = Date.Today.Month


        ' The year is set as text, so it shows even when that year is not in the list.
        cmbYear.Text = Date.Today.Year
        ' The index is the month minus one, so March selects index 2. This needs at least twelve
        ' items in cmbMonth.
        cmbMonth.SelectedIndex = current_M - 1

    End Sub



    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        XpGradientPanel2.Visible = False
        mcc_GroupReport.Text = ""
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Nothing happens when the navigation table is empty. Each prompt defaults to No
        ' (Button2), so pressing Enter cancels.
        If ds_Navigation.Tables("ADM_WordReport").Rows.Count > 0 Then

            If Lang = "T" Then

                If MessageBox.Show("คุณต้องการที่จะลบข้อมูลใช่หรือไม่", "แจ้งเตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            If Lang = "E" Then

                If MessageBox.Show("DoYouWantToDeleteYesOrNo", "Warnings", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            Try


                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The row to delete is the current navigation row's ID_Report.
                cmdsqlStr = " Delete   ADM_WordReport Where ADM_WordReport.ID_Report=" & da_Navigation.DS_GetColum(Me, ds_Navigation, "ID_Report", "ADM_WordReport")
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                ' The steps are BeginTransaction, set sqlStr, cmdConnection, Transaction,
                ' ExecuteNonQuery, then Commit. The insert and update handlers follow the same
                ' order.
                cExecute.Commit()

            Catch ex As Exception
                cExecute.Rollback()
                MessageBox.Show(ex.Message)
            End Try
            ' LoadR runs even after a rolled-back delete, so the list is refreshed either way.
            LoadR()

        End If

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim PicData() As Byte

        Try
            ' The whole file is read into memory. If it is missing or locked, the handler exits
            ' and inserts nothing.
            Dim fs As FileStream = New FileStream("C:\Lanvavia\tmp.doc", FileMode.Open, FileAccess.Read)

            ' ReDim takes the upper bound, so a 2048-byte file gives indices 0 to 2047. A
            ' zero-length file gives an empty array.
            ReDim PicData(CInt(fs.Length - 1))

            fs.Read(PicData, 0, PicData.Length)

            fs.Close()
            Reset()
        Catch ex As Exception
            Exit Sub
        End Try

        Try

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = " INSERT INTO ADM_WordReport(Report_FileName,Word_File) " & _
                     " VALUES(?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' The type list has one entry per ? placeholder, in the same order as the parameters
            ' that follow. Binding is by position, not by the @p names.
            cExecute.sqlParameter("NV;IM")
            cExecute.parameter("@p1", txtFileName.Text)
            cExecute.parameter("@p2", PicData)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")

            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try


        XpGradientPanel2.Visible = False

        ' A failed delete is ignored, and the next save can read the leftover file again.
        Try
            ' The temporary document is deleted once the insert has committed.
            File.Delete("C:\Lanvavia\tmp.doc")

        Catch ex As Exception

        End Try
        LoadR()
        mcc_GroupReport.Text = ""
    End Sub


    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The format string is written before closing, so LoadData can read it back later.
        save()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        _salary = ""
        _salaryText = ""
        OldSalary = ""
        NewSalary = ""
        DiffSalary = ""

        Const strPath As String = "C:\Lanvavia\Emp.CSV"
        ' FileMode.Append creates Emp.CSV if it does not exist.
        file1 = New FileStream(strPath, FileMode.Append, FileAccess.Write, _
                         FileShare.Write)

        W1 = New StreamWriter(file1)


        ListBox1.Items.Remove(ListBox1.SelectedItem)

        W1.Close()
        file1.Close()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ListBox1.Items.Clear()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The navigation data is reloaded before the grid is rebound to the "Navigation" table.
        Load_DataOption()
        grd_Detail.SetDataBinding(ds_Navigation, "Navigation")
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        save()
        Me.Close()
        If Lang = "T" Then
            ' This message appears after Close has run.
            MessageBox.Show("การ Refresh รูปแบบภาษาจะทำให้หน้าส่งออกข้อมูลถูกปิด ต้องเข้าเมนูใหม่อีกครั้ง ")
        Else
            MessageBox.Show("Screen is shut down because there is a refresh")
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' The year, month and TextBox2 controls are enabled or disabled together, following the
        ' checkbox.
        If CheckBox3.Checked = False Then
            cmbYear.Enabled = False
            cmbMonth.Enabled = False
            TextBox2.Enabled = False
        Else
            cmbYear.Enabled = True
            cmbMonth.Enabled = True
            TextBox2.Enabled = True
        End If
    End Sub

    Private Sub Button14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        XpGradientPanel2.Visible = True
        ' Both the file name box and Save start disabled when the panel opens.
        txtFileName.Enabled = False

        btnSave.Enabled = False
    End Sub

    Private Sub GridEX1_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.RecordUpdated
        Try

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' Val turns a non-numeric or empty ID into 0. The new name is bound as a parameter and
            ' trimmed of spaces.
            cmdsqlStr = " UPDATE ADM_WordReport Set Report_FileName=? Where ID_Report =" & Val(GridEX1.GetValue("ID_Report")) & ""


            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NV", Trim(GridEX1.GetValue("Report_FileName") & ""))

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' A failed rename is rolled back with no message.
            cExecute.Rollback()
        End Try
    End Sub

    Public Function ConvertDateToText(ByVal T As Date, ByVal F As String, ByVal Ck As Boolean) As String
        Dim strDate As String
        ' Date.MinValue stands for "no date" and returns an empty string.
        If Date.Compare(T, Date.MinValue) = 0 Then
            strDate = ""
        Else
            ' When Ck is True and the thread is en-US, formatting runs under th-TH, whose Thai
            ' Buddhist calendar makes a "yyyy" format give a year 543 greater. When Ck is False,
            ' th-TH is switched to en-US. The culture is swapped only for those two cases and put
            ' back after Format; any other culture formats unchanged.
            If Ck Then
                Dim cultureName As String = CultureInfo.CurrentCulture.Name
                If cultureName = "en-US" Then
                    Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                End If
                strDate = Format(T, F)
                If cultureName = "en-US" Then
                    Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                End If
            Else
                Dim currentName As String = CultureInfo.CurrentCulture.Name
                If currentName = "th-TH" Then
                    Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                End If
                strDate = Format(T, F)
                If currentName = "th-TH" Then
                    Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                End If
            End If
        End If
        Return strDate
    End Function
End Class
