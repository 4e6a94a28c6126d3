' Lets a user pick the selection range for a bank tax disk and sets up related fields. It does
' three jobs: it loads one bank file format and shapes the company and branch code boxes from it;
' it fills two limit combos from whichever lookup table the chosen group number names; and it
' fills two person combos from payments in the chosen period. Clicking a selector ticks its radio
' button. Ticking the person radio loads the person lists, so the order of user clicks decides
' what is loaded. Month, period and year are turned into padded text in TM, TP and TY before
' person lists load or a dialog opens. Option Compare Text makes string tests here, such as the
' "F" flag and the "th-TH" check, ignore case.
Option Compare Text

Imports System.Globalization
Imports System.Threading
Imports Janus.Windows.GridEX

Imports System.Data

Imports Janus.Windows.GridEX.EditControls



Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The data helper and dataset that hold the "Limit" table for both limit combos. daCmbGroup is
    ''' declared without New, so it must be assigned before cmbGroup_ValueChanged reaches its query
    ''' call, or that call raises a null reference error.
    ''' </summary>
    Dim daCmbGroup As Mydata
    Dim dsCmbGroup As DataSet
    ''' <summary>
    ''' Created together with the form and reused on every tick of the person radio button, so each
    ''' load goes into the same dataset and the same "PersonPayment" table name.
    ''' </summary>
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet
    ''' <summary>
    ''' BankID picks the format row in GetFormatBank1 and is spliced into the query as a number, so
    ''' it must be set before that method runs.
    ''' </summary>
    Dim BankID As Integer
    ''' <summary>
    ''' Set by GetFormatBank1. It holds the bank's code only when the format's BankOnly flag is "F";
    ''' otherwise it is left empty.
    ''' </summary>
    Dim BankCode As String

    ''' <summary>
    ''' Declared WithEvents so handlers elsewhere in the class can attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents clcSend As Janus.Windows.CalendarCombo.CalendarCombo

    ''' <summary>
    ''' Reads the one bank-name and format row joined for BankID. It copies the file name with its
    ''' extension, the drive, the two code lengths and the bank code onto the form.
    ''' </summary>
    Private Sub GetFormatBank1()

        ' The join is written in the WHERE clause. BankID is appended as digits, so a value of 7
        ' ends the text with "FormatBankID = 7".
        sqlStr = "select PRM_BankName.* ,PRM_FormatBank.* from  PRM_BankName  ,PRM_FormatBank " & _
                 "where  PRM_BankName.BankNameID =  PRM_FormatBank.BankNameID  " & _
                 "and PRM_FormatBank.FormatBankID  = " & BankID & "   "

        ' Clears ds before the fill, so the columns read below come from this query's rows.
        ds.Clear()
        da.GetDataset(ds, sqlStr, "TFormatBank1")

        ' The file name is FFileName, a dot, then FTypeName, so "TAX" and "TXT" give "TAX.TXT".
        txtFileName.Text = da.DS_GetColum(Me, ds, "FFileName", "TFormatBank1") & "." & da.DS_GetColum(Me, ds, "FTypeName", "TFormatBank1")
        txtDrive.Text = da.DS_GetColum(Me, ds, "FDrive", "TFormatBank1")

        ' ComCode holds a length, not a code. A value of 0 disables the company code box; any
        ' other value becomes its MaxLength, so 10 allows at most ten characters. The box is
        ' emptied in both cases, so text typed for an earlier format is not kept.
        Dim N As Integer = da.DS_GetColum(Me, ds, "ComCode", "TFormatBank1")
        If N = 0 Then
            txtComCode.Text = ""
            txtComCode.Enabled = False
        Else
            txtComCode.Text = ""
            txtComCode.MaxLength = N
            txtComCode.Enabled = True
        End If

        ' BranchCode follows the same rule as ComCode. Zero disables the branch box; any other
        ' number caps its length, and the box is always emptied.
        N = da.DS_GetColum(Me, ds, "BranchCode", "TFormatBank1")
        If N = 0 Then
            txtBranchCode.Text = ""
            txtBranchCode.Enabled = False
        Else
            txtBranchCode.Text = ""
            txtBranchCode.MaxLength = N
            txtBranchCode.Enabled = True
        End If

        ' Under Option Compare Text this test also matches a lowercase "f"; any other flag value
        ' leaves BankCode empty.
        If da.DS_GetColum(Me, ds, "BankOnly", "TFormatBank1") = "F" Then
            BankCode = da.DS_GetColum(Me, ds, "BankNameCode", "TFormatBank1")
        Else
            BankCode = ""
        End If

    End Sub

    Private Sub GetFormatBankGridEX()


    End Sub

    ''' <summary>
    ''' Maps the chosen group number to a lookup table and its code column. It points both limit
    ''' combos at that table's code column and at the name column for the current language. It then
    ''' loads the table sorted by code and binds both combos to it.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim tableName As String
        Dim filter As String
        ' Empty text means no group is chosen, so nothing is cleared or queried.
        If cmbGroup.Text = "" Then Exit Sub
        Try
            ' Clears the previous group's rows first. Tables("Limit") returns Nothing before the
            ' first load, and the Try swallows the resulting error.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try

        ' Lang "E" takes the name columns ending in E; any other value takes the columns ending in
        ' T. The table and code column are the same in both branches.
        If Lang = "E" Then
            ' Each branch sets the same four members on both combos, so the two ends of the range
            ' offer identical lists. In most groups column 0 shows the code and column 1 the name.
            If cmbGroup.Value = 1 Then
                tableName = "PNM_Cmb1"
                filter = "Cmb1Code"

                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
            ElseIf cmbGroup.Value = 2 Then
                tableName = "PNM_Cmb2"
                filter = "Cmb2Code"

                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                tableName = "PNM_Cmb3"
                filter = "Cmb3Code"

                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                tableName = "PNM_Cmb4"
                filter = "Cmb4Code"

                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                tableName = "PNM_Cmb5"
                filter = "Cmb5Code"

                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                tableName = "PNM_Cmb6"
                filter = "Cmb6Code"

                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            ElseIf cmbGroup.Value = 7 Then
                ' Groups 7 to 11 and 13 read named master tables instead of the numbered PNM_Cmb
                ' tables; groups 1 to 6 map straight to PNM_Cmb1 to PNM_Cmb6.
                tableName = "PNM_Position"
                filter = "PositionCode"

                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                tableName = "PNM_Level"
                filter = "LevelCode"

                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                tableName = "PNM_Contract"
                filter = "ContractID"

                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                tableName = "PNM_EmpType"
                filter = "EmpTypeCode"

                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                ' For this group both drop-down columns are bound to name columns, while the value
                ' stays TypeProcessSalaryCode.
                tableName = "PNM_TypeProcessSalary"
                filter = "TypeProcessSalaryCode"

                cmbLimit1.DisplayMember = "TypeProcessSalaryNameE"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameE"

                cmbLimit2.DisplayMember = "TypeProcessSalaryNameE"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameE"

            ElseIf cmbGroup.Value = 12 Then
                ' Group 12 has no lookup table here (nor a filter in GetWhGroup), so it is
                ' refused before the query, as frmProcess does.
                MsgBox("ไม่สามารถเลือกเงื่อนไขนี้ได้")
                Exit Sub
            ElseIf cmbGroup.Value = 13 Then
                ' Pay types key on PaytypeID. Both drop-down columns show names, with the English
                ' name first in this branch and second in the other branch.
                tableName = "PRM_Paytype"
                filter = "PaytypeID"

                cmbLimit1.DisplayMember = "PaytypeNameE"
                cmbLimit1.ValueMember = "PaytypeID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PaytypeNameE"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PaytypeNameT"

                cmbLimit2.DisplayMember = "PaytypeNameE"
                cmbLimit2.ValueMember = "PaytypeID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PaytypeNameE"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PaytypeNameT"
            End If
        Else
            ' Mirrors the branch above with the T columns. The table names and code columns are
            ' unchanged, so switching language alters only what is shown, not the stored values.
            If cmbGroup.Value = 1 Then
                tableName = "PNM_Cmb1"
                filter = "Cmb1Code"

                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            ElseIf cmbGroup.Value = 2 Then
                tableName = "PNM_Cmb2"
                filter = "Cmb2Code"

                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"

            ElseIf cmbGroup.Value = 3 Then
                tableName = "PNM_Cmb3"
                filter = "Cmb3Code"

                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"

            ElseIf cmbGroup.Value = 4 Then
                tableName = "PNM_Cmb4"
                filter = "Cmb4Code"

                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"

            ElseIf cmbGroup.Value = 5 Then
                tableName = "PNM_Cmb5"
                filter = "Cmb5Code"

                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"

            ElseIf cmbGroup.Value = 6 Then
                tableName = "PNM_Cmb6"
                filter = "Cmb6Code"

                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            ElseIf cmbGroup.Value = 7 Then
                tableName = "PNM_Position"
                filter = "PositionCode"

                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"

            ElseIf cmbGroup.Value = 8 Then
                tableName = "PNM_Level"
                filter = "LevelCode"

                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"

            ElseIf cmbGroup.Value = 9 Then
                tableName = "PNM_Contract"
                filter = "ContractID"

                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"

            ElseIf cmbGroup.Value = 10 Then
                tableName = "PNM_EmpType"
                filter = "EmpTypeCode"

                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                tableName = "PNM_TypeProcessSalary"
                filter = "TypeProcessSalaryCode"

                cmbLimit1.DisplayMember = "TypeProcessSalaryNameT"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"

                cmbLimit2.DisplayMember = "TypeProcessSalaryNameT"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"

            ElseIf cmbGroup.Value = 12 Then
                ' Group 12 has no lookup table here (nor a filter in GetWhGroup), so it is
                ' refused before the query, as frmProcess does.
                MsgBox("ไม่สามารถเลือกเงื่อนไขนี้ได้")
                Exit Sub
            ElseIf cmbGroup.Value = 13 Then
                tableName = "PRM_Paytype"
                filter = "PaytypeID"

                cmbLimit1.DisplayMember = "PaytypeNameT"
                cmbLimit1.ValueMember = "PaytypeID"
                cmbLimit1.DropDownList.Columns(0).DataMember = "PaytypeNameT"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PaytypeNameE"

                cmbLimit2.DisplayMember = "PaytypeNameT"
                cmbLimit2.ValueMember = "PaytypeID"
                cmbLimit2.DropDownList.Columns(0).DataMember = "PaytypeNameT"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PaytypeNameE"
            End If
        End If


        ' tableName and filter are spliced into the text, so group 7 gives "Select * From
        ' PNM_Position order by PositionCode ".
        sqlStr = "Select * From " & tableName & " order by " & filter & " "
        Call daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' An empty table skips the rebinding; the display and value members set above stay on the
        ' combos.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub

        ' Both combos bind to the same table, so the lower and upper ends of the range pick from
        ' one list in one order.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")

    End Sub

    ''' <summary>
    ''' Touching a selector ticks its radio button, so the chosen criterion follows the last control
    ''' the user used.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Ticking rdiPersonCode here raises its CheckedChanged, which loads the person lists. A click
    ''' when the radio is already ticked raises no change, so nothing reloads.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck; only the checked state loads data.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked Then
            ' SelectedIndex is zero-based, so one is added to get the month number. Trim turns the
            ' number into text and PadLeft makes it two digits, so index 2 gives "03". The period
            ' text is padded the same way, so "1" becomes "01". The year is taken from cmbYear's
            ' text as typed.
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)

            ' The padded text values TP, TM and TY are passed in this order, with period first and
            ' year last.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)

            ' With no payment rows the combos keep their previous source and list.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If

            ' Both person combos share one table, so a range starts and ends in the same list.
            ' cmbMonth_SelectedIndexChanged binds these combos to a table in ds instead, so
            ' whichever of the two ran last decides what they show.
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Computes the same padded month, period and year as the person-radio handler and copies them
    ''' into PFMM, PFYY and PFPP before frmNewEmp opens, so the dialog can read them once shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        PFMM = TM
        PFYY = TY
        PFPP = TP

        Dim F As New frmNewEmp
        ' A form shown with ShowDialog is not disposed when it closes, so Dispose runs right after
        ' the modal call returns.
        F.ShowDialog()
        F.Dispose()

    End Sub

    ''' <summary>
    ''' Puts ModuleNameCompany back as FMain's caption once this form has closed.
    ''' </summary>
    Private Sub frmDiskPF_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Sets clcSend to the first day of the chosen month in ccmYear's year, then reloads the person
    ''' lists for that month.
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' The culture name is saved first. Under th-TH the thread culture is switched to en-US
        ' only for the DateSerial call, then rebuilt from the saved name. Other cultures are not
        ' switched but are still recreated afterwards.
        Dim OldCulture As String = CultureInfo.CurrentCulture.Name
        If OldCulture = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If
        ' The month is the zero-based index plus one, so index 4 gives day 1 of month 5 of
        ' ccmYear's year.
        clcSend.Value = DateSerial(ccmYear.Value.Year, cmbMonth.SelectedIndex + 1, 1)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(OldCulture)

        ' GetPersonAll reads cmbMonth and ccmYear itself, so it uses the same month just written
        ' to clcSend.
        GetPersonAll()
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Private Sub GetPersonAll()
        ' Clears the old PersonPayment rows, ignoring the error raised when that table does not
        ' exist yet. It then lists each person paid in the chosen month and year once, and binds
        ' both person combos to that list.
        Try
            ds.Tables("PersonPayment").Clear()
        Catch ex As Exception
        End Try
        ' Distinct collapses the repeated rows that the two inner joins produce for a person with
        ' several DataPay and Payment rows. WhereUser and WhereCompany follow "where" directly and
        ' come before " and PayMonth", so together they must form a condition that the next "and"
        ' can extend. Str(1) gives " 1", so Trim removes the sign space before padding, and index
        ' 0 gives "01". The year is the numeric Year of ccmYear, quoted as text.
        ModulClass.sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID " & _
                  " from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                  " where " & ModulClass.WhereUser & ModulClass.WhereCompany & _
            "  and    PayMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c) & "' " & _
           " and PayYear = '" & ccmYear.Value.Year & "'  "
        da.GetDataset(ds, ModulClass.sqlStr, "PersonPayment")
        ' Binds to ds rather than dsPersonID, so after a month change the person combos show this
        ' month's list until the person radio is ticked again.
        cmbPerson1.SetDataBinding(ds, "PersonPayment")
        cmbPerson2.SetDataBinding(ds, "PersonPayment")
    End Sub
End Class
