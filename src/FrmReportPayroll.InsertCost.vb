' Fills gaps in the tmpExcelfoodproject report table for the selected year, month and period:
' every income heading found there gets a zero-amount row for each cost center that has no row
' under it yet. Headings, cost centers and the period's rows are loaded into the shared dataset
' first. Then all inserts run in one transaction, which is committed before the food report is
' produced. Option Compare Text makes the string comparison of cost-center descriptions ignore
' case.
Option Compare Text
Imports Utility

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Costwhere is only passed on to Report_food once the inserts are committed.
    ''' </summary>
    Public Sub insertCost(ByVal Costwhere As String)

        'แบ่งตามค่าใช้จ่าย
        ModulClass.sqlStr = "select distinct NameHeadColumnT from tmpExcelfoodproject " & _
                      "where Payyear = '" & Year(ccmYear.Value) & "' " & _
                      " and Paymonth='" & QuoteLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "' " & _
                      " and Payperiod = '" & QuoteLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'"
        ' On the first run the table does not exist yet, so Tables returns Nothing and Clear
        ' throws; the empty Catch lets loading go on.
        Try
            ds.Tables("NameHeadColumnT").Clear()
        Catch ex As Exception
        End Try
        Dim da_nameheadcolumnt As New Mydata(adoConn)
        da_nameheadcolumnt.GetDataset(ds, ModulClass.sqlStr, "NameHeadColumnT")

        'หน่วยงาน
        ModulClass.sqlStr = "select * from PRM_CostCenterCode where Description <> '-' and Description <> ''  and ID_Company = " & CompanyID & " Order by Description "
        Try
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception

        End Try
        Dim da_Department As New Mydata(adoConn)
        da_Department.GetDataset(ds, ModulClass.sqlStr, "CostCenterCode")

        ' This snapshot of existing rows is what later decides which cost center and heading pairs
        ' are already present, so inserts made below are not seen by it.
        ModulClass.sqlStr = "select * from tmpExcelfoodproject " & _
                      "where Payyear = '" & Year(ccmYear.Value) & "' " & _
                      " and Paymonth='" & QuoteLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "' " & _
                      " and Payperiod = '" & QuoteLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'"

        Try
            ds.Tables("Export").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, ModulClass.sqlStr, "Export")
        ' The progress total is the number of headings; with zero headings the loop never runs, so
        ' the division below cannot meet a zero total.
        PgBar(0) = ds.Tables("NameHeadColumnT").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Dim CostCenterCode As String = ""
        Dim CostCenterCodeOld As String = ""
        Dim foo As DataRow
        Dim boo() As DataRow
        Dim fo() As DataRow
        ''เพิ่ม tmpExcelfoodproject
        ModulClass.cExecute = New connExecute("")  '  ** คำสั่ง sql
        ' The sixteen placeholders are positional, so the @p1 to @p16 values must be set in the
        ' same order as this column list.
        ModulClass.cmdsqlStr = " INSERT INTO tmpExcelfoodproject(Payyear,Paymonth,Payperiod,CostCenterID,CostCenterDescription,Amount,NameHeadColumnT,NameHeadColumnE,IncomeAutoField,IncomeType,ReportID,CompanyID,username,comname,DateSave,NoID) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr    '  ** คำสั่ง sql
        ' Every insert in the loop shares this transaction and is kept only by the Commit after
        ' the loop.
        ModulClass.cExecute.BeginTransaction()      '  ** เปิด Transaction
        ModulClass.cExecute.cmdConnection()       '  ** ผูกคำสั่ง   
        ModulClass.cExecute.Transaction()         '  ** เปิด บอกโปรแกรมว่าให้ Transactionคำสั่งนี้ด้วย    


        'ระบบแบ่งรายการตาม inputcode
        For Each Row As Object In ds.Tables("NameHeadColumnT").Rows
            ' With no rows for the period nothing is inserted, but the progress bar still
            ' advances.
            If ds.Tables("Export").Rows.Count = 0 Then
            Else

                CostCenterCodeOld = ""
                For Each foo In ds.Tables("CostCenterCode").Rows
                    CostCenterCode = foo("Description")

                    ' Cost centers are sorted by Description, so duplicate descriptions sit next
                    ' to each other; only the first of each run is checked, even if the later ones
                    ' have another CostCenterID.
                    If CostCenterCode <> CostCenterCodeOld Then  ''เช็คไม่ให้ซ้ำ

                        boo = ds.Tables("Export").Select(" CostCenterID= " & foo("CostCenterID") & "and NameHeadColumnT = '" & QuoteLiteral(Convert.ToString(Row("NameHeadColumnT"))) & "' ")
                        If boo.Length <> 0 Then
                        Else
                            ' This heading was read from the same period's rows, so fo should hold
                            ' a row whose heading columns are copied into the new record.
                            fo = ds.Tables("Export").Select(" NameHeadColumnT= '" & QuoteLiteral(Convert.ToString(Row("NameHeadColumnT"))) & "'")
                            ModulClass.cExecute.sqlParameter_Value("@p1", "NV", Year(ccmYear.Value))
                            ModulClass.cExecute.sqlParameter_Value("@p2", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
                            ModulClass.cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                            ModulClass.cExecute.sqlParameter_Value("@p4", "NM", foo("CostCenterID"))
                            ModulClass.cExecute.sqlParameter_Value("@p5", "NV", foo("Description"))
                            ' The filler row carries an amount of 0.
                            ModulClass.cExecute.sqlParameter_Value("@p6", "DO", 0)
                            ModulClass.cExecute.sqlParameter_Value("@p7", "NV", fo(0)("NameHeadColumnT"))
                            ModulClass.cExecute.sqlParameter_Value("@p8", "NV", fo(0)("NameHeadColumnE"))
                            ModulClass.cExecute.sqlParameter_Value("@p9", "NV", fo(0)("IncomeAutoField"))
                            ModulClass.cExecute.sqlParameter_Value("@p10", "C", fo(0)("IncomeType"))
                            ModulClass.cExecute.sqlParameter_Value("@p11", "NM", fo(0)("ReportID"))
                            ModulClass.cExecute.sqlParameter_Value("@p12", "NM", CompanyID)
                            ModulClass.cExecute.sqlParameter_Value("@p13", "NV", UserName)
                            ModulClass.cExecute.sqlParameter_Value("@p14", "NV", ComName)
                            ModulClass.cExecute.sqlParameter_Value("@p15", "D", Now)
                            ModulClass.cExecute.sqlParameter_Value("@p16", "NM", fo(0)("NoID"))


                            ModulClass.cExecute.ExecuteNonQuery("")
                        End If
                    End If
                    ' Updated for every cost center, including skipped ones, so the comparison
                    ' above always looks at the previous row only.
                    CostCenterCodeOld = CostCenterCode
                Next

            End If
            Application.DoEvents()  ' ## ขยับหลอดสถานะ
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Progress is a whole percentage, for example after 3 of 4 headings Int(3 / 4 *
                ' 100) gives 75.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        ' Commit runs even when nothing was inserted.
        ModulClass.cExecute.Commit()      '  ** บันทึก และปิด Transaction
        XtraProgressBar1.Visible = False
        ' ## แจ้งบันทึก
        MsgBox("บันทึกเรียบร้อย")
        ' The report is built only after the inserts are committed.
        Report_food(Costwhere)
    End Sub


    ' The code of this member is not in this source.
    Private Sub Report_food(ByVal Costwhere As String)
    End Sub
End Class
