' Exports the company's personal income tax data to a new Excel workbook. The button handler
' copies values from the Tax91 array into the 62-slot Tax91E array in the export's column order,
' then calls ExportExcelTax. ExportExcelTax loads the company's rows from PRT_TmpReportTax joined
' to PNT_Person, writes 62 Thai header cells on row 1, and writes one sheet row per loaded record
' while a progress bar advances. Each data row takes its cells from Tax91E, so Tax91E must be
' filled before the export runs; the loop reads only PersonCode from each record, for the progress
' text. The workbook is left open in a visible Excel window and is not saved here.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Depends on sqlStr, CompanyID and adoConn from the rest of the form, and on Tax91E already
    ''' being filled. Excel is left running and visible when rows exist, and is closed when there
    ''' are none.
    ''' </summary>
    Private Sub ExportExcelTax()
        Dim TmpData As New DataSet
        Dim TmpAdp As New Mydata(adoConn)

        Dim TmpData1 As New DataSet
        Dim TmpAdp1 As New Mydata(adoConn)

        Dim RptData As New DataSet
        Dim RptAdp As New Mydata(adoConn)

        Dim RptData1 As New DataSet
        Dim RptAdp1 As New Mydata(adoConn)


        Dim rowCount As Integer
        Dim columnCount As Integer
        Dim selection As Excel.Range

        Dim xlApp As New Excel.ApplicationClass()
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        Dim I As Integer
        Dim DrwData As DataRow
        Dim DrwData1 As DataRow
        Dim DrwData2 As DataRow
        Dim DrwData3 As DataRow

        Dim dvs As DataView
        Dim dvs1 As DataView
        Dim dvs2 As DataView

        Dim finalCode As String
        Dim Amphurcode As String


        Dim procesRec(2) As Long
        Dim J As Integer
        Dim allRec As Double
        Dim Iamtgc As String
        Dim Iamtgd As String
        Dim Iamthd As String
        Dim Iamths As String

        ' CompanyID is concatenated into the query text. Ordering by TmpReportTaxID fixes the
        ' order in which records reach the sheet.
        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpReportTax.AllwType1A, " & _
        "                     PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " & _
        "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS" & _
        " FROM         PRT_TmpReportTax INNER JOIN " & _
        "                     PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID where companyid = " & CompanyID & _
        "   Order by TmpReportTaxID "
        ' On a freshly created DataSet the PersonCode table does not exist yet, so Clear throws
        ' and the empty Catch swallows it. The call only has an effect if the table already held
        ' rows.
        Try
            TmpData.Tables("PersonCode").Clear()

        Catch ex As Exception

        End Try
        TmpAdp.GetDataset(TmpData, sqlStr, "PersonCode")
        'Tax91
        xlWorkBook = xlApp.Workbooks.Add
        ' The name "sheet1" relies on the default sheet name of a new workbook.
        xlWorkSheet = xlWorkBook.Worksheets("sheet1")
        rowCount = TmpData.Tables("PersonCode").Rows.Count

        ' With no records, this shows a no-data message, closes the unsaved workbook and quits
        ' Excel, so no hidden instance is left behind.
        If rowCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlWorkBook.Close(False)
            xlApp.Quit()
            Exit Sub
        End If


        ' BJ is the 62nd column, matching the 62 header cells. Cells.Item indexes relative to A1,
        ' so rows written past rowCount still land on the sheet: with 5 records, the header is row
        ' 1 and data fills rows 2 to 6.
        selection = xlWorkSheet.Range("A1", "BJ" & rowCount)
        I = 1

        columnCount = 62


        ' Row 1 holds the Thai headers, one per export column, from the sequence number in column
        ' 1 to the refund method in column 62. Their order must match the Tax91E slot order set in
        ' Button4_Click.
        selection.Cells.Item(1, 1).value = "ลำดับที่"
        selection.Cells.Item(1, 2).value = "ยื่นปกติ"
        selection.Cells.Item(1, 3).value = "เลขประจำตัวปชช.ของผู้เสียภาษี"
        selection.Cells.Item(1, 4).value = "เลขที่ผู้เสียภาษี"
        selection.Cells.Item(1, 5).value = "คำนำหน้าชื่อผู้เสียภาษี"
        selection.Cells.Item(1, 6).value = "ชื่อ"
        selection.Cells.Item(1, 7).value = "นามสกุล"

        selection.Cells.Item(1, 8).value = "สถานะผู้มีเงินได้"
        selection.Cells.Item(1, 9).value = "สถานะการสมรส"
        selection.Cells.Item(1, 10).value = "เลขประจำตัว ปชช.คู่สมรส"
        selection.Cells.Item(1, 11).value = "เลขผู้เสียภาษีคู่สมรส"
        selection.Cells.Item(1, 12).value = "คำนำหน้าชื่อคู่สมรส"
        selection.Cells.Item(1, 13).value = "ชื่อคู่สมรส"
        selection.Cells.Item(1, 14).value = "นามสกุลคู่สมรส"
        selection.Cells.Item(1, 15).value = "เงินได้พึงประเมิน"
        selection.Cells.Item(1, 16).value = "เงินสะสมกลช(ส่วนที่เกิน10000)"
        selection.Cells.Item(1, 17).value = "เงินสะสมกบข."
        selection.Cells.Item(1, 18).value = "เงินทุนสะสมกองทุนสงเคราะห์"
        selection.Cells.Item(1, 19).value = "เงินชดเชยที่ได้ตามกฎหมายแรงงาน"
        selection.Cells.Item(1, 20).value = "เงินได้ก่อนหักค่าใช้จ่าย"
        selection.Cells.Item(1, 21).value = "ค่าใช้จ่าย40%ไม่เกิน60000"
        selection.Cells.Item(1, 22).value = "เงินได้หลังหักค่าใช้จ่าย"
        selection.Cells.Item(1, 23).value = "ค่าลดหย่อนผู้มีเงินได้"
        selection.Cells.Item(1, 24).value = "ค่าลดหย่อนคู่สมรส"
        selection.Cells.Item(1, 25).value = "จำนวนบุตรที่ไม่ศึกษา"
        selection.Cells.Item(1, 26).value = "ค่าลดหย่อนบุตรที่ไม่ศึกษา"
        selection.Cells.Item(1, 27).value = "จำนวนบุตรที่ศึกษา"
        selection.Cells.Item(1, 28).value = "ค่าลดหย่อนบุตรที่ศึกษา"
        selection.Cells.Item(1, 29).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี"
        selection.Cells.Item(1, 30).value = "ค่าลดหย่อนบิดาผู้มีเงินได้"
        selection.Cells.Item(1, 31).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
        selection.Cells.Item(1, 32).value = "ค่าลดหย่อนมารดาผู้มีเงินได้"
        selection.Cells.Item(1, 33).value = "เลขประจำตัวปชช.บิดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
        selection.Cells.Item(1, 34).value = "ค่าลดหย่อนบิดาคู่สมรส"
        selection.Cells.Item(1, 35).value = "เลขประจำตัวปชช.มารดาคุ่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
        selection.Cells.Item(1, 36).value = "ค่าลดหย่อนมารดาคู่สมรส"
        selection.Cells.Item(1, 37).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี"
        selection.Cells.Item(1, 38).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
        selection.Cells.Item(1, 39).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี คู่สมรส"
        selection.Cells.Item(1, 40).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี คู่สมรส"
        selection.Cells.Item(1, 41).value = "เบี้ยประกันสุขภาพ บิดามารดา ของผู้มีเงินได้จำนวนรวม"
        selection.Cells.Item(1, 42).value = "เบี้ยประกันสุขภาพ บิดามารดา ของคู่สมรส จำนวนรวม"

        selection.Cells.Item(1, 43).value = "เบี้ยประกันชีวิตผู้มีเงินได้"
        selection.Cells.Item(1, 44).value = "เบี้ยประกันชีวิตคู่สมรส"

        selection.Cells.Item(1, 45).value = "กสช(ไม่เกิน 10,0000)"
        selection.Cells.Item(1, 46).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเลี้ยงชีพ"
        selection.Cells.Item(1, 47).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว"
        selection.Cells.Item(1, 48).value = "ค่าดอกเบี้ยเงินกู้ซื้ออาคาร ที่อยู่อาศัย"
        selection.Cells.Item(1, 49).value = "เงินสมทบประกันสังคม"

        selection.Cells.Item(1, 50).value = "รวมค่าลดหย่อน"
        selection.Cells.Item(1, 51).value = "เงินได้หลังหักลดหย่อน"
        selection.Cells.Item(1, 52).value = "เงินสนับสนุนการศึกษา"
        selection.Cells.Item(1, 53).value = "เงินสนับสนุนกีฬา"
        selection.Cells.Item(1, 54).value = "เงินได้หลังหักเงินสนันสนุนการศึกษาและกีฬา"

        selection.Cells.Item(1, 55).value = "เงินบริจาคเพื่อการกุศล"
        selection.Cells.Item(1, 56).value = "เงินได้สุทธิ"
        selection.Cells.Item(1, 57).value = "ภาษีที่คำนวณได้"
        selection.Cells.Item(1, 58).value = "ภาษีที่หัก ณ ที่จ่าย"
        selection.Cells.Item(1, 59).value = "หักภาษีที่ชำระภงด.91 กรณียื่นเพิ่มเติม"

        selection.Cells.Item(1, 60).value = "รวมภาษีที่ต้องชำระ / ได้คืน"
        selection.Cells.Item(1, 61).value = "สถานะรวมภาษีที่คำนวณได้"
        selection.Cells.Item(1, 62).value = "ลักษณะการขอคืน (ต้องกรอก)"

        I = 1
        columnCount = 0

        procesRec(0) = 0
        procesRec(1) = 0
        procesRec(2) = 0

        ' procesRec(0) holds the total and procesRec(1) the count processed so far. procesRec(2)
        ' is not used after being zeroed.
        procesRec(0) = TmpData.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True

        XtraProgressBar1.BarValue = 0
        For Each DrwData In TmpData.Tables("PersonCode").Rows
            ' DoEvents lets the form repaint the progress bar during a long export.
            Application.DoEvents()
            procesRec(1) = procesRec(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The bar shows the truncated percentage of records processed: with 3 records it
                ' reads 33, 66, then 100. The update is skipped once BarValue has reached BarMax.
                XtraProgressBar1.BarValue = CInt(Int(procesRec(1) / procesRec(0) * 100))
                XtraProgressBar1.TextBegin = DrwData("PersonCode") & "  "

                XtraProgressBar1.BarPerformStep(False)


            End If


            I = I + 1
            columnCount = 0
            ' Every data row gets the current contents of Tax91E(1) to Tax91E(62). Nothing in this
            ' loop changes Tax91E, so all rows receive the same values.
            For J = 1 To 62
                columnCount = columnCount + 1
                selection.Cells.Item(I, columnCount).value = Tax91E(J)
            Next


        Next

        XtraProgressBar1.Visible = False
        ' Showing Excel hands the workbook to the user; it is neither saved nor closed here.
        xlApp.Visible = True
    End Sub



    ''' <summary>
    ''' Copies Tax91 into the export layout slot by slot, then runs the export.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click



        ' Slots set to an empty string leave that column blank, including the sequence number in
        ' column 1.
        Tax91E(1) = ""
        Tax91E(2) = Tax91(1)
        Tax91E(3) = Tax91(2)
        Tax91E(4) = Tax91(3)

        Tax91E(5) = Tax91(4)
        Tax91E(6) = Tax91(5)
        Tax91E(7) = Tax91(6)
        Tax91E(8) = Tax91(7)
        Tax91E(9) = Tax91(8)

        Tax91E(10) = Tax91(9)
        Tax91E(11) = Tax91(10)
        Tax91E(12) = Tax91(11)

        Tax91E(13) = Tax91(12)
        Tax91E(14) = Tax91(13)
        ' From slot 15 on, the source index no longer follows the slot number. Tax91(14) to
        ' Tax91(17) reappear later in slots 51, 52, 54 and 57.
        Tax91E(15) = Tax91(21)
        Tax91E(16) = Tax91(22)

        Tax91E(17) = Tax91(23)
        Tax91E(18) = ""

        Tax91E(19) = ""
        Tax91E(20) = ""
        Tax91E(21) = ""
        Tax91E(22) = ""
        Tax91E(23) = ""

        Tax91E(24) = Tax91(25)
        Tax91E(25) = ""

        Tax91E(26) = Tax91(27)
        Tax91E(27) = ""
        ' Tax91E(28) to Tax91E(35) take their sources in swapped pairs, the even source before the
        ' odd one. Tax91(30), (32), (34) and (36) are copied a second time into slots 36 to 39.
        Tax91E(28) = Tax91(30)
        Tax91E(29) = Tax91(29)
        Tax91E(30) = Tax91(32)
        Tax91E(31) = Tax91(31)
        Tax91E(32) = Tax91(34)
        Tax91E(33) = Tax91(33)
        Tax91E(34) = Tax91(36)
        Tax91E(35) = Tax91(35)
        Tax91E(36) = Tax91(30)
        Tax91E(37) = Tax91(32)
        Tax91E(38) = Tax91(34)
        Tax91E(39) = Tax91(36)
        Tax91E(40) = Tax91(39)
        Tax91E(41) = Tax91(42)
        Tax91E(42) = Tax91(43)

        Tax91E(43) = Tax91(44)
        Tax91E(44) = Tax91(45)

        Tax91E(45) = Tax91(46)
        Tax91E(46) = Tax91(47)
        Tax91E(47) = Tax91(48)
        Tax91E(48) = Tax91(49)
        Tax91E(49) = ""
        Tax91E(50) = ""
        Tax91E(51) = Tax91(14)

        Tax91E(52) = Tax91(15)


        Tax91E(53) = ""
        Tax91E(54) = Tax91(16)
        Tax91E(55) = ""
        Tax91E(56) = ""
        Tax91E(57) = Tax91(17)

        Tax91E(58) = ""
        Tax91E(59) = ""
        Tax91E(60) = ""
        ' Slot 62 is not assigned here, so column 62 carries whatever Tax91E(62) already held.
        Tax91E(61) = Tax91(20)


        ' The export must run after every slot above is set, since it reads Tax91E for each sheet
        ' row.
        ExportExcelTax()
    End Sub



End Class
