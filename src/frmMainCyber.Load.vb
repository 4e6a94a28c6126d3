' Builds the payroll main window's menus when the form loads. It logs the entry, loads the user's
' PR menu rights and the company's setup value, then turns them into menu visibility, enablement
' and captions. The steps depend on their order: the rights step (or the full-access loop) runs
' first, and the per-setup Select Case then shows and enables extra items on top of it. The
' CkVSalary block comes after that so it can disable what a setup enabled, and the caption and
' language work follows. Option Compare Text makes every string comparison here, including each
' Case label, ignore letter case.
Option Compare Text

#Region "Imports"

Imports System.Data.SqlClient
Imports System.IO
Imports Tiger.Common
Imports System.Globalization.CultureInfo
Imports System.Configuration
Imports System.Threading.Thread
Imports System.Security.Principal
Imports System.Xml

#End Region

Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on each Load of the form. Apart from the visit log, the lookups and the confirmation
    ''' dialog, each block only sets Visible, Enabled or Text on menu items, so a later block
    ''' overrides an earlier one for the same item. Three lookups use their own local DataSet and
    ''' Mydata over adoConn, while the setup and alert lookups reuse the shared ds and da.
    ''' </summary>
    Private Sub frmMainCyber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs before the visit log and before every lookup, and only when OpenCkLoginAuto is
        ' True.
        If OpenCkLoginAuto = True Then
            StartServiceLogin()
        End If

        ' ChkCust holds this company's SetupPR, set by the login; it is read again further down.
        If ChkCust = "suraponfoods" Or ChkCust = "stdcan" Or ChkCust = "sunif" Then
            ' These tests read ChkCust before it is reloaded from the company row further down, so
            ' they act on whatever value ChkCust held when the form loaded. An item hidden here
            ' stays hidden unless a later step sets its Visible to True again.
            MenuItem290.Visible = False
            MenuItem289.Visible = False
            MenuItem291.Visible = False
            MenuItem282.Visible = False
            MenuItem276.Visible = False
            MenuItem271.Visible = False
            MenuItem310.Visible = False


        End If

        ' MenuItem315 is hidden for suraponfoods only.
        If ChkCust = "suraponfoods" Then
            MenuItem315.Visible = False

        End If

        ' The visit is logged here, once for every setup.
        SaveLogFile("-", 0, "เข้าใช้งานระบบเงินเดือน", "-", "-", "เข้าใช้งานระบบเงินเดือน")

        ' Each lookup gets its own DataSet and Mydata over the same adoConn. Of the ADM_CkMenu
        ' result, only its row count is read in this method, so those rows decide just which of
        ' the two rights paths runs.
        Dim oDataSet As New DataSet
        Dim Mydata As New Mydata(adoConn)

        Dim oDataSet_CkProgram As New DataSet
        Dim Mydata_CkProgram As New Mydata(adoConn)


        Dim oDataSet_ConfigPayroll_Main As New DataSet
        Dim GetDataConfigPayroll_Main As New Mydata(adoConn)

        ' Joins each rights row in ADM_ckMenu to its ADM_Menu entry and keeps the rows whose menu
        ' program is PR for the current UserID. UserID is concatenated straight into the SQL text.
        sqlStr = "SELECT     ADM_Menu.Menu_Prog AS Expr3, ADM_ckMenu.*  FROM         ADM_ckMenu INNER JOIN    " & _
                 "ADM_Menu ON ADM_ckMenu.ID_Menu = ADM_Menu.ID_Menu WHERE menu_Prog = 'PR' and   ID_User = " & UserID


        ' The result lands in table ADM_CkMenu of oDataSet, the name both rights checks below
        ' read.
        Mydata.GetDataset(oDataSet, sqlStr, "ADM_CkMenu")
        ' CkMenu stays False unless the user has menu rights rows for program 'PR'. The melbevan
        ' branch sets it again.
        CkMenu = False

        ' SetMnu is called after CkMenu is reset to False and before ChkCust is reloaded from the
        ' company row.
        SetMnu()

        ' Reads the company's SetupPR value. DISTINCT collapses duplicate rows, and if more than
        ' one distinct value remains, only the first row is used below.
        sqlStr = " select distinct setuppr from com_company where  id_Company = " & CompanyID & "  "

        Try
            ' Empties the shared table before it is filled again. On a first load the table is not
            ' yet in ds, so Tables returns Nothing, Clear throws, and the empty Catch swallows it.
            ds.Tables("ConfigPR").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ConfigPR")

        ChkCust = ""
        ' Rows(0) requires the company to have at least one row; otherwise this throws and the
        ' rest of Load does not run. Concatenating with an empty string turns a DBNull SetupPR
        ' into an empty string, which matches no Case below and leaves the setup-specific items
        ' untouched.
        ChkCust = ds.Tables("ConfigPR").Rows(0).Item("SetupPR") & ""

        ' Hidden for every setup at this point; the later setup case and the CkVSalary block
        ' decide whether it comes back.
        MenuItem247.Visible = False


        ' With at least one PR rights row, CkMenu is set and OpenMenu runs. With none, the loop
        ' grants add, edit and delete and enables each menu from index 1 to Mnu.Count - 1. When
        ' Mnu.Count is 1 or 0, the loop body never runs.
        If oDataSet.Tables("ADM_CkMenu").Rows.Count > 0 Then
            CkMenu = True
            OpenMenu()

        Else
            ' Same full-access loop as in the melbevan branch below; the two must stay in step.
            For i As Integer = 1 To Mnu.Count - 1
                CkAdd(i) = True
                CkEdit(i) = True
                CkDel(i) = True
                Mnu(i).Enabled = True
            Next
            ' This setup gets MenuItem391 shown and enabled only on the no-rights path. A user
            ' with rights rows keeps whatever state that item had before.
            If ChkCust = "stdcan" Then
                MenuItem391.Visible = True
                MenuItem391.Enabled = True
            End If


        End If

        ' For this setup a confirmation dialog opens during Load. When chkmenu is "Y", it opens
        ' only if the user holds the rights row for the PR menu with code 043; for any other
        ' chkmenu value it opens unconditionally. ShowDialog is modal, so the rest of the menu
        ' setup waits until the dialog is closed.
        If ChkCust = "testerfood" Then
            If chkmenu = "Y" Then

                sqlStr = " SELECT * FROM ADM_Menu  where menu_prog = 'PR'  and Menu_Code = '043'"

                Try
                    ds.Tables("MenuAlert").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "MenuAlert")

                ' Rows(0) assumes the PR menu with code 043 exists in ADM_Menu; with no such row
                ' this throws. Its ID_Menu is joined into the filter for the current user's rights
                ' row.
                sqlStr = " SELECT * FROM ADM_ckMenu  where ID_Menu = " & ds.Tables("MenuAlert").Rows(0).Item("ID_Menu") & _
                         "  and ID_User = " & UserID


                Try
                    ds.Tables("Alert").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Alert")

                If ds.Tables("Alert").Rows.Count <> 0 Then
                    Dim frmComfirmResign2 As New frmComfirmResign2()

                    frmComfirmResign2.ShowDialog()

                End If


            Else
                Dim frmComfirmResign2 As New frmComfirmResign2()

                frmComfirmResign2.ShowDialog()

            End If
        End If

        ' Switches on the same SetupPR value just copied into ChkCust, compared
        ' case-insensitively, so a stored value differing only in letter case still selects its
        ' case. A value that matches no case leaves every menu as the rights step left it. An item
        ' a case enables after OpenMenu has run stays enabled unless a later block in this method
        ' changes it.
        Select Case ds.Tables("ConfigPR").Rows(0).Item("SetupPR") & ""
            Case "kpi"
                MenuItem283.Visible = True
                MenuItem283.Enabled = True
            Case "rb"
                ' MenuItem271 is among the items hidden at the top for three setups. Cases like
                ' this one, which set its Visible to True, show it again for their own setup.
                MenuItem271.Visible = True
                MenuItem271.Enabled = True
            Case "stp"
                MenuItem206.Visible = True
                MenuItem243.Visible = True
                MenuItem212.Visible = True
                MenuItem237.Visible = True


                MenuItem206.Enabled = True
                MenuItem243.Enabled = True
                MenuItem212.Enabled = True
                MenuItem237.Enabled = True

            Case "monsanto"
                MenuItem271.Visible = True
                MenuItem271.Enabled = True
            Case "akra"
                MenuItem271.Visible = True
                MenuItem271.Enabled = True
            Case "cp"
                ' Each item is both shown and enabled, so it is usable for this setup however the
                ' rights step left it.
                MenuItem248.Visible = True
                MenuItem249.Visible = True
                MenuItem250.Visible = True
                MenuItem271.Visible = True


                MenuItem248.Enabled = True
                MenuItem249.Enabled = True
                MenuItem250.Enabled = True
                MenuItem271.Enabled = True
            Case "melbevan"
                ' The Visible and Enabled lists differ in this case. MenuItem257 and MenuItem262
                ' are enabled here but only made visible after the second rights step below.
                MenuItem278.Visible = True
                MenuItem244.Visible = True
                MenuItem245.Visible = True
                MenuItem246.Visible = True
                MenuItem251.Visible = True
                MenuItem252.Visible = True
                MenuItem253.Visible = True
                MenuItem254.Visible = True
                MenuItem256.Visible = True
                MenuItem258.Visible = True
                MenuItem272.Visible = True
                MenuItem273.Visible = True


                MenuItem278.Enabled = True
                MenuItem244.Enabled = True
                MenuItem245.Enabled = True
                MenuItem246.Enabled = True
                MenuItem251.Enabled = True
                MenuItem252.Enabled = True
                MenuItem253.Enabled = True
                MenuItem254.Enabled = True
                MenuItem256.Enabled = True
                MenuItem257.Enabled = True
                MenuItem258.Enabled = True
                MenuItem262.Enabled = True
                MenuItem272.Enabled = True
                MenuItem273.Enabled = True

                ' For melbevan the rights step runs a second time, after the items above were enabled,
                ' so it can switch them off again. The items enabled below this block end up
                ' enabled whatever the user's rights.
                If oDataSet.Tables("ADM_CkMenu").Rows.Count > 0 Then
                    CkMenu = True
                    OpenMenu()
                Else
                    ' Full access for melbevan users with no rights rows. Index 0 is skipped here too.
                    For i As Integer = 1 To Mnu.Count - 1
                        CkAdd(i) = True
                        CkEdit(i) = True
                        CkDel(i) = True
                        Mnu(i).Enabled = True
                    Next
                End If


                MenuItem262.Visible = True
                MenuItem257.Visible = True


                MenuItem262.Enabled = True
                MenuItem257.Enabled = True
                ' MenuItem259, 260, 261, 263, 264, 265, 267, 274 and 277 only have Enabled set
                ' here; their visibility stays as earlier steps left it.
                MenuItem259.Enabled = True
                MenuItem260.Enabled = True
                MenuItem261.Enabled = True
                MenuItem263.Enabled = True
                MenuItem264.Enabled = True
                MenuItem265.Enabled = True
                MenuItem267.Enabled = True
                MenuItem274.Enabled = True
                MenuItem277.Enabled = True

            Case "nutrix"
                MenuItem235.Visible = True
                MenuItem236.Visible = True

                MenuItem235.Enabled = True
                MenuItem236.Enabled = True

            Case "mission"
                MenuItem103.Visible = True
                MenuItem235.Visible = True
                MenuItem236.Visible = True


                MenuItem237.Visible = True
                MenuItem270.Visible = True
                ' MenuItem276 is hidden for this setup but its Enabled state is left unchanged.
                MenuItem276.Visible = False
                MenuItem281.Visible = True

                MenuItem103.Enabled = True
                MenuItem235.Enabled = True
                MenuItem236.Enabled = True
                MenuItem237.Enabled = True
                MenuItem270.Enabled = True
                MenuItem281.Enabled = True

            Case "puma"
                MenuItem206.Visible = True
                MenuItem243.Visible = True
                MenuItem217.Visible = True
                MenuItem212.Visible = True
                MenuItem237.Visible = True
                MenuItem239.Visible = True
                MenuItem240.Visible = True

                MenuItem206.Enabled = True
                MenuItem243.Enabled = True
                MenuItem217.Enabled = True
                MenuItem212.Enabled = True
                MenuItem237.Enabled = True
                MenuItem239.Enabled = True
                MenuItem240.Enabled = True

            Case "pwc"
                MenuItem202.Visible = True
                MenuItem202.Enabled = True
                MenuItem365.Visible = True
                MenuItem365.Visible = True

            Case "ram"
                MenuItem99.Visible = True
                MenuItem100.Visible = True
                MenuItem101.Visible = True
                MenuItem102.Visible = True


                MenuItem204.Visible = True

                MenuItem99.Enabled = True
                MenuItem100.Enabled = True
                MenuItem101.Enabled = True
                MenuItem102.Enabled = True


                MenuItem204.Enabled = True

            Case "zapper", "payrolltoyou"
                ' A Case may list several setup values; any one of them selects the same body.
                MenuItem61.Visible = True
                MenuItem61.Enabled = True
            Case "KandU"
                MenuItem60.Visible = True
                MenuItem60.Enabled = True
            ' This value is matched explicitly but the body is empty, so no menu changes. VB Case
            ' bodies never fall through to the next case.
            Case "std"

            Case "tnk"
                MenuItem169.Visible = True
                MenuItem121.Visible = True
                MenuItem112.Visible = True
                MenuItem157.Visible = True
                MenuItem194.Visible = True


                MenuItem169.Enabled = True
                MenuItem121.Enabled = True
                MenuItem112.Enabled = True
                MenuItem157.Enabled = True
                MenuItem194.Enabled = True

            Case "sunif"
                ' When CkVSalary is False the four salary items are hidden here, yet the Enabled
                ' assignments after this If still set them True. They end up hidden but enabled,
                ' and neither CkVSalary block after the Select touches these four.
                If CkVSalary = False Then
                    MenuItem173.Visible = False
                    MenuItem174.Visible = False
                    MenuItem268.Visible = False
                    MenuItem269.Visible = False
                Else
                    MenuItem268.Visible = True
                    MenuItem269.Visible = True
                    MenuItem173.Visible = True
                    MenuItem174.Visible = True

                    MenuItem268.Enabled = True
                    MenuItem269.Enabled = True
                    MenuItem173.Enabled = True
                    MenuItem174.Enabled = True
                End If
                MenuItem284.Visible = True
                MenuItem285.Visible = True
                MenuItem286.Visible = True
                MenuItem287.Visible = True

                MenuItem284.Enabled = True
                MenuItem285.Enabled = True
                MenuItem286.Enabled = True
                MenuItem287.Enabled = True
                MenuItem268.Enabled = True
                MenuItem269.Enabled = True
                MenuItem173.Enabled = True
                MenuItem174.Enabled = True
                ' GetCkSit is called before dr_GpUser is read. The group test compares the
                ' ID_GroupUser text with the number 2, which converts the text to a number, so a
                ' stored "2" shows MenuItem279.
                GetCkSit()
                If dr_GpUser("ID_GroupUser") & "" = 2 Then
                    MenuItem279.Visible = True
                End If
                MenuItem97.Visible = False
                ' MenuItem279 is enabled for every user of this setup, but it is visible only for
                ' group 2.
                MenuItem279.Enabled = True
            Case "tyt"
                MenuItem166.Visible = True
                MenuItem168.Visible = True
                MenuItem177.Visible = True
                MenuItem163.Visible = True

                MenuItem166.Enabled = True
                MenuItem168.Enabled = True
                MenuItem177.Enabled = True
                MenuItem163.Enabled = True



            Case "ll"
                MenuItem103.Visible = False
                MenuItem112.Visible = True
                MenuItem19.Visible = True
                MenuItem22.Visible = True


                MenuItem112.Enabled = True
                MenuItem19.Enabled = True
                MenuItem22.Enabled = True

            ' Matched but empty, like the earlier empty case, so no menu changes.
            Case "fj"
            Case "isusu", "sma_ssupply"
                MenuItem181.Visible = True
                MenuItem157.Visible = True
                MenuItem180.Visible = True
                MenuItem178.Visible = True
                MenuItem176.Visible = True

                MenuItem181.Enabled = True
                MenuItem157.Enabled = True
                MenuItem180.Enabled = True
                MenuItem178.Enabled = True
                MenuItem176.Enabled = True

            Case "tana"
                MenuItem165.Visible = True
                MenuItem188.Visible = True

                MenuItem98.Visible = True
                ' The only case that shows MenuItem247 again after it was hidden for all setups.
                ' When CkVSalary is False, it is still disabled after this Select.
                MenuItem247.Visible = True
                MenuItem376.Visible = True

                MenuItem165.Enabled = True
                MenuItem188.Enabled = True
                MenuItem98.Enabled = True
                MenuItem247.Enabled = True
                MenuItem376.Enabled = True


            Case "ymp"
                MenuItem19.Visible = True
                MenuItem21.Visible = True
                MenuItem221.Visible = True

                MenuItem311.Visible = True
                MenuItem312.Visible = True
                MenuItem313.Visible = True

                MenuItem19.Enabled = True
                MenuItem21.Enabled = True
                MenuItem221.Enabled = True

                MenuItem311.Enabled = True
                MenuItem312.Enabled = True
                MenuItem313.Enabled = True
            Case "manp"
                MenuItem141.Visible = True
                MenuItem142.Visible = True
                MenuItem143.Visible = True
                MenuItem144.Visible = True
                MenuItem141.Enabled = True
                MenuItem142.Enabled = True
                MenuItem143.Enabled = True
                MenuItem144.Enabled = True

            Case "ak"
                MenuItem187.Visible = True
                MenuItem235.Visible = True
                MenuItem236.Visible = True
                MenuItem187.Enabled = True
                MenuItem235.Enabled = True
                MenuItem236.Enabled = True

            Case "tdk"
                MenuItem112.Visible = True
                MenuItem112.Enabled = True

            Case "suraponfoods"
                MenuItem284.Visible = True
                MenuItem285.Visible = True
                MenuItem286.Visible = True
                MenuItem287.Visible = True

                MenuItem284.Enabled = True
                MenuItem285.Enabled = True
                MenuItem286.Enabled = True
                MenuItem287.Enabled = True

                ' Same group test as in the earlier case, but here MenuItem279 is only made
                ' visible and its Enabled state is not set.
                GetCkSit()
                If dr_GpUser("ID_GroupUser") & "" = 2 Then
                    MenuItem279.Visible = True
                End If
                MenuItem97.Visible = False


            Case "stdcan"
                MenuItem295.Visible = True
                MenuItem295.Enabled = True
                MenuItem298.Visible = True
                MenuItem298.Enabled = True
                MenuItem301.Visible = True
                MenuItem301.Enabled = True
                ' MenuItem30 is enabled here, but when CkVSalary is False it is handed to
                ' OpenMenu2 with 0 after this Select.
                MenuItem30.Enabled = True
            Case "snc"

                MenuItem300.Visible = True
                MenuItem299.Visible = True
                MenuItem302.Visible = True
                MenuItem303.Visible = True


                MenuItem300.Enabled = True
                MenuItem299.Enabled = True
                MenuItem302.Enabled = True
                MenuItem303.Enabled = True
            Case "gen"
                MenuItem304.Visible = True
                MenuItem305.Visible = True

                MenuItem304.Enabled = True
                MenuItem305.Enabled = True

            Case "jvk"
                MenuItem206.Visible = True
                MenuItem206.Enabled = True
            Case "keland"
                MenuItem307.Visible = True
                MenuItem308.Visible = True
                MenuItem314.Visible = True

                MenuItem307.Enabled = True
                MenuItem308.Enabled = True
                MenuItem314.Enabled = True
            Case "daicel"
                MenuItem309.Visible = True
                MenuItem309.Enabled = True
                ' Only Visible is set for MenuItem401, so whether it can be used depends on its
                ' Enabled state from earlier steps.
                MenuItem401.Visible = True


            Case "prilato"
                MenuItem316.Visible = True
                MenuItem317.Visible = True
                MenuItem145.Visible = True
                MenuItem313.Visible = True
                MenuItem318.Visible = True

                MenuItem316.Enabled = True
                MenuItem317.Enabled = True
                MenuItem145.Enabled = True
                MenuItem313.Enabled = True
                MenuItem318.Enabled = True

            Case "aa"
                MenuItem340.Visible = True

                MenuItem341.Visible = True
                MenuItem342.Visible = True


                MenuItem340.Enabled = True

                MenuItem341.Enabled = True
                MenuItem342.Enabled = True
            Case "ics"
                MenuItem322.Visible = True
                MenuItem323.Visible = True
                MenuItem313.Visible = True

                MenuItem322.Enabled = True
                MenuItem323.Enabled = True
                MenuItem313.Enabled = True


            Case "sps"
                MenuItem324.Visible = True

                MenuItem324.Enabled = True
            Case "Maefahluang"
                MenuItem328.Visible = True
                MenuItem329.Visible = True

                MenuItem328.Enabled = True
                MenuItem329.Enabled = True
            Case "MSIG"
                MenuItem330.Visible = True
                MenuItem330.Enabled = True
            Case "roki"
                MenuItem331.Visible = True

            Case "Transition"
                MenuItem311.Visible = True
                MenuItem313.Visible = True
                MenuItem312.Visible = True

                MenuItem311.Enabled = True
                MenuItem313.Enabled = True
                MenuItem312.Enabled = True

                MenuItem373.Visible = True
            Case "compart", "Nifco", "shye_feng"
                MenuItem343.Visible = True
                MenuItem343.Enabled = True

            Case "sus"
                MenuItem103.Visible = True
                MenuItem235.Visible = True
                MenuItem236.Visible = True
                MenuItem237.Visible = True
                MenuItem276.Visible = False
                MenuItem281.Visible = True

                ' Only the caption changes here. The English block further down never sets
                ' MenuItem103's caption, so this text stays under either language.
                MenuItem103.Text = "คำนวณเงินโบนัส (Northwind)"

                MenuItem103.Enabled = True
                MenuItem235.Enabled = True
                MenuItem236.Enabled = True
                MenuItem237.Enabled = True
                MenuItem276.Enabled = False
                MenuItem281.Enabled = True

            Case "apec"
                MenuItem344.Visible = True
                MenuItem343.Visible = True
                MenuItem354.Visible = True

                MenuItem344.Enabled = True
                MenuItem343.Enabled = True
                MenuItem354.Enabled = True
            Case "chue"
                MenuItem112.Visible = True
                MenuItem22.Visible = True
                ' When the language is E, the English block later replaces this caption with its
                ' own text for MenuItem22.
                MenuItem22.Text = "คำนวณเงินโบนัส (Fabrikam)"

                MenuItem112.Enabled = True
                MenuItem22.Enabled = True
            Case "achimori"
                MenuItem345.Visible = True
                MenuItem345.Enabled = True
            Case "nisshinthai"
                MenuItem346.Visible = True
                MenuItem347.Visible = True
                MenuItem348.Visible = True

                MenuItem346.Enabled = True
                MenuItem347.Enabled = True
                MenuItem348.Enabled = True

                MenuItem330.Visible = True
                MenuItem330.Enabled = True
                MenuItem330.Text = "คำนวณโบนัส (Tailspin)"

                MenuItem369.Visible = True
                MenuItem369.Enabled = True
                MenuItem370.Visible = True
                MenuItem370.Enabled = True
                MenuItem371.Visible = True
                MenuItem371.Enabled = True
                MenuItem372.Visible = True
                MenuItem372.Enabled = True

            Case "bangchan"
                MenuItem351.Visible = True
                MenuItem352.Visible = True
                MenuItem353.Visible = True
                MenuItem355.Visible = True

                MenuItem351.Enabled = True
                MenuItem352.Enabled = True
                MenuItem353.Enabled = True
                MenuItem355.Enabled = True
            Case "pattayafood"
                MenuItem348.Visible = True
                ' The item is shown with a new caption but its Enabled state is not set; the same
                ' holds for the other cases that only retitle MenuItem348.
                MenuItem348.Text = "รายงานการจ่ายเงินเดือนสร้างเอง(Wingtip)"

            Case "spc"
                MenuItem322.Visible = True
                MenuItem323.Visible = True
                MenuItem313.Visible = True

                MenuItem322.Enabled = True
                MenuItem323.Enabled = True
                MenuItem313.Enabled = True

                MenuItem322.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับระบบบัญชี"
                MenuItem323.Text = "กำหนดรหัสทีม"

            Case "kosei"
                MenuItem348.Visible = True
                MenuItem348.Text = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก(Litware)"
            Case "kvinter"
                ' For this setup only group 2 sees MenuItem325. MenuItem355 is shown and enabled
                ' while MenuItem357 is both hidden and disabled, and MenuItem299 gets its own
                ' caption.
                GetCkSit()
                If dr_GpUser("ID_GroupUser") & "" = 2 Then
                    MenuItem325.Visible = True

                End If

                MenuItem299.Visible = True
                MenuItem299.Enabled = True
                MenuItem299.Text = "บันทึกกองทุน Proseware (ยอดสะสม)"
                MenuItem355.Visible = True
                MenuItem357.Visible = False
                MenuItem355.Enabled = True
                MenuItem357.Enabled = False
            Case "parawinsor"
                MenuItem348.Visible = True
                MenuItem348.Text = "รายงานการจ่ายเงินเดือนแสดงรายละเอียดโอที (Adatum)"
            Case "cigna"
                MenuItem368.Visible = True
                MenuItem368.Enabled = True

            Case "nacon"
                MenuItem377.Visible = True
                MenuItem377.Enabled = True
            Case "lao aerowork", "nikon"
                ' Sets three Laos captions and shows MenuItem391 for these two setups. The
                ' captions are set again after the English block, which would otherwise replace
                ' them.
                MenuItem35.Text = "Government Document (Laos)"
                MenuItem36.Text = "Submission of Tax (Laos) Reports"
                MenuItem111.Text = "Submission of Social Security (Laos) Reports"
                MenuItem391.Visible = True
                MenuItem391.Enabled = True
                MenuItem391.Text = "Report slip in other languages"
            Case "ptt"
                ' Several cases reuse MenuItem322 and MenuItem323 with their own captions. The
                ' English block never sets these two captions, so each setup's text stays under
                ' either language.
                MenuItem322.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับ GL "
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัส Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True

            Case "tapkinsho"
                MenuItem379.Visible = True
                MenuItem379.Enabled = True
                MenuItem380.Visible = True
                MenuItem380.Enabled = True

            Case "gagan"
                MenuItem322.Text = "Setting GL Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "Setting Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
                MenuItem381.Visible = True
                MenuItem381.Enabled = True
            Case "allagrow"
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "Setting Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "gpv"
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "Setting Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "siamlaser"
                MenuItem355.Visible = True
                MenuItem357.Visible = False
                MenuItem355.Enabled = True
                MenuItem357.Enabled = False
                MenuItem299.Visible = True
                MenuItem299.Enabled = True
                ' Shares the MenuItem355 and MenuItem357 swap and the MenuItem299 caption change
                ' with the earlier case, and adds MenuItem387.
                MenuItem387.Visible = True
                MenuItem387.Enabled = True
                MenuItem299.Text = "บันทึกกองทุน Lucerne (ยอดสะสม)"

            Case "magotteaux"
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "Setting Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "choupraya"
                MenuItem402.Visible = True
                MenuItem402.Enabled = True
            Case "kp"
                MenuItem403.Visible = True
                MenuItem403.Enabled = True
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
            Case "kp_silkspan"
                MenuItem403.Visible = True
                MenuItem403.Enabled = True
            Case "summitpk"
                MenuItem405.Visible = True
                MenuItem405.Enabled = True
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัสสำหรับศูนย์ต้นทุน"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "sg"
                MenuItem406.Visible = True
                MenuItem406.Enabled = True
            Case "sinsophon"
                ' Only Visible is set for these items, so their Enabled state comes from earlier
                ' steps.
                MenuItem391.Visible = True
                MenuItem390.Visible = True
            Case "f_n"
                MenuItem389.Visible = True
            Case "cellox"
                MenuItem391.Visible = True
            Case "aisin"
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัสสำหรับศูนย์ต้นทุน"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "kobelco"
                MenuItem392.Visible = True
            Case "laemthongoil"
                MenuItem188.Visible = True
            Case "vichaiyut"
                MenuItem418.Visible = True
                MenuItem419.Visible = True
                MenuItem322.Text = "Setting GL Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัส Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "kubota"
                MenuItem411.Visible = True
            Case "sukishi"
                MenuItem322.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับ GL "
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัส Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "kobe"
                MenuItem420.Visible = True
            Case "fagor"
                MenuItem322.Text = "Setting GL Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "Setting GL ACCOUNT"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "appa"
                MenuItem322.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับ GL "
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัสสำหรับศูนย์ต้นทุน"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "thaisemcon"
                MenuItem322.Text = "Setting GL Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัส Cost Center"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "meena"
                MenuItem421.Visible = True
                MenuItem421.Enabled = True
            Case "kingfisher"
                MenuItem377.Visible = True
                MenuItem377.Enabled = True
                MenuItem377.Text = "Retirement Reserved"
                MenuItem425.Visible = True
                MenuItem425.Enabled = True
            Case "plastic"
                MenuItem426.Visible = True
                MenuItem426.Enabled = True
            Case "nippo"
                MenuItem428.Visible = True
                MenuItem428.Enabled = True
            Case "glocon"
                MenuItem391.Visible = True
            Case "POS", "outsource"
                MenuItem429.Visible = True
            Case "intermed"
                MenuItem436.Visible = True
            Case "agcauto"
                MenuItem299.Visible = True
                MenuItem299.Enabled = True
                MenuItem299.Text = "บันทึกกองทุนโครงการพิเศษ Woodgrove(ยอดสะสม)"
                MenuItem300.Visible = True
                MenuItem300.Enabled = True
                MenuItem303.Visible = True
                MenuItem303.Enabled = True
                MenuItem303.Text = "รายงานนำส่งเงินสะสมกองทุน(Woodgrove)"
                MenuItem300.Text = "รายงานรายละเอียดกองทุนเงินสะสม(Woodgrove)"

            Case "mittraphap"
                ' The RPTALLCOM flag alone decides MenuItem325's visibility for this setup; its
                ' Enabled state is not set.
                If RPTALLCOM = True Then
                    MenuItem325.Visible = True
                Else
                    MenuItem325.Visible = False
                End If
            Case "siamfurukawa"
                MenuItem322.Text = "Setting Account Code"
                MenuItem322.Visible = True
                MenuItem322.Enabled = True
                MenuItem323.Text = "ตั้งค่ารหัสสำหรับศูนย์ต้นทุน"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
            Case "tsubaki"
                MenuItem440.Visible = True
            Case "foodproject"
                MenuItem323.Text = "ตั้งค่า Cost Center for Payroll Reconcile"
                MenuItem323.Visible = True
                MenuItem323.Enabled = True
                If RPTALLCOM = True Then
                    MenuItem325.Visible = True
                Else
                    MenuItem325.Visible = False
                End If
            Case "venus"
                MenuItem441.Visible = True
                MenuItem441.Enabled = True
                ' Visibility of MenuItem442 and MenuItem443 is not set here. MSALARYAGC and
                ' MBONUSAGC decide only whether they can be clicked.
                If MSALARYAGC Then
                    MenuItem442.Enabled = True
                Else
                    MenuItem442.Enabled = False
                End If
                If MBONUSAGC Then
                    MenuItem443.Enabled = True
                Else
                    MenuItem443.Enabled = False
                End If
                MenuItem445.Visible = True
                MenuItem445.Enabled = True
                MenuItem446.Visible = True
                MenuItem446.Enabled = True
            Case "saint-gobain"
                MenuItem444.Visible = True
                MenuItem444.Enabled = True
        End Select
        ' Runs after the Select so that, with CkVSalary False, salary-related items end disabled
        ' even when the rights step or a setup case enabled them. For example, a setup case that
        ' enabled MenuItem103 still leaves it disabled. The report items are passed to OpenMenu2
        ' with 0 instead of having Enabled set directly.
        If CkVSalary = False Then
            MenuItem63.Enabled = False
            MenuItem4.Enabled = False
            MenuItem67.Enabled = False
            MenuItem247.Enabled = False
            MenuItem276.Enabled = False
            MenuItem103.Enabled = False
            MenuItem190.Enabled = False
            OpenMenu2(MenuItem130, 0) 'รายงานการตรวจสอบเงินเดือน
            OpenMenu2(MenuItem26, 0)  'รายงานใบแจกซอง
            OpenMenu2(MenuItem27, 0)  'รายงานใบฉาบเงินเดือน
            OpenMenu2(MenuItem51, 0)  'รายงานสลิปจ่ายเงินเดือน
            OpenMenu2(MenuItem298, 0) 'รายงานสรุปทั้งหมด
            OpenMenu2(MenuItem28, 0)  ' รายงานการควบคุม
            OpenMenu2(MenuItem131, 0) ' รายงานการจ่ายเงิน
            OpenMenu2(MenuItem31, 0)  'รายงานใบถอน
            OpenMenu2(MenuItem35, 0)  'รายงานแบบฟอร์มภาษีมูลค่าเพิ่ม ภ.พ. 30
            OpenMenu2(MenuItem42, 0)  'รายงานแบบฟอร์ม ประกันสังคม ป.ส./สปส.
            OpenMenu2(MenuItem45, 0) 'รายงานแบบฟอร์ม กองทุนสำรองเลี้ยงชีพ
            OpenMenu2(MenuItem73, 0)  'รายงานกองทุนเงินทดแทน ค.ท.20

            OpenMenu2(MenuItem113, 0)  'รายงานสลิปจ่ายเงินเดือนเปรียบเทียบปี(ใบฉาบ)
            OpenMenu2(MenuItem121, 0)  'รายงานสรุปจ่ายเงิน (เปรียบเทียบ)
            OpenMenu2(MenuItem81, 0)  'รายงานเปรียบเทียบใบฉาบเงินเดือน
            OpenMenu2(MenuItem30, 0)  'รายงานคำนวณภาษี

            OpenMenu2(MenuItem146, 0) 'รายงานใบแสดงรายการ ถอน
            OpenMenu2(MenuItem147, 0) 'รายงานใบแสดงรายการ แจกซอง
            OpenMenu2(MenuItem87, 0)  'ภงด.91
            OpenMenu2(MenuItem108, 0) 'รายงานอื่นๆ
            OpenMenu2(MenuItem159, 0) 'รายงานการตรวจสอบ ภงด 1ก

            OpenMenu2(MenuItem170, 0) 'รายงานแสดงประเภทการรับเงินการหัก
            MenuItem74.Enabled = False
            OpenMenu2(MenuItem53, 0)  'รายงานใบแสดงรายการจ่ายเงินเดือน แบบใหม่
            OpenMenu2(MenuItem296, 0) 'รายงานใบแสดงรายการจ่ายเงินเดือน สร้างเอง
            OpenMenu2(MenuItem319, 0) 'รายงานรายรับ-หัก

        End If

        Dim dr() As DataRow

        Try
            ' oDataSet_CkProgram was created empty at the top of this method, so the table is
            ' absent and Clear lands in the empty Catch.
            oDataSet_CkProgram.Tables("ADM_CkProgram").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "SELECT   * FROM  ADM_CkProgram " & _
                  "WHERE  UserID = " & UserID

        Mydata_CkProgram.GetDataset(oDataSet_CkProgram, sqlStr, "ADM_CkProgram")
        ' Loads every ADM_CkProgram row for the user, then DataTable.Select filters them in memory
        ' for Procode ENCP. MenuItem160 is visible when at least one row matches; zero matches
        ' hide it.
        dr = oDataSet_CkProgram.Tables("ADM_CkProgram").Select("Procode = 'ENCP' ")

        If dr.Length = 0 Then
            MenuItem160.Visible = False
        Else
            MenuItem160.Visible = True
        End If

        Try
            oDataSet_ConfigPayroll_Main.Tables("PR_ConfigPayroll_M").Clear()
        Catch ex As Exception

        End Try
        '--- Config Payroll_Main
        sqlStr = "SELECT   ChkChayoloan FROM  PR_ConfigPayroll " & _
                    "WHERE  ID_company = " & CompanyID
        ' Reads the ChkChayoloan switch for the company. Only the first row returned is checked.
        GetDataConfigPayroll_Main.GetDataset(oDataSet_ConfigPayroll_Main, sqlStr, "PR_ConfigPayroll_M")

        Try
            If oDataSet_ConfigPayroll_Main.Tables("PR_ConfigPayroll_M").Rows.Count <> 0 Then
                ' The value is trimmed and compared without regard to case, so " y " shows
                ' MenuItem439. An empty table, a DBNull (which becomes an empty string) or any
                ' other value hides it.
                If Trim(oDataSet_ConfigPayroll_Main.Tables("PR_ConfigPayroll_M").Rows(0).Item("ChkChayoloan") & "") = "Y" Then
                    MenuItem439.Visible = True
                Else
                    MenuItem439.Visible = False
                End If

            Else
                MenuItem439.Visible = False
            End If
        Catch ex As Exception
            ' Any exception while reading, such as a missing column, also hides MenuItem439
            ' instead of stopping Load.
            MenuItem439.Visible = False
        End Try

        ' The window title and ModuleNameCompany are built the same way: the module name, two
        ' spaces, the company code in brackets, two spaces, then the Thai company name. For code
        ' 001 the middle reads "  [001]  ".
        Me.Text = ModulClass.ModuleName & "  [" & CompanyCode & "]  " & CompanyNameT
        ModuleNameCompany = ModulClass.ModuleName & "  [" & CompanyCode & "]  " & CompanyNameT

        ' Called after the Thai title is set and before the language check. If it throws, neither
        ' the English captions nor the later visibility steps are applied.
        UpdateDatabase()

        ' With language E (a lower-case "e" matches too), both title strings are rebuilt with
        ' CompanyNameE and menu captions are replaced by English text. Only captions change in
        ' this block; the visibility and enabled states set above are kept.
        If ModulClass.Lang = "E" Then
            Me.Text = ModulClass.ModuleName & "  [" & CompanyCode & "]  " & CompanyNameE
            ModuleNameCompany = ModulClass.ModuleName & "  [" & CompanyCode & "]  " & CompanyNameE
            MenuItem2.Text = "Data record"
            MenuItem132.Text = "Employee data record (resign)"

            MenuItem1.Text = "Work Information"
            MenuItem11.Text = "Record income / deduction"
            MenuItem125.Text = "Data from welfare"
            MenuItem4.Text = "Record income adjustment"
            MenuItem112.Text = "Record pay Bonus"
            MenuItem120.Text = "Record regular income adjustment"
            MenuItem89.Text = "Exit"

            MenuItem15.Text = "Record income / deduction regular"
            MenuItem16.Text = "Record income / deduction Individual"
            MenuItem17.Text = "Record income / deduction everyone"

            MenuItem13.Text = "Import income/deduction data to system"
            MenuItem119.Text = "Import income/deduction regular to system"
            MenuItem187.Text = "Import income/deduction advance to system"
            MenuItem3.Text = "Export income/deduction (Text File)"
            MenuItem117.Text = "Export income/deduction (Excel)"
            MenuItem12.Text = "Export income/deduction regular (Excel)"
            MenuItem129.Text = "Record income adjustment (Group)"
            MenuItem128.Text = "Record income adjustment (Individual )"
            MenuItem190.Text = "History Bonus Record"
            MenuItem191.Text = "Import Bonus to System"

            MenuItem19.Text = "Process Money"
            MenuItem21.Text = "Process compensation payment"
            MenuItem22.Text = "Process Bonus payment"
            MenuItem69.Text = "Process"
            MenuItem70.Text = "Cancel Process"
            MenuItem71.Text = "Close be finished Month"
            MenuItem72.Text = "Close be finished year"

            MenuItem68.Text = "Data from time system"
            MenuItem67.Text = "Process Data"

            MenuItem5.Text = "Report"
            MenuItem24.Text = "Income / deduction (before processing) report"
            MenuItem171.Text = "Income / deduction each the list (before processing) report"
            MenuItem192.Text = "Income / deduction each  Adjustment(before processing) report"

            MenuItem184.Text = "Data before processing report"
            MenuItem130.Text = "Salary inspection report"
            MenuItem170.Text = "Adjustment Income / deduction permanent report"
            MenuItem27.Text = "Slip report"
            MenuItem26.Text = "Payroll report"
            MenuItem51.Text = "Self-made payroll report"
            MenuItem296.Text = "Self-made slip report New"
            MenuItem169.Text = "Self-made payrol(special)report"
            MenuItem298.Text = "Report summary report of percentage overtime and holiday"

            MenuItem28.Text = "Payroll control report"
            MenuItem131.Text = "Cash payment report"
            MenuItem25.Text = "data before processing report (1 line)"
            MenuItem124.Text = "Checking data before processing report"
            MenuItem127.Text = "Checking data before processing report (amount)"

            MenuItem36.Text = "Report sending income tax form no.1"
            MenuItem111.Text = "Report sending income tax form no.1 (Additional)"
            MenuItem37.Text = "Report sending income tax form no.1 (Diskette)"
            MenuItem56.Text = "Report sending income tax form no.1 Kor"
            MenuItem110.Text = "50th report"
            MenuItem59.Text = "Report sending income tax form no.91"
            MenuItem175.Text = "Report sending income tax form no.91 (Diskette)"
            MenuItem43.Text = "Report sending Social Security Sor Por Sor 1-10"
            MenuItem44.Text = "Report sending Social Security Sor Por Sor 1-10 (Diskette)"
            MenuItem46.Text = "Report to Provident fund"
            MenuItem47.Text = "Report to Provident fund (Diskette)"
            MenuItem147.Text = "Report to Provident fund (Diskette)"
            MenuItem153.Text = "Tax deduction form (From)"
            MenuItem154.Text = "Tax deduction form (Data)"
            MenuItem178.Text = "Tax deduction form (From)(Special)"

            MenuItem31.Text = "Cash payment report"
            MenuItem35.Text = "Report to Revenue Department"
            MenuItem42.Text = "Report sending Social Security"
            MenuItem45.Text = "Report to Provident fund"
            MenuItem73.Text = "Workman's compensation funds (KorTor.20) report"
            MenuItem159.Text = "Wage calculation for KorTor.20Kor report"
            MenuItem113.Text = "Self-made payroll report (year end)"
            MenuItem121.Text = "Self-made payroll report (comparison)"
            MenuItem81.Text = "Paroll comparison report"
            MenuItem30.Text = "Tax calculation report"

            MenuItem32.Text = "Bank Doments"
            MenuItem33.Text = "Bank Diskette"
            MenuItem188.Text = "Bank Diskette(special)"
            ' MenuItem147 already received a caption earlier in this block; this later assignment
            ' is the one that stays.
            MenuItem147.Text = "Employee record report "
            MenuItem146.Text = "Employee record report in general"
            MenuItem87.Text = "Employee's tax deduction report"
            MenuItem152.Text = "Tax deduction form"
            MenuItem108.Text = "Other no. display report"

            MenuItem135.Text = "Setting report"
            MenuItem136.Text = "Setting report income items/Deduction items"
            MenuItem137.Text = "Setting report processing period"

            MenuItem20.Text = "Machine"
            MenuItem92.Text = "Export to excel"
            MenuItem107.Text = "Confirm data adjustment"

            MenuItem6.Text = "Setting"
            MenuItem8.Text = "Setting Company"
            MenuItem74.Text = "Income collects originally"
            MenuItem133.Text = "Import income collects originally"
            MenuItem148.Text = "Import back data processing "
            MenuItem10.Text = "Setting Some person"
            MenuItem29.Text = "Abort program"
            MenuItem104.Text = "Account No. Checking"

            MenuItem276.Text = "Calculate Bonus"
            MenuItem275.Text = "On compensation Case work experiences less than 5 years"

            MenuItem206.Text = "Welfare(financing)"
            MenuItem208.Text = "Setting Welfare(financing)"
            MenuItem211.Text = "Record Welfare(financing)"
            MenuItem209.Text = "Record Welfare(financing)(Employee resign)"
            MenuItem218.Text = "Checking Status Employee"
            MenuItem234.Text = "Notification for Employee resign"
            MenuItem224.Text = "Transfer data to deduction"

            MenuItem291.Text = "Record income / deduction (Year / Month / Period)"
            MenuItem282.Text = "Import income/deduction regular (Select multiple items)"

            MenuItem97.Text = "Record income adjustment(Group)(Previous salary history)"
            MenuItem315.Text = "Delete list income adjustment (Group)"

            MenuItem271.Text = "Import data before processing (.csv)"

            MenuItem310.Text = "Import data before processing (XML)"

            MenuItem290.Text = "Checking after processing the data(By employee)"
            MenuItem289.Text = "Checking after processing the data(Year / Month / Period)"
            MenuItem198.Text = "Income / deduction record report"
            MenuItem53.Text = "Self-made slip report"
            MenuItem319.Text = "Compare Income / deduction report"
            MenuItem199.Text = "Employee data report"

            MenuItem293.Text = "Graph"
            MenuItem294.Text = "The total annual payroll Graph"
            MenuItem292.Text = "The total monthly payment Graph"

            MenuItem93.Text = "Change password"
            MenuItem197.Text = "Log File"
            MenuItem90.Text = "Set number for ISO"
            MenuItem79.Text = "Record Provident Fund (Accumulated)"
            MenuItem326.Text = "Import  employee allowance"
            MenuItem91.Text = "Import payroll system data"
            MenuItem201.Text = "The bank charges setting"
            MenuItem327.Text = "Form message on the income of foreigners"
            MenuItem105.Text = "Report sending income tax form no.3"
            MenuItem41.Text = "Report sending income tax form no.3 (Diskette)"
            MenuItem38.Text = "Report sending income tax form no.1 Kor(Diskette/Internet)"
            MenuItem106.Text = "Report sending income tax form no.3 Kor"
            MenuItem80.Text = "Certificate of deduction of contributions"
            MenuItem157.Text = "Provident fund Detail report"
            MenuItem55.Text = "Provident fund history to pay report"
            MenuItem58.Text = "Provident fund cumulative report"
            MenuItem63.Text = "Salary rate report"
            MenuItem62.Text = "Tax deduction form (Data)(Special)"
            MenuItem306.Text = "Cost Center report"
            MenuItem200.Text = "50th report (income tax form no.3)"


            ' The bank export menus get English bank names; only their captions change.
            MenuItem75.Text = "Asia Bank"
            MenuItem321.Text = "MFC(New)"
            MenuItem123.Text = "Krungsri Bank"
            MenuItem138.Text = "Bangkok Bank"
            MenuItem139.Text = "TMB Bank"
            MenuItem320.Text = "TMB Bank (New)"
            MenuItem140.Text = "SCB Bank"
            MenuItem150.Text = "Thai Insurance"
            MenuItem155.Text = "ING"
            MenuItem156.Text = "Securities Depository"
            MenuItem158.Text = "Thanachart Bank"
            MenuItem183.Text = "Kasikorn Bank"

            MenuItem363.Text = "Salary Adjustment Report"
            MenuItem212.Text = "Loan Benefit Report"
            MenuItem360.Text = "Wage calculation for KorTor.20Khor Report"
            MenuItem230.Text = "History Loans Report"
            MenuItem350.Text = "Employee make loan for Tranfer Report"
            MenuItem227.Text = "Details of the loan Report"
            MenuItem210.Text = "Summary of Loan Report"
            MenuItem228.Text = "Loan Status Report"
            MenuItem226.Text = "History loan guarantee Report"
            MenuItem242.Text = "Summary loan deduction"
            MenuItem359.Text = "Certificate of deduction of contributions(Detail)"
            MenuItem356.Text = "Change Company"
            MenuItem376.Text = "Request Edit Salary"
            MenuItem362.Text = "Confirm update personal allowance from web"
            MenuItem368.Text = "Transfer data to web slip"
            MenuItem361.Text = "Report sending income tax form no.95"
            MenuItem367.Text = "SCB Bank (New)"
            MenuItem349.Text = "CIMB Bank"


        End If
        ' Runs after the English block so these three Laos captions win over the English report
        ' names for these two setups, whatever the language.
        If ChkCust = "lao aerowork" Or ChkCust = "nikon" Then
            MenuItem35.Text = "Government Document (Laos)"
            MenuItem36.Text = "Submission of Tax (Laos) Reports"
            MenuItem111.Text = "Submission of Social Security (Laos) Reports"
        End If

        ' Type_CaseProgram3HR selects an extra menu setup: 1 calls Hotel, 2 calls Hospital, and
        ' any other value calls neither.
        Select Case Type_CaseProgram3HR
            Case 1
                Hotel()
            Case 2
                Hospital()
        End Select
        ' Hidden unconditionally, after every earlier step, for every setup and language.
        MenuItem80.Visible = False
        ' Compared without regard to case, like the Select above.
        If ChkCust = "jpcthai" Then
            MenuItem53.Visible = False
        End If
        ' A second CkVSalary check, placed last, that hides rather than disables these items. For
        ' example, MenuItem169, shown and enabled by one setup case, ends hidden here when
        ' CkVSalary is False.
        If CkVSalary = False Then
            MenuItem197.Visible = False
            MenuItem169.Visible = False
            MenuItem363.Visible = False
            MenuItem360.Visible = False
            MenuItem293.Visible = False
        End If

    End Sub



End Class
