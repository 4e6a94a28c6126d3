Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports Janus.Windows.GridEX
Imports System.Windows.Forms
Imports System.Data
Imports System.IO.File
Imports System.Windows.Forms.HtmlDocument

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMZero As System.Windows.Forms.CheckBox

#Region "Constant Variable"
    Dim GroupOrderby() As String

#End Region
#Region "Function"

#Region "Export Excel INCOME ZONE A "
    Private Sub ExportExcel_NetPay()
        Dim _CntR As Integer
        Dim DatasetExcel As New DataSet
        Dim MyTable As New Mydata(adoConn)
        Dim DatasetTable As New DataSet
        Dim MyTab As New Mydata(adoConn)
        Dim DatasetPerson As New DataSet
        Dim MyPerson As New Mydata(adoConn)
        Dim I As Integer
        Dim C As Integer
        Dim R As DataRow
        Dim Dv As DataView

        Dim _rng As Microsoft.Office.Interop.Excel.Range
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim Sum(2) As Long
        Dim RowFill As Integer
        Dim Money As String
        Dim SumNet As Double
        Dim ElementText As String
        Dim wAmount As String
        Dim wAmountN As String
        Dim sql As String


        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        ElementText = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            ElementText &= "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            ElementText &= "," & GroupOrderby(3) & ""
        End If
        ElementText = ElementText.TrimStart(","c)
        If Not ElementText = "" Then
            GroupOrderby(1) = " Order by  " & ElementText & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        If Not MccMonth2.Text = "" Then
            Money = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  " & _
                   "and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0").Replace("'", "''") & "' "
        Else
            If chkmonth.Checked Then

                Money = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "

            Else
                Money = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "


            End If
        End If


        Wh = _Wh()
        If chkNoZero.Checked = True Then
            wAmount = " and amount <> 0 "
        Else
            wAmount = ""
        End If
        If chkN.Checked = True Then
            wAmountN = " and amount < 0 "
        Else
            wAmountN = ""
        End If

        If ChkMZero.Checked = True Then
            sql = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & Money & " ) "
        End If


        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code , " & _
                       " PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT   ,AccountNo  " & _
                        "FROM         PRT_DataPay INNER JOIN    " & _
                        " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                        "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " & _
                        " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN    " & _
                        " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                        " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                        " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                        " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & _
                        " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    " & _
                        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
                        " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                         "Where " & WhereUser & WhereCompany & Money & Wh & wAmount & wAmountN & sql & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Try
            DatasetPerson.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        MyPerson.GetDataset(DatasetPerson, sqlStr, "PersonCode")

        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       Where " & WhereUser & WhereCompany & Money & "  and PRT_Payment.IncomeAuto = 'A0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & "   GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"
        Try
            DatasetExcel.Tables("Excel").Clear()
        Catch ex As Exception

        End Try
        MyTable.GetDataset(DatasetExcel, sqlStr, "Excel")


        Dv = New DataView(DatasetExcel.Tables("Excel"))
        If Dv.Count <= 0 Then
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If


        xlBook = xlApp.Workbooks.Add
        xlSheet = xlBook.Worksheets("sheet1")

        _CntR = DatasetPerson.Tables("PersonCode").Rows.Count
        If _CntR = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlBook.Close(False)
            xlApp.Quit()
            Return
        End If
        _rng = xlSheet.Range("A1", "AZ" & _CntR)
        RowFill = 1
        C = 4


        _rng.Cells(1, 1).value = "รหัสพนักงาน"
        _rng.Cells(1, 2).value = "ชื่อ"
        _rng.Cells(1, 3).value = LabelT(0)
        _rng.Cells(1, 4).value = LabelT(1)
        _rng.Cells(1, 5).value = "เงินได้สุทธิ"
        _rng.Cells(1, 6).value = "เลขที่บัญชี"
        _rng.Cells(1, 7).value = "ชื่อธนาคาร"
        _rng.Cells(1, 8).value = "สาขา"

        RowFill = 1
        C = 0
        Sum(0) = 0
        Sum(1) = 0
        Sum(2) = 0

        Dim Row As DataRow


        Sum(0) = DatasetPerson.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each Row In DatasetPerson.Tables("PersonCode").Rows
            ' **********************Application Do Event***************************
            Application.DoEvents()
            Sum(1) += 1


            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((Sum(1) / Sum(0)) * 100)
                XtraProgressBar1.TextBegin = Row("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            C = 0
            RowFill = RowFill + 1
            '*********************ข้อมูล พนักงาน**************************8
            C = C + 1
            _rng.Cells(RowFill, C).value = "'" & Row("PersonCode")
            C = C + 1
            _rng.Cells(RowFill, C).value = Row("FNAmeT") & " " & Row("LNameT")
            C = C + 1
            _rng.Cells(RowFill, C).value = Row("Cmb1Code") & " " & Row("Cmb1NameT")
            C = C + 1
            _rng.Cells(RowFill, C).value = Row("Cmb2Code") & " " & Row("Cmb2NameT")
            C = C + 1

            '****************ข้อมูลเงินเดือน****************




            Dv.RowFilter = "PersonID = " & Row("PersonID") & ""
            If Dv.Count > 0 Then
                SumNet = Val(Dv.Item(0).Row("SumAmount") & "")
                If SumNet > 0 Then
                    _rng.Cells(RowFill, C).value = SumNet
                End If

            End If

            C = C + 1
            _rng.Cells(RowFill, C).value = Row("AccountNo")
            C = C + 1
            _rng.Cells(RowFill, C).value = Row("BankNameT")
            C = C + 1
            _rng.Cells(RowFill, C).value = Row("BranchBankNameT")


        Next


        XtraProgressBar1.Visible = False
        xlApp.Visible = True


    End Sub
#End Region

#End Region


End Class
