' Records a person's accident and builds its monthly instalment schedule. A person is picked by
' typing a code and pressing Enter, or through the search dialog; either way the form loads the
' unit label and the next free NO. Form load fills one DataSet, relates each PersonAccident header
' to its Accidentdetail rows, and reloads data whenever the navigation grids move. CalDate adds
' one instalment row per call, dated either the first of the next month or a pending payment held
' in the shared tmp fields. Option Compare Text makes string tests such as Lang = "E" and the
' sender name ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Tiger.MyData
Partial Public Class frmaccident
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' English and other-language unit text from CmbDetail; lblPersonData shows one of them, chosen
    ''' by ModulClass.Lang.
    ''' </summary>
    Dim CmbE As String
    Dim CmbT As String

    Friend WithEvents lblPersonData As System.Windows.Forms.Label
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents lblRemark As System.Windows.Forms.TextBox
    Friend WithEvents E As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCarcode As System.Windows.Forms.TextBox
    Friend WithEvents ccbSavedate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccbAccident As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtOrbor As System.Windows.Forms.TextBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtPersonID As TextBox

    Dim ds As DataSet
    ''' <summary>
    ''' Table and key names used for the binding managers, so every lookup names the same DataSet
    ''' tables.
    ''' </summary>
    Private Structure TableEnumeration
        Public ID As String
        Public Const NA = "navigation_person" ' Navigation table Person
        Public Const NA_L = "navigation_Accident"
        Public Const DA = "PersonAccident" ' Data table Person
        Public Const DA_LD = "Accidentdetail" 'Data table Detail Person
        Public Const DA_GTSAVE = "DA_GTShow"
        Public Const PN_DT = "PersonDetail" ' Data table Person Detail
        Public Const PK = "AccidentID" ' primary key Person Detail
        Public Const PK_Person = "PersonID"
    End Structure
    Dim AccidentID As Integer
    ''' <summary>
    ''' Target count of instalment rows; CalDate adds nothing once GridEX1 already shows this many.
    ''' </summary>
    Dim numPeriod As Double
    ''' <summary>
    ''' Amounts worked out by CalChkChange or CalChkChangeALL, which CalDate copies into the
    ''' instalment row's debt columns.
    ''' </summary>
    Private GG, H, J, K, LL, M, N As Double


    Private dr As DataRow
    ''' <summary>
    ''' A pending payment date, shared across instances; CalDate uses it for one row and then resets
    ''' it.
    ''' </summary>
    Public Shared Property tmpPayDate_obj As Date
    ''' <summary>
    ''' NO stamped on new instalment rows, one more than the person's highest stored NO, or 1 when
    ''' none is stored.
    ''' </summary>
    Private maxno As Integer
#Region "Public Events"
#End Region
#Region "Private Functions"
    Private Sub CalDate(ByVal StartDate As Date, ByVal DebtNet As Double, ByVal ckFirstRow As Boolean)
        Dim EndDate As Date
        Dim tmpMod As String
        Dim tmpday As Integer = 1
        Dim GOTO_Row As Integer
        Dim PTotal = numPeriod  'Нийт үлдэгдэл авах
        Dim vvv As Integer = 0
        Dim i As Integer
        Dim dd As Integer
        dd = 0
        i = 0
        dd = 1

        ' Stops before adding a row once the schedule has reached numPeriod rows.
        If GridEX1.RowCount = Val(numPeriod) Then
            Exit Sub
        End If

        dr = ds.Tables("AccidentDetail").NewRow  'Дата
        If ckFirstRow Then


            ' dd stays 1, so both branches put EndDate on the first of the month after StartDate,
            ' and December rolls over to January of the next year. For example, a start on 15
            ' March ends on 1 April.
            If dd > StartDate.Day Then
                Try
                    EndDate = New Date(StartDate.Year, StartDate.Month, dd)
                Catch ex As Exception
                    tmpday = DateTime.DaysInMonth(StartDate.Year, StartDate.Month)
                    EndDate = New Date(StartDate.Year, StartDate.Month, tmpday)
                End Try
            Else
                Try
                    If StartDate.Month = 12 Then
                        EndDate = New Date(StartDate.Year + 1, 1, dd)
                    ElseIf dd > StartDate.Day Then
                        Try
                            EndDate = New Date(StartDate.Year, StartDate.Month, dd)
                        Catch ex As Exception
                            tmpday = DateTime.DaysInMonth(StartDate.Year, StartDate.Month)
                            EndDate = New Date(StartDate.Year, StartDate.Month, tmpday)
                        End Try
                    Else
                        EndDate = New Date(StartDate.Year, StartDate.Month + 1, dd)
                    End If
                Catch exx As Exception
                    tmpday = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                    EndDate = New Date(StartDate.Year, StartDate.Month + 1, tmpday)
                End Try
            End If
        Else
            Try
                If StartDate.Month = 12 Then
                    EndDate = New Date(StartDate.Year + 1, 1, dd)
                ElseIf dd > StartDate.Day Then
                    Try
                        EndDate = New Date(StartDate.Year, StartDate.Month, dd)
                    Catch ex As Exception
                        tmpday = DateTime.DaysInMonth(StartDate.Year, StartDate.Month)
                        EndDate = New Date(StartDate.Year, StartDate.Month, tmpday)
                    End Try
                Else
                    EndDate = New Date(StartDate.Year, StartDate.Month + 1, dd)
                End If
            Catch exx As Exception
                tmpday = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                EndDate = New Date(StartDate.Year, StartDate.Month + 1, tmpday)
            End Try
        End If
        GOTO_Row = 0
        ' A row falls on the pending payment date only when that date is on or before EndDate.
        ' Otherwise the row keeps the regular month-start date, and the pending payment waits for
        ' a later call.
        If tmpPayDate_obj = Nothing OrElse tmpPayDate_obj.Date > EndDate.Date Then
            ' Day count from start to due date. From 15 March to 1 April this is 17, and the row
            ' stores it as TotalDebt.
            GOTO_Row = DateDiff(DateInterval.Day, StartDate.Date, EndDate.Date)
            dr.Item("Datepayment") = EndDate

            dr.Item("StatusPay") = False
            If tmpPayType_obj = False Then
                dr.Item("StatusPay") = False
            Else
                dr.Item("StatusPay") = True
            End If
        Else
            ' Day count runs to the payment date instead of the regular due date.
            GOTO_Row = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate_obj.Date)
            PTotal = tmpPayValue_obj
            dr.Item("Datepayment") = tmpPayDate_obj.Date.ToString("s")
            dr.Item("StatusPay") = tmpPayType_obj
            If tmpPayType_obj = False Then
                dr.Item("StatusPay") = False
            Else
                dr.Item("StatusPay") = True
            End If

            ' Clears the shared pending values so one payment applies to a single instalment row
            ' only.
            tmpPayDate_obj = Nothing
            tmpPayType_obj = False
            tmpPayValue_obj = 0
            tmpRemark_obj = ""
        End If
        dr.Item("AccidentDate") = ccbAccident.Value
        dr.Item("SaveDate") = ccbSavedate.Value
        dr.Item("OrborCode") = txtOrbor.Text
        dr.Item("CarCode") = txtCarcode.Text
        ' Header fields are copied from the bound controls, so every instalment carries the
        ' accident's dates, codes and remark.
        dr.Item("NO") = maxno
        dr.Item("Personid") = txtPersonID.Text
        dr.Item("Remark") = lblRemark.Text
        ' The first row and later rows use separate calculations over the same inputs. Their
        ' results arrive in GG through N, which the next lines write out.
        If ckFirstRow Then
            CalChkChange(DebtNet, GG, H, GOTO_Row, J, K, LL, M, N)
        Else
            CalChkChangeALL(DebtNet, GG, H, GOTO_Row, J, K, LL, M, N)
        End If
        dr.Item("Debtemployee") = GG
        dr.Item("DebtRemain") = H
        dr.Item("TotalDebt") = GOTO_Row
        dr.Item("Debtbalances") = J
        dr.Item("debtpayment") = K
        dr.Item("debtpaycash") = LL
        dr.Item("DebtOverdue") = M
        dr.Item("DebtNet") = N
        ' The row takes the key of the first PersonAccident row, which ties it to that header
        ' through the AccidentDetail relation.
        Dim tmp As String = ds.Tables("PersonAccident").Rows(0)("AccidentID")
        dr.Item("AccidentID") = tmp
        ds.Tables("AccidentDetail").Rows.Add(dr)

    End Sub
#End Region
#Region "Data Session & State"
    ''' <summary>
    ''' Pending payment type, remark and value, set together with tmpPayDate_obj and cleared
    ''' together with it when CalDate consumes them.
    ''' </summary>
    Friend Shared tmpPayType_obj As Object
    Friend Shared tmpRemark_obj As Object
    Friend Shared tmpPayValue_obj As Object


#End Region
#Region "Control Events"
    ''' <summary>
    ''' Makes the data objects, loads the person list with the selected person's accidents, and
    ''' binds the controls. The relation lets a header's new AccidentID reach its instalments.
    ''' </summary>
    Private Sub frmaccident_Load(ByVal sender As Object, ByVal args As System.EventArgs) Handles MyBase.Load
        ' Order matters here: tables must be filled by LoadNavigation and CkloadData before the
        ' relation and the currency managers can refer to them.
        Me.Left = 0
        Me.Top = 0
        ds = New DataSet
        da = New Tiger.Mydata.Mydata(ds)
        daPerson = New PayrollNet.DataClass.Mydata(adoConn)
        daAccident = New PayrollNet.DataClass.Mydata(adoConn)
        S_SetcutM = New Double(9) {}
        S_SetcutR = New Double(9) {}
        _CreateAdapter()
        LoadNavigation()
        _SetGrdNavigation()
        CkloadData()
        ds.Relations.Add("AccidentDetail", ds.Tables("PersonAccident").Columns("AccidentID"), ds.Tables("Accidentdetail").Columns("AccidentID"))
        pos_na = CType(Me.BindingContext(ds, TableEnumeration.NA), CurrencyManager)
        pos_nal = CType(Me.BindingContext(ds, TableEnumeration.NA_L), CurrencyManager)
        pos_da = CType(Me.BindingContext(ds, TableEnumeration.DA), CurrencyManager)
        pos_dald = CType(Me.BindingContext(ds, TableEnumeration.DA_LD), CurrencyManager)
        ' Moving in a navigation grid reloads the person data or the accident data behind it.
        AddHandler pos_na.PositionChanged, Sub(s As Object, ev As EventArgs) CkloadData()
        AddHandler pos_nal.PositionChanged, Sub(s As Object, ev As EventArgs) CkloadData_Accident()
        GridEX2.SetDataBinding(ds, TableEnumeration.NA_L)
        SetDataBindings()
        ' Entry stays locked until other code enables it. Toolbar buttons follow the user's add,
        ' edit and delete rights for this screen.
        GroupBox1.Enabled = False
        ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NORMAL, CkAdd(128), CkEdit(128), CkDel(128))
    End Sub
    Private Sub da_DataLoad_m_OnRowUpdated(ByVal sender As Object, ByVal args As Tiger.Mydata.OrmEventArgs) Handles da.m_OnRowUpdated
        ' After a header insert, the key the database generated replaces the temporary AccidentID
        ' held in memory.
        If sender = "PersonAccident" AndAlso args.m_StatementType = StatementType.Insert Then
            Dim dr() As DataRow
            dr = ds.Tables("PersonAccident").Select("AccidentID = " & args.m_Row("AccidentID"))
            If dr.Length > 0 Then
                dr(0)("AccidentID") = args.m_NewID
            End If
        End If
    End Sub
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal args As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        ' Lookup runs only on Enter with a non-empty code, but any key-up with text enables the
        ' entry panel and recomputes maxno.
        If args.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtPersonCode.Text = "" Then
            Else
                FindPersonCode(txtPersonCode.Text)
                CmbDetail(txtPersonCode.Text)
                If ModulClass.Lang = "E" Then
                    lblPersonData.Text = CmbE
                Else
                    lblPersonData.Text = CmbT
                End If
            End If
        End If
        If Not txtPersonCode.Text = "" Then
            XpGradientPanel2.Enabled = True
        End If
        ' Takes the highest stored NO plus one. A stored 4 gives 5, and an empty result gives 1.
        ' Any error is ignored and leaves maxno as it was.
        Try
            getmaxno()
            If ds.Tables("maxno").Rows.Count <> 0 Then
                maxno = ds.Tables("maxno").Rows(0)("NO") + 1
            Else
                maxno = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub GridEX2_DoubleClick(ByVal sender As Object, ByVal args As System.EventArgs) Handles GridEX2.DoubleClick
        TabControl1.SelectedIndex = 0
        SetDataBindings()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles Button7.Click
        ModulClass.ChkForm = "Find"
        ModulClass.SearchForm = "Person"
        Dim itemdia As New frmSearchPerson2()
        itemdia.ShowDialog()
        itemdia.Dispose()
        ' An empty PersonCode after the dialog closes means nothing was chosen, so the form stays
        ' as it is.
        If ModulClass.PersonCode <> "" Then
            txtPersonCode.Text = ModulClass.PersonCode
            FindPersonCode(txtPersonCode.Text)
            CmbDetail(txtPersonCode.Text)
            If ModulClass.Lang = "E" Then
                lblPersonData.Text = CmbE
            Else
                lblPersonData.Text = CmbT
            End If
            ' The same person setup as pressing Enter in txtPersonCode, followed by the same maxno
            ' rule.
            XpGradientPanel2.Enabled = True
            Try
                getmaxno()
                If ds.Tables("maxno").Rows.Count <> 0 Then
                    maxno = ds.Tables("maxno").Rows(0)("NO") + 1
                Else
                    maxno = 1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles Button5.Click
        Dim itemdia As New frmSettingMoney
        ' Opened modelessly, so this form stays usable while the other window is open.
        itemdia.Show()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles Button2.Click
        Dim itemdia As New frmImportAcc
        itemdia.Show()
    End Sub
#End Region

    ''' <summary>
    ''' Builds CmbT and CmbE, the unit names after their labels and then the position, for the
    ''' person with this code. With no such person both become empty.
    ''' </summary>
    Private Sub CmbDetail(ByVal PersonCode As String)
        frmChangeAllw.UnitLine(PersonCode, CmbT, CmbE)
    End Sub

    ''' <summary>
    ''' Binds the entry controls to the current PersonAccident row, in the columns Data_SaveEdit
    ''' writes (the amounts by the Value it reads), and the instalment grid to Accidentdetail.
    ''' </summary>
    Private Sub SetDataBindings()
        ' Old bindings are cleared first because binding the same property twice raises an error,
        ' and GridEX2's double-click calls this again.
        For Each ctrl As Control In New Control() {ccbAccident, ccbSavedate, txtOrbor, txtCarcode, lblRemark, A, B, C, D, E, F, L}
            ctrl.DataBindings.Clear()
        Next
        ccbAccident.DataBindings.Add("bindablevalue", ds, "PersonAccident.AccidentDate")
        ccbSavedate.DataBindings.Add("bindablevalue", ds, "PersonAccident.SaveDate")
        txtOrbor.DataBindings.Add("text", ds, "PersonAccident.OrborCode")
        txtCarcode.DataBindings.Add("text", ds, "PersonAccident.CarCode")
        lblRemark.DataBindings.Add("text", ds, "PersonAccident.Remark")
        A.DataBindings.Add("Value", ds, "PersonAccident.Repair")
        B.DataBindings.Add("Value", ds, "PersonAccident.glass")
        C.DataBindings.Add("Value", ds, "PersonAccident.spares")
        D.DataBindings.Add("Value", ds, "PersonAccident.Other")
        E.DataBindings.Add("Value", ds, "PersonAccident.TotalCostAccident")
        F.DataBindings.Add("Value", ds, "PersonAccident.Employer")
        L.DataBindings.Add("Value", ds, "PersonAccident.debtpaycash")
        GridEX1.SetDataBinding(ds, "Accidentdetail")
    End Sub

    ''' <summary>
    ''' Loads the person's highest stored NO into the maxno table; no row when there is none.
    ''' </summary>
    Private Sub getmaxno()
        ' On the first call the maxno table does not exist yet, so Clear fails and the error is
        ' ignored.
        Try
            ds.Tables("maxno").Clear()
        Catch ex As Exception
        End Try
        ' Val turns an empty or non-numeric PersonID into 0.
        Dim dt As DataTable = PayrollNet.Module1.QueryTable("select top 1 NO from PRT_Accident_SG where PersonID = @PersonID and NO is not null order by NO desc", "@PersonID", Val(txtPersonID.Text))
        dt.TableName = "maxno"
        ' Merge adds the maxno table the first time and fills the cleared table on later calls.
        ds.Merge(dt)
    End Sub
End Class
