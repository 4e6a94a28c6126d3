' Builds a provident fund contribution workbook with ClosedXML, one row per person in
' dsPersonCode, and logs each person's amounts through SaveLogPF. It then saves the workbook under
' the application folder and opens it. Per-person employee and company amounts come from the
' dvEmpFC and dvComFC views, which must already be filled before WriteToExcelasia runs. Running
' totals live in class fields and are written to the summary cells once the loop ends. The load
' handler sets the captions and language bindings and fills the lookup combos.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.IO
Imports System.Globalization
Imports ClosedXML.Excel

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

#Region "WriteExcel"
    ''' <summary>
    ''' Writes the header block, loops over the person rows, then fills the summary cells. It only
    ''' saves and opens the file if the whole loop succeeds.
    ''' </summary>
    Private Sub WriteToExcelasia()
        Dim wb As New XLWorkbook()
        Dim mc As Mydata
        Dim dr As DataRow
        Dim i As Integer
        Dim dsFC As DataSet
        Dim exSheet As Object


        mc = New Mydata(adoConn)
        dsFC = New DataSet
        Dim arrayCount(2) As Long
        Dim acFC As String = ""
        ' The starting culture name is kept so that both the success path and the catch path can
        ' put it back.
        Dim currentCultureName As String = CultureInfo.CurrentCulture.Name
        Try
            Dim exAddress As String
            Dim row As Integer
            ' While a Thai culture is active, the thread is switched to en-US so that values
            ' written during the export use en-US formatting.
            If currentCultureName = "th-TH" Then
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            End If

            exSheet = wb.Worksheets.Add("sheet1")

            row = dsPersonCode.Tables("PersonCode").Rows.Count

            ' Called once, before any SaveLogPF call in the loop.
            getTempPF_Log()

            ' A fixed Thai label, passed unchanged to SaveLogPF for every person.
            acFC = "ธนาคารไทยพาณิชย์"

            ' Rows 1 and 2 hold labels, rows 3 and 4 hold summary cells that stay blank until
            ' after the loop, and row 5 holds the column headings.
            exSheet.Cell(1, 1).SetValue("Share Code :")
            exSheet.Cell(2, 1).SetValue("Month/Year :")
            exSheet.Cell(1, 3).SetValue("CALLALIO")
            exSheet.Cell(2, 3).SetValue(TM & "/" & TY)

            exSheet.Cell(5, 1).SetValue("No.")
            exSheet.Cell(5, 2).SetValue("ASP A/C(5Digit)")
            exSheet.Cell(3, 3).SetValue("Total Employee")
            exSheet.Cell(4, 3).SetValue("Total Amount")
            exSheet.Cell(5, 3).SetValue("Customer Name") 'ชื่อบัญชีพนักงาน

            exSheet.Cell(3, 4).SetValue("")
            exSheet.Cell(4, 4).SetValue("")
            exSheet.Cell(5, 4).SetValue("Employee Amount(Baht)")
            exSheet.Cell(4, 5).SetValue("")
            exSheet.Cell(5, 5).SetValue("Company Amount(Baht)")
            exSheet.Cell(4, 6).SetValue("")
            exSheet.Cell(5, 6).SetValue("Total Amount(Baht)")

            ' rowIdx is incremented before each write, so the first person lands on row 6.
            Dim rowIdx As Integer = 5 ' เก็บ index แถว
            Dim colIdx As Integer = 1
            arrayCount(0) = 0
            arrayCount(1) = 0
            arrayCount(2) = 0
            arrayCount(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            i = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' A loop-local Dim with no initializer keeps its value between iterations in VB,
                ' so seqNo numbers the rows 1, 2, 3 and so on.
                Dim seqNo As Integer
                ' Lets the form repaint the progress bar while the loop runs.
                Application.DoEvents()
                arrayCount(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage of rows done, truncated. For example, 3 of 12 rows gives
                    ' Int(0.25*100) = 25.
                    XtraProgressBar1.BarValue = Int(arrayCount(1) / arrayCount(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If

                rowIdx = rowIdx + 1
                i = i + 1
                seqNo = seqNo + 1

                EmpCode = dr("PersonID") & ""

                EmpFC = 0
                ' Filters on the numeric PersonID. When no row matches, EmpFC stays 0, and ComFC
                ' behaves the same way below.
                dvEmpFC.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvEmpFC.Count > 0 Then
                    EmpFC = CDbl(dvEmpFC.Item(0).Row.Item("SumFC"))
                End If
                ComFC = 0
                dvComFC.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvComFC.Count > 0 Then
                    ComFC = CDbl(dvComFC.Item(0).Row.Item("ComFC"))
                End If

                ' For example, an employee amount of 1500 plus a company amount of 1500 gives 3000
                ' in column 6.
                TotalFC = EmpFC + ComFC

                exSheet.Cell(rowIdx, 1).SetValue(seqNo)
                exSheet.Cell(rowIdx, 2).SetValue(dr("AccountNOFC"))
                exSheet.Cell(rowIdx, 3).SetValue("คุณ " & dr("FNameT") & " " & dr("LNameT")) 'ชื่อบัญชีพนักงาน
                exSheet.Cell(rowIdx, 4).SetValue(EmpFC)
                exSheet.Cell(rowIdx, 5).SetValue(ComFC)
                exSheet.Cell(rowIdx, 6).SetValue(TotalFC)
                EmpFCTotal = EmpFCTotal + EmpFC
                ComFCTotal = ComFCTotal + ComFC
                AmountTotal = AmountTotal + TotalFC

                ' Logs every person, including those with zero amounts.
                SaveLogPF(dr("PersonID"), EmpCode, EmpFC, ComFC, acFC)

            Next

            ' The person count and the accumulated totals overwrite the blank placeholders in rows
            ' 3 and 4.
            exSheet.Cell(3, 4).SetValue(dsPersonCode.Tables("PersonCode").Rows.Count)
            exSheet.Cell(4, 4).SetValue(EmpFCTotal)
            exSheet.Cell(4, 5).SetValue(ComFCTotal)
            exSheet.Cell(4, 6).SetValue(AmountTotal)

            XtraProgressBar1.Visible = False
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(currentCultureName)

        Catch ex As Exception
            ' On any error the culture is restored, the workbook is disposed and the method exits
            ' without saving a file.
            XtraProgressBar1.Visible = False
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(currentCultureName)
            MsgBox(Err.Description)
            wb.Dispose()
            Exit Sub
        End Try


        ' The name carries the time of day, so 14:05:09 gives TmpData140509.xlsx.
        Dim fileName As String = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
        Dim path As String = ""
        path = Application.StartupPath


        Try
            ' Any error here, such as the folder already existing, is swallowed so the export can
            ' go on.
            MkDir(path & "\tmpExcel")
        Catch ex As Exception
        End Try

        Try
            ' Old .xlsx files are cleared first. A file that cannot be deleted, for example one
            ' still open, is skipped.
            Dim SourceA As String() = Directory.GetFiles(path & "\tmpExcel", "*.xlsx")
            For Each File In SourceA
                Try
                    System.IO.File.Delete(File)
                Catch ex As Exception
                End Try
            Next

            wb.SaveAs(path & "\tmpExcel\" & fileName)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try

            ' Opens the saved file with its associated program. A failure to launch is ignored.
            System.Diagnostics.Process.Start(path & "\tmpExcel\" & fileName)

        Catch ex As Exception

        End Try

        ' The workbook is disposed only after the file is saved.
        wb.Dispose()
    End Sub
#End Region


#Region "EVENT CONTROL"

    ''' <summary>
    ''' Forces en-US on the thread for the life of the form, then picks the caption, bindings and
    ''' visible controls.
    ''' </summary>
    Private Sub frmDiskPFSCB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Me.Left = 0
        Me.Top = 0
        If Lang = "E" Then
            ' Which of the two captions is used depends on whether both code radio buttons are
            ' visible.
            If rbEmpCode.Visible = True And rbPFCode.Visible = True Then
                FMain.Text = ModulClass.ModuleNameCompany & " [ Provident fund (Diskette) (SCB) ] "
            Else
                FMain.Text = ModulClass.ModuleNameCompany & " [ Provident fund (Diskette) (Asia Plus) ] "
            End If
            ' Only the English branch rebinds grid and combo columns to their E-suffixed fields.
            ' The Thai branch keeps the design-time bindings and changes only the caption.
            App.SetCtrl(Me, GroupBox1, GroupBox2, TabControl1, GroupBox5, GroupBox3, GroupBox4, GroupBox1, TabPage1)  'ใส่ภาษา 
            GridEX1.RootTable.Columns(1).DataMember = "EmpTypeNameE"
            GridEX1.RootTable.Columns(1).Caption = "EmpType"
            cmbGroup.DropDownList.Columns(0).DataMember = "tblLabelE"
            cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            cmbPerson1.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson1.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson1.DropDownList.DisplayMember = "FnameE"
            cmbPerson2.DropDownList.Columns(1).DataMember = "FnameE"
            cmbPerson2.DropDownList.Columns(2).DataMember = "LnameE"
            cmbPerson2.DropDownList.DisplayMember = "FnameE"
            mccBankName.DropDownList.Columns(0).DataMember = "BranchPFNameE"
            mccBankName.DropDownList.DisplayMember = "BranchPFNameE"
        Else
            If rbEmpCode.Visible = True And rbPFCode.Visible = True Then
                FMain.Text = ModulClass.ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุน (SCB) ] "
            Else
                FMain.Text = ModulClass.ModuleNameCompany & " [ แผ่นดิสก์ส่งกองทุนโครงการพิเศษ (Asia Plus) ] "
            End If
        End If

        txtCoName.Text = CompanyNameT
        Me.Dock = DockStyle.Fill
        ' Option Compare Text makes these string comparisons case-insensitive, so "braleBex" also
        ' matches "bralebex".
        If ChkCust = "brirenia" Or ChkCust = "melvotec" Or ChkCust = "valnoro" Or ChkCust = "braleBex" Or ChkCust = "ci" Or ChkCust = "ptt" Or ChkCust = "pr" Or ChkCust = "POS" Or ChkCust = "Pelteno" Or ChkCust = "outsource" Or Ck_TypeProgram_Eco = 1 Then
            ' These extra controls are shown for the listed customer codes, or when
            ' Ck_TypeProgram_Eco is 1.
            Button5.Visible = True
            Button3.Visible = True
            chkOvrPF.Visible = True
        End If

        '-----------ประเภท พนง-----------

        GetEmpType()
        ' The bank list is loaded between the employee types and the periods, before LoadCombo.
        GetComboBankName()
        GetPeriod()

        LoadCombo()
        If ChkCust = "bravilin" Then
            chkStone.Visible = True
        End If
    End Sub




    ''' <summary>
    ''' Loads every branch row ordered by Thai name into dsBankName and binds mccBankName to it.
    ''' </summary>
    Private Sub GetComboBankName()
        sqlStr = "SELECT PRM_BranchPF.*    FROM  PRM_BranchPF   order by BranchPFNameT"
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        ' An empty result leaves the combo's existing binding untouched.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
        Else
            ' Existing bindings are cleared first so that repeated calls do not stack bindings on
            ' the combo.
            mccBankName.DataBindings.Clear()

            mccBankName.SetDataBinding(dsBankName, "TBankName")
        End If
    End Sub


#End Region

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Dim daBankName As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the TBankName table that mccBankName is bound to.
    ''' </summary>
    Dim dsBankName As New DataSet

    ''' <summary>
    ''' Running totals, added to for each person and written to row 4 of the sheet.
    ''' </summary>
    Dim TotalFC, EmpFCTotal, ComFCTotal, AmountTotal As Double
End Class
