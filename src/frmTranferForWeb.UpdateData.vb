' Pushes one person's record from the in-memory row dr1 into the EN_SlipUser table of the web
' database, using a single parameterised UPDATE keyed on PersonID. Updatedata creates a new
' connExecute on sqlweb, sets its SQL text and prepares the command. It then binds 78 values in
' the order of the statement's ? markers and executes. It relies on the class-level dr1 already
' holding the source row, and it overwrites the shared cExecute and cmdsqlStr fields on each call.
' Password and salary values are encrypted by SQL Server's EncryptByPassPhrase, and a failed
' update is reported in a message box instead of being raised.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' updatepassword decides what PwsTmpNew receives. True copies the row's Pws into both PwsNew
    ''' and PwsTmpNew. False writes Pws to PwsNew and pwsweb to PwsTmpNew.
    ''' </summary>
    Sub Updatedata(updatepassword As Boolean, pwsweb As String)
        cExecute = New connExecute(sqlweb)
       
        ' The ? markers are positional, so the sqlParameter_Value calls below must stay in exactly
        ' this column order. Adding a column means inserting both a marker and a call at the same
        ' position. The 78th marker is the WHERE PersonID, and the first marker sets PersonID to
        ' that same value, so the key never changes. PwsNew, PwsTmpNew and Salary are wrapped in
        ' EncryptByPassPhrase, so their bound values are plain and SQL Server produces the stored
        ' ciphertext.
        cmdsqlStr = " Update  EN_SlipUser set  PersonID =?,PersonCode =?,NameT =? ,NameE =?,PWD2 =?,CMD1_T =?,CMD1_E =?,CMD2_T =?,CMD2_E =?,CMD3_T =?,CMD3_E =?,CMD4_T =?,CMD4_E =?,CMD5_T =?,CMD5_E =?,CMD6_T =?,CMD6_E =?,PositionT =?,PositionE =?,CompanyID =?,CompanyNameT =?,CompanyNameE =?,IdentityID=?,CurrentAddress=?,CurrentBuilding=?,CurrentSoi=?,CurrentRoad=?,CurrentDistrictT=?,CurrentAmphurT=?,CurrentProvinceT=?,CurrentPostID=?,CurrentTel=?,companyAddressT=?,AccountNO=?,TaxCom=?,EntityID=?,TaxID=?," &
            "ChkNation=?, Company_Code =?, BirthDate =?, ResignStatus =?, MateIdentity =?, MateInitial =?, MateFname =?, MateLname =?, MateBirth =?, WorkSpouseID =?, SpouseTaxTypeID =?, SPFatherID =?, SPMatherID =?, MaritalID =?, ChildStudy =?, ChildNOStudy =?, FatherIden =?, MotherIden =?,PWD =?,ChkDeletePerson =? ,PwsNew=EncryptByPassPhrase('YOUR_PASSPHRASE',?) ,PwsTmpNew=EncryptByPassPhrase('YOUR_PASSPHRASE',?) ,ID_GroupUser=? ,EmpTypeNameT=? ,EmpTypeNameE=? ,TypeProcessSalary=? ,BankNameT=? ,BankNameE=? ,BankName=? ,Personpic=? ,StatusEncript=?, IdenStu1 =?, IdenStu2 =?, IdenStu3 =?, IdenNStu1 =?, IdenNStu2 =?, IdenNStu3 =?, startdate =?, Email =?, Salary=EncryptByPassPhrase('YOUR_PASSPHRASE',?) Where  PersonID =?"


        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        cExecute.sqlParameter_Value("@P1", "NM", dr1("PersonId") & "")
        ' Concatenating with "" turns a DBNull column into an empty string, so text columns bound
        ' this way are written as '' rather than NULL. For example, a row with no CurrentSoi sets
        ' CurrentSoi to ''.
        cExecute.sqlParameter_Value("@P2", "NV", dr1("PersonCode") & "")
        cExecute.sqlParameter_Value("@P3", "NV", dr1("NameT") & "")
        cExecute.sqlParameter_Value("@P4", "NV", dr1("NameE") & "")
        ' The row's User2PWD column feeds the table's PWD2 column.
        cExecute.sqlParameter_Value("@P5", "NV", dr1("User2PWD") & "")
        cExecute.sqlParameter_Value("@P6", "NV", dr1("CMD1_T") & "")
        cExecute.sqlParameter_Value("@P7", "NV", dr1("CMD1_E") & "")
        cExecute.sqlParameter_Value("@P8", "NV", dr1("CMD2_T") & "")
        cExecute.sqlParameter_Value("@P9", "NV", dr1("CMD2_E") & "")
        cExecute.sqlParameter_Value("@P10", "NV", dr1("CMD3_T") & "")
        cExecute.sqlParameter_Value("@P11", "NV", dr1("CMD3_E") & "")
        cExecute.sqlParameter_Value("@P12", "NV", dr1("CMD4_T") & "")
        cExecute.sqlParameter_Value("@P13", "NV", dr1("CMD4_E") & "")
        cExecute.sqlParameter_Value("@P14", "NV", dr1("CMD5_T") & "")
        cExecute.sqlParameter_Value("@P15", "NV", dr1("CMD5_E") & "")
        cExecute.sqlParameter_Value("@p16", "NV", dr1("CMD6_T") & "")
        cExecute.sqlParameter_Value("@P17", "NV", dr1("CMD6_E") & "")

        cExecute.sqlParameter_Value("@P18", "NV", dr1("PositionT") & "")
        cExecute.sqlParameter_Value("@P19", "NV", dr1("PositionE") & "")
        cExecute.sqlParameter_Value("@P20", "NV", dr1("CompanyID") & "")

        cExecute.sqlParameter_Value("@P21", "NV", dr1("CompanyNameT") & "")
        cExecute.sqlParameter_Value("@P22", "NV", dr1("CompanyNameE") & "")
        cExecute.sqlParameter_Value("@P23", "NV", dr1("IdentityID") & "")

        cExecute.sqlParameter_Value("@P24", "NV", dr1("CurrentAddress") & "")
        cExecute.sqlParameter_Value("@P25", "NV", dr1("CurrentBuilding") & "")
        cExecute.sqlParameter_Value("@P26", "NV", dr1("CurrentSoi") & "")
        cExecute.sqlParameter_Value("@P27", "NV", dr1("CurrentRoad") & "")
        cExecute.sqlParameter_Value("@P28", "NV", dr1("CurrentDistrictT") & "")
        cExecute.sqlParameter_Value("@P29", "NV", dr1("CurrentAmphurT") & "")
        cExecute.sqlParameter_Value("@P30", "NV", dr1("CurrentProvinceT") & "")
        cExecute.sqlParameter_Value("@P31", "NV", dr1("CurrentPostID") & "")
        cExecute.sqlParameter_Value("@P32", "NV", dr1("CurrentTel") & "")
        cExecute.sqlParameter_Value("@P33", "NV", dr1("CompanyAddressT") & "")
        cExecute.sqlParameter_Value("@P34", "NV", dr1("AccountNO") & "")
        cExecute.sqlParameter_Value("@P35", "NV", dr1("TaxCom") & "")
        cExecute.sqlParameter_Value("@P36", "NV", dr1("EntityID") & "")
        cExecute.sqlParameter_Value("@P37", "NV", dr1("TaxID") & "")

        ' Flag, date, group and picture values check for DBNull explicitly and bind DBNull.Value,
        ' so a missing value stays NULL in the table instead of becoming an empty string.
        If IsDBNull(dr1("ChkNation")) Then
            cExecute.sqlParameter_Value("@P38", "B", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P38", "B", dr1("ChkNation"))
        End If

        cExecute.sqlParameter_Value("@P39", "NV", dr1("Company_Code") & "")
        If IsDBNull(dr1("BirthDate")) Then
            cExecute.sqlParameter_Value("@P40", "NV", DBNull.Value)
        Else
            ' Non-null dates go through ConvertDateF before binding; BirthDate, MateBirth and
            ' startdate all take this same path.
            cExecute.sqlParameter_Value("@P40", "NV", ConvertDateF(dr1("BirthDate")))
        End If
        If IsDBNull(dr1("ResignStatus")) Then
            cExecute.sqlParameter_Value("@P41", "B", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P41", "B", dr1("ResignStatus"))
        End If
        cExecute.sqlParameter_Value("@P42", "NV", dr1("MateIdentity") & "")
        cExecute.sqlParameter_Value("@P43", "NV", dr1("MateInitial") & "")
        cExecute.sqlParameter_Value("@P44", "NV", dr1("MateFname") & "")
        cExecute.sqlParameter_Value("@P45", "NV", dr1("MateLname") & "")
        If IsDBNull(dr1("MateBirth")) Then
            cExecute.sqlParameter_Value("@P46", "NV", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P46", "NV", ConvertDateF(dr1("MateBirth")))
        End If
        ' Values like these are bound raw, with neither the "" concatenation nor a DBNull check,
        ' so whatever the row holds, DBNull included, is handed to the parameter unchanged.
        cExecute.sqlParameter_Value("@P47", "C", dr1("WorkSpouseID"))
        cExecute.sqlParameter_Value("@P48", "C", dr1("SpouseTaxTypeID"))
        cExecute.sqlParameter_Value("@P49", "NV", dr1("SPFatherID") & "")
        cExecute.sqlParameter_Value("@P50", "NV", dr1("SPMatherID") & "")
        cExecute.sqlParameter_Value("@P51", "NM", dr1("MaritalID"))

        cExecute.sqlParameter_Value("@P52", "NM", dr1("ChildStudy"))
        cExecute.sqlParameter_Value("@P53", "NM", dr1("ChildNOStudy"))
        cExecute.sqlParameter_Value("@P54", "NV", dr1("FatherIden") & "")
        cExecute.sqlParameter_Value("@P55", "NV", dr1("MotherIden") & "")
        cExecute.sqlParameter_Value("@P56", "NV", dr1("PWD"))
        cExecute.sqlParameter_Value("@P57", "NV", dr1("ChkDeletePerson"))
        ' With updatepassword True, both encrypted password columns get the row's Pws. With False,
        ' PwsTmpNew gets pwsweb instead, so the two columns can end up holding different
        ' passwords.
        If updatepassword Then
            cExecute.sqlParameter_Value("@P58", "C", dr1("Pws"))
            cExecute.sqlParameter_Value("@P59", "C", dr1("Pws"))
        Else

            cExecute.sqlParameter_Value("@P58", "C", dr1("Pws"))
            cExecute.sqlParameter_Value("@P59", "C", pwsweb)
        End If

        If IsDBNull(dr1("ID_GroupUser")) Then
            cExecute.sqlParameter_Value("@P60", "NM", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P60", "NM", dr1("ID_GroupUser"))
        End If
        cExecute.sqlParameter_Value("@P61", "NV", dr1("EmpTypeNameT") & "")
        cExecute.sqlParameter_Value("@P62", "NV", dr1("EmpTypeNameE") & "")
        cExecute.sqlParameter_Value("@P63", "C", dr1("TypeProcessSalary"))
        cExecute.sqlParameter_Value("@P64", "NV", dr1("BankNameT") & "")
        cExecute.sqlParameter_Value("@P65", "NV", dr1("BankNameE") & "")
        cExecute.sqlParameter_Value("@P66", "NV", dr1("BankName") & "")
        If IsDBNull(dr1("Personpic")) Then
            cExecute.sqlParameter_Value("@P67", "IM", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P67", "IM", dr1("Personpic"))
        End If
        ' StatusEncript is set to 1 on every update, whatever the row contains.
        cExecute.sqlParameter_Value("@P68", "B", 1)
        cExecute.sqlParameter_Value("@P69", "NV", dr1("IdenStu1") & "")
        cExecute.sqlParameter_Value("@P70", "NV", dr1("IdenStu2") & "")
        cExecute.sqlParameter_Value("@P71", "NV", dr1("IdenStu3") & "")
        cExecute.sqlParameter_Value("@P72", "NV", dr1("IdenNStu1") & "")
        cExecute.sqlParameter_Value("@P73", "NV", dr1("IdenNStu2") & "")
        cExecute.sqlParameter_Value("@P74", "NV", dr1("IdenNStu3") & "")
        If IsDBNull(dr1("startdate")) Then
            cExecute.sqlParameter_Value("@P75", "NV", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@P75", "NV", ConvertDateF(dr1("startdate")))
        End If
        cExecute.sqlParameter_Value("@P76", "NV", dr1("Email") & "")
        ' Salary is bound in plain form; the statement encrypts it into the Salary column.
        cExecute.sqlParameter_Value("@P77", "NV", dr1("Salary"))
        ' The WHERE key comes from the same PersonId as the first marker; if no EN_SlipUser row
        ' has that PersonID, the statement updates nothing.
        cExecute.sqlParameter_Value("@P78", "NM", dr1("PersonId") & "")
        Dim ex2 As Exception
        Try
            ' Any exception from the update is caught and shown together with the person's code.
            ' It is not rethrown, so the sub returns normally and the caller gets no signal that
            ' this record failed.
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            ex2 = ex
            MsgBox(" error at personcode " & dr1("PersonCode") & vbNewLine & ex2.Message)
        End Try

    End Sub

    ' The parameterless Updatedata's code is not in this source.
    Sub Updatedata()
    End Sub
End Class
