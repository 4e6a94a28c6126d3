' Copies one person record from the row held in dr1 into the EN_SlipUser table of the database
' reached through sqlweb, inside a single transaction. A 78-column parameterized insert is built
' and one parameter is bound per column, in column order. SQL Server's EncryptByPassPhrase
' encrypts three of the values on the server. The shared fields cExecute, cmdsqlStr and dr1 carry
' the command and the source row, so dr1 must already point at the row to copy. On failure the
' transaction is rolled back and a message box names the row's PersonCode instead of rethrowing.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Never rethrows, and a failed insert is reported only by message box, so the caller cannot
    ''' tell from this method whether the row was written.
    ''' </summary>
    Public Sub InsertDataAD()
        ' Each call builds a new connExecute, replacing whatever the shared cExecute field held
        ' before.
        cExecute = New connExecute(sqlweb)
        cExecute.cmdConnection()
        ' The transaction begins outside the Try, so an exception while connecting or beginning it
        ' escapes this method instead of reaching the rollback below.
        cExecute.BeginTransaction()
        Try
        ' Placeholders are positional, ten per line, and the encrypted ones sit at positions 58
        ' (PwsNew), 74 (PwsTmpNew) and 77 (Salary). Adding or removing a column means keeping the
        ' column list, this placeholder list and the parameter calls below in the same order and
        ' count.
        cmdsqlStr = " insert into   EN_SlipUser(PersonID,PersonCode,NameT,NameE,PWD2," & _
                    "CMD1_T,CMD1_E,CMD2_T,CMD2_E,CMD3_T,CMD3_E,CMD4_T,CMD4_E,CMD5_T,CMD5_E,CMD6_T," & _
                    "CMD6_E,PositionT,PositionE,CompanyID,CompanyNameT,CompanyNameE,IdentityID," & _
                    "CurrentAddress,CurrentBuilding,CurrentSoi,CurrentRoad,CurrentDistrictT,CurrentAmphurT," & _
                    "CurrentProvinceT,CurrentPostID,CurrentTel,CompanyAddressT,AccountNO,TaxCom," & _
                    "EntityID,TaxID,ChkNation,Company_Code,BirthDate,ResignStatus,MateIdentity," & _
                    "MateInitial,MateFname,MateLname,MateBirth,WorkSpouseID,SpouseTaxTypeID,SPFatherID" & _
                    ",SPMatherID,MaritalID,ChildStudy,ChildNOStudy,FatherIden,MotherIden,PWD,ChkDeletePerson," & _
                    "PwsNew,ID_GroupUser,EmpTypeNameT,EmpTypeNameE,TypeProcessSalary,BankNameT,BankNameE" & _
                    ",BankName,Personpic,StatusEncript,IdenStu1,IdenStu2,IdenStu3,IdenNStu1," & _
                    "IdenNStu2,IdenNStu3,PwsTmpNew,startdate,email,Salary,ActiveDirectoryPath ) values " & _
                    "(?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,?,?,?,?,EncryptByPassPhrase('<passphrase>',?),?,?," & _
                    "?,?,?,?,?,?,?,?,?,?," & _
                    "?,?,?,EncryptByPassPhrase('<passphrase>',?),?,?,EncryptByPassPhrase('<passphrase>',?),?) "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' Parameters P1 to P78 are added in exactly the order of the columns. Each value is read
        ' straight from dr1, with no null or type conversion done here.
        cExecute.sqlParameter_Value("@P1", "NM", dr1("PersonId"))
        cExecute.sqlParameter_Value("@P2", "NV", dr1("PersonCode"))
        cExecute.sqlParameter_Value("@P3", "NV", dr1("NameT"))
        cExecute.sqlParameter_Value("@P4", "NV", dr1("NameE"))
        cExecute.sqlParameter_Value("@P5", "NV", dr1("User2PWD"))
        cExecute.sqlParameter_Value("@P6", "NV", dr1("CMD1_T"))
        cExecute.sqlParameter_Value("@P7", "NV", dr1("CMD1_E"))
        cExecute.sqlParameter_Value("@P8", "NV", dr1("CMD2_T"))
        cExecute.sqlParameter_Value("@P9", "NV", dr1("CMD2_E"))
        cExecute.sqlParameter_Value("@P10", "NV", dr1("CMD3_T"))
        cExecute.sqlParameter_Value("@P11", "NV", dr1("CMD3_E"))
        cExecute.sqlParameter_Value("@P12", "NV", dr1("CMD4_T"))
        cExecute.sqlParameter_Value("@P13", "NV", dr1("CMD4_E"))
        cExecute.sqlParameter_Value("@P14", "NV", dr1("CMD5_T"))
        cExecute.sqlParameter_Value("@P15", "NV", dr1("CMD5_E"))
        cExecute.sqlParameter_Value("@p16", "NV", dr1("CMD6_T"))
        cExecute.sqlParameter_Value("@P17", "NV", dr1("CMD6_E"))
        cExecute.sqlParameter_Value("@P18", "NV", dr1("PositionT"))
        cExecute.sqlParameter_Value("@P19", "NV", dr1("PositionE"))
        cExecute.sqlParameter_Value("@P20", "NV", dr1("CompanyID"))
        cExecute.sqlParameter_Value("@P21", "NV", dr1("CompanyNameT"))
        cExecute.sqlParameter_Value("@P22", "NV", dr1("CompanyNameE"))
        cExecute.sqlParameter_Value("@P23", "NV", dr1("IdentityID"))
        cExecute.sqlParameter_Value("@P24", "NV", dr1("CurrentAddress"))
        cExecute.sqlParameter_Value("@P25", "NV", dr1("CurrentBuilding"))
        cExecute.sqlParameter_Value("@P26", "NV", dr1("CurrentSoi"))
        cExecute.sqlParameter_Value("@P27", "NV", dr1("CurrentRoad"))
        cExecute.sqlParameter_Value("@P28", "NV", dr1("CurrentDistrictT"))
        cExecute.sqlParameter_Value("@P29", "NV", dr1("CurrentAmphurT"))
        cExecute.sqlParameter_Value("@P30", "NV", dr1("CurrentProvinceT"))
        cExecute.sqlParameter_Value("@P31", "NV", dr1("CurrentPostID"))
        cExecute.sqlParameter_Value("@P32", "NV", dr1("CurrentTel"))
        cExecute.sqlParameter_Value("@P33", "NV", dr1("CompanyAddressT"))
        cExecute.sqlParameter_Value("@P34", "NV", dr1("AccountNO"))
        cExecute.sqlParameter_Value("@P35", "NV", dr1("TaxCom"))
        cExecute.sqlParameter_Value("@P36", "NV", dr1("EntityID"))
        cExecute.sqlParameter_Value("@P37", "NV", dr1("TaxID"))
        cExecute.sqlParameter_Value("@P38", "NV", dr1("ChkNation"))
        cExecute.sqlParameter_Value("@P39", "NV", dr1("Company_Code"))
        cExecute.sqlParameter_Value("@P40", "NV", dr1("BirthDate"))
        cExecute.sqlParameter_Value("@P41", "B", dr1("ResignStatus"))
        cExecute.sqlParameter_Value("@P42", "NV", dr1("MateIdentity"))
        cExecute.sqlParameter_Value("@P43", "NV", dr1("MateInitial"))
        cExecute.sqlParameter_Value("@P44", "NV", dr1("MateFname"))
        cExecute.sqlParameter_Value("@P45", "NV", dr1("MateLname"))
        cExecute.sqlParameter_Value("@P46", "NV", dr1("MateBirth"))
        cExecute.sqlParameter_Value("@P47", "C", dr1("WorkSpouseID"))
        cExecute.sqlParameter_Value("@P48", "C", dr1("SpouseTaxTypeID"))
        cExecute.sqlParameter_Value("@P49", "NV", dr1("SPFatherID"))
        cExecute.sqlParameter_Value("@P50", "NV", dr1("SPMatherID"))
        cExecute.sqlParameter_Value("@P51", "NM", dr1("MaritalID"))
        cExecute.sqlParameter_Value("@P52", "NM", dr1("ChildStudy"))
        cExecute.sqlParameter_Value("@P53", "NM", dr1("ChildNOStudy"))
        cExecute.sqlParameter_Value("@P54", "NV", dr1("FatherIden"))
        cExecute.sqlParameter_Value("@P55", "NV", dr1("MotherIden"))
        cExecute.sqlParameter_Value("@P56", "NV", dr1("PWD"))
        cExecute.sqlParameter_Value("@P57", "NV", dr1("ChkDeletePerson"))
        ' Pws from dr1 fills position 58, which the SQL encrypts into PwsNew, and the same source
        ' value is bound again at P74 for PwsTmpNew.
        cExecute.sqlParameter_Value("@P58", "C", dr1("Pws"))
        cExecute.sqlParameter_Value("@P59", "NM", dr1("ID_GroupUser"))

        cExecute.sqlParameter_Value("@P60", "NV", dr1("EmpTypeNameT"))
        cExecute.sqlParameter_Value("@P61", "NV", dr1("EmpTypeNameE"))

        cExecute.sqlParameter_Value("@P62", "C", dr1("TypeProcessSalary"))
        cExecute.sqlParameter_Value("@P63", "NV", dr1("BankNameT"))
        cExecute.sqlParameter_Value("@P64", "NV", dr1("BankNameE"))

        cExecute.sqlParameter_Value("@P65", "NV", dr1("BankName"))
        cExecute.sqlParameter_Value("@P66", "IM", dr1("Personpic"))
        ' StatusEncript is fixed at 1 instead of being read from dr1, so every row inserted here
        ' gets the same value.
        cExecute.sqlParameter_Value("@P67", "B", 1)
        cExecute.sqlParameter_Value("@P68", "NV", dr1("IdenStu1"))
        cExecute.sqlParameter_Value("@P69", "NV", dr1("IdenStu2"))
        cExecute.sqlParameter_Value("@P70", "NV", dr1("IdenStu3"))
        cExecute.sqlParameter_Value("@P71", "NV", dr1("IdenNStu1"))
        cExecute.sqlParameter_Value("@P72", "NV", dr1("IdenNStu2"))
        cExecute.sqlParameter_Value("@P73", "NV", dr1("IdenNStu3"))
        cExecute.sqlParameter_Value("@P74", "C", dr1("Pws"))
        cExecute.sqlParameter_Value("@P75", "NV", dr1("startdate"))
        cExecute.sqlParameter_Value("@P76", "NV", dr1("email"))
        ' Salary is bound as text at position 77, inside the last EncryptByPassPhrase, so it is
        ' stored encrypted, while ActiveDirectoryPath after it is stored as given.
        cExecute.sqlParameter_Value("@P77", "NV", dr1("Salary"))
        cExecute.sqlParameter_Value("@P78", "NV", dr1("ActiveDirectoryPath"))

        ' Transaction, ExecuteNonQuery and Commit run in this order after all 78 parameters are
        ' bound, and Commit is reached only if the insert did not throw.
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Catch ex As Exception
            ' Any exception from binding, executing or committing lands here, and the rollback is
            ' issued before the user is told which PersonCode failed.
            cExecute.Rollback()
            ' MsgBox is modal, so processing pauses until the user dismisses it, and the method
            ' then returns normally.
            MsgBox(" error at personcode " & dr1("PersonCode") & vbCrLf & ex.Message)
        End Try

    End Sub

End Class
