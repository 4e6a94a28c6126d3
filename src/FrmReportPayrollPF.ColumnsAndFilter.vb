Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ClosedXML.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox

    Dim da As Mydata
    Dim ds As DataSet

    Dim LoadTableMaster As ConnLoadTableMaster
    Dim ds_Table As DataSet
    Dim da_Table As Mydata
    Dim dr As DataRow
    Public ds_ As DataSet
    Public ck() As Boolean
    Dim S_W(,) As String
    Dim CkGroup As String

    Public Sub RptPayrollReportSite()


    End Sub

    Public Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)

        Dim dr As DataRow
        Dim dtb As New DataTable

        dr = ds_.Tables("Tcol").NewRow

        dr("P_ID") = TmpFid
        dr("ColumnName") = TmpFName

        ds_.Tables("Tcol").Rows.Add(dr)

        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode

    End Sub

    Public Sub col_Name()
        Dim dr As DataRow
        Dim dtb As New DataTable
        Dim I As Integer

        dtb.TableName = "Tcol"

        dtb.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dtb.Columns.Add(New DataColumn("ColumnCode", GetType(String)))
        dtb.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(dtb)


        Col_NameDetail("1", "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.PersonCode ", " PNT_Person ", "'", "", 1)
        Col_NameDetail("2", LabelT(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameT ", "", "'", "", 2)
        Col_NameDetail("3", LabelT(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameT ", "", "'", "", 3)
        Col_NameDetail("4", LabelT(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameT ", "", "'", "", 4)
        Col_NameDetail("5", LabelT(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameT ", "", "'", "", 5)
        Col_NameDetail("6", LabelT(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameT ", "", "'", "", 6)
        Col_NameDetail("7", LabelT(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameT ", "", "'", "", 7)
        Col_NameDetail("8", "ตำแหน่ง", " PNM_Position.PositionCode ", " PNM_Position.PositionNameT ", "", "'", "", 8)
        Col_NameDetail("9", "ชื่อธนาคาร", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameT ", "", "'", "", 9)
        Col_NameDetail("10", "ประเภทพนักงาน", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameT ", "", "'", "", 10)
        Col_NameDetail("11", "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameT ", "", "'", "", 11)

        DirectCast(gexLoanDetail.DropDowns(0), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_, "Tcol")

    End Sub


    Public Sub NewTable()
        Dim dtb As New DataTable

        dtb.TableName = "TmpSelect"

        dtb.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dtb.Columns(0).AutoIncrement = True
        dtb.Columns(0).AutoIncrementStep = 1
        dtb.Columns(0).AutoIncrementSeed = 1

        dtb.Columns.Add(New DataColumn("Col", GetType(Long)))
        dtb.Columns.Add(New DataColumn("Select1", GetType(String)))
        dtb.Columns.Add(New DataColumn("Select2", GetType(String)))
        dtb.Columns.Add(New DataColumn("Begin", GetType(String)))
        dtb.Columns.Add(New DataColumn("End", GetType(String)))


        ds_.Tables.Add(dtb)

        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")

        col_Name()
    End Sub

    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        Select Case Trim(gexLoanDetail.GetValue(0) & "")
            Case ""
            Case Else
                Select Case e.Column.Index
                    Case 2, 3
                        Call get_Col(gexLoanDetail.GetValue(0))
                End Select
        End Select

    End Sub


    Public Sub get_Col(ByVal i As Integer)

        Dim Tname As String = " PNT_Person,PRT_DataPay , PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_Position   , PRM_BankName ,PNM_EmpType , PRM_PayType "
        Dim WTname As String = " where PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                               " and  PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                               " and PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                               " and  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                               " and PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                               " and PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                               " and  PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID " & _
                               " and PNT_Person.PositionID = PNM_Position.PositionID and PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
                               " and PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID and PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                               " "
        If ck(i) = False Then
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode ,  " & S_W(i, 0) & " as Tname FROM  " & Tname & " " & WTname & "   order by  " & S_W(i, 4) & ""
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

            DirectCast(gexLoanDetail.DropDowns(1), Control).DataBindings.Clear()
            DirectCast(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)


            DirectCast(gexLoanDetail.DropDowns(2), Control).DataBindings.Clear()
            DirectCast(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)


            ck(i) = True
        Else
            DirectCast(gexLoanDetail.DropDowns(1), Control).DataBindings.Clear()
            DirectCast(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            DirectCast(gexLoanDetail.DropDowns(2), Control).DataBindings.Clear()
            DirectCast(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
        End If

    End Sub

    Public Function _Wh() As String
        Dim TmpWhere As String = ""
        Dim TTmpWhere As String
        For Each dr As DataRow In ds_.Tables("TmpSelect").Rows

            If dr("P_ID") = 1 Then
                TTmpWhere = S_W(dr("col"), 4) & Ckcol(dr)
            ElseIf TTmpWhere = "" Then
                TTmpWhere = S_W(dr("col"), 4) & Ckcol(dr)
            ElseIf dr("Select1") & "" = "" Then
                TTmpWhere = TTmpWhere & "  and  " & S_W(dr("col"), 4) & Ckcol(dr)
            Else
                TTmpWhere = TTmpWhere & " " & dr("Select1") & " " & S_W(dr("col"), 4) & Ckcol(dr)
            End If
        Next

        If TTmpWhere <> "" Then
            TmpWhere = " and ( " & TTmpWhere & " )"
        End If
        Return TmpWhere
    End Function


    Public Function Ckcol(ByVal dr As DataRow) As String
        Dim TmpWhere As String
        Dim TmpVal As Object = dr("Begin")
        If TmpVal & "" = "" Then TmpVal = dr("End")
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            TmpWhere = " Between " & SqlLiteral(S_W(dr("col"), 2), dr("Begin")) & " And  " & SqlLiteral(S_W(dr("col"), 2), dr("End"))
        ElseIf dr("Select2") & "" = "" Then
            TmpWhere = " = " & SqlLiteral(S_W(dr("col"), 2), TmpVal)
            CkGroup = TmpVal & ""
        Else
            TmpWhere = dr("Select2") & " " & SqlLiteral(S_W(dr("col"), 2), TmpVal)
            CkGroup = TmpVal & ""
        End If
        Return TmpWhere
    End Function

    Private Function SqlLiteral(ByVal delim As String, ByVal value As Object) As String
        Dim text As String = CStr(value & "")
        Return delim & text.Replace("'", "''") & delim
    End Function

    Public Sub Load_DataSelect()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
    End Sub

    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
    End Sub

End Class
