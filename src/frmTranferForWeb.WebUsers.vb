Option Compare Text

Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents P2 As System.Windows.Forms.Panel

    Dim ds_PR As DataSet
    Dim da_PR As Mydata
    Dim dr2 As DataRow
    Dim _Person_In As String

    Public Function Tranfersit()
        Dim Countds As Integer = 0
        Dim i1(2) As Long
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
            cmdsqlStr = " CREATE TABLE [EN_User]([ID_User] [numeric](18, 0) NOT NULL,[UserName] [varchar](100) NULL,[Pwd] [varbinary](200) NULL,[WH_Person] [text] NULL,[Pwd2] [varbinary](200) NULL,[ID_Company] [numeric](18, 0) NOT NULL,  CONSTRAINT [PK_EN_User] PRIMARY KEY CLUSTERED ([ID_User] ASC,[ID_Company] ASC) ON [PRIMARY]) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]  ; "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            cExecute = Nothing
        Catch ex As Exception
            cExecute.Rollback()
        End Try

        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
            cmdsqlStr = "  ALTER TABLE EN_User ADD  Person_In text NULL "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            cExecute = Nothing
        Catch ex As Exception
            cExecute.Rollback()
        End Try
        Try
            ds_PR.Tables("PR").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * FROM  ADM_User LEFT OUTER JOIN " _
            & "  ADM_ckCompany ON ADM_User.ID_User = ADM_ckCompany.ID_User where ADM_User.ID_User in (select distinct UserID from ADM_ckProgram " _
            & " where  Procode in ('PR','ZVSA' ) and Procode in ('ZVSA' ) )" _
            & " AND (ADM_ckCompany.ID_Company = " & CompanyID & ")"

        da_PR.GetDataset(ds_PR, sqlStr, "PR")
        i1(0) = 0
        i1(1) = 0
        i1(2) = 0
        i1(0) = ds_PR.Tables("PR").Rows.Count
        If ds_PR.Tables("PR").Rows.Count <> 0 Then
            DeleteUser()
            If ChkCust = "valnoro" Then
                For Each dr2 In ds_PR.Tables("PR").Rows

                    Dim WH_ As String
                    Try
                        WH_ = Trim(dr2("WH_Person") & "")
                    Catch ex As Exception
                        WH_ = ""
                    End Try
                    Application.DoEvents()
                    i1(1) += 1
                    If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                        Me.XtraProgressBar1.BarValue = Int(i1(1) / i1(0) * 100)
                        Me.XtraProgressBar1.TextBegin = dr2("ID_User") & "  "
                        Me.XtraProgressBar1.BarPerformStep(False)
                    End If
                    If WH_ = "" Then
                        _Person_In = "()"
                    Else
                        FindPerson_In(WH_)
                    End If
                    InsertDataUser_N(dr2)
                Next
            Else
                For Each dr2 In ds_PR.Tables("PR").Rows
                    Application.DoEvents()
                    i1(1) += 1
                    If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                        Me.XtraProgressBar1.BarValue = Int(i1(1) / i1(0) * 100)
                        Me.XtraProgressBar1.TextBegin = dr2("ID_User") & "  "
                        Me.XtraProgressBar1.BarPerformStep(False)
                    End If
                    InsertDataUser(dr2)
                Next
            End If



        End If
        Me.P1.Visible = False
        Me.P2.Visible = False

    End Function
    Private Sub FindPerson_In(ByVal WH_ As String)
        Try
            ds_PR.Tables("FindPerson_In").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct Personid from PNT_Person where  " & WH_ & " and CompanyID= " & CompanyID & " and PNT_Person.ResignStatus = 1 and ChkDeletePerson = 1 "

        da_PR.GetDataset(ds_PR, sqlStr, "FindPerson_In")
        Dim P_ As String = ""
        Dim dr_1 As DataRow
        If ds_PR.Tables("FindPerson_In").Rows.Count > 0 Then
            For Each dr_1 In ds_PR.Tables("FindPerson_In").Rows
                If P_ = "" Then
                    P_ = dr_1("Personid")
                Else
                    P_ = P_ & "," & dr_1("Personid")
                End If

            Next
        End If
        _Person_In = "(" & P_ & ")"
    End Sub
    Public Sub DeleteUser()
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
            cmdsqlStr = " Delete from EN_User where ID_Company =" & CompanyID
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            cExecute = Nothing
        Catch ex As Exception
            cExecute.Rollback()
        End Try
    End Sub
    Public Sub InsertDataUser_N(ByVal dr2)
        Dim cryp1 As New MyCrypt
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
        cmdsqlStr = " insert into   EN_User(ID_User,UserName,Pwd,WH_Person,Pwd2,ID_Company,Person_In ) values (?,?,EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),?,EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),?,?) "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.sqlParameter_Value("@P1", "NM", dr2("ID_User"))

        cExecute.sqlParameter_Value("@P2", "NV", dr2("UserName"))
        cExecute.sqlParameter_Value("@P3", "NV", dr2("Pwd"))

        cExecute.sqlParameter_Value("@P4", "T", dr2("WH_Person"))
        If IsDBNull(dr2("Pwd2")) Then
            cExecute.sqlParameter_Value("@P5", "NV", dr2("Pwd2"))
        Else
            If Not IsDBNull(dr2("Pwd2")) And dr2("Pwd2") <> "" Then
                cExecute.sqlParameter_Value("@P5", "NV", cryp1.Decrypt(dr2("Pwd2") & "", "DECRYPTION_KEY_PLACEHOLDER"))
            Else
                cExecute.sqlParameter_Value("@P5", "NV", dr2("Pwd2"))
            End If

        End If
        cExecute.sqlParameter_Value("@P6", "NM", dr2("ID_Company"))
        cExecute.sqlParameter_Value("@P7", "NV", _Person_In)


        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
        End Try
    End Sub
    Public Sub InsertDataUser(ByVal dr2)

        Dim cryp1 As New MyCrypt
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        cExecute.BeginTransaction()
        Try
        cmdsqlStr = " insert into   EN_User(ID_User,UserName,Pwd,WH_Person,Pwd2,ID_Company ) values (?,?,EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),?,EncryptByPassPhrase('PASSPHRASE_PLACEHOLDER',?),?) "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.sqlParameter_Value("@P1", "NM", dr2("ID_User"))

        cExecute.sqlParameter_Value("@P2", "NV", dr2("UserName"))
        cExecute.sqlParameter_Value("@P3", "NV", dr2("Pwd"))

        cExecute.sqlParameter_Value("@P4", "T", dr2("WH_Person"))
        If IsDBNull(dr2("Pwd2")) Then
            cExecute.sqlParameter_Value("@P5", "NV", dr2("Pwd2"))
        Else
            If Not IsDBNull(dr2("Pwd2")) And dr2("Pwd2") <> "" Then
                cExecute.sqlParameter_Value("@P5", "NV", cryp1.Decrypt(dr2("Pwd2") & "", "DECRYPTION_KEY_PLACEHOLDER"))
            Else
                cExecute.sqlParameter_Value("@P5", "NV", dr2("Pwd2"))
            End If

        End If
        cExecute.sqlParameter_Value("@P6", "NM", dr2("ID_Company"))

        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
        End Try
    End Sub
End Class
