' Lets a user pull summed invoice amounts into a per-company transfer table for a chosen year,
' month and period, then view the result in a grid. LoadCombo fills the group, period and pay-type
' lookups. Picking a group rebinds both limit combos to one of six code tables, and
' btnInsert_Click uses those limits to narrow the people shown. The lookups share ds through da;
' the grid uses its own dsGrid and daGrid, so reloading it never clears a lookup table. Under
' Option Compare Text, string tests such as Lang = "E" ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmImportInDe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every lookup: the PayType, LabelGroup, Period and Limit tables all live in ds and
    ''' are filled through da.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Kept apart from ds so that clearing and refilling GridLoan on each pull leaves the combo
    ''' tables bound and intact.
    ''' </summary>
    Dim daGrid As New Mydata(adoConn)
    Dim dsGrid As New DataSet

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only the Year of this value is used, both to stamp YY on inserted rows and to select them
    ''' back.
    ''' </summary>
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' ccb1 and ccb2 give the inclusive InvoiceDate range of the invoices that are summed in
    ''' btnInsert_Click.
    ''' </summary>
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' Its Value is matched against PRM_TanaPayType.PayTypeID when invoices are summed; mccPayType
    ''' is a separate list filled from PR_ConfigInCome.
    ''' </summary>
    Friend WithEvents mccPaytypetana As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Fills the group and period lists first, then the pay-type list, all into the shared ds.
    ''' </summary>
    Private Sub LoadCombo()
        GetLabelGroup()
        GetPeriod()

        ' Keeps only rows with IncomeType 'E', IncomeShow 1 and IncomeCodeFix '1' for the current
        ' company, in IncomeID order.
        sql = "select * from PR_ConfigInCome where IncomeType='E' and IncomeShow=1 and IncomeCodeFix='1' and  ID_Company=" & CompanyID & " Order by IncomeID"
        Try
            ' On the first load there is no PayType table, so Clear throws and the empty Catch
            ' swallows it. On later loads it empties the old rows before the refill.
            ds.Tables("PayType").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "PayType")
        mccPayType.SetDataBinding(ds, "PayType")
    End Sub
    ''' <summary>
    ''' For English the dropdown column and display member are switched before the LabelGroup table
    ''' is bound, so the group names appear in English.
    ''' </summary>
    Private Sub GetLabelGroup()
        If Lang = "E" Then
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
        End If
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup.SetDataBinding(ds, "LabelGroup")
    End Sub
    ''' <summary>
    ''' Rebuilds the period list from the SetPeriodPeriod column, in row order. btnInsert_Click
    ''' later matches the chosen text against "01" to "05".
    ''' </summary>
    Private Sub GetPeriod()
        cmbPeriod.Items.Clear()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        ' With no Period rows the loop body never runs and the list stays empty. Because the list
        ' was just cleared, inserting at i is the same as appending.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
    End Sub

 
    ''' <summary>
    ''' Maps the group value 1 to 6 onto table PNM_CmbN and field CmbNCode. Both limit combos are
    ''' set to the same code and name columns, NameE for English or NameT otherwise. Both are then
    ''' bound to one Limit table, so they offer the same list as the two ends of a range.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        Dim tbl As String
        Dim fld As String
        If Lang = "E" Then
            ' A blank group ends the handler before Limit is touched, so the limit combos keep
            ' their previous list.
            If cmbGroup.Text = "" Then Exit Sub
            Try
                ' Same swallow-on-missing pattern as PayType: the first time there is no Limit
                ' table to clear.
                ds.Tables("Limit").Clear()
            Catch ex As Exception
            End Try
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
            If cmbGroup.Value = 1 Then
                tbl = "PNM_Cmb1"
                fld = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"


            ElseIf cmbGroup.Value = 2 Then
                tbl = "PNM_Cmb2"
                fld = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                tbl = "PNM_Cmb3"
                fld = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                tbl = "PNM_Cmb4"
                fld = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                tbl = "PNM_Cmb5"
                fld = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                tbl = "PNM_Cmb6"
                fld = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
            End If
        Else


            ' Same mapping as the English branch; only the display column differs (NameT instead
            ' of NameE).
            If cmbGroup.Text = "" Then Exit Sub
            Try
                ds.Tables("Limit").Clear()
            Catch ex As Exception
            End Try
            If cmbGroup.Value = 1 Then
                tbl = "PNM_Cmb1"
                fld = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
            ElseIf cmbGroup.Value = 2 Then
                tbl = "PNM_Cmb2"
                fld = "Cmb2Code"


                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                tbl = "PNM_Cmb3"
                fld = "Cmb3Code"

                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                tbl = "PNM_Cmb4"
                fld = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                tbl = "PNM_Cmb5"
                fld = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                tbl = "PNM_Cmb6"
                fld = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
            End If
        End If

        ' Example: group value 3 gives "Select * From PNM_Cmb3 order by Cmb3Code".
        sqlStr = "Select * From " & tbl & " order by " & fld & " "
        da.GetDataset(ds, sqlStr, "Limit")
        ' With no rows the binding step is skipped, so both combos keep whatever binding they
        ' already had.
        If ds.Tables("Limit").Rows.Count = 0 Then Exit Sub
        cmbLimit1.SetDataBinding(ds, "Limit")
        cmbLimit2.SetDataBinding(ds, "Limit")
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Buttons are counted from 1. Select Case takes the first Case that matches, so the
        ' literal positions 2 and 5 win over any mDBType member with the same value. Cases with
        ' empty bodies do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 2  ' position of แก้ไข (Edit): the pull and the transfer on
                ' Edit turns on the pull button and Button2, then moves the toolbar to its Cancel
                ' state, passing index 98 to CkAdd, CkEdit and CkDel.
                btnInsert.Enabled = True
                Button2.Enabled = True
                ToolsBarADE(tlbMenubar, mDBType.Cancel, CkAdd(98), CkEdit(98), CkDel(98))
            Case mDBType.Insert
            Case 5  ' position of ยกเลิก (Cancel)
                ' Cancel turns both buttons off again and puts the toolbar back in its Edit/Exit
                ' state.
                btnInsert.Enabled = False
                Button2.Enabled = False
                ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(98), CkEdit(98), CkDel(98))
            Case mDBType.Update
            Case mDBType.Delete
            Case mDBType.Cancel
            Case mDBType.MovePrevious
            Case mDBType.MoveNext
            Case mDBType.Close
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Checks the inputs, then builds a filter for the person range. It then replaces the company's
    ''' transfer rows with fresh invoice totals and reads them back into the grid. The order
    ''' matters: delete, then insert, then select, so the grid shows only this pull.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' Each missing choice shows an error and stops before any SQL runs.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If mccPaytypetana.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The grid is unbound before any further check, so an early Exit Sub below leaves it
        ' empty.
        GridEX1.DataSource = Nothing

        WhGroup = ""
        WhGroup = ""
        ' Picks the period flag column. Example: "03" adds PRT_DataPay.Period3 = 1; any text other
        ' than "01" to "05" falls through to PeriodSP.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1 "
        Else
            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If
        ' CkValue 1 adds no range filter. 2 filters by person code. 3 filters by the selected
        ' group's code range.
        Select Case CkValue
            Case 1

            Case 2
                ' Both boxes must be filled; if either is blank, no person range is added and the
                ' pull covers everyone.
                If Not txtPerson1.Text = "" And Not txtPerson2.Text = "" Then
                    Dim personFrom As Decimal
                    Dim personTo As Decimal
                    ' Both values are parsed with the invariant culture and written back the same
                    ' way. Example: "100" and "250" append PersonCode >= 100 and <= 250. If either
                    ' fails to parse, the handler exits with no message.
                    If Not Decimal.TryParse(txtPerson1.Text, NumberStyles.Float, CultureInfo.InvariantCulture, personFrom) OrElse _
                       Not Decimal.TryParse(txtPerson2.Text, NumberStyles.Float, CultureInfo.InvariantCulture, personTo) Then
                        Exit Sub
                    End If
                    WhGroup = WhGroup & "and PNT_Person.PersonCode >= " & personFrom.ToString(CultureInfo.InvariantCulture) & " and PNT_Person.PersonCode <= " & personTo.ToString(CultureInfo.InvariantCulture) & " "
                End If
            Case 3
                ' With no group chosen no range is added. With a group chosen but either limit
                ' blank, the handler exits with no message.
                If Not Trim(cmbGroup.Text) = "" Then
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    Else
                        ' The limit Values are joined into the SQL as they are. Example: group 2
                        ' with limits 10 and 20 gives " and cmb2Code >= 10 and cmb2Code <= 20 ".
                        Select Case cmbGroup.Value
                            Case 1
                                WhGroup = WhGroup & " and cmb1Code >= " & cmbLimit1.Value & " and cmb1Code <= " & cmbLimit2.Value & "  "
                            Case 2
                                WhGroup = WhGroup & " and cmb2Code >= " & cmbLimit1.Value & " and cmb2Code <= " & cmbLimit2.Value & " "
                            Case 3
                                WhGroup = WhGroup & " and cmb3Code >= " & cmbLimit1.Value & " and cmb3Code <= " & cmbLimit2.Value & " "
                            Case 4
                                WhGroup = WhGroup & " and cmb4Code >= " & cmbLimit1.Value & " and cmb4Code <= " & cmbLimit2.Value & " "
                            Case 5
                                WhGroup = WhGroup & " and cmb5Code >= " & cmbLimit1.Value & " and cmb5Code <= " & cmbLimit2.Value & " "
                            Case 6
                                WhGroup = WhGroup & " and cmb6Code >= " & cmbLimit1.Value & " and cmb6Code <= " & cmbLimit2.Value & " "
                        End Select
                    End If
                End If
        End Select

        ' A subquery of distinct PersonIDs whose PRT_DataPay rows pass WhereUser, the period and
        ' range filter, and WhereCompany. The inner joins require a matching pay type and company;
        ' the left joins only expose the code columns used as filters. It is appended after
        ' PNT_Person.PersonID in the final SELECT, so it reads as "PersonID in (...)".
        Dim sqlWhere As String = "   in  (SELECT DISTINCT PNT_Person.PersonID " & _
                                  "FROM         PRT_DataPay INNER JOIN " & _
                                  "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                                  "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                                  " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                                  "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                                  "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                  "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                  " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                                  " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                                  "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                  " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                  " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                  "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                  "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                  "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhGroup & WhereCompany & " ) "

        Dim strdatem = Now.Date
   
        Dim DD As String
        Dim MM As String
        ' MM is the month's one-based position, two digits long. Example: SelectedIndex 2 gives
        ' Str(3) = " 3", trimmed to "3", then padded to "03".
        Dim YY As String = ccmYear1.Value.Year
        MM = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        Dim PP As String = cmbPeriod.Text
     

        ' Removes every transfer row for the company's people, whatever their YY, MM or PP, so the
        ' table only ever holds the latest pull for each company.
        sqlStr = "  Delete  From PRT_TmpTranferInDeWeb Where Personid in " & _
                    "(Select Personid from PNT_Person Where CompanyID =  " & CompanyID & " ) "
        cmdExecute(sqlStr)
        ' A failure is only shown; the steps that follow still run.
        If ErrDes <> "" Then MsgBox(ErrDes, MsgBoxStyle.OkOnly, "")



        ' Inserts one row per PersonID: the sum of Monney over invoices with StatusDel 0, dated
        ' from ccb1 to ccb2 inclusive, with the chosen tana pay type. Example: invoices of 100,
        ' 200 and 50 give InDeAmount 350. InDePayID is always 0 and InDePayName always '-'.
        sqlStr = " INSERT INTO PRT_TmpTranferInDeWeb " & _
                    "                     (InDeAmount, YY, MM, PP, InDePayID, InDePayName, CompanyID, PersonID) " & _
            " SELECT     SUM(PR_TanaInvoice.Monney) AS InDeAmount, '" & YY & "' AS YY,'" & MM & "' AS MM, '" & PP & "'  AS PP, 0 AS InDePayID, " & _
            "'-' AS InDePayName,    MAX(PR_TanaInvoice.Companyid) AS Companyid, PR_TanaInvoice.Personid " & _
            " FROM         PR_TanaInvoice INNER JOIN " & _
            "    PRM_TanaPayType ON PR_TanaInvoice.PayTypeID = PRM_TanaPayType.PayTypeID Where StatusDel = 0 and InvoiceDate >=  '" & ConvertDate(ccb1.Value) & "' " & _
            " and InvoiceDate <=  '" & ConvertDate(ccb2.Value) & "' and  PRM_TanaPayType.PayTypeID = '" & mccPaytypetana.Value & "'    and Personid in " & _
            "(Select Personid from PNT_Person Where CompanyID =  " & CompanyID & " )" & _
            " Group by PersonID  "

        cmdExecute(sqlStr)
        If ErrDes <> "" Then MsgBox(ErrDes, MsgBoxStyle.OkOnly, "")


        ' Reads back the rows stamped with the same YY, MM and PP, joined to the person names.
        ' Only people in sqlWhere are shown, so the period flag and any range narrow the grid, not
        ' the insert.
        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                      "                      PRT_TmpTranferInDeWeb.InDeAmount, PRT_TmpTranferInDeWeb.YY, PRT_TmpTranferInDeWeb.MM, PRT_TmpTranferInDeWeb.PP, " & _
                      "        PRT_TmpTranferInDeWeb.IndeDate FROM         PNT_Person INNER JOIN" & _
                      "                      PRT_TmpTranferInDeWeb ON PNT_Person.PersonID = PRT_TmpTranferInDeWeb.PersonID Where  YY = " & ccmYear1.Value.Year & " and" & _
                      " MM = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and PP =  '" & cmbPeriod.Text & "'  and Pnt_person.CompanyID = " & CompanyID & "  and PNT_Person.PersonID  " & sqlWhere

        ' For English the two name columns are pointed at FnameE and LnameE; there is no branch
        ' that sets them back.
        If Lang = "E" Then
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "LnameE"
        End If
        Try
            ' Same clear-if-present pattern as the combo tables, so a repeat pull replaces the
            ' grid rows instead of adding to them.
            dsGrid.Tables("GridLoan").Clear()
        Catch ex As Exception

        End Try
        daGrid.GetDataset(dsGrid, sqlStr, "GridLoan")
        GridEX1.SetDataBinding(dsGrid, "GridLoan")


        ' This message is shown even if an error message appeared earlier.
        MsgBox("ดึงข้อมูลเรียบร้อย")
    End Sub

End Class
