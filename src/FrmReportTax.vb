' Backs a report form with four jobs. NewTable creates the TmpSelect criteria table bound to the
' gexLoanDetail grid and calls col_Name, which fills the Tcol list of pickable fields and records
' each field's SQL pieces in S_W by field number. get_Col loads distinct code/name lists for a
' chosen field into the grid's value drop-downs, and _Wh with Ckcol turns the TmpSelect rows into
' an extra SQL condition starting with " and ". InsertTmpPayment copies matching person IDs from
' PRT_Payment into PRT_TmpPayment in ID ranges while driving a progress bar. The SaveTxt/LoadTxt
' pairs keep signature and detail text boxes in text files beside the executable, and the Group
' methods place and default the date or period inputs.
Option Compare Text
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ds holds the "maxid" lookup and the "BranchSSF" table, and da fills it.
    ''' </summary>
    Dim ds As New DataSet
    Dim da As New Mydata(adoConn)
    Dim LoadTableMaster As ConnLoadTableMaster
    ''' <summary>
    ''' ds_Table caches the group report list and one "DataLoad&lt;n&gt;" table for each field
    ''' number get_Col has loaded.
    ''' </summary>
    Dim ds_Table As New DataSet
    Dim da_Table As New Mydata(adoConn)
    Dim dr As DataRow
    Public rpt_Name As String
    ''' <summary>
    ''' ds_ holds the Tcol field list and the TmpSelect criteria rows; NewTable adds both, so it has
    ''' to run once before get_Col or _Wh are used.
    ''' </summary>
    Public ds_ As New DataSet
    ''' <summary>
    ''' ck(i) becomes True once field i's DataLoad table has been queried, so get_Col only rebinds
    ''' afterwards; the caller must size it so that index 11 exists.
    ''' </summary>
    Public ck() As Boolean
    ''' <summary>
    ''' For field number n (1 to 11), S_W(n,0) is the name column, S_W(n,1) a table name or blank,
    ''' S_W(n,2) the quote character wrapped around typed values, S_W(n,3) blank, and S_W(n,4) the
    ''' code column compared in the WHERE fragment.
    ''' </summary>
    Dim S_W(11, 4) As String ' Where
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtPayer As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents cmbBranchSSF As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtDetail4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Accepts the server certificate only when SslPolicyErrors is None, so a name mismatch, an
    ''' unavailable certificate or a chain error rejects the connection.
    ''' </summary>
    Public Shared Function TrustAllCertificateCallback(ByVal sender As Object, ByVal cert As X509Certificate, _
                                                    ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        Return errors = SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Tmpsql must be a WHERE clause on PRT_Payment, because the batch inserts append " and
    ''' Personid ..." directly to it.
    ''' </summary>
    Public Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim daTmp As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        Dim ProgressCount(2) As Long
        ' The highest PersonID matching the filter sets how many ID ranges the loop below walks.
        sqlStr = " SELECT     TOP 1  PersonID         FROM PRT_Payment  " & Tmpsql & "   ORDER BY PersonID DESC"
        ' Clearing fails when "maxid" does not exist yet on the first call, so the error is
        ' ignored and GetDataset creates the table.
        Try
            ds.Tables("maxid").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "maxid")

        If ds.Tables("maxid").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Appending "" turns a DBNull PersonID into an empty string, which Val reads as 0, so the
        ' run ends without inserting.
        Dim b1 As Long = Val(ds.Tables("maxid").Rows(0).Item("Personid") & "")
        If b1 = 0 Then
            Exit Sub
        End If

        ProgressCount(0) = 0
        ProgressCount(1) = 0
        ProgressCount(2) = 0
        Dim b2 As Integer
        ' b2 is the number of 200-wide passes. For a highest ID of 1000, b2 = 5 and the loop runs
        ' 6 times; at 200 or below, b2 equals the ID itself.
        If b1 > 200 Then
            b2 = Int(b1 / 200)
        Else
            b2 = Int(b1)
        End If
        ProgressCount(0) = b2
        Dim c1 As Integer = 1
        Dim bb As Integer
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' cExecute is set up once before the loop and closed after it, so every batch on the
        ' ChkCust path below reuses it.
        cExecute = New connExecute("")
        cExecute.sqlStr = Tmpsql
        cExecute.cmdConnection()
        For a As Integer = 1 To b2 + 1
            ' DoEvents lets the progress bar repaint between batches; it also lets other UI events
            ' run in the middle of the loop.
            System.Windows.Forms.Application.DoEvents()
            ProgressCount(1) = ProgressCount(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The percentage is passes done over b2, e.g. pass 3 of 5 gives 60, and TextBegin
                ' shows the first ID of the batch.
                XtraProgressBar1.BarValue = Int((ProgressCount(1) / ProgressCount(0)) * 100)
                XtraProgressBar1.TextBegin = c1 & "    "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' Each batch covers c1 through c1+200 inclusive (201 IDs), and the next one starts one
            ' past it: 1–201, 202–402, 403–603 and so on.
            bb = c1 + 200
            sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from   PRT_Payment " _
            & Tmpsql _
            & " and Personid >= " & c1 & "  and Personid <= " & bb & " "

            ' Option Compare Text makes this match ChkCust in any letter case. These two values
            ' run the insert on the shared cExecute connection and show the full SQL and error
            ' text on failure, while every other value goes through cmdExecute.
            If ChkCust = "agility" Or ChkCust = "valnoro" Then
                Try
                    cExecute.ExecuteNonQuery(sqlStr)
                Catch ex As Exception
                    MessageBox.Show(sqlStr & vbCrLf & "System error : " & ex.Source & vbCrLf & _
                    "Message =" & ex.Message & vbCrLf & "StackTrace =" & ex.StackTrace & vbCrLf & _
                    "GetHashCode =" & ex.Message.GetHashCode, "error")
                Finally

                End Try
            Else
                Call cmdExecute(sqlStr)
            End If

            c1 = bb + 1
        Next
        cExecute.close()

        XtraProgressBar1.Visible = False
    End Sub
    Public Sub SaveTxt2()
        Try

            ' Writes payer and position on the first two lines, plus the area line for the one
            ' Report_Name that uses it. LoadTxt2 reads them back in the same order, and False
            ' overwrites any earlier file.
            Dim filename As String = Application.StartupPath & "\ReportSign.Txt"
            Dim objwrite As New System.IO.StreamWriter(filename, False, System.Text.Encoding.UTF8)
            objwrite.WriteLine((txtPayer.Text & ""))
            objwrite.WriteLine((txtPosition.Text & ""))
            If rpt_Name = Module1.Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด Then
                objwrite.WriteLine((txtArea.Text & ""))
            End If

            objwrite.Close()
        Catch Err As Exception
            MsgBox("ไม่สามารถสร้าง Text File ได้")
        End Try

    End Sub
    Public Sub SaveTxt()
        Try
            ' The old file is removed first; a failed delete is ignored because FileMode.Create
            ' below also truncates an existing file.
            If System.IO.File.Exists(Application.StartupPath & "\Tax1.Txt") = True Then
                System.IO.File.Delete(Application.StartupPath & "\Tax1.Txt")
            End If
        Catch ex As Exception

        End Try

        Try
            ' FileShare.Read lets other readers open the file while it is being written.
            Dim tmpFileStream As New System.IO.FileStream(Application.StartupPath & "\Tax1.Txt", IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Read)
            Dim tmpStreamWriter As New System.IO.StreamWriter(tmpFileStream, System.Text.Encoding.UTF8) ' เหมือน StreamReader
            Dim objwrite As System.IO.StreamWriter = tmpStreamWriter
            objwrite.WriteLine((txtDetail1.Text & ""))
            objwrite.WriteLine((txtDetail2.Text & ""))
            objwrite.WriteLine((txtDetail3.Text & ""))
            objwrite.WriteLine((txtDetail4.Text & ""))

            ' Closing the writer flushes the UTF-8 text before the underlying stream is closed.
            objwrite.Close()
            tmpFileStream.Close()
        Catch Err As Exception
            MsgBox("ไม่สามารถสร้าง Text File ได้ : " & Err.Message())
        End Try
    End Sub
    ''' <summary>
    ''' Produces the same four-line Tax1.Txt as SaveTxt through the StreamWriter path overload,
    ''' which overwrites the file.
    ''' </summary>
    Public Sub SaveTxtOld()
        Try
            Dim filename As String = Application.StartupPath & "\Tax1.Txt"
            Dim objwrite As New System.IO.StreamWriter(filename, False, System.Text.Encoding.UTF8)
            objwrite.WriteLine((txtDetail1.Text & ""))
            objwrite.WriteLine((txtDetail2.Text & ""))
            objwrite.WriteLine((txtDetail3.Text & ""))
            objwrite.WriteLine((txtDetail4.Text & ""))

            objwrite.Close()
        Catch Err As Exception
            MsgBox("ไม่สามารถสร้าง Text File ได้ : " & Err.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Maps 1–12 to the Thai month name; any other number falls through the Select and returns
    ''' Nothing.
    ''' </summary>
    Public Function Changemm(ByVal TmpMonth As Integer) As String
        Select Case TmpMonth
            Case 1
                Return "มกราคม"
            Case 2
                Return "กุมภาพันธ์"
            Case 3
                Return "มีนาคม"
            Case 4
                Return "เมษายน"
            Case 5
                Return "พฤษภาคม"
            Case 6
                Return "มิถุนายน"
            Case 7
                Return "กรกฎาคม"
            Case 8
                Return "สิงหาคม"
            Case 9
                Return "กันยายน"
            Case 10
                Return "ตุลาคม"
            Case 11
                Return "พฤศจิกายน"
            Case 12
                Return "ธันวาคม"
        End Select
    End Function
    ''' <summary>
    ''' English counterpart of Changemm with the same 1–12 range; other numbers return Nothing.
    ''' </summary>
    Public Function ChangemmEng(ByVal TmpMonth As Integer) As String
        Select Case TmpMonth
            Case 1
                Return "January"
            Case 2
                Return "February"
            Case 3
                Return "March"
            Case 4
                Return "April"
            Case 5
                Return "May"
            Case 6
                Return "June"
            Case 7
                Return "July"
            Case 8
                Return "August"
            Case 9
                Return "September"
            Case 10
                Return "October"
            Case 11
                Return "November"
            Case 12
                Return "December"
        End Select
    End Function
    Public Sub LoadTxt2()
        ' Any read failure, such as a missing ReportSign.Txt, jumps to ErrLavel. That handler
        ' writes the current text boxes out with SaveTxt2 and then resumes at the statement after
        ' the one that failed.
        On Error GoTo ErrLavel
        Dim fileName As String = Application.StartupPath & "\ReportSign.Txt"
        Dim tmpFileStream As New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim tmpReader As System.IO.StreamReader
        tmpReader = New System.IO.StreamReader(tmpFileStream)
        ' ReadLine returns Nothing past the end of the file, and appending "" turns that into an
        ' empty box.
        txtPayer.Text = tmpReader.ReadLine & ""
        txtPosition.Text = tmpReader.ReadLine & ""
        If rpt_Name = Module1.Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด Then
            txtArea.Text = tmpReader.ReadLine & ""
        End If
        tmpReader.Close()
        Exit Sub
ErrLavel:
        Call SaveTxt2()
        Resume Next
    End Sub
    Public Sub LoadTxt()
        ' Reads the four detail lines in the order SaveTxt writes them; on an error the handler
        ' calls SaveTxt and resumes after the failing statement.
        On Error GoTo ErrLavel
        Dim fileName As String = Application.StartupPath & "\Tax1.Txt"
        Dim tmpFileStream As New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim tmpReader As System.IO.StreamReader
        tmpReader = New System.IO.StreamReader(tmpFileStream)
        txtDetail1.Text = tmpReader.ReadLine & ""
        txtDetail2.Text = tmpReader.ReadLine & ""
        txtDetail3.Text = tmpReader.ReadLine & ""
        txtDetail4.Text = tmpReader.ReadLine & ""
        tmpReader.Close()
ErrLavel:
        Call SaveTxt()
        Resume Next
    End Sub
    ''' <summary>
    ''' Registers one pickable field: a Tcol row with its id and display name for the field
    ''' drop-down, and its SQL pieces in row TOrd of S_W. TOrd must lie within 0–11 to fit S_W.
    ''' </summary>
    Public Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, _
                           ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)

        Dim dt As New DataTable
        Dim tmpdr As DataRow
        tmpdr = ds_.Tables("Tcol").NewRow
        tmpdr("P_ID") = TmpFid
        tmpdr("ColumnName") = TmpFName

        ds_.Tables("Tcol").Rows.Add(tmpdr)
        ' S1 lands in column 0 and the third argument TmpFCode in column 4; callers pass the code
        ' column third and the name column fourth, so S_W(n,4) holds the code and S_W(n,0) the
        ' name.
        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode
    End Sub
    ''' <summary>
    ''' Creates the Tcol table in ds_ and registers fields 1 to 11, with the id and the S_W row
    ''' equal to the same number. Adding Tcol to ds_ a second time would fail on the duplicate table
    ''' name.
    ''' </summary>
    Public Sub col_Name()
        Dim dt As New DataTable

        dt.TableName = "Tcol"
        dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dt.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(dt)
        ' เตรียมไว้สำหรับ Select ระหว่าง Ziql1 , Zisql2 และ Name
        ' ช่อง ID จะ Bind เข้า Table ของ Colgexload
        '' เตรียมไว้สำหรับ บาง Report ต้องการเงื่อนไขที่ต่างไปจากเดิม ได้ ( ดู Sql1,sql2 ประกอบ )
        If Lang = "E" Then
            ' The "'" argument makes each field's typed values compare as quoted SQL string
            ' literals.
            Call Col_NameDetail(1, "Personcode", " PNT_Person.PersonCode ", " PNT_Person.FNameE ", " PNT_Person ", "'", "", 1)
            Call Col_NameDetail(2, LabelE(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameE ", "", "'", "", 2)
            Call Col_NameDetail(3, LabelE(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameE ", "", "'", "", 3)
            Call Col_NameDetail(4, LabelE(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameE ", "", "'", "", 4)
            Call Col_NameDetail(5, LabelE(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameE ", "", "'", "", 5)
            Call Col_NameDetail(6, LabelE(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameE ", "", "'", "", 6)
            Call Col_NameDetail(7, LabelE(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameE ", "", "'", "", 7)
            Call Col_NameDetail(8, "Position", " PNM_Position.PositionCode ", " PNM_Position.PositionNameE ", "", "'", "", 8)

            Call Col_NameDetail(9, "Bankname", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameE ", "", "'", "", 9)
            Call Col_NameDetail(10, "EmpType", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameE ", "", "'", "", 10)
            Call Col_NameDetail(11, "Paytype", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameE ", "", "'", "", 11)

            ' The grid's drop-down 0 lists Tcol, so a criteria row's field is chosen by these ids.
            CType(gexLoanDetail.DropDowns(0), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_, "Tcol")
        Else
            Call Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.FNameT ", " PNT_Person ", "'", "", 1)
            Call Col_NameDetail(2, LabelT(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameT ", "", "'", "", 2)
            Call Col_NameDetail(3, LabelT(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameT ", "", "'", "", 3)
            Call Col_NameDetail(4, LabelT(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameT ", "", "'", "", 4)
            Call Col_NameDetail(5, LabelT(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameT ", "", "'", "", 5)
            Call Col_NameDetail(6, LabelT(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameT ", "", "'", "", 6)
            Call Col_NameDetail(7, LabelT(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameT ", "", "'", "", 7)
            Call Col_NameDetail(8, "ตำแหน่ง", " PNM_Position.PositionCode ", " PNM_Position.PositionNameT ", "", "'", "", 8)

            Call Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameT ", "", "'", "", 9)
            Call Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameT ", "", "'", "", 10)
            Call Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameT ", "", "'", "", 11)

            CType(gexLoanDetail.DropDowns(0), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_, "Tcol")
        End If
    End Sub
    ''' <summary>
    ''' TmpSelect holds one criteria row per condition. Col is the field number into S_W, Select1
    ''' the connector to the previous row, Select2 an optional operator, and Begin/End the value or
    ''' range.
    ''' </summary>
    Public Sub NewTable()
        Dim td As New DataTable

        td.TableName = "TmpSelect"

        td.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        ' P_ID counts up from 1, and _Wh treats the row with P_ID 1 as the start of the condition.
        td.Columns(0).AutoIncrement = True
        td.Columns(0).AutoIncrementStep = 1
        td.Columns(0).AutoIncrementSeed = 1

        td.Columns.Add(New DataColumn("Col", GetType(Long)))
        td.Columns.Add(New DataColumn("Select1", GetType(String)))
        td.Columns.Add(New DataColumn("Select2", GetType(String)))
        td.Columns.Add(New DataColumn("Begin", GetType(String)))
        td.Columns.Add(New DataColumn("End", GetType(String)))
        ds_.Tables.Add(td)
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        Call col_Name()
    End Sub
    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        ' Nothing is loaded until the current row's first column has a value, because that value
        ' is the field number passed to get_Col.
        If Trim(gexLoanDetail.GetValue(0) & "") = "" Then
            Exit Sub
        End If
        ' Only drop-downs opened in grid columns 2 and 3 reload the field's value list.
        Select Case e.Column.Index
            Case 2, 3
                Call get_Col(gexLoanDetail.GetValue(0))
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Field number i selects both the S_W row and the cached table name. For example, i = 8
    ''' queries distinct PNM_Position name/code pairs as Tname and TCode, ordered by PositionCode,
    ''' into "DataLoad8".
    ''' </summary>
    Public Sub get_Col(ByVal i As Integer)
        Dim Table1 As String = " PNT_Person,PRT_DataPay" _
        & " , PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_Position  " _
        & " , PRM_BankName ,PNM_EmpType , PRM_PayType "
        ' Inner-joins every lookup table, so only people with a match in all of them appear; the
        ' next line also restricts to the current CompanyID.
        Dim condition1 As String = " where PNT_Person.PersonID = PRT_DataPay.PersonID  and  PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
  & " and PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  and  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
  & " and PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  and PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID and  PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID " _
  & " and PNT_Person.PositionID = PNM_Position.PositionID and PRT_DataPay.BankNameID = PRM_BankName.BankNameID " _
  & " and PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID and PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
        condition1 &= " and  pnt_person.CompanyID = " & CompanyID & " "
        ' The query runs once per field; later openings only rebind drop-downs 1 and 2 to the
        ' cached table.
        If ck(i) = False Then
            sqlStr = "SELECT Distinct " & S_W(i, 0) & " as Tname , " _
                    & S_W(i, 4) & "  as TCode FROM  " & Table1 & " " _
                    & condition1 & "   order by  " & S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)
            ' Both value drop-downs are cleared and rebound each time, because the current row's
            ' field may differ from the last one opened.
            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        Else
            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)

        End If
    End Sub
    ''' <summary>
    ''' Concatenates the TmpSelect rows in table order. The first row, or any row reached while Sw
    ''' is still empty, starts the text; later rows are joined with " and " unless Select1 supplies
    ''' another connector.
    ''' </summary>
    Public Function _Wh() As String
        Dim _Sql As String = ""
        Dim Sw, Swq As String

        For Each selRow As DataRow In ds_.Tables("TmpSelect").Rows
            If selRow("P_ID") = 1 Then
                ' Example: field 8 with Begin A01, then a row for field 10 with Select1 "or",
                ' Begin B and End C, gives " and ( PNM_Position.PositionCode = 'A01' or
                ' PNM_EmpType.EmpTypeCode Between 'B' And 'C' )".
                Sw = S_W(selRow("col"), 4) & Ckcol(selRow)
            ElseIf Sw = "" Then
                Sw = S_W(selRow("col"), 4) & Ckcol(selRow)
            ElseIf selRow("Select1") & "" = "" Then
                Sw = Sw & "  and  " & S_W(selRow("col"), 4) & Ckcol(selRow)
            Else
                Sw = Sw & " " & selRow("Select1") & " " & S_W(selRow("col"), 4) & Ckcol(selRow)
            End If
        Next
        ' With no rows, Sw stays Nothing, which compares equal to "", so an empty string is
        ' returned and no condition is added.
        If Sw <> "" Then
            _Sql = " and ( " & Sw & " )"

        End If
        Return _Sql
    End Function
    ''' <summary>
    ''' Builds the comparison for one row: Between when both Begin and End are filled, = Begin when
    ''' no Select2 operator is set, otherwise Select2 followed by Begin. Each value is wrapped in
    ''' the field's quote from S_W(col,2), so a row with End but no Begin compares against an empty
    ''' string.
    ''' </summary>
    Public Function Ckcol(ByVal dr As DataRow) As String
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            Return " Between " & S_W(dr("col"), 2) & SqlText(dr("Begin")) _
             & S_W(dr("col"), 2) & " And  " _
             & S_W(dr("col"), 2) & SqlText(dr("End")) & S_W(dr("col"), 2)

        ElseIf dr("Select2") & "" = "" Then
            Return " = " & S_W(dr("col"), 2) & SqlText(dr("Begin")) & S_W(dr("col"), 2)

        Else
            Return dr("Select2") & " " & S_W(dr("col"), 2) & SqlText(dr("Begin")) & S_W(dr("col"), 2)

        End If
    End Function
    ''' <summary>
    ''' Doubles each single quote, so O'Neil becomes O''Neil inside the quoted literal; a DBNull
    ''' value becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return (value & "").Replace("'", "''")
    End Function
    Public Sub Load_DataSelect()
        ' LoadTableMaster fills "PRM_GroupReport" into ds_Table, which the group report combo then
        ' lists.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
    End Sub
    Private Sub GetBranchSSF()
        ' Fills "BranchSSF" in ds before that table becomes the branch combo's data source.
        GetPersonMaster.GetBranchSSF(ds, da)
        cmbBranchSSF.DataSource = ds.Tables("BranchSSF")
    End Sub
    ''' <summary>
    ''' Moves the year/month box to the shared spot at (240, 168) and defaults it to the current
    ''' year and month 1.
    ''' </summary>
    Public Sub GroupYearPeriod()
        GroupBox4.Left = 240
        GroupBox4.Top = 168
        ccmYear.Value = Now

        mccMonth.Value = 1

    End Sub
    ''' <summary>
    ''' Shows the second year, month and period inputs with their labels, defaulting to the current
    ''' year, month 1 and period 1.
    ''' </summary>
    Public Sub GroupYearPeriod2()
        ccmYear1.Value = Now
        mccMonth1.Value = 1

        ccmPeriod1.Text = 1
        ccmYear1.Visible = True
        mccMonth1.Visible = True
        ccmPeriod1.Visible = True
        Label8.Visible = True
        Label5.Visible = True
        Label4.Visible = True

    End Sub
    ''' <summary>
    ''' Puts the date range box in the same spot as the year/month box, with both dates set to
    ''' today.
    ''' </summary>
    Public Sub GroupDay()
        GroupBox2.Left = 240
        GroupBox2.Top = 168

        ccb1.Value = Now
        ccb2.Value = Now

    End Sub
    ''' <summary>
    ''' Single-date variant of GroupDay: same placement and defaults, but the second date picker is
    ''' hidden.
    ''' </summary>
    Public Sub GroupDay1ccb()
        GroupBox2.Left = 240
        GroupBox2.Top = 168

        ccb1.Value = Now
        ccb2.Value = Now

        ccb2.Visible = False

    End Sub
    ''' <summary>
    ''' Closes the form without saving either text file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

End Class
