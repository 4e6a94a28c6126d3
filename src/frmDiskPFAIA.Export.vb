Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports ClosedXML
Imports ClosedXML.Excel

Partial Public Class frmDiskPFAIA
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox

    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet
    Dim daComPF As New Mydata(adoConn)
    Dim dsComPF As New DataSet
    Dim Line As String
    Dim SEQ As Integer
    Dim TM, TP, TY, CompanyCode, BranchCode As String
    Dim TmpNoPay As String
    Dim EmpTypeID As String
    Dim dvEmpPF, dvComPF As DataView
    Dim TotalEPF, TotalCPF, TotalCntPF As Double
    Dim TmpYMP As String
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim whProv As String = ""
        If chkOvrPF.Checked = True Then
            whProv = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If


        Dim I, J, C As Integer
        I = 0 : J = 0 : C = 0
        Line = ""
        Dim TmpYM, YM, MM, YY As String
        Dim WhereClause As String
        TmpYM = "" : YM = "" : MM = "" : YY = ""
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).Replace("'", "''").PadLeft(2, "0")
        TY = Trim(cmbYear.Text).Replace("'", "''")
        TmpNoPay = ""
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
        End If

        GetWhGroup()
        Dim WhPersonID As String = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  " & WhereUser & "" & WhereCompany & "" & WhGroup & " ) "


        SEQ = 0
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)


        If chkMonth.Checked = True Then 'เลือกเป็นเดือน
            WhereClause = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & "" & WhereCompany & "" & WhPersonID & " "
        Else ' เลือก เป็นงวด
            WhereClause = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & "" & WhereCompany & "" & WhPersonID & " "
        End If


        ChkEmpType()
        Dim strEmpType As String = ""
        If EmpTypeID <> "" Then
            strEmpType = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
        End If

        sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT, PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate, PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID, PNT_Person.TaxID ,PNT_Person.Salary , PRM_BranchPF.BranchPFID,     PRM_BranchPF.BranchPFNameT, PRM_BranchPF.BranchPFNameE,PRT_DataPay.PFPay,PRT_DataPay.PFCPay " & _
" FROM   PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
"INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
" LEFT OUTER JOIN    PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  where   PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & WhereClause & TmpNoPay & strEmpType & " Order by PersonCode "

        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

        Dim CntRow As Integer
        CntRow = dsPersonCode.Tables("PersonCode").Rows.Count

        If CntRow > 0 Then

            sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as EmpPF   " & _
" FROM         PNT_Person INNER JOIN " & _
"   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' ) " & _
" " & WhereClause & "" & TmpNoPay & strEmpType & whProv & "  Group by PRT_Payment.PersonID ,PersonCode "


            Try
                dsEmpPF.Tables("EmpPF").Clear()
            Catch ex As Exception

            End Try

            daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

            sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF   " & _
" FROM         PNT_Person INNER JOIN " & _
"   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
" PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) " & WhereClause & "" & TmpNoPay & strEmpType & whProv & "  Group by PRT_Payment.PersonID , PersonCode  "

            Try
                dsComPF.Tables("ComPF").Clear()
            Catch ex As Exception

            End Try

            daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

            dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
            dvComPF = New DataView(dsComPF.Tables("ComPF"))

            If chkOvrPF.Checked = True Then
                SumOvrPF()
            End If

            Dim HaveProblem As Boolean = False
            Try
                If HaveProblem = False Then
                    WriteToExcel()
                End If
            Catch ex As Exception
                HaveProblem = True
            End Try


            If HaveProblem = True Then
                WriteToExcel_NEW()
            End If

        Else
            MsgBox("ไม่มีข้อมูล")
        End If

    End Sub

    Private Sub SumOvrPF()

        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in ( " & _
" SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN " & _
"                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
"                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
"                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN " & _
"                      PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID " & _
"   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & "" & WhereCompany & "" & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PF")

        TotalEPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            TotalEPF = Val(ds.Tables("PF").Rows(0)("SumEPF") & "")
        End If

        SQLStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in ( " & _
" Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
"   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
"   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & "" & WhereCompany & "" & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PF")

        TotalCPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(ds.Tables("PF").Rows(0)("SumCPF") & "")
        End If


        SQLStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in ( " & _
                 " Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                 "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                 "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & _
                 WhereUser & "" & WhereCompany & "" & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try
            ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PF")

        TotalCntPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            TotalCntPF = ds.Tables("PF").Rows(0)("CntPF")
        End If

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFKTC.
    Private Sub WriteToExcel_New(Optional ByVal TmpYMP As String = "")
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim daTb As New Mydata(adoConn)
        Dim dsTb As New DataSet
        Dim dtTextOK As Boolean
        Dim datetext As String
        ' Result(0) holds the total employee count and Result(1) the rows handled so far, for the
        ' progress bar.
        Dim Result() As Long = New Long(2) {}
        Dim txtHead2 As String
        Dim txtHead3 As String
        Dim txtHead4 As String
        Dim i, j, k As Integer
        Dim txtHead5 As String
        Dim LogMessage As String = ""
        Try

            Call getTempPF_Log()

            LogMessage = "ศูนย์รับฝากหลักทรัพย์"


            Dim objWB_r As Microsoft.Office.Interop.Excel.Workbook
            Dim objWS_r As Microsoft.Office.Interop.Excel.Worksheet

            objWB_r = oExcel.Workbooks.Add()

            objWS_r = objWB_r.Worksheets("sheet1")
            Dim CountRowC As Integer = dsPersonCode.Tables("PersonCode").Rows.Count
            ' Cells on this range count from A1, so CountRow is the sheet row number.
            Dim Rangec As Microsoft.Office.Interop.Excel.Range = objWS_r.Range("A1", "R" & CountRowC)

            Rangec.Cells(1, 1).value = "ลำดับที่"
            Rangec.Cells(1, 2).value = "รหัสสังกัด หรือ รหัสแผนก"
            Rangec.Cells(1, 3).value = "รหัสสมาชิก"
            Rangec.Cells(1, 4).value = "คำนำหน้าชื่อ"
            Rangec.Cells(1, 5).value = "ชื่อสมาชิก"
            Rangec.Cells(1, 6).value = "ชื่อสกุลสมาชิก"
            Rangec.Cells(1, 7).value = "เงินสะสม"
            Rangec.Cells(1, 8).value = "เงินสมทบ"
            Rangec.Cells(1, 9).value = "วันที่เป็นสมาชิก"
            Rangec.Cells(1, 10).value = "วันที่เข้างานวันแรก"
            Rangec.Cells(1, 11).value = "วันเดือนปีเกิด"
            Rangec.Cells(1, 12).value = "เลขประจำตัวประชาชน"
            Rangec.Cells(1, 13).value = "เงินเดือน(ถ้ามี)"
            Rangec.Cells(1, 14).value = "นโยบาย(ถ้ามี)"


            '-------------------------------------begin Write to Excel


            Dim RowTotal, CountRow As Integer

            ' The header is row 1, so the first employee lands on row 2.
            CountRow = 1
            RowTotal = 1

            Result(0) = 0
            Result(1) = 0
            Result(2) = 0

            Result(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim CountC As Integer = 0
            For Each rowt As DataRow In dsPersonCode.Tables("PersonCode").Rows
                System.Windows.Forms.Application.DoEvents()
                Result(1) += 1


                ' Progress updates stop once BarValue reaches BarMax.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                    ' For example, at employee 3 of 8, Int(0.375 * 100) gives 37.
                    XtraProgressBar1.BarValue = Int((Result(1) / Result(0)) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & rowt.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                CountRow += 1
                CountC += 1

                ' Column 3 holds either PersonCode or PFID, depending on the radio button.
                If rbEmpCode.Checked = True Then
                    EmpCode = rowt.Item("PersonCode") & ""
                Else
                    EmpCode = rowt.Item("PFID") & ""
                End If

                ' TmpYMP is appended inside the WHERE clause, so it must be empty or begin with "
                ' and". This query sums the 'E8' amounts, which are reported as EmpPF.
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF    " & _
                              "FROM         PNT_Person INNER JOIN    " & _
                              "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                              "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & _
                              " PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                              "(IncomeAuto = 'E8' ) and  " & _
                              " PRT_Payment.Personid  = " & rowt.Item("Personid") & _
                              "  " & TmpYMP & _
                              "    Group by PRT_Payment.PersonID ,PersonCode Order by PersonCode "

                ' Clearing stops the previous employee's sum from being read. A failure, such as
                ' the table not existing before the first fill, is ignored.
                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try
                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
                ' An employee with no matching rows exports 0.00.
                EmpPF = 0
                If dsEmpPF.Tables("EmpPF").Rows.Count > 0 Then
                    ' The query groups by PersonID, so it returns at most one row.
                    EmpPF = dsEmpPF.Tables("EmpPF").Rows(0).Item("SumPF")
                End If

                ComPF = 0
                ' This query sums the 'A22' amounts, which are reported as ComPF.
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF    " & _
                            "FROM         PNT_Person INNER JOIN    " & _
                            "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                            "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & _
                            " PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
                            "(IncomeAuto = 'A22' ) and  " & _
                            " PRT_Payment.Personid  = " & rowt.Item("Personid") & _
                            "  " & TmpYMP & _
                            "    Group by PRT_Payment.PersonID , PersonCode  Order by PersonCode "

                Try

                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try
                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

                If dsComPF.Tables("ComPF").Rows.Count > 0 Then
                    ComPF = dsComPF.Tables("ComPF").Rows(0).Item("ComPF")
                End If

                ' The leading apostrophe makes Excel keep the value as text, which preserves
                ' leading zeros and stops dates from being converted.
                Rangec.Cells(CountRow, 1).value = "'" & CountC
                Rangec.Cells(CountRow, 2).value = rowt.Item("Cmb2Code")
                Rangec.Cells(CountRow, 3).value = "'" & EmpCode
                Rangec.Cells(CountRow, 4).value = rowt.Item("InitialT")
                Rangec.Cells(CountRow, 5).value = rowt.Item("FNameT")
                Rangec.Cells(CountRow, 6).value = rowt.Item("LNameT")
                ' For example, 1234.5 is written as "1234.50".
                Rangec.Cells(CountRow, 7).value = Format(EmpPF, "#0.00")
                Rangec.Cells(CountRow, 8).value = Format(ComPF, "#0.00")
                Rangec.Cells(CountRow, 9).value = "'" & rowt.Item("PFDateStart")
                Rangec.Cells(CountRow, 10).value = "'" & rowt.Item("StartDate")
                Rangec.Cells(CountRow, 11).value = "'" & rowt.Item("BirthDate")
                Rangec.Cells(CountRow, 12).value = "'" & rowt.Item("IdentityID")
                Rangec.Cells(CountRow, 13).value = ""
                Rangec.Cells(CountRow, 14).value = ""
                SaveLogPF(rowt.Item("PersonID"), EmpCode, EmpPF, ComPF, LogMessage)

            Next

            oExcel.Visible = True

            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' The progress bar stays visible on failure, because the hide step is skipped.
            ckExcel = True
            oExcel.DisplayAlerts = False
            oExcel.Quit()
        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFBay.
    Private ckExcel As Boolean
End Class
