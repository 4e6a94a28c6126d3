' Transfers the imported time-sheet rows in the Pnt_person table of ds into payroll, one person
' per row, and logs the rows it could not transfer. Button2_Click walks the rows in order. For
' each row it calls GetTime, which reads row x of the same table and fills the OT fields with
' per-slot hour, minute and B totals. It then checks the person's PRT_DataPay flag for the row's
' period and, when the flag is set, loads the matching PRT_TimeSheet rows into dsF and calls
' SaveData. Counts and failed rows go to Error.txt beside the executable, which is then opened in
' Notepad.
Imports System.IO

Partial Public Class Frmprtpayroll
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel

    ''' <summary>
    ''' dsC holds the "Check" table of one person's period flags, and dsF holds table "f" with that
    ''' person's time-sheet rows; both are refilled for each row.
    ''' </summary>
    Dim dsC As New DataSet, dsF As New DataSet

    Dim cExecute
    Dim daC As New Mydata(adoConn)
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' ds must already hold a Pnt_person table before Button2 is clicked, because the click reads
    ''' both ds.Tables(0) and ds.Tables("Pnt_person") without a check.
    ''' </summary>
    Dim ds As DataSet

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles Button2.Click
        cExecute = New connExecute("")
        Dim k As Integer
        Dim m As Integer = ds.Tables(0).Columns.Count - 1
        Dim Temporary(m) As String
        Dim y As Integer = 0
        Dim amount(2) As Long
        Dim b As Integer

        amount(0) = 0
        amount(1) = 0
        amount(2) = 0

        ' The DoEvents in the loop would let a second click start another transfer over this one,
        ' or an import replace the rows it reads.
        Button1.Enabled = False
        Button2.Enabled = False
        Try
        XtraProgressBar1.BarValue = 0
        ' amount(0) is the divisor for the progress percentage. With zero rows the loop never
        ' runs, so the division is never reached.
        amount(0) = ds.Tables("Pnt_person").Rows.Count

        xgp1.Visible = True
        xgp2.Visible = True
        ' FileMode.Create empties any earlier Error.txt, and FileShare.Read lets other programs
        ' read it while it is still open for writing.
        Dim x1 As FileStream = New FileStream(Application.StartupPath & "\Error.txt", FileMode.Create, FileAccess.Write, FileShare.Read)
        Dim sw As StreamWriter = New StreamWriter(x1)
        Dim err As New List(Of ListError)
        k = 0
        Dim E1 As Integer = 0
        Dim E2 As Integer = 0
        Dim ID As Integer = 1

        ' The count in this header comes from the grid's row count less one, not from Pnt_person,
        ' so it can differ from the number of rows the loop processes.
        sw.WriteLine("จำนวนข้อมูลที่โอนทั้งหมด :" & DataGridView1.RowCount - 1 & " ข้อมูล")
        ' x must start at zero and advance once per row, in step with the For Each, because
        ' GetTime reads Rows(x) rather than the current item.
        x = 0

        For Each item As DataRow In ds.Tables("Pnt_person").Rows
            ' GetTime runs before any SaveData call in the same pass, so the OT fields hold this
            ' row's totals whenever SaveData is reached.
            Call GetTime()
            If k >= 0 Then
                ' The query starts from PRT_DataPay, so a person with no PRT_DataPay row gets an
                ' empty Check table. Every period filter below then finds nothing, and the row is
                ' logged as a failure.
                Dim sqlCheck As String = "SELECT     PNT_Person.PersonCode, PRT_DataPay.PersonID, PRT_DataPay.Period1, PRT_DataPay.Period2, PRT_DataPay.Period3, " _
                   & "                      PRT_DataPay.Period4, PRT_DataPay.PeriodSP FROM         PRT_DataPay LEFT OUTER JOIN" _
                   & "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID where PRT_DataPay.PersonID = " & item("personid") & ""

                Try
                    ' DataSet.Clear empties the rows of every table in dsC, so the Check table
                    ' never carries flags over from the previous person.
                    dsC.Clear()
                Catch ex As Exception

                End Try
                daC.GetDataset(dsC, sqlCheck, "Check")

                Dim datam() As DataRow
                ' TSPeriod 1 to 4 selects the Period1 to Period4 flag, and 5 selects PeriodSP. Any
                ' other value matches no case, so nothing is saved or logged, yet the row still
                ' counts toward progress.
                Select Case CDec(item("TSPeriod"))
                    Case 1
                        datam = dsC.Tables("Check").Select("Period1 = 1 ")
                        If datam.Length > 0 Then
                            ' Quotes in StatusType are doubled so that the value stays inside the
                            ' SQL string literal. The numeric fields are joined into the query as
                            ' they are.
                            sql = "select * from PRT_TimeSheet where personid = " & item("personid") & " and TSYear = " & item("TSYear") & " and TSMonth = " & item("TSMonth") & " and TSPeriod = " & item("TSPeriod") & " and StatusType = '" & Replace(item("StatusType") & "", "'", "''") & "' "
                            Try
                                ' On the first transfer dsF has no "f" table yet. Tables("f") then
                                ' returns Nothing, and the resulting exception is swallowed here
                                ' before GetDataset creates the table.
                                dsF.Tables("f").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(dsF, sql, "f")
                            SaveData()
                            E1 = E1 + 1
                        Else
                            Dim E As New ListError
                            ' Only period 1 failures record the names and the loop position x. The
                            ' other periods log just the person code followed by asterisks.
                            E.Person = item("PersonCode") & "  " & item("fnameT") & "  " & item("LnameT") & " ไม่ตรง งวดที่ " & item("TSPeriod") & "   บรรทัดที่  " & x & ""
                            err.Add(E)
                            E2 = E2 + 1
                        End If
                    Case 2
                        datam = dsC.Tables("Check").Select("Period2 = 1 ")
                        If datam.Length > 0 Then
                            sql = "select * from PRT_TimeSheet where personid = " & item("personid") & " and TSYear = " & item("TSYear") & " and TSMonth = " & item("TSMonth") & " and TSPeriod = " & item("TSPeriod") & " and StatusType = '" & Replace(item("StatusType") & "", "'", "''") & "' "
                            Try
                                dsF.Tables("f").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(dsF, sql, "f")
                            SaveData()
                            E1 = E1 + 1
                        Else
                            Dim E As New ListError
                            E.Person = item("PersonCode") & "" & "    ***"
                            err.Add(E)
                            E2 = E2 + 1
                        End If
                    Case 3
                        datam = dsC.Tables("Check").Select("Period3 = 1 ")
                        If datam.Length > 0 Then
                            sql = "select * from PRT_TimeSheet where personid = " & item("personid") & " and TSYear = " & item("TSYear") & " and TSMonth = " & item("TSMonth") & " and TSPeriod = " & item("TSPeriod") & " and StatusType = '" & Replace(item("StatusType") & "", "'", "''") & "' "
                            Try
                                dsF.Tables("f").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(dsF, sql, "f")
                            SaveData()
                            E1 = E1 + 1
                        Else
                            Dim E As New ListError
                            E.Person = item("PersonCode") & "" & "    ***"
                            err.Add(E)
                            E2 = E2 + 1
                        End If
                    Case 4
                        datam = dsC.Tables("Check").Select("Period4 = 1 ")
                        If datam.Length > 0 Then
                            sql = "select * from PRT_TimeSheet where personid = " & item("personid") & " and TSYear = " & item("TSYear") & " and TSMonth = " & item("TSMonth") & " and TSPeriod = " & item("TSPeriod") & " and StatusType = '" & Replace(item("StatusType") & "", "'", "''") & "' "
                            Try
                                dsF.Tables("f").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(dsF, sql, "f")
                            SaveData()
                            E1 = E1 + 1
                        Else
                            Dim E As New ListError
                            E.Person = item("PersonCode") & "" & "    ***"
                            err.Add(E)
                            E2 = E2 + 1
                        End If
                    Case 5
                        datam = dsC.Tables("Check").Select("PeriodSP = 1 ")
                        If datam.Length > 0 Then
                            sql = "select * from PRT_TimeSheet where personid = " & item("personid") & " and TSYear = " & item("TSYear") & " and TSMonth = " & item("TSMonth") & " and TSPeriod = " & item("TSPeriod") & " and StatusType = '" & Replace(item("StatusType") & "", "'", "''") & "' "
                            Try
                                dsF.Tables("f").Clear()
                            Catch ex As Exception

                            End Try
                            da.GetDataset(dsF, sql, "f")
                            SaveData()
                            E1 = E1 + 1
                        Else
                            Dim E As New ListError
                            E.Person = item("PersonCode") & "" & "    ***"
                            err.Add(E)
                            E2 = E2 + 1
                        End If
                End Select

                ' amount(1) counts every row that enters this branch, whether it was saved or
                ' failed, so the bar reaches 100 after the last row.
                amount(1) = amount(1) + 1

                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The percentage is rows done over the row count of Pnt_person. For
                    ' example, 3 of 8 gives Int(37.5) = 37.
                    XtraProgressBar1.BarValue = Int(amount(1) / amount(0) * 100)
                    ' y stays 0, so the label shows the row's first column.
                    XtraProgressBar1.TextBegin = item(y) & "... "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' DoEvents repaints the progress panels and bar during the long loop.
                Application.DoEvents()
                k = k + 1
            Else

                k = k + 1
            End If
            x = x + 1
        Next
        ' E1 counts saved rows and E2 counts rows whose period flag was not set. Rows with an
        ' unmatched TSPeriod fall into neither count.
        sw.WriteLine("จำนวนที่โอนได้ :" & E1 & " ข้อมูล")
        sw.WriteLine("จำนวนที่โอนไม่ได้ :" & E2 & " ข้อมูล")
        For Each eList As ListError In err
            sw.WriteLine(eList.Person)
        Next
        xgp1.Visible = False
        xgp2.Visible = False
        ' The writer and the stream are closed before the file length is read and Notepad opens
        ' it, so the text is flushed to disk first.
        sw.Close()
        x1.Close()
        Dim f = New System.IO.FileInfo(Application.StartupPath & "\Error.txt")
        If f.Length > 0 Then
            System.Diagnostics.Process.Start("notepad.exe", Application.StartupPath & "\Error.txt")
        End If

        MessageBox.Show(Tmsg.บันทึกเสร็จเรียบร้อย, Tmsg.ข้อความ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The Finally block re-enables both buttons even when a query or the file write throws
            ' partway through the loop.
            Button1.Enabled = True
            Button2.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' OTnH, OTnM and OTnB hold, for overtime slots 1 to 6, the totals of the current row's three
    ''' column variants, as computed by GetTime.
    ''' </summary>
    Dim OT1H As Double
    Dim OT2H As Double
    Dim OT3H As Double
    Dim OT4H As Double
    Dim OT5H As Double
    Dim OT6H As Double

    Dim OT1M As Double
    Dim OT2M As Double
    Dim OT3M As Double
    Dim OT4M As Double
    Dim OT5M As Double
    Dim OT6M As Double
    Dim OT1B As Double
    Dim OT2B As Double
    Dim OT3B As Double
    Dim OT4B As Double
    Dim OT5B As Double
    Dim OT6B As Double
    ''' <summary>
    ''' x is shared between Button2_Click and GetTime as the index of the Pnt_person row that is
    ''' being processed.
    ''' </summary>
    Dim x As Integer
    ''' <summary>
    ''' Each value passes through "" &amp; value &amp; "" and Val, so a DBNull or empty cell counts
    ''' as 0 and text is read up to its first non-numeric character. Lookups such as OT1wh_H and
    ''' OT1WH_M differ only in case, and DataTable column names still resolve because of
    ''' case-insensitive matching.
    ''' </summary>
    Private Sub GetTime()
        OT1H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT1N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1h_H") & "")
        OT1M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT1N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1H_M") & "")
        OT1B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT1N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT1H_B") & "")

        ' Whole hours are carried out of the minute total. For example, 2 h plus 135 min gives 2 +
        ' Int(2.25) = 4 h and 135 Mod 60 = 15 min.
        OT1H = OT1H + Int(OT1M / 60)
        OT1M = OT1M Mod 60

        OT2H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT2N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2h_H") & "")
        OT2M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT2N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2H_M") & "")
        ' The B totals are plain sums with no carry, unlike the minutes.
        OT2B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT2N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT2H_B") & "")

        OT2H = OT2H + Int(OT2M / 60)
        OT2M = OT2M Mod 60

        OT3H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT3N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3h_H") & "")
        OT3M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT3N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3H_M") & "")
        OT3B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT3N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT3H_B") & "")

        OT3H = OT3H + Int(OT3M / 60)
        OT3M = OT3M Mod 60

        OT4H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT4N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4h_H") & "")
        OT4M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT4N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4H_M") & "")
        OT4B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT4N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT4H_B") & "")

        OT4H = OT4H + Int(OT4M / 60)
        OT4M = OT4M Mod 60

        OT5H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT5N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5h_H") & "")
        OT5M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT5N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5H_M") & "")
        OT5B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT5N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT5H_B") & "")

        OT5H = OT5H + Int(OT5M / 60)
        OT5M = OT5M Mod 60

        OT6H = Val("" & ds.Tables("Pnt_person").Rows(x)("OT6N_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6wh_H") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6h_H") & "")
        OT6M = Val("" & ds.Tables("Pnt_person").Rows(x)("OT6N_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6WH_M") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6H_M") & "")
        OT6B = Val("" & ds.Tables("Pnt_person").Rows(x)("OT6N_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6WH_B") & "") + Val("" & ds.Tables("Pnt_person").Rows(x)("OT6H_B") & "")

        OT6H = OT6H + Int(OT6M / 60)
        ' Slot 6 follows the same carry as the other slots, so every OTnM ends below 60 when the
        ' minute inputs are not negative.
        OT6M = OT6M Mod 60
    End Sub

End Class
