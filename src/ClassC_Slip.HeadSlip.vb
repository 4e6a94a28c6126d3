' Reads the PRT_ConfigPayrollReport row whose ReportID equals Reportid into the class-level
' dsConfigReportPR table, then copies that row into forty header slots of a fresh tmp_HeadSlip.
' Each slot gets a field list and two captions. Whether Column11FieldE is blank decides how each
' field list is joined from its Field and FieldE columns. sqlStr, dsConfigReportPR and
' tmp_HeadSlip are class fields written here, and getHead and then InsertHeadColumn are called
' last. Option Compare Text makes every string = and <> test in this file use text comparison
' rather than binary comparison.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class ClassC_Slip

#Region "Head Slip"

    ''' <summary>
    ''' Loads the layout row for Reportid and fills a new tmp_HeadSlip with 40 header slots. Each
    ''' slot holds a field list in HColF, a Thai caption in HCol and an English caption in HColE.
    ''' Both branches assign every slot, so each one carries this report's values when getHead and
    ''' InsertHeadColumn run.
    ''' </summary>
    Function HeadSlip(ByVal Reportid As Integer, ByVal HeadColumn As Integer, ByVal sqlweb As String)
        ' A new object on each call, so no slot value from an earlier report can carry over.
        tmp_HeadSlip = New C_slip_Paramiter
        ' Reportid is an Integer, so the filter compares ReportID with its decimal text. One
        ' matching row is expected.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Reportid & "  "

        Try
            ' The table is emptied first so that Rows(0) below can only be a row from this query.
            ' If the table is not yet in the dataset, Tables returns Nothing and this line throws;
            ' the empty Catch lets the call go on to the fill. Any other exception raised here is
            ' dropped the same way.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try

        ' The table name "ConfigReportPR" must match the one cleared above and the one read for
        ' Rows(0) below.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        ' If no row has this ReportID, Rows(0) throws, and no slot is built and nothing is saved.
        ' Only the first matching row is read.
        Dim band As DataRow = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        Dim tb1 As DataTable
        tb1 = New DataTable
        tb1.TableName = " tmp_HeadSlipFeild"

        ' Build Head 20
        If Trim(band.Item("Column11FieldE") & "") <> "" Then
            ' Column11FieldE decides the layout of all 40 slots. When it is set, slots 1 to 20 may
            ' pair Field with FieldE and slots 21 to 40 take FieldE alone; when it is blank (the
            ' Else branch) the roles swap. Slot 1 always pairs here, since the test above has just
            ' found its FieldE non-empty. The comma is appended before Trim, so trailing blanks in
            ' Field stay in front of it: Field "A " with FieldE "B" gives "A ,B". A blank Field
            ' with FieldE "B" gives ",B".
            tmp_HeadSlip.HColF1 = Trim(band.Item("Column11Field") & ",") & Trim(band.Item("Column11FieldE") & "")
            ' Appending "" makes a database null read as an empty string, so a null and a blank
            ' count the same in every test. Captions are copied trimmed, on both paths, whatever
            ' the field list of the slot holds.
            tmp_HeadSlip.HCol1 = Trim(band.Item("Column11NameT") & "")
            ' DataRow.Item throws ArgumentException when the row has no column of the given name,
            ' so every Column1x and Column2x Field, FieldE, NameT and NameE column must exist in
            ' the table. A missing one stops the method with only the earlier slots of
            ' tmp_HeadSlip filled, and neither getHead nor InsertHeadColumn runs.
            tmp_HeadSlip.HColE1 = Trim(band.Item("Column11NameE") & "")

            ' Slot 2 is tested on its own Column12FieldE, not on Column11FieldE. With
            ' Column12Field " A" and Column12FieldE "B", Trim(" A,") gives "A,", so the slot
            ' becomes "A,B".
            If Trim(band.Item("Column12FieldE") & "") <> "" Then
                ' Slots 2 to 20 pair only when their own FieldE is set. Field "A" with FieldE "B"
                ' gives "A,B"; with FieldE blank the slot is just "A", with no trailing comma.
                tmp_HeadSlip.HColF2 = Trim(band.Item("Column12Field") & ",") & Trim(band.Item("Column12FieldE") & "")
            Else
                ' Reached when Column12FieldE is blank or null. Column12Field "A" gives "A", and a
                ' blank Column12Field leaves HColF2 as an empty string, not a lone comma.
                tmp_HeadSlip.HColF2 = Trim(band.Item("Column12Field") & "")
            End If

            tmp_HeadSlip.HCol2 = Trim(band.Item("Column12NameT") & "")
            tmp_HeadSlip.HColE2 = Trim(band.Item("Column12NameE") & "")


            ' On this branch Field is never tested for slots 1 to 20. Column13Field blank with
            ' Column13FieldE "B" still takes the pairing line and gives ",B".
            If Trim(band.Item("Column13FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF3 = Trim(band.Item("Column13Field") & ",") & Trim(band.Item("Column13FieldE") & "")
            Else
                tmp_HeadSlip.HColF3 = Trim(band.Item("Column13Field") & "")
            End If


            tmp_HeadSlip.HCol3 = Trim(band.Item("Column13NameT") & "")
            tmp_HeadSlip.HColE3 = Trim(band.Item("Column13NameE") & "")

            ' No trailing-comma check runs on slots 1 to 20, so Column14Field "A" with
            ' Column14FieldE "B," gives "A,B,".
            If Trim(band.Item("Column14FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF4 = Trim(band.Item("Column14Field") & ",") & Trim(band.Item("Column14FieldE") & "")
            Else
                tmp_HeadSlip.HColF4 = Trim(band.Item("Column14Field") & "")
            End If
            tmp_HeadSlip.HCol4 = Trim(band.Item("Column14NameT") & "")
            tmp_HeadSlip.HColE4 = Trim(band.Item("Column14NameE") & "")


            ' The test trims FieldE, so a Column15FieldE made only of spaces counts as blank. With
            ' Column15Field "A", the Else then gives "A".
            If Trim(band.Item("Column15FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF5 = Trim(band.Item("Column15Field") & ",") & Trim(band.Item("Column15FieldE") & "")
            Else
                tmp_HeadSlip.HColF5 = Trim(band.Item("Column15Field") & "")
            End If
            tmp_HeadSlip.HCol5 = Trim(band.Item("Column15NameT") & "")
            tmp_HeadSlip.HColE5 = Trim(band.Item("Column15NameE") & "")

            ' A null Column16Field becomes "" before the comma is appended, so with Column16FieldE
            ' "B" the slot becomes ",B".
            If Trim(band.Item("Column16FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF6 = Trim(band.Item("Column16Field") & ",") & Trim(band.Item("Column16FieldE") & "")
            Else
                tmp_HeadSlip.HColF6 = Trim(band.Item("Column16Field") & "")
            End If
            tmp_HeadSlip.HCol6 = Trim(band.Item("Column16NameT") & "")
            tmp_HeadSlip.HColE6 = Trim(band.Item("Column16NameE") & "")

            ' A Column17Field of only spaces is not caught by any test here. Trim("   ,") leaves
            ' ",", so with Column17FieldE "B" the slot becomes ",B".
            If Trim(band.Item("Column17FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF7 = Trim(band.Item("Column17Field") & ",") & Trim(band.Item("Column17FieldE") & "")
            Else
                tmp_HeadSlip.HColF7 = Trim(band.Item("Column17Field") & "")
            End If
            tmp_HeadSlip.HCol7 = Trim(band.Item("Column17NameT") & "")
            tmp_HeadSlip.HColE7 = Trim(band.Item("Column17NameE") & "")

            ' When Column18Field and Column18FieldE are both blank, the Else gives an empty
            ' HColF8. On this branch any slot from 2 to 20 can end up with an empty field list.
            If Trim(band.Item("Column18FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF8 = Trim(band.Item("Column18Field") & ",") & Trim(band.Item("Column18FieldE") & "")
            Else
                tmp_HeadSlip.HColF8 = Trim(band.Item("Column18Field") & "")
            End If
            tmp_HeadSlip.HCol8 = Trim(band.Item("Column18NameT") & "")
            tmp_HeadSlip.HColE8 = Trim(band.Item("Column18NameE") & "")

            ' Trim removes spaces only at the ends, so Column19Field "A B" with Column19FieldE "C"
            ' gives "A B,C".
            If Trim(band.Item("Column19FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF9 = Trim(band.Item("Column19Field") & ",") & Trim(band.Item("Column19FieldE") & "")
            Else
                tmp_HeadSlip.HColF9 = Trim(band.Item("Column19Field") & "")
            End If
            tmp_HeadSlip.HCol9 = Trim(band.Item("Column19NameT") & "")
            tmp_HeadSlip.HColE9 = Trim(band.Item("Column19NameE") & "")

            ' Slots 1 to 20 read "Column1" plus the slot number, so slot 10 reads Column110 and
            ' slot 20 reads Column120.
            If Trim(band.Item("Column110FieldE") & "") <> "" Then
                ' Column110Field "A" with Column110FieldE "B" gives HColF10 "A,B". The rule is the
                ' same as for slots 2 to 9; only the column suffix has two digits.
                tmp_HeadSlip.HColF10 = Trim(band.Item("Column110Field") & ",") & Trim(band.Item("Column110FieldE") & "")
            Else
                tmp_HeadSlip.HColF10 = Trim(band.Item("Column110Field") & "")
            End If
            tmp_HeadSlip.HCol10 = Trim(band.Item("Column110NameT") & "")
            tmp_HeadSlip.HColE10 = Trim(band.Item("Column110NameE") & "")

            ' Slot 11 reads Column111. Column11, one digit shorter, belongs to slot 1 and is also
            ' the column whose FieldE picked this branch.
            If Trim(band.Item("Column111FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF11 = Trim(band.Item("Column111Field") & ",") & Trim(band.Item("Column111FieldE") & "")
            Else
                tmp_HeadSlip.HColF11 = Trim(band.Item("Column111Field") & "")
            End If
            tmp_HeadSlip.HCol11 = Trim(band.Item("Column111NameT") & "")
            tmp_HeadSlip.HColE11 = Trim(band.Item("Column111NameE") & "")

            If Trim(band.Item("Column112FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF12 = Trim(band.Item("Column112Field") & ",") & Trim(band.Item("Column112FieldE") & "")
            Else
                tmp_HeadSlip.HColF12 = Trim(band.Item("Column112Field") & "")
            End If
            tmp_HeadSlip.HCol12 = Trim(band.Item("Column112NameT") & "")
            tmp_HeadSlip.HColE12 = Trim(band.Item("Column112NameE") & "")

            ' Column113FieldE "  B  " is tested trimmed and appended trimmed, so Column113Field
            ' "A" gives "A,B" with no spaces around B.
            If Trim(band.Item("Column113FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF13 = Trim(band.Item("Column113Field") & ",") & Trim(band.Item("Column113FieldE") & "")
            Else
                tmp_HeadSlip.HColF13 = Trim(band.Item("Column113Field") & "")
            End If
            tmp_HeadSlip.HCol13 = Trim(band.Item("Column113NameT") & "")
            tmp_HeadSlip.HColE13 = Trim(band.Item("Column113NameE") & "")

            If Trim(band.Item("Column114FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF14 = Trim(band.Item("Column114Field") & ",") & Trim(band.Item("Column114FieldE") & "")
            Else
                tmp_HeadSlip.HColF14 = Trim(band.Item("Column114Field") & "")
            End If
            tmp_HeadSlip.HCol14 = Trim(band.Item("Column114NameT") & "")
            tmp_HeadSlip.HColE14 = Trim(band.Item("Column114NameE") & "")

            ' Slot 15 pairs Column115Field with Column115FieldE. Field always comes first, so "A"
            ' with "B" gives "A,B", never "B,A".
            If Trim(band.Item("Column115FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF15 = Trim(band.Item("Column115Field") & ",") & Trim(band.Item("Column115FieldE") & "")
            Else
                tmp_HeadSlip.HColF15 = Trim(band.Item("Column115Field") & "")
            End If
            tmp_HeadSlip.HCol15 = Trim(band.Item("Column115NameT") & "")
            tmp_HeadSlip.HColE15 = Trim(band.Item("Column115NameE") & "")

            If Trim(band.Item("Column116FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF16 = Trim(band.Item("Column116Field") & ",") & Trim(band.Item("Column116FieldE") & "")
            Else
                tmp_HeadSlip.HColF16 = Trim(band.Item("Column116Field") & "")
            End If
            tmp_HeadSlip.HCol16 = Trim(band.Item("Column116NameT") & "")
            tmp_HeadSlip.HColE16 = Trim(band.Item("Column116NameE") & "")

            If Trim(band.Item("Column117FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF17 = Trim(band.Item("Column117Field") & ",") & Trim(band.Item("Column117FieldE") & "")
            Else
                tmp_HeadSlip.HColF17 = Trim(band.Item("Column117Field") & "")
            End If
            tmp_HeadSlip.HCol17 = Trim(band.Item("Column117NameT") & "")
            tmp_HeadSlip.HColE17 = Trim(band.Item("Column117NameE") & "")

            ' Each slot's If block and its two caption lines are independent. A blank
            ' Column118FieldE changes only HColF8's sibling slot here, HColF18, and never the
            ' captions or other slots.
            If Trim(band.Item("Column118FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF18 = Trim(band.Item("Column118Field") & ",") & Trim(band.Item("Column118FieldE") & "")
            Else
                tmp_HeadSlip.HColF18 = Trim(band.Item("Column118Field") & "")
            End If
            tmp_HeadSlip.HCol18 = Trim(band.Item("Column118NameT") & "")
            tmp_HeadSlip.HColE18 = Trim(band.Item("Column118NameE") & "")

            If Trim(band.Item("Column119FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF19 = Trim(band.Item("Column119Field") & ",") & Trim(band.Item("Column119FieldE") & "")
            Else
                tmp_HeadSlip.HColF19 = Trim(band.Item("Column119Field") & "")
            End If
            tmp_HeadSlip.HCol19 = Trim(band.Item("Column119NameT") & "")
            tmp_HeadSlip.HColE19 = Trim(band.Item("Column119NameE") & "")

            ' Slot 20 is the last slot paired on FieldE. From slot 21 onward this branch stops
            ' joining and takes FieldE alone.
            If Trim(band.Item("Column120FieldE") & "") <> "" Then
                tmp_HeadSlip.HColF20 = Trim(band.Item("Column120Field") & ",") & Trim(band.Item("Column120FieldE") & "")
            Else
                tmp_HeadSlip.HColF20 = Trim(band.Item("Column120Field") & "")
            End If
            tmp_HeadSlip.HCol20 = Trim(band.Item("Column120NameT") & "")
            tmp_HeadSlip.HColE20 = Trim(band.Item("Column120NameE") & "")

            '=======================Add Head21 to 4
            tmp_HeadSlip.HColF21 = Trim(band.Item("Column21FieldE") & "")
            ' On this path the field list of slots 21 to 40 is FieldE alone. Column2xField is
            ' never read while Column11FieldE is set, so a value stored there has no effect.
            tmp_HeadSlip.HCol21 = Trim(band.Item("Column21NameT") & "")
            ' On both branches, slot 21's English caption comes from Column21NameE. Only the field
            ' list of slots 21 to 40 depends on Column11FieldE.
            tmp_HeadSlip.HColE21 = Trim(band.Item("Column21NameE") & "")

            ' On this branch, Column22Field "A" with Column22FieldE "B" gives HColF22 "B". The
            ' Else branch would give "A,B" for the same row.
            tmp_HeadSlip.HColF22 = Trim(band.Item("Column22FieldE") & "")
            tmp_HeadSlip.HCol22 = Trim(band.Item("Column22NameT") & "")
            tmp_HeadSlip.HColE22 = Trim(band.Item("Column22NameE") & "")

            tmp_HeadSlip.HColF23 = Trim(band.Item("Column23FieldE") & "")
            tmp_HeadSlip.HCol23 = Trim(band.Item("Column23NameT") & "")
            tmp_HeadSlip.HColE23 = Trim(band.Item("Column23NameE") & "")

            tmp_HeadSlip.HColF24 = Trim(band.Item("Column24FieldE") & "")
            tmp_HeadSlip.HCol24 = Trim(band.Item("Column24NameT") & "")
            tmp_HeadSlip.HColE24 = Trim(band.Item("Column24NameE") & "")

            ' No comma is added for slots 21 to 40 on this branch, so HColF25 is just the trimmed
            ' Column25FieldE, for example "B", or an empty string when that column is blank or
            ' null.
            tmp_HeadSlip.HColF25 = Trim(band.Item("Column25FieldE") & "")
            tmp_HeadSlip.HCol25 = Trim(band.Item("Column25NameT") & "")
            tmp_HeadSlip.HColE25 = Trim(band.Item("Column25NameE") & "")

            tmp_HeadSlip.HColF26 = Trim(band.Item("Column26FieldE") & "")
            tmp_HeadSlip.HCol26 = Trim(band.Item("Column26NameT") & "")
            tmp_HeadSlip.HColE26 = Trim(band.Item("Column26NameE") & "")

            tmp_HeadSlip.HColF27 = Trim(band.Item("Column27FieldE") & "")
            tmp_HeadSlip.HCol27 = Trim(band.Item("Column27NameT") & "")
            tmp_HeadSlip.HColE27 = Trim(band.Item("Column27NameE") & "")

            tmp_HeadSlip.HColF28 = Trim(band.Item("Column28FieldE") & "")
            tmp_HeadSlip.HCol28 = Trim(band.Item("Column28NameT") & "")
            tmp_HeadSlip.HColE28 = Trim(band.Item("Column28NameE") & "")

            tmp_HeadSlip.HColF29 = Trim(band.Item("Column29FieldE") & "")
            tmp_HeadSlip.HCol29 = Trim(band.Item("Column29NameT") & "")
            tmp_HeadSlip.HColE29 = Trim(band.Item("Column29NameE") & "")

            ' Slots 21 to 40 read "Column2" plus (n - 20): slot 30 reads Column210, slot 33 reads
            ' Column213 and slot 40 reads Column220.
            tmp_HeadSlip.HColF30 = Trim(band.Item("Column210FieldE") & "")
            ' HCol30 reads Column210NameT, the same prefix as the Column210FieldE just used. On
            ' both branches a slot's field list and its captions share one column prefix.
            tmp_HeadSlip.HCol30 = Trim(band.Item("Column210NameT") & "")
            tmp_HeadSlip.HColE30 = Trim(band.Item("Column210NameE") & "")

            '=======================Add Head31 to 4
            tmp_HeadSlip.HColF31 = Trim(band.Item("Column211FieldE") & "")
            ' Slot 31 reads Column211 on this branch; the Else branch reads the same prefix.
            tmp_HeadSlip.HCol31 = Trim(band.Item("Column211NameT") & "")
            tmp_HeadSlip.HColE31 = Trim(band.Item("Column211NameE") & "")

            tmp_HeadSlip.HColF32 = Trim(band.Item("Column212FieldE") & "")
            tmp_HeadSlip.HCol32 = Trim(band.Item("Column212NameT") & "")
            tmp_HeadSlip.HColE32 = Trim(band.Item("Column212NameE") & "")

            tmp_HeadSlip.HColF33 = Trim(band.Item("Column213FieldE") & "")
            tmp_HeadSlip.HCol33 = Trim(band.Item("Column213NameT") & "")
            tmp_HeadSlip.HColE33 = Trim(band.Item("Column213NameE") & "")

            tmp_HeadSlip.HColF34 = Trim(band.Item("Column214FieldE") & "")
            tmp_HeadSlip.HCol34 = Trim(band.Item("Column214NameT") & "")
            tmp_HeadSlip.HColE34 = Trim(band.Item("Column214NameE") & "")

            tmp_HeadSlip.HColF35 = Trim(band.Item("Column215FieldE") & "")
            tmp_HeadSlip.HCol35 = Trim(band.Item("Column215NameT") & "")
            tmp_HeadSlip.HColE35 = Trim(band.Item("Column215NameE") & "")

            tmp_HeadSlip.HColF36 = Trim(band.Item("Column216FieldE") & "")
            tmp_HeadSlip.HCol36 = Trim(band.Item("Column216NameT") & "")
            tmp_HeadSlip.HColE36 = Trim(band.Item("Column216NameE") & "")

            tmp_HeadSlip.HColF37 = Trim(band.Item("Column217FieldE") & "")
            tmp_HeadSlip.HCol37 = Trim(band.Item("Column217NameT") & "")
            tmp_HeadSlip.HColE37 = Trim(band.Item("Column217NameE") & "")

            tmp_HeadSlip.HColF38 = Trim(band.Item("Column218FieldE") & "")
            tmp_HeadSlip.HCol38 = Trim(band.Item("Column218NameT") & "")
            tmp_HeadSlip.HColE38 = Trim(band.Item("Column218NameE") & "")

            tmp_HeadSlip.HColF39 = Trim(band.Item("Column219FieldE") & "")
            tmp_HeadSlip.HCol39 = Trim(band.Item("Column219NameT") & "")
            tmp_HeadSlip.HColE39 = Trim(band.Item("Column219NameE") & "")

            ' Slot 40 is the last assignment on this branch. Control then skips the Else and goes
            ' to getHead.
            tmp_HeadSlip.HColF40 = Trim(band.Item("Column220FieldE") & "")
            tmp_HeadSlip.HCol40 = Trim(band.Item("Column220NameT") & "")
            tmp_HeadSlip.HColE40 = Trim(band.Item("Column220NameE") & "")

        Else
            ' With Column11FieldE blank, slots 1 to 20 use Field alone. No Column1xFieldE value is
            ' read on this path, even for slots 2 to 20 whose own FieldE is set.
            tmp_HeadSlip.HColF1 = Trim(band.Item("Column11Field") & "")
            ' HCol1 and HColE1 read the same NameT and NameE columns as on the first branch, so
            ' HColF1 is the only slot 1 value that differs between the two layouts.
            tmp_HeadSlip.HCol1 = Trim(band.Item("Column11NameT") & "")
            tmp_HeadSlip.HColE1 = Trim(band.Item("Column11NameE") & "")

            ' With Column12Field "A" and Column12FieldE "B", this branch gives "A", where the
            ' first branch gives "A,B".
            tmp_HeadSlip.HColF2 = Trim(band.Item("Column12Field") & "")
            tmp_HeadSlip.HCol2 = Trim(band.Item("Column12NameT") & "")
            tmp_HeadSlip.HColE2 = Trim(band.Item("Column12NameE") & "")

            tmp_HeadSlip.HColF3 = Trim(band.Item("Column13Field") & "")
            tmp_HeadSlip.HCol3 = Trim(band.Item("Column13NameT") & "")
            tmp_HeadSlip.HColE3 = Trim(band.Item("Column13NameE") & "")

            tmp_HeadSlip.HColF4 = Trim(band.Item("Column14Field") & "")
            tmp_HeadSlip.HCol4 = Trim(band.Item("Column14NameT") & "")
            tmp_HeadSlip.HColE4 = Trim(band.Item("Column14NameE") & "")

            tmp_HeadSlip.HColF5 = Trim(band.Item("Column15Field") & "")
            tmp_HeadSlip.HCol5 = Trim(band.Item("Column15NameT") & "")
            tmp_HeadSlip.HColE5 = Trim(band.Item("Column15NameE") & "")

            tmp_HeadSlip.HColF6 = Trim(band.Item("Column16Field") & "")
            tmp_HeadSlip.HCol6 = Trim(band.Item("Column16NameT") & "")
            tmp_HeadSlip.HColE6 = Trim(band.Item("Column16NameE") & "")

            tmp_HeadSlip.HColF7 = Trim(band.Item("Column17Field") & "")
            tmp_HeadSlip.HCol7 = Trim(band.Item("Column17NameT") & "")
            tmp_HeadSlip.HColE7 = Trim(band.Item("Column17NameE") & "")

            tmp_HeadSlip.HColF8 = Trim(band.Item("Column18Field") & "")
            tmp_HeadSlip.HCol8 = Trim(band.Item("Column18NameT") & "")
            tmp_HeadSlip.HColE8 = Trim(band.Item("Column18NameE") & "")

            tmp_HeadSlip.HColF9 = Trim(band.Item("Column19Field") & "")
            tmp_HeadSlip.HCol9 = Trim(band.Item("Column19NameT") & "")
            tmp_HeadSlip.HColE9 = Trim(band.Item("Column19NameE") & "")

            ' Slot 10 reads Column110Field alone. A blank Column110Field leaves HColF10 empty even
            ' when Column110FieldE is set.
            tmp_HeadSlip.HColF10 = Trim(band.Item("Column110Field") & "")
            tmp_HeadSlip.HCol10 = Trim(band.Item("Column110NameT") & "")
            tmp_HeadSlip.HColE10 = Trim(band.Item("Column110NameE") & "")

            tmp_HeadSlip.HColF11 = Trim(band.Item("Column111Field") & "")
            tmp_HeadSlip.HCol11 = Trim(band.Item("Column111NameT") & "")
            tmp_HeadSlip.HColE11 = Trim(band.Item("Column111NameE") & "")

            tmp_HeadSlip.HColF12 = Trim(band.Item("Column112Field") & "")
            tmp_HeadSlip.HCol12 = Trim(band.Item("Column112NameT") & "")
            tmp_HeadSlip.HColE12 = Trim(band.Item("Column112NameE") & "")

            tmp_HeadSlip.HColF13 = Trim(band.Item("Column113Field") & "")
            tmp_HeadSlip.HCol13 = Trim(band.Item("Column113NameT") & "")
            tmp_HeadSlip.HColE13 = Trim(band.Item("Column113NameE") & "")

            tmp_HeadSlip.HColF14 = Trim(band.Item("Column114Field") & "")
            tmp_HeadSlip.HCol14 = Trim(band.Item("Column114NameT") & "")
            tmp_HeadSlip.HColE14 = Trim(band.Item("Column114NameE") & "")

            tmp_HeadSlip.HColF15 = Trim(band.Item("Column115Field") & "")
            tmp_HeadSlip.HCol15 = Trim(band.Item("Column115NameT") & "")
            tmp_HeadSlip.HColE15 = Trim(band.Item("Column115NameE") & "")

            tmp_HeadSlip.HColF16 = Trim(band.Item("Column116Field") & "")
            tmp_HeadSlip.HCol16 = Trim(band.Item("Column116NameT") & "")
            tmp_HeadSlip.HColE16 = Trim(band.Item("Column116NameE") & "")

            tmp_HeadSlip.HColF17 = Trim(band.Item("Column117Field") & "")
            tmp_HeadSlip.HCol17 = Trim(band.Item("Column117NameT") & "")
            tmp_HeadSlip.HColE17 = Trim(band.Item("Column117NameE") & "")

            tmp_HeadSlip.HColF18 = Trim(band.Item("Column118Field") & "")
            tmp_HeadSlip.HCol18 = Trim(band.Item("Column118NameT") & "")
            tmp_HeadSlip.HColE18 = Trim(band.Item("Column118NameE") & "")

            tmp_HeadSlip.HColF19 = Trim(band.Item("Column119Field") & "")
            tmp_HeadSlip.HCol19 = Trim(band.Item("Column119NameT") & "")
            tmp_HeadSlip.HColE19 = Trim(band.Item("Column119NameE") & "")

            ' After slot 20 this branch switches to joining. On each branch, slots 1 to 20 and
            ' slots 21 to 40 follow opposite rules.
            tmp_HeadSlip.HColF20 = Trim(band.Item("Column120Field") & "")
            tmp_HeadSlip.HCol20 = Trim(band.Item("Column120NameT") & "")
            tmp_HeadSlip.HColE20 = Trim(band.Item("Column120NameE") & "")

            '=======================Add Head21 to 4
            If Trim(band.Item("Column21Field") & "") <> "" Then
                ' When both are present, Field comes first: Field "A" with FieldE "B" gives "A,B".
                tmp_HeadSlip.HColF21 = Trim(band.Item("Column21Field") & ",") & Trim(band.Item("Column21FieldE") & "")
            Else
                ' With Field blank the slot is FieldE alone, e.g. "B", so this path never yields a
                ' leading comma.
                tmp_HeadSlip.HColF21 = Trim(band.Item("Column21FieldE") & "")
            End If

            ' A trailing comma means Field was set but FieldE was blank, so "A," was built; the
            ' slot then falls back to Field alone, "A". The test looks at the finished string, so
            ' a FieldE that itself ends in a comma also lands here. Field "A" with FieldE "B,"
            ' gives "A", and a blank Field with FieldE "B," leaves the slot empty.
            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF21, 1) = "," Then
                tmp_HeadSlip.HColF21 = Trim(band.Item("Column21Field") & "")
            End If

            ' The caption lines come after the comma check, so HCol21 and HColE21 are read the
            ' same way whatever HColF21 became.
            tmp_HeadSlip.HCol21 = Trim(band.Item("Column21NameT") & "")
            tmp_HeadSlip.HColE21 = Trim(band.Item("Column21NameE") & "")


            ' With Column22Field " A " and Column22FieldE blank, the join first builds "A ,": Trim
            ' keeps the space that sits before the comma. The result ends in a comma, so the check
            ' below replaces it with Trim(Column22Field), "A".
            If Trim(band.Item("Column22Field") & "") <> "" Then
                tmp_HeadSlip.HColF22 = Trim(band.Item("Column22Field") & ",") & Trim(band.Item("Column22FieldE") & "")
            Else
                tmp_HeadSlip.HColF22 = Trim(band.Item("Column22FieldE") & "")
            End If

            ' When both columns are blank, the Else above gives "". Right of an empty string
            ' returns "", so the fallback does not run and HColF22 stays empty.
            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF22, 1) = "," Then
                tmp_HeadSlip.HColF22 = Trim(band.Item("Column22Field") & "")
            End If

            tmp_HeadSlip.HCol22 = Trim(band.Item("Column22NameT") & "")
            tmp_HeadSlip.HColE22 = Trim(band.Item("Column22NameE") & "")

            ' With Column23Field blank and Column23FieldE "B", the Else gives "B". That does not
            ' end in a comma, so the check below keeps it.
            If Trim(band.Item("Column23Field") & "") <> "" Then
                tmp_HeadSlip.HColF23 = Trim(band.Item("Column23Field") & ",") & Trim(band.Item("Column23FieldE") & "")
            Else
                tmp_HeadSlip.HColF23 = Trim(band.Item("Column23FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF23, 1) = "," Then
                tmp_HeadSlip.HColF23 = Trim(band.Item("Column23Field") & "")
            End If

            tmp_HeadSlip.HCol23 = Trim(band.Item("Column23NameT") & "")
            tmp_HeadSlip.HColE23 = Trim(band.Item("Column23NameE") & "")

            ' Column24Field "A" with Column24FieldE "B" gives "A,B". Its last character is "B", so
            ' the check leaves it unchanged.
            If Trim(band.Item("Column24Field") & "") <> "" Then
                tmp_HeadSlip.HColF24 = Trim(band.Item("Column24Field") & ",") & Trim(band.Item("Column24FieldE") & "")
            Else
                tmp_HeadSlip.HColF24 = Trim(band.Item("Column24FieldE") & "")
            End If

            ' Only the final character is tested. "A,B" passes through, while any result ending in
            ' a comma is rebuilt from Column24Field alone.
            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF24, 1) = "," Then
                tmp_HeadSlip.HColF24 = Trim(band.Item("Column24Field") & "")
            End If

            tmp_HeadSlip.HCol24 = Trim(band.Item("Column24NameT") & "")
            tmp_HeadSlip.HColE24 = Trim(band.Item("Column24NameE") & "")

            ' A Column25Field made only of spaces trims to blank, so the test fails and the slot
            ' takes Column25FieldE alone.
            If Trim(band.Item("Column25Field") & "") <> "" Then
                tmp_HeadSlip.HColF25 = Trim(band.Item("Column25Field") & ",") & Trim(band.Item("Column25FieldE") & "")
            Else
                tmp_HeadSlip.HColF25 = Trim(band.Item("Column25FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF25, 1) = "," Then
                tmp_HeadSlip.HColF25 = Trim(band.Item("Column25Field") & "")
            End If

            tmp_HeadSlip.HCol25 = Trim(band.Item("Column25NameT") & "")
            tmp_HeadSlip.HColE25 = Trim(band.Item("Column25NameE") & "")

            ' Column26Field "A" with a null Column26FieldE builds "A,", because the null reads as
            ' "". The check below then turns it into "A".
            If Trim(band.Item("Column26Field") & "") <> "" Then
                tmp_HeadSlip.HColF26 = Trim(band.Item("Column26Field") & ",") & Trim(band.Item("Column26FieldE") & "")
            Else
                tmp_HeadSlip.HColF26 = Trim(band.Item("Column26FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF26, 1) = "," Then
                tmp_HeadSlip.HColF26 = Trim(band.Item("Column26Field") & "")
            End If

            tmp_HeadSlip.HCol26 = Trim(band.Item("Column26NameT") & "")
            tmp_HeadSlip.HColE26 = Trim(band.Item("Column26NameE") & "")

            ' The test here reads Field, while the slots 1 to 20 of the first branch test FieldE.
            ' Which column is blank decides which line of the pair runs.
            If Trim(band.Item("Column27Field") & "") <> "" Then
                tmp_HeadSlip.HColF27 = Trim(band.Item("Column27Field") & ",") & Trim(band.Item("Column27FieldE") & "")
            Else
                tmp_HeadSlip.HColF27 = Trim(band.Item("Column27FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF27, 1) = "," Then
                tmp_HeadSlip.HColF27 = Trim(band.Item("Column27Field") & "")
            End If

            tmp_HeadSlip.HCol27 = Trim(band.Item("Column27NameT") & "")
            tmp_HeadSlip.HColE27 = Trim(band.Item("Column27NameE") & "")

            ' Column28Field "A" with Column28FieldE "B C" gives "A,B C". Inner spaces of FieldE
            ' are kept, since Trim removes spaces only at the ends.
            If Trim(band.Item("Column28Field") & "") <> "" Then
                tmp_HeadSlip.HColF28 = Trim(band.Item("Column28Field") & ",") & Trim(band.Item("Column28FieldE") & "")
            Else
                tmp_HeadSlip.HColF28 = Trim(band.Item("Column28FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF28, 1) = "," Then
                tmp_HeadSlip.HColF28 = Trim(band.Item("Column28Field") & "")
            End If

            tmp_HeadSlip.HCol28 = Trim(band.Item("Column28NameT") & "")
            tmp_HeadSlip.HColE28 = Trim(band.Item("Column28NameE") & "")

            If Trim(band.Item("Column29Field") & "") <> "" Then
                tmp_HeadSlip.HColF29 = Trim(band.Item("Column29Field") & ",") & Trim(band.Item("Column29FieldE") & "")
            Else
                tmp_HeadSlip.HColF29 = Trim(band.Item("Column29FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF29, 1) = "," Then
                tmp_HeadSlip.HColF29 = Trim(band.Item("Column29Field") & "")
            End If

            tmp_HeadSlip.HCol29 = Trim(band.Item("Column29NameT") & "")
            tmp_HeadSlip.HColE29 = Trim(band.Item("Column29NameE") & "")

            ' Slot 30 reads Column210 on this branch as well, so the Column2 numbering is the same
            ' on both paths.
            If Trim(band.Item("Column210Field") & "") <> "" Then
                tmp_HeadSlip.HColF30 = Trim(band.Item("Column210Field") & ",") & Trim(band.Item("Column210FieldE") & "")
            Else
                tmp_HeadSlip.HColF30 = Trim(band.Item("Column210FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF30, 1) = "," Then
                tmp_HeadSlip.HColF30 = Trim(band.Item("Column210Field") & "")
            End If

            tmp_HeadSlip.HCol30 = Trim(band.Item("Column210NameT") & "")
            tmp_HeadSlip.HColE30 = Trim(band.Item("Column210NameE") & "")

            '=======================Add Head31 to 4
            If Trim(band.Item("Column211Field") & "") <> "" Then
                ' Column211Field "A" with Column211FieldE "B" gives HColF31 "A,B".
                tmp_HeadSlip.HColF31 = Trim(band.Item("Column211Field") & ",") & Trim(band.Item("Column211FieldE") & "")
            Else
                tmp_HeadSlip.HColF31 = Trim(band.Item("Column211FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF31, 1) = "," Then
                tmp_HeadSlip.HColF31 = Trim(band.Item("Column211Field") & "")
            End If

            tmp_HeadSlip.HCol31 = Trim(band.Item("Column211NameT") & "")
            tmp_HeadSlip.HColE31 = Trim(band.Item("Column211NameE") & "")

            If Trim(band.Item("Column212Field") & "") <> "" Then
                tmp_HeadSlip.HColF32 = Trim(band.Item("Column212Field") & ",") & Trim(band.Item("Column212FieldE") & "")
            Else
                tmp_HeadSlip.HColF32 = Trim(band.Item("Column212FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF32, 1) = "," Then
                tmp_HeadSlip.HColF32 = Trim(band.Item("Column212Field") & "")
            End If

            tmp_HeadSlip.HCol32 = Trim(band.Item("Column212NameT") & "")
            tmp_HeadSlip.HColE32 = Trim(band.Item("Column212NameE") & "")

            ' With Column213Field and Column213FieldE both blank, the Else gives "", and the comma
            ' check leaves HColF33 empty.
            If Trim(band.Item("Column213Field") & "") <> "" Then
                tmp_HeadSlip.HColF33 = Trim(band.Item("Column213Field") & ",") & Trim(band.Item("Column213FieldE") & "")
            Else
                tmp_HeadSlip.HColF33 = Trim(band.Item("Column213FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF33, 1) = "," Then
                tmp_HeadSlip.HColF33 = Trim(band.Item("Column213Field") & "")
            End If

            tmp_HeadSlip.HCol33 = Trim(band.Item("Column213NameT") & "")
            tmp_HeadSlip.HColE33 = Trim(band.Item("Column213NameE") & "")

            If Trim(band.Item("Column214Field") & "") <> "" Then
                tmp_HeadSlip.HColF34 = Trim(band.Item("Column214Field") & ",") & Trim(band.Item("Column214FieldE") & "")
            Else
                tmp_HeadSlip.HColF34 = Trim(band.Item("Column214FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF34, 1) = "," Then
                tmp_HeadSlip.HColF34 = Trim(band.Item("Column214Field") & "")
            End If

            tmp_HeadSlip.HCol34 = Trim(band.Item("Column214NameT") & "")
            tmp_HeadSlip.HColE34 = Trim(band.Item("Column214NameE") & "")

            ' A FieldE that holds commas inside, such as "B,C", is kept whole. Column215Field "A"
            ' then gives "A,B,C", and the check passes it because the last character is "C".
            If Trim(band.Item("Column215Field") & "") <> "" Then
                tmp_HeadSlip.HColF35 = Trim(band.Item("Column215Field") & ",") & Trim(band.Item("Column215FieldE") & "")
            Else
                tmp_HeadSlip.HColF35 = Trim(band.Item("Column215FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF35, 1) = "," Then
                tmp_HeadSlip.HColF35 = Trim(band.Item("Column215Field") & "")
            End If

            tmp_HeadSlip.HCol35 = Trim(band.Item("Column215NameT") & "")
            tmp_HeadSlip.HColE35 = Trim(band.Item("Column215NameE") & "")

            If Trim(band.Item("Column216Field") & "") <> "" Then
                tmp_HeadSlip.HColF36 = Trim(band.Item("Column216Field") & ",") & Trim(band.Item("Column216FieldE") & "")
            Else
                tmp_HeadSlip.HColF36 = Trim(band.Item("Column216FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF36, 1) = "," Then
                tmp_HeadSlip.HColF36 = Trim(band.Item("Column216Field") & "")
            End If

            tmp_HeadSlip.HCol36 = Trim(band.Item("Column216NameT") & "")
            tmp_HeadSlip.HColE36 = Trim(band.Item("Column216NameE") & "")

            ' The fallback on slot 37 re-reads Column217Field from the row instead of cutting the
            ' comma off the built string. Field "A" with FieldE "B," therefore ends as "A",
            ' dropping B.
            If Trim(band.Item("Column217Field") & "") <> "" Then
                tmp_HeadSlip.HColF37 = Trim(band.Item("Column217Field") & ",") & Trim(band.Item("Column217FieldE") & "")
            Else
                tmp_HeadSlip.HColF37 = Trim(band.Item("Column217FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF37, 1) = "," Then
                tmp_HeadSlip.HColF37 = Trim(band.Item("Column217Field") & "")
            End If

            tmp_HeadSlip.HCol37 = Trim(band.Item("Column217NameT") & "")
            tmp_HeadSlip.HColE37 = Trim(band.Item("Column217NameE") & "")

            If Trim(band.Item("Column218Field") & "") <> "" Then
                tmp_HeadSlip.HColF38 = Trim(band.Item("Column218Field") & ",") & Trim(band.Item("Column218FieldE") & "")
            Else
                tmp_HeadSlip.HColF38 = Trim(band.Item("Column218FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF38, 1) = "," Then
                tmp_HeadSlip.HColF38 = Trim(band.Item("Column218Field") & "")
            End If

            tmp_HeadSlip.HCol38 = Trim(band.Item("Column218NameT") & "")
            tmp_HeadSlip.HColE38 = Trim(band.Item("Column218NameE") & "")

            ' Slot 39 reads Column219, one prefix below the Column220 of the last slot.
            If Trim(band.Item("Column219Field") & "") <> "" Then
                tmp_HeadSlip.HColF39 = Trim(band.Item("Column219Field") & ",") & Trim(band.Item("Column219FieldE") & "")
            Else
                tmp_HeadSlip.HColF39 = Trim(band.Item("Column219FieldE") & "")
            End If

            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF39, 1) = "," Then
                tmp_HeadSlip.HColF39 = Trim(band.Item("Column219Field") & "")
            End If

            tmp_HeadSlip.HCol39 = Trim(band.Item("Column219NameT") & "")
            tmp_HeadSlip.HColE39 = Trim(band.Item("Column219NameE") & "")

            If Trim(band.Item("Column220Field") & "") <> "" Then
                tmp_HeadSlip.HColF40 = Trim(band.Item("Column220Field") & ",") & Trim(band.Item("Column220FieldE") & "")
            Else
                tmp_HeadSlip.HColF40 = Trim(band.Item("Column220FieldE") & "")
            End If

            ' This is the last comma check in the method. After it, HColF40 holds Field alone,
            ' FieldE alone, the two joined, or an empty string.
            If Microsoft.VisualBasic.Right(tmp_HeadSlip.HColF40, 1) = "," Then
                tmp_HeadSlip.HColF40 = Trim(band.Item("Column220Field") & "")
            End If

            ' These two lines complete 120 values: forty field lists, forty Thai captions and
            ' forty English captions, all set before getHead is called.
            tmp_HeadSlip.HCol40 = Trim(band.Item("Column220NameT") & "")
            tmp_HeadSlip.HColE40 = Trim(band.Item("Column220NameE") & "")


        End If

        ' Both calls come after the branch, once every slot of the new tmp_HeadSlip has been set.
        ' getHead runs first, then InsertHeadColumn receives sqlweb.
        getHead()

        ' sqlweb is handed on unchanged. HeadSlip itself never reads it, so what it is used for is
        ' decided by InsertHeadColumn.
        InsertHeadColumn(sqlweb)
    End Function

#End Region
    

End Class
