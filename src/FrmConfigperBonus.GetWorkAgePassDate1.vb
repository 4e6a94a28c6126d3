' Fills the GridEX5 grid with people of the chosen company whose dbo.date2(PassDate, getdate())
' value equals, or lies between, the numbers typed in TextBox1 and TextBox2. The method first
' parses both boxes. If either is not a number it hands over to getemcm1_2. Otherwise it calls
' gridcount, picks one SQL string by connection mode (adoConn), language (Lang) and which filter
' control is filled, stores it in the form field sql33, and reloads the "Grid4" table of ds1
' through dadate. Option Compare Text makes the Lang = "E" tests match "e" as well.
Option Compare Text

Imports system.data.oledb
Imports System.io
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls

Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parsed integers only decide between an exact-value query and a range query, because the
    ''' SQL always embeds the raw text of the boxes. For example, TextBox1 "05" and TextBox2 "5"
    ''' both parse to 5, so the exact branch runs and matches against '05'. When a query is built,
    ''' the Grid4 table is emptied before dadate refills it, so rows from an earlier call are not
    ''' kept alongside the new ones.
    ''' </summary>
    Private Sub getworkagepassdate1()
        ' ytoday takes the number from TextBox1 and ytest the number from TextBox2. They are only
        ' compared for equality and are never ordered or swapped.
        Dim ytoday As Integer
        Dim ytest As Integer
        Try
            ' CType on a string throws for empty or non-numeric text, which sends control to the
            ' Catch block, and either box failing is enough. A decimal such as "4.6" converts by
            ' rounding to 5 for the comparison, while the SQL still receives "4.6".
            ytoday = CType(TextBox1.Text, Integer)
            ytest = CType(TextBox2.Text, Integer)
        Catch ex As Exception
            ' On bad input no query from this method runs. getemcm1_2 is called instead and
            ' chkpatern is set to True. The Exit Sub means gridcount and everything after it are
            ' skipped on this path.
            getemcm1_2()
            chkpatern = True

            Exit Sub
        End Try
        ' gridcount runs only after both boxes parse, and before any SQL text is built. Every
        ' query below splices GraidstrToTal into a NOT IN list so that the listed PersonIDs are
        ' left out of the result.
        gridcount()

        ' Equal numbers select the single-value form, which matches with LIKE against TextBox1's
        ' text. No % or _ is added, so the pattern matches only values whose text is exactly the
        ' typed text. When the numbers differ, control skips this block and reaches the range
        ' queries further down.
        If ytoday = ytest Then
            ' CompanyID is converted from mcc_Company outside any Try. If that value cannot become
            ' an Integer, the exception leaves this method at this point and no grid update
            ' happens.
            CompanyID = CType(mcc_Company.Value, Integer)

            ' adoConn = 1 picks the query family where both the select list and the filter call
            ' dbo.date2. In the other family the select list calls date2 without the dbo prefix,
            ' while the filter keeps dbo.date2.
            If adoConn = 1 Then
                ' Lang "E" selects the FnameE and LnameE name columns. Any other value selects
                ' Fnamet and Lnamet, and the grid columns are remapped further down to match.
                If Lang = "E" Then
                    ' The three filters are tried in a fixed order. A non-empty cmbLimit2 wins,
                    ' the employee-type filter applies only when cmbLimit2 is empty, and the final
                    ' Else adds no extra condition. A value in cmbLimit1 alone never triggers the
                    ' range filter.
                    If cmbLimit2.Text <> "" Then
                        ' vallimit1 supplies the text in front of the pair 'cmbLimit1' and
                        ' 'cmbLimit2' inside the parentheses, so together they must form one
                        ' predicate. Both combo texts have single quotes doubled so that an
                        ' apostrophe stays inside its literal. The LEFT OUTER joins to
                        ' PNM_Position and PNM_Cmb1 to PNM_Cmb6 add no selected columns and do not
                        ' drop a person who lacks a matching lookup row.
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                                "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                                "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    ElseIf mccEmpType.Text <> "" Then
                        ' EmpTypeID is compared with the unquoted mccEmpType.Value, so that value
                        ' must be numeric text for the SQL to parse. Trim only strips surrounding
                        ' spaces. This branch is reached only when cmbLimit2 is empty and
                        ' mccEmpType shows some text.
                        sql33 = "SELECT  personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt  FROM  PNT_Person LEFT OUTER JOIN" & _
                        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                        "  and  PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    Else
                        ' With neither filter control filled, only the base conditions remain, and
                        ' every query here shares them: the company, ResignStatus = 1,
                        ' ChkDeletePerson = 1, the date2 match and the GraidstrToTal exclusion.
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN" & _
                        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    End If
                Else
                    ' The non-English side repeats the same three-way choice in the same order, so
                    ' a filled cmbLimit2 still takes priority over the employee type.
                    If cmbLimit2.Text <> "" Then
                        ' This string matches the English limit-range query except that it returns
                        ' Fnamet and Lnamet as the name columns.
                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "         PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    ElseIf mccEmpType.Text <> "" Then
                        ' The employee-type variant for non-English mode also applies Trim to
                        ' mccEmpType.Value before splicing it in unquoted.
                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM PNT_Person LEFT OUTER JOIN" & _
                        "      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                        "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    Else
                        ' This is the unfiltered non-English query. Apart from the base
                        ' conditions, only the NOT IN list from GraidstrToTal narrows the rows.
                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                                "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                                "' and PNT_Person.ChkDeletePerson=1 and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    End If

                End If
            Else

                ' This is the family for any adoConn value other than 1, with the same language
                ' split and filter order as above.
                If Lang = "E" Then

                    If cmbLimit2.Text <> "" Then
                        ' This is the limit-range query for this connection family. Its select
                        ' list uses the unprefixed date2 for column tt, while the LIKE condition
                        ' still calls dbo.date2.
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    ElseIf mccEmpType.Text <> "" Then
                        ' The employee-type filter again uses Trim on mccEmpType.Value, as in the
                        ' adoConn = 1 English branch.
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                        "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    Else
                        ' This is the English query for this family with no range and no employee
                        ' type. Everything after the base conditions is the GraidstrToTal
                        ' exclusion.
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    End If
                Else

                    ' Non-English queries for this family. The choice between range, employee type
                    ' and no filter follows the same priority as every other group in the method.
                    If cmbLimit2.Text <> "" Then
                        ' Here the range predicate built from vallimit1 and the two escaped combo
                        ' texts selects Fnamet and Lnamet.
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN              PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    ElseIf mccEmpType.Text <> "" Then
                        ' Unlike the Trim used in the English branches, mccEmpType.Value is
                        ' concatenated here exactly as the control returns it.
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & mccEmpType.Value & _
                        "    and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    Else
                        ' This is the last of the twelve exact-value queries (two connection
                        ' modes, two languages and three filter choices). After it, control falls
                        ' through to reload the grid.
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & TextBox1.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                    End If
                End If

            End If
            ' DataSet.Tables(name) returns Nothing when no table of that name exists yet, so Clear
            ' throws on the first load. The empty Catch ignores that error and any other one, and
            ' the fill below still runs.
            Try
                ds1.Tables("Grid4").Clear()
            Catch ex As Exception

            End Try

            ' Columns 1 and 2 are pointed at the English name fields only in English mode. Nothing
            ' here sets them back, so in other languages they keep their existing DataMember,
            ' which must name Fnamet and Lnamet for the names to appear.
            If Lang = "E" Then
                GridEX5.RootTable.Columns(1).DataMember = "FnameE"
                GridEX5.RootTable.Columns(2).DataMember = "LnameE"
            End If
            ' dadate.GetDataset receives the shared ds1, the query just stored in sql33, and the
            ' table name "Grid4" that the Clear above and the binding below both rely on.
            dadate.GetDataset(ds1, sql33, "Grid4")
            ' The grid is bound to the Grid4 table by name, so the same table object that was
            ' cleared and refilled is the one shown.
            GridEX5.DataSource = ds1.Tables("Grid4")

            ' Leaving here stops the range section below from rebuilding sql33 and running a
            ' second query.
            Exit Sub
        End If

        ' This point is reached only when both boxes parsed and the numbers differ. The bounds are
        ' inclusive and taken in the order typed, so TextBox1 "3" with TextBox2 "7" asks for
        ' values from '3' through '7'. TextBox1 "7" with TextBox2 "3" asks for values at least '7'
        ' and at most '3'.
        CompanyID = CType(mcc_Company.Value, Integer)
        ' This range section repeats the connection-mode split and, for adoConn = 1, selects with
        ' dbo.date2.
        If adoConn = 1 Then
            ' The language choice again decides only which name columns are selected, not which
            ' rows match.
            If Lang = "E" Then
                ' The range filter from the limit combos still takes precedence over the
                ' employee-type filter in the range queries.
                If cmbLimit2.Text <> "" Then
                    ' Both bounds are written as quoted literals from the text boxes rather than
                    ' the parsed integers. How they compare with the result of dbo.date2 therefore
                    ' depends on the type that function returns.
                    sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt  FROM   PNT_Person LEFT OUTER JOIN" & _
                        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                ElseIf mccEmpType.Text <> "" Then
                    ' mccEmpType.Value goes in untrimmed and unquoted, joined with the two date
                    ' bounds and the base conditions.
                    sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & mccEmpType.Value & _
                          "       and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                Else
                    ' This is the English range query with no extra filter. It differs from the
                    ' exact-value version only by replacing LIKE with the pair of >= and <=
                    ' comparisons.
                    sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1 and     PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                End If
            Else
                ' The non-English range queries for adoConn = 1 follow, using the same three-way
                ' filter choice.
                If cmbLimit2.Text <> "" Then
                    ' This is the limit-range form for Fnamet and Lnamet. The doubled quotes in
                    ' the combo texts keep the literals intact within the combined predicate.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN" & _
                        "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                ElseIf mccEmpType.Text <> "" Then
                    ' This is the employee-type range query for non-English mode. Only rows whose
                    ' EmpTypeID equals the spliced value and whose date2 result lies within the
                    ' bounds are returned.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                        "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & mccEmpType.Value & _
                        "    and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                Else
                    ' This range query has no filter control applied. Only the base conditions and
                    ' the inclusive bounds limit the rows.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                End If
            End If
        Else
            ' For any adoConn other than 1, the range queries select date2 without the prefix but
            ' keep dbo.date2 in both bound comparisons.
            If Lang = "E" Then
                If cmbLimit2.Text <> "" Then
                    ' This is the English limit-range query for this family. vallimit1 precedes
                    ' the two escaped combo texts exactly as in the other groups.
                    sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN" & _
                        "          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                          "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                ElseIf mccEmpType.Text <> "" Then
                    ' The employee-type value is again concatenated without Trim in this English
                    ' range variant.
                    sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN" & _
                        "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & mccEmpType.Value & _
                        "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                Else
                    ' This is the English range query for this family with only the base
                    ' conditions, the date bounds and the GraidstrToTal exclusion.
                    sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where  Companyid = " & CompanyID & _
                        "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                         "' and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                End If
            Else
                ' The non-English range queries for this family are the final group. The filter
                ' priority stays the same: cmbLimit2 first, then mccEmpType, then none.
                If cmbLimit2.Text <> "" Then
                    ' This query returns Fnamet and Lnamet for people inside the bounds who also
                    ' satisfy the vallimit1 range predicate.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM   PNT_Person LEFT OUTER JOIN" & _
                        "             PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where   Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and ( " & vallimit1 & "  '" & Replace(cmbLimit1.Text, "'", "''") & "' and '" & Replace(cmbLimit2.Text, "'", "''") & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                ElseIf mccEmpType.Text <> "" Then
                    ' This query filters by employee type within the bounds. The string ends with
                    ' a trailing space after the NOT IN list, which has no effect on the query.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM  PNT_Person LEFT OUTER JOIN" & _
                        "          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where   Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                        "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & mccEmpType.Value & _
                        "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ") "
                Else
                    ' This is the last of the twelve range queries, matching the twelve
                    ' exact-value ones above.
                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt FROM    PNT_Person LEFT OUTER JOIN" & _
                        "          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                        "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                        "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " where   Companyid = " & CompanyID & _
                        "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & TextBox1.Text & _
                        "'  and  dbo.date2(PassDate ,getdate()) <= '" & TextBox2.Text & _
                        "' and PNT_Person.ChkDeletePerson=1   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                End If
            End If
        End If
        ' The table is emptied again before the range results load. Any error, including a missing
        ' Grid4 table on the first call, is ignored as in the exact-value path.
        Try
            ds1.Tables("Grid4").Clear()
        Catch ex As Exception

        End Try

        ' English mode rebinds columns 1 and 2 to FnameE and LnameE before the fill, in the same
        ' way as the exact-value path.
        If Lang = "E" Then
            GridEX5.RootTable.Columns(1).DataMember = "FnameE"
            GridEX5.RootTable.Columns(2).DataMember = "LnameE"
        End If
        ' The range query in sql33 fills the same "Grid4" table of ds1 that the exact-value path
        ' uses, so either result replaces the other.
        dadate.GetDataset(ds1, sql33, "Grid4")
        ' Assigning the refreshed table as the DataSource makes GridEX5 show the rows returned by
        ' the range query.
        GridEX5.DataSource = ds1.Tables("Grid4")
    End Sub
End Class
