' Builds the fixed-width records of a social security diskette export: a header record starting
' with "1" and, per employee, a detail record starting with "2". PrepareHeadData fills the header
' fields from the company config row and the two date pickers. WritetoText then walks the
' PersonCode table, checks each person against the payment tables and looks up the amounts.
' PrepareDetailData pads each detail field to its width, and the totals are shown in the summary
' text boxes. Every field passes through ChkSpace. The load handlers fill the period, year, branch
' and bank combos. Option Compare Text makes "=" string tests case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports System.Data.SqlClient

Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

#Region "VAR"
    ''' <summary>
    ''' btnOK_Click resets these running totals to zero at the start of every export run.
    ''' </summary>
    Dim TTSSFInc As Double
    Dim TTSSF As Double
    Dim TTSSFCom As Double
    ''' <summary>
    ''' WritetoText resets this to zero and adds each counted employee's EmpSSF amount before that
    ''' field is padded.
    ''' </summary>
    Dim TmpMoneyDV As Double
    ''' <summary>
    ''' PrepareHeadData reads row 0 of the ConfigCom table. If that row is missing, the exception
    ''' sets HeadFailed and the run stops.
    ''' </summary>
    Dim dsPersonCode, dsEmpSSF, dsComSSF, dsConfigCom As New DataSet
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet
    ''' <summary>
    ''' da and ds are shared by GetPeriod, GetBranchSSF, GetFormatBank1 and WritetoText, so ds holds
    ''' several named tables at once.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet, dsIncomeSSF As New DataSet


    '''''''''''
    Dim BankID As Integer
    Dim BankCode As String
    Dim Line As String

    ''' <summary>
    ''' These string fields hold the header record's fields after ChkSpace has padded them to fixed
    ''' width.
    ''' </summary>
    Dim BranchCode As String
    Dim ComSSFID As String
    Dim ComBranch As String
    Dim PayDate As String
    Dim ComName As String
    Dim Rate As String

    Dim TotalWage As String
    Dim TotalSSF As String
    Dim TotalEmpSSF As String
    Dim TotalComSSF As String

    ''' <summary>
    ''' The amounts are kept as strings. EmpSSF starts as a plain number and is later overwritten in
    ''' place with its padded cents form.
    ''' </summary>
    Dim IncSSF As String
    Dim EmpSSF As String
    Dim ComSSF As String

    ''' <summary>
    ''' These are filled for one employee at a time and padded in place by PrepareDetailData, so
    ''' they only hold that employee's values.
    ''' </summary>
    Dim SSFID As String
    Dim PreFIX As String
    Dim FName As String
    Dim LName As String
    Dim Wage As String
    ''' <summary>
    ''' Set by PrepareHeadData when any header step throws. WritetoText checks it and exits before
    ''' building records.
    ''' </summary>
    Dim HeadFailed As Boolean
    ''' <summary>
    ''' The export loop calls DoEvents, so a second click on OK can arrive mid-run. btnOK_Click
    ''' ignores the click while this flag is set.
    ''' </summary>
    Dim IsExporting As Boolean
#End Region
#Region "Controls"
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpSSF As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtEmpSSF As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalWage As System.Windows.Forms.TextBox
    Friend WithEvents txtComSSF As System.Windows.Forms.TextBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents cmbBranchSSF As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents clcSend As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents chkThai As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chk135 As System.Windows.Forms.CheckBox
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
#End Region
#Region "checkQuery"

    ''' <summary>
    ''' Writes sqlcon to Query.txt in the folder named by txtDrive, overwriting the old file with
    ''' the system default encoding. The writer is closed before Notepad opens the file, so the text
    ''' is already flushed.
    ''' </summary>
    Private Sub checkQuery(ByVal sqlcon As String)
        Dim root, File_Bam_Bia, Msg_Heard, Msg_body As String : Msg_body = "" : Msg_Heard = ""
        root = Trim(txtDrive.Text) & "\Query.txt" : W1 = New System.IO.StreamWriter(root, False, System.Text.Encoding.Default)
        File_WriteLine(sqlcon) : W1.Close() : Process.Start("notepad.exe", root)
    End Sub
    ''' <summary>
    ''' Shared writer used by File_WriteLine. It must be opened first, as checkQuery does, or the
    ''' WriteLine call throws.
    ''' </summary>
    Private W1 As System.IO.StreamWriter
    Public IsError As Boolean
    ''' <summary>
    ''' Sets IsError to True on every call, then writes one line through W1.
    ''' </summary>
    Public Sub File_WriteLine(ByVal txt_WriteLine As String)
        IsError = True
        Me.W1.WriteLine(txt_WriteLine)
    End Sub
#End Region
#Region "btnOK_Click"
    ''' <summary>
    ''' The nation checkboxes map to an SQL fragment in TmpNation. Thai only gives ChkNation 0 or
    ''' null, nation only gives ChkNation = 1, and both or neither add no filter.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If IsExporting Then Exit Sub
        TTSSFInc = 0 : TTSSF = 0 : TTSSFCom = 0 : TTSSFCount = 0 : TmpNation = ""

        If chkThai.Checked = True And chkNation.Checked = True Then TmpNation = ""
        If chkThai.Checked = False And chkNation.Checked = False Then TmpNation = ""
        If chkThai.Checked = True And chkNation.Checked = False Then TmpNation = " and ( ChkNation = 0  or ChkNation is null ) "
        If chkThai.Checked = False And chkNation.Checked = True Then TmpNation = " and ( ChkNation =1   ) "
        ' Try/Finally clears IsExporting even if the export throws. The exception still
        ' propagates, and in that case SaveLogFile is skipped.
        IsExporting = True
        Try
            WritetoTextSSF()
        Finally
            IsExporting = False
        End Try
        Call SaveLogFile("-", 0, "Disk ส่งประกันสังคม", "-", "-", "Disk ส่งประกันสังคม")
    End Sub
#End Region
#Region "WritetoText"
    ''' <summary>
    ''' Runs the header step, then one pass over the persons. A person counts only if the per-person
    ''' query finds an A0 payment row for the period with ChkSSF = 1. For each counted person it
    ''' looks up the ID and name fields and the three amounts, then pads them and builds the detail
    ''' record. Any exception ends the whole pass at the outer Catch.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim Dt As New Mydata(adoConn)
        Dim Row As DataRow
        Dim dsTmp As New DataSet
        Dim dv_pn, dvEmpSSF, dvComSSF, dvIncSSF As DataView
        Dim ld_sumSSF As Double
        Dim ltmp_TotalEmpSSF As String
        Dim ll_TotalSSF(2) As Long
        Dim ld_sumIncSSF As Double
        Dim tmpcnt As Integer
        Dim TmpWage1 As String


        Try
            Call PrepareHeadData()
            If HeadFailed Then Exit Sub


            ' Header layout: "1", ComSSFID (10), ComBranch (6), PayDate (ddmmyy), PayPeriod
            ' (mmyy), ComName (45), Rate (4), then TotalEmp and the wage and contribution totals
            ' in that order.
            TmpWage1 = "1" & ComSSFID & ComBranch & PayDate & PayPeriod & ComName & Rate & TotalEmp & TotalWage & TotalSSF & TotalEmpSSF & TotalComSSF
            Line = "" : ld_sumSSF = 0
            ' TotalEmp is the progress denominator. CLng throws if it is not numeric, and the
            ' outer Catch then shows the message.
            ll_TotalSSF(0) = 0 : ll_TotalSSF(1) = 0 : ll_TotalSSF(2) = 0 : ll_TotalSSF(0) = CLng(TotalEmp)
            XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0

            dv_pn = New DataView(dsPersonCode.Tables("Personcode")) ' พนักงานที่จะถูกส่งประกันสังคม
            dvEmpSSF = New DataView(dsEmpSSF.Tables("EmpSSF"))
            dvComSSF = New DataView(dsComSSF.Tables("ComSSF"))
            dvIncSSF = New DataView(dsIncomeSSF.Tables("IncSSF"))
            TmpMoneyDV = 0 : ld_sumIncSSF = 0
            ' The progress bar counts only the rows that pass the payment check, not every row in
            ' the table.
            For Each Row In dsPersonCode.Tables("PersonCode").Rows
                ' Quotes in TM and TY are doubled so their values stay inside the SQL string
                ' literals.
                sqlStr = " SELECT distinct PersonCode   FROM         PNT_Person INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where incomeauto = 'A0' " & _
                      "and Paymonth =  '" & Replace(TM, "'", "''") & "'  and Payyear =  '" & Replace(TY, "'", "''") & "'   " & _
                        "and  (PRT_DataPay.ChkSSF = 1)  and PRT_Payment.PersonID = " & Row("PersonID") & "  "

                ' The Payment table does not exist on the first pass. The empty Catch swallows the
                ' resulting exception, and later passes clear the previous person's rows.
                Try
                   ds.Tables("Payment").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Payment")
                If ds.Tables("Payment").Rows.Count > 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    ll_TotalSSF(1) = ll_TotalSSF(1) + 1

                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' With TotalEmp = 200, the 50th counted person gives Int(50 / 200 * 100) =
                        ' 25.
                        XtraProgressBar1.BarValue = Int(ll_TotalSSF(1) / ll_TotalSSF(0) * 100)
                        XtraProgressBar1.TextBegin = Row("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    ' Only the first row matching the PersonID is used. If no row matches,
                    ' dv_pn(0) throws and the export ends in the outer Catch. Appending "" turns
                    ' DBNull into an empty string.
                    dv_pn.RowFilter = "PersonID = " & Row("PersonID") & " " : SSFID = dv_pn(0).Row("SSFID") & "" : PreFIX = dv_pn(0).Row("InitialCode") & "" : FName = dv_pn(0).Row("FNameT") & "" : LName = dv_pn(0).Row("LNameT") & ""

                    ' A missing EmpSSF row gives 0. Val turns an empty or non-numeric SumSSF into
                    ' 0.
                    dvEmpSSF.RowFilter = "PersonID = " & Row("PersonID") & " " '​จ่ายทุก Period
                    If dvEmpSSF.Count > 0 Then
                        EmpSSF = Val(dvEmpSSF(0).Row("SumSSF") & "") : TmpMoneyDV += EmpSSF
                    Else
                        EmpSSF = 0
                    End If

                    ld_sumSSF = ld_sumSSF + EmpSSF

                    dvComSSF.RowFilter = "PersonID = " & Row("PersonID") & " " ' ค่าตรวจสอบ
                    If dvComSSF.Count > 0 Then ComSSF = Val(dvComSSF(0).Row("ComSSF") & "") Else ComSSF = 0

                    dvIncSSF.RowFilter = "PersonID = " & Row("PersonID") & " " ' ค่าตรวจสอบ
                    If dvIncSSF.Count > 0 Then IncSSF = Val(dvIncSSF(0).Row("SumIncSSF") & "") Else IncSSF = 0

                    ld_sumIncSSF = ld_sumIncSSF + IncSSF

                    ' Must come after the three lookups, because it pads EmpSSF, IncSSF and the
                    ' name fields in place. Afterwards EmpSSF holds a zero-filled cents string,
                    ' not an amount.
                    Call PrepareDetailData()

                    ' Detail layout: "2", SSFID (13), PreFIX (3), FName (30), LName (35), Wage,
                    ' EmpSSF, then 29 spaces. Wage and EmpSSF are 8 and 7 wide, or 14 and 12 when
                    ' chk135 is checked.
                    TmpWage1 = "2" & SSFID & PreFIX & FName & LName & Wage & EmpSSF & Space(29) ' ดึงข้อมูลในส่วนของแบบรายการส่วนบุคคล ส่ง กสล 10


                End If
            Next
            txtCnt.Text = Val(TotalEmp)
            ' Totals are held in cents, so they are divided by 100. The "#,##0.00#" format keeps
            ' at least one integer digit: 5000 shows as "50.00".
            txtEmpSSF.Text = Format(Val(TotalEmpSSF) / 100, "#,##0.00#")
            txtComSSF.Text = Format(Val(TotalComSSF) / 100, "#,##0.00#")
            txtTotalWage.Text = Format(Val(TotalWage) / 100, "#,##0.00#")
            XtraProgressBar1.Visible = False

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region
#Region "ChkSpace"
    ''' <summary>
    ''' Fits Tmpstr to exactly MaxLen. "R" adds leading spaces, "L" adds trailing spaces, and any
    ''' other code prefixes WriteZero(SpaceLen). Too-long input keeps its leftmost MaxLen characters
    ''' in every mode, for example ("123", 6, "R") gives "   123" and ("ABCDEFG", 4, "L") gives
    ''' "ABCD".
    ''' </summary>
    Function ChkSpace(ByVal Tmpstr As String, ByVal MaxLen As Integer, ByVal LR As String) As String
        Dim SpaceLen As Integer
        SpaceLen = Len(Tmpstr)
        SpaceLen = MaxLen - SpaceLen
        If SpaceLen >= 0 Then
            ' Under Option Compare Text, "r" and "l" also match here.
            If LR = "R" Then
                Tmpstr = Space(SpaceLen) & Tmpstr
            ElseIf LR = "L" Then
                Tmpstr = Tmpstr & Space(SpaceLen)
            Else
                Tmpstr = WriteZero(SpaceLen) & Tmpstr
            End If
        Else
            ' Numbers are converted to strings implicitly, so a 9-digit amount at width 8 loses
            ' its last digit.
            Tmpstr = Mid(Tmpstr, 1, MaxLen)
        End If
        Return Tmpstr
    End Function

#End Region
#Region "PrepareHeadData"
    ''' <summary>
    ''' Fills the header fields in a fixed order. Any failure sets HeadFailed and shows the error
    ''' instead of rethrowing.
    ''' </summary>
    Private Sub PrepareHeadData()
        HeadFailed = False
        Try
            Dim Tmpsql As String
            Dim tm1, m_day, m_month, m_year As String
            Dim strwhere, strFrom As String

            Tmpsql = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1) "

            strwhere = " And Pnt_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & _
                    WhereUser & WhereCompany & WhGroup & " ) "

            '----------------------  code HEAD ----------------------------------------------
            ComSSFID = dsConfigCom.Tables("ConfigCom").Rows(0).Item("SSFCom") & "" '+++++++++++++++++++++++++ HEADของหัว Disk ++++++++++++++++++++++++

            ' ComSSFID is right-aligned in 10 characters and ComBranch in 6, padded with spaces.
            ComSSFID = ChkSpace(ComSSFID, 10, "R")
            ComBranch = dsConfigCom.Tables("ConfigCom").Rows(0).Item("BranchSSFID") & ""
            ComBranch = ChkSpace(ComBranch, 6, "R")
            '-------------------------------------------------------------------------------

            '----------------------  code PayDate  ----------------------------------------------
            m_day = Trim(Str(dtpSSF.Value.Day)).PadLeft(2, "0")
            m_month = Trim(Str(dtpSSF.Value.Month)).PadLeft(2, "0")
            m_year = dtpSSF.Value.Year
            ' Years below 2500 get 543 added, and the last two digits are kept. For 5 March 2024
            ' this gives "05" + "03" + "67" = "050367".
            If Val(m_year) < 2500 Then m_year = Val(m_year) + 543
            PayDate = m_day & m_month & Trim(Mid(m_year, 3, 2))


            m_month = Trim(Str(clcSend.Value.Month)).PadLeft(2, "0")
            m_year = clcSend.Value.Year
            If Val(m_year) < 2500 Then m_year = Val(m_year) + 543

            ' PayPeriod is month plus two-digit year from clcSend. November 2023 becomes "11" +
            ' "66" = "1166".
            PayPeriod = Trim(m_month) & Trim(Mid(m_year, 3, 2))

            ComName = CompanyNameT
            ComName = ChkSpace(ComName, 45, "L")
            Rate = dsConfigCom.Tables("ConfigCom").Rows(0).Item("SSFEmpPay") & ""
            ' CDbl throws on an empty SSFEmpPay, which sets HeadFailed. A value of 5 becomes 500
            ' before it is zero-filled to 4 characters.
            Rate = ChkSpace(CDbl(Rate) * 100, 4, "0")
           
            '-------------------------------------------------------------------------------
            '----------------------------  หาจำนวนคนที่ จะถูก ส่ง SSF  -------------------------------------------                      
            Try
                ' Each Clear is wrapped on its own because the table may not exist yet. A missing
                ' table must not stop the other clears or set HeadFailed.
                ds.Tables("TotalComSSF").Clear()
            Catch ex As Exception
            End Try

            Try
                ds.Tables("TotalEmpSSF").Clear()
            Catch ex As Exception
            End Try

            Try
                ds.Tables("IncSSF").Clear()
            Catch ex As Exception
            End Try


            Try
                ds.Tables("CountEmp").Clear()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            HeadFailed = True
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region
#Region "PrepareDetailData"
    ''' <summary>
    ''' Pads the current employee's fields. Each amount is rounded to two decimals by "#0.00", times
    ''' 100 into cents, then zero-filled. chk135 chooses the wider widths.
    ''' </summary>
    Private Sub PrepareDetailData()

        SSFID = ChkSpace(SSFID, 13, "R")
        PreFIX = ChkSpace(PreFIX, 3, "0")
        FName = ChkSpace(FName, 30, "L") ' แสดความยาว 30 ตัวอักษร ถ้าไม่ครบทำการ เพิ่ม ถึง 30 ชื่อจริง
        LName = ChkSpace(LName, 35, "L") ' แสดความยาว 35 ตัวอักษร ถ้าไม่ครบทำการ เพิ่ม ถึง 35 นามสกุล

        If chk135.Checked = True Then
            ' An IncSSF of 15000 becomes "15000.00", then 1500000, which fills 7 of the 8 Wage
            ' characters.
            Wage = ChkSpace(CDbl(Format(Val(IncSSF), "#0.00")) * 100, 14, "0")       ' ค่าจ้าง
            EmpSSF = ChkSpace(CDbl(Format(Val(EmpSSF), "#0.00")) * 100, 12, "0")
        Else
            Wage = ChkSpace(CDbl(Format(Val(IncSSF), "#0.00")) * 100, 8, "0")       ' ค่าจ้าง
            EmpSSF = ChkSpace(CDbl(Format(Val(EmpSSF), "#0.00")) * 100, 7, "0")
        End If
    End Sub
#End Region
#Region "Form Event & Procedure"

    ''' <summary>
    ''' Binds the branch combo to the BranchSSF table in the shared ds.
    ''' </summary>
    Private Sub GetBranchSSF()
        Call GetPersonMaster.GetBranchSSF(ds, da)
        cmbBranchSSF.DataSource = ds.Tables("BranchSSF")
    End Sub

    ''' <summary>
    ''' Sets the English labels when Lang is "E", docks the form, then loads the bank, period/year,
    ''' label group and branch combos in that order.
    ''' </summary>
    Private Sub frmDiskSSF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Lang = "E" Then SetCtrl(Me, XpGradientPanel1, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, TabControl1)
        Me.Left = 0
        Me.Top = 0

        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Social Security Sor Por Sor 1-10 (Diskette) ] "
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            cmbBranchSSF.DropDownList.Columns(1).DataMember = "BranchSSFNameE"
            cmbBranchSSF.DropDownList.DisplayMember = "BranchSSFNameE"

        Else
            FMain.Text = ModuleNameCompany & " [ แผ่นดิสก์ส่งประกันสังคม ] "
        End If

        Me.Dock = DockStyle.Fill
        Button1.Visible = True
        Call GetComboBankName() ' get bankname combo

        Call GetPeriod()

        LoadCombo()

        Call GetBranchSSF()
    End Sub

    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub

    ''' <summary>
    ''' The Period table is loaded twice. First it holds the periods for cmbPeriod, then the
    ''' distinct years, newest first, for cmbYear.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer = 0
        Call ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        Try
            ' Cleared so the year rows do not sit next to the period rows under the same table
            ' name. The Catch covers a missing table.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear desc"
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub
#End Region
#Region "GetComboBankName"
    ''' <summary>
    ''' Loads PRM_BranchPF ordered by name. The combo is rebound only when rows exist, and an empty
    ''' result leaves it as it was.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")

        If dsBankName.Tables("TBankName").Rows.Count = 0 Then

            Exit Sub

        Else
            mccBankName.DataBindings.Clear()
            mccBankName.SetDataBinding(dsBankName, "TBankName")

        End If

    End Sub

    Private Sub mccBankName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.ValueChanged

    End Sub

    ''' <summary>
    ''' BankID must be set before this runs. The format row supplies the file name as
    ''' FFileName.FTypeName and the drive text that checkQuery also uses as its folder.
    ''' </summary>
    Private Sub GetFormatBank1()

        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  and PRM_FormatBank.FormatBankID  = " & BankID & "   "
        ' ds.Clear empties every table in the shared ds, including those filled at load, before
        ' TFormatBank1 is read.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")

        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        Dim mlen As Integer
        ' ComCode gives the allowed code length. A length of 0 disables and empties the box, and
        ' for example 5 sets MaxLength to 5 and enables it. A non-numeric value throws on the
        ' implicit Integer conversion.
        mlen = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If mlen = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = mlen
            txtComCode.Enabled = True
        End If

        mlen = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If mlen = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = mlen
            txtBranchCode.Enabled = True
        End If

        ' BankCode is taken from BankNameCode only when BankOnly is "F" ("f" also matches under
        ' Option Compare Text), and otherwise it is empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If

    End Sub


#End Region


End Class
