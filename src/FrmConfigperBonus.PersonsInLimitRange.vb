Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Dim dadate As New Mydata(adoConn)
    Dim ds1 As New DataSet
    Dim sql33 As String

    Private Sub getemcm1_2()


        CompanyID = mcc_Company.Value

        If Lang = "E" Then
            sql33 = "SELECT   personid ,Personcode,FnameE,LnameE,dbo.date2(startdate ,getdate()) as tt ,  PNM_Initial.InitialT " & _
                    " FROM   PNT_Person  INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                            " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                           "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                           "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                           " LEFT OUTER JOIN  PNM_Cmb2" & _
                           " ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                          " where  Companyid = " & CompanyID & _
                           "   and PNT_Person.ResignStatus= 1  and PNT_Person.ChkDeletePerson=1  and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "  and ( " & vallimit1 & _
                           "  '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and '" & Replace(cmbLimit2.Value & "", "'", "''") & "' )  and  PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
        Else
            sql33 = "SELECT  personid ,Personcode,Fnamet,Lnamet,dbo.date2(startdate ,getdate()) as tt ,  PNM_Initial.InitialT " & _
                    " FROM         PNT_Person  INNER JOIN  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                    " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                           "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                           "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                           "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                           " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1" & _
                           " ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                           " where Companyid = " & CompanyID & _
                           "   and PNT_Person.ResignStatus= 1 and   PNT_Person.ChkDeletePerson=1 and PNT_Person.EmpTypeID = " & Trim(mccEmpType.Value) & "  and ( " & vallimit1 & _
                           "  '" & Replace(cmbLimit1.Value & "", "'", "''") & "' and '" & Replace(cmbLimit2.Value & "", "'", "''") & "' )  and    PNT_Person.PersonID  not in (" & GraidstrToTal & ")"
        End If

        Try
            ds1.Tables("Grid4").Clear()
        Catch ex As Exception

        End Try

        If Lang = "E" Then
            GridEX5.RootTable.Columns(1).DataMember = "FnameE"
            GridEX5.RootTable.Columns.Item(2).DataMember = "LnameE"
        End If


        dadate.GetDataset(ds1, sql33, "Grid4")
        GridEX5.DataSource = ds1.Tables("Grid4")
    End Sub
End Class
