' Option Compare Text makes string comparisons in this file ignore case. The code saves, deletes
' and assigns people to one slip-language record in PRM_SlipLangtype3. Tmpid names the record:
' UpdateLang copies every header text box into its columns, and DeleteLang removes it.
' AddpersontoSliplang fills the "Person" table of ds_Table with people who have no such assignment
' yet, then inserts one PRM_SlipPersonType link per person. Each database method creates its own
' connExecute and closes it when done. The delete button asks for confirmation first, then deletes
' and runs the two load methods.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmSetLangSlip3
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Extra SQL condition placed between ModulClass.WhereUser and the company filter in
    ''' AddpersontoSliplang. It may be empty; if not, it must start with a connector such as " and
    ''' ", or the WHERE clause will not parse.
    ''' </summary>
    Dim Wh As String

    ''' <summary>
    ''' Holds the "Person" table that AddpersontoSliplang clears, refills through da_Table and then
    ''' walks row by row. Both fields must be set before that method runs, because the fill does not
    ''' guard against Nothing.
    ''' </summary>
    Dim ds_Table As DataSet
    Dim da_Table As Mydata
    ''' <summary>
    ''' ID_SlipLang of the current record. UpdateLang and DeleteLang paste it straight into their
    ''' WHERE clauses, and the delete button does nothing unless it is above 0.
    ''' </summary>
    Dim Tmpid As Integer

    ''' <summary>
    ''' Each THColNNN and TH* box feeds the H-prefixed column of the same suffix in UpdateLang;
    ''' TLangType feeds LangType.
    ''' </summary>
    Friend WithEvents TLangType As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mccLang As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents TFontsize As System.Windows.Forms.TextBox
    Friend WithEvents TFontType As System.Windows.Forms.TextBox
    Friend WithEvents THCol102 As System.Windows.Forms.TextBox
    Friend WithEvents HCol101 As System.Windows.Forms.Label
    Friend WithEvents THCol101 As System.Windows.Forms.TextBox
    Friend WithEvents THCol110 As System.Windows.Forms.TextBox
    Friend WithEvents THCol109 As System.Windows.Forms.TextBox
    Friend WithEvents THCol108 As System.Windows.Forms.TextBox
    Friend WithEvents THCol107 As System.Windows.Forms.TextBox
    Friend WithEvents THCol106 As System.Windows.Forms.TextBox
    Friend WithEvents THCol105 As System.Windows.Forms.TextBox
    Friend WithEvents THCol104 As System.Windows.Forms.TextBox
    Friend WithEvents THCol103 As System.Windows.Forms.TextBox
    Friend WithEvents THCol220 As System.Windows.Forms.TextBox
    Friend WithEvents THCol219 As System.Windows.Forms.TextBox
    Friend WithEvents THCol218 As System.Windows.Forms.TextBox
    Friend WithEvents THCol217 As System.Windows.Forms.TextBox
    Friend WithEvents THCol216 As System.Windows.Forms.TextBox
    Friend WithEvents THCol215 As System.Windows.Forms.TextBox
    Friend WithEvents THCol214 As System.Windows.Forms.TextBox
    Friend WithEvents THCol213 As System.Windows.Forms.TextBox
    Friend WithEvents THCol212 As System.Windows.Forms.TextBox
    Friend WithEvents THCol211 As System.Windows.Forms.TextBox
    Friend WithEvents THCol210 As System.Windows.Forms.TextBox
    Friend WithEvents THCol209 As System.Windows.Forms.TextBox
    Friend WithEvents THCol208 As System.Windows.Forms.TextBox
    Friend WithEvents THCol207 As System.Windows.Forms.TextBox
    Friend WithEvents THCol206 As System.Windows.Forms.TextBox
    Friend WithEvents THCol205 As System.Windows.Forms.TextBox
    Friend WithEvents THCol204 As System.Windows.Forms.TextBox
    Friend WithEvents THCol203 As System.Windows.Forms.TextBox
    Friend WithEvents THCol202 As System.Windows.Forms.TextBox
    Friend WithEvents THCol201 As System.Windows.Forms.TextBox
    Friend WithEvents THCol120 As System.Windows.Forms.TextBox
    Friend WithEvents THCol119 As System.Windows.Forms.TextBox
    Friend WithEvents THCol118 As System.Windows.Forms.TextBox
    Friend WithEvents THCol117 As System.Windows.Forms.TextBox
    Friend WithEvents THCol116 As System.Windows.Forms.TextBox
    Friend WithEvents THCol115 As System.Windows.Forms.TextBox
    Friend WithEvents THCol114 As System.Windows.Forms.TextBox
    Friend WithEvents THCol113 As System.Windows.Forms.TextBox
    Friend WithEvents THCol112 As System.Windows.Forms.TextBox
    Friend WithEvents THCol111 As System.Windows.Forms.TextBox
    Friend WithEvents THincom As System.Windows.Forms.TextBox
    Friend WithEvents THDec As System.Windows.Forms.TextBox
    Friend WithEvents THperiod As System.Windows.Forms.TextBox
    Friend WithEvents THpayDate As System.Windows.Forms.TextBox
    Friend WithEvents THtxtSlip As System.Windows.Forms.TextBox
    Friend WithEvents THMounth As System.Windows.Forms.TextBox
    Friend WithEvents THNameP As System.Windows.Forms.TextBox
    Friend WithEvents THPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents THTotalDec As System.Windows.Forms.TextBox
    Friend WithEvents THTotalIncom As System.Windows.Forms.TextBox
    Friend WithEvents THAccNo As System.Windows.Forms.TextBox
    Friend WithEvents THNETSalary As System.Windows.Forms.TextBox
    Friend WithEvents THYTDPF As System.Windows.Forms.TextBox
    Friend WithEvents THYTDSSF As System.Windows.Forms.TextBox
    Friend WithEvents THYTDTAX As System.Windows.Forms.TextBox
    Friend WithEvents THYTDInCom As System.Windows.Forms.TextBox
    Friend WithEvents THOT6 As System.Windows.Forms.TextBox
    Friend WithEvents THOT5 As System.Windows.Forms.TextBox
    Friend WithEvents THOT4 As System.Windows.Forms.TextBox
    Friend WithEvents THOT3 As System.Windows.Forms.TextBox
    Friend WithEvents THOT2 As System.Windows.Forms.TextBox
    Friend WithEvents THOT1 As System.Windows.Forms.TextBox
    Friend WithEvents THEarly As System.Windows.Forms.TextBox
    Friend WithEvents THLate As System.Windows.Forms.TextBox
    Friend WithEvents THLeave As System.Windows.Forms.TextBox
    Friend WithEvents THAbsent As System.Windows.Forms.TextBox
    Friend WithEvents THworkingDay As System.Windows.Forms.TextBox
    Friend WithEvents THHour As System.Windows.Forms.TextBox
    Friend WithEvents THCM As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Links every matching person who has no slip-language assignment yet to ID_SlipLang. Because
    ''' all the joins are INNER, a person with no matching sex, position, Cmb1 to Cmb6 or initial
    ''' row is left out.
    ''' </summary>
    Sub AddpersontoSliplang(ByVal ID_SlipLang As Integer)
        Dim row As DataRow
        Dim fromStr As String = " FROM  PNT_Person INNER JOIN " & _
                     "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                     " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                     " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                     "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                     "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                     "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                     "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                     "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                     " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID "
        ' NName joins the initial, first name and last name with spaces; a ",1 as ck1" column is
        ' added after this list when the query is built.
        Dim selectStr As String = " SELECT  PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName,PNT_Person.PersonID, PNT_Person.PersonCode,PNT_Person.PersonCardID,  PNT_Person.InitialID,  PNM_Initial.InitialCode,PNM_Initial.InitialT,  PNM_Initial.InitialE, PNT_Person.FnameT, PNT_Person.LnameT,  PNM_Sex.SexT, PNM_Position.PositionCode,  PNM_Position.PositionNameT,  PNM_Cmb1.Cmb1Code,  PNM_Cmb1.Cmb1NameT,  PNM_Cmb6.Cmb6Code,PNM_Cmb6.Cmb6NameT, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb3.Cmb3Code,PNM_Cmb3.Cmb3NameT,  PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb5.Cmb5Code,PNM_Cmb5.Cmb5NameT,PNT_Person.SexID   "
        Dim whereStr As String = " Where  " & ModulClass.WhereUser
        Try
            ' Empties the previous result so the fill below holds only this query's rows. Any
            ' error is ignored, for example when the "Person" table does not exist yet on the
            ' first call.
            ds_Table.Tables("Person").Clear()
            Reset()
        Catch ex As Exception

        End Try

        ' The NOT IN subquery drops anyone already linked to any PRM_SlipLangtype3 record, not
        ' only ID_SlipLang. A second call for the same or another record therefore inserts nobody
        ' twice. Rows come back ordered by PersonCode.
        ModulClass.sqlStr = selectStr & ",1 as ck1 " & fromStr & whereStr & " " & Wh & " and PNT_Person.companyid = " & CompanyID & " and  (PNT_Person.personID not in (SELECT PRM_SlipPersonType.PersonID " & _
                                "FROM  PRM_SlipPersonType INNER JOIN " & _
                                "PRM_SlipLangtype3 ON  PRM_SlipPersonType.ID_SlipLang =  PRM_SlipLangtype3.ID_SlipLang))  Order by PNT_Person.PersonCode"

        ' If the query finds nobody, the loop below runs zero times and the commit saves nothing.
        da_Table.GetDataset(ds_Table, ModulClass.sqlStr, "Person")
        cExecute = New connExecute("")
        Try

        ' All inserts share one transaction. On any error they are all rolled back and the
        ' exception is rethrown, so callers see the failure, unlike UpdateLang and DeleteLang.
        cExecute.BeginTransaction()

        ' ID_SlipLang is written into the SQL as a number; only personID is bound, through the
        ' single "?" placeholder.
        ModulClass.cmdsqlStr = " Insert into  PRM_SlipPersonType(personID,ID_SlipLang) Values(?," & ID_SlipLang & ")"
        cExecute.sqlStr = ModulClass.cmdsqlStr
        For Each row In ds_Table.Tables("Person").Rows
            ' For each row the command is set up and enlisted in the transaction again before @p1
            ' gets that row's PersonID and the insert runs.
            cExecute.cmdConnection()

            cExecute.Transaction()

            cExecute.sqlParameter_Value("@p1", "NM", row("PersonID"))

            cExecute.ExecuteNonQuery("")
        Next
        cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        Finally
            ' Runs after a commit and also after a rollback and rethrow, so the connection is
            ' closed on both paths.
            cExecute.close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the font settings and every header caption of record Tmpid. The placeholders are
    ''' positional "?" marks, so the order of the sqlParameter_Value calls must match the SET list
    ''' exactly. There are 72 of them: 2 font, 20 HCol1xx, 20 HCol2xx, 16 summary, 12 attendance and
    ''' overtime, then LangType and HCM. Adding a column means adding a call at the matching
    ''' position.
    ''' </summary>
    Sub UpdateLang()

        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ModulClass.cmdsqlStr = "Update  PRM_SlipLangtype3 set FontType=?,Fontsize=?," & _
                "HCol101=?,HCol102=?,HCol103=?,HCol104=?,HCol105=?,HCol106=?,HCol107=?,HCol108=?,HCol109=?,HCol110=?,HCol111=?,HCol112=?,HCol113=?,HCol114=?,HCol115=?,HCol116=?,HCol117=?,HCol118=?,HCol119=?,HCol120=?," & _
                "HCol201=?,HCol202=?,HCol203=?,HCol204=?,HCol205=?,HCol206=?,HCol207=?,HCol208=?,HCol209=?,HCol210=?,HCol211=?,HCol212=?,HCol213=?,HCol214=?,HCol215=?,HCol216=?,HCol217=?,HCol218=?,HCol219=?,HCol220=?," & _
                "HPersonCode=?,HNameP=?,HMounth=?,HtxtSlip=?,HpayDate=?,Hperiod=?,Hincom=?,HDec=?,HTotalIncom=?,HTotalDec=?,HYTDInCom=?,HYTDTAX=?,HYTDSSF=?,HYTDPF=?,HNETSalary=?,HAccNo=?," & _
                "HOT1=?,HOT2=?,HOT3=?,HOT4=?,HOT5=?,HOT6=?,HHour=?,HworkingDay=?,HAbsent=?,HLeave=?,HLate=?,HEarly=?, LangType=? ,HCM=? Where  ID_SlipLang =" & Tmpid
            cExecute.sqlStr = ModulClass.cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@P1", "NV", TFontType.Text)
            ' Val reads the leading number, so "12pt" gives 12, and empty or non-numeric text
            ' gives 0.
            cExecute.sqlParameter_Value("@P2", "I", Val(TFontsize.Text))
            cExecute.sqlParameter_Value("@P3", "NV", THCol101.Text)
            cExecute.sqlParameter_Value("@P4", "NV", THCol102.Text)
            cExecute.sqlParameter_Value("@P5", "NV", THCol103.Text)
            cExecute.sqlParameter_Value("@P6", "NV", THCol104.Text)
            cExecute.sqlParameter_Value("@P7", "NV", THCol105.Text)
            cExecute.sqlParameter_Value("@P8", "NV", THCol106.Text)
            cExecute.sqlParameter_Value("@P9", "NV", THCol107.Text)
            cExecute.sqlParameter_Value("@P10", "NV", THCol108.Text)
            cExecute.sqlParameter_Value("@P11", "NV", THCol109.Text)
            cExecute.sqlParameter_Value("@P12", "NV", THCol110.Text)
            cExecute.sqlParameter_Value("@P13", "NV", THCol111.Text)
            cExecute.sqlParameter_Value("@P14", "NV", THCol112.Text)
            cExecute.sqlParameter_Value("@P15", "NV", THCol113.Text)
            cExecute.sqlParameter_Value("@P16", "NV", THCol114.Text)
            cExecute.sqlParameter_Value("@P17", "NV", THCol115.Text)
            cExecute.sqlParameter_Value("@P18", "NV", THCol116.Text)
            cExecute.sqlParameter_Value("@P19", "NV", THCol117.Text)
            cExecute.sqlParameter_Value("@P20", "NV", THCol118.Text)
            cExecute.sqlParameter_Value("@P21", "NV", THCol119.Text)
            cExecute.sqlParameter_Value("@P22", "NV", THCol120.Text)

            ' The @P23 to @P42 calls bind the second block, HCol201 to HCol220, in ascending
            ' order.
            cExecute.sqlParameter_Value("@P23", "NV", THCol201.Text)
            cExecute.sqlParameter_Value("@P24", "NV", THCol202.Text)
            cExecute.sqlParameter_Value("@P25", "NV", THCol203.Text)
            cExecute.sqlParameter_Value("@P26", "NV", THCol204.Text)
            cExecute.sqlParameter_Value("@P27", "NV", THCol205.Text)
            cExecute.sqlParameter_Value("@P28", "NV", THCol206.Text)
            cExecute.sqlParameter_Value("@P29", "NV", THCol207.Text)
            cExecute.sqlParameter_Value("@P30", "NV", THCol208.Text)
            cExecute.sqlParameter_Value("@P31", "NV", THCol209.Text)
            cExecute.sqlParameter_Value("@P32", "NV", THCol210.Text)
            cExecute.sqlParameter_Value("@P33", "NV", THCol211.Text)
            cExecute.sqlParameter_Value("@P34", "NV", THCol212.Text)
            cExecute.sqlParameter_Value("@P35", "NV", THCol213.Text)
            cExecute.sqlParameter_Value("@P36", "NV", THCol214.Text)
            cExecute.sqlParameter_Value("@P37", "NV", THCol215.Text)
            cExecute.sqlParameter_Value("@P38", "NV", THCol216.Text)
            cExecute.sqlParameter_Value("@P39", "NV", THCol217.Text)
            cExecute.sqlParameter_Value("@P40", "NV", THCol218.Text)
            cExecute.sqlParameter_Value("@P41", "NV", THCol219.Text)
            cExecute.sqlParameter_Value("@P42", "NV", THCol220.Text)
            ' From here the order follows the SET list, HPersonCode through HAccNo, not the order
            ' the fields are declared.
            cExecute.sqlParameter_Value("@P43", "NV", THPersonCode.Text)
            cExecute.sqlParameter_Value("@P44", "NV", THNameP.Text)
            cExecute.sqlParameter_Value("@P45", "NV", THMounth.Text)
            cExecute.sqlParameter_Value("@P46", "NV", THtxtSlip.Text)
            cExecute.sqlParameter_Value("@P47", "NV", THpayDate.Text)
            cExecute.sqlParameter_Value("@P48", "NV", THperiod.Text)

            cExecute.sqlParameter_Value("@P49", "NV", THincom.Text)
            cExecute.sqlParameter_Value("@P50", "NV", THDec.Text)
            cExecute.sqlParameter_Value("@P51", "NV", THTotalIncom.Text)
            cExecute.sqlParameter_Value("@P52", "NV", THTotalDec.Text)
            cExecute.sqlParameter_Value("@P53", "NV", THYTDInCom.Text)
            cExecute.sqlParameter_Value("@P54", "NV", THYTDTAX.Text)
            cExecute.sqlParameter_Value("@P55", "NV", THYTDSSF.Text)
            cExecute.sqlParameter_Value("@P56", "NV", THYTDPF.Text)
            cExecute.sqlParameter_Value("@P57", "NV", THNETSalary.Text)
            cExecute.sqlParameter_Value("@P58", "NV", THAccNo.Text)
            ' @P59 to @P64 are HOT1 to HOT6; @P65 to @P70 follow with HHour, HworkingDay, HAbsent,
            ' HLeave, HLate and HEarly.
            cExecute.sqlParameter_Value("@P59", "NV", THOT1.Text)
            cExecute.sqlParameter_Value("@P60", "NV", THOT2.Text)
            cExecute.sqlParameter_Value("@P61", "NV", THOT3.Text)
            cExecute.sqlParameter_Value("@P62", "NV", THOT4.Text)
            cExecute.sqlParameter_Value("@P63", "NV", THOT5.Text)
            cExecute.sqlParameter_Value("@P64", "NV", THOT6.Text)
            cExecute.sqlParameter_Value("@P65", "NV", THHour.Text)
            cExecute.sqlParameter_Value("@P66", "NV", THworkingDay.Text)
            cExecute.sqlParameter_Value("@P67", "NV", THAbsent.Text)
            cExecute.sqlParameter_Value("@P68", "NV", THLeave.Text)
            cExecute.sqlParameter_Value("@P69", "NV", THLate.Text)
            cExecute.sqlParameter_Value("@P70", "NV", THEarly.Text)
            ' LangType comes before HCM in the SET list, so TLangType must stay at @P71 and THCM
            ' at @P72.
            cExecute.sqlParameter_Value("@P71", "NV", TLangType.Text)
            cExecute.sqlParameter_Value("@P72", "NV", THCM.Text)


            ' The command is enlisted in the transaction only after all 72 values are bound, then
            ' run once.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            ' The confirmation is shown only after a successful commit.
            MessageBox.Show("บันทึกเรียบร้อย", "ข้อความ")
        Catch ex As Exception
            ' The failure is rolled back and its message is shown. Callers get no exception.
            cExecute.Rollback()
            MessageBox.Show(ex.Message)
        End Try
        ' Reached after both a commit and a handled failure, because the Catch does not rethrow.
        cExecute.close()

    End Sub
    ''' <summary>
    ''' Deletes the current record after the user confirms. Only Cancel stops the handler; OK goes
    ''' on.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim _msb As DialogResult
        _msb = MessageBox.Show("คุณต้องการลบข้อมูลใช่หรือไม่ ?", "ยืนยัน", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        If _msb = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If


        ' A Tmpid of 0 or less means no record is selected, so nothing is deleted or reloaded.
        If Tmpid > 0 Then

            DeleteLang()
            ' The combo text is cleared before the reloads so the deleted record's name does not
            ' stay shown; LoadLang then runs before LoadLangID.
            mccLang.Text = ""

            LoadLang()
            LoadLangID()


        End If
    End Sub
    ''' <summary>
    ''' Deletes only the PRM_SlipLangtype3 row with ID_SlipLang equal to Tmpid. PRM_SlipPersonType
    ''' rows holding that ID are not touched by this statement, and Tmpid keeps its value. Errors
    ''' are rolled back and shown, not thrown, so the delete button still reloads after a failed
    ''' delete.
    ''' </summary>
    Sub DeleteLang()

        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ModulClass.cmdsqlStr = "Delete   PRM_SlipLangtype3   Where  ID_SlipLang =" & Tmpid
            cExecute.sqlStr = ModulClass.cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            cExecute.Rollback()
            MessageBox.Show(ex.Message)
        End Try
        ' Runs after both a commit and a handled failure.
        cExecute.close()

    End Sub

    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Me.Close()

    End Sub
End Class
