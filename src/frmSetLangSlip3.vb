' Maintains the company's payslip label sets in table PRM_SlipLangtype3, where each row holds a
' font, a size and the header texts for one slip layout. Load builds the shared DataSet and
' adapter and lists the company's sets in mccLang; closing that dropdown runs LoadLangID, which
' copies the chosen row into the text boxes and records its key in Tmpid. The "+" button inserts a
' new row with default labels and relists the sets. The save button updates the loaded row only
' when Tmpid is positive. Option Compare Text makes every string comparison in this file
' case-insensitive.
Option Compare Text
Partial Public Class frmSetLangSlip3
    Inherits System.Windows.Forms.Form

    Public Sub insertLang(ByVal ST As String)
        ' A new connExecute is made on each call, and it is closed at the end of the method
        ' whether the insert succeeded or failed.
        cExecute = New connExecute("")
        Try
            ' The insert runs inside a transaction, so a failure in any step leaves no partial row
            ' behind.
            cExecute.BeginTransaction()
            ' The ? markers are matched by position. The sqlParameter_Value calls below must
            ' therefore follow this column list's order: 73 columns, so @P1 is FontType, @P71 is
            ' ID_Company and @P73 is HCM. Adding a column means adding a ? and a parameter call at
            ' the same place in the sequence.
            cmdsqlStr = " insert into  PRM_SlipLangtype3 (FontType,Fontsize,HCol101,HCol102,HCol103,HCol104,HCol105,HCol106,HCol107,HCol108,HCol109,HCol110,HCol111,HCol112,HCol113,HCol114,HCol115,HCol116,HCol117,HCol118,HCol119,HCol120" & _
           ",HCol201,HCol202,HCol203,HCol204,HCol205,HCol206,HCol207,HCol208,HCol209,HCol210,HCol211,HCol212,HCol213,HCol214,HCol215,HCol216,HCol217,HCol218,HCol219,HCol220,HPersonCode,HNameP" & _
           ",HMounth,HtxtSlip,HpayDate,Hperiod,Hincom,HDec,HTotalIncom,HTotalDec,HYTDInCom,HYTDTAX,HYTDSSF,HYTDPF,HNETSalary" & _
           ",HAccNo,HOT1,HOT2,HOT3,HOT4,HOT5,HOT6,HHour,HworkingDay,HAbsent,HLeave,HLate,HEarly,ID_Company,LangType,HCM)  " & _
           "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
            ' The command text is set and cmdConnection is called before any parameter is added,
            ' and every parameter call below uses this prepared command.
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            ' New sets start with font BrowalliaUPC at size 9, which the user can change later
            ' through TFontType and TFontsize.
            cExecute.sqlParameter_Value("@P1", "NV", "BrowalliaUPC")
            cExecute.sqlParameter_Value("@P2", "I", 9)
            ' @P3 through @P42 fill HCol101 to HCol120 and HCol201 to HCol220, and all forty of
            ' them start empty.
            cExecute.sqlParameter_Value("@P3", "NV", "")
            cExecute.sqlParameter_Value("@P4", "NV", "")
            cExecute.sqlParameter_Value("@P5", "NV", "")
            cExecute.sqlParameter_Value("@P6", "NV", "")
            cExecute.sqlParameter_Value("@P7", "NV", "")
            cExecute.sqlParameter_Value("@P8", "NV", "")
            cExecute.sqlParameter_Value("@P9", "NV", "")
            cExecute.sqlParameter_Value("@P10", "NV", "")
            cExecute.sqlParameter_Value("@P11", "NV", "")
            cExecute.sqlParameter_Value("@P12", "NV", "")
            cExecute.sqlParameter_Value("@P13", "NV", "")
            cExecute.sqlParameter_Value("@P14", "NV", "")
            cExecute.sqlParameter_Value("@P15", "NV", "")
            cExecute.sqlParameter_Value("@P16", "NV", "")
            cExecute.sqlParameter_Value("@P17", "NV", "")
            cExecute.sqlParameter_Value("@P18", "NV", "")
            cExecute.sqlParameter_Value("@P19", "NV", "")
            cExecute.sqlParameter_Value("@P20", "NV", "")
            cExecute.sqlParameter_Value("@P21", "NV", "")
            cExecute.sqlParameter_Value("@P22", "NV", "")
            cExecute.sqlParameter_Value("@P23", "NV", "")
            cExecute.sqlParameter_Value("@P24", "NV", "")
            cExecute.sqlParameter_Value("@P25", "NV", "")
            cExecute.sqlParameter_Value("@P26", "NV", "")
            cExecute.sqlParameter_Value("@P27", "NV", "")
            cExecute.sqlParameter_Value("@P28", "NV", "")
            cExecute.sqlParameter_Value("@P29", "NV", "")
            cExecute.sqlParameter_Value("@P30", "NV", "")
            cExecute.sqlParameter_Value("@P31", "NV", "")
            cExecute.sqlParameter_Value("@P32", "NV", "")
            cExecute.sqlParameter_Value("@P33", "NV", "")
            cExecute.sqlParameter_Value("@P34", "NV", "")
            cExecute.sqlParameter_Value("@P35", "NV", "")
            cExecute.sqlParameter_Value("@P36", "NV", "")
            cExecute.sqlParameter_Value("@P37", "NV", "")
            cExecute.sqlParameter_Value("@P38", "NV", "")
            cExecute.sqlParameter_Value("@P39", "NV", "")
            cExecute.sqlParameter_Value("@P40", "NV", "")
            cExecute.sqlParameter_Value("@P41", "NV", "")
            cExecute.sqlParameter_Value("@P42", "NV", "")
            ' @P43 through @P70 give HPersonCode through HEarly fixed Thai default headers, some
            ' followed by an English one after a slash.
            cExecute.sqlParameter_Value("@P43", "NV", "รหัสพนักงาน")
            cExecute.sqlParameter_Value("@P44", "NV", "ชื่อ-นามสกุล")
            cExecute.sqlParameter_Value("@P45", "NV", "เดือน")
            cExecute.sqlParameter_Value("@P46", "NV", "ใบจ่ายเงินเดือน  / PAYROLL")
            cExecute.sqlParameter_Value("@P47", "NV", "วันที่จ่ายเงิน")
            cExecute.sqlParameter_Value("@P48", "NV", "งวด")
            cExecute.sqlParameter_Value("@P49", "NV", "รายการได้ / Income")
            cExecute.sqlParameter_Value("@P50", "NV", "รายการหัก / Deduct")
            cExecute.sqlParameter_Value("@P51", "NV", "รวมรายได้ / Total Income")
            cExecute.sqlParameter_Value("@P52", "NV", "รวมรายหัก / Total Deduct")
            cExecute.sqlParameter_Value("@P53", "NV", "รายได้สะสม")
            cExecute.sqlParameter_Value("@P54", "NV", "ภาษีสะสม")
            cExecute.sqlParameter_Value("@P55", "NV", "ประกันสังคมสะสม")
            cExecute.sqlParameter_Value("@P56", "NV", "กองทุนสำรองเลี้ยงชีพสะสม")
            cExecute.sqlParameter_Value("@P57", "NV", "รายได้สุทธิ")
            cExecute.sqlParameter_Value("@P58", "NV", "เลขที่บัญชี")
            cExecute.sqlParameter_Value("@P59", "NV", "โอที 1")
            cExecute.sqlParameter_Value("@P60", "NV", "โอที 2")
            cExecute.sqlParameter_Value("@P61", "NV", "โอที 3")
            cExecute.sqlParameter_Value("@P62", "NV", "โอที 4")
            cExecute.sqlParameter_Value("@P63", "NV", "โอที 5")
            cExecute.sqlParameter_Value("@P64", "NV", "โอที 6")
            cExecute.sqlParameter_Value("@P65", "NV", "ชม.")
            cExecute.sqlParameter_Value("@P66", "NV", "วันทำงาน")
            cExecute.sqlParameter_Value("@P67", "NV", "ขาดงาน")
            cExecute.sqlParameter_Value("@P68", "NV", "ลา")
            cExecute.sqlParameter_Value("@P69", "NV", "สาย")
            cExecute.sqlParameter_Value("@P70", "NV", "ออกก่อน")
            ' The row is tagged with CompanyID, which is the same filter LoadLang uses, so the new
            ' set appears in this company's list.
            cExecute.sqlParameter_Value("@P71", "NM", CompanyID)
            ' Appending "" turns a Nothing argument into an empty string, so LangType is never
            ' sent as null.
            cExecute.sqlParameter_Value("@P72", "NV", ST & "")
            ' HCM is the last column in the list, so its parameter comes last even though it sits
            ' apart from the other header texts.
            cExecute.sqlParameter_Value("@P73", "NV", "แผนก")

            ' Commit is reached only when ExecuteNonQuery does not throw; any exception before it
            ' jumps to the Rollback below.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' On any failure the insert is rolled back and its message is shown.
            cExecute.Rollback()
            MessageBox.Show(ex.Message)
        End Try
        ' This runs after both success and rollback, because the Catch does not rethrow.
        cExecute.close()
    End Sub
    ''' <summary>Makes the data objects the handlers read and lists the company's label sets.</summary>
    Private Sub frmSetLangSlip3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ds_Table = New DataSet
        da_Table = New Mydata(adoConn)
        ' ds_Table and da_Table must be created before this call, because LoadLang uses both of
        ' them.
        LoadLang()
    End Sub

    ''' <summary>
    ''' Lists the company's label sets (PRM_SlipLangtype3) in mccLang; the delete button reloads the
    ''' list through it.
    ''' </summary>
    Private Sub LoadLang()
        Try
            ' Clearing the old rows stops a reload from appending duplicates. On the first call
            ' the "Lang" table does not exist yet, so Tables("Lang") returns Nothing, and the
            ' empty Catch swallows the error that follows.
            ds_Table.Tables("Lang").Clear()
        Catch ex As Exception
        End Try
        ' CompanyID is joined straight into the SQL text, and the sets are listed in ascending
        ' ID_SlipLang order.
        sqlStr = " Select * from PRM_SlipLangtype3 Where ID_Company =" & CompanyID & " Order by ID_SlipLang "
        da_Table.GetDataset(ds_Table, sqlStr, "Lang")
        ' Binding the table to mccLang lets its Value give the selected row's ID_SlipLang, which
        ' LoadLangID then reads.
        mccLang.SetDataBinding(ds_Table, "Lang")
    End Sub

    ''' <summary>
    ''' Copies one label set into the editing boxes, and sets Tmpid so that the save button knows
    ''' whether there is a row to update.
    ''' </summary>
    Public Sub LoadLangID()
        ' When nothing is chosen in mccLang, the boxes and Tmpid keep their current values.
        If mccLang.Text <> "" Then
            Try
                ' The same clear-or-ignore pattern as in LoadLang keeps the "ID" table down to
                ' only the row fetched next.
                ds_Table.Tables("ID").Clear()
            Catch ex As Exception

            End Try

            ' The lookup uses the set's own key, so at most one row should come back, and only
            ' Rows(0) is read.
            sqlStr = " Select * from PRM_SlipLangtype3 Where ID_SlipLang =" & mccLang.Value
            da_Table.GetDataset(ds_Table, sqlStr, "ID")
            If ds_Table.Tables("ID").Rows.Count > 0 Then
                Dim dr As DataRow = ds_Table.Tables("ID").Rows(0)
                ' A positive Tmpid is what later allows Button10 to call UpdateLang for this row.
                Tmpid = dr("ID_SlipLang")
                ' Appending "" lets a null database value show as an empty box instead of raising
                ' an error.
                TLangType.Text = dr("LangType") & ""
                TFontType.Text = dr("FontType") & ""
                TFontsize.Text = dr("Fontsize") & ""
                THCol101.Text = dr("HCol101") & ""
                THCol102.Text = dr("HCol102") & ""
                THCol103.Text = dr("HCol103") & ""
                THCol104.Text = dr("HCol104") & ""
                THCol105.Text = dr("HCol105") & ""
                THCol106.Text = dr("HCol106") & ""
                THCol107.Text = dr("HCol107") & ""
                THCol108.Text = dr("HCol108") & ""
                THCol109.Text = dr("HCol109") & ""
                THCol110.Text = dr("HCol110") & ""
                THCol111.Text = dr("HCol111") & ""
                THCol112.Text = dr("HCol112") & ""
                THCol113.Text = dr("HCol113") & ""
                THCol114.Text = dr("HCol114") & ""
                THCol115.Text = dr("HCol115") & ""
                THCol116.Text = dr("HCol116") & ""
                THCol117.Text = dr("HCol117") & ""
                THCol118.Text = dr("HCol118") & ""
                THCol119.Text = dr("HCol119") & ""
                THCol120.Text = dr("HCol120") & ""
                THCol201.Text = dr("HCol201") & ""
                THCol202.Text = dr("HCol202") & ""
                THCol203.Text = dr("HCol203") & ""
                THCol204.Text = dr("HCol204") & ""
                THCol205.Text = dr("HCol205") & ""
                THCol206.Text = dr("HCol206") & ""
                THCol207.Text = dr("HCol207") & ""
                THCol208.Text = dr("HCol208") & ""
                THCol209.Text = dr("HCol209") & ""
                THCol210.Text = dr("HCol210") & ""
                THCol211.Text = dr("HCol211") & ""
                THCol212.Text = dr("HCol212") & ""
                THCol213.Text = dr("HCol213") & ""
                THCol214.Text = dr("HCol214") & ""
                THCol215.Text = dr("HCol215") & ""
                THCol216.Text = dr("HCol216") & ""
                THCol217.Text = dr("HCol217") & ""
                THCol218.Text = dr("HCol218") & ""
                THCol219.Text = dr("HCol219") & ""
                THCol220.Text = dr("HCol220") & ""

                ' These header boxes mirror the columns that insertLang fills from @P43 to @P70,
                ' plus HCM.
                THPersonCode.Text = dr("HPersonCode") & ""
                THNameP.Text = dr("HNameP") & ""
                THMounth.Text = dr("HMounth") & ""
                THtxtSlip.Text = dr("HtxtSlip") & ""
                THpayDate.Text = dr("HpayDate") & ""
                THperiod.Text = dr("Hperiod") & ""
                THincom.Text = dr("Hincom") & ""
                THDec.Text = dr("HDec") & ""
                THTotalIncom.Text = dr("HTotalIncom") & ""
                THTotalDec.Text = dr("HTotalDec") & ""
                THYTDInCom.Text = dr("HYTDInCom") & ""
                THYTDTAX.Text = dr("HYTDTAX") & ""
                THYTDSSF.Text = dr("HYTDSSF") & ""
                THYTDPF.Text = dr("HYTDPF") & ""
                THNETSalary.Text = dr("HNETSalary") & ""
                THAccNo.Text = dr("HAccNo") & ""
                THOT1.Text = dr("HOT1") & ""
                THOT2.Text = dr("HOT2") & ""
                THOT3.Text = dr("HOT3") & ""
                THOT4.Text = dr("HOT4") & ""
                THOT5.Text = dr("HOT5") & ""
                THOT6.Text = dr("HOT6") & ""
                THHour.Text = dr("HHour") & ""
                THworkingDay.Text = dr("HworkingDay") & ""
                THAbsent.Text = dr("HAbsent") & ""
                THLeave.Text = dr("HLeave") & ""
                THLate.Text = dr("HLate") & ""
                THEarly.Text = dr("HEarly") & ""
                THCM.Text = dr("HCM") & ""
            Else
                ' When the ID no longer exists, Tmpid is reset to 0 and every box is blanked, so a
                ' later save makes no update.
                Tmpid = 0
                TLangType.Text = ""
                TFontType.Text = ""
                TFontsize.Text = ""
                THCol101.Text = ""
                THCol102.Text = ""
                THCol103.Text = ""
                THCol104.Text = ""
                THCol105.Text = ""
                THCol106.Text = ""
                THCol107.Text = ""
                THCol108.Text = ""
                THCol109.Text = ""
                THCol110.Text = ""
                THCol111.Text = ""
                THCol112.Text = ""
                THCol113.Text = ""
                THCol114.Text = ""
                THCol115.Text = ""
                THCol116.Text = ""
                THCol117.Text = ""
                THCol118.Text = ""
                THCol119.Text = ""
                THCol120.Text = ""
                THCol201.Text = ""
                THCol202.Text = ""
                THCol203.Text = ""
                THCol204.Text = ""
                THCol205.Text = ""
                THCol206.Text = ""
                THCol207.Text = ""
                THCol208.Text = ""
                THCol209.Text = ""
                THCol210.Text = ""
                THCol211.Text = ""
                THCol212.Text = ""
                THCol213.Text = ""
                THCol214.Text = ""
                THCol215.Text = ""
                THCol216.Text = ""
                THCol217.Text = ""
                THCol218.Text = ""
                THCol219.Text = ""
                THCol220.Text = ""
                THPersonCode.Text = ""
                THNameP.Text = ""
                THMounth.Text = ""
                THtxtSlip.Text = ""
                THpayDate.Text = ""
                THperiod.Text = ""
                THincom.Text = ""
                THDec.Text = ""
                THTotalIncom.Text = ""
                THTotalDec.Text = ""
                THYTDInCom.Text = ""
                THYTDTAX.Text = ""
                THYTDSSF.Text = ""
                THYTDPF.Text = ""
                THNETSalary.Text = ""
                THAccNo.Text = ""
                THOT1.Text = ""
                THOT2.Text = ""
                THOT3.Text = ""
                THOT4.Text = ""
                THOT5.Text = ""
                THOT6.Text = ""
                THHour.Text = ""
                THworkingDay.Text = ""
                THAbsent.Text = ""
                THLeave.Text = ""
                THLate.Text = ""
                THEarly.Text = ""
                THCM.Text = ""
            End If

        End If


    End Sub

    Private Sub mccLang_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccLang.CloseUp
        ' A set is loaded only when the dropdown closes. Changing the selection in any other way
        ' leaves the boxes showing the previous set.
        LoadLangID()
    End Sub

    ''' <summary>
    ''' "+": adds a label set named as typed in ชื่อภาษา (TLangType), with insertLang's defaults, and
    ''' lists it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        insertLang(TLangType.Text)
        ' The list is reloaded even when insertLang has rolled back, because insertLang handles
        ' its own errors and does not rethrow.
        LoadLang()
    End Sub

    ''' <summary>
    ''' Saves the edited set after the user confirms, then, for one customer setting, passes the
    ''' company's first set to AddpersontoSliplang.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Choosing Cancel leaves the method before anything is written. Any other result goes on
        ' to the save.
        If (MessageBox.Show("คุณต้องการบันทึกข้อมูลใช่หรือไม่ ?", "ยืนยัน", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel) Then
            Exit Sub
        End If
        ' Saving only updates an existing row and never inserts one. With Tmpid at 0, for example
        ' before any set is picked, nothing is written here.
        If Tmpid > 0 Then
            UpdateLang()
        End If

        ' Option Compare Text makes this comparison case-insensitive, so "Valremex" also matches.
        If ChkCust = "valremex" Then
            Try
                ' Old rows are cleared the same way as in LoadLang. On the first run the table
                ' does not exist yet, so the error is ignored.
                ds_Table.Tables("PRM_SlipLangtype3").Clear()
            Catch ex As Exception

            End Try
            ' Top 1 together with the ascending order picks the company's lowest ID_SlipLang. This
            ' may not be the set that was just saved through Tmpid.
            sqlStr = " Select Top 1 * from PRM_SlipLangtype3 Where ID_Company =" & CompanyID & " Order by ID_SlipLang "
            da_Table.GetDataset(ds_Table, sqlStr, "PRM_SlipLangtype3")
            ' When the company has no label set, AddpersontoSliplang is skipped.
            If Not ds_Table.Tables("PRM_SlipLangtype3").Rows.Count = 0 Then
                AddpersontoSliplang(ds_Table.Tables("PRM_SlipLangtype3").Rows(0)("ID_SlipLang"))
            End If
        End If

    End Sub

End Class
