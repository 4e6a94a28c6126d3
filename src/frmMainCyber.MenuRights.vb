' Builds the signed-in user's payroll menu rights from the permission tables. Rows are filtered by
' UserID and program code 'PR'. Each row's FormName is parsed into an index into the Mnu array and
' into the CkView, CkAdd, CkEdit and CkDel arrays, and parent menus are then enabled by grouped
' Select Case blocks. OpenMenu disables Mnu(5) and OpenReport enables it in both of its branches,
' so that item's final state depends on which of the two runs last.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Imports CrystalDecisions.Windows.Forms
Imports System.Data.SqlClient

Imports PayrollNet.ClassData
Imports PayrollNet.IProc
Imports DBConfig
Imports System.Security.AccessControl
Imports Microsoft.Office.Interop

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    Private Sub OpenMenu()
        Dim dsMenu As New DataSet
        Dim Mydata1 As New Mydata(adoConn)
        Dim dsCkMenu As New DataSet
        Dim Mydata As New Mydata(adoConn)
        Dim ckMenu As DataRow

        ' UNION drops identical rows, so a form granted identically through both the menu and the
        ' report tables yields one row, not two.
        sqlStr = " SELECT     ADM_Menu.Menu_Prog, ADM_Menu.Menu_Code, ADM_Menu.Menu_NameT, ADM_Menu.Menu_NameE, ADM_Menu.FormName," & _
                 "         ADM_ckMenu.ID_User  , CkView ,CkAdd,CkEdit,CkDel  FROM         ADM_Menu INNER JOIN" & _
                " ADM_ckMenu ON ADM_Menu.ID_Menu = ADM_ckMenu.ID_Menu" & _
                " WHERE     (ADM_ckMenu.ID_User = " & UserID & " ) AND (ADM_Menu.Menu_Prog = 'PR')  Union "

        ' Report rights are aliased into the menu columns: View_Report becomes CkView,
        ' Export_Report becomes CkAdd, Print_Report becomes CkEdit, and CkDel is fixed at 0. For
        ' report rows, the CkAdd and CkEdit arrays therefore hold the export and print rights.
        sqlStr += " SELECT     ADM_Report.Report_Prog as Menu_Prog , ADM_Report.Report_Code as Menu_Code ," & _
                " ADM_Report.Report_NameT as Menu_NameT , ADM_Report.Report_NameE as Menu_NameE , ADM_Report.FormName as FormName ," & _
                "ADM_ckReport.ID_User as ID_User ,ADM_ckReport.View_Report as CkView , ADM_ckReport.Export_Report as CkAdd , ADM_ckReport.Print_Report as CkEdit , 0 as CkDel FROM         ADM_Report INNER JOIN" & _
               " ADM_ckReport ON ADM_Report.ID_Report = ADM_ckreport.ID_Report" & _
               " WHERE     (ADM_ckReport.ID_User = " & UserID & " ) AND (ADM_report.Report_Prog = 'PR')" & _
                " Order By FormName"


        Mydata1.GetDataset(dsMenu, sqlStr, "ADM_CkMenu")
        If dsMenu.Tables("ADM_CkMenu").Rows.Count > 0 Then
            ' Under Option Compare Text these comparisons ignore case, so a ChkCust of "TANA" also
            ' matches.
            If ChkCust = "tana" Then
                MenuItem378.Visible = True
                MenuItem378.Enabled = True
            End If
            If ChkCust = "stdcan" Then
                MenuItem391.Visible = True
                MenuItem391.Enabled = True
            End If
            If ChkCust = "testerfood" Then
                chkmenu = "Y"
            End If

            Dim m As Integer = 0
            ' CloseMenu2 runs before anything is enabled, so the enables in the loop are applied
            ' on top of whatever it leaves.
            CloseMenu2()
            Mnu(5).enabled = False
            For Each ckMenu In dsMenu.Tables("ADM_CkMenu").Rows
                m = m + 1
                ' Val reads the leading number of FormName. For example, "47" gives index 47,
                ' while a non-numeric value gives 0 and lands on Mnu(0).
                Dim mnuid As Long = Val(ckMenu("FormName"))
                ' The item's enabled state follows CkView, so a row with CkView false actively
                ' disables it rather than leaving it unchanged.
                Mnu(mnuid).enabled = ckMenu("CkView")

                CkView(mnuid) = CType(ckMenu("CkView"), Boolean)
                CkAdd(mnuid) = CType(ckMenu("CkAdd"), Boolean)
                CkEdit(mnuid) = CType(ckMenu("CkEdit"), Boolean)
                CkDel(mnuid) = CType(ckMenu("CkDel"), Boolean)

                Select Case mnuid
                    ' Any form in this group enables parent Mnu(1), and a subset also enables
                    ' Mnu(11) or Mnu(4). For example, mnuid 128 enables both Mnu(1) and Mnu(4).
                    Case 2, 3, 12, 13, 15, 16, 17, 117, 119, 120, 125, 128, 129, 132
                        Mnu(1).enabled = True
                        If mnuid = 15 Or mnuid = 16 Or mnuid = 17 Or mnuid = 13 Or mnuid = 119 Or mnuid = 3 Or mnuid = 117 Or mnuid = 12 Then

                            Mnu(11).enabled = True

                        ElseIf mnuid = 128 Or mnuid = 129 Or mnuid = 97 Then
                            Mnu(4).enabled = True

                        ElseIf mnuid = 148 Or mnuid = 91 Then
                            Mnu(6).enabled = True


                        ElseIf mnuid = 97 Then
                            Mnu(1).enabled = True


                        End If
                    Case 68, 69, 70, 71, 72 'กำหนดตำแหน่ง
                        Mnu(67).enabled = True
                    Case 90, 92, 107, 160, 197 'ข้อมูลลูกจ้าง
                        Mnu(20).enabled = True
                    Case 8, 10, 29, 74, 133 'คำนวณ
                        Mnu(6).enabled = True
                    Case 24, 171, 192 ' เงินเดือน
                        Mnu(198).enabled = True
                    Case 25, 124, 127 'คำนวณฤกษเงินเือน
                        Mnu(184).enabled = True
                    Case 32, 33
                        Mnu(31).enabled = True
                    Case 36, 37, 38, 56, 59, 110, 111, 175
                        Mnu(35).enabled = True
                    Case 43, 44, 80 '      OT๋แบบใหม่
                        Mnu(42).enabled = True

                    Case 46, 55, 58 'สรุปเบี้ยเลี้ยง
                        Mnu(45).enabled = True
                    ' In this method form 47 enables a fixed set of further items. In OpenReport,
                    ' the same id enables only Mnu(45).
                    Case 47 'ประกันสังคม เครื่องหมายหัก +++++
                        Mnu(45).enabled = True
                        Mnu(49).enabled = True
                        Mnu(75).enabled = True
                        Mnu(116).enabled = True

                        Mnu(122).enabled = True
                        Mnu(123).enabled = True

                        Mnu(138).enabled = True
                        Mnu(139).enabled = True
                        Mnu(140).enabled = True
                        Mnu(150).enabled = True
                        Mnu(155).enabled = True
                        Mnu(156).enabled = True

                        Mnu(158).enabled = True


                        Mnu(183).enabled = True
                        Mnu(321).enabled = True
                        Mnu(320).enabled = True

                        Mnu(367).enabled = True
                        Mnu(349).enabled = True
                        Mnu(364).enabled = True


                        Mnu(366).enabled = True
                    ' Every form here enables Mnu(199). Ids 62, 153, 154 and 178 also enable
                    ' Mnu(152), so mnuid 62 turns on both.
                    Case 62, 63, 87, 108, 146, 147, 152, 153, 154, 178
                        Mnu(199).enabled = True
                        Select Case mnuid
                            Case 153, 154, 178, 62
                                Mnu(152).enabled = True
                        End Select

                    Case 136, 137
                        Mnu(135).enabled = True

                    Case 271
                        MenuItem310.Enabled = True


                    Case 121
                        MenuItem319.Enabled = True
                    ' Both 148 and 326 lead to MenuItem326.
                    Case 148
                        MenuItem326.Enabled = True
                    Case 326
                        MenuItem326.Enabled = True
                    Case 427

                        MenuItem427.Enabled = True

                End Select

            Next
        Else
            ' With no permission rows, only the stdcan item is shown. CloseMenu2 and the Mnu(5)
            ' change are skipped in this branch.
            If ChkCust = "stdcan" Then
                MenuItem391.Visible = True
                MenuItem391.Enabled = True
            End If
        End If


    End Sub
    ''' <summary>
    ''' Repeats the report half of OpenMenu's query, but only drives enabled states. It does not
    ''' fill the CkView, CkAdd, CkEdit or CkDel arrays.
    ''' </summary>
    Private Sub OpenReport()
        Dim chkReport As DataRow
        Dim dsReport As New DataSet
        Dim myDataR As New Mydata(adoConn)
        sqlStr = " SELECT     *  FROM         ADM_Report INNER JOIN" & _
                " ADM_ckReport ON ADM_Report.ID_Report = ADM_ckreport.ID_Report " & _
                " WHERE     (ADM_ckReport.ID_User = " & UserID & " ) AND (ADM_report.Report_Prog = 'PR')" & _
                " Order By FormName"
        myDataR.GetDataset(dsReport, sqlStr, "ADM_CkReport")
        If dsReport.Tables("ADM_CkReport").Rows.Count > 0 Then
            Mnu(5).enabled = True
            For Each chkReport In dsReport.Tables("ADM_CkReport").Rows
                Dim mnuid As Integer = Val(chkReport("FormName"))
                ' View_Report alone decides this item, so a report the user may only export or
                ' print stays disabled.
                Mnu(mnuid).enabled = chkReport("View_Report")

                Select Case mnuid
                    Case 24, 171, 192 ' เงินเดือน
                        Mnu(198).enabled = True
                    Case 25, 124, 127 'คำนวณฤกษเงินเือน
                        Mnu(184).enabled = True
                    Case 32, 33
                        Mnu(31).enabled = True
                    Case 36, 37, 38, 56, 59, 110, 111, 175
                        Mnu(35).enabled = True
                    Case 43, 44, 80 '      OT
                        Mnu(42).enabled = True
                    ' Here 47 shares the single Mnu(45) parent with 46, 55 and 58.
                    Case 46, 47, 55, 58 'สรุปเบี้ยเลี้ยง
                        Mnu(45).enabled = True

                    Case 62, 63, 87, 108, 146, 147, 152, 153, 154, 178
                        Mnu(199).enabled = True
                        Select Case mnuid
                            Case 153, 154, 178, 62
                                Mnu(152).enabled = True
                        End Select
                    Case 136, 137
                        Mnu(135).enabled = True
                End Select

            Next
        Else
            ' Mnu(5) is enabled even when the user has no report rows.
            Mnu(5).enabled = True
        End If

    End Sub
End Class
