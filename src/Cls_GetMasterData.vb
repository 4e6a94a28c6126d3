' Loads lookup and master tables from a database into a DataSet the caller supplies. Every method
' follows the same pattern. It first empties its target table in the DataSet, and an empty Catch
' absorbs any exception so a table that does not exist yet is no error. It then passes the
' DataSet, a SELECT statement and the target table name to the GetDataset member of the late-bound
' daName object. The class-level sql field is overwritten just before each use, so between calls
' only the rows left in the caller's DataSet carry over. Option Compare Text makes string
' comparisons written in this file case-insensitive.
Option Compare Text

''' <summary>
''' Holds no connection of its own. Each method relies on the caller to pass both the target DataSet
''' and an object with a GetDataset(DataSet, String, String) member. Because daName is typed Object,
''' that member is resolved at run time through late binding, which Visual Basic permits only with
''' Option Strict Off.
''' </summary>
Public Class Cls_GetMasterData
    ''' <summary>
    ''' Scratch holder for the query text. Each method assigns it immediately before its GetDataset
    ''' call, so after any call it just holds the last query issued. GetData leaves it untouched
    ''' because its parameter of the same name shadows it.
    ''' </summary>
    Dim sql As String

    ''' <summary>
    ''' Runs a query the caller builds into the single table named Master. Every caller of GetData
    ''' shares that one table, and each call clears the rows the previous call loaded. Unlike the
    ''' later methods, it does not call FileSystem.Reset.
    ''' </summary>
    Public Function GetData(ByVal dsName As DataSet, ByVal daName As Object, ByVal sql As String) As DataSet
        Try
            ' Tables(name) returns Nothing when the DataSet has no table of that name, so on a
            ' first call Clear throws a NullReferenceException, which the empty Catch absorbs.
            ' When the table exists, Clear removes its rows but keeps its columns.
            dsName.Tables("Master").Clear()
        Catch ex As Exception
        End Try
        ' The member is looked up by name at run time. If daName has no matching GetDataset, the
        ' call fails here, and unlike the Clear failure above, that exception is not caught and
        ' reaches the caller.
        daName.GetDataset(dsName, sql, "Master")
        ' Returns the same DataSet object the caller passed in, since ByVal copies only the
        ' reference, so callers can ignore the result and read dsName directly.
        Return dsName
    End Function
    ''' <summary>
    ''' Loads WFM_Year into the WelfareYear table. GetWelfareYear fills the same table name from
    ''' PNM_WelfareYear, so whichever of the two runs second first clears the rows the other one
    ''' loaded.
    ''' </summary>
    Public Function GetWFYear(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("WelfareYear").Clear()

        Catch ex As Exception
        End Try


        ' Has no Order By, so row order is whatever the database returns. The same holds for the
        ' other unsorted queries up to GettblLabel.
        sql = "select * from WFM_Year"
        daName.GetDataset(dsName, sql, "WelfareYear")
        Return dsName

    End Function
#Region "Evaluate"
    ''' <summary>
    ''' From here on, each method also calls FileSystem.Reset. That call closes every file opened
    ''' through the Visual Basic FileOpen functions anywhere in the program, not only files tied to
    ''' this class.
    ''' </summary>
    Public Function GetSkillAdvance(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("SkillAdvance").Clear()
            ' Reset sits inside the Try after Clear, so it runs only when the table already
            ' existed. On a first load, Clear throws and Reset is skipped.
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from RE_SkillSpecifition"
        ' The DataSet table is named SkillAdvance while the source is RE_SkillSpecifition, so
        ' callers must read the rows under the DataSet name, not the database name.
        daName.GetDataset(dsName, sql, "SkillAdvance")
        Return dsName
    End Function
    ''' <summary>
    ''' Same clear-then-load pattern, filling the SkillCom table from RE_SkillComputer.
    ''' </summary>
    Public Function GetSkillCom(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("SkillCom").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from RE_SkillComputer"
        daName.GetDataset(dsName, sql, "SkillCom")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills TrainingType from PNM_TrainingType, unsorted.
    ''' </summary>
    Public Function GetTrainingType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("TrainingType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_TrainingType"
        daName.GetDataset(dsName, sql, "TrainingType")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills JG from PNM_JG, unsorted.
    ''' </summary>
    Public Function GetJG(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("JG").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_JG"
        daName.GetDataset(dsName, sql, "JG")
        Return dsName
    End Function
#End Region


    ''' <summary>
    ''' Fills tblLabel from ADM_tblLabel. The DataSet name drops only the database prefix, and so do
    ''' most of the later table names.
    ''' </summary>
    Public Function GettblLabel(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("tblLabel").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from ADM_tblLabel"
        daName.GetDataset(dsName, sql, "tblLabel")
        Return dsName
    End Function
#Region "PNM_ เริ่มตรงนี้"
    ''' <summary>
    ''' Reads from PNT_Behave, not a PNM table, into the Behave table, which is separate from the
    ''' BehaveDetail and BehaveType tables loaded further down.
    ''' </summary>
    Public Function GetBehave1(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Behave").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNT_Behave"
        daName.GetDataset(dsName, sql, "Behave")
        Return dsName
    End Function
    Public Function GetMemoType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("MemoType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' Sorting by the ID column keeps row order the same across reloads, unlike the unsorted
        ' queries above. Every remaining method sorts by an ID or code column.
        sql = "select * from PNM_MemoType Order By MemoTypeID"
        daName.GetDataset(dsName, sql, "MemoType")
        Return dsName
    End Function
    Public Function GetResignType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("ResignType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_ResignType Order By ResignTypeID"
        daName.GetDataset(dsName, sql, "ResignType")
        Return dsName
    End Function
    ''' <summary>
    ''' Writes to the same WelfareYear table as GetWFYear but from PNM_WelfareYear, so after both
    ''' calls only the rows of the later call remain.
    ''' </summary>
    Public Function GetWelfareYear(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("WelfareYear").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' Sorted by WelfareYearID, whereas GetWFYear's query on WFM_Year has no ordering.
        sql = "select * from PNM_WelfareYear Order By WelfareYearID"
        daName.GetDataset(dsName, sql, "WelfareYear")
        Return dsName
    End Function

    Public Function GetProperty(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Property").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' Sorted by PropertyID, so row order follows the ID values.
        sql = "select * from PNM_Property Order By PropertyID"
        daName.GetDataset(dsName, sql, "Property")
        Return dsName
    End Function
    Public Function GetWelfareType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("WelfareType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_WelfareType Order By WelfareTypeID"
        daName.GetDataset(dsName, sql, "WelfareType")
        Return dsName
    End Function

    Public Function GetBodyPart(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BodyPart").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' The sort column is PartID, not BodyPartID, so the column name does not follow the table
        ' name here.
        sql = "select * from PNM_BodyPart Order By PartID"
        daName.GetDataset(dsName, sql, "BodyPart")
        Return dsName
    End Function
    Public Function GetAccType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("AccType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_AccType Order By AccTypeID"
        daName.GetDataset(dsName, sql, "AccType")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills BehaveDetail and BehaveType (next method) as separate tables, each cleared on its own,
    ''' so reloading one leaves the other intact.
    ''' </summary>
    Public Function GetBehaveDetail(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BehaveDetail").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_BehaveDetail Order By BehaveDetailID"
        daName.GetDataset(dsName, sql, "BehaveDetail")
        Return dsName
    End Function
    Public Function GetBehaveType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BehaveType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_BehaveType Order By BehaveTypeID"
        daName.GetDataset(dsName, sql, "BehaveType")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills HealthType, sorted by HealthTypeID. HealthResult below uses the same pattern.
    ''' </summary>
    Public Function GetHealthType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("HealthType").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_HealthType Order By HealthTypeID"
        daName.GetDataset(dsName, sql, "HealthType")
        Return dsName
    End Function
    Public Function GetHealthResult(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("HealthResult").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_HealthResult Order By HealthResultID"
        daName.GetDataset(dsName, sql, "HealthResult")
        Return dsName
    End Function
    ''' <summary>
    ''' Reads PNT_Person into Person, sorted by PersonID. PersonDetail below reads PNT_PersonDetail
    ''' into its own table.
    ''' </summary>
    Public Function GetPerson(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Person").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNT_Person Order By PersonID"
        daName.GetDataset(dsName, sql, "Person")
        Return dsName
    End Function
    Public Function GetPersonDetail(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PersonDetail").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNT_PersonDetail Order By PersonDetailID"
        ' getDataset with a lower-case g binds to the same member as GetDataset, because Visual
        ' Basic name lookup, late-bound lookup included, ignores case. Every later method uses
        ' this spelling.
        daName.getDataset(dsName, sql, "PersonDetail")
        Return dsName
    End Function

    Public Function GetMilitary(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Military").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Military Order By MilitaryID"
        daName.getDataset(dsName, sql, "Military")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills Marital from PNM_Marital, sorted by MaritalID. Religion, Citizen and Blood below
    ''' follow the same pattern.
    ''' </summary>
    Public Function GetMarital(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Marital").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Marital Order By MaritalID"
        daName.getDataset(dsName, sql, "Marital")
        Return dsName
    End Function
    Public Function GetReligion(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Religion").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Religion Order By ReligionID"
        daName.getDataset(dsName, sql, "Religion")
        Return dsName
    End Function
    Public Function GetCitizen(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Citizen").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Citizen Order By CitizenID"
        daName.getDataset(dsName, sql, "Citizen")
        Return dsName
    End Function
    Public Function GetBlood(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Blood").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Blood Order By BloodID"
        daName.getDataset(dsName, sql, "Blood")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills SkillLevel and Language (next method) as independent tables, each sorted by its own
    ''' ID.
    ''' </summary>
    Public Function GetSkillLevel(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("SkillLevel").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_SkillLevel Order By SkillLevelID"
        daName.getDataset(dsName, sql, "SkillLevel")
        Return dsName
    End Function
    Public Function GetLanguage(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Language").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Language Order By LanguageID"
        daName.getDataset(dsName, sql, "Language")
        Return dsName
    End Function
    Public Function GetSex(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Sex").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Sex Order By SexID"
        daName.getDataset(dsName, sql, "Sex")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills Occupation from PNM_Occupation. Major, Degree and Institute below use the same
    ''' pattern.
    ''' </summary>
    Public Function GetOccupation(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Occupation").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Occupation Order By OccupationID"
        daName.getDataset(dsName, sql, "Occupation")
        Return dsName
    End Function
    Public Function GetMajor(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Major").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Major Order By MajorID"
        daName.getDataset(dsName, sql, "Major")
        Return dsName
    End Function
    Public Function GetDegree(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Degree").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Degree Order By DegreeID"
        daName.getDataset(dsName, sql, "Degree")
        Return dsName
    End Function
    Public Function GetInstitute(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Institute").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Institute Order By InstituteID"
        daName.getDataset(dsName, sql, "Institute")
        Return dsName
    End Function
    Public Function GetMedal(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Medal").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Medal Order By MedalID"
        daName.getDataset(dsName, sql, "Medal")
        Return dsName
    End Function
    ''' <summary>
    ''' The DataSet table is named Bure, shorter than the source PNM_Bureaucrat, and the sort column
    ''' is BureID.
    ''' </summary>
    Public Function GetBure(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Bure").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Bureaucrat Order By BureID"
        daName.getDataset(dsName, sql, "Bure")
        Return dsName
    End Function
    ''' <summary>
    ''' Province, Amphur and District are loaded by three separate methods. Each clears only its own
    ''' table, so reloading one leaves the other two as they were.
    ''' </summary>
    Public Function GetProvince(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Province").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' Sorted by ProvID, not ProvinceID.
        sql = "select * from PNM_Province Order By ProvID"
        daName.getDataset(dsName, sql, "Province")
        Return dsName
    End Function
    Public Function GetAmphur(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Amphur").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Amphur Order By AmphurID"
        daName.getDataset(dsName, sql, "Amphur")
        Return dsName
    End Function
    Public Function GetDistrict(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("District").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_District Order By DistrictID"
        daName.getDataset(dsName, sql, "District")
        Return dsName
    End Function
    ''' <summary>
    ''' The DataSet table is Nation, while the source is PNM_Nationality, sorted by NationalityID.
    ''' </summary>
    Public Function GetNation(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Nation").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Nationality Order By NationalityID"
        daName.getDataset(dsName, sql, "Nation")
        Return dsName
    End Function
    ''' <summary>
    ''' Loads only the ID and a combined code-and-name text for each Cmb1 row into Cmb1_Code.
    ''' GetCmb1 loads the full rows into the separate Cmb1 table, so both can be held at once.
    ''' </summary>
    Public Function GetCmb1_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb1_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' For a row with cmb1code "01" and cmb1namet "Alpha", the result is "01 Alpha". A null
        ' code turns into '' and gives " Alpha" with a leading space. Under SQL Server's default
        ' null-concatenation setting, a null cmb1namet makes the whole value null. The alias
        ' reuses the name cmb1namet, so the loaded column holds the combined text, not the bare
        ' name.
        sql = "select Cmb1id , isnull(cmb1code,'') + ' ' + cmb1namet as cmb1namet from PNM_Cmb1 Order By Cmb1Code"
        daName.getDataset(dsName, sql, "Cmb1_Code")
        Return dsName
    End Function
    Public Function GetCmb1(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb1").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        ' Sorted by Cmb1Code, like the Cmb1_Code query, so both tables list entries in the same
        ' order.
        sql = "select * from PNM_Cmb1 Order By Cmb1Code"
        daName.getDataset(dsName, sql, "Cmb1")
        Return dsName
    End Function
    ''' <summary>
    ''' Same pattern as GetCmb1_Code for PNM_Cmb2: ID plus code-prefixed name, loaded into
    ''' Cmb2_Code.
    ''' </summary>
    Public Function GetCmb2_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb2_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select Cmb2id , isnull(cmb2code,'') + ' ' + cmb2namet as cmb2namet from PNM_Cmb2 Order By Cmb2Code"
        daName.getDataset(dsName, sql, "Cmb2_Code")
        Return dsName
    End Function
    ''' <summary>
    ''' Full PNM_Cmb2 rows, sorted by code to match Cmb2_Code.
    ''' </summary>
    Public Function GetCmb2(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb2").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Cmb2 Order By Cmb2Code"
        daName.getDataset(dsName, sql, "Cmb2")
        Return dsName
    End Function
    ''' <summary>
    ''' Code-prefixed names for PNM_Cmb3. A null code again leaves a leading space before the name.
    ''' </summary>
    Public Function GetCmb3_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb3_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select Cmb3id , isnull(cmb3code,'') + ' ' + cmb3namet as cmb3namet from PNM_Cmb3 Order By Cmb3Code"
        daName.getDataset(dsName, sql, "Cmb3_Code")
        Return dsName
    End Function
    Public Function GetCmb3(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb3").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Cmb3 Order By Cmb3Code"
        daName.getDataset(dsName, sql, "Cmb3")
        Return dsName
    End Function
    ''' <summary>
    ''' Code-prefixed names for PNM_Cmb4 go into Cmb4_Code, which GetCmb4 does not touch.
    ''' </summary>
    Public Function GetCmb4_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb4_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception
        End Try
        sql = "select Cmb4id , isnull(cmb4code,'') + ' ' + cmb4namet as cmb4namet from PNM_Cmb4 Order By Cmb4Code"
        daName.getDataset(dsName, sql, "Cmb4_Code")
        Return dsName
    End Function
    Public Function GetCmb4(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb4").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb4 Order By Cmb4Code"
        daName.getDataset(dsName, sql, "Cmb4")
        Return dsName
    End Function
    ''' <summary>
    ''' Code-prefixed names for PNM_Cmb5, sorted by Cmb5Code.
    ''' </summary>
    Public Function GetCmb5_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb5_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb5id , isnull(cmb5code,'') + ' ' + cmb5namet as cmb5namet from PNM_Cmb5 Order By Cmb5Code"
        daName.getDataset(dsName, sql, "Cmb5_Code")
        Return dsName
    End Function
    Public Function GetCmb5(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb5").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb5 Order By Cmb5Code"
        daName.getDataset(dsName, sql, "Cmb5")
        Return dsName
    End Function
    ''' <summary>
    ''' Code-prefixed names for PNM_Cmb6, the last of the numbered Cmb pairs.
    ''' </summary>
    Public Function GetCmb6_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb6_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb6id , isnull(cmb6code,'') + ' ' + cmb6namet as cmb6namet from PNM_Cmb6 Order By Cmb6Code"
        daName.getDataset(dsName, sql, "Cmb6_Code")
        Return dsName
    End Function
    Public Function GetCmb6(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb6").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb6 Order By Cmb6Code"
        daName.getDataset(dsName, sql, "Cmb6")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills Contract from PNM_Contract, sorted by ContractID.
    ''' </summary>
    Public Function GetContract(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Contract").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Contract Order By ContractID"
        daName.getDataset(dsName, sql, "Contract")
        Return dsName
    End Function
    ''' <summary>
    ''' Fills Initial from PNM_Initial, sorted by InitialID.
    ''' </summary>
    Public Function GetInitial(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Initial").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Initial Order By InitialID"
        daName.getDataset(dsName, sql, "Initial")
        Return dsName
    End Function

#End Region

    ''' <summary>
    ''' Applies the code-prefix pattern to PNM_Position. The combined text is aliased as
    ''' Positionnamet, so it replaces the plain name in Position_Code.
    ''' </summary>
    Public Function GetPosition_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Position_Code").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        ' A position with code "A1" and name "Clerk" comes out as "A1 Clerk", ordered by
        ' PositionCode.
        sql = "select Positionid , isnull(Positioncode,'') + ' ' + Positionnamet as Positionnamet from PNM_Position Order By PositionCode"
        daName.getDataset(dsName, sql, "Position_Code")
        Return dsName
    End Function
    Public Function GetPosition(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Position").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        ' Full PNM_Position rows go into Position, sorted by the same code column as
        ' Position_Code.
        sql = "select * from PNM_Position Order By PositionCode"
        daName.getDataset(dsName, sql, "Position")
        Return dsName
    End Function
    Public Function GetLevel(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Level").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        ' Fills Level from PNM_Level, sorted by LevelID.
        sql = "select * from PNM_Level Order By LevelID"
        daName.getDataset(dsName, sql, "Level")
        Return dsName
    End Function
    Public Function GetEmpType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("EmpType").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        ' Sorted by the code column, not an ID, so row order follows EmpTypeCOde values.
        sql = "select * from PNM_EmpType Order By EmpTypeCOde"
        daName.getDataset(dsName, sql, "EmpType")
        Return dsName
    End Function
    Public Function GetHospital(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Hospital").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        ' Fills Hospital from PNM_Hospital, sorted by HospitalCode. Like every other method, it
        ' returns the caller's own DataSet.
        sql = "select * from PNM_Hospital Order By HospitalCode"
        daName.getDataset(dsName, sql, "Hospital")
        Return dsName
    End Function
End Class
