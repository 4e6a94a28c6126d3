' Sets up a payroll export form: it reads a bank format record to fill the file name and drive and
' to size or disable the company and branch code boxes, and lists that format's detail rows in a
' grid. A group selector loads one lookup table into two identical limit combos, and the
' person-code option loads the period's payment list into two person combos. The month, period and
' year combos are turned into zero-padded strings that are either handed to global variables
' before another form opens modally, or used to rebuild the output file name. Both format queries
' depend on BankID, and GetBay expects ChkBtn to be set first.
Option Compare Text
Imports System.Data 
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to these controls; without it the
    ''' Handles lines would not compile.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each Mydata helper is paired with its own DataSet, all built on adoConn when the form is
    ''' created, so reloading one lookup does not disturb the tables bound to another control.
    ''' </summary>
    Dim daGridEX As New Mydata(adoConn)
    Dim dsGridEX As New DataSet
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    ''' <summary>
    ''' These hold the month, period and year strings. They are rebuilt from the combos inside each
    ''' handler before use, so no handler relies on a value left by another; TY may hold either the
    ''' raw year text or the adjusted year, depending on which handler ran last.
    ''' </summary>
    Dim TM As String
    Dim TP As String
    Dim TY As String

    ''' <summary>
    ''' Both format queries put this value directly into their WHERE clause, so it must hold the
    ''' chosen format's ID before either loader runs.
    ''' </summary>
    Dim BankID As Integer
    Dim BankCode As String
    Dim BranchCode As String
    Dim ComCode As String
    ''' <summary>
    ''' The culture name restored on cancel. New CultureInfo throws if the name is not a valid
    ''' culture, so it must be set before btnCancel can be clicked.
    ''' </summary>
    Dim nowformat As String

    ''' <summary>
    ''' Loads the single format record joined to its bank name and copies its settings onto the
    ''' form: output file name and drive, length limits for the two code boxes, and the bank code.
    ''' </summary>
    Private Sub GetFormatBank1()
        SqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from " _
        & " PRM_BankName  ,PRM_FormatBank where " _
        & " PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID " _
        & " and PRM_FormatBank.FormatBankID  = " & BankID & "   "
        ' DataSet.Clear empties every table in ds, so the load starts from an empty TFormatBank1
        ' rather than one holding an earlier format's row.
        ds.Clear()
        da.GetDataset(ds, SqlStr, "TFormatBank1")
        ' The file name is the stored name plus extension; for example FFileName "PAY" and
        ' FTypeName "TXT" give "PAY.TXT".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        ' The ComCode column holds a length, not a code. CInt throws if the value is not numeric,
        ' for example on an empty string.
        Dim CodeLength As Integer = CInt(da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1"))
        ' A length of 0 clears and disables the box. Any other value clears it and caps typing at
        ' that length, so 6 allows at most six characters.
        Select Case CodeLength
            Case 0
                txtComCode.Text = ""
                txtComCode.Enabled = False
            Case Else
                txtComCode.Text = ""
                txtComCode.MaxLength = CodeLength
                txtComCode.Enabled = True
        End Select

        ' The same length rule is applied to the branch code box, reusing CodeLength.
        CodeLength = CInt(da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1"))
        Select Case CodeLength
            Case 0
                txtBranchCode.Text = ""
                txtBranchCode.Enabled = False
            Case Else
                txtBranchCode.Text = ""
                txtBranchCode.MaxLength = CodeLength
                txtBranchCode.Enabled = True
        End Select

        ' Because of Option Compare Text this comparison ignores case, so "f" also matches. Only
        ' that value keeps the bank's code; anything else leaves BankCode empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the format's detail rows in Ord order and binds them to GridEX1, so the grid shows
    ''' them in that stored sequence.
    ''' </summary>
    Private Sub GetFormatBankGridEX()
        SqlStr = "select PRM_FormatBankDetail.* from " _
        & " PRM_FormatBankDetail where  " _
        & " PRM_FormatBankDetail.FormatBankID  = " & BankID & "   " _
        & " order by PRM_FormatBankDetail.Ord"
        ' The DataSet is emptied first so the grid never mixes detail rows from a previously
        ' selected format.
        dsGridEX.Clear()
        daGridEX.GetDataset(dsGridEX, SqlStr, "TGridEX")
        GridEX1.SetDataBinding(dsGridEX, "TGridEX")
        GridEX1.Refresh()
    End Sub

    ''' <summary>
    ''' Rebinds both limit combos to the lookup table chosen in cmbGroup. The language flag decides
    ''' whether the E-suffixed or T-suffixed name column is displayed, and both combos always get
    ''' the same configuration.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' An empty group text means nothing is selected, so the combos are left unchanged.
        If cmbGroup.Text = "" Then Exit Sub
        Dim TableName As String
        Dim CodeName As String

        ' On the first selection the Limit table does not exist yet; Tables("Limit") returns
        ' Nothing and Clear throws, which the empty Catch swallows. On later selections the old
        ' lookup rows are removed.
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        ' This comparison ignores case as well. Every other value of Lang goes to the T-suffixed
        ' branch.
        If Lang = "E" Then
            ' Values 1 to 11 each pick a table and its code column. Column 0 of the dropdown shows
            ' the code and column 1 shows the name; ValueMember is always the code, so the
            ' selected value is a code and not a name.
            Select Case cmbGroup.Value
                Case 1
                    TableName = "PNM_Cmb1" : CodeName = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameE"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                    cmbLimit2.DisplayMember = "Cmb1NameE"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                Case 2
                    TableName = "PNM_Cmb2" : CodeName = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameE"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                    cmbLimit2.DisplayMember = "Cmb2NameE"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                Case 3
                    TableName = "PNM_Cmb3" : CodeName = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameE"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                    cmbLimit2.DisplayMember = "Cmb3NameE"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                Case 4
                    TableName = "PNM_Cmb4" : CodeName = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameE"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                    cmbLimit2.DisplayMember = "Cmb4NameE"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                Case 5
                    TableName = "PNM_Cmb5" : CodeName = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameE"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                    cmbLimit2.DisplayMember = "Cmb5NameE"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                Case 6
                    TableName = "PNM_Cmb6" : CodeName = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameE"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                    cmbLimit2.DisplayMember = "Cmb6NameE"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                Case 7
                    TableName = "PNM_Position" : CodeName = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameE"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                    cmbLimit2.DisplayMember = "PositionNameE"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
                Case 8
                    TableName = "PNM_Level" : CodeName = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelE"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                    cmbLimit2.DisplayMember = "LevelE"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
                Case 9
                    TableName = "PNM_Contract" : CodeName = "ContractID"
                    cmbLimit1.DisplayMember = "ContractE"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                    cmbLimit2.DisplayMember = "ContractE"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
                Case 10
                    TableName = "PNM_EmpType" : CodeName = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameE"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                    cmbLimit2.DisplayMember = "EmpTypeNameE"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                Case 11
                    ' Case 11 uses TypeProcessSalaryName in both language branches, since it has
                    ' no language-specific column.
                    TableName = "PNM_TypeProcessSalary" : CodeName = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                    cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End Select
        Else
            Select Case cmbGroup.Value
                Case 1
                    TableName = "PNM_Cmb1" : CodeName = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameT"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                    cmbLimit2.DisplayMember = "Cmb1NameT"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                Case 2
                    TableName = "PNM_Cmb2" : CodeName = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameT"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                    cmbLimit2.DisplayMember = "Cmb2NameT"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                Case 3
                    TableName = "PNM_Cmb3" : CodeName = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameT"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                    cmbLimit2.DisplayMember = "Cmb3NameT"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                Case 4
                    TableName = "PNM_Cmb4" : CodeName = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameT"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                    cmbLimit2.DisplayMember = "Cmb4NameT"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                Case 5
                    TableName = "PNM_Cmb5" : CodeName = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameT"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                    cmbLimit2.DisplayMember = "Cmb5NameT"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                Case 6
                    TableName = "PNM_Cmb6" : CodeName = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameT"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"


                    cmbLimit2.DisplayMember = "Cmb6NameT"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                Case 7
                    TableName = "PNM_Position" : CodeName = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameT"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                    cmbLimit2.DisplayMember = "PositionNameT"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
                Case 8
                    TableName = "PNM_Level" : CodeName = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelT"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                    cmbLimit2.DisplayMember = "LevelT"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
                Case 9
                    TableName = "PNM_Contract" : CodeName = "ContractID"
                    cmbLimit1.DisplayMember = "ContractT"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                    cmbLimit2.DisplayMember = "ContractT"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
                Case 10
                    TableName = "PNM_EmpType" : CodeName = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameT"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

                    cmbLimit2.DisplayMember = "EmpTypeNameT"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                Case 11
                    TableName = "PNM_TypeProcessSalary" : CodeName = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                    cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End Select
        End If

        ' Builds the lookup query from the chosen table and code column; for example, value 7
        ' gives "Select * From PNM_Position order by PositionCode".
        SqlStr = "Select * From " & TableName & " order by " & CodeName & " "
        daCmbGroup.GetDataset(dsCmbGroup, SqlStr, "Limit")
        ' With no rows, the combos are not rebound, even though their display and value members
        ' have already been changed above.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        ' Both combos are bound to the same Limit table, so they always offer the same list of
        ' codes.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Clicking the group combo selects its radio button, so picking a group also picks this filter
    ''' mode.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Selecting rdiPersonCode raises its CheckedChanged handler, which loads the person list. If
    ''' the radio is already checked, setting Checked again raises no event and the list is not
    ''' reloaded.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click

        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click

        rdiPersonCode.Checked = True
    End Sub

    ''' <summary>
    ''' The thread culture is restored before the form closes, so the rest of the program keeps the
    ''' culture saved in nowformat.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Thread.CurrentThread.CurrentCulture = New CultureInfo(nowformat)
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the radio is unchecked, so the load runs only while it is
    ''' checked.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            ' SelectedIndex is zero-based, so the third month (index 2) becomes 3, then "3", then
            ' "03". With no month selected the index is -1 and the result is "00".
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            ' The period text is padded to two digits, so "1" becomes "01". The year is trimmed
            ' but not adjusted.
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ' Fills the PersonPayment table for the chosen period, month and year. With no rows
            ' the person combos keep their earlier data source.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Exit Sub
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Hands the chosen month, year and period to another form through global variables, so these
    ''' must be assigned before the dialog opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Here PFYY gets the raw year text, not the adjusted year that the LostFocus handlers put
        ' into TY.
        PFMM = TM
        PFYY = TY
        PFPP = TP
        ChkForm = "NewBAY"
        ' ShowDialog blocks until frmNewEmp closes, and the form is then disposed.
        Dim f As New frmNewEmp
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' When the form closes, the main window's caption is set back to ModuleNameCompany.
    ''' </summary>
    Private Sub frmDiskPFKtc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        FMain.Text = ModuleNameCompany
    End Sub


    ''' <summary>
    ''' Entering the group box does nothing.
    ''' </summary>
    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' Rebuilds the output file name when the period combo loses focus. This overwrites whatever
    ''' GetFormatBank1 put in txtFileName.
    ''' </summary>
    Private Sub cmbPeriod_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.LostFocus
        ' A year below 2500 gets 543 added: Val("2024") gives 2024, and TY becomes "2567".
        ' Non-numeric text gives Val 0, so TY becomes "543".
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        ' "C", then the two-digit month, then TY, then ".Txt"; with March and 2024 this gives
        ' "C032567.Txt".
        txtFileName.Text = "C" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & TY & ".Txt"
    End Sub

    ''' <summary>
    ''' Same year adjustment and file name as the period handler, so the name follows whichever
    ''' combo was left last.
    ''' </summary>
    Private Sub cmbMonth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.LostFocus
        If Val(cmbYear.Text) < 2500 Then
            TY = Val(cmbYear.Text) + 543
        Else
            TY = cmbYear.Text
        End If
        txtFileName.Text = "C" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & TY & ".Txt"
    End Sub

    ''' <summary>
    ''' ChkBtn must be set before GetBay runs; this button passes "New".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChkBtn = "New"
        GetBay()
    End Sub

    ''' <summary>
    ''' Changing tabs does nothing.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Clicking the bank name control does nothing.
    ''' </summary>
    Private Sub mccBankName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub

    ''' <summary>
    ''' Same call as Button3, but with ChkBtn set to "Out".
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ChkBtn = "Out"
        GetBay()
    End Sub

    ''' <summary>
    ''' Same hand-off as Button2: the raw year goes to PFYY and ChkForm is also "NewBAY", but the
    ''' dialog opened is frmOutEmp.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click

        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        PFMM = TM
        PFYY = TY
        PFPP = TP
        ChkForm = "NewBAY"
        ' ShowDialog blocks until frmOutEmp closes.
        Dim f As New frmOutEmp
        f.ShowDialog()

    End Sub
End Class
