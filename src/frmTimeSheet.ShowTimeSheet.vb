' Loads one period's time-sheet rows into GridEX1 and builds the SQL for that load from the
' period, month and year combos plus an optional person or group filter. btnShow_Click checks that
' the three combos are filled, then calls ShowTimeSheet, then switches the toolbar to exit-only
' and shows btnExport. ShowTimeSheet builds the shared WhGroup fragment, wraps it in a subquery on
' PRT_DataPay, fills dsLoad table "Load" through daLoad and binds the grid. QuoteLiteral doubles
' single quotes in combo values used inside the SQL literals. Option Compare Text makes the string
' comparisons in this file case-insensitive, so Lang = "e" also selects the English columns.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set visible by btnShow_Click after every show attempt, even when no rows were found or the
    ''' filter check exited early.
    ''' </summary>
    Friend WithEvents btnExport As System.Windows.Forms.Button

    ''' <summary>
    ''' Reset to 0 by ShowTimeSheet on every load.
    ''' </summary>
    Dim y As Integer

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim ex As Exception
        ' The month, period and year checks run in that order, and only the first empty combo is
        ' reported before the handler returns without querying.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            dsLoad.Clear()
        Catch ex
        End Try
        ' The toolbar and export button below are updated even if ShowTimeSheet exited early or
        ' found no rows.
        ShowTimeSheet()

        ' Ck_TypeProgram_Eco values 2 and 3 use the reduced toolbar, and the other values pass the
        ' add, edit and delete rights for entry 68.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
        Else
            ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(68), CkEdit(68), CkDel(68))
        End If
        btnExport.Visible = True
    End Sub


    Private Sub ShowTimeSheet()
        ' The grid is unbound first, so every early Exit Sub below leaves it empty rather than
        ' showing the previous result.
        GridEX1.DataSource = Nothing
        WhGroup = ""
        Dim Tcode1 As String
        Dim Tcode2 As String
        Dim c As String
        ' CkValue 2 filters by person and CkValue 3 by a group range. Any other value, or an
        ' unchecked rdiPerson, adds no extra condition.
        If CkValue = 2 Then
            If rdiPerson.Checked = True Then
                If txtEmp.Text <> "" Then
                    Dim KStr As String = ""
                    ' Codes are split on commas without trimming, so "A01,A02" gives KStr =
                    ' 'A01','A02', but "A01, A02" keeps the leading space in " A02".
                    Dim empCodes() As String = txtEmp.Text.Split(",")
                    For i As Integer = 0 To empCodes.Length - 1
                        If KStr = "" Then
                            KStr = "'" & empCodes(i).Replace("'", "''") & "'"
                        Else
                            KStr = KStr & ",'" & empCodes(i).Replace("'", "''") & "'"
                        End If
                    Next
                    WhGroup = WhGroup & " and (PNT_Person.PersonCode in (" & KStr & "))"
                Else
                    ' The code range is used only when the list is empty, and both bounds must be
                    ' filled.
                    If txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                        WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & txtPerson1.Text.Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & txtPerson2.Text.Replace("'", "''") & "' "
                    Else
                        MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & " รหัสพนักงาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            End If
        ElseIf CkValue = 3 Then
            If Trim(cmbGroup.Text) <> "" Then
                ' Missing either limit returns silently with no message.
                If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                    Exit Sub
                End If
                Dim A As Object
                A = cmbGroup.Value
                ' cmbGroup.Value selects which code column the limit range applies to. A value
                ' outside 1 to 11 adds nothing.
                Select Case A
                    Case 1
                        WhGroup = WhGroup & " and cmb1Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb1Code <= '" & QuoteLiteral(cmbLimit2.Value) & "'  "
                    Case 2
                        WhGroup = WhGroup & " and cmb2Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb2Code <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 3
                        WhGroup = WhGroup & " and cmb3Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb3Code <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 4
                        WhGroup = WhGroup & " and cmb4Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb4Code <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 5
                        WhGroup = WhGroup & " and cmb5Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb5Code <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 6
                        WhGroup = WhGroup & " and cmb6Code >= '" & QuoteLiteral(cmbLimit1.Value) & "' and cmb6Code <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 7
                        WhGroup = WhGroup & " and positioncode >= '" & QuoteLiteral(cmbLimit1.Value) & "' and positioncode <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 8
                        WhGroup = WhGroup & " and Levelcode >= '" & QuoteLiteral(cmbLimit1.Value) & "' and Levelcode <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 9
                        WhGroup = WhGroup & " and PNM_Contract.ContractID >= '" & QuoteLiteral(cmbLimit1.Value) & "' and PNM_Contract.ContractID <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 10
                        WhGroup = WhGroup & " and EmpTypeCode >= '" & QuoteLiteral(cmbLimit1.Value) & "' and EmpTypeCode <= '" & QuoteLiteral(cmbLimit2.Value) & "' "
                    Case 11
                        ' Limit values map 0 to "D" and any other value to "M". Equal limits give
                        ' an equality test, for example both 0 gives TypeProcessSalary = 'D'.
                        ' Limits 0 and 1 give the range 'D' to 'M'.
                        If cmbLimit1.Value = cmbLimit2.Value Then
                            If cmbLimit1.Value = 0 Then
                                c = "D"
                            Else
                                c = "M"
                            End If
                            WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary = '" & c & "' "
                        Else
                            If cmbLimit1.Value = 0 Then
                                Tcode1 = "D"
                            Else
                                Tcode1 = "M"
                            End If

                            If cmbLimit2.Value = 0 Then
                                Tcode2 = "D"
                            Else
                                Tcode2 = "M"
                            End If
                            WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary >= '" & Tcode1 & "' " & "and PNT_Person.TypeProcessSalary <= '" & Tcode2 & "' "
                        End If
                End Select
            End If
        End If
        Dim Mywhere As String
        ' Only people who have PRT_DataPay rows matching WhereUser, the group filter and
        ' WhereCompany are kept. The joins supply the cmb, position, level, contract and type
        ' columns used by WhGroup.
        Mywhere = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM           PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN           COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  Where " & WhereUser & WhGroup & WhereCompany & " ) "
        ' "E" builds the display name from the E-suffixed columns, and any other Lang uses the
        ' T-suffixed ones.
        If Lang = "E" Then
            ' Period is left-padded to two characters ("1" becomes "01"). The month comes from the
            ' combo position, so index 0 gives "01" and index 11 gives "12". The year is used as
            ' typed.
            sqlStr = "select PNT_Person.PersonCode,PNT_Person.PersonCode+ ' ' + PNM_Initial.InitialE + ' ' +  PNT_Person.FnameE + ' ' +  PNT_Person.LnameE AS NName,PRT_TimeSheet.* from PRT_TimeSheet Inner join PNT_Person ON PRT_TimeSheet.PersonID=PNT_Person.PersonID Inner Join PNM_Initial ON PNM_Initial.InitialID=PNT_Person.InitialID where PRT_TimeSheet.TSPeriod ='" & Trim(cmbPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' AND PRT_TimeSheet.TSMonth ='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' AND PRT_TimeSheet.TSYear = '" & Trim(cmbYear.Text).Replace("'", "''") & "' " & Mywhere & " order by PNT_Person.PersonCode"
        Else
            sqlStr = "select PNT_Person.PersonCode,PNT_Person.PersonCode+ ' ' + PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName,PRT_TimeSheet.* from PRT_TimeSheet Inner join PNT_Person ON PRT_TimeSheet.PersonID=PNT_Person.PersonID Inner Join PNM_Initial ON PNM_Initial.InitialID=PNT_Person.InitialID where PRT_TimeSheet.TSPeriod ='" & Trim(cmbPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' AND PRT_TimeSheet.TSMonth ='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' AND PRT_TimeSheet.TSYear = '" & Trim(cmbYear.Text).Replace("'", "''") & "' " & Mywhere & " order by PNT_Person.PersonCode"
        End If
        ' Clearing right before the fill keeps rows from a previous period from remaining
        ' alongside the new ones.
        dsLoad.Clear()
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        y = 0
        If dsLoad.Tables("Load").Rows.Count = 0 Then
            MessageBox.Show(Tmsg.ไม่มีข้อมูลจากระบบเวลา, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            ' SetFormat runs only on the first load that returns rows, and the ckSetFormat flag
            ' skips it afterwards.
            If ckSetFormat = False Then
                SetFormat()
                ckSetFormat = True
            End If
            GridEX1.SetDataBinding(dsLoad, "Load")
        End If
    End Sub

    ''' <summary>
    ''' Returns the value as text with each single quote doubled, for example O'Neil becomes
    ''' O''Neil. Nothing and DBNull become an empty string, so a blank limit compares against ''.
    ''' </summary>
    Private Function QuoteLiteral(ByVal v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then
            Return ""
        End If
        Return Convert.ToString(v).Replace("'", "''")
    End Function

End Class
