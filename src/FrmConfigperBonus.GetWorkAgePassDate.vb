Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form


    Private Sub getworkagepassdate()


        Dim MonthTest As String
        Dim IntYearTest, IntMonthTest As Integer
        Try
            IntMonthTest = TextBox1.Text
            IntYearTest = TextBox2.Text
        Catch ex2 As Exception
            getemcm1_2()
            chkpatern = True
            Return
        End Try
        gridcount()


        MonthTest = "/0/0"


        If IntMonthTest = IntYearTest Then


            CompanyID = mcc_Company.Value
            '-----------------------system---------
            If adoConn = 1 Then
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt,PNM_Initial.InitialT " & _
                                " FROM  PNT_Person INNER JOIN " & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & _
                                "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
                                " and PNT_Person.PersonID  not in (" & GraidstrToTal & ") " & _
                                " "


                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM  PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "  and  PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    Else

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt ," & _
                               "  PNM_Initial.InitialT  FROM  PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If

                Else
                    If cmbLimit2.Text <> "" And mccEmpType.Text <> "" Then

                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT  FROM    PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON" & _
                                " PNT_Person.InitialID = PNM_Initial.InitialID  " & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN              PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                                  "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
                               " and PNT_Person.PersonID  not in (" & GraidstrToTal & ") and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "  "


                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate())" & _
                                " as tt ,  PNM_Initial.InitialT  FROM PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "   LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    Else
                        sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate())" & _
                                " as tt , PNM_Initial.InitialT  FROM  PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "   LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where Companyid = " & CompanyID & _
                             "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 " & IIf(cmbLimit2.Text <> "", " and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )", "") & _
                                "  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If
                End If
            Else
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt," & _
                                "  PNM_Initial.InitialT  FROM    PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
                                "  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "


                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate())" & _
                                " as tt ,  PNM_Initial.InitialT  FROM   PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "   LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    Else
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt," & _
                                "  PNM_Initial.InitialT " & _
                                " FROM         PNT_Person  INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If

                Else
                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt ," & _
                                 "   PNM_Initial.InitialT  FROM   PNT_Person " & _
                                 " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                 "  LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                 " LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                 " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                 " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                 " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                 " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                 " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                     "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )" & _
                               " and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "




                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT  FROM   PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "   LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & _
                                "    and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    Else
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt ," & _
                             "  PNM_Initial.InitialT  FROM PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                          " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and  dbo.date2(PassDate ,getdate()) like '" & IntMonthTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If
                End If

            End If

            Try
                ds1.Tables("Grid4").Clear()
            Catch ex As Exception

            End Try
            '----------------------------------------------
            If Lang = "E" Then
                GridEX5.RootTable.Columns(1).DataMember = "FnameE"
                GridEX5.RootTable.Columns(2).DataMember = "LnameE"
            End If

            dadate.GetDataset(ds1, sql33, "Grid4")
            GridEX5.DataSource = ds1.Tables("Grid4")


        Else

            CompanyID = mcc_Company.Value
            '-----------------------system---------
            If adoConn = 1 Then
                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT  FROM  PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' " & _
                                "and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "

                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT  FROM     PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "       and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"


                    Else

                        sql33 = "SELECT  personid , Personcode,FnameE,LnameE,dbo.date2(PassDate ,getdate()) as tt ," & _
                                "  PNM_Initial.InitialT  FROM         PNT_Person " & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                "  LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 and     PNT_Person.PersonID  not in (" & GraidstrToTal & ")"


                    End If
                Else
                    If cmbLimit2.Text <> "" And mccEmpType.Text = "" And TextBox1.Text = "" And TextBox2.Text = "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID where  Companyid = " & CompanyID & _
                                   "   and PNT_Person.ResignStatus= 1 and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ") order by PNT_Person.PersonCode   "


                    ElseIf cmbLimit2.Text <> "" And mccEmpType.Text = "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID where  Companyid = " & CompanyID & _
                                     "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' ) and PNT_Person.PersonID  not in (" & GraidstrToTal & ") order by PNT_Person.PersonCode   "

                    ElseIf cmbLimit2.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text = "" And TextBox2.Text = "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID where  Companyid = " & CompanyID & _
                                  "   and PNT_Person.ResignStatus= 1 ' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & cmbLimit1.Value & "' and '" & cmbLimit2.Value & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")    AND (PNM_EmpType.EmpTypeID = '" & Trim(mccEmpType.Value) & "') order by PNT_Person.PersonCode    "


                    ElseIf cmbLimit2.Text <> "" And mccEmpType.Text <> "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID where  Companyid = " & CompanyID & _
                                      "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")    AND (PNM_EmpType.EmpTypeID = '" & SqlText(Trim(mccEmpType.Value)) & "') order by PNT_Person.PersonCode    "

                    Else

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,dbo.date2(PassDate ,getdate()) as tt ," & _
                                " PNM_Initial.InitialT  FROM   PNT_Person" & _
                                " INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                                " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 " & IIf(mccEmpType.Text <> "", " and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value), "") & _
                                " and PNT_Person.PersonID  not in (" & GraidstrToTal & ") order by PNT_Person.PersonCode   "


                    End If

                End If

            Else

                If Lang = "E" Then
                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt" & _
                                " FROM  PNT_Person LEFT OUTER JOIN                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "' and PNT_Person.ChkDeletePerson=1 and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "

                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt" & _
                               " FROM  PNT_Person LEFT OUTER JOIN         PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                               " LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                               " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                               " LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                               " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "'  and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    Else
                        sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,date2(PassDate ,getdate()) as tt" & _
                                " FROM   PNT_Person" & _
                               " LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                               " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                               " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                               " LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "  and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "'" & _
                                "  and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If
                Else

                    If cmbLimit2.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt" & _
                                " FROM   PNT_Person" & _
                                " LEFT OUTER JOIN                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where   Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "' " & _
                                " and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and ( " & vallimit1 & "  '" & SqlText(cmbLimit1.Value) & "' and '" & SqlText(cmbLimit2.Value) & "' )  and PNT_Person.PersonID  not in (" & GraidstrToTal & ")  "

                    ElseIf mccEmpType.Text <> "" Then

                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt" & _
                                " FROM   PNT_Person" & _
                                " LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                 " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where   Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "'" & _
                                "  and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ") "

                    Else
                        sql33 = "SELECT   personid ,Personcode,Fnamet,Lnamet,date2(PassDate ,getdate()) as tt" & _
                                " FROM  PNT_Person LEFT OUTER JOIN           PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                                " LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  Companyid = " & CompanyID & _
                                "   and PNT_Person.ResignStatus= 1 and dbo.date2(PassDate ,getdate()) >= '" & IntMonthTest & "'" & _
                                "  and  dbo.date2(PassDate ,getdate()) <= '" & IntYearTest & "'" & _
                                " and PNT_Person.ChkDeletePerson=1   and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"

                    End If
                End If

            End If
            '-----------------------system---------------------
            Try
                ds1.Tables("Grid4").Clear()
            Catch ex As Exception

            End Try
            '----------------------------------------------
            If Lang = "E" Then
                GridEX5.RootTable.Columns(1).DataMember = "FnameE"
                GridEX5.RootTable.Columns(2).DataMember = "LnameE"
            End If

            dadate.GetDataset(ds1, sql33, "Grid4")
            GridEX5.DataSource = ds1.Tables("Grid4")


        End If


    End Sub

    Private Shared Function SqlText(ByVal value As Object) As String
        Dim text As String = "" & value
        Return text.Replace("'", "''")
    End Function


End Class
