' Copies persons of the current company that pass the ChkDeletePerson and ResignStatus filters
' from the da_tr connection to the EN_SlipUser table on the sqlweb connection, and then copies the
' ADM_tblLabel rows to EN_tblLabel. TranferPerson and TranferPersonAD share one flow: load persons
' into ds_tr, reset StatusEncript for the company through ClearPerson, then walk the persons while
' the progress bar advances. For each person the web row is looked up, and its decrypted password
' is compared with the source one to choose between an update call and an insert call. The AD
' variant also reads the company's ActiveDirectoryPath and calls the AD update and insert
' routines. The current person and label rows sit in the fields dr1 and dr2, not in arguments, so
' the called routines depend on the loops having just set them.
Imports System.Data.SqlClient

Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared DataSet holding the "Person" and "tblLabel" tables; each transfer empties a table
    ''' before refilling it.
    ''' </summary>
    Dim ds_tr As DataSet
    Dim da_tr As Mydata
    Dim Person As Double

    ''' <summary>
    ''' Loop variable of both person loops, so while the update and insert routines run it holds the
    ''' person being processed.
    ''' </summary>
    Dim dr1 As DataRow
    ''' <summary>
    ''' Rows of ckPerson whose decrypted pwsNew equals the source password; only its Length is used,
    ''' to pick the update branch.
    ''' </summary>
    Dim draPass() As DataRow

    ''' <summary>
    ''' Runs the plain transfer: loads the filtered persons, syncs each one with its EN_SlipUser
    ''' row, then syncs labels, showing P1/P2 and the progress bar for the duration.
    ''' </summary>
    Public Function TranferPerson()
        Dim i As Integer = 0
        Dim oDR As DataRow
        Dim n1 As Integer
        Dim c(2) As Long
        Dim chkPws As Boolean

        ' Before the first load Tables("Person") returns Nothing and Clear throws; the empty Catch
        ' lets the first run continue.
        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try


        ' Only persons of the current CompanyID with ChkDeletePerson = 1 and ResignStatus = 1 are
        ' read. The outer joins keep a person even when lookup rows are missing. With SQL Server's
        ' default null concatenation, any missing address part makes the whole combined
        ' column NULL.
        sqlStr = "  SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, ISNULL(PNM_Initial.InitialT, '') + ' ' + ISNULL(PNT_Person.FnameT, '') + '  ' + ISNULL(PNT_Person.LnameT, '') AS NameT, " & _
                        "        ISNULL(PNM_Initial.InitialE, '') + ' ' + ISNULL(PNT_Person.FnameE, '') + '  ' + ISNULL(PNT_Person.LnameE, '') AS NameE, PNM_Cmb1.Cmb1NameT AS CMD1_T, " & _
                        "        PNM_Cmb1.Cmb1NameE AS CMD1_E, PNM_Cmb2.Cmb2NameT AS CMD2_T, PNM_Cmb2.Cmb2NameE AS CMD2_E, " & _
                        " PNM_Cmb3.Cmb3NameT AS CMD3_T, PNM_Cmb3.Cmb3NameE AS CMD3_E, PNM_Cmb4.Cmb4NameT AS CMD4_T, " & _
                        "         PNM_Cmb4.Cmb4NameE AS CMD4_E, PNM_Cmb5.Cmb5NameT AS CMD5_T, PNM_Cmb5.Cmb5NameE AS CMD5_E, " & _
                        "     PNM_Cmb6.Cmb6NameT AS CMD6_T, PNM_Cmb6.Cmb6NameE AS CMD6_E, PNM_Position.PositionNameT AS PositionT, " & _
                        "     PNM_Position.PositionNameE AS PositionE, PNT_Person.CompanyID,  COM_Company.Company_NameT AS CompanyNameT,  " & _
                        " COM_Company.Company_NameE AS CompanyNameE, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentBuilding, " & _
                        "     PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNT_Person.CurrentPostID, PNT_Person.CurrentTel, " & _
                        "       PNM_Amphur_1.AmphurT AS CurrentAmphurT, PNM_Province_1.ProveNameT AS CurrentProvinceT, PNM_District_1.DistrictT AS CurrentDistrictT,   " & _
                        "COM_Company.Company_Add + ' ' + COM_Company.Company_Soi + ' ' + COM_Company.Company_Stree + ' ' + PNM_District.DistrictT + ' ' + PNM_Amphur.AmphurT " & _
                        "   + ' ' + PNM_Province.ProveNameT + ' ' + COM_Company.Company_PostalCode AS CompanyAddressT, PRT_DataPay.AccountNO, " & _
                        "   PR_ConfigCompany.TaxCom, PR_ConfigCompany.EntityID, PNT_Person.TaxID, PNT_Person.ChkNation, COM_Company.Company_Code,  " & _
                        " PNT_Person.BirthDate, PNT_Person.ResignStatus, PNT_Person.MateIdentity, PNT_Person.MateInitial, PNT_Person.MateFname,  " & _
                        "     PNT_Person.MateLname, PNT_Person.MateBirth, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPFatherID,  " & _
                        "  PRT_DataPay.SPMatherID, PNT_PersonDetail.MaritalID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PNT_Person.FatherIden,  " & _
                        "    PNT_Person.MotherIden, PNT_Person.ChkDeletePerson,  PNT_Person.PersonPic,  " & _
                        " PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, ADM_UserPws.Pws, ADM_User.ID_GroupUser, ADM_User.Pwd, ADM_User.Pwd2, " & _
                        "PRM_BankName.BankNameT, PRM_BankName.BankNameE, PRM_BankName.BankName , PNT_Person.TypeProcessSalary ,  " & _
                        "PRT_DataPay.IdenStu1, PRT_DataPay.IdenStu2, PRT_DataPay.IdenStu3, PRT_DataPay.IdenNStu1, PRT_DataPay.IdenNStu2, PRT_DataPay.IdenNStu3" & _
                        " , ADM_UserPws.User2PWD , PNT_Person.startdate, PNT_PersonDetail.Email, PNT_Person.Salary  " & _
                        " FROM         PNM_Cmb4 RIGHT OUTER JOIN    " & _
                        "       PNM_Cmb3 RIGHT OUTER JOIN    " & _
                        " PNM_Cmb1 RIGHT OUTER JOIN   " & _
                        "    PNM_District AS PNM_District_1 RIGHT OUTER JOIN   " & _
                        "PNM_Amphur AS PNM_Amphur_1 RIGHT OUTER JOIN  " & _
                        "PRM_BankName RIGHT OUTER JOIN      " & _
                        "    PRT_DataPay ON PRM_BankName.BankNameID = PRT_DataPay.BankNameID RIGHT OUTER JOIN  " & _
                        " PNT_Person LEFT OUTER JOIN  " & _
                        " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                        " PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID ON    " & _
                        "  PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
                        "  PNM_Province AS PNM_Province_1 ON PNT_Person.CurrentProvince = PNM_Province_1.ProvID ON    " & _
                        " PNM_Amphur_1.AmphurID = PNT_Person.CurrentAmphur ON PNM_District_1.DistrictID = PNT_Person.CurrentDistric LEFT OUTER JOIN  " & _
                        "   ADM_User RIGHT OUTER JOIN  " & _
                        "    ADM_UserPws ON ADM_User.ID_User = ADM_UserPws.ID_User ON  PNT_Person.PersonID = ADM_UserPws.PersonID ON    " & _
                        "PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN   " & _
                        "      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID ON   " & _
                        "  PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN  " & _
                        "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                        "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                        "  PNM_District RIGHT OUTER JOIN   " & _
                        "    PNM_Amphur RIGHT OUTER JOIN  " & _
                        "      PNM_Province RIGHT OUTER JOIN  " & _
                        " COM_Company LEFT OUTER JOIN  " & _
                        "  PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company ON     " & _
                        "  PNM_Province.ProvID = COM_Company.Company_Province ON PNM_Amphur.AmphurID = COM_Company.Company_Amphur ON   " & _
                        "  PNM_District.DistrictID = COM_Company.Company_District ON PNT_Person.CompanyID = COM_Company.ID_Company  " & _
                        "Where   PNT_Person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1   and PNT_Person.ResignStatus= 1  "

        ' Fills the "Person" table; every column the per-person calls read from dr1 comes from
        ' this select list.
        da_tr.GetDataset(ds_tr, sqlStr, "Person")

        ' c(0) is the total person count and c(1) the number handled so far; both drive the
        ' percentage below.
        c(0) = 0 : c(1) = 0 : c(2) = 0
        c(0) = ds_tr.Tables("Person").Rows.Count

        P1.Visible = True : P2.Visible = True
        Me.XtraProgressBar1.BarValue = 0
        ' Separate helper on the web connection, used only for the per-person ckPerson lookup.
        Dim da_trWeb = New Mydata(adoConn, sqlweb)

        chkPws = False
        ' With no persons the reset and the loop are skipped, which also keeps c(0) from being
        ' zero in the percentage; the label sync below still runs.
        If ds_tr.Tables("Person").Rows.Count <> 0 Then


            Updatedata()
            '------------------------------------------------------------------------------------------------------------------------

            ClearPerson()

            For Each dr1 In ds_tr.Tables("Person").Rows
                ' Lets the form repaint and process input during the long loop, so other UI events
                ' can run mid-transfer.
                Application.DoEvents()
                c(1) += 1

                ' Percentage is truncated by Int: the 3rd of 7 persons gives Int(3 / 7 * 100) =
                ' Int(42.86) = 42, the 7th gives 100. Once BarValue reaches BarMax, neither the
                ' bar nor the PersonCode text is updated again.
                If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                    Me.XtraProgressBar1.BarValue = Int(c(1) / c(0) * 100)
                    Me.XtraProgressBar1.TextBegin = dr1("PersonCode") & "  "

                    Me.XtraProgressBar1.BarPerformStep(False)
                End If


                Try
                    ' Same guard as for "Person": ckPerson does not exist before the first lookup.
                    ds_trWeb.Tables("ckPerson").Clear()
                Catch ex As Exception

                End Try

                ' Decrypts both stored passwords of this person's web row to varchar(100);
                ' DECRYPTBYPASSPHRASE yields NULL for a value it cannot decrypt.
                sqlStr = " select Personid , convert(varchar(100), DECRYPTBYPASSPHRASE ('YOUR_PASSPHRASE',pwsNew) ) as PwsNew , convert(varchar(100),DECRYPTBYPASSPHRASE ('YOUR_PASSPHRASE',PwsTmpNew) ) as PwsTmpNew  from EN_SlipUser where personid =  " & dr1("PersonId")

                da_trWeb.GetDatasetweb(ds_trWeb, sqlStr, "ckPerson")
                If ds_trWeb.Tables("ckPerson").Rows.Count > 0 Then

                    ' If several rows match, only the first supplies PwsTmpNew.
                    oDR = ds_trWeb.Tables("ckPerson").Rows(0)
                    ' Makes the Select below treat "Abc" and "abc" as different passwords.
                    ds_trWeb.Tables("ckPerson").CaseSensitive = True
                    ' Appending "" turns a DBNull source password into an empty string, and
                    ' doubling single quotes keeps a password such as O'k from ending the filter
                    ' literal early ('O''k').
                    draPass = ds_trWeb.Tables("ckPerson").Select("pwsNew='" & CStr(dr1("Pws") & "").Replace("'", "''") & "'")
                    ' No match means the source password differs from the web's decrypted pwsNew
                    ' (including a NULL web value): chkPws True with the trimmed source password.
                    ' A match passes False with the web's trimmed PwsTmpNew instead.
                    If draPass.Length = 0 Then
                        chkPws = True
                        Updatedata(chkPws, Trim(dr1("pws") & ""))
                    Else
                        chkPws = False
                        Updatedata(chkPws, Trim(oDR("PwsTmpNew") & ""))
                    End If
                Else
                    ' No EN_SlipUser row for this PersonID yet, so the person is inserted rather
                    ' than updated.
                    InsertData()
                End If


            Next

            '------------------------------------------------------------------------------------------------------------------------
        End If

        Try
            ' Labels are reloaded and copied on every run, whether or not any person was found.
            ds_tr.Tables("tblLabel").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from ADM_tblLabel"

        da_tr.GetDataset(ds_tr, sqlStr, "tblLabel")
        ' UpdateTblLable takes no argument and reads dr2, so each call works on the row this loop
        ' has just assigned.
        For Each dr2 In ds_tr.Tables("tblLabel").Rows
            UpdateTblLable()
        Next

        '---------------------------------------------------------------------------------------
        P1.Visible = False : P2.Visible = False

    End Function
    ''' <summary>
    ''' Same flow as TranferPerson, except that the query also returns
    ''' TAM_SETUPCompany.ActiveDirectoryPath and each person goes to UpdateDataAD or InsertDataAD.
    ''' </summary>
    Public Function TranferPersonAD()
        Dim i As Integer = 0
        Dim oDR As DataRow
        Dim n1 As Integer
        Dim c(2) As Long
        Dim chkPws As Boolean

        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try


        ' The company side (config, setup, address lookups) is joined first and right-joined to
        ' the person side on CompanyID, so a person is kept even with no matching company or setup
        ' row; ActiveDirectoryPath is then NULL. Filters match TranferPerson.
        sqlStr = "  SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, ISNULL(PNM_Initial.InitialT, '') + ' ' + ISNULL(PNT_Person.FnameT, '') + '  ' + ISNULL(PNT_Person.LnameT, '') AS NameT, " & _
                        "        ISNULL(PNM_Initial.InitialE, '') + ' ' + ISNULL(PNT_Person.FnameE, '') + '  ' + ISNULL(PNT_Person.LnameE, '') AS NameE, PNM_Cmb1.Cmb1NameT AS CMD1_T, " & _
                        "        PNM_Cmb1.Cmb1NameE AS CMD1_E, PNM_Cmb2.Cmb2NameT AS CMD2_T, PNM_Cmb2.Cmb2NameE AS CMD2_E, " & _
                        " PNM_Cmb3.Cmb3NameT AS CMD3_T, PNM_Cmb3.Cmb3NameE AS CMD3_E, PNM_Cmb4.Cmb4NameT AS CMD4_T, " & _
                        "         PNM_Cmb4.Cmb4NameE AS CMD4_E, PNM_Cmb5.Cmb5NameT AS CMD5_T, PNM_Cmb5.Cmb5NameE AS CMD5_E, " & _
                        "     PNM_Cmb6.Cmb6NameT AS CMD6_T, PNM_Cmb6.Cmb6NameE AS CMD6_E, PNM_Position.PositionNameT AS PositionT, " & _
                        "     PNM_Position.PositionNameE AS PositionE, PNT_Person.CompanyID,  COM_Company.Company_NameT AS CompanyNameT,  " & _
                        " COM_Company.Company_NameE AS CompanyNameE, PNT_Person.IdentityID, PNT_Person.CurrentAddress, PNT_Person.CurrentBuilding, " & _
                        "     PNT_Person.CurrentSoi, PNT_Person.CurrentRoad, PNT_Person.CurrentPostID, PNT_Person.CurrentTel, " & _
                        "       PNM_Amphur_1.AmphurT AS CurrentAmphurT, PNM_Province_1.ProveNameT AS CurrentProvinceT, PNM_District_1.DistrictT AS CurrentDistrictT,   " & _
                        "COM_Company.Company_Add + ' ' + COM_Company.Company_Soi + ' ' + COM_Company.Company_Stree + ' ' + PNM_District.DistrictT + ' ' + PNM_Amphur.AmphurT " & _
                        "   + ' ' + PNM_Province.ProveNameT + ' ' + COM_Company.Company_PostalCode AS CompanyAddressT, PRT_DataPay.AccountNO, " & _
                        "   PR_ConfigCompany.TaxCom, PR_ConfigCompany.EntityID, PNT_Person.TaxID, PNT_Person.ChkNation, COM_Company.Company_Code,  " & _
                        " PNT_Person.BirthDate, PNT_Person.ResignStatus, PNT_Person.MateIdentity, PNT_Person.MateInitial, PNT_Person.MateFname,  " & _
                        "     PNT_Person.MateLname, PNT_Person.MateBirth, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPFatherID,  " & _
                        "  PRT_DataPay.SPMatherID, PNT_PersonDetail.MaritalID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PNT_Person.FatherIden,  " & _
                        "    PNT_Person.MotherIden, PNT_Person.ChkDeletePerson,   PNT_Person.PersonPic," & _
                        " PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, ADM_UserPws.Pws, ADM_User.ID_GroupUser, ADM_User.Pwd, ADM_User.Pwd2, " & _
                        "PRM_BankName.BankNameT, PRM_BankName.BankNameE, PRM_BankName.BankName , PNT_Person.TypeProcessSalary ,  " & _
                        "PRT_DataPay.IdenStu1, PRT_DataPay.IdenStu2, PRT_DataPay.IdenStu3, PRT_DataPay.IdenNStu1, PRT_DataPay.IdenNStu2, PRT_DataPay.IdenNStu3" & _
                        " , ADM_UserPws.User2PWD , PNT_Person.startdate, PNT_PersonDetail.Email, PNT_Person.Salary, " & _
                        "TAM_SETUPCompany.ActiveDirectoryPath  " & _
                        " FROM  " & _
                        "      PNM_District RIGHT OUTER JOIN  " & _
                        "   PNM_Amphur RIGHT OUTER JOIN   " & _
                        " PNM_Province RIGHT OUTER JOIN  " & _
                        " PR_ConfigCompany RIGHT OUTER JOIN  " & _
                        " COM_Company LEFT OUTER JOIN  " & _
                        "   TAM_SETUPCompany ON COM_Company.ID_Company = TAM_SETUPCompany.ID_Company ON  PR_ConfigCompany.ID_Company = COM_Company.ID_Company ON    " & _
                        " PNM_Province.ProvID = COM_Company.Company_Province ON PNM_Amphur.AmphurID = COM_Company.Company_Amphur ON  " & _
                        " PNM_District.DistrictID = COM_Company.Company_District RIGHT OUTER JOIN  " & _
                        " PNM_Cmb4 RIGHT OUTER JOIN   " & _
                        "    PNM_Cmb3 RIGHT OUTER JOIN  " & _
                        "  PNM_Cmb1 RIGHT OUTER JOIN  " & _
                        "   PNM_District AS PNM_District_1 RIGHT OUTER JOIN  " & _
                        " PNM_Amphur AS PNM_Amphur_1 RIGHT OUTER JOIN  " & _
                        "  PRM_BankName RIGHT OUTER JOIN  " & _
                        "  PRT_DataPay ON PRM_BankName.BankNameID = PRT_DataPay.BankNameID RIGHT OUTER JOIN  " & _
                        "   PNT_Person LEFT OUTER JOIN  " & _
                        "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                        "   PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID ON  PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
                        " PNM_Province AS PNM_Province_1 ON PNT_Person.CurrentProvince = PNM_Province_1.ProvID ON  " & _
                        " PNM_Amphur_1.AmphurID = PNT_Person.CurrentAmphur ON   PNM_District_1.DistrictID = PNT_Person.CurrentDistric LEFT OUTER JOIN  " & _
                        " ADM_User RIGHT OUTER JOIN  " & _
                        "   ADM_UserPws ON ADM_User.ID_User = ADM_UserPws.ID_User ON PNT_Person.PersonID = ADM_UserPws.PersonID ON    " & _
                        "PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID LEFT OUTER JOIN   " & _
                        "      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID ON   " & _
                        "  PNM_Cmb4.Cmb4ID = PNT_Person.Cmb4ID LEFT OUTER JOIN  " & _
                        "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                        " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID ON  " & _
                        "COM_Company.ID_Company = PNT_Person.CompanyID   " & _
                        "Where   PNT_Person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1   and PNT_Person.ResignStatus= 1  "

        ' Columns match TranferPerson's query plus ActiveDirectoryPath, so code reading dr1 sees
        ' the same names in both variants.
        da_tr.GetDataset(ds_tr, sqlStr, "Person")

        c(0) = 0 : c(1) = 0 : c(2) = 0
        c(0) = ds_tr.Tables("Person").Rows.Count

        P1.Visible = True : P2.Visible = True
        Me.XtraProgressBar1.BarValue = 0
        Dim da_trWeb = New Mydata(adoConn, sqlweb)

        chkPws = False
        ' A zero count skips the reset and the loop, as in TranferPerson, and guards the
        ' percentage division.
        If ds_tr.Tables("Person").Rows.Count <> 0 Then


            Updatedata()
            '------------------------------------------------------------------------------------------------------------------------

            ClearPerson()

            For Each dr1 In ds_tr.Tables("Person").Rows
                Application.DoEvents()
                c(1) += 1

                If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                    ' Same truncated percentage as in TranferPerson: person 1 of 4 gives 25.
                    Me.XtraProgressBar1.BarValue = Int(c(1) / c(0) * 100)
                    Me.XtraProgressBar1.TextBegin = dr1("PersonCode") & "  "

                    Me.XtraProgressBar1.BarPerformStep(False)
                End If


                Try
                    ds_trWeb.Tables("ckPerson").Clear()
                Catch ex As Exception

                End Try

                sqlStr = " select Personid ," & _
                        " convert(varchar(100), DECRYPTBYPASSPHRASE ('YOUR_PASSPHRASE',pwsNew) ) as PwsNew" & _
                        " , convert(varchar(100),DECRYPTBYPASSPHRASE ('YOUR_PASSPHRASE',PwsTmpNew) ) as PwsTmpNew " & _
                        " from EN_SlipUser where personid =  " & dr1("PersonId")

                da_trWeb.GetDatasetweb(ds_trWeb, sqlStr, "ckPerson")
                If ds_trWeb.Tables("ckPerson").Rows.Count > 0 Then

                    oDR = ds_trWeb.Tables("ckPerson").Rows(0)
                    ds_trWeb.Tables("ckPerson").CaseSensitive = True
                    ' Case-sensitive, quote-escaped comparison of the source password with each
                    ' decrypted pwsNew, as in TranferPerson.
                    draPass = ds_trWeb.Tables("ckPerson").Select("pwsNew='" & CStr(dr1("Pws") & "").Replace("'", "''") & "'")
                    If draPass.Length = 0 Then
                        chkPws = True
                        ' chkPws True passes the trimmed source password; the else branch passes
                        ' the web's existing PwsTmpNew.
                        UpdateDataAD(chkPws, Trim(dr1("pws") & ""))
                    Else
                        chkPws = False
                        UpdateDataAD(chkPws, Trim(oDR("PwsTmpNew") & ""))
                    End If
                Else
                    'Insert Person
                    InsertDataAD()
                End If


            Next

            '------------------------------------------------------------------------------------------------------------------------
        End If

        Try
            ds_tr.Tables("tblLabel").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from ADM_tblLabel"

        da_tr.GetDataset(ds_tr, sqlStr, "tblLabel")
        ' As in TranferPerson, each pass sets dr2 before UpdateTblLable reads it.
        For Each dr2 In ds_tr.Tables("tblLabel").Rows
            UpdateTblLable()
        Next

        '---------------------------------------------------------------------------------------


        P1.Visible = False : P2.Visible = False

    End Function

    ''' <summary>
    ''' Sets StatusEncript to 0 on every EN_SlipUser row of the current company, including persons
    ''' the source query no longer returns. Both transfers call it once, after loading persons and
    ''' before the per-person loop.
    ''' </summary>
    Sub ClearPerson()

        ' New executor on the web connection for each call.
        cExecute = New connExecute(sqlweb)

        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try

            ' CompanyID is concatenated into the statement, so the reset is limited to that
            ' company's rows.
            cmdsqlStr = " Update  EN_SlipUser set  StatusEncript =0 where CompanyID =" & CompanyID

            ' The statement is assigned first; then the connection call is repeated, Transaction
            ' runs, ExecuteNonQuery executes and Commit finishes. Keep this order when changing
            ' the statement.
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

            cExecute = Nothing
        Catch ex As Exception
            ' A failure inside the Try rolls back the reset and is swallowed, so the calling
            ' transfer continues with StatusEncript unchanged.
            cExecute.Rollback()
        End Try

    End Sub
    ''' <summary>
    ''' Writes one label row from dr2 into the EN_tblLabel row with the same ID, in its own
    ''' transaction. The caller's loop sets dr2 before each call.
    ''' </summary>
    Sub UpdateTblLable()

        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try

            ' The three ? markers match the three values added below, in order: tblLabelT,
            ' tblLabelE, tblName. Keep that order if the statement changes. A source ID with no
            ' web row updates nothing.
            cmdsqlStr = " Update  EN_tblLabel set  tblLabelT =?,tblLabelE =?,tblName =? where ID =" & dr2("ID")

            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            ' Values come straight from the source row, so a DBNull label is passed on as it is.
            cExecute.sqlParameter_Value("@P1", "NV", dr2("tblLabelT"))
            cExecute.sqlParameter_Value("@P2", "NV", dr2("tblLabelE"))
            cExecute.sqlParameter_Value("@P3", "NV", dr2("tblName"))
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

            cExecute = Nothing
        Catch ex As Exception
            ' Only this label row is rolled back on failure; the exception is swallowed and the
            ' caller's loop moves to the next row.
            cExecute.Rollback()
        End Try

    End Sub

End Class
