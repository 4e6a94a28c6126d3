' Enables or disables group boxes on the person detail form according to the current user's menu
' rights. OpenMenu reads the user's rows for program 'PR' into the "ADM_CkMenu" table, then checks
' menu codes 065, 066 and 067 in that order. For each code that is present, it passes each
' affected box to OpenMenu3 with 1 to enable it or 0 to disable it. OpenMenu2 applies the same
' 1-or-other rule to Visible instead of Enabled.
Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

#Region "Menample"
    ''' <summary>
    ''' The three code blocks set overlapping boxes, so the last matching code decides a box's
    ''' state. For example, a user holding 065 and 067 ends with GroupBox19 disabled. A box that no
    ''' matching code touches keeps whatever Enabled state it already had.
    ''' </summary>
    Public Sub OpenMenu()
        Dim rds As New DataSet
        Dim Md As New Mydata(adoConn)
        sqlStr = " SELECT     ADM_Menu.Menu_Prog, ADM_Menu.Menu_Code, ADM_Menu.Menu_NameT, ADM_Menu.Menu_NameE, ADM_Menu.FormName, " & _
                     "        ADM_ckMenu.ID_User  , FormName,CkView  " & _
                             "FROM         ADM_Menu INNER JOIN ADM_ckMenu ON ADM_Menu.ID_Menu = ADM_ckMenu.ID_Menu " & _
                             "WHERE     (ADM_ckMenu.ID_User = " & UserID & " ) AND (ADM_Menu.Menu_Prog = 'PR') "
        Md.GetDataset(rds, sqlStr, "ADM_CkMenu")
        Dim D_Row() As DataRow

        ' Select returns every row with this code, and the block runs only when exactly one row
        ' matches. With no match or a duplicate row, the block is skipped.
        D_Row = rds.Tables("ADM_CkMenu").Select("Menu_Code = '065' ")
        If D_Row.Length = 1 Then
            ' Menu_Code = '065'  ផ្ដល់អំណាចអោយបុគ្គលិ
            OpenMenu3(GroupBox19, D_Row.Length)
            OpenMenu3(GroupBox23, D_Row.Length)
            OpenMenu3(GroupBox16, D_Row.Length)
            OpenMenu3(GroupBox17, D_Row.Length)
            OpenMenu3(GroupBox8, D_Row.Length)
            ' Inside the outer check D_Row.Length is 1, so this test takes the enabling branch.
            If D_Row.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
            OpenMenu3(GroupBox3, 0)
            OpenMenu3(GroupBox4, 0)
            OpenMenu3(GroupBox6, 0)
            OpenMenu3(GroupBox20, 0)
            OpenMenu3(GroupBox21, 0)
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
        End If

        D_Row = rds.Tables("ADM_CkMenu").Select("Menu_Code = '066' ")
        If D_Row.Length = 1 Then
            ' Menu_Code = '066'  ផ្ដល់អំណាចអោយកាត់ដំនាញ់បុគ្គលិ
            OpenMenu3(GroupBox20, D_Row.Length)
            If D_Row.Length = 1 Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            Else
                OpenMenu3(GroupBox24, 0)
                OpenMenu3(GroupBox25, 0)
            End If
            OpenMenu3(GroupBox11, D_Row.Length)
            OpenMenu3(GroupBox22, D_Row.Length)
            OpenMenu3(GroupBox3, D_Row.Length)
            OpenMenu3(GroupBox4, D_Row.Length)
            OpenMenu3(GroupBox6, D_Row.Length)

            ' These calls come after the enabling ones above, so under 066 GroupBox24 and
            ' GroupBox25 end up disabled.
            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)

            OpenMenu3(GroupBox19, 0)
            OpenMenu3(GroupBox21, 0)
            OpenMenu3(GroupBox11, D_Row.Length)
            OpenMenu3(GroupBox22, D_Row.Length)

            OpenMenu3(GroupBox6, D_Row.Length)
            OpenMenu3(GroupBox3, D_Row.Length)
            OpenMenu3(GroupBox4, D_Row.Length)

            OpenMenu3(GroupBox16, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GroupBox23, 0)
            OpenMenu3(GroupBox8, 0)

            OpenMenu3(GroupBox22, D_Row.Length)
            OpenMenu3(GroupBox4, D_Row.Length)
            OpenMenu3(GroupBox6, D_Row.Length)
            OpenMenu3(GroupBox3, D_Row.Length)


        End If
        D_Row = rds.Tables("ADM_CkMenu").Select("Menu_Code = '067' ")
        If D_Row.Length = 1 Then
            ' Menu_Code = '067'  ផ្ដល់អំណាចអោយបន្ថែមថវិកា
            OpenMenu3(GroupBox21, D_Row.Length)
            OpenMenu3(GroupBox24, 0)
            OpenMenu3(GroupBox25, 0)

            OpenMenu3(GroupBox19, 0)
            OpenMenu3(GroupBox20, 0)
            OpenMenu3(GroupBox11, 0)
            OpenMenu3(GroupBox22, 0)
            OpenMenu3(GroupBox6, 0)
            OpenMenu3(GroupBox3, 0)
            OpenMenu3(GroupBox4, 0)

            OpenMenu3(GroupBox16, 0)
            OpenMenu3(GroupBox17, 0)
            OpenMenu3(GroupBox23, 0)
            OpenMenu3(GroupBox8, 0)
            ' Under 067, GroupBox24 and GroupBox25 are re-enabled only when CkVSalary is True;
            ' otherwise the disabling above stands.
            If CkVSalary = True Then
                OpenMenu3(GroupBox24, 1)
                OpenMenu3(GroupBox25, 1)
            End If

        End If
    End Sub
    ''' <summary>
    ''' TmpMenu is typed Object, so Visible is resolved by late binding at run time, and an object
    ''' without that property throws. Only a value of exactly 1 shows the control.
    ''' </summary>
    Private Sub OpenMenu2(ByVal TmpMenu As Object, ByVal TmpValue As Integer)
        If TmpValue = 1 Then
            TmpMenu.Visible = True
        Else
            TmpMenu.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Only a value of exactly 1 enables the control; 0, 2 or a negative number all disable it.
    ''' Enabled is late-bound on Object, as in OpenMenu2.
    ''' </summary>
    Private Sub OpenMenu3(ByVal TmpMenu As Object, ByVal TmpValue As Integer)
        If TmpValue = 1 Then
            TmpMenu.Enabled = True
        Else
            TmpMenu.Enabled = False
        End If
    End Sub
#End Region


End Class
