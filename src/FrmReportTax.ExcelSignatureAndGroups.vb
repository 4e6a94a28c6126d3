' Exports the tax report to Excel, stores per-company signature and rubber-stamp images, and makes
' sure report-group rows exist. ExportExcelTax_Old reads person rows joined with PRT_TmpReportTax
' for CompanyID through Mydata and writes one sheet row per person, refreshing a progress bar
' through DoEvents. Button6_Click and Button7_Click load a chosen image into PictureBox1 or
' PictureBox2 and turn it into bytes in im1 or im2. They then insert a PRT_Signature row for the
' company, or update the existing rows, inside a connExecute transaction. AddGroup and
' AddGroupSMpay insert each missing PRM_GroupReport row after checking for it through ds_Table.
' Option Compare Text makes string comparisons such as the ChkCust checks ignore case.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

#Region "Report Old Sum"

    ''' <summary>
    ''' Set to "N" when the signature dialog is cancelled for three ChkCust values, and to "Y" after
    ''' a save attempt for the same three values.
    ''' </summary>
    Dim chs_Selmedor As String
    ''' <summary>
    ''' Set to "Y" on every Button6 click before the dialog opens, and reset to "N" only when the
    ''' dialog is cancelled for two ChkCust values.
    ''' </summary>
    Dim chkssig As String
    ''' <summary>
    ''' Stamp counterpart of chkssig, driven by Button7_Click in the same way.
    ''' </summary>
    Dim chkTra As String


    ''' <summary>
    ''' Set to True by both image buttons as soon as they are clicked, whether or not a file is then
    ''' chosen.
    ''' </summary>
    Dim CkEditPic As Boolean
    ''' <summary>
    ''' Holds the last file picked by either image button, so a stamp pick overwrites a signature
    ''' pick.
    ''' </summary>
    Dim PicPath As String
    ''' <summary>
    ''' Encoded bytes of the signature image taken from PictureBox1, passed to SavePicture1 when
    ''' saving.
    ''' </summary>
    Dim im1() As Byte
    ''' <summary>
    ''' Receives a line, prefixed with a(0), whenever a signature or stamp save fails, before the
    ''' rollback.
    ''' </summary>
    Dim WError As System.IO.StreamWriter
    Dim a() As String

    ''' <summary>
    ''' Header cells go in row 1 and one row per person from row 2, in columns 1 to 6. The workbook
    ''' is then shown to the user unsaved instead of being written to disk.
    ''' </summary>
    Private Sub ExportExcelTax_Old()
        Dim dtsExport As New DataSet
        Dim daExport As New Mydata(adoConn)
        Dim dtsSum As New DataSet
        Dim daSum As New Mydata(adoConn)
        Dim dtsCal As New DataSet
        Dim daCal As New Mydata(adoConn)
        Dim dtsPerson As New DataSet
        Dim daPerson As New Mydata(adoConn)


        Dim intRowDts, intColDts As Integer
        Dim drDts, drDtsSalary, drPerson, drSSO As DataRow

        Dim objExcel As New Excel.Application
        Dim rng As Excel.Range
        Dim objBook As Excel.Workbook
        Dim objSheet As Excel.Worksheet
        Dim numDts(2) As Long
        Dim intIndex, intRow As Integer

        'Get data
        Dim SumTotalCol1 As Double
        Dim SumTotalCol2 As Double
        Dim SumTotalCol3 As Double
        Dim FNAmeT As String
        Dim LNAmeT As String


        Dim dvBrowse As DataView
        Dim dvExp As DataView
        Dim dvPerson As DataView
        Dim I As Integer
        ' CompanyID is joined into the text directly, and rows are sorted by TmpReportTaxID so the
        ' sheet follows that table's key order.
        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpReportTax.AllwType1A,  " & _
                      " PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " & _
                       "  PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS FROM         PRT_TmpReportTax INNER JOIN                  " & _
                       "     PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID where companyid = " & CompanyID & "  " & _
                        " Order by TmpReportTaxID "
        ' dtsPerson is a fresh DataSet, so the table does not exist yet, the call throws, and the
        ' empty Catch ignores it.
        Try
            dtsPerson.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPerson.GetDataset(dtsPerson, sqlStr, "PersonCode")

        objBook = objExcel.Workbooks.Add
        ' Relies on the new workbook containing a sheet named sheet1.
        objSheet = objBook.Worksheets("sheet1")

        intRowDts = dtsPerson.Tables("PersonCode").Rows.Count


        ' With no rows the user gets a "no data to export" message and nothing is written.
        If intRowDts = 0 Then

            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        ' Cells on a Range are relative to its top-left cell and may go past its bounds. Example:
        ' 3 persons give A1:AZ3, and data still lands in rows 2 to 4.
        rng = objSheet.Range("A1", "AZ" & intRowDts)
        intRow = 1
        intColDts = 6
        'Write Column header
        rng.Cells(1, 1).value = "รหัสพนักงาน"
        rng.Cells(1, 2).value = "ชื่อ"
        rng.Cells(1, 3).value = "นามสกุล"
        rng.Cells(1, 4).value = "ยอดรวมรายได้คอดภาษี"
        rng.Cells(1, 5).value = "จำนวนภาษี"
        rng.Cells(1, 6).value = "มาตรา"

        intRow = 1
        intColDts = 0
        numDts(0) = 0
        numDts(1) = 0
        numDts(2) = 0
        ' numDts(0) is the row total and numDts(1) counts the rows done, which together give the
        ' progress percentage.
        numDts(0) = dtsPerson.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each drPerson In dtsPerson.Tables("PersonCode").Rows

            ' Lets the form repaint the progress bar during the long loop; other UI events can
            ' also run mid-export.
            Application.DoEvents()
            numDts(1) = numDts(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Whole percent done, e.g. 3 of 8 rows gives Int(3 / 8 * 100) = 37. The guard
                ' above stops updates once BarMax is reached.
                XtraProgressBar1.BarValue = Int(numDts(1) / numDts(0) * 100)
                XtraProgressBar1.TextBegin = drPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' intRow starts at 1, so the first person goes to row 2. intColDts is reset to 0 after
            ' each row, so the increments always land in columns 1 to 6.
            intRow = intRow + 1
            intColDts = intColDts + 1
            ' The leading apostrophe makes Excel keep the code as text, so leading zeros are not
            ' dropped.
            rng.Cells(intRow, intColDts).value = "'" & drPerson("PersonCode")
            intColDts = intColDts + 1
            ' Appending "" turns a DBNull value into an empty string instead of failing.
            rng.Cells(intRow, intColDts).value = drPerson("FNAmeT") & ""
            intColDts = intColDts + 1
            rng.Cells(intRow, intColDts).value = drPerson("LNAmeT") & ""

            intColDts = intColDts + 1
            ' Each allowance goes through & "" and Val, so null or blank counts as 0. Example:
            ' 1000, null, 250.5 and "" sum to 1250.5. Val stops reading at the first non-numeric
            ' character.
            rng.Cells(intRow, intColDts).value = Val(drPerson("AllwType1A") & "") + Val(drPerson("AllwType2A") & "") + Val(drPerson("AllwType3A") & "") + Val(drPerson("AllwType4A") & "")

            intColDts = intColDts + 1
            rng.Cells(intRow, intColDts).value = Val(drPerson("IncTax") & "")
            intColDts = intColDts + 1
            rng.Cells(intRow, intColDts).value = drPerson("IDAllwSect") & ""

            intColDts = 0
        Next
        XtraProgressBar1.Visible = False
        ' The Excel objects are never released, and the open application is left to the user.
        objExcel.Visible = True
    End Sub

    ''' <summary>
    ''' Stores the chosen image as the company's signature. A cancel or an unreadable file returns
    ''' before any database work.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        CkEditPic = True
        chkssig = "Y"
        With OpenFileDialog1
            .InitialDirectory = "C:\" 'ระบุ Path เริ่มต้น
            .FilterIndex = 1
            ' FilterIndex 1 preselects "All Files", so any file type can be picked. A file that is
            ' not an image makes FromFile throw, and the picture is then left as it was.
            .Filter = "All Files|*.*|Bitmap|*.bmp|GIF|*.gif|JPEG|*.jpg"
        End With
        Dim im As Bitmap
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Image.FromFile keeps the file open for as long as this Image is alive.
                PictureBox1.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
            Catch ex As Exception
                Exit Sub
            End Try
            PicPath = OpenFileDialog1.FileName
        Else
            ' Cancelling only clears the picture and flags for the listed ChkCust values. Stored
            ' data is never changed on this path.
            If ChkCust = "isuzuoperation" Or ChkCust = "dorridor" Or ChkCust = "valrinia" Then
                PictureBox1.Image = Nothing
                chs_Selmedor = "N"
            End If
            If ChkCust = "dalvavan" Or ChkCust = "alnovio" Then
                PictureBox1.Image = Nothing
                chkssig = "N"
            End If
            Exit Sub
        End If

        ' Images wider than 200 px are scaled to exactly 200x300 whatever their proportions
        ' (400x100 becomes 200x300), and narrower ones are copied as they are. The saved bytes
        ' come from PictureBox1.Image, not from im1_.
        im = New Bitmap(OpenFileDialog1.FileName)
        If im.Size.Width > 200 Then
            im1_ = New Bitmap(im, 200, 300)
        Else
            im1_ = New Bitmap(im)
        End If
        im.Dispose()

        Dim ms As MemoryStream = New MemoryStream()
        ' RawFormat keeps the file's original encoding, such as JPEG or BMP, instead of
        ' re-encoding it.
        PictureBox1.Image.Save(ms, PictureBox1.Image.RawFormat)
        ' GetBuffer returns the stream's whole internal array, so its length can be larger than
        ' the bytes actually written.
        Dim Img() As Byte = ms.GetBuffer
        ms.Close()
        im1 = Img
        Img = Nothing

        sqlStr = " SELECT  * FROM   PRT_Signature  where companyid = " & CompanyID
        Try
            ' ds is shared, so clearing first stops rows from an earlier call mixing with this
            ' fill. If the table does not exist yet, the call throws and is ignored.
            ds.Tables("PRT_Signature").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "PRT_Signature")

        ' Whether a row exists for the company decides between insert and update, so each click
        ' only writes once.
        If ds.Tables("PRT_Signature").Rows.Count = 0 Then

            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' The values are bound to the ? markers by position, so they are added in marker
                ' order: image first, then CompanyID.
                cmdsqlStr = " Insert into PRT_Signature (signature,companyid)  values(?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.Transaction()


                ' A file that failed to load has already returned, so the image is present and im1
                ' holds the non-empty buffer from above, which sends this handler to
                ' SavePicture1(im1).
                If PictureBox1.Image Is Nothing Then
                    cExecute.sqlParameter_Value("@p1", "IM", DBNull.Value)
                Else
                    If im1.Length = 0 Then
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture_())
                    Else
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture1(im1))
                    End If
                End If

                cExecute.sqlParameter_Value("@p2", "I", CompanyID)
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                ' On failure the error is logged and the transaction is rolled back. The picture
                ' box still shows the new image even though nothing was stored.
                WError.WriteLine(a(0) & "Error")
                cExecute.Rollback()
            End Try

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' Updates every PRT_Signature row for the company and leaves its rubberstamp
                ' column unchanged.
                cmdsqlStr = " Update PRT_Signature set signature=?  Where companyid=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.Transaction()

                If PictureBox1.Image Is Nothing Then
                    cExecute.sqlParameter_Value("@p1", "IM", DBNull.Value)
                Else
                    If im1.Length = 0 Then
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture_())
                    Else
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture1(im1))
                    End If
                End If
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                WError.WriteLine(a(0) & "Error")
                cExecute.Rollback()
            End Try
        End If

        ' Set after the save attempt whether it committed or rolled back.
        If ChkCust = "isuzuoperation" Or ChkCust = "dorridor" Or ChkCust = "valrinia" Then
            chs_Selmedor = "Y"
        End If

    End Sub

    ''' <summary>
    ''' Opens the 20A settings form modally; nothing is read back from it afterwards.
    ''' </summary>
    Private Sub Btn20A_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn20A.Click
        Dim pdt As New frmSetting20A
        pdt.ShowDialog()
    End Sub

#End Region
    ''' <summary>
    ''' Encoded bytes of the rubber-stamp image from PictureBox2, filled by Button7_Click.
    ''' </summary>
    Dim im2() As Byte
    Dim im1_ As Drawing.Bitmap
    ''' <summary>
    ''' Stamp counterpart of im1_, resized by the same 200-pixel rule.
    ''' </summary>
    Dim im11_ As Drawing.Bitmap

    ''' <summary>
    ''' Makes sure two PRM_GroupReport rows exist for the company, with Group1 '1' and '2'. Each
    ''' call also hides Button3 and widens mcc_GroupReport by 30, so repeated calls keep widening
    ''' it.
    ''' </summary>
    Public Sub AddGroup()
        Button3.Visible = False

        mcc_GroupReport.Width = mcc_GroupReport.Width + 30
        Dim ExChk1 As Exception
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ExChk1
        End Try

        ' isnull(Group2,'') matches both NULL and empty Group2, so either kind of existing row
        ' stops a duplicate insert.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        ' An empty Then branch means an existing row needs no action; only a missing row is
        ' inserted.
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'1','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If

        'เพิ่มเก็บจนกว่าจะเปลี่ยนstatus
        Dim ExChk2 As Exception
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ExChk2
        End Try
        ' This check ignores Group2, so any Group1 = '2' row, whatever its Group2, stops the
        ' insert.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'2','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same two rows as AddGroup plus a third row ('1','2',''), each checked and inserted in its
    ''' own transaction, so one failure does not undo the others.
    ''' </summary>
    Public Sub AddGroupSMpay()
        Button3.Visible = False

        mcc_GroupReport.Width = mcc_GroupReport.Width + 30
        Dim ExChk1 As Exception
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ExChk1
        End Try

        ' Only the single-level '1','','' row passes this check; the Group1='1', Group2='2' row is
        ' checked below.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'1','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If

        'เพิ่มเก็บจนกว่าจะเปลี่ยนstatus
        Dim ExChk2 As Exception
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ExChk2
        End Try
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'2','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If

        Dim ExChk3 As Exception
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ExChk3
        End Try
        ' Only an exact Group2 = '2' counts here, so the single-level '1' row from the first check
        ' does not block this insert.
        sqlStr = " SELECT  * FROM PRM_GroupReport " & _
                    " Where Group1='1' and Group2='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'1','2','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stamp version of Button6_Click, using PictureBox2, im2 and the rubberstamp column. A cancel
    ''' touches chkTra only, never chs_Selmedor.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        CkEditPic = True
        chkTra = "Y"
        With OpenFileDialog1
            .InitialDirectory = "C:\" 'ระบุ Path เริ่มต้น
            .FilterIndex = 1
            .Filter = "All Files|*.*|Bitmap|*.bmp|GIF|*.gif|JPEG|*.jpg"
        End With
        Dim im As Bitmap
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                PictureBox2.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
            Catch ex As Exception
                Exit Sub
            End Try
            PicPath = OpenFileDialog1.FileName
        Else
            If ChkCust = "dalvavan" Or ChkCust = "alnovio" Then
                PictureBox2.Image = Nothing
                chkTra = "N"
            End If
            Exit Sub
        End If

        ' Same resize rule as the signature: width over 200 forces 200x300. The stored bytes still
        ' come from PictureBox2.Image.
        im = New Bitmap(OpenFileDialog1.FileName)
        If im.Size.Width > 200 Then
            im11_ = New Bitmap(im, 200, 300)
        Else
            im11_ = New Bitmap(im)
        End If
        im.Dispose()

        Dim ms As MemoryStream = New MemoryStream()
        PictureBox2.Image.Save(ms, PictureBox2.Image.RawFormat)
        ' As with im1, this is the whole internal buffer of the stream, not a trimmed copy.
        Dim Img() As Byte = ms.GetBuffer
        ms.Close()
        im2 = Img
        Img = Nothing

        sqlStr = " SELECT  * FROM   PRT_Signature  where companyid = " & CompanyID
        Try
            ds.Tables("PRT_Signature").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "PRT_Signature")

        ' A new row gets only the stamp and companyid, and its signature column is left to the
        ' table's default.
        If ds.Tables("PRT_Signature").Rows.Count = 0 Then

            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                cmdsqlStr = " Insert into PRT_Signature (rubberstamp,companyid)  values(?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.Transaction()


                If PictureBox2.Image Is Nothing Then
                    cExecute.sqlParameter_Value("@p1", "IM", DBNull.Value)
                Else
                    If im2.Length = 0 Then
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture_1())
                    Else
                        ' Here the non-empty buffer goes to SavePicture and the empty case to
                        ' SavePicture_1, the opposite pairing of names from the signature handler.
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture(im2))
                    End If
                End If

                cExecute.sqlParameter_Value("@p2", "I", CompanyID)
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                WError.WriteLine(a(0) & "Error")
                cExecute.Rollback()
            End Try

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' Updates the rubberstamp column of every row for the company and leaves the
                ' signature unchanged.
                cmdsqlStr = " Update PRT_Signature set rubberstamp=?  Where companyid=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.Transaction()

                If PictureBox2.Image Is Nothing Then
                    cExecute.sqlParameter_Value("@p1", "IM", DBNull.Value)
                Else
                    If im2.Length = 0 Then
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture_1())
                    Else
                        cExecute.sqlParameter_Value("@p1", "IM", SavePicture(im2))
                    End If
                End If
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                WError.WriteLine(a(0) & "Error")
                cExecute.Rollback()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail settings form modally, and this form reloads nothing when it closes.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        Dim pdt As New frmSetDetail
        pdt.ShowDialog()
    End Sub
End Class
