''' <summary>
''' Sends amounts worked out on another screen into the income items of a payroll period
''' (PRT_AmountYear/Month/Period, IncomeAuto chosen here):
''' - ChkForm "CalBonus" (bonus screen): PRT_TmpBonus.AmountBonus of RecDate WhRecDate and
'''   round WhOrd, for the employees of the subquery WhToPayroll;
''' - chkFromsend "compensate" (severance screen): K1 for the employee Personcompensate, and its
'''   tax K4 into the deduction item chosen here (none: not sent);
''' - ChkForm "Payback_Salary" (salary payback): PRT_TmpPayback.Payback_Total of period
'''   TYY_K/TMM_K/TPP_K of the current company.
''' ckTypeAdd ticked adds the amount to what the period already holds; otherwise it replaces it.
''' </summary>
Public Class FrmSenTopayroll
    Inherits System.Windows.Forms.Form

    Public WhToPayroll As String
    Public WhRecDate As String
    Public WhOrd As String
    Public chkFromsend As String
    Public K1 As String
    Public K4 As String
    Public Personcompensate As String
    Public TYY_K As String
    Public TMM_K As String
    Public TPP_K As String

    Public ckTypeAdd As New CheckBox
    Friend WithEvents txtYear As New TextBox
    Friend WithEvents txtMonth As New TextBox
    Friend WithEvents txtPeriod As New TextBox
    Friend WithEvents cmbIncome As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents cmbTax As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents btnSend As New Button
    Friend WithEvents btnClose As New Button
    Private ReadOnly mode As String

    Public Sub New()
        mode = If(ChkForm = "CalBonus" Or ChkForm = "Payback_Salary", ChkForm, "compensate")
        Text = "ส่งข้อมูลเข้าระบบเงินเดือน"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 250)
        Dim labels() As String = {"ปี (ค.ศ.)", "เดือน", "งวด", "รายการได้", "รายการหักภาษี"}
        Dim boxes() As Control = {txtYear, txtMonth, txtPeriod, cmbIncome, cmbTax}
        For i As Integer = 0 To boxes.Length - 1
            Controls.Add(New Label With {.Text = labels(i), .Bounds = New Rectangle(10, 14 + i * 30, 100, 20), .Visible = i < 4 Or mode = "compensate"})
            boxes(i).Bounds = New Rectangle(115, 12 + i * 30, 270, 22)
            Controls.Add(boxes(i))
        Next
        cmbTax.Visible = mode = "compensate"
        ckTypeAdd.Text = "บวกเพิ่มจากจำนวนเงินเดิม"
        ckTypeAdd.Bounds = New Rectangle(115, 162, 270, 22)
        btnSend.Text = "ส่งข้อมูล"
        btnSend.Bounds = New Rectangle(225, 210, 75, 26)
        btnClose.Text = "ปิด"
        btnClose.Bounds = New Rectangle(310, 210, 75, 26)
        Controls.AddRange(New Control() {ckTypeAdd, btnSend, btnClose})
    End Sub

    Private Sub FrmSenTopayroll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtYear.Text = If(TYY_K & "" <> "", TYY_K, CStr(Now.Year))
        txtMonth.Text = If(TMM_K & "" <> "", TMM_K, Now.Month.ToString("00"))
        txtPeriod.Text = If(TPP_K & "" <> "", TPP_K, "01")
        FillItems(cmbIncome, "A")
        FillItems(cmbTax, "E")
    End Sub

    Private Sub FillItems(ByVal cmb As ComboBox, ByVal incomeType As String)
        Dim t As DataTable = QueryTable("SELECT IncomeAuto, IncomeAuto + ' ' + " & If(Lang = "E", "IncomeNameE", "IncomeNameT") & " AS ItemName FROM PR_ConfigIncome WHERE IncomeType = @type AND Id_company = @company ORDER BY IncomeID",
                                        "@type", incomeType, "@company", CompanyID)
        If t Is Nothing Then Exit Sub
        If incomeType = "E" Then t.Rows.InsertAt(t.NewRow(), 0)
        cmb.DisplayMember = "ItemName"
        cmb.ValueMember = "IncomeAuto"
        cmb.DataSource = t
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If cmbIncome.SelectedValue Is Nothing Then Exit Sub
        Dim income As String = cmbIncome.SelectedValue & ""
        Try
            Select Case mode
                Case "CalBonus"
                    Dim t As DataTable = QueryTable("SELECT PersonID, AmountBonus FROM PRT_TmpBonus WHERE RecDate = @recdate AND Ord = @ord AND PersonID IN " & WhToPayroll,
                                                    "@recdate", WhRecDate, "@ord", WhOrd)
                    For Each r As DataRow In t.Rows
                        SendAmount(r("PersonID"), income, Val(r("AmountBonus") & ""))
                    Next
                Case "Payback_Salary"
                    Dim t As DataTable = QueryTable("SELECT PersonID, Payback_Total FROM PRT_TmpPayback WHERE PaybackYear = @y AND PaybackMonth = @m AND PaybackPeriod = @p AND CompanyID = @company",
                                                    "@y", TYY_K, "@m", TMM_K, "@p", TPP_K, "@company", CompanyID)
                    For Each r As DataRow In t.Rows
                        SendAmount(r("PersonID"), income, Val(r("Payback_Total") & ""))
                    Next
                Case Else
                    SendAmount(Personcompensate, income, Val(K1 & ""))
                    If cmbTax.SelectedValue & "" <> "" Then SendAmount(Personcompensate, cmbTax.SelectedValue & "", Val(K4 & ""))
            End Select
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>Puts the amount into PRT_Amount for the person, item and the period chosen here.</summary>
    Private Sub SendAmount(ByVal personID As Object, ByVal incomeAuto As String, ByVal amount As Double)
        Dim p() As Object = {"@person", personID, "@period", txtPeriod.Text.Trim.PadLeft(2, "0"c), "@month", txtMonth.Text.Trim.PadLeft(2, "0"c),
                             "@year", txtYear.Text.Trim, "@income", incomeAuto, "@amount", amount}
        Dim found As DataTable = QueryTable("SELECT PersonID FROM PRT_Amount WHERE PersonID = @person AND AmountPeriod = @period AND AmountMonth = @month AND AmountYear = @year AND IncomeAuto = @income", p)
        If found IsNot Nothing AndAlso found.Rows.Count > 0 Then
            ExecuteSql("UPDATE PRT_Amount SET AmountMoney = " & If(ckTypeAdd.Checked, "ISNULL(AmountMoney, 0) + ", "") & "@amount WHERE PersonID = @person AND AmountPeriod = @period AND AmountMonth = @month AND AmountYear = @year AND IncomeAuto = @income", p)
        Else
            ExecuteSql("INSERT INTO PRT_Amount (PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney) VALUES (@person, @period, @month, @year, @income, @amount)", p)
        End If
    End Sub
End Class
