Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports ClosedXML.Excel
Imports System.Data.OleDb
Imports PayrollNet.ModulClass


Partial Public Class FrmConfigperBonus
    Inherits Form

    Private Sub getworkage()
        Dim perdays, percmin As Integer
        Dim coutstr, valdata As String
        Try
            perdays = TextBox1.Text
            percmin = TextBox2.Text
        Catch ex As Exception
            getemcm1_2()
            chkpatern = True
            Exit Sub
        End Try
        gridcount()
        valdata = "/0/0"
        If perdays = percmin Then
            CompanyID = mcc_Company.Value
            If adoConn = 1 Then
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ,PNM_Initial.InitialT " & _
                            " FROM  PNT_Person INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                            " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                            " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT " & _
                                " FROM  PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) _
                                & "  and  PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM  PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If
                Else
                    If cmbLimit2.Text <> "" And mccEmpType.Text <> "" Then
                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ," & _
                            "  PNM_Initial.InitialT " & _
                            " FROM    PNT_Person " & _
                            " INNER JOIN " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                            " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN              PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and " & _
                            " dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "' and PNT_Person.ChkDeletePerson=1" & _
                            " and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")" & _
                            " and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                " LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and " & _
                                " dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "' and PNT_Person.ChkDeletePerson=1" & _
                                " and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT " & _
                                " FROM  PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and " & _
                                " dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "' and PNT_Person.ChkDeletePerson=1 " & _
                                If(cmbLimit2.Text <> "", " and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )", "") & "  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If
                End If
            Else
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt,  " & _
                            "PNM_Initial.InitialT " & _
                            " FROM    PNT_Person " & _
                            " INNER JOIN " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                            " LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                            " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM   PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                " LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM         PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                                " LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If

                Else

                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ,  " & _
                            " PNM_Initial.InitialT " & _
                            " FROM   PNT_Person " & _
                            " INNER JOIN " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                            " LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                            " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM   PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "    and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and  dbo.date2(startdate ,getdate()) like '" & TextBox1.Text & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If
                End If
            End If
            Try
                ds1.Tables("Grid4").Clear()
            Catch ex As Exception

            End Try
            If Lang = "E" Then
                GridEX5.RootTable.Columns(1).DataMember = "FnameE"
                GridEX5.RootTable.Columns(2).DataMember = "LnameE"
            End If
            dadate.GetDataset(ds1, sql33, "Grid4")


            GridEX5.DataSource = ds1.Tables("Grid4")
        Else
            CompanyID = mcc_Company.Value
            If adoConn = 1 Then
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ,  " & _
                            "PNM_Initial.InitialT " & _
                            " FROM  PNT_Person " & _
                            " INNER JOIN " & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                            " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "' " & _
                            " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt , " & _
                                " PNM_Initial.InitialT " & _
                                " FROM     PNT_Person " & _
                                " INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "' " & _
                                " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "       and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM         PNT_Person  INNER JOIN  " & _
                                "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                                " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "' " & _
                                " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and     PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If

                Else
                    If cmbLimit2.Text <> "" And mccEmpType.Text = "" And TextBox1.Text = "" And TextBox2.Text = "" Then
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt , PNM_Initial.InitialT " & _
                            " FROM   PNT_Person" & _
                            " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                            " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
                            " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and PNT_Person.ChkDeletePerson=1 and ( " & _
                            vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ") order by PNT_Person.PersonCode   "
                    Else
                        If cmbLimit2.Text <> "" And mccEmpType.Text = "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt , PNM_Initial.InitialT " & _
                                " FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'  and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and ( " & _
                                vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ") order by PNT_Person.PersonCode   "
                        Else
                            If cmbLimit2.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text = "" And TextBox2.Text = "" Then
                                sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt , PNM_Initial.InitialT " & _
                                    " FROM   PNT_Person" & _
                                    " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                    " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                    " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                    " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                    " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                    " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                    " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                    " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                    " INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
                                    " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 ' and PNT_Person.ChkDeletePerson=1 and ( " & _
                                    vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")    AND (PNM_EmpType.EmpTypeID = '" & Trim(mccEmpType.Value) & "') order by PNT_Person.PersonCode    "
                            Else
                                If cmbLimit2.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
                                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt , PNM_Initial.InitialT " & _
                                        " FROM   PNT_Person" & _
                                        " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                        " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                        " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                        " INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
                                        " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'  and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and ( " & _
                                        vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")    AND (PNM_EmpType.EmpTypeID = '" & Trim(mccEmpType.Value) & "') order by PNT_Person.PersonCode    "
                                Else
                                    sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt FROM   PNT_Person" & _
                                        " LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                        " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                        " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                        " where   Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1    and    PNT_Person.PersonID  not in (" & GraidstrToTal & ") " & _
                                        If(mccEmpType.Text <> "", " and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & " ", "")
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt FROM  PNT_Person" & _
                            " LEFT OUTER JOIN                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                            "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1 and ( " & _
                            vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "
                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt" & _
                                " FROM  PNT_Person" & _
                                " LEFT OUTER JOIN         PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                                "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        Else
                            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt" & _
                                " FROM   PNT_Person" & _
                                " LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "  and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                                "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If

                    End If

                Else
                    If cmbLimit2.Text <> "" Then
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt" & _
                            " FROM   PNT_Person" & _
                            " LEFT OUTER JOIN                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                            " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                            " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                            " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                            " where   Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                            "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1  and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "

                    Else
                        If mccEmpType.Text <> "" Then
                            sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt" & _
                                " FROM   PNT_Person" & _
                                " LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where   Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                                "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ") "
                        Else
                            sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt" & _
                                " FROM  PNT_Person" & _
                                " LEFT OUTER JOIN           PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " where  Companyid = " & CompanyID & "   and PNT_Person.ResignStatus= 1 and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text & "'" & _
                                "  and  dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text & "' and PNT_Person.ChkDeletePerson=1   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
                        End If
                    End If
                End If
            End If

            Try
                ds1.Tables("Grid4").Clear()
            Catch ex As Exception

            End Try
            If Lang = "E" Then
                GridEX5.RootTable.Columns(1).DataMember = "FnameE"
                GridEX5.RootTable.Columns(2).DataMember = "LnameE"
            End If
            dadate.GetDataset(ds1, sql33, "Grid4")

            GridEX5.DataSource = ds1.Tables("Grid4")

        End If
    End Sub


End Class
