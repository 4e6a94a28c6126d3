' Exports payroll amounts for the selected report layout to a new Excel workbook, one block of
' rows per employee. GetConfigReportExcel loads the report configuration row, builds an ORDER BY
' from up to three grouping choices, and queries the distinct employees that match the filters. It
' writes one or two heading rows from the configured column names. It then fills each employee's
' code, name and 19 amount columns, adding a second line of 19 when the configuration's NLine is
' 1. Each amount comes from GetIncPerson, which sums weighted payments for the configured income
' items, after ToIdList has normalised the comma-separated ids for the SQL IN clause.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, the 19 column headings use the configured NameT texts; otherwise they use the
    ''' trimmed NameE texts.
    ''' </summary>
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Only slots 1 to 3 are used. Slot 1 first holds the first grouping expression and is then
    ''' overwritten with the complete ORDER BY clause used by the employee query.
    ''' </summary>
    Private GroupOrderby(3) As String

#Region " DataAdapter And DataSet "

#End Region

    Private Sub GetConfigReportExcel()

        'Out put ออกมาเป็น บรรทัดเดียวไม่แยกตาม
        'ชื่อ เลขที่ และรายการรั บ-จ่าย เรียงเป็นคอลัมน์

        Dim fName As String
        Dim cName As String
        Dim ccName As String
        Dim ddName As String
        Dim eeName As String

        Dim i, j, k As Integer
        Dim da, da1, da2 As Mydata

        Dim dr As DataRow
        Dim ds, ds1, ds2 As DataSet
        Dim da_Config As Mydata
        Dim ds_Config As DataSet
        Dim dr_Config As DataRow

        Dim dv_Config As DataView
        Dim dvL_Config As DataView

        Dim dv_EA As DataView

        ds = New DataSet
        da = New Mydata(ModulClass.adoConn)

        ds_Config = New DataSet
        da_Config = New Mydata(ModulClass.adoConn)

        ds1 = New DataSet
        da1 = New Mydata(ModulClass.adoConn)

        ds2 = New DataSet
        da2 = New Mydata(ModulClass.adoConn)

        Dim oExcel As Excel.ApplicationClass
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim oRng As Excel.Range
        Dim a(2) As Long
        Dim NCol As Integer
        Dim NCount As Integer

        Dim sFormat As String
        Dim sTime As String
        Dim ValSum As Double

        ' Val of the control value plus "" yields 0 for an empty selection, so no configuration
        ' row is found and the user is asked to configure the report first.
        dsConfigReportPR.Clear()

        sqlStr = "Select * From PRT_ConfigPayrollReport where " & _
                 "ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
        Else
            ' Only the first matching configuration row is used; every heading and field lookup
            ' below reads column names from it.
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

            Call GetConfigReport()

            GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
            ' Any group choice may come back empty. For example, if Group1 gives "" and Group2
            ' gives "X", str becomes ",X", TrimStart makes it "X", and the clause is " Order by
            ' X, Pnt_Person.PersonCode". With all three empty, only PersonCode orders the rows.
            Dim str As String = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then
                str &= "," & GroupOrderby(2) & ""
            End If
            If GroupOrderby(3) <> "" Then
                str &= "," & GroupOrderby(3) & ""
            End If
            str = str.TrimStart(","c)
            If str <> "" Then
                GroupOrderby(1) = " Order by  " & str & ", Pnt_Person.PersonCode"        'order by PNT_Person.PersonCode
            Else
                GroupOrderby(1) = " Order by   pnt_Person.PersonCode " 'orderby PNT_Person.PersonCode 
            End If

            Call GetName()

            ' The range filter applies only when a second month is chosen. PayYear and PayMonth
            ' are compared as one concatenated string, so year 2024 with months 3 and 6 gives
            ' '202403' to '202406'. The two-digit padding keeps string order equal to month order.
            ' Without a second month, ccName adds nothing to the query.
            If MccMonth2.Text <> "" Then
                ccName = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Microsoft.VisualBasic.Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "
            Else
            End If

            Wh = _Wh

            ' With Option Compare Text, the "E" test is case-insensitive; a match selects the
            ' English name columns, otherwise the Thai ones. The two queries differ only in those
            ' columns.
            If fName = "E" Or _TorE = "E" Then

                ' The filter fragments are concatenated straight after "Where ", so every fragment
                ' after the first, like ccName, must start with its own " and". DISTINCT collapses
                ' the one-row-per-payment fan-out of the PRT_Payment join.
                sqlStr = " SELECT DISTINCT " & _
                         " PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                         " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                         "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                         "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                         "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE" & _
                         " FROM         PRT_DataPay INNER JOIN" & _
                         "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                         "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                         "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                         "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                         "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                         "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                         "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                         "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                         "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                         "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                         "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                         "Where " & WhereUser & WhereCompany & ccName & Wh & ddName & cName & eeName & _
                         "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            Else
                sqlStr = " SELECT DISTINCT " & _
                         " PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                         " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                         "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                         "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                         "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT" & _
                         " FROM         PRT_DataPay INNER JOIN" & _
                         "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                         "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                         "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                         "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                         "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                         "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                         "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                         "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                         "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                         "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                         "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                         "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                         "Where " & WhereUser & WhereCompany & ccName & Wh & ddName & cName & eeName & _
                         "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            End If

            ' ds is new here, so on the first run the table does not exist yet; Tables returns
            ' Nothing and the resulting exception is swallowed.
            Try
                ds.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PersonCode")

            sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

            Try
                ds2.Tables("IncomeConfig").Clear()
            Catch ex As Exception

            End Try

            da2.GetDataset(ds2, sqlStr, "IncomeConfig")

            ' A separate Excel instance is started, and all output goes to the default first sheet
            ' of a new workbook.
            oExcel = New Excel.ApplicationClass
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.Worksheets("sheet1")

            NCount = ds.Tables("PersonCode").Rows.Count

            ' With no matching employees, the workbook is closed unsaved and Excel quits, so no
            ' empty instance is left open.
            If NCount = 0 Then

                MsgBox("ไม่มีข้อมูลส่งออก")
                oBook.Close(False)
                oExcel.Quit()

            Else

                ' Cells(row, col) is relative to A1 and may address beyond AZ{NCount}. This lets
                ' heading rows and second lines fall below the range. Column 1 holds the code,
                ' column 2 the name, and columns 3 to 21 the 19 configured columns.
                oRng = oSheet.Range("A1", "AZ" & NCount)

                j = 1
                If fName = "E" Or _TorE = "E" Then
                    oRng.Cells(1, 1).value = "Employee Code"
                    oRng.Cells(1, 2).value = "Name-SurName"
                Else
                    oRng.Cells(1, 1).value = "รหัสพนักงาน"
                    oRng.Cells(1, 2).value = "ชื่อ"
                End If

                ' t is the line number (1 or 2) and g the column number (1 to 19). Together they
                ' form configuration field names, so t = 1 and g = 12 reads "Column112NameT". k
                ' starts at 2 and is incremented before each write, so columns run from 3 to 21.
                Dim t As Integer = 1
                Dim g As Integer = 0
                k = 2

                For nCol = 1 To 19

                    g = g + 1
                    k = k + 1

                    ' The heading language follows rdoTorE. The code and name headings above
                    ' follow fName and _TorE instead.
                    If rdoTorE.Checked Then
                        oRng.Cells(j, k).value = drConfigReportPR("Column" & t & g & "NameT")
                    Else
                        oRng.Cells(j, k).value = Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "NameE") & "")
                    End If

                Next

                ' A two-line layout adds a second heading row from the t = 2 columns. j then
                ' points at row 2, so data starts on row 3 instead of row 2.
                If drConfigReportPR("NLine") = 1 Then
                    t = 2
                    g = 0
                    j = j + 1
                    k = 2

                    For nCol = 1 To 19

                        g = g + 1
                        k = k + 1
                        If rdoTorE.Checked Then
                            oRng.Cells(j, k).value = drConfigReportPR("Column" & t & g & "NameT")
                        Else
                            oRng.Cells(j, k).value = drConfigReportPR("Column" & t & g & "NameE")
                        End If
                    Next

                End If


                ' The heading loops leave g at 19 and k at 21, so both are reset before the first
                ' employee.
                t = 1
                g = 0
                k = 2

                For Each dr In ds.Tables("PersonCode").Rows

                    ' j is advanced before writing, so each employee starts on the row after the
                    ' last heading row or after the previous employee's last line.
                    j = j + 1
                    oRng.Cells(j, 1).value = dr("PersonCode")
                    If fName = "E" Or _TorE = "E" Then
                        oRng.Cells(j, 2).value = dr("FnameE") & " " & dr("LnameE")
                    Else
                        oRng.Cells(j, 2).value = dr("FnameT") & " " & dr("LnameT")
                    End If

                    For nCol = 1 To 19

                        g = g + 1
                        k = k + 1

                        ' The configuration's Field and FieldE values are income-item id lists
                        ' passed to GetIncPerson. A zero total leaves the cell blank, so only
                        ' non-zero amounts appear.
                        ValSum = GetIncPerson(dr("PersonID"), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "Field") & ""), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "FieldE") & ""))
                        If ValSum = 0 Then
                            oRng.Cells(j, k).value = ""
                        Else
                            oRng.Cells(j, k).value = GetIncPerson(dr("PersonID"), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "Field") & ""), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "FieldE") & ""))
                        End If

                    Next

                    ' The second line goes on the next row and carries only the t = 2 amounts; the
                    ' code and name are not repeated on it.
                    If drConfigReportPR("NLine") = 1 Then

                        j = j + 1
                        t = 2
                        k = 2
                        g = 0
                        For nCol = 1 To 19
                            g = g + 1
                            k = k + 1
                            ValSum = GetIncPerson(dr("PersonID"), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "Field") & ""), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "FieldE") & ""))
                            If ValSum = 0 Then
                                oRng.Cells(j, k).value = ""
                            Else
                                oRng.Cells(j, k).value = GetIncPerson(dr("PersonID"), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "Field") & ""), Microsoft.VisualBasic.Trim(drConfigReportPR("Column" & t & g & "FieldE") & ""))
                            End If
                        Next

                    End If


                    ' The counters are reset so the next employee's first line again reads the t =
                    ' 1 columns from column 3.
                    k = 2
                    g = 0
                    t = 1
                Next

                ' The workbook is not saved; it is shown to the user, who takes over the visible
                ' Excel instance.
                XtraProgressBar1.Visible = False
                oExcel.Visible = True
            End If
        End If
    End Sub

#Region " Control "

#End Region

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Function GetIncPerson(ByVal TmpPersonID As Long, ByVal TmpField As String, ByVal TmpFieldE As String) As Double
        Dim TmpF As String
        Dim TmpPeriod As String
        Dim TmpMonth As String
        Dim TmpYear As String

        ' Amounts come from the single month in mccMonth, the period text in ccmPeriod and the
        ' year of ccmYear. The MccMonth2 range used to select employees plays no part here.
        TmpMonth = Trim(mccMonth.Value).PadLeft(2, "0"c)
        TmpYear = ccmYear.Value.Year
        TmpPeriod = ccmPeriod.Text


        ' The two id lists are merged. Both empty returns 0 without a query; one empty uses the
        ' other; Field "5,7" with FieldE "9" gives "5,7,9".
        If TmpField = "" Then
            If TmpFieldE = "" Then
                GetIncPerson = 0
                Exit Function
            Else
                TmpF = TmpFieldE
            End If
        Else
            If TmpFieldE = "" Then
                TmpF = TmpField
            Else
                TmpF = TmpField & "," & TmpFieldE
            End If

        End If

        ' Every item must parse as a whole number or ToIdList throws, and the exception propagates
        ' out of the export loop. An empty item such as in "5,,7" also throws.
        TmpF = ToIdList(TmpF)

        ' Each payment amount is multiplied by its income type's IncomeTypeNum before summing, so
        ' the type decides each item's weight in the total. The filters narrow the rows to one
        ' company, month, period, year, employee and the listed income items.
        sqlStr = " select sum(  PRT_Payment.Amount *  PR_ConfigIncome.IncomeTypeNum) as Inc From  PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Where ID_Company = " & _
                              CompanyID & " and paymonth = '" & TmpMonth.Replace("'", "''") & "'  and PayPEriod = '" & TmpPeriod.Replace("'", "''") & "' and PayYear = '" & TmpYear.Replace("'", "''") & "' and Personid = " & _
                              TmpPersonID & " and (PRT_Payment.IncomeAuto in ( " & TmpF & " )  ) "

        ' ds and da here are the form's own members, not the locals of GetConfigReportExcel. The
        ' Clear is wrapped in Try because the table is absent before the first query.
        Try
            ds.Tables("AmountInc").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "AmountInc")
        Dim TmpRes As Double
        TmpRes = 0

        ' SUM over no matching rows still returns one row with NULL. Concatenating "" turns DBNull
        ' into an empty string, which Val converts to 0.
        If ds.Tables("AmountInc").Rows.Count > 0 Then
            TmpRes = Val(ds.Tables("AmountInc").Rows(0).Item("Inc") & "")
        End If
        Return TmpRes

    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private Shared Function ToIdList(ByVal TmpList As String) As String
        ' Normalises a comma-separated id list for the IN clause: each item is trimmed and parsed
        ' as a Long, then written back with invariant formatting. For example, " 5, 07 " becomes
        ' "5,7". Because only parsed numbers are written, the SQL receives digits, an optional
        ' sign and commas.
        Dim TmpIds As New System.Collections.Generic.List(Of String)
        For Each TmpItem As String In TmpList.Split(","c)
            Dim TmpId As Long
            If Not Long.TryParse(Trim(TmpItem), TmpId) Then
                Throw New ArgumentException("Invalid income item list.")
            End If
            TmpIds.Add(TmpId.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", TmpIds)
    End Function
End Class
