' Provides the filter and option handlers of the provident fund form, which fill pick lists,
' compute fund amounts and open the report. Picking a group loads one lookup table into both limit
' combos, and person mode loads the people paid in the chosen period. Button5 rebuilds two scratch
' tables with the employee (E8) and employer (A22) amounts for the selected fund and period, then
' stamps that fund on the pay data. The period fields TM, TP and TY are shared state: the person
' loader and Button5 set them, and getTempPF_Log reads them. Option Compare Text makes the string
' tests here case-insensitive.
Option Compare Text

Imports Janus.Windows.GridEX.EditControls

Partial Public Class frmDiskPFAIA
    Inherits System.Windows.Forms.Form

    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents chktxt62 As System.Windows.Forms.CheckBox
    Friend WithEvents txtpolicy As System.Windows.Forms.TextBox
    Friend WithEvents chkpolicy As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ''' <summary>
    ''' Each adapter and dataset pair is built once per form on adoConn and reused. The group lookup
    ''' keeps its rows in the table "Limit", and the person list keeps them in "PersonPayment".
    ''' </summary>
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' An empty group text does nothing, so the limit combos keep their current list.
        If cmbGroup.Text = "" Then Exit Sub
        Try
            ' Before the first load there is no "Limit" table, so the indexer gives Nothing and
            ' Clear throws. The empty Catch swallows that first-time error. Clearing before
            ' reloading stops rows from the previous group being mixed into the new list.
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception
        End Try

        ' Str1 is the lookup table to read and StrC is its code column, which is used for sorting.
        ' Only group values 1 to 11 set them.
        Dim Str1 As String
        Dim StrC As String
        ' Lang "E" binds the English name columns (ending in E) and any other value binds the T
        ' columns. Group 11 uses TypeProcessSalaryName in both languages. For example, group 7 in
        ' English reads PNM_Position, keeps PositionCode as the value and shows PositionNameE.
        If Lang = "E" Then
            If cmbGroup.Value = 1 Then
                Str1 = "PNM_Cmb1"
                StrC = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameE"
                cmbLimit1.ValueMember = "Cmb1Code"

                ' The dropdown grid shows the code in column 0 and the name in column 1, so it
                ' needs at least two columns. Both combos get identical settings because they
                ' share one table.
                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                cmbLimit2.DisplayMember = "Cmb1NameE"
                cmbLimit2.ValueMember = "Cmb1Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"

            ElseIf cmbGroup.Value = 2 Then
                Str1 = "PNM_Cmb2"
                StrC = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameE"
                cmbLimit1.ValueMember = "Cmb2Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                cmbLimit2.DisplayMember = "Cmb2NameE"
                cmbLimit2.ValueMember = "Cmb2Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
            ElseIf cmbGroup.Value = 3 Then
                Str1 = "PNM_Cmb3"
                StrC = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameE"
                cmbLimit1.ValueMember = "Cmb3Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                cmbLimit2.DisplayMember = "Cmb3NameE"
                cmbLimit2.ValueMember = "Cmb3Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
            ElseIf cmbGroup.Value = 4 Then
                Str1 = "PNM_Cmb4"
                StrC = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameE"
                cmbLimit1.ValueMember = "Cmb4Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                cmbLimit2.DisplayMember = "Cmb4NameE"
                cmbLimit2.ValueMember = "Cmb4Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
            ElseIf cmbGroup.Value = 5 Then
                Str1 = "PNM_Cmb5"
                StrC = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameE"
                cmbLimit1.ValueMember = "Cmb5Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                cmbLimit2.DisplayMember = "Cmb5NameE"
                cmbLimit2.ValueMember = "Cmb5Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
            ElseIf cmbGroup.Value = 6 Then
                Str1 = "PNM_Cmb6"
                StrC = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameE"
                cmbLimit1.ValueMember = "Cmb6Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                cmbLimit2.DisplayMember = "Cmb6NameE"
                cmbLimit2.ValueMember = "Cmb6Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"

            ElseIf cmbGroup.Value = 7 Then
                Str1 = "PNM_Position"
                StrC = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameE"
                cmbLimit1.ValueMember = "PositionCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                cmbLimit2.DisplayMember = "PositionNameE"
                cmbLimit2.ValueMember = "PositionCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
            ElseIf cmbGroup.Value = 8 Then
                Str1 = "PNM_Level"
                StrC = "LevelCode"
                cmbLimit1.DisplayMember = "LevelE"
                cmbLimit1.ValueMember = "LevelCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                cmbLimit2.DisplayMember = "LevelE"
                cmbLimit2.ValueMember = "LevelCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
            ElseIf cmbGroup.Value = 9 Then
                Str1 = "PNM_Contract"
                StrC = "ContractID"
                cmbLimit1.DisplayMember = "ContractE"
                cmbLimit1.ValueMember = "ContractID"

                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                cmbLimit2.DisplayMember = "ContractE"
                cmbLimit2.ValueMember = "ContractID"

                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
            ElseIf cmbGroup.Value = 10 Then
                Str1 = "PNM_EmpType"
                StrC = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameE"
                cmbLimit1.ValueMember = "EmpTypeCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                cmbLimit2.DisplayMember = "EmpTypeNameE"
                cmbLimit2.ValueMember = "EmpTypeCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
            ElseIf cmbGroup.Value = 11 Then
                Str1 = "PNM_TypeProcessSalary"
                StrC = "TypeProcessSalaryCode"
                cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End If
        Else
            ' This mirrors the English branch case for case. Only the name columns change, so
            ' adding a group means editing both branches.
            If cmbGroup.Value = 1 Then
                Str1 = "PNM_Cmb1"
                StrC = "Cmb1Code"
                cmbLimit1.DisplayMember = "Cmb1NameT"
                cmbLimit1.ValueMember = "Cmb1Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                cmbLimit2.DisplayMember = "Cmb1NameT"
                cmbLimit2.ValueMember = "Cmb1Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

            ElseIf cmbGroup.Value = 2 Then
                Str1 = "PNM_Cmb2"
                StrC = "Cmb2Code"
                cmbLimit1.DisplayMember = "Cmb2NameT"
                cmbLimit1.ValueMember = "Cmb2Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                cmbLimit2.DisplayMember = "Cmb2NameT"
                cmbLimit2.ValueMember = "Cmb2Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
            ElseIf cmbGroup.Value = 3 Then
                Str1 = "PNM_Cmb3"
                StrC = "Cmb3Code"
                cmbLimit1.DisplayMember = "Cmb3NameT"
                cmbLimit1.ValueMember = "Cmb3Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                cmbLimit2.DisplayMember = "Cmb3NameT"
                cmbLimit2.ValueMember = "Cmb3Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
            ElseIf cmbGroup.Value = 4 Then
                Str1 = "PNM_Cmb4"
                StrC = "Cmb4Code"
                cmbLimit1.DisplayMember = "Cmb4NameT"
                cmbLimit1.ValueMember = "Cmb4Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                cmbLimit2.DisplayMember = "Cmb4NameT"
                cmbLimit2.ValueMember = "Cmb4Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
            ElseIf cmbGroup.Value = 5 Then
                Str1 = "PNM_Cmb5"
                StrC = "Cmb5Code"
                cmbLimit1.DisplayMember = "Cmb5NameT"
                cmbLimit1.ValueMember = "Cmb5Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                cmbLimit2.DisplayMember = "Cmb5NameT"
                cmbLimit2.ValueMember = "Cmb5Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
            ElseIf cmbGroup.Value = 6 Then
                Str1 = "PNM_Cmb6"
                StrC = "Cmb6Code"
                cmbLimit1.DisplayMember = "Cmb6NameT"
                cmbLimit1.ValueMember = "Cmb6Code"

                cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

                cmbLimit2.DisplayMember = "Cmb6NameT"
                cmbLimit2.ValueMember = "Cmb6Code"

                cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"

            ElseIf cmbGroup.Value = 7 Then
                Str1 = "PNM_Position"
                StrC = "PositionCode"
                cmbLimit1.DisplayMember = "PositionNameT"
                cmbLimit1.ValueMember = "PositionCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                cmbLimit2.DisplayMember = "PositionNameT"
                cmbLimit2.ValueMember = "PositionCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
            ElseIf cmbGroup.Value = 8 Then
                Str1 = "PNM_Level"
                StrC = "LevelCode"
                cmbLimit1.DisplayMember = "LevelT"
                cmbLimit1.ValueMember = "LevelCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                cmbLimit2.DisplayMember = "LevelT"
                cmbLimit2.ValueMember = "LevelCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
            ElseIf cmbGroup.Value = 9 Then
                Str1 = "PNM_Contract"
                StrC = "ContractID"
                cmbLimit1.DisplayMember = "ContractT"
                cmbLimit1.ValueMember = "ContractID"

                cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                cmbLimit2.DisplayMember = "ContractT"
                cmbLimit2.ValueMember = "ContractID"

                cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
            ElseIf cmbGroup.Value = 10 Then
                Str1 = "PNM_EmpType"
                StrC = "EmpTypeCode"
                cmbLimit1.DisplayMember = "EmpTypeNameT"
                cmbLimit1.ValueMember = "EmpTypeCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

                cmbLimit2.DisplayMember = "EmpTypeNameT"
                cmbLimit2.ValueMember = "EmpTypeCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
            ElseIf cmbGroup.Value = 11 Then
                Str1 = "PNM_TypeProcessSalary"
                StrC = "TypeProcessSalaryCode"
                cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                cmbLimit1.ValueMember = "TypeProcessSalaryCode"

                cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"

                cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                cmbLimit2.ValueMember = "TypeProcessSalaryCode"

                cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End If
        End If


        ' The table and column names come only from the fixed strings chosen above, never from
        ' user text. Sorting by the code column keeps both lists in code order.
        sqlStr = "Select * From " & Str1 & " order by " & StrC & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' When the lookup returns no rows, the combos keep their earlier binding, even though
        ' their display and value members were already switched.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then Exit Sub
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        ' Both combos bind to the same dataset table, so they always offer the same items.
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        ' Clicking a person combo checks the radio button, and that loads the person list.
        ' CheckedChanged fires only on a real change, so clicking again while it is already
        ' checked does not reload.
        rdiPersonCode.Checked = True
    End Sub

    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        rdiPersonCode.Checked = True
    End Sub

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            ' The month comes from the list position, not the text. Index 0 gives "01" and index
            ' 11 gives "12". The period text is padded the same way, so "1" becomes "01". The year
            ' is used as typed.
            TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
            TY = Trim(cmbYear.Text)

            ' The payment list for the padded period is requested into dsPersonID through
            ' daPersonID, and the result is read back from the "PersonPayment" table.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)

            ' With no payments, both person combos keep whatever source they had before.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Exit Sub
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Both conditions are always evaluated because this is And, not AndAlso. An override with
        ' no fund chosen stops before any table is touched, and btnOK stays disabled.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        Else
            ' This re-enables btnOK, which chkOvrPF disabled, once a fund is present.
            btnOK.Enabled = True
        End If


        ' The period is recomputed here in the same way as in person mode, so the calculation does
        ' not depend on the radio button having been used.
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        TY = Trim(cmbYear.Text)

        ' Both scratch tables are emptied first, so after each run they hold only this period and
        ' fund. They are shared database tables, not per-form data.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")
        ' This copies every E8 payment row for the period, but only for people linked to the
        ' selected fund in PRT_PFOvr. A person with two E8 rows gets two scratch rows. TM is built
        ' from an integer, so it needs no quote escaping.
        sqlStr = "  INSERT INTO PRT_TmpPF " & _
         " (PersonID, EPFAll ) " & _
         " select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & _
        TM & "'  and PayPeriod = '" & SqlText(TP) & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' This is the employer counterpart: it copies the A22 payment rows for the same period and
        ' fund into PRT_TmpPFCom.
        sqlStr = "  INSERT INTO PRT_TmpPFCom " & _
         " (PersonID, CPFAll ) " & _
         " select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & _
        TM & "'  and PayPeriod = '" & SqlText(TP) & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' Splits the fund total by the employee share. For example, EPFAll 1000, EPay 3 and PFPay
        ' 5 give EPF 600. Rows with a PFPay of zero are skipped and keep EPF unset. Rows
        ' whose person has no PRT_DataPay or fund link keep EPF unset.
        sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Same split for the employer side. For example, CPFAll 800, CPay 2 and PFCPay 4 give CPF
        ' 400.
        sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Unlike the scratch tables, this update is permanent. Every PRT_DataPay row of a person
        ' linked to the fund is stamped with that fund's id.
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlText(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' )  "

        cmdExecute(sqlStr)
        ' TmpPFName records which fund the last calculation ran for.
        TmpPFName = mccBankName.Value
        MsgBox("คำนวณเรียบร้อย")
    End Sub

    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        ' Ticking the override box forces the user to run Button5 before OK becomes available, and
        ' unticking it restores OK at once.
        If chkOvrPF.Checked = True Then
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked = False Then
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' This opens the shared report form modally. ChkForm is set to "AIA" before showing it.
        Dim vPFReport As New FrmReportPayroll
        ChkForm = "AIA"
        ' Formula slots 1 and 40 of the report control receive quoted text. Each single quote is
        ' doubled first, so a fund named O'Neil becomes 'O''Neil' inside the formula.
        vPFReport.cry1.Formulas(1) = "TXT_ReportName = '" & mccBankName.Text.Replace("'", "''") & "'"
        vPFReport.cry1.Formulas(40) = "PFCode = '" & txtComCode.Text.Replace("'", "''") & "'"
        ' The report form gets the selected fund's value (not its display text) through
        ' TmpPFNameRpt.
        vPFReport.TmpPFNameRpt = mccBankName.Value
        vPFReport.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        vPFReport.ShowDialog()
    End Sub

    Private Sub chkTxt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTxt.CheckedChanged
        ' chkTxt and chktxt62 drive the same panel and text boxes. The box changed last decides
        ' their state, so clearing one hides the panel even if the other is still checked.
        If chkTxt.Checked = True Then
            GroupBox3.Visible = True
            txtFileName.Enabled = True
            txtDrive.Enabled = True
        Else
            GroupBox3.Visible = False
            txtFileName.Enabled = False
            txtDrive.Enabled = False
        End If
    End Sub

    Private Sub chktxt62_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktxt62.CheckedChanged
        If chktxt62.Checked = True Then
            GroupBox3.Visible = True
            txtFileName.Enabled = True
            txtDrive.Enabled = True
        Else
            GroupBox3.Visible = False
            txtFileName.Enabled = False
            txtDrive.Enabled = False
        End If
    End Sub

    Private Sub chkpolicy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkpolicy.CheckedChanged
        ' The policy text box is shown only while its checkbox is ticked. Its text is kept when
        ' hidden.
        If chkpolicy.Checked = True Then
            txtpolicy.Visible = True
        Else
            txtpolicy.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Loads the rows of PRT_TmpSendPF for the current TY, TM and TP and the company into the
    ''' form's ds under "TempPF_Log". It relies on those period fields having been set already, for
    ''' example by Button5.
    ''' </summary>
    Sub getTempPF_Log()
        Dim ex As Exception
        Try
            ' On the first call the table does not exist yet, so Clear throws, and the error is
            ' ignored.
            ds.Tables("TempPF_Log").Clear()
        Catch ex
        End Try

        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & SqlText(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & SqlText(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Nothing and DBNull give an empty string.
    ''' Otherwise the value is converted with CStr and each quote is doubled, so A'B becomes A''B.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

End Class
