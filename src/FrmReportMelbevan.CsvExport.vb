' Writes payroll payments for the selected year, month and period to a CSV file whose name the
' user types, in one of two layouts. ExportCSVSection runs one grouped query and writes one line
' per GL code and department. ExportCSV first lists persons through GetQuery, then queries each
' person's payments and writes one line per income item, merging some income codes into combined
' totals. Both methods fill the shared TMM, TYY and TPP fields from the form controls, reuse the
' shared ds "Slip" table, and step XtraProgressBar1 for each outer row. Option Compare Text makes
' the string tests on IncomeAuto, DrCr and CompanyCode case-insensitive.
Option Compare Text

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form


#Region "CSV IXBEFEN"
    ''' <summary>
    ''' Writes one CSV line for each department and GL income code, carrying the summed amount and a
    ''' posting key taken from the code's debit or credit flag.
    ''' </summary>
    Private Sub ExportCSVSection()
        Dim Dt As New DataSet
        '---------------------------------
        Dim dt1 As New DataSet
        Dim da1 As New Mydata(adoConn)
        Dim da2 As New Mydata(adoConn)
        Dim drd As DataRow
        Dim dre As DataRow
        '--------------------
        Dim FileName As String
        Dim sw As System.IO.StreamWriter
        Dim r As Integer
        Dim vCount(2) As Long

        FileName = InputBox("FileName", "FileName", "")

        ' Passing False overwrites any existing file. A cancelled InputBox returns an empty
        ' string, in which case nothing is exported.
        If Trim(FileName) = "" Then Exit Sub
        ' Encoding.Default on .NET Framework is the machine's ANSI code page, so how non-ASCII
        ' names are encoded depends on the machine's settings.
        sw = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)

        ' The month is zero-padded to match the stored PayMonth text, so a month value of 3
        ' becomes "03".
        TMM = Trim(CStr(mccMonth.Value)).PadLeft(2, "0")
        TYY = CStr(ccmYear.Value.Year)
        TPP = ccmPeriod.Text
        Wh = _Wh()

        ' Multiplying by IncomeTypeNum signs each payment before summing, and GL code '00000000'
        ' is left out. Apostrophes in the month and period are doubled so they stay inside their
        ' SQL literals.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount * IncomeTypeNum) AS Amount, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PNM_Cmb1.Cmb1NameT," _
               & "                 PR_ConfigIncome.DrCr" _
               & " FROM         PRT_Payment INNER JOIN" _
               & "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
               & "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN" _
               & "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
               & " WHERE PNT_Person.companyID = " & CompanyID _
               & " and" _
               & "      (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
               & "AND (PR_ConfigIncome.IncomeCodeGL <> '00000000') GROUP BY PNM_Cmb1.Cmb1NameT, PR_ConfigIncome.IncomeCodeGL, PR_ConfigIncome.AccountName, PR_ConfigIncome.DrCr"
        Try
            ' The lookup returns Nothing when ds has no "Slip" table yet, and the exception this
            ' causes is swallowed so the first run goes on to fill the table.
            ds.Tables("Slip").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Slip")
        If ds.Tables("Slip").Rows.Count > 0 Then
            vCount(0) = 0
            vCount(1) = 0
            vCount(2) = 0

            ' vCount(0) holds the total row count and vCount(1) the rows processed so far, and
            ' together they set the progress percentage.
            vCount(0) = ds.Tables("Slip").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim sAULInterface As String

            For Each drd In ds.Tables("Slip").Rows

                ' Lets the form repaint and take input while the loop runs on the UI thread.
                Application.DoEvents()
                vCount(1) = vCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, at row 3 of 12 the bar is set to Int(0.25 * 100) = 25. The bar
                    ' only moves while it is still below BarMax.
                    XtraProgressBar1.BarValue = Int((vCount(1) / vCount(0)) * 100)
                    XtraProgressBar1.TextBegin = drd("Cmb1NameT") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                Dim sDrCr As String
                ' Appending "" turns a DBNull DrCr into an empty string. Only "D" gives posting
                ' key 40, and any other value, empty included, gives 50.
                If Trim(drd("DrCr") & "") = "D" Then
                    'dr
                    sDrCr = "40"
                Else
                    'cr
                    sDrCr = "50"
                End If

                Dim sBranchCode As String
                ' Only company code AL-HK maps to branch TH20, and every other code maps to TH10.
                Select Case CompanyCode
                    Case "AL-HK"
                        sBranchCode = "TH20"
                    Case "AL-TH"
                        sBranchCode = "TH10"
                    Case Else
                        sBranchCode = "TH10"
                End Select

                ' Columns are: posting key, GL code, DrCr, amount, "p5", account name, branch code and
                ' department name.
                sAULInterface = sDrCr & "," & drd("IncomeCodeGL") & "," & drd("DrCr") & "," & drd("Amount") & "," & "p5" & "," & drd("AccountName") & "," & sBranchCode & "," & drd("Cmb1NameT")

                ' Groups that sum to zero are left out, while negative sums are still written.
                If drd.Item("Amount") <> 0 Then
                    sw.WriteLine(sAULInterface)
                End If

            Next
        End If
        sw.Close()
        XtraProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Writes one CSV line for each payroll income item of each listed person: person code,
    ''' IncomeCode2, the currency THB, two zero columns, and the amount twice.
    ''' </summary>
    Private Sub ExportCSV()
        Dim Dt As New DataSet
        '---------------------------------
        Dim dt1 As New DataSet
        Dim da1 As New Mydata(adoConn)
        Dim da2 As New Mydata(adoConn)
        Dim drd As DataRow
        Dim dre As DataRow
        '--------------------
        Dim FileName As String
        Dim sw As System.IO.StreamWriter
        Dim r As Integer
        Dim vCount(2) As Long

        FileName = InputBox("FileName", "FileName", "")

        If Trim(FileName) = "" Then Exit Sub
        sw = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)

        TMM = Trim(CStr(mccMonth.Value)).PadLeft(2, "0")
        TYY = CStr(ccmYear.Value.Year)
        TPP = ccmPeriod.Text
        Wh = _Wh()

        ' Wh, built from the form's filters, limits which persons GetQuery returns, and Distinct
        ' keeps each person to one pass of the loop.
        sqlStr = " Select Distinct Pnt_Person.Personid , PersonCode  " & GetQuery(rpt_Name, Wh)

        Try
            ' Dt is a new DataSet with no "EmpSlip" table, so this Clear fails and the error is
            ' swallowed.
            Dt.Tables("EmpSlip").Clear()
        Catch ex As Exception
        End Try
        da1.GetDataset(Dt, sqlStr, "EmpSlip")
        If Dt.Tables("EmpSlip").Rows.Count > 0 Then
            vCount(0) = 0
            vCount(1) = 0
            vCount(2) = 0

            vCount(0) = Dt.Tables("EmpSlip").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim sAULInterface As String

            For Each drd In Dt.Tables("EmpSlip").Rows

                Application.DoEvents()
                vCount(1) = vCount(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((vCount(1) / vCount(0)) * 100)
                    XtraProgressBar1.TextBegin = drd("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                ' Rows are ordered by IncomeType and then IncomeID, so each person's lines come
                ' out grouped by income type.
                sqlStr = " SELECT  PRT_Payment.IncomeAuto , PersonCode , " _
                       & "    PRT_Payment.PersonID, PR_ConfigIncome.IncomeCode2, PRT_Payment.Amount, PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " _
                       & "                PR_ConfigIncome.ID_Company , PRT_Payment.PayYear, PRT_Payment.PayMonth, PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto" _
                       & " FROM   PRT_Payment INNER JOIN " _
                       & "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
                       & "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID" _
                       & " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                       & " AND (PRT_Payment.PersonID = " & drd("PersonID") & " )  ORDER BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID "
                Try
                    ds.Tables("Slip").Clear()
                Catch ex As Exception
                End Try
                ' The shared "Slip" table is cleared and refilled for each person, so it only ever
                ' holds the current person's payments.
                da.GetDataset(ds, sqlStr, "Slip")

                For Each dre In ds.Tables("Slip").Rows
                    ' A3 to A7 and E6 are not written on their own because their amounts are
                    ' already in the A2 and E5 totals below.
                    If ds.Tables("Slip").Rows.Count > 0 _
                        And dre("IncomeAuto") <> "A3" _
                        And dre("IncomeAuto") <> "A4" _
                        And dre("IncomeAuto") <> "A5" _
                        And dre("IncomeAuto") <> "A6" _
                        And dre("IncomeAuto") <> "A7" _
                        And dre("IncomeAuto") <> "E6" Then

                        ' The A2 line carries the sum of A2 to A7 for this person. For example, A2
                        ' = 1000 and A3 = 200 give 1200 in both amount columns.
                        If dre("IncomeAuto") = "A2" Then
                            sqlStr = " SELECT  sum(amount) as Amount  FROM         PRT_Payment INNER JOIN " _
                                       & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                                       & " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                                       & " AND (PRT_Payment.PersonID = " & drd("PersonID") & " ) and PRT_Payment.IncomeAuto in ('A2','A3','A4','A5','A6','A7') "
                            Try
                                ' dt1 is reused for each merged total and is cleared before every
                                ' fill, so Rows(0) holds only the current sum.
                                dt1.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            da2.GetDataset(dt1, sqlStr, "Tmp")
                            If dt1.Tables("Tmp").Rows.Count > 0 Then
                                sAULInterface = dre("PersonCode") & "," & dre("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dt1.Tables("Tmp").Rows(0)("Amount") & "," & dt1.Tables("Tmp").Rows(0)("Amount")
                                ' The line is written only when the combined total is positive.
                                If dt1.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    sw.WriteLine(sAULInterface)
                                End If
                            End If
                        ElseIf dre("IncomeAuto") = "E5" Then
                            ' The E5 line carries the sum of E5 and E6 for this person.
                            sqlStr = " SELECT  sum(amount) as Amount  FROM         PRT_Payment INNER JOIN " _
                                       & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
                                       & " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                                       & " AND (PRT_Payment.PersonID = " & drd("PersonID") & " ) and PRT_Payment.IncomeAuto in ('E5','E6') "
                            Try
                                dt1.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            da2.GetDataset(dt1, sqlStr, "Tmp")
                            If dt1.Tables("Tmp").Rows.Count > 0 Then
                                ' The total is negated on output, but the test below checks the
                                ' raw sum, so a total of 300 is written as -300 and a zero or
                                ' negative total writes nothing.
                                sAULInterface = dre("PersonCode") & "," & dre("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dt1.Tables("Tmp").Rows(0)("Amount") * -1 & "," & dt1.Tables("Tmp").Rows(0)("Amount") * -1
                                If dt1.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    sw.WriteLine(sAULInterface)
                                End If
                            End If
                        Else
                            ' Items of type E are written negated and all other types as stored.
                            ' The positive-amount test below uses the stored value, so an E item
                            ' of 150 is written as -150.
                            If dre("IncomeType") = "E" Then
                                sAULInterface = dre("PersonCode") & "," & dre("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dre("Amount") * -1 & "," & dre("Amount") * -1
                            Else
                                sAULInterface = dre("PersonCode") & "," & dre("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dre("Amount") & "," & dre("Amount")
                            End If
                            If dre("Amount") > 0 Then
                                sw.WriteLine(sAULInterface)
                            End If
                        End If

                    End If
                Next

            Next

        End If
        ' Closing the writer flushes the buffered lines to the file, and the file holds no data
        ' until this runs.
        sw.Close()
        XtraProgressBar1.Visible = False
    End Sub
#End Region


End Class
