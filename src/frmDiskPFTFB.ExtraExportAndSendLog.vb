' Exports contribution amounts (IncomeAuto codes E8 and A22) for a chosen pay month, or pay
' period, to a new Excel sheet, and records per-person send entries in PRT_TmpSendPF.
' Button1_Click validates the month and year and stores the padded month, period and year in TM,
' TP and TY. It then loads qualifying persons into the PersonCode table in person-ID batches of
' 100 and hands over to WriteToExcelExtra, which sums each person's E8 and A22 amounts and writes
' one sheet row per person. getTempPF_Log and SaveLogPF reuse TM, TP, TY and CompanyID, and
' getTempPF_Log must fill the TempPF_Log table first because SaveLogPF chooses between update and
' insert from it. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When checked, rows are filtered by pay month and year only; otherwise the pay period must
    ''' also match.
    ''' </summary>
    Friend WithEvents chkMonth As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Loads the person batches in Button1_Click into dsPersonCode.
    ''' </summary>
    Dim daPersonCode As New Mydata(adoConn)
    Dim Line As String
    Dim SEQ As Integer
    Dim CompanyCode As String
    Dim BranchCode As String
    ''' <summary>
    ''' Filter fragment rebuilt on each click: empty, or a condition excluding PayTypeId 'X' when
    ''' ChkNoPay is checked.
    ''' </summary>
    Dim TmpNoPay As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim I, J, J2 As Integer
        Dim Progress As Long() = New Long(2) {}
        J2 = 0
        J = 0
        I = 0
        Line = ""

        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim WhPayMonth As String = ""
        Dim WherePF As String

        ' Month comes from the list position, not the text: index 2 gives 3, which is padded to
        ' "03"; period and year have quotes doubled because they are pasted into SQL.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''")
        TY = Replace(Trim(cmbYear.Text), "'", "''")
        TmpNoPay = ""
        If ChkNoPay.Checked Then
            TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
        End If


        ' GetWhGroup must run before WherePF is built, since it sets the WhGroup fragment used in
        ' the subquery.
        GetWhGroup()
        WherePF = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " _
                                & "FROM         PRT_DataPay INNER JOIN   PNT_Person ON " _
                                & "PRT_DataPay.PersonID = PNT_Person.PersonID  " _
                                & "Where PRT_DataPAy.chkPF  = 1 and  " & WhereUser _
                                & WhereCompany & WhGroup & " ) "

        SEQ = 0
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        Dim WherePayMonth As String

        ' Both branches keep only positive E8 or A22 payments of persons in the WherePF subquery.
        If chkMonth.Checked Then    'ประจำเดือน
            WherePayMonth = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WherePF & " "
        Else                        'ประจำงวด
            WherePayMonth = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & WherePF & " "
        End If
        ' ChkEmpType sets EmpTypeID, which is inserted verbatim inside IN (...); an empty value
        ' adds no filter.
        ChkEmpType()
        Dim StrEmpTypeID As String = ""
        If EmpTypeID <> "" Then
            StrEmpTypeID = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
        End If
        Try
            ' The empty Catch covers the first run, when the PersonCode table does not exist yet.
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try

        ' The highest matching person ID sets how many batches the loop below runs.
        sqlStr = "  select max(personid) as maxid  from   PRT_Payment where (NoTawi50 = 0 or NoTawi50 is null )  " & WherePayMonth
        Try
            ds.Tables("maxid").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "maxid")
        If ds.Tables("maxid").Rows.Count = 0 Then Exit Sub

        ' MAX over no matching rows returns one NULL row; appending "" turns DBNull into "", so
        ' Val gives 0 and the next line exits.
        Dim MaxPersonID As Long = Val(ds.Tables("maxid").Rows(0).Item("maxid") & "")
        If MaxPersonID = 0 Then Exit Sub
        Progress(0) = 0 : Progress(1) = 0 : Progress(2) = 0
        ' Batch count: a maximum of 250 gives Int(2.5) = 2, and the loop runs 3 times, covering
        ' IDs 1 to 100, 101 to 200 and 201 to 300; maxima below 100 are used unchanged as the
        ' count.
        If MaxPersonID < 100 Then
            MaxPersonID = MaxPersonID
        Else
            MaxPersonID = Int(MaxPersonID / 100)
        End If
        Progress(0) = MaxPersonID
        Dim Tmp As Integer = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For J2 = 1 To MaxPersonID + 1
            Application.DoEvents()
            Progress(1) += 1
            ' Percentage is batches done over the batch count; the guard stops updates once the
            ' bar reaches its maximum.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Progress(1) / Progress(0) * 100)
                XtraProgressBar1.TextBegin = Tmp
                XtraProgressBar1.BarPerformStep(False)
            End If


            ' Each batch covers person IDs greater than Tmp and up to Tmp + 100.
            Dim J3 As Integer = Tmp + 100

            ' DISTINCT collapses the one-row-per-payment result of the PRT_Payment join to one row
            ' per person; the period, NoPay and employee-type filters are applied again here.
            sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode," _
                                        & " PNM_Initial.InitialT, PNT_Person.FnameT, " _
                                        & "PNT_Person.LnameT, " _
                                        & "PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , " _
                                        & "PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT, " _
                                        & "PNT_Person.PFID, PRT_DataPay.PFDateStart," _
                                        & " PNT_Person.StartDate, PNT_Person.BirthDate, " _
                                        & "PNT_Person.SexID, PNT_Person.IdentityID, " _
                                        & "PNT_Person.TaxID ,PNT_Person.Salary " _
                                        & "FROM   PNT_Person INNER JOIN   PRT_DataPay ON " _
                                        & "PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " _
                                        & "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " _
                                        & "INNER JOIN PNM_Initial ON " _
                                        & "PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN     " _
                                        & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                        & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " _
                                        & "  where   PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " _
                                        & WherePayMonth _
                                        & TmpNoPay _
                                        & StrEmpTypeID _
                                        & "  and PRT_Payment.Personid > " & Tmp _
                                        & "  and PRT_Payment.Personid <= " & J3 _
                                        & "  Order by PersonCode "

            ' The PersonCode table is cleared only once before the loop, not between batches.
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            Tmp = J3

        Next
        XtraProgressBar1.Visible = False


        ' The export runs only when at least one person was found; otherwise a message is shown.
        If dsPersonCode.Tables("PersonCode").Rows.Count > 0 Then
            WriteToExcelExtra()
        Else
            MsgBox("ไม่มีข้อมูล", , "")
        End If
    End Sub

    Private Sub WriteToExcelExtra()

        ' The Excel instance is created outside the Try, and only the error path below closes it.
        Dim oExcel As New Excel.ApplicationClass
        Dim daGen As Mydata = New Mydata(adoConn)
        Dim DsGen As DataSet = New DataSet
        Dim Sql As String

        Dim Progress As Long() = New Long(2) {}
        Dim SQLEmp As String

        Try

            Dim WherePayMonth As String
            ' WherePF is left out here because the persons in PersonCode were already restricted
            ' by it.
            If chkMonth.Checked Then    'ประจำเดือน
                WherePayMonth = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  "
            Else                        'ประจำงวด
                WherePayMonth = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  "
            End If

            Dim oBooks As Excel.Workbook
            Dim oSheets As Excel.Worksheet
            Dim oRange As Excel.Range
            Dim EmpCount As Integer = dsPersonCode.Tables("PersonCode").Rows.Count
            oBooks = oExcel.Workbooks.Add
            oSheets = oBooks.Worksheets("sheet1")


            ' Cells are indexed relative to A1, so writes may go past the EmpCount rows of this
            ' range; with 5 persons the last data row is 7.
            oRange = oSheets.Range("A1", "R" & EmpCount)

            ' Headers go in row 2; row 1 stays empty.
            oRange.Cells(2, 1).value = "รหัสบริษัท"
            oRange.Cells(2, 2).value = "รหัสพนักงาน"
            oRange.Cells(2, 3).value = "รหัสฝ่าย"
            oRange.Cells(2, 4).value = "คำนำหน้าชื่อ"
            oRange.Cells(2, 5).value = "ชื่อ"
            oRange.Cells(2, 6).value = "นามสกุล"
            oRange.Cells(2, 7).value = "วันที่ส่งข้อมูล"

            oRange.Cells(2, 8).value = "เงินสะสม"
            oRange.Cells(2, 9).value = "เงินสมทบ"
            oRange.Cells(2, 10).value = "เงินประเดิม"
            oRange.Cells(2, 11).value = "หมายเหตุ"

            ' RowExcel is incremented before each write, so the first person lands on row 3.
            Dim RowExcel As Integer = 2
            Dim Tmp As Integer = 1

            Progress(0) = 0
            Progress(1) = 0 : Progress(2) = 0
            Progress(0) = dsPersonCode.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim cnt As Integer = 0
            For Each Dr As DataRow In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                Progress(1) = Progress(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(Progress(1) / Progress(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & Dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                RowExcel = RowExcel + 1
                cnt += 1
                ' The employee column holds either the person code or the PFID, depending on the
                ' radio button.
                If rbEmpCode.Checked = True Then
                    EmpCode = Dr("PersonCode") & ""
                Else
                    EmpCode = Dr("PFID") & ""
                End If


                ' The fixed IncomeAuto = 'E8' combined with WherePayMonth's E8-or-A22 condition
                ' keeps E8 only; grouping by person yields at most one row, and no row leaves
                ' EmpPF at 0.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) and  " _
                            & " PRT_Payment.Personid  = " & Dr("Personid") & "  " _
                            & WherePayMonth _
                            & "    Group by PRT_Payment.PersonID ,PersonCode "

                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception
                End Try

                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If
                ComPF = 0
                ' Same query for A22 amounts; ComPF stays 0 when no row comes back.
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " _
                            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) and  " _
                            & " PRT_Payment.Personid  = " & Dr("Personid") & "  " _
                           & WherePayMonth _
                            & "    Group by PRT_Payment.PersonID , PersonCode  "
                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception
                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If
                ' The leading apostrophe makes Excel store the value as text, so leading zeros in
                ' codes are kept.
                oRange.Cells(RowExcel, 1).value = "'" & txtFundCode.Text
                oRange.Cells(RowExcel, 2).value = "'" & EmpCode
                oRange.Cells(RowExcel, 3).value = ""
                oRange.Cells(RowExcel, 4).value = Dr.Item("InitialT")
                oRange.Cells(RowExcel, 5).value = Dr.Item("FNameT")
                oRange.Cells(RowExcel, 6).value = Dr.Item("LNameT")
                oRange.Cells(RowExcel, 7).value = DTP1.Value.Date
                ' Format returns text with two decimals, e.g. 1500 becomes "1500.00".
                oRange.Cells(RowExcel, 8).value = Format(EmpPF, "#0.00")
                oRange.Cells(RowExcel, 9).value = Format(ComPF, "#0.00")
                oRange.Cells(RowExcel, 10).value = ""
                oRange.Cells(RowExcel, 11).value = ""

            Next
            ' On success the workbook is only shown, not saved or closed; the user takes it over.
            oExcel.Visible = True
            XtraProgressBar1.Visible = False

        Catch ex As Exception
            ' On error the workbook is discarded and Excel quits without save prompts.
            MsgBox(Err.Description)
            oExcel.DisplayAlerts = False
            oExcel.Quit()
        End Try

    End Sub

    ''' <summary>
    ''' Caches the send-log rows of the current period and company so SaveLogPF can tell update from
    ''' insert; TY, TM and TP must already be set, as Button1_Click does.
    ''' </summary>
    Public Sub getTempPF_Log()
        Try
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & TY & "' and  PayMonthPF ='" & TM _
            & "' and  PayPeriodPF ='" & TP & "' and CompanyID=" & CompanyID

        da.GetDataset(ds, sqlStr, "TempPF_Log")

    End Sub
    ''' <summary>
    ''' Updates the log rows when a cached row matches the person, and inserts one
    ''' otherwise. Each call has its own transaction; any error rolls it back and is shown to the user.
    ''' </summary>
    Public Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        ' A new connExecute is created for each call, so each save commits or rolls back alone.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try

            ' The lookup uses only the cached table, which was loaded for the same period and
            ' company; this method does not add to it, so a second call for the same person before
            ' getTempPF_Log runs again also takes the insert branch.
            Dim DrY As DataRow() = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)

            If DrY.Length >= 1 Then
                ' The WHERE repeats period and company so that only this period's row for the
                ' person changes; text values have quotes doubled, and amounts go in as numeric
                ' literals.
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & Replace(EmpCode, "'", "''") & "' ,PF_Send = '" & Replace(PF_Send, "'", "''") & "' ,EmpPF_S = " & EmpPFstr _
                    & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & Module1.ConvertDate(Now.Date) & "', usersave = '" & Replace(UserName & "", "'", "''") & "', comname = '" & Replace(ComName & "", "'", "''") & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & TY & "' and  PayMonthPF ='" & TM _
            & "' and  PayPeriodPF ='" & TP & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname)  values(" & PersonID_PF & ",'" & TP _
            & "' ,'" & TM & "' ,'" & TY & "' ,'" & Replace(EmpCode, "'", "''") & "' ," & EmpPFstr _
            & " ," & ComPFstr & " ,'" & Replace(PF_Send, "'", "''") & "','" & Module1.ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & Replace(UserName & "", "'", "''") & "','" & Replace(ComName & "", "'", "''") & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' Commit is reached only if the single statement ran without an exception.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
