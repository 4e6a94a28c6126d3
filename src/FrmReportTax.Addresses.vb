' Looks up the address details that the tax and social-security reports print, and hands every
' value back through ByRef parameters. getAddressTax reads one row of PRM_BranchTaxadd, and
' getAddressTaxmain reads the company record from COM_Company joined to its district, amphur and
' province lookup tables. getAddress first makes sure the company has a head-office PRM_BranchSSF
' row with ID '000000', then builds one address line for the requested branch. All three use the
' form's shared ds, da, sqlStr and CompanyID, and choose Thai or English columns from rdoThai.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Shared.ConnectionInfo
Imports Microsoft.VisualBasic
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Language switch read by all three methods: when checked, the Thai name and place-name
    ''' columns and the Thai address labels are used, otherwise the English ones.
    ''' </summary>
    Friend WithEvents rdoThai As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Separate adapter and data set used only by getAddress, so its BranchSSF table is kept apart
    ''' from the tables held in ds.
    ''' </summary>
    Dim daAddress As New Mydata(adoConn)
    Dim dsAddress As New DataSet
   
    ''' <summary>
    ''' getAddress has a ByRef parameter with this same name, which shadows this field, so the flag
    ''' it sets goes to the caller's variable and not to this field.
    ''' </summary>
    Private PRM_BranchSSF As Boolean
    ''' <summary>
    ''' Fetches the tax branch whose BranchTaxaddID matches the given ID for the current company;
    ''' doubling single quotes keeps an ID such as O'Neil from ending the SQL literal early.
    ''' </summary>
    Public Sub getAddressTax(ByVal BranchTaxID As String, ByRef BranchTaxaddName As String, ByRef BranchAdd As String, ByRef Branchsoi As String, ByRef BranchRoad As String, ByRef BranchDistric As String, ByRef BranchAmphur As String, _
   ByRef BranchProv As String, ByRef BranchTel As String, ByRef BranchZipcode As String)
        ' ตารางที่อยู่
        sqlStr = " SELECT * FROM   PRM_BranchTaxadd where CompanyID = " & CompanyID & _
        "  and BranchTaxaddID = '" & Replace(BranchTaxID, "'", "''") & "'"

        ' Clearing before the refill stops rows from an earlier call from piling up in the table;
        ' the empty Catch covers the first call, when ds has no BranchTax table yet.
        Try
            ds.Tables("BranchTax").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "BranchTax")
        ' Only the branch name has Thai and English columns here; every other field below reads
        ' the same column whatever the language.
        If rdoThai.Checked = True Then
            Try
                BranchTaxaddName = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddNameT")
            Catch ex As Exception
                BranchTaxaddName = ""
            End Try
        Else
            Try
                BranchTaxaddName = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddNameE")
            Catch ex As Exception
                BranchTaxaddName = ""
            End Try
        End If

        ' Each field is read in its own Try, so a DBNull that cannot become a String blanks only
        ' that field; if no row matched, Rows(0) fails in every block and all outputs come back as
        ' "".
        Try
            BranchAdd = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddAdd")
        Catch ex As Exception
            BranchAdd = ""
        End Try
        Try
            Branchsoi = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddSoi")
        Catch ex As Exception
            Branchsoi = ""
        End Try
        Try
            BranchRoad = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddStreet")
        Catch ex As Exception
            BranchRoad = ""
        End Try
        Try
            BranchDistric = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddDistrict")
        Catch ex As Exception
            BranchDistric = ""
        End Try
        Try
            BranchAmphur = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddAmphur")
        Catch ex As Exception
            BranchAmphur = ""
        End Try

        Try
            BranchProv = ds.Tables("BranchTax").Rows(0).Item("BranchTaxaddProv")
        Catch ex As Exception
            BranchProv = ""
        End Try
        Try
            BranchTel = ds.Tables("BranchTax").Rows(0).Item("Tel")
        Catch ex As Exception
            BranchTel = ""
        End Try
        Try
            BranchZipcode = ds.Tables("BranchTax").Rows(0).Item("ZipCode")
        Catch ex As Exception
            BranchZipcode = ""
        End Try

    End Sub
    ''' <summary>
    ''' Same output set as getAddressTax, but the values come from the current company's own record
    ''' instead of a tax-branch row.
    ''' </summary>
    Public Sub getAddressTaxmain(ByVal BranchTaxID As String, ByRef BranchTaxaddName As String, ByRef BranchAdd As String, ByRef Branchsoi As String, ByRef BranchRoad As String, ByRef BranchDistric As String, ByRef BranchAmphur As String, _
   ByRef BranchProv As String, ByRef BranchTel As String, ByRef BranchZipcode As String)
        ' ตารางที่อยู่
        sqlStr = " SELECT * FROM   COM_Company LEFT OUTER JOIN  PNM_District ON COM_Company.Company_District = PNM_District.DistrictID LEFT OUTER JOIN  PNM_Amphur ON COM_Company.Company_Amphur = PNM_Amphur.AmphurID LEFT OUTER JOIN   PNM_Province ON COM_Company.Company_Province = PNM_Province.ProvID where ID_Company = " & CompanyID & ""

        ' Same clear-then-refill step as in getAddressTax, on a separate BranchTaxMain table so
        ' both lookups can sit in ds side by side.
        Try
            ds.Tables("BranchTaxMain").Clear()
        Catch ex As Exception
        End Try

        ' Because the lookups are LEFT OUTER JOINs, the company row still comes back when a
        ' district, amphur or province code has no match; those name columns are then DBNull and
        ' fall to "" in their Catch blocks.
        da.GetDataset(ds, sqlStr, "BranchTaxMain")
        ' The two branches differ only in the name, district, amphur and province columns (T
        ' versus E); address, soi, street, tel and postal code are read from the same columns in
        ' both.
        If rdoThai.Checked = True Then
            Try
                BranchTaxaddName = ds.Tables("BranchTaxMain").Rows(0).Item("Company_NameT")
            Catch ex As Exception
                BranchTaxaddName = ""
            End Try
            Try
                BranchAdd = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Add")
            Catch ex As Exception
                BranchAdd = ""
            End Try
            Try
                Branchsoi = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Soi")
            Catch ex As Exception
                Branchsoi = ""
            End Try
            Try
                BranchRoad = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Stree")
            Catch ex As Exception
                BranchRoad = ""
            End Try
            Try
                BranchDistric = ds.Tables("BranchTaxMain").Rows(0).Item("DistrictT")
            Catch ex As Exception
                BranchDistric = ""
            End Try
            Try
                BranchAmphur = ds.Tables("BranchTaxMain").Rows(0).Item("AmphurT")
            Catch ex As Exception
                BranchAmphur = ""
            End Try

            Try
                BranchProv = ds.Tables("BranchTaxMain").Rows(0).Item("ProveNameT")
            Catch ex As Exception
                BranchProv = ""
            End Try
            Try
                BranchTel = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Tel")
            Catch ex As Exception
                BranchTel = ""
            End Try
            Try
                BranchZipcode = ds.Tables("BranchTaxMain").Rows(0).Item("Company_PostalCode")
            Catch ex As Exception
                BranchZipcode = ""
            End Try

        Else
            Try
                BranchTaxaddName = ds.Tables("BranchTaxMain").Rows(0).Item("Company_NameE")
            Catch ex As Exception
                BranchTaxaddName = ""
            End Try
            Try
                BranchAdd = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Add")
            Catch ex As Exception
                BranchAdd = ""
            End Try
            Try
                Branchsoi = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Soi")
            Catch ex As Exception
                Branchsoi = ""
            End Try
            Try
                BranchRoad = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Stree")
            Catch ex As Exception
                BranchRoad = ""
            End Try
            Try
                BranchDistric = ds.Tables("BranchTaxMain").Rows(0).Item("DistrictE")
            Catch ex As Exception
                BranchDistric = ""
            End Try
            Try
                BranchAmphur = ds.Tables("BranchTaxMain").Rows(0).Item("AmphurE")
            Catch ex As Exception
                BranchAmphur = ""
            End Try
            Try
                BranchProv = ds.Tables("BranchTaxMain").Rows(0).Item("ProveNameE")
            Catch ex As Exception
                BranchProv = ""
            End Try

            Try
                BranchTel = ds.Tables("BranchTaxMain").Rows(0).Item("Company_Tel")
            Catch ex As Exception
                BranchTel = ""
            End Try
            Try
                BranchZipcode = ds.Tables("BranchTaxMain").Rows(0).Item("Company_PostalCode")
            Catch ex As Exception
                BranchZipcode = ""
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Fills the social-security branch address for TmpSocialNo and sets PRM_BranchSSF to True when
    ''' the head-office row has an address, or to False otherwise.
    ''' </summary>
    Public Sub getAddress(ByVal TmpSocialNo As String, ByRef PRM_BranchSSF As Boolean, ByRef Addr As String, ByRef Zipcode As String, ByRef Tel As String, ByRef Fax As String, ByRef BranchSSFName As String)
        ' ตาราง ประกันสังคม
        Dim row_Address() As DataRow
        Dim row_AddressMain() As DataRow

        ' '000000' is the branch ID this code treats as the head office.
        sqlStr = " SELECT * FROM   PRM_BranchSSF where CompanyID = " & CompanyID & " and BranchSSFID = '000000'"

        Try
            ds.Tables("BranchSSFMain").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "BranchSSFMain")
        ' When the company has no head-office row, one is inserted with only its ID, a Thai name
        ' and CompanyID, and committed through connExecute before the full reload below reads it.
        If ds.Tables("BranchSSFMain").Rows.Count() = 0 Then
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Insert Into PRM_BranchSSF(BranchSSFID,BranchSSFNameT,CompanyID) Values ('000000','สำนักงานใหญ่'," & CompanyID & "  ) "
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        End If


        ' Loads every branch of the company at once, so both the head office and the requested
        ' branch can be picked out of dsAddress with Select and no second query.
        sqlStr = " SELECT * FROM   PRM_BranchSSF where CompanyID = " & CompanyID

        Try
            dsAddress.Tables("BranchSSF").Clear()
        Catch ex As Exception
        End Try
        daAddress.GetDataset(dsAddress, sqlStr, "BranchSSF")

        row_AddressMain = dsAddress.Tables("BranchSSF").Select("BranchSSFID='000000'")

        ' The output parameters are filled only when the head-office row exists and its
        ' BranchSSFAdd is not null; otherwise only the flag is set to False, and Addr, Zipcode,
        ' Tel, Fax and BranchSSFName keep the values the caller passed in.
        If row_AddressMain.Length > 0 And Not IsDBNull(row_AddressMain(0)("BranchSSFAdd")) Then
            row_Address = dsAddress.Tables("BranchSSF").Select("BranchSSFID='" & TmpSocialNo & "'")


            If rdoThai.Checked = False Then

                ' The English address is the six parts joined by plain spaces, with two spaces
                ' before district, amphur and province, and no place-type labels.
                Addr = row_Address(0)("BranchSSFAdd") & " " & row_Address(0)("BranchSSFSoi") & " " & row_Address(0)("BranchSSFStreet") & "  " & row_Address(0)("BranchSSFDistrict") & "  " & row_Address(0)("BranchSSFAmphur") & "  " & row_Address(0)("BranchSSFProv")
                Try
                    BranchSSFName = row_Address(0)("BranchSSFNameE")
                Catch ex As Exception
                    BranchSSFName = ""
                End Try

            Else
                ' The Thai address puts Thai labels for subdistrict, district and province in
                ' front of those three parts, so it is longer than the English form built from the
                ' same columns.
                Addr = row_Address(0)("BranchSSFAdd") & " " & row_Address(0)("BranchSSFSoi") & " " & row_Address(0)("BranchSSFStreet") & " แขวง/ตำบล  " & row_Address(0)("BranchSSFDistrict") & " เขต/อำเภอ  " & row_Address(0)("BranchSSFAmphur") & " จังหวัด " & row_Address(0)("BranchSSFProv")

                Try
                    BranchSSFName = row_Address(0)("BranchSSFNameT")
                Catch ex As Exception
                    BranchSSFName = ""
                End Try

            End If
            ' Zip code, phone and fax do not depend on the language, and each falls back to "" on
            ' its own when its value cannot be read as a String.
            Try
                Zipcode = row_Address(0)("ZipCode")
            Catch ex As Exception
                Zipcode = ""
            End Try
            Try
                Tel = row_Address(0)("Tel")
            Catch ex As Exception
                Tel = ""
            End Try
            Try
                Fax = row_Address(0)("Fax")
            Catch ex As Exception
                Fax = ""
            End Try

            ' Tells the caller that the strings above were filled from the requested branch row.
            PRM_BranchSSF = True

        Else
            PRM_BranchSSF = False


        End If


    End Sub

End Class
