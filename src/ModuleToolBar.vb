' Enables, disables and labels the first 13 buttons of a form's toolbar by index, so each position
' keeps a fixed role: Add, Edit, Delete, Save, Cancel, First, Prev, Next, Last, Search, a second
' search, an unnamed slot and Close. Two parallel paths exist: ToolsBarADECh drives a TD.SandBar
' toolbar through SetToolsBarCh, while ToolsBarADE and ToolsBarADEEco drive a ToolBar through
' SetToolsBar, which also reads the shared Lang setting. Each mode value maps to one fixed 13-flag
' pattern, applied by position, so a toolbar with fewer than 13 buttons fails on indexing.
Option Compare Text
Option Explicit On
Option Strict On
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Module ModuleToolBar
  ' Function สำหรับเปิดปิด ปุ่ม toolbar
  Public Sub SetToolsBarCh(ByVal tlb As TD.SandBar.ToolBar, ByVal A1 As Boolean, ByVal A2 As Boolean, ByVal A3 As Boolean, ByVal A4 As Boolean, ByVal A5 As Boolean, ByVal A6 As Boolean, ByVal A7 As Boolean, ByVal A8 As Boolean, ByVal A9 As Boolean, ByVal A10 As Boolean, ByVal A11 As Boolean, ByVal A12 As Boolean, ByVal A13 As Boolean)
    tlb.Items(0).Enabled = A1
    tlb.Items(1).Enabled = A2
    tlb.Items(2).Enabled = A3
    tlb.Items(3).Enabled = A4
    tlb.Items(4).Enabled = A5
    tlb.Items(5).Enabled = A6
    tlb.Items(6).Enabled = A7
    tlb.Items(7).Enabled = A8
    tlb.Items(8).Enabled = A9
    tlb.Items(9).Enabled = A10
    tlb.Items(10).Enabled = A11
    tlb.Items(11).Enabled = A12
    tlb.Items(12).Enabled = A13
    ' Item 11 gets an empty tooltip on every call, matching the blank slot in the other toolbar
    ' path.
    tlb.Items(0).ToolTipText = "เพิ่ม"
    tlb.Items(1).ToolTipText = "แก้ไข"
    tlb.Items(2).ToolTipText = "ลบ"
    tlb.Items(3).ToolTipText = "บันทึก"
    tlb.Items(4).ToolTipText = "ยกเลิก"
    tlb.Items(5).ToolTipText = "แรก"
    tlb.Items(6).ToolTipText = "ก่อน"
    tlb.Items(7).ToolTipText = "ต่อไป"
    tlb.Items(8).ToolTipText = "ท้ายสุด"
    tlb.Items(9).ToolTipText = "ค้นหา"
    tlb.Items(10).ToolTipText = "พิมพ์"
    tlb.Items(11).ToolTipText = ""
    tlb.Items(12).ToolTipText = "ออก"
  End Sub

  ''' <summary>
  ''' Maps a mode to one enable pattern for a SandBar toolbar. For example, mDBTypeCh.A enables only
  ''' items 3 and 4 (Save and Cancel) and leaves even Close disabled, while mDBTypeCh.AE enables
  ''' every item except Save and Cancel. A mode with no Case leaves the toolbar unchanged.
  ''' </summary>
  Public Sub ToolsBarADECh(ByVal tlb As TD.SandBar.ToolBar, ByVal stCase As mDBTypeCh)

    Select Case stCase
      Case mDBTypeCh.A
        SetToolsBarCh(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
      Case mDBTypeCh.E
        SetToolsBarCh(tlb, False, False, False, True, True, True, True, True, True, True, True, False, True)
      Case mDBTypeCh.Vi
        SetToolsBarCh(tlb, False, True, False, False, False, True, True, True, True, True, True, False, True)
      Case mDBTypeCh.AE
        SetToolsBarCh(tlb, True, True, True, False, False, True, True, True, True, True, True, True, True)
      Case mDBTypeCh.S
        SetToolsBarCh(tlb, True, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBTypeCh.D
        SetToolsBarCh(tlb, False, False, False, False, False, True, True, True, True, True, True, True, True)
      Case mDBTypeCh.Save
        ' Unlike the Save mode of ToolsBarADE, this pattern enables Delete, Save and Close but not
        ' Cancel.
        SetToolsBarCh(tlb, False, False, True, True, False, False, False, False, False, False, False, False, True)
      Case mDBTypeCh.VA
        SetToolsBarCh(tlb, True, True, True, False, False, False, False, False, False, False, False, False, True)
    End Select

  End Sub

  ''' <summary>
  ''' Applies A1 to A13 to buttons 0 to 12, then labels them according to the shared Lang setting,
  ''' which Option Compare Text compares without regard to case. Both branches set the same enable
  ''' flags and differ only in their text.
  ''' </summary>
  Public Sub SetToolsBar(ByVal tlb As ToolBar, ByVal A1 As Boolean, ByVal A2 As Boolean, ByVal A3 As Boolean, ByVal A4 As Boolean, ByVal A5 As Boolean, ByVal A6 As Boolean, ByVal A7 As Boolean, ByVal A8 As Boolean, ByVal A9 As Boolean, ByVal A10 As Boolean, ByVal A11 As Boolean, ByVal A12 As Boolean, ByVal A13 As Boolean)
    ' Function สำหรับเปิดปิด ปุ่ม toolbar


    If Lang = "E" Then
      tlb.Buttons(0).Enabled = A1
      tlb.Buttons(1).Enabled = A2
      tlb.Buttons(2).Enabled = A3
      tlb.Buttons(3).Enabled = A4
      tlb.Buttons(4).Enabled = A5
      tlb.Buttons(5).Enabled = A6
      tlb.Buttons(6).Enabled = A7
      tlb.Buttons(7).Enabled = A8
      tlb.Buttons(8).Enabled = A9
      tlb.Buttons(9).Enabled = A10
      tlb.Buttons(10).Enabled = A11
      tlb.Buttons(11).Enabled = A12
      tlb.Buttons(12).Enabled = A13
      '=====================================   
      tlb.Buttons(0).Text = "Add"
      tlb.Buttons(1).Text = "Edit"
      tlb.Buttons(2).Text = "Delete"
      tlb.Buttons(3).Text = "Save"
      tlb.Buttons(4).Text = "Cancel"
      tlb.Buttons(5).Text = "First"
      tlb.Buttons(6).Text = "Prev."
      tlb.Buttons(7).Text = "Next"
      tlb.Buttons(8).Text = "Last"
      tlb.Buttons(9).Text = "Search"
      tlb.Buttons(10).Text = "Search2"
      tlb.Buttons(11).Text = ""
      tlb.Buttons(12).Text = "Close"
      '=====================================   
      tlb.Buttons(0).ToolTipText = "Add"
      tlb.Buttons(1).ToolTipText = "Edit"
      tlb.Buttons(2).ToolTipText = "Delete"
      tlb.Buttons(3).ToolTipText = "Save"
      tlb.Buttons(4).ToolTipText = "Cancel"
      tlb.Buttons(5).ToolTipText = "First"
      tlb.Buttons(6).ToolTipText = "Prev."
      tlb.Buttons(7).ToolTipText = "Next"
      tlb.Buttons(8).ToolTipText = "Last"
      tlb.Buttons(9).ToolTipText = "Search"
      tlb.Buttons(10).ToolTipText = "Search2"
      tlb.Buttons(11).ToolTipText = ""
      tlb.Buttons(12).ToolTipText = "Close"

    Else

      ' Only the English branch writes captions. This branch sets tooltips alone, so captions keep
      ' whatever the designer or an earlier English call left on the buttons.
      tlb.Buttons(0).Enabled = A1
      tlb.Buttons(1).Enabled = A2
      tlb.Buttons(2).Enabled = A3
      tlb.Buttons(3).Enabled = A4
      tlb.Buttons(4).Enabled = A5
      tlb.Buttons(5).Enabled = A6
      tlb.Buttons(6).Enabled = A7
      tlb.Buttons(7).Enabled = A8
      tlb.Buttons(8).Enabled = A9
      tlb.Buttons(9).Enabled = A10
      tlb.Buttons(10).Enabled = A11
      tlb.Buttons(11).Enabled = A12
      tlb.Buttons(12).Enabled = A13
      '=====================================   
      '=====================================   
      tlb.Buttons(0).ToolTipText = "เพิ่ม"
      tlb.Buttons(1).ToolTipText = "แก้ไข"
      tlb.Buttons(2).ToolTipText = "ลบ"
      tlb.Buttons(3).ToolTipText = "บันทึก"
      tlb.Buttons(4).ToolTipText = "ยกเลิก"
      tlb.Buttons(5).ToolTipText = "แรก"
      tlb.Buttons(6).ToolTipText = "ก่อน"
      tlb.Buttons(7).ToolTipText = "ต่อไป"
      tlb.Buttons(8).ToolTipText = "ท้ายสุด"
      tlb.Buttons(9).ToolTipText = "ค้นหา"
      tlb.Buttons(10).ToolTipText = "พิมพ์"
      tlb.Buttons(11).ToolTipText = ""
      tlb.Buttons(12).ToolTipText = "ออก"

    End If

  End Sub
  ''' <summary>
  ''' Chooses a 13-flag pattern for the mode and passes it to SetToolsBar. In the modes that use
  ''' them, TAdd, TEdit and TDel replace the fixed Add, Edit and Delete flags, so the caller can
  ''' withhold those buttons; in other modes they are ignored. A mode with no Case leaves the
  ''' toolbar unchanged.
  ''' </summary>
  Public Sub ToolsBarADE(ByVal tlb As ToolBar, ByVal stCase As mDBType, ByVal TAdd As Boolean, ByVal TEdit As Boolean, ByVal TDel As Boolean)
    Select Case stCase
      Case mDBType.A
        ' Mode A enables only Save (3) and Cancel (4), with Close also off; the Save mode below
        ' gives the same pattern.
        SetToolsBar(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
      Case mDBType.E
        SetToolsBar(tlb, False, False, False, True, True, True, True, True, True, True, True, False, False)
      Case mDBType.Vi
        SetToolsBar(tlb, False, TEdit, False, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.AE
        ' Example: AE with TAdd False, TEdit True and TDel False enables Edit, navigation buttons
        ' 5 to 10 and Close, while Add, Delete, Save, Cancel and button 11 stay off.
        SetToolsBar(tlb, TAdd, TEdit, TDel, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.S
        SetToolsBar(tlb, TAdd, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.D
        SetToolsBar(tlb, False, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.Sa
        SetToolsBar(tlb, False, TEdit, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.United
        SetToolsBar(tlb, False, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.Save

        SetToolsBar(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
      Case mDBType.VA
        SetToolsBar(tlb, False, False, False, True, False, False, False, False, False, False, False, False, True)
      Case mDBType.Approve_CalendarC
        SetToolsBar(tlb, False, False, False, False, False, True, True, True, True, False, False, False, True)
      Case mDBType.AE_P
        SetToolsBar(tlb, TAdd, TEdit, TDel, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.ApproveVac2
        SetToolsBar(tlb, False, TEdit, False, False, False, False, False, False, False, True, False, False, True)
      Case mDBType.AE_Calendar
        ' Edit stays off here whatever TEdit is; only Add and Delete follow the caller.
        SetToolsBar(tlb, TAdd, False, TDel, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.ReA
        ' ReA enables only Cancel (4); Close is off too.
        SetToolsBar(tlb, False, False, False, False, True, False, False, False, False, False, False, False, False)
      Case mDBType.E_P
        SetToolsBar(tlb, False, TEdit, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.ApproveVac1
        SetToolsBar(tlb, False, False, False, False, False, True, True, True, True, True, True, True, True)
      Case mDBType.Approve_Calendar
        SetToolsBar(tlb, False, TEdit, False, False, False, True, True, True, True, False, False, False, True)
    End Select
  End Sub


  ''' <summary>
  ''' Uses the same mode table as ToolsBarADE with TAdd, TEdit and TDel all taken as True, so the
  ''' Add, Edit and Delete buttons follow the mode alone. Keep the two tables in step when a mode's
  ''' pattern changes.
  ''' </summary>
  Public Sub ToolsBarADEEco(ByVal tlb As ToolBar, ByVal stCase As mDBType)
    Select Case stCase
      Case mDBType.A
        SetToolsBar(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
      Case mDBType.E
        SetToolsBar(tlb, False, False, False, True, True, True, True, True, True, True, True, False, False)
      Case mDBType.Vi
        SetToolsBar(tlb, False, True, False, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.AE
        SetToolsBar(tlb, True, True, True, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.S
        SetToolsBar(tlb, True, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.D
        SetToolsBar(tlb, False, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.Sa
        SetToolsBar(tlb, False, True, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.United
        SetToolsBar(tlb, False, False, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.Save

        SetToolsBar(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
      Case mDBType.VA
        SetToolsBar(tlb, False, False, False, True, False, False, False, False, False, False, False, False, True)
      Case mDBType.Approve_CalendarC
        SetToolsBar(tlb, False, False, False, False, False, True, True, True, True, False, False, False, True)
      Case mDBType.AE_P
        SetToolsBar(tlb, True, True, True, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.ApproveVac2
        SetToolsBar(tlb, False, True, False, False, False, False, False, False, False, True, False, False, True)
      Case mDBType.AE_Calendar
        SetToolsBar(tlb, True, False, True, False, False, True, True, True, True, True, True, False, True)
      Case mDBType.ReA
        SetToolsBar(tlb, False, False, False, False, True, False, False, False, False, False, False, False, False)
      Case mDBType.E_P
        SetToolsBar(tlb, False, True, False, False, False, False, False, False, False, False, False, False, True)
      Case mDBType.ApproveVac1
        ' ApproveVac1 is the only mode in either mDBType table that enables button 11, along with
        ' navigation and Close.
        SetToolsBar(tlb, False, False, False, False, False, True, True, True, True, True, True, True, True)
      Case mDBType.Approve_Calendar
        SetToolsBar(tlb, False, True, False, False, False, True, True, True, True, False, False, False, True)


    End Select
  End Sub

End Module
