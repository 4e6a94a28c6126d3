' Loads bonus records for one company into the GridEX4 grid and joins grid values into
' comma-separated strings. getgrid4 checks which filter controls are filled (group, limits,
' period, employee type, age or date range) and picks one of several SQL statements. It runs that
' statement into the "TrainPersongri4" table of the shared dataset ds and binds the grid to it.
' gridcount and Agridcount then walk the bound rows and join column 3 into the Graidstr and
' AGraidstr fields. The form's Load handler runs the setup routines and sets the starting state
' before any of this is used.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents mccEmpType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Button8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both flags are set to True as the last step of Load.
    ''' </summary>
    Dim chkbottom As Boolean
    Dim chkbottom1 As Boolean
    ''' <summary>
    ''' Field initializers run when the form object is constructed, so adoConn must already hold a
    ''' usable connection at that point, before Load fires.
    ''' </summary>
    Dim dagrid4 As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the month number as a String. getgrid4 gets it through implicit numeric conversion and
    ''' then concatenates it into the SQL unquoted.
    ''' </summary>
    Dim f As String
    Dim comname As String
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted T-SQL literal.
    ''' Convert.ToString turns Nothing into an empty string, so an empty control gives ''.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Chooses one query from the filter controls. The ElseIf chain is tested in order and the
    ''' first match wins. The result replaces the grid's rows, or in some cases leaves them as they
    ''' are.
    ''' </summary>
    Private Sub getgrid4()
        f = 1
        ' f is a String, so 1 + SelectedIndex is added as numbers and stored back as text. For
        ' example, a SelectedIndex of 2 gives "3", and no selection (-1) gives "0".
        f = f + cmbMonth.SelectedIndex
        Dim fild As String = ""
        ' Names the person date column used by the date2 range filters. Later checks override
        ' earlier ones, and if no button is checked, fild stays empty.
        If RadioButton4.Checked = True Then fild = "startdate"
        If RadioButton1.Checked = True Then fild = "PassDate"
        If RadioButton5.Checked = True Then fild = "ContractBegin"
        ' With no group chosen, only company, year, month and period filter the rows. This query
        ' also sorts by PbonusID within each PersonCode.
        If cmbGroup.Text = "" Then


            ' CompanyID and f are inserted without quotes. Only the year and period are quoted and
            ' escaped.
            sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit,PRT_Pbonus.Grade  FROM    PNT_Person INNER JOIN" & _
                                                       "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID   RIGHT OUTER JOIN" & _
                                                       "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID where CompanyID = " & CompanyID & _
                                                       "  and PRT_Pbonus.yBonus = '" & SqlLiteral(cmbYear.Text) & "'" & _
                                                       " and PRT_Pbonus.Mbonus = " + f + _
                                                       " and PRT_Pbonus.SetPeriodPeriod = '" & SqlLiteral(cmbPeriod.Text) & "'   and PNT_Person.ResignStatus = 1 ORDER BY PNT_Person.PersonCode , PRT_Pbonus.PbonusID "

        Else
            ' The group and the first limit are set but the second limit is empty. The Sub exits
            ' here before the table is cleared, so the grid keeps its previous rows.
            If cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text = "" And cmbPeriod.Text <> "" And mccEmpType.Text = "" Then
                Exit Sub

            ElseIf cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And cmbPeriod.Text <> "" And mccEmpType.Text = "" And TextBox1.Text = "" And TextBox2.Text = "" Then


                ' The Cmb1–Cmb6, Position, Level, Contract and TypeProcessSalary joins add no
                ' selected columns, so they only matter to conditions that name their tables.
                ' vallimit1 is pasted verbatim in front of two quoted values joined by "and". It
                ' must therefore end with a two-operand comparison such as BETWEEN.
                sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit,PRT_Pbonus.Grade  FROM    PNT_Person LEFT OUTER JOIN" & _
                      "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                      " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  LEFT OUTER JOIN" & _
                      " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                      " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                      " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                      " PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID LEFT OUTER JOIN" & _
                      " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  LEFT OUTER JOIN" & _
                      "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                      "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
                      "     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
                      "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  RIGHT OUTER JOIN" & _
                      "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID where CompanyID = " & CompanyID & _
                        "  and PRT_Pbonus.yBonus = '" & SqlLiteral(cmbYear.Text) & "'" & _
                       " and PRT_Pbonus.Mbonus = " + f + _
                       " and PRT_Pbonus.SetPeriodPeriod = '" & SqlLiteral(cmbPeriod.Text) & "'   and PNT_Person.ResignStatus = 1   and ( " + vallimit1 + "  '" & SqlLiteral(cmbLimit1.Value) & "' and '" & SqlLiteral(cmbLimit2.Value) & "' )  ORDER BY PNT_Person.PersonCode  "
            ElseIf cmbGroup.Text <> "" And cmbPeriod.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text = "" And TextBox2.Text = "" Then


                ' Adds an exact match on the employee type's Value. The limit boxes aren't tested
                ' in this condition, so empty limits still enter the range as '' and ''.
                sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit,PRT_Pbonus.Grade  FROM    PNT_Person LEFT OUTER JOIN" & _
    "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
    " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  LEFT OUTER JOIN" & _
    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
    " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
    " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
    " PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID LEFT OUTER JOIN" & _
    " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
    "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
    "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
    "     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
    "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  RIGHT OUTER JOIN" & _
    "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID   where CompanyID = " & CompanyID & _
        " and  PRT_Pbonus.yBonus = '" & SqlLiteral(cmbYear.Text) & "'" & _
       " and PRT_Pbonus.Mbonus = " + f + _
       " and PRT_Pbonus.SetPeriodPeriod = '" & SqlLiteral(cmbPeriod.Text) & "'   and PNT_Person.ResignStatus = 1   and ( " + vallimit1 + "  '" & SqlLiteral(cmbLimit1.Value) & "' and '" & SqlLiteral(cmbLimit2.Value) & "' )  and PNM_Emptype.EmpTypeID = '" & SqlLiteral(mccEmpType.Value) & "'  ORDER BY PNT_Person.PersonCode "

            ElseIf cmbGroup.Text <> "" And cmbPeriod.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
                ' Adds a range on dbo.date2 of the chosen fild column, compared with the two text
                ' boxes as quoted strings. The extra tt column is always computed from PassDate,
                ' whichever radio button chose fild. Here tt comes before Grade, while the next
                ' branch puts it after Grade.
                sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit, dbo.date2(PassDate ,getdate()) as tt,PRT_Pbonus.Grade  FROM    PNT_Person LEFT OUTER JOIN" & _
           "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  LEFT OUTER JOIN" & _
           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
           " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
           " PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID LEFT OUTER JOIN" & _
           " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  LEFT OUTER JOIN" & _
           "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
           "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
           "     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
           "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  RIGHT OUTER JOIN" & _
           "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID   where CompanyID = " & CompanyID & _
         "  and  PRT_Pbonus.yBonus = '" & SqlLiteral(cmbYear.Text) & "'" & _
        " and PRT_Pbonus.Mbonus = " + f + _
        " and PRT_Pbonus.SetPeriodPeriod = '" & SqlLiteral(cmbPeriod.Text) & "'   and PNT_Person.ResignStatus = 1   and ( " & vallimit1 & "  '" & SqlLiteral(cmbLimit1.Value) & "' and '" & SqlLiteral(cmbLimit2.Value) & "' )  and PNM_Emptype.EmpTypeID = '" & SqlLiteral(mccEmpType.Value) & "'  and dbo.date2(" & fild & " ,getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "'  and dbo.date2(" & fild & " ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "'  ORDER BY PNT_Person.PersonCode   "

            ElseIf cmbGroup.Text <> "" And cmbPeriod.Text <> "" And mccEmpType.Text = "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
              
                        ' Same as the previous branch but without the employee type filter. It
                        ' applies when both range boxes are filled and no employee type is chosen.
                        sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit,PRT_Pbonus.Grade, dbo.date2(PassDate ,getdate()) as tt  FROM    PNT_Person LEFT OUTER JOIN" & _
           "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  LEFT OUTER JOIN" & _
           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
           " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
           " PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID LEFT OUTER JOIN" & _
           " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
           "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
           "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
           "     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
           "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName RIGHT OUTER JOIN" & _
           "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID  where CompanyID = " & CompanyID & _
             "  and  PRT_Pbonus.yBonus = '" & SqlLiteral(cmbYear.Text) & "'" & _
            " and PRT_Pbonus.Mbonus = " + f + _
            " and PRT_Pbonus.SetPeriodPeriod = '" & SqlLiteral(cmbPeriod.Text) & "'   and PNT_Person.ResignStatus = 1   and ( " & vallimit1 & "  '" & SqlLiteral(cmbLimit1.Value) & "' and '" & SqlLiteral(cmbLimit2.Value) & "' )  and dbo.date2(" & fild & ",getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "'  and dbo.date2(" & fild & " ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "'   ORDER BY PNT_Person.PersonCode  "

            ElseIf cmbGroup.Text <> "" And cmbPeriod.Text = "" Then

                ' With a group but no period, the year, month and period conditions are dropped.
                ' Bonus rows for every period within the limit range are returned.
                sql = "SELECT  PRT_Pbonus.yBonus,PRT_Pbonus.Mbonus,PRT_Pbonus.SetPeriodPeriod, PRT_Pbonus.PbonusID ,  PRT_Pbonus.Bonusrate, PNT_Person.PersonCode, PRT_Pbonus.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT,PRT_PBonus.Unit,PRT_Pbonus.Grade  FROM    PNT_Person LEFT OUTER JOIN" & _
           "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  LEFT OUTER JOIN" & _
           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
           " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
           " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
           " PNM_Cmb6 ON PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID LEFT OUTER JOIN" & _
           " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  LEFT OUTER JOIN" & _
           "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
           "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
           "     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
           "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  RIGHT OUTER JOIN" & _
           "   PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID where CompanyID = " & CompanyID & _
             "  and  PNT_Person.ResignStatus = 1   and ( " & vallimit1 & "  '" & SqlLiteral(cmbLimit1.Value) & "' and '" & SqlLiteral(cmbLimit2.Value) & "' )  ORDER BY PNT_Person.PersonCode  "

            Else
                ' Any other combination of filters leaves the grid empty.
                Try
                    ' For example, group, period and employee type set with only TextBox1 filled
                    ' matches no branch and lands here. When the table doesn't exist yet,
                    ' ds.Tables returns Nothing and the resulting exception is ignored.
                    ds.Tables("TrainPersongri4").Clear()
                Catch ex As Exception

                End Try
                ' Leaves without querying, so the grid shows the emptied table.
                Exit Sub
            End If
        End If
        ' Empties the old rows before the reload. On the first call the table is missing, and that
        ' error is swallowed.
        Try
            ds.Tables("TrainPersongri4").Clear()
        Catch ex As Exception

        End Try
        ' Fills the same named table that the clear steps target. The grid must be bound to that
        ' same name on the next line.
        dagrid4.GetDataset(ds, sql, "TrainPersongri4")
        ' Binding after the fill makes the grid show the new result. Agridcount and gridcount read
        ' whatever this binding holds.
        GridEX4.SetDataBinding(ds, "TrainPersongri4")
    End Sub
    
    ''' <summary>
    ''' gridcount's output. GraidstrToTal holds the joined list and Graidstr1 the last piece
    ''' appended. Graidstr2 is only reset.
    ''' </summary>
    Dim Graidstr1, GraidstrToTal, Graidstr2 As String
    ''' <summary>
    ''' Agridcount's output, laid out the same way as the Graidstr fields.
    ''' </summary>
    Dim AGraidstr1, AGraidstrToTal, AGraidstr2 As String
    ''' <summary>
    ''' Joins column 3 of every grid row, moving the grid's current row from first to last. For
    ''' example, rows holding 10, 11 and 12 give "10,11,12". An empty grid leaves AGraidstrToTal as
    ''' "", unlike gridcount.
    ''' </summary>
    Private Sub Agridcount()
        AGraidstr1 = ""
        AGraidstr2 = ""
        AGraidstrToTal = ""
        ' GetValue reads the current row, so the walk must start at the first row. Otherwise
        ' earlier rows would be skipped.
        GridEX4.MoveFirst()
        For index = 1 To GridEX4.RowCount
            AGraidstr1 = ""
            ' The test is true only on the last pass, where index equals RowCount. That stops a
            ' trailing comma from being added.
            If index >= GridEX4.RowCount Then
                AGraidstr1 = GridEX4.GetValue(3)
                AGraidstrToTal = AGraidstrToTal & AGraidstr1
            Else
                AGraidstr1 = GridEX4.GetValue(3) & ","
                AGraidstrToTal = AGraidstrToTal & AGraidstr1
            End If
            ' Advances the current row for the next GetValue. After the loop, the grid's position
            ' is left at the end of the rows.
            GridEX4.MoveNext()
        Next
    End Sub
    ''' <summary>
    ''' Builds the same comma-separated column 3 list as Agridcount into the Graidstr fields. The
    ''' only difference is the empty case.
    ''' </summary>
    Private Sub gridcount()
        Graidstr1 = ""
        Graidstr2 = ""
        GraidstrToTal = ""
        If GridEX4.RowCount = 0 Then
            ' An empty grid gives the text "0" rather than "", because the Integer is converted
            ' into the String field.
            GraidstrToTal = 0
        Else

            GridEX4.MoveFirst()
            For index = 1 To GridEX4.RowCount
                Graidstr1 = ""
                ' On the last row (for example index 3 of 3), the value is added without a comma.
                If index >= GridEX4.RowCount Then
                    Graidstr1 = GridEX4.GetValue(3)
                    GraidstrToTal = GraidstrToTal & Graidstr1
                Else
                    Graidstr1 = GridEX4.GetValue(3) & ","
                    GraidstrToTal = GraidstrToTal & Graidstr1
                End If
                GridEX4.MoveNext()
            Next
        End If
        
    End Sub
    ''' <summary>
    ''' Prepares the form. It hides two buttons for some program types, runs the lookup and setup
    ''' routines, shows the company name, and then sets both chkbottom flags.
    ''' </summary>
    Private Sub Frmpersontest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Program types 2 and 3 hide Button1 and Button8.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Button1.Visible = False
            Button8.Visible = False
        End If
        getrate()
        getAdmlabel()
        GetEmpType()
        getcompany()
        getcompanyna()
        ' comname is copied after getcompany and getcompanyna have run. Moving this line above
        ' them would show whatever comname held before those calls.
        mcc_Company.Text = comname
        Period()
        getpersonstr()
        Unit()
        ' Both flags become True only after every setup call above has finished.
        chkbottom = True
        chkbottom1 = True
    End Sub
End Class
