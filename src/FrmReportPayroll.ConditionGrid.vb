Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.Encoding

Imports Newtonsoft.Json

Imports System.Threading

Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security


Imports ClosedXML
Imports ClosedXML.Excel
Imports Utility
Imports Utility.DataGridHelper
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public WithEvents cry1 As AxCrystal.AxCrystalReport

#Region "Dim"

    Public Shared Function TrustAllCertificateCallback(ByVal sender As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, _
        ByVal errors As SslPolicyErrors) As Boolean
        Return errors = SslPolicyErrors.None
    End Function

    'run Invoke
    Public Function AddListBox(ByVal stateInfo As String) As Object
        If Me.InvokeRequired Then
            Me.Invoke(f, stateInfo)
        Else
            ListBox1.Items.Add("Thread : " & stateInfo & " time " & Now())
        End If

        Return Nothing
    End Function


    Private Sub ClearFormula()
        For i As Integer = 22 To 300
            cry1.Formulas(i) = ""
        Next
    End Sub

    Private Sub ClearFormulaSP()
        For i As Integer = 1 To 300
            cry1.Formulas(i) = ""
        Next
    End Sub

#End Region

#Region " สร้างหัวรายการ "

    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, _
  ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)

        Dim dr As DataRow
        Dim dt As New DataTable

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


    Sub col_Name()

        Dim dr As DataRow
        Dim dt As New DataTable

        dt.TableName = "Tcol"
        dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dt.Columns.Add(New DataColumn("ColumnCode", GetType(String)))
        dt.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(dt)


        If Lang = "E" Then
            If ChkCust = "brivino" Then

                Call Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.PersonCode ", " PNT_Person ", "'", "", 1)
            Else

                Call Col_NameDetail(1, "Employee code", " PNT_Person.PersonCode ", " PNT_Person.FNameE ", " PNT_Person ", "'", "", 1)
            End If
            Call Col_NameDetail(2, LabelE(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameE ", "", "'", "", 2)
            Call Col_NameDetail(3, LabelE(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameE ", "", "'", "", 3)
            Call Col_NameDetail(4, LabelE(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameE ", "", "'", "", 4)
            Call Col_NameDetail(5, LabelE(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameE ", "", "'", "", 5)
            Call Col_NameDetail(6, LabelE(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameE ", "", "'", "", 6)
            Call Col_NameDetail(7, LabelE(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameE ", "", "'", "", 7)
            Call Col_NameDetail(8, "Position", " PNM_Position.PositionCode ", " PNM_Position.PositionNameE ", "", "'", "", 8)

            If ChkCust = "van" Then
                Call Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameT ", " PRM_BankName.BankNameCode ", "", "'", "", 9)

                Call Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeNameT ", " PNM_EmpType.EmpTypeCode ", "", "'", "", 10)
                Call Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeNameT ", " PRM_PayType.PayTypeID ", "", "'", "", 11)
                Call Col_NameDetail(12, "กลุ่มค่าใช้จ่าย", " PRM_CostCenter.CostCenterNameT ", " PRM_CostCenter.CostcenterCode ", "", "'", "", 12)
            Else

                Call Col_NameDetail(9, "BankName", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameE ", "", "'", "", 9)
                Call Col_NameDetail(10, "Employee Type", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameE ", "", "'", "", 10)
                Call Col_NameDetail(11, "Pay Type", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameE ", "", "'", "", 11)
                If Ck_TypeProgram_Eco = 3 Then
                Else
                    Call Col_NameDetail(12, "Cost Center", " PRM_CostCenter.CostcenterCode ", " PRM_CostCenter.CostCenterNameE ", "", "'", "", 12)
                End If
            End If

        Else
            If ChkCust = "brivino" Then

                Call Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.PersonCode ", " PNT_Person ", "'", "", 1)
            Else
                Call Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.FNameT ", " PNT_Person ", "'", "", 1)
            End If

            Call Col_NameDetail(2, LabelT(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameT ", "", "'", "", 2)
            Call Col_NameDetail(3, LabelT(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameT ", "", "'", "", 3)
            Call Col_NameDetail(4, LabelT(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameT ", "", "'", "", 4)
            Call Col_NameDetail(5, LabelT(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameT ", "", "'", "", 5)
            Call Col_NameDetail(6, LabelT(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameT ", "", "'", "", 6)
            Call Col_NameDetail(7, LabelT(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameT ", "", "'", "", 7)
            Call Col_NameDetail(8, "ตำแหน่ง", " PNM_Position.PositionCode ", " PNM_Position.PositionNameT ", "", "'", "", 8)

            If ChkCust = "van" Then
                Call Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameT ", " PRM_BankName.BankNameCode ", "", "'", "", 9)
                Call Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeNameT ", " PNM_EmpType.EmpTypeCode ", "", "'", "", 10)
                Call Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeNameT ", " PRM_PayType.PayTypeID ", "", "'", "", 11)
                Call Col_NameDetail(12, "กลุ่มค่าใช้จ่าย", " PRM_CostCenter.CostCenterNameT ", " PRM_CostCenter.CostcenterCode ", "", "'", "", 12)
            Else
                Call Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameT ", "", "'", "", 9)
                Call Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameT ", "", "'", "", 10)
                Call Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameT ", "", "'", "", 11)
                If Ck_TypeProgram_Eco = 3 Then

                Else
                    Call Col_NameDetail(12, "กลุ่มค่าใช้จ่าย", " PRM_CostCenter.CostcenterCode ", " PRM_CostCenter.CostCenterNameT ", "", "'", "", 12)
                End If
            End If
        End If


        gexLoanDetail.DropDowns(0).SetDataBinding(ds_, "Tcol")

    End Sub

    Sub NewTable()

        Dim dt As New DataTable

        dt.TableName = "TmpSelect"
        dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dt.Columns(0).AutoIncrement = True
        dt.Columns(0).AutoIncrementStep = 1
        dt.Columns(0).AutoIncrementSeed = 1
        dt.Columns.Add(New DataColumn("Col", GetType(Long)))
        dt.Columns.Add(New DataColumn("Select1", GetType(String)))
        dt.Columns.Add(New DataColumn("Select2", GetType(String)))
        dt.Columns.Add(New DataColumn("Begin", GetType(String)))
        dt.Columns.Add(New DataColumn("End", GetType(String)))
        ds_.Tables.Add(dt)

        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")

        col_Name()


    End Sub

#End Region

#Region " Load "

    Private Sub BranchPF()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBranchPF.GetDataset(dsBranchPF, sqlStr, "TBranchPF")

        If dsBranchPF.Tables("TBranchPF").Rows.Count = 0 Then

        Else
            mccBankName.DataBindings.Clear()
            mccBankName.SetDataBinding(dsBranchPF, "TBranchPF")
        End If
    End Sub
#End Region

#Region " ค้นหาคอลัมน์ "

    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        If ChkCust = "zalvotra" And rpt_Name = "รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท" Then
            If Trim(gexLoanDetail.GetValue(0) & "") = "" Then Exit Sub
            Select Case e.Column.Index
                Case 2, 3

                    Call get_Col_AllCom(CInt(gexLoanDetail.GetValue(0)))

            End Select
        Else
            If Trim(gexLoanDetail.GetValue(0) & "") = "" Then Exit Sub
            Select Case e.Column.Index
                Case 2, 3

                    Call get_Col(CInt(gexLoanDetail.GetValue(0)))

            End Select
        End If

    End Sub

    Sub get_Col(ByVal i As Integer)

        Dim StrF As String = "      PNT_Person INNER JOIN                              PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        Dim StrW As String = " Where  " & WhereUser & " and  pnt_person.CompanyID = " & CompanyID & " "

        If ck(i) = False Then
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode , " & " " _
            & S_W(i, 0) & " as Tname " _
            & "FROM  " & StrF & " " & StrW & "   " _
            & "order by  " & S_W(i, 4)

            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)

            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        Else
            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
        End If
    End Sub

    Sub get_Col_AllCom(ByVal i As Integer)

        Dim StrF As String = "      PNT_Person INNER JOIN                              PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        Dim StrW As String = " Where  " & WhereUser

        If ck(i) = False Then
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode , " & " " _
            & S_W(i, 0) & " as Tname " _
            & "FROM  " & StrF & " " & StrW & "   " _
            & "order by  " & S_W(i, 4)

            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)

            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        Else
            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
        End If
    End Sub
#End Region

#Region " dds เงื่อนไข "

    Function _Wh() As String
        Dim ss As String

        Dim TmpWhere As String = ""
        chkvan = ""
        mit = 0

        For Each dr As DataRow In ds_.Tables("TmpSelect").Rows

            If dr("P_ID") = 1 Then
                ss = S_W(dr("col"), 4) & Ckcol(dr)
            Else
                If ss = "" Then
                    ss = S_W(dr("col"), 4) & Ckcol(dr)
                Else
                    If dr("Select1") & "" = "" Then
                        ss = ss & "  and  " & S_W(dr("col"), 4) & Ckcol(dr)
                    Else
                        ss = ss & " " & dr("Select1") & " " & S_W(dr("col"), 4) & Ckcol(dr)
                    End If
                End If
            End If
            mit = mit + 1
        Next

        If ss <> "" Then
            TmpWhere = " and ( " & ss & " )"
        End If
        Return TmpWhere
    End Function

    Function Ckcol(ByVal dr As DataRow) As String

        Dim _Str As String
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            _Str = " Between " & QuoteValue(dr, dr("Begin")) & " And  " & QuoteValue(dr, dr("End"))
            chkvan = chkvan & "  " & dr("Begin") & " ถึง " & dr("End")
        Else
            If dr("Select2") & "" = "" Then
                _Str = " = " & QuoteValue(dr, dr("Begin"))
                chkvan = chkvan & dr("Begin")
                CkGroup = dr("Begin") & ""
            Else
                _Str = dr("Select2") & " " & QuoteValue(dr, dr("Begin"))
                chkvan = chkvan & dr("Begin")
                CkGroup = dr("Begin") & ""
            End If
        End If
        Ckcol = _Str
    End Function

    Private Function QuoteValue(ByVal dr As DataRow, ByVal value As Object) As String
        Dim q As String = S_W(dr("col"), 2) & ""
        Dim s As String = value & ""
        If q <> "" Then s = s.Replace(q, q & q)
        Return q & s & q
    End Function

#End Region

    Sub Load_DataSelect()
        Call LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)

        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
        Try
            mcc_GroupReport.Value = ds_Table.Tables("PRM_GroupReport").Rows(0).Item("ID_GroupReport")
        Catch ex As Exception

        End Try
        If Lang = "E" Or _TorE = "E" Then
            mcc_GroupReport.DisplayMember = "P_Name"
        End If
    End Sub

End Class
