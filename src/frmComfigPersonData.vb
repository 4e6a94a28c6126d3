' Sets up a settings form where one choice in ComboBox1 decides which payroll field is being
' edited and which input control is shown for it. TypeSelect is the core: for each ComboBox1 index
' it stores a table-qualified column fragment in TmpType, shows exactly one kind of value input
' (fixed choice list, free text, or a multi-column picker), sets the button and label states, and
' fills the Arr array with the choices that cbbTypeSelect should offer. After the Select Case,
' TypeSelect loads the non-empty entries of Arr into cbbTypeSelect. Several branches compare
' ChkCust with customer codes, which changes the column, the choices or the extra controls.
' ShowCmb1 and ShowCmb2 bind both the From and To pickers to the Cmb1 or Cmb2 table in the
' DataSet, with captions in the language chosen by Lang. Option Compare Text makes every string
' comparison here case-insensitive, including the ChkCust and Lang checks.
Option Compare Text
Imports System.Data.SqlClient



Partial Public Class frmComfigPersonData
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents mcctblLabel As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' mccTo and mccFrom are always bound together by ShowCmb1 and ShowCmb2, to the same table and
    ''' with the same column layout, so the pair can pick the two ends of a code range.
    ''' </summary>
    Friend WithEvents mccTo As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccFrom As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' cbbTypeSelect offers the fixed choices that TypeSelect builds from Arr. It is refilled on
    ''' every call, so its items always belong to the current ComboBox1 selection.
    ''' </summary>
    Friend WithEvents cbbTypeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents mccBank As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCompany As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCostcenter As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents mccPFBranch As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Must be filled before ShowCmb1 or ShowCmb2 runs, and must hold a table named Cmb1 or Cmb2
    ''' with code, Thai name and English name columns. A Nothing value here throws as soon as either
    ''' method reads ds.Tables.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds a column reference such as " PRT_DataPay.ChkTax ", padded with spaces on most
    ''' branches, for the field that ComboBox1 selects. One branch stores a comparison instead of a
    ''' bare column. Branches that do not assign it leave the previous selection's value in place.
    ''' </summary>
    Dim TmpType As String

    ''' <summary>
    ''' Sets the form's layout for the current ComboBox1 index. Each branch sets the visibility of
    ''' every value input again, so the result depends only on the new index (and ChkCust), not on
    ''' what was shown before, apart from TmpType, Panel2 and GroupBox4 on some paths.
    ''' </summary>
    Private Sub TypeSelect()
        ' VB's Arr(10) declares indexes 0 to 10, which is eleven slots. Branches fill them from 0
        ' upward with no gaps, because the fill loop below stops at the first empty slot.
        Dim Arr(10) As String
        ' If SelectedIndex is -1 or above 22, no Case runs. Visibility and TmpType stay as they
        ' were, Arr stays empty, and cbbTypeSelect is still cleared below.
        Select Case ComboBox1.SelectedIndex
            ' Case 0 sets Button1.Enabled only once, to True, so it ends enabled. Many later cases
            ' set it True and then False, and the last assignment decides the state.
            Case 0 'ChkTax
                TmpType = " PRT_DataPay.ChkTax "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "ไม่คิดภาษี"
                Arr(1) = "คิดภาษี"
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False

            ' Besides its five choices, this case is the only branch that hides Button8
            ' unconditionally.
            Case 1 'TaxTypeID
                TmpType = " PRT_DataPay.TaxTypeID "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "หัก ณ ที่จ่าย"
                Arr(1) = "เฉลี่ย"
                Arr(2) = "สะสม"
                Arr(3) = "คงที่"
                Arr(4) = "ร้อยละ"
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button8.Visible = False
                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                ' This later assignment overrides the True above, so Button1 ends disabled for
                ' this case.
                Button1.Enabled = False
            Case 2 'ChkSSF
                TmpType = " PRT_DataPay.ChkSSF "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "ไม่คิดประกันสังคม"
                Arr(1) = "คิดประกันสังคม"
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 3 'ChkPF
                TmpType = " PRT_DataPay.ChkPF "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "ไม่คิดกองทุน"
                Arr(1) = "คิดกองทุน"
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' The choice order puts the service-time based option at index 0, so selecting index 0
            ' after the fill below defaults the list to it.
            Case 4 'PFComCal
                TmpType = " PRT_DataPay.PFComCal "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "คิดจากอายุงาน"
                Arr(1) = "คำนวนแต่ละคน"

                ' Because of Option Compare Text, this equality ignores letter case. The rate box
                ' is hidden only for that one customer code and shown for all others.
                Dim TmpCust As String = ChkCust
                If TmpCust = "telromex" Then

                    txtRate.Visible = False

                Else
                    txtRate.Visible = True
                End If

                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' Same choices and the same customer-dependent rate box as case 4, but for the
            ' employee-side column instead of the company-side one.
            Case 5 'PFEmpCal
                TmpType = " PRT_DataPay.PFEmpCal "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "คิดจากอายุงาน"
                Arr(1) = "คำนวนแต่ละคน"

                Dim TmpCust As String = ChkCust
                If TmpCust = "telromex" Then

                    txtRate.Visible = False

                Else
                    txtRate.Visible = True
                End If




                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False

            ' Cases that show TextBox1 leave Arr empty, so cbbTypeSelect ends with no items and
            ' its text is cleared after the Select.
            Case 6 'หักงาน
                TmpType = " PRT_DataPay.MonthProcess "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False


                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 7 'หักงานชั่วโมง
                TmpType = " PRT_DataPay.HourMProcess"

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False


                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 8 'PayTypeID
                TmpType = " PRT_DataPay.PayTypeID"

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = True
                TextBox1.Visible = False

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False

                Arr(0) = "เงินสด"
                Arr(1) = "เข้าธนาคาร"
                Arr(2) = "เช็ค"
                Arr(3) = "ระงับจ่าย"

                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' The bank picker replaces both the choice list and the text box here. Unlike its
            ' neighbours, this case assigns Button1.Enabled only once, to False.
            Case 9 'BankNameID
                TmpType = " PRT_DataPay.BankNameID"

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = False

                mccBank.Visible = True
                mccPFBranch.Visible = False
                mccCompany.Visible = False


                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' This case alone enables GroupBox2, and it does not assign TmpType, so TmpType keeps
            ' the column from whichever case was selected before.
            Case 10 'Cmb1
                GroupBox2.Enabled = True
                cbbTypeSelect.Visible = False
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False
                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 11
                TmpType = " PRT_DataPay.MonthProcessOT "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 12
                TmpType = " PRT_DataPay.HourMProcessOT "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 13
                TmpType = " PRT_DataPay.BranchSSFID "

                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' This case targets a column on the PNT_Person table, while the other cases use the
            ' pay-data table.
            Case 14
                TmpType = " PNT_Person.CompanyID "


                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = False

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = True
                txtRate.Visible = False
                mccCostcenter.Visible = False


                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False

            Case 15
                TmpType = " Prt_DataPay.BranchPFID "


                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = False

                mccBank.Visible = False
                mccPFBranch.Visible = True
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False

                ' For this one customer code, the branch-picker is hidden again and Panel2,
                ' Button8 and GroupBox4 are shown instead. Arr stays empty here, so the block
                ' after the Select that hides Button8 does not run for this case.
                Dim TmpCust As String = ChkCust
                If TmpCust = "telromex" Then
                    mccPFBranch.Visible = False
                    Panel2.Visible = True
                    Button8.Visible = True
                    GroupBox4.Enabled = True
                End If

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False

            Case 16
                TmpType = " PRT_DataPay.BranchTaxID "


                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = True

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                txtRate.Visible = False
                mccCostcenter.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            Case 17
                TmpType = " PRT_DataPay.CostCenterID"


                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False

                TextBox1.Visible = False

                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                mccCostcenter.Visible = True
                txtRate.Visible = False

                Button10.Visible = False

                Button1.Enabled = True


                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False


                Button1.Enabled = False
            ' The meaning of index 18 depends on the customer. Two codes select TaxMode with a
            ' two-choice list (the padding and second label differ slightly), and one code selects
            ' a free-text ShareType field.
            Case 18
                If ChkCust = "dorbenor" Then
                    TmpType = " PRT_DataPay.TaxMode"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = True
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False

                    Arr(0) = "พนักงานจ่ายภาษี"
                    Arr(1) = "บริษัทจ่าย"
                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False
                ElseIf ChkCust = "Transition" Then
                    TmpType = " PRT_DataPay.ShareType"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    mccCostcenter.Visible = False
                    txtRate.Visible = False
                    ' TextBox1 is set False and then True a few lines earlier; the later
                    ' assignment wins, so the text box is visible.
                    TextBox1.Visible = True
                    Button10.Visible = False
                Else
                    TmpType = " PRT_DataPay.TaxMode "
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = True
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False

                    Arr(0) = "พนักงานจ่ายภาษี"
                    Arr(1) = "บริษัทจ่ายภาษี"
                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False

                    Button1.Enabled = True
                End If
                ' Runs after whichever branch was taken, so index 18 always ends with Button1
                ' enabled and the three labels hidden.
                Button1.Enabled = True
                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False
            Case 19
                ' This is the only place Button10 is made visible. No choice list or text box is
                ' shown, so the branch leaves only Button10 as the input.
                If ChkCust = "dorbenor" Then
                    TmpType = " PRT_DataPay.TaxMode"
                    Button10.Visible = True

                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    txtRate.Visible = False
                    mccCostcenter.Visible = False


                    Button1.Enabled = False
                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False
                ElseIf ChkCust = "Transition" Then
                    ' This uses the same column and control layout as the case 21 branch for this
                    ' customer code. Index 21 only takes this path when ChkCust matches that code.
                    TmpType = " PRT_DataPay.ShareEPer"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    mccCostcenter.Visible = False
                    txtRate.Visible = False
                    TextBox1.Visible = True
                    Button10.Visible = False
                    Button1.Enabled = True
                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False
                Else
                    ' Unlike the other branches, this stores a comparison rather than a bare
                    ' column. It is also the only branch that shows Label16, Label17 and Label18.
                    TmpType = "  PRT_DataPay.ChildNOStudy = 0 " ' จำนวนลูกเรียนมหาลัย

                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False

                    Button1.Enabled = True
                    Label16.Visible = True
                    Label17.Visible = True
                    Label18.Visible = True
                    Button1.Enabled = False
                End If

            Case 20 'ประกันสงเคราะห์
                ' For one customer code, index 20 is a fund on/off choice on the chksaving column.
                ' For another it is a free-text share field. Otherwise it is a two-choice flag on
                ' the Chk20 column.
                If ChkCust = "zalnorex" Then
                    TmpType = " PRT_DataPay.chksaving"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = True
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False

                    Arr(0) = "ไม่คิดกองทุนสงเคราะห์"
                    Arr(1) = "คิดกองทุนสงเคราะห์"
                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False

                    Button1.Enabled = True
                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False


                    Button1.Enabled = False
                ElseIf ChkCust = "Transition" Then
                    ' This branch sets no label visibility, so Label16 to Label18 keep the state
                    ' they had from the previous selection.
                    TmpType = " PRT_DataPay.ShareCPer"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    mccCostcenter.Visible = False
                    txtRate.Visible = False
                    TextBox1.Visible = True
                    Button10.Visible = False
                    Button1.Enabled = True
                Else
                    TmpType = " PRT_DataPay.Chk20 " 'แสดง boolean ให้เลือก คิดกท.20 ไม่คิดกท.20
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = True
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False

                    Arr(0) = "ไม่คิดกท.20"
                    Arr(1) = "คิดกท.20"

                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False

                    Button1.Enabled = True


                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False


                    Button1.Enabled = False
                End If

            ' The free-text ShareEPer column for this customer appears both here and under index
            ' 19. Other customers get a free-text OT6 field with Button1 disabled.
            Case 21
                If ChkCust = "Transition" Then
                    TmpType = " PRT_DataPay.ShareEPer"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = False
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    mccCostcenter.Visible = False
                    txtRate.Visible = False
                    TextBox1.Visible = True
                    Button10.Visible = False
                    Button1.Enabled = True
                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False
                Else
                    TmpType = " PRT_DataPay.OT6"
                    GroupBox2.Enabled = False
                    cbbTypeSelect.Visible = False
                    TextBox1.Visible = True
                    mccBank.Visible = False
                    mccPFBranch.Visible = False
                    mccCompany.Visible = False
                    txtRate.Visible = False
                    mccCostcenter.Visible = False

                    Button10.Visible = False

                    Button1.Enabled = True
                    Label16.Visible = False
                    Label17.Visible = False
                    Label18.Visible = False


                    Button1.Enabled = False
                End If
            ' Index 22 does not check ChkCust. It always selects the free-text ShareCPer column
            ' with Button1 enabled, the same layout as the index 20 branch for one customer.
            Case 22
                TmpType = " PRT_DataPay.ShareCPer"
                GroupBox2.Enabled = False
                cbbTypeSelect.Visible = False
                TextBox1.Visible = False
                mccBank.Visible = False
                mccPFBranch.Visible = False
                mccCompany.Visible = False
                mccCostcenter.Visible = False
                txtRate.Visible = False
                TextBox1.Visible = True
                Button10.Visible = False
                Button1.Enabled = True
                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False
        End Select
        ' Clearing first means no choices are carried over from the previous selection, even when
        ' the new case shows no list at all.
        cbbTypeSelect.Items.Clear()
        With cbbTypeSelect.Items
            For cout As Integer = 0 To Arr.Length - 1
                ' Unused slots of Arr are Nothing, and Nothing & "" gives "", so the first
                ' unfilled slot ends the loop. For example, case 1 fills Arr(0) to Arr(4), adds
                ' five items, and stops at Arr(5).
                If Trim(Arr(cout) & "") = "" Then Exit For
                .Add(Arr(cout))
            Next
        End With
        ' An empty list means the current case uses another input. Otherwise index 0 is
        ' preselected, so the list never shows a blank value, and the assignment raises
        ' cbbTypeSelect's SelectedIndexChanged event.
        If cbbTypeSelect.Items.Count = 0 Then
            cbbTypeSelect.Text = ""
        Else
            cbbTypeSelect.SelectedIndex = 0
            ' Whenever a choice list is shown for this customer code, this undoes the Button8 and
            ' GroupBox4 state that case 15 turns on, so those controls do not stay active after
            ' the user moves to a list-based field.
            Dim TmpCust As String = ChkCust
            If TmpCust = "telromex" Then
                Button8.Visible = False
                GroupBox4.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' It rebuilds the inputs on every change of setting.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TypeSelect()
    End Sub

    ''' <summary>
    ''' Binds both range pickers to ds.Tables("Cmb1"). The drop-down must already have at least
    ''' three columns, because Columns(0) to Columns(2) are set directly. Each caption is the
    ''' current mcctblLabel text plus a code, Thai or English suffix.
    ''' </summary>
    Private Sub ShowCmb1()
        ' Only the language of the shown name and the caption suffixes changes with Lang.
        ' ValueMember is cmb1Code in both modes, so the selected value is the same code either
        ' way. With Option Compare Text, "e" also selects English.
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb1NameE"
                .ValueMember = "cmb1Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)"
                .DropDownList.Columns(0).DataMember = "cmb1Code"
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb1NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb1NameE"
                ' The column mappings and members are all set before the table is attached, so the
                ' grid columns already point at cmb1Code, cmb1NameT and cmb1NameE when the rows
                ' arrive.
                .DataSource = ds.Tables("Cmb1")
            End With
            With mccTo
                .DisplayMember = "cmb1NameE"
                .ValueMember = "cmb1Code"

                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)"
                .DropDownList.Columns(0).DataMember = "cmb1Code"
                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb1NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb1NameE"
                .DataSource = ds.Tables("Cmb1")
            End With
        Else
            With mccFrom
                .DisplayMember = "cmb1NameT"
                .ValueMember = "cmb1Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)"

                .DropDownList.Columns(0).DataMember = "cmb1Code"

                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb1NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb1NameE"
                .DataSource = ds.Tables("Cmb1")
            End With


            With mccTo
                .DisplayMember = "cmb1NameT"
                .ValueMember = "cmb1Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)"
                .DropDownList.Columns(0).DataMember = "cmb1Code"

                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb1NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb1NameE"
                .DataSource = ds.Tables("Cmb1")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same binding as ShowCmb1 but for ds.Tables("Cmb2") and its cmb2-prefixed columns. The same
    ''' needs apply: the table must exist in ds, and the drop-down must have three columns.
    ''' </summary>
    Private Sub ShowCmb2()
        ' As in ShowCmb1, the value stays cmb2Code in both languages. Only DisplayMember and the
        ' caption suffixes follow Lang.
        If Lang = "E" Then
            With mccFrom
                .DisplayMember = "cmb2NameE"
                .ValueMember = "cmb2Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)"
                .DropDownList.Columns(0).DataMember = "cmb2Code"

                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb2NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb2NameE"
                .DataSource = ds.Tables("Cmb2")
            End With
            With mccTo
                .DisplayMember = "cmb2NameE"
                .ValueMember = "cmb2Code"


                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(Code)"
                .DropDownList.Columns(0).DataMember = "cmb2Code"

                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(Thai)"
                .DropDownList.Columns(1).DataMember = "cmb2NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(Eng)"
                .DropDownList.Columns(2).DataMember = "cmb2NameE"
                .DataSource = ds.Tables("Cmb2")
            End With
        Else
            With mccFrom
                .DisplayMember = "cmb2NameT"
                .ValueMember = "cmb2Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)"
                .DropDownList.Columns(0).DataMember = "cmb2Code"


                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb2NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb2NameE"
                .DataSource = ds.Tables("Cmb2")
            End With

            With mccTo
                .DisplayMember = "cmb2NameT"
                .ValueMember = "cmb2Code"
                .DropDownList.Columns(0).Caption = mcctblLabel.Text & "(รหัส)"
                .DropDownList.Columns(0).DataMember = "cmb2Code"

                .DropDownList.Columns(1).Caption = mcctblLabel.Text & "(ไทย)"
                .DropDownList.Columns(1).DataMember = "cmb2NameT"
                .DropDownList.Columns(2).Caption = mcctblLabel.Text & "(อังกฤษ)"
                .DropDownList.Columns(2).DataMember = "cmb2NameE"
                .DataSource = ds.Tables("Cmb2")
            End With
        End If
    End Sub


End Class
