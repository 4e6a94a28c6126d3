''' <summary>
''' The edition of the program and the menu rights of the Eco main windows.
''' Menus: ADM_Menu_Eco (Menu_Code = control name) and ADM_ckMenu_Eco (ID_User, ID_Menu, ckView).
''' Reports: ADM_Report_Eco (Report_Code = control name). A user with no rights rows sees every
''' entry, as in the Cyber window.
''' </summary>
Module Module_Eco

    ''' <summary>1 = Cyber HRM (frmMainCyber), 2 = Tiger e-HR (frmMainEco), 3 = e-TelbeLio (frmMainETelbeLio).</summary>
    Public Ck_TypeProgram_Eco As Integer = 1

    ''' <summary>
    ''' Edition values by name. AddandSubtract is the e-TelbeLio edition (3), whose bank disk screen
    ''' takes the company's default bank layout (frmDiskBank.BankNameEvents.vb).
    ''' </summary>
    Public Enum ENM_TypeProgram_Eco
        AddandSubtract = 3
    End Enum

    Private dtMenu As DataTable
    Private dtMenuRight As DataTable
    Private dtReport As DataTable
    Private dtReportRight As DataTable

    ''' <summary>Loads the menus of program Prog with the rights of user ID_User.</summary>
    Public Sub Menu_ByUser(ByVal Prog As String, ByVal ID_User As String)
        dtMenu = QueryTable("SELECT Menu_Code, Menu_NameT, Menu_NameE FROM ADM_Menu_Eco WHERE Menu_Prog = @prog", "@prog", Prog)
        dtMenuRight = QueryTable("SELECT ADM_Menu_Eco.Menu_Code, ADM_ckMenu_Eco.ckView FROM ADM_ckMenu_Eco INNER JOIN ADM_Menu_Eco ON ADM_ckMenu_Eco.ID_Menu = ADM_Menu_Eco.ID_Menu " & _
                                 "WHERE ADM_ckMenu_Eco.ID_User = @user AND ADM_Menu_Eco.Menu_Prog = @prog", "@user", Val(ID_User), "@prog", Prog)
    End Sub

    Public Function Menu_View(ByVal Menu_Code As String) As Boolean
        Return RightOf(dtMenuRight, "Menu_Code", Menu_Code, "ckView")
    End Function

    ''' <summary>The English caption of a menu entry.</summary>
    Public Function Menu_NameMenu(ByVal Menu_Code As String) As String
        Return NameOf_(dtMenu, "Menu_Code", Menu_Code, "Menu_NameE", "Menu_NameT")
    End Function

    ''' <summary>Loads the reports of program Prog with the rights of user ID_User.</summary>
    Public Sub Report_ByUser(ByVal Prog As String, ByVal ID_User As String)
        dtReport = QueryTable("SELECT Report_Code, Report_NameT, Report_NameE FROM ADM_Report_Eco WHERE Report_Prog = @prog", "@prog", Prog)
        ' Nothing in this source stores report rights of the Eco editions: every report shows.
    End Sub

    Public Function Report_View(ByVal Report_Code As String) As Boolean
        Return RightOf(dtReportRight, "Report_Code", Report_Code, "View_Report")
    End Function

    ''' <summary>The English caption of a report entry.</summary>
    Public Function Report_NameMenu(ByVal Report_Code As String) As String
        Return NameOf_(dtReport, "Report_Code", Report_Code, "Report_NameE", "Report_NameT")
    End Function

    Private Function FindRow(ByVal t As DataTable, ByVal codeCol As String, ByVal code As String) As DataRow
        If t Is Nothing Then Return Nothing
        For Each r As DataRow In t.Rows
            If (r(codeCol) & "").Trim = code Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>No rights rows for the user (or no rights table) means every entry.</summary>
    Private Function RightOf(ByVal rights As DataTable, ByVal codeCol As String, ByVal code As String, ByVal viewCol As String) As Boolean
        If rights Is Nothing OrElse rights.Rows.Count = 0 Then Return True
        Dim r As DataRow = FindRow(rights, codeCol, code)
        If r Is Nothing OrElse IsDBNull(r(viewCol)) Then Return False
        Return CBool(r(viewCol))
    End Function

    ''' <summary>English name, else the Thai name, else the code itself.</summary>
    Private Function NameOf_(ByVal t As DataTable, ByVal codeCol As String, ByVal code As String, ByVal nameE As String, ByVal nameT As String) As String
        Dim r As DataRow = FindRow(t, codeCol, code)
        If r Is Nothing Then Return code
        If (r(nameE) & "").Trim <> "" Then Return r(nameE) & ""
        If (r(nameT) & "").Trim <> "" Then Return r(nameT) & ""
        Return code
    End Function

End Module
