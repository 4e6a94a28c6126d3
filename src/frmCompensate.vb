' Computes and records severance compensation for one employee on a Windows form. The toolbar
' switches between add and edit modes, saves or cancels, and moves through the person list or
' searches it. ShowDetail only reloads the person's PRT_Compensate rows and binds them to the
' three grids. ShowDetailEdit reloads the same rows and then fills the wage, service-month,
' deduction, allowance and tax cells, working through the G, KH and K grids in that order.
' GetMonth turns the service text into a number of months of pay by checking the configured bands.
' ChkCommand, ClickSave, ds and drConfigCPS are shared across these handlers, and ndr(0) must
' already hold the person's row before any calculation runs.
Option Compare Text

Partial Public Class frmCompensate
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtYrservice As System.Windows.Forms.TextBox
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents GridEXG As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEXKH As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEXK As Janus.Windows.GridEX.GridEX
    Friend WithEvents chkOut As System.Windows.Forms.CheckBox
    Friend WithEvents btnsendtopayroll As System.Windows.Forms.Button
    Friend WithEvents txtDayPerMonth As System.Windows.Forms.TextBox
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim daPerson As New Mydata(adoConn)
    Dim dsPerson As New DataSet
    Dim ndr() As DataRow
    ''' <summary>
    ''' Holds the toolbar mode: "A" while adding, "E" while editing, and empty after Cancel.
    ''' ShowDetail does nothing while the mode is "A".
    ''' </summary>
    Dim ChkCommand As String
    Dim TmpFind As Boolean
    Dim dsConfigCPS As New DataSet ' ตัวแทน config CPS 
    Dim drConfigCPS As DataRow ' ตัวแทน config CPS ของแถวที่เลือก
    ''' <summary>
    ''' Set by Save and cleared by Cancel. Cancel reads it to decide whether an add that was never
    ''' saved leaves rows that must be deleted.
    ''' </summary>
    Dim ClickSave As Boolean
    ' แสดงข้อมูล B3 G7 G8 G9 K1  
    Dim TmpK1 As Double ' ไม่ ARRAY  เดี๋ยววนให้ เพราะงั้น ใส่ไว้ นอกฟอร์ม
    ''' <summary>
    ''' Rounded to two decimals at the end of ShowDetailEdit as G33 + G4 + G6.
    ''' </summary>
    Dim K1 As Double ' ค่า  K1 (อางิง เงินได้ที่คำนวณ นอก GRID ช่องข้างบน กลุ่ม 3 เพราะเป็นค่าจริง ที่นับรวว จากเงินเดือน + ค่าคอม + ค่าพิเศษ ผลต่าง อื่น ๆ อีกมั้ง )
    Dim K4 As Double ' ภาษี (เห็นนอก Grid )

    ''' <summary>
    ''' Recomputes every calculated cell for the person in txtPersonID. It reads
    ''' ndr(0)("TypeProcessSalary"), drConfigCPS and the PRT_DataPay row, so all three must be
    ''' available when it is called.
    ''' </summary>
    Private Sub ShowDetailEdit()

        If Trim(txtPersonID.Text) = "" Then Exit Sub
        '----------------------------------------------------------------
        ' ค้นหาว่าใน DB นั้นมี คน ๆ นี้ไหม
        sqlStr = "SELECT  *  FROM  PRT_Compensate  where PersonID=" & Val(txtPersonID.Text) & " "
        ' Clearing first means the reload starts from an empty table. On the first call the table
        ' does not exist, Tables() returns Nothing, and the exception that follows is swallowed.
        Try
            ds.Tables("Compensate").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Compensate")
        GridEXG.SetDataBinding(ds, "Compensate")
        GridEXKH.SetDataBinding(ds, "Compensate")
        GridEXK.SetDataBinding(ds, "Compensate")

        sqlStr = "SELECT  OvrAge  FROM  PRT_DataPay  where PersonID=" & Val(txtPersonID.Text) & " "
        Try
            ds.Tables("OvrAge").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "OvrAge")   '  chk เรืื่อง เบี้ยสะสม  จะใช้ ข้อมูล มาจาก ต.PRT_DataPay

        ' ตารางเบี้ยสะสม 
        Dim YesNoOvrAge As Boolean = ds.Tables("OvrAge").Rows(0)("OvrAge") ' 0--> ไม่มี   '1--> มี
        Dim ConfigReduceOvrAge As Double = 0
        ' The company's OvrAge reduction is loaded only when the person's flag is set, so it
        ' becomes G8 and is otherwise 0.
        If YesNoOvrAge = True Then
            sqlStr = "  select * from PR_ConfigReduce  where ID_Company=" & CompanyID & " "
            Try
                ds.Tables("ConfigReduce").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "ConfigReduce")
            ConfigReduceOvrAge = ds.Tables("ConfigReduce").Rows(0)("OvrAge")
        End If

        ' เงินชดเชยการบอกเลิกสัญญาจ้าง
        ' F1
        ' ตรวจสอบ รายเดือน/รายวัน
        '-----------------------------------------------------------------------
        Dim IncomeFix_Compensate As Double
        Dim F1 As Double

        ' Daily staff ("D") add the fixed income spread over the working days to the daily rate.
        ' Monthly staff divide salary plus fixed income by the days. Example: daily 500 with a
        ' fixed income of 2600 over 26 days gives F1 = 600; monthly 15000 + 1500 over 30 days
        ' gives F1 = 550.
        If ndr(0)("TypeProcessSalary") = "D" Then ' return T F
            chkIncomeFix_compensate(txtPersonID.Text, IncomeFix_Compensate)
            If IncomeFix_Compensate <> 0 Then
                '-------------------------------- จำนวน วัน มาทำงานจริง  ---
                sqlStr = "SELECT  monthProcess  FROM  PRT_DataPay  where PersonID=" & Val(txtPersonID.Text) & " "
                Try
                    ds.Tables("monthProcess").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "monthProcess")  '  จำนวน วัน ทำงาน   
                Dim monthProcess As Integer = ds.Tables("monthProcess").Rows(0)("monthProcess")
                F1 = Val(txtSalary.Text) + (IncomeFix_Compensate / monthProcess)
            Else
                F1 = Val(txtSalary.Text)
            End If
        Else
            '-------------------------------- จำนวน วัน มาทำงานจริง  ---
            sqlStr = "SELECT  monthProcess  FROM  PRT_DataPay  where PersonID=" & Val(txtPersonID.Text) & " "
            Try
                ds.Tables("monthProcess").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "monthProcess")  '  จำนวน วัน ทำงาน   
            Dim monthProcess As Integer = ds.Tables("monthProcess").Rows(0)("monthProcess")
            chkIncomeFix_compensate(txtPersonID.Text, IncomeFix_Compensate)
            If IncomeFix_Compensate <> 0 Then
                F1 = (Val(txtSalary.Text) + IncomeFix_Compensate) / monthProcess
            Else
                F1 = Val(txtSalary.Text) / monthProcess
            End If
        End If
        'G31 อัตราค่าจ้าง
        GridEXG.SetValue("G31", F1) ' อัตราค่าจ้าง
        ' G32 แนนที่ยังไม่ได้หยุด
        Dim MontnOld As Integer = GetMonth()
        GridEXG.SetValue("G32", MontnOld) ' แนนที่ยังไม่ได้หยุด
        'G33 เบี้ยเลิกจ้าง
        Dim Baeylercha As Double = MontnOld * Val(F1)
        GridEXG.SetValue("G33", Format(Baeylercha, "0.00")) ' เบี้ยเลิกจ้าง
        TmpK1 = TmpK1 + Baeylercha
        'G34 พักจ่าย

        '-------------------------------------------------- ใส่ ถ้าช่อง ลาออก ไม่เครื่องหมายถูก ----------------------------------------------------------------------------------------
        ' ถ้าเลือก ลาออก  ให้ ไม่ต้องใส้ค่า อะไร นอกจาก กรอกว่าเลิกกันวันที่เท่าไหร่ ช่อง อื่น ๆ ให้ บันทึกจ่าย กลบ ด้วย 
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim LayXaNun As Double
        ' When chkOut is ticked, the withheld amount stays 0. Otherwise it is months times the
        ' rate, capped at ConPayContribution. Daily staff use the bare salary here rather than F1.
        If chkOut.Checked = False Then
            If ndr(0)("TypeProcessSalary") = "D" Then ' return T F
                If MontnOld * Val(txtSalary.Text) > drConfigCPS("ConPayContribution") Then
                    LayXaNun = drConfigCPS("ConPayContribution")
                Else
                    LayXaNun = MontnOld * Val(txtSalary.Text)
                End If

            Else
                ' Example: 6 × 600 = 3600 against a cap of 2000 gives G34 = 2000, and G35 becomes
                ' 3600 − 2000 = 1600.
                If MontnOld * Val(F1) > drConfigCPS("ConPayContribution") Then
                    LayXaNun = drConfigCPS("ConPayContribution")
                Else
                    LayXaNun = MontnOld * Val(F1)
                End If
            End If
        Else
            LayXaNun = 0
        End If


        TmpK1 = TmpK1 + LayXaNun
        GridEXG.SetValue("G34", LayXaNun) ' พักจ่าย
        'G35 สุทธิ
        GridEXG.SetValue("G35", Baeylercha - LayXaNun)

        'G5 B3  a b c
        GridEXG.SetValue("G5", Val(GridEXG.GetValue("G1") & "") + Val(GridEXG.GetValue("G2") & "") + Val(GridEXG.GetValue("G35") & "") + Val(GridEXG.GetValue("G4") & ""))
        'G7 รวม
        GridEXG.SetValue("G7", Val(GridEXG.GetValue("G6") & "") + Val(GridEXG.GetValue("G5") & ""))
        'G8 ที่เคยจ่ายแล้ว                                                                                    ''' ใส่ไม่ได้ค่า เงินชดเชย
        GridEXG.SetValue("G8", Val(ConfigReduceOvrAge & ""))
        'G9 คงเหลือ
        GridEXG.SetValue("G9", Val(GridEXG.GetValue("G7") & "") - Val(GridEXG.GetValue("G8") & ""))

        ' Pushes the values set in the G cells back into the bound Compensate row before the KH
        ' grid reads them.
        GridEXG.UpdateData()

        '' ตัดเงินประกันสังคม ----------------------------------------------------------------------------------------------------------------------------------------------------

        '-----------------------------------------------------------------
        ' ประกันสังคม ใส่ ฐานเงินเดือน
        If ndr(0)("TypeProcessSalary") = "D" Then ' return T F
            ' Daily staff need days per month to turn the daily wage into a monthly base. Leaving
            ' here keeps the G cells already written but skips the KH and K cells.
            If txtDayPerMonth.Text = "" Then
                MsgBox("กรุณาใส่จำนวนวัน/เดือนสำหรับพนักงานรายวัน  เพื่อใช้ในการคำนวณ")
                Exit Sub
            Else
                GridEXKH.SetValue("KH1", Val(txtSalary.Text & "") * Val(txtDayPerMonth.Text))
            End If
        Else
            GridEXKH.SetValue("KH1", Val(txtSalary.Text & ""))
        End If

        Dim A As String = txtYrservice.Text
        ' The service text is split at "/": the first part gives whole years B and the second
        ' gives months E. Six or more months count as one extra year, so "5/8/12" gives B = 6.
        ' Text without two "/" separators makes Mid fail.
        Dim B As Integer = Mid(A, 1, InStr(A, "/") - 1) '2 ex.2002/07/06 
        Dim C As String = Mid(A, InStr(A, "/") + 1, Len(A))
        Dim E As Double = Mid(C, 1, InStr(C, "/") - 1)  ' เดือน 02/07/200                                                                         
        If E >= 6 Then ' ทำงานครบ 6 เดือน บวกเพิ่มอีก 1
            B = B + 1
        End If

        'KH2 (จำนวนเดือน+วัน)
        If ndr(0)("TypeProcessSalary") = "D" Then ' return T F
            GridEXKH.SetValue("KH2", Val(GridEXKH.GetValue("KH1")) * B) ' อายุงาน ไม่คุณเดือน   ' ไม่มี + เดือน & วัน ใน GRID 
        Else
            GridEXKH.SetValue("KH2", Val(txtSalary.Text & "") * B) ' อายุงาน ไม่คุณเดือน        ' ไม่มี + เดือน & วัน ใน GRID 
        End If

        'KH4.1 (( ถ้าระบบ เบี้ยขยัน = จ่ายเต็ม และเดือนนั้น ๆ ไม่ลา ) และ ( ถ้าระบบ เบี้ยขยัน = จ่ายตามระบบลาตัด ))
        If IsDBNull(GridEXG.GetValue(9)) = False And IsDBNull(GridEXG.GetValue(6)) = False Then
            If GridEXG.GetValue(9) <= GridEXKH.GetValue(1) * B Then
                GridEXKH.SetValue("KH2", GridEXG.GetValue(10)) ' ฐานเงินเดือน เจ็บป่วย และลาทั้งหมด น้อยกว่า หรือเท่ากับ อายุงาน แสดง วันทำงาน 
            Else
                GridEXKH.SetValue("KH2", Val(GridEXG.GetValue(8) + GridEXKH.GetValue(1))) ' (วันทำงาน, พักร้อน, ขาด(อาจลาฟรี) หัก ลาป่วยเบี้ยขยัน ฐานเบี้ยขยัน(ก่อนลา) จะแสดง ขาดด้วย
            End If
        ElseIf IsDBNull(GridEXG.GetValue(9)) = False And IsDBNull(GridEXG.GetValue(6)) = True Then
            If GridEXG.GetValue(9) <= GridEXKH.GetValue(1) * B Then
                GridEXKH.SetValue("KH2", GridEXG.GetValue(9)) ' ฐานเบี้ยขยัน เท่ากับ ฐานเงินเดือน เจ็บป่วย ขาด และลาทั้งหมด
            Else
                GridEXKH.SetValue("KH2", GridEXKH.GetValue(1)) ' ไม่เจ็บป่วย หรือลาไม่ตัดเงิน เบี้ยเท่าฐานเงินเดือน
            End If
        Else
            GridEXKH.SetValue("KH2", GridEXG.GetValue(8))  ' วันทำงาน, พักร้อน, ขาด(อาจลาฟรี) หัก ลาป่วยเบี้ยขยัน  ซึ่งคือ เบี้ยขยัน
        End If
        'KH3 (ฐานภาษีเดือน .... + เดือน & วัน .... ) + วันลาอื่น ๆ  เจ็บป่วย และลาทั้งหมด
        GridEXKH.SetValue("KH31", drConfigCPS("ConPayFrist")) ' เงินดำรงชีพ
        GridEXKH.SetValue("KH32", B) ' อายุงาน
        ' Example: KH31 = 7000 and B = 6 give KH33 = 42000. With KH2 = 90000, KH4 = 48000;
        ' ConPaySec = 50 makes KH5 = 24000 and KH6 = 66000.
        GridEXKH.SetValue("KH33", Val(GridEXKH.GetValue("KH31") & "") * B)
        GridEXKH.SetValue("KH4", Val(GridEXKH.GetValue("KH2") & "") - Val(GridEXKH.GetValue("KH33") & "")) 'ฐาน
        GridEXKH.SetValue("KH5", drConfigCPS("ConPaySec") * Val(GridEXKH.GetValue("KH4") & "") / 100) '  ประกันสังคม(หลวม ๆ ดิบ ๆ )
        GridEXKH.SetValue("KH6", (Val(GridEXKH.GetValue("KH33") & "")) + Val(GridEXKH.GetValue("KH5") & "")) 'เงินดำรงชีพ+ประกันสังคม
        GridEXKH.UpdateData()

        ''' ค้นหาภาษี -----------------------------------------------------------------------------------------------

        GridEXK.SetValue("K1", Val(GridEXG.GetValue("G9") & "")) ' เงินค่าชดเชย
        GridEXK.SetValue("K2", Val(GridEXKH.GetValue("KH6") & "")) ' เงินดำรงชีพ+ประกันสังคม
        ' K3 is the compensation left after the KH6 allowance, and it is the amount FindTax is
        ' applied to for K4.
        GridEXK.SetValue("K3", Val(GridEXG.GetValue("G9") & "") - Val(GridEXKH.GetValue("KH6") & "")) ' เงินเดือนเหลืออยู่เท่าไหร่
        GridEXK.SetValue("K4", Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00"))  ' **********************************************   คำนวณ ภาษี   **********************************************
        GridEXK.UpdateData()

        '' ตัดเงินประกันสังคม ----------------------------------------------------------------------------------------------------------------------------------------------------
        ' แสดงข้อมูล B3 G7 G8 G9 K1  
        K1 = Format(Val(GridEXG.GetValue("G33") & "") + Val(GridEXG.GetValue("G4") & "") + Val(GridEXG.GetValue("G6") & ""), "0.00")
        ' Repeats the K4 tax on K3 so the value can be held in a field outside the grid.
        K4 = Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00")
    End Sub

    ''' <summary>
    ''' Refreshes the grids for the current person without recalculating. It does nothing while
    ''' adding or when no person ID is present.
    ''' </summary>
    Private Sub ShowDetail()
        '----------------------------------------------------------------
        If Trim(txtPersonID.Text) = "" Or ChkCommand = "A" Then Exit Sub
        '----------------------------------------------------------------
        ' ค้นหาว่าใน DB นั้นมี คน ๆ นี้ไหม
        sqlStr = "SELECT  *  FROM  PRT_Compensate  where PersonID=" & Val(txtPersonID.Text) & " "
        Try
            ds.Tables("Compensate").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Compensate")
        GridEXG.SetDataBinding(ds, "Compensate")
        GridEXKH.SetDataBinding(ds, "Compensate")
        GridEXK.SetDataBinding(ds, "Compensate")
    End Sub

    ''' <summary>
    ''' Converts service text "years/months/days" into years F = years + months/12 + days/365,
    ''' rounded to two decimals. Example: "5/8/12" gives 5 + 0.667 + 0.033 = 5.70. The first band
    ''' whose lower bound is at or below F and whose Y bound is above F supplies the months; if none
    ''' matches, the result is 0. When no ConfigCPS row exists, a message is shown and Exit Function
    ''' returns the Integer default, 0.
    ''' </summary>
    Public Function GetMonth() As Integer
        getConfigCPS()
        If dsConfigCPS.Tables("ConfigCPS").Rows.Count > 0 Then
            Dim A As String = txtYrservice.Text
            Dim B As Integer = Mid(A, 1, InStr(A, "/") - 1) '2 ex.2002/07/06 
            Dim C As String = Mid(A, InStr(A, "/") + 1, Len(A))
            Dim E As Double = (Mid(C, 1, InStr(C, "/") - 1)) / 12  ' เดือน 02/07/200      
            Dim D As Double = (Val(Mid(C, InStr(C, "/") + 1, Len(C))) / 365) ' วัน 02/07/2000                                                                     
            Dim F As Double = Format((B + E) + D, "0.00") ' ' ปี คิด เป็นวัน คิดเป็นเดือน   
            If E >= 6 Then
                F = F + 1
            End If
            Dim N As Integer = 0
            '''' คำนวณวันทำงาน
            '' คนนี้ทำงานครบ ปี คืออะไร --> แต่อกเดือน คืออะไร ใน Config

            If F >= Format(Val(drConfigCPS("D1") & "") / 365, "#.0") And F < Val(drConfigCPS("Y1") & "") Then
                N = drConfigCPS("M1")

            ElseIf F >= Val(drConfigCPS("D2") & "") And F < Val(drConfigCPS("Y2") & "") Then
                N = drConfigCPS("M2")

            ElseIf F >= Val(drConfigCPS("D3") & "") And F < Val(drConfigCPS("Y3") & "") Then
                N = drConfigCPS("M3")

            ElseIf F >= Val(drConfigCPS("D4") & "") And F < Val(drConfigCPS("Y4") & "") Then
                N = drConfigCPS("M4")

            ElseIf F >= Val(drConfigCPS("D5") & "") And F < Val(drConfigCPS("Y5") & "") Then
                N = drConfigCPS("M5")

            ElseIf F >= Val(drConfigCPS("D6") & "") And F < Val(drConfigCPS("Y6") & "") Then
                N = drConfigCPS("M6")
            End If

            Return N

        Else
            MsgBox("ไม่พบการตั้งค่าเงินชดเชย", MsgBoxStyle.OkOnly, "")
            Exit Function
        End If
    End Function

    Private Sub dtpEndDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEndDate.CloseUp
        ' Choosing a new end date reruns the person lookup for the current code.
        FindPersonCode(txtPersonCode.Text, TmpFind)
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        Dim r As Janus.Windows.GridEX.GridEXRow
        If (e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader) Then
            r = e.Row
            ' Group headers get the record count of the group appended to their caption.
            r.GroupCaption = r.GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
        ElseIf (e.Row.RowType = Janus.Windows.GridEX.RowType.Record) Then
            ' SexID 1 selects image 2 and any other value selects image 4. The code cell then
            ' shows the code followed by the Thai first and last names.
            If e.Row.Cells("SexID").Value = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If

    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick

        tlbMenubar.Focus()
        ' Buttons are matched by their position in the toolbar plus one, so reordering the toolbar
        ' changes which case runs.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            '---------------------------------------------------------------------- add button   1
            Case 1
                ChkCommand = "A"
                ' Eco program types 2 and 3 use the simpler toolbar state. Other types pass the
                ' add, edit and delete rights at index 21.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Add)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(21), CkEdit(21), CkDel(21))
                End If
                txtPersonCode.Text = ""
                txtPersonID.Text = ""
                txtSalary.Text = ""
                txtName.Text = ""
                txtYrservice.Text = ""
                dtpEndDate.Value = Now.Date
                chkOut.Checked = False
                Try
                    ' Emptying the table clears the bound grids for the new entry; the table may
                    ' not exist yet.
                    ds.Tables("Compensate").Clear()
                Catch ex As Exception
                End Try
                Button1.Enabled = True
                btnsendtopayroll.Enabled = False
                '---------------------------------------------------------------------- Edit button   2
            Case 2

                ChkCommand = "E"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Edit)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(21), CkEdit(21), CkDel(21))
                End If

                Button1.Enabled = False
                btnsendtopayroll.Enabled = False
                getConfigCPS()


                '---------------------------------------------------------------------- delete button   3
            Case 3
                ' Deletion runs only after the user confirms it.
                If msgBoxNew.msgChkDelete = True Then Del_()
                '---------------------------------------------------------------------- save button   4
            Case 4

                Dim PrevClickSave As Boolean = ClickSave
                ClickSave = True
                If txtPersonCode.Text = "" Then
                    ' A blank person code asks the user first. Declining leaves without saving,
                    ' and ClickSave keeps its earlier value.
                    If msgBoxNew.msgChkData("รหัสพนักงาน") = False Then ClickSave = PrevClickSave : Exit Sub
                End If
                ' SaveOK is cleared so the success message appears only if SaveData sets it. Any
                ' mode other than "A" or "E" saves nothing.
                SaveOK = False
                Select Case ChkCommand
                    Case "A"
                        SaveData()
                    Case "E"
                        SaveData()
                End Select
                ClickSave = True
                If SaveOK Then MsgBox("บันทึกเรียบร้อย")

                Button2.Enabled = True
                btnsendtopayroll.Enabled = True

                '---------------------------------------------------------------------- cancel button   5
            Case 5
                If ChkCommand = "A" And Not ClickSave Then
                    ' An add that was cancelled without a save removes the PRT_Compensate rows
                    ' stored under that person ID.
                    cmdExecute("Delete From PRT_Compensate where personid = " & Val(txtPersonID.Text) & " ")
                End If


                ChkCommand = ""

                ClickSave = False
                ' The toolbar state follows whether the Compensate table holds rows (it is not there
                ' before any person was shown). With rows, the form moves to the next person and
                ' redisplays it.
                If ds.Tables("Compensate") Is Nothing OrElse ds.Tables("Compensate").Rows.Count = 0 Then
                    If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                        ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                    Else
                        ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(21), CkEdit(21), CkDel(21))
                    End If

                Else
                    ' The position moves before GetPerson so the next person is the one displayed.
                    daPerson.DS_MoveNext(Me, dsPerson, "Person") ' บากอธิบาย ให้ ระบบ รู้ว่า เลื่อนตัวไหน 
                    GetPerson() ' ให้มัน แสดง ค่า
                    BindingPerson() ' บอก ให้ binding กับ gird 
                    If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                        ToolsBarADEEco(tlbMenubar, mDBType.NORMAL)
                    Else
                        ToolsBarADE(tlbMenubar, mDBType.NORMAL, True, True, True)
                    End If

                End If

                btnsendtopayroll.Enabled = True
                '---------------------------------------------------------------------- first button   6
            Case 6
                daPerson.DS_MoveFirst(Me, dsPerson, "Person")
                ' Each navigation step repeats the same sequence: move, resolve the ID, load
                ' details, then refresh the grids with ShowDetail.
                FindPersonID(txtPersonID.Text)
                FindDetail(txtPersonID.Text)
                ShowDetail()
                '---------------------------------------------------------------------- privious button   7
            Case 7

                daPerson.DS_MovePervious(Me, dsPerson, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(txtPersonID.Text)
                ShowDetail()
                '---------------------------------------------------------------------- next button   8
            Case 8
                daPerson.DS_MoveNext(Me, dsPerson, "Person")

                FindPersonID(txtPersonID.Text)
                FindDetail(txtPersonID.Text)
                ShowDetail()

                '---------------------------------------------------------------------- last button   9
            Case 9
                daPerson.DS_MoveLast(Me, dsPerson, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(txtPersonID.Text)
                ShowDetail()


                '---------------------------------------------------------------------- search button   10
            Case 10
                SearchForm = "Person"
                Dim tmp = New frmSearchPerson2()
                tmp.ShowDialog()
                tmp.Dispose()
                ' PersonCode is read after the search dialog closes and is expected to carry the
                ' chosen code. In add mode the grids are left untouched.
                txtPersonCode.Text = PersonCode
                FindPersonCode(txtPersonCode.Text, TmpFind)
                If ChkCommand = "A" Then Exit Sub
                ShowDetail()
            Case 11

                ' Shows the end-date group so a date can be chosen; its CloseUp handler then
                ' reruns the lookup.
                gbDate.Visible = True


            Case 14 ' close button
                Me.Close()


        End Select
    End Sub

    Private Sub BindingPerson()
        ' Existing bindings are cleared first because binding the "text" property a second time
        ' makes DataBindings.Add throw.
        txtPersonCode.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()

        txtPersonCode.DataBindings.Add("text", dsPerson, "Person.PersonCode")
        txtPersonID.DataBindings.Add("text", dsPerson, "Person.PersonID")

    End Sub

    ''' <summary>
    ''' The person's fixed income (PRT_AmountFix) summed over the income items that the company's
    ''' income settings mark as part of the compensation base (PR_ConfigIncome.Base_compensate);
    ''' 0 when there is none.
    ''' </summary>
    Private Sub chkIncomeFix_compensate(ByVal PersonID As String, ByRef IncomeFix_Compensate As Double)
        ' SUM over no matching rows still returns one row with a DBNull value. Appending "" and
        ' then Val turns that into 0.
        Dim t As System.Data.DataTable = QueryTable("SELECT SUM(PRT_AmountFix.AmountMoney) AS IncomeFix FROM PRT_AmountFix " & _
            "INNER JOIN PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID " & _
            "INNER JOIN PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto AND PR_ConfigIncome.ID_Company = PNT_Person.CompanyID " & _
            "WHERE PRT_AmountFix.PersonID = @PersonID AND PR_ConfigIncome.Base_compensate = 1", "@PersonID", Val(PersonID))
        ' Reset before the lookup so a missing table or row leaves 0 rather than the caller's
        ' earlier value.
        IncomeFix_Compensate = 0
        If t IsNot Nothing AndAlso t.Rows.Count > 0 Then IncomeFix_Compensate = Val(t.Rows(0)("IncomeFix") & "")
    End Sub
End Class
