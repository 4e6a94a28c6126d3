' Builds a grid that compares, per person, a stored amount for a payroll year, month and period
' with the current amount on a configuration row, for two income codes. getData is the only
' routine here. It fills a new local DataTable and shows it in GridEX1. The period comes from W_Y,
' W_M and W_P, the two income codes from xIncome(1) and xIncome(2), and the display language from
' lang. CheckBox2 chooses whether every matched person is listed or only those whose two amounts
' differ. Because of Option Compare Text, string comparisons such as lang = "T" ignore case.
Option Compare Text
Imports System.Security.Cryptography
Imports ClosedXML.Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Partial Public Class frmKTB_Check
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Produces one grid row per PersonID. AmountB1 and AmountA1 are the stored and current amounts
    ''' for xIncome(1), AmountB2 and AmountA2 the same for xIncome(2), and A0 is the amount of the
    ''' 'A0' PRT_Payment line in the same period. Each pass of the loop runs a query for the person
    ''' and may run a second one, so the work grows with the number of configuration rows.
    ''' </summary>
    Sub getData()

        ' Empties the table that the grid may still be showing from an earlier run. The first
        ' time, dscom has no "Export" table, so Tables returns Nothing and the empty Catch
        ' swallows the resulting exception.
        Try
            dscom.Tables("Export").Clear()
        Catch ex As Exception
        End Try

        ' A fresh table is built on every call. All rows below go into this local table, not into
        ' whatever "Export" table dscom already holds.
        Dim dtt As New DataTable()
        dtt.TableName = "Export"
        dtt.Columns.Add(New DataColumn("PersonID", GetType(Double)))
        dtt.Columns.Add(New DataColumn("Personcode", GetType(String)))
        dtt.Columns.Add(New DataColumn("IdentityID", GetType(String)))
        dtt.Columns.Add(New DataColumn("FnameT", GetType(String)))
        dtt.Columns.Add(New DataColumn("LnameT", GetType(String)))
        dtt.Columns.Add(New DataColumn("Resignstatus", GetType(String)))
        dtt.Columns.Add(New DataColumn("AmountPeriod", GetType(String)))
        dtt.Columns.Add(New DataColumn("AmountB1", GetType(Double)))
        dtt.Columns.Add(New DataColumn("AmountB2", GetType(Double)))
        dtt.Columns.Add(New DataColumn("AmountA1", GetType(Double)))
        dtt.Columns.Add(New DataColumn("AmountA2", GetType(Double)))
        ' A0 is filled from a separate PRT_Payment lookup, not from the configuration row. It
        ' stays DBNull when no 'A0' line exists.
        dtt.Columns.Add(New DataColumn("A0", GetType(Double)))

        dtt.Columns.Add(New DataColumn("Remark_Code", GetType(String)))
        ' The Add only succeeds on the first call. After that, dscom already has a table named
        ' "Export", the duplicate-name exception is swallowed, and dscom keeps the older, cleared
        ' table.
        Try
            dscom.Tables.Add(dtt)
        Catch ex As Exception
        End Try
        ' This temporary binding leaves the grid showing an empty "Export" table while the data
        ' loads. The final binding further down switches it to dtt.
        GridEX1.SetDataBinding(dscom, "Export")

        'ผลการทำเงินเดือน
        PRT_Payment()
        ' PRT_Payment() runs just before this check, and the loop reads its rows from dsName's
        ' chkPR_ConfigIncome table. When that table has no rows, the loop is skipped and only the
        ' warning message is shown.
        If dsName.Tables("chkPR_ConfigIncome").Rows.Count <> 0 Then
            Try
                ' This clear runs again after PRT_Payment(), so nothing from the previous run
                ' stays in the bound dscom table.
                dscom.Tables("Export").Clear()
            Catch ex As Exception
            End Try

            ' Each row dr supplies PersonID, incomeAuto, Amount, PayPeriod, names, IdentityID,
            ' resignstatus and Remark_Code. A person can appear on several rows, one per income
            ' code, and all of them merge into a single dtt row.
            For Each dr In dsName.Tables("chkPR_ConfigIncome").Rows
                ' The four comparison variables are reset on every pass, so a value left by an
                ' earlier person cannot reach the equality tests below.
                txtBefore1 = 0
                txtBefore2 = 0
                txtAfter1 = 0
                txtAfter2 = 0

                ' Only rows whose incomeAuto equals the first income code reach this block, which
                ' fills the B1/A1 pair. If xIncome(1) and xIncome(2) were equal, one row would
                ' fill both pairs.
                If xIncome(1) = dr("incomeAuto") Then

                    ' The table is emptied before each fetch. If the fill adds to an existing
                    ' table, Rows(0) can then never hold a previous person's record.
                    Try
                        dsName2.Tables("chkPRT_Amount").Clear()
                    Catch ex As Exception
                    End Try
                    ' Finds the stored PRT_Amount record for this person, this income code and the
                    ' selected year, month and period. W_Y, W_M and W_P are trimmed and quoted as
                    ' text, while PersonID goes through Val and is inserted unquoted.
                    sqlStr = "SELECT * from PRT_Amount "
                    sqlStr = sqlStr & "Where AmountYear ='" & Trim(W_Y & "") & "' and AmountMonth ='" & Trim(W_M & "") & "' and AmountPeriod ='" & Trim(W_P & "") & "' "

                    sqlStr = sqlStr & "and  IncomeAuto ='" & Trim(xIncome(1) & "") & "' "
                    ' Only Rows(0) of the result is read later, so any extra rows for the same key
                    ' are ignored.
                    sqlStr = sqlStr & "and PersonID=" & Val(dr("PersonID") & "") & " Order by PersonID , AmountPeriod "
                    daName2.GetDataset(dsName2, sqlStr, "chkPRT_Amount")
                    ' When CheckBox2 is checked, every person with a stored record is listed
                    ' whether or not the amounts match. When it is unchecked, the Else branch
                    ' lists only mismatches. In both modes, people with no stored record are
                    ' skipped.
                    If CheckBox2.Checked = True Then
                        If dsName2.Tables("chkPRT_Amount").Rows.Count <> 0 Then


                            ' The filter uses the column name in lower case, and DataTable column
                            ' lookup ignores case, so it still matches PersonID. Rows are added
                            ' only when this Select finds nothing, so dtt never holds two rows for
                            ' the same PersonID.
                            If dtt.Select("personid=" & dr("personid")).Length > 0 Then
                                dr2 = dtt.Select("personid=" & dr("personid"))(0)
                                ' Val turns a DBNull or empty field into 0, and it reads only the
                                ' leading numeric part of the text. For example, "1500.50" gives
                                ' 1500.5, and an empty value gives 0.
                                dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0).Item("AmountMoney") & "")
                                ' The current amount is taken from the configuration row. The
                                ' stored one comes from PRT_Amount.
                                dr2("AmountA1") = Val(dr("Amount") & "")


                                ' This refetches A0 for a person who already has a row. The
                                ' person's row may have been created under the other income code,
                                ' so this keeps A0 consistent with the last lookup.
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ers As Exception
                                End Try
                                ' Reads the person's PRT_Payment line whose IncomeAuto is the
                                ' literal 'A0', for the same year, month and period as the
                                ' comparison. It shares the "chkA" table in ds with every other A0
                                ' lookup in this method.
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr = sqlStr & "FROM  PRT_Payment "
                                sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")
                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                End If
                            Else
                                ' A new row copies the identity fields from the configuration row.
                                ' AmountPeriod comes from PayPeriod on that row, so a person's
                                ' period is set by whichever income code creates the row first.
                                dr2 = dtt.NewRow()
                                ' lang = "T" selects the Thai name columns and Thai status labels.
                                ' Any other value selects FnameE/LnameE and English labels, but
                                ' the English names are still stored in the FnameT/LnameT columns
                                ' so the grid layout does not change.
                                If lang = "T" Then
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameT")
                                    dr2("LnameT") = dr("LnameT")
                                    dr2("IdentityID") = dr("IdentityID")
                                    ' resignstatus True gives the first label and False gives the
                                    ' second. A DBNull here cannot be converted to Boolean and
                                    ' would throw.
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "ปกติ"
                                    Else
                                        dr2("Resignstatus") = "ลาออก"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                Else
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameE")
                                    dr2("LnameT") = dr("LnameE")
                                    dr2("IdentityID") = dr("IdentityID")
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "Regular"
                                    Else
                                        dr2("Resignstatus") = "Resign status"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                End If


                                ' Same value sources as the update path: AmountMoney from
                                ' PRT_Amount and Amount from the configuration row.
                                dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0).Item("AmountMoney") & "")
                                dr2("AmountA1") = Val(dr("Amount") & "")

                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ers As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr = sqlStr & "FROM  PRT_Payment "
                                sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")
                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                End If

                                ' The row is added only after all its fields are set, including
                                ' A0. A later income-code row for the same person will find it
                                ' through Select.
                                dtt.Rows.Add(dr2) 'กำหนดค่าให้ Rows + 1 Rows
                            End If

                        Else


                        End If
                    Else

                        ' Unchecked mode works like the checked branch, but a row is touched only
                        ' when the stored and current amounts differ.
                        If dsName2.Tables("chkPRT_Amount").Rows.Count <> 0 Then

                            ' Both values go through Val first, so a null on either side counts as
                            ' 0. For example, a missing AmountMoney against an Amount of 0 counts
                            ' as equal, and the person is skipped.
                            txtBefore1 = Val(dsName2.Tables("chkPRT_Amount").Rows(0).Item("AmountMoney") & "")
                            txtAfter1 = Val(dr("Amount") & "")
                            ' Equal amounts leave dtt untouched. With stored 500 and current 500
                            ' nothing happens, but stored 500 and current 650 lead to a row with
                            ' AmountB1 = 500 and AmountA1 = 650.
                            If txtBefore1 = txtAfter1 Then
                            Else
                                ' In this mode, an existing row gets only the B1/A1 pair updated.
                                ' A0 keeps the value from when the row was created and is not
                                ' looked up again.
                                If dtt.Select("personid=" & dr("personid")).Length > 0 Then
                                    dr2 = dtt.Select("personid=" & dr("personid"))(0)
                                    dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0).Item("AmountMoney") & "")
                                    dr2("AmountA1") = Val(dr("Amount") & "")


                                Else

                                    ' Builds the new row exactly as in the checked branch, with
                                    ' the same language switch and status labels.
                                    dr2 = dtt.NewRow()
                                    If lang = "T" Then
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""

                                        dr2("FnameT") = dr("FnameT")
                                        dr2("LnameT") = dr("LnameT")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "ปกติ"
                                        Else
                                            dr2("Resignstatus") = "ลาออก"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    Else
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameE")
                                        dr2("LnameT") = dr("LnameE")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "Regular"
                                        Else
                                            dr2("Resignstatus") = "Resign status"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    End If
                                    ' These assignments repeat the values just compared, so
                                    ' AmountB1 and AmountA1 on the row always equal txtBefore1 and
                                    ' txtAfter1.
                                    dr2("AmountB1") = Val(dsName2.Tables("chkPRT_Amount").Rows(0).Item("AmountMoney") & "")
                                    dr2("AmountA1") = Val(dr("Amount") & "")

                                    'สุทธิ
                                    Try
                                        ds.Tables("chkA").Clear()
                                    Catch ers As Exception
                                    End Try
                                    sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                    sqlStr = sqlStr & "FROM  PRT_Payment "
                                    sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                    sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                    sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                    da.GetDataset(ds, sqlStr, "chkA")
                                    If ds.Tables("chkA").Rows.Count <> 0 Then
                                        dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                    End If

                                    ' Rows are added only for new persons whose amounts differ. A
                                    ' person who matches on both income codes never appears in the
                                    ' grid.
                                    dtt.Rows.Add(dr2) 'กำหนดค่าให้ Rows + 1 Rows

                                End If
                            End If

                        Else


                        End If

                    End If
                Else

                End If

                'เบี้ยขยัน MyEarn
                If xIncome(2) = dr("incomeAuto") Then

                    ' The second income code has its own result table, "chkPRT_Amount2", so
                    ' clearing it cannot disturb the first table.
                    Try
                        dsName2.Tables("chkPRT_Amount2").Clear()
                    Catch ex As Exception
                    End Try
                    ' Same query as for the first income code, with only IncomeAuto changed to
                    ' xIncome(2).
                    sqlStr = "SELECT * from PRT_Amount "
                    sqlStr = sqlStr & "Where AmountYear ='" & Trim(W_Y & "") & "' and AmountMonth ='" & Trim(W_M & "") & "' and AmountPeriod ='" & Trim(W_P & "") & "' "
                    sqlStr = sqlStr & "and  IncomeAuto ='" & Trim(xIncome(2) & "") & "' "
                    sqlStr = sqlStr & "and PersonID=" & Val(dr("PersonID") & "") & " Order by PersonID , AmountPeriod "
                    daName2.GetDataset(dsName2, sqlStr, "chkPRT_Amount2")

                    ' Same rule as for the first income code: checked lists every matched person,
                    ' unchecked lists only differences.
                    If CheckBox2.Checked Then
                        If dsName2.Tables("chkPRT_Amount2").Rows.Count <> 0 Then
                            ' If the first block already created a row for this person, only the
                            ' B2/A2 columns and A0 are filled in here. The identity fields set
                            ' earlier are kept.
                            If dtt.Select("personid=" & dr("PersonID")).Length > 0 Then
                                dr2 = dtt.Select("personid=" & dr("PersonID"))(0)

                                ' The stored value for the second income code goes into AmountB2
                                ' and the current one into AmountA2. The B1/A1 pair on a reused
                                ' row is left as it was.
                                dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0).Item("AmountMoney") & "")
                                dr2("AmountA2") = Val(dr("Amount") & "")

                                'สุทธิ
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr = sqlStr & "FROM  PRT_Payment "
                                sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")
                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                End If

                            Else
                                ' A person first seen under the second income code gets a new row
                                ' with B1/A1 left DBNull until a later configuration row fills
                                ' them.
                                dr2 = dtt.NewRow()
                                If lang = "T" Then
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameT")
                                    dr2("LnameT") = dr("LnameT")
                                    dr2("IdentityID") = dr("IdentityID")
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "ปกติ"
                                    Else
                                        dr2("Resignstatus") = "ลาออก"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                Else
                                    dr2("PersonID") = dr("PersonID")
                                    dr2("Personcode") = dr("PersonCode") & ""
                                    dr2("FnameT") = dr("FnameE")
                                    dr2("LnameT") = dr("LnameE")
                                    dr2("IdentityID") = dr("IdentityID")
                                    If dr("resignstatus") = True Then
                                        dr2("Resignstatus") = "Regular"
                                    Else
                                        dr2("Resignstatus") = "Resign status"
                                    End If
                                    dr2("Remark_Code") = dr("Remark_Code")
                                    dr2("AmountPeriod") = dr("PayPeriod")
                                End If

                                ' The same Val rule applies: null or empty fields become 0 in
                                ' AmountB2 and AmountA2.
                                dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0).Item("AmountMoney") & "")
                                dr2("AmountA2") = Val(dr("Amount") & "")

                                'สุทธิ
                                Try
                                    ds.Tables("chkA").Clear()
                                Catch ex As Exception
                                End Try
                                sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                sqlStr = sqlStr & "FROM  PRT_Payment "
                                sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                da.GetDataset(ds, sqlStr, "chkA")
                                If ds.Tables("chkA").Rows.Count <> 0 Then
                                    dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                End If
                                ' After this, any later row for the same person under either
                                ' income code will update this row instead of adding another.
                                dtt.Rows.Add(dr2) 'กำหนดค่าให้ Rows + 1 Rows
                            End If

                        Else


                        End If
                    Else

                        ' With CheckBox2 unchecked, the second income code is filtered the same
                        ' way: no stored record means no change to dtt.
                        If dsName2.Tables("chkPRT_Amount2").Rows.Count <> 0 Then
                            txtBefore2 = Val(dsName2.Tables("chkPRT_Amount2").Rows(0).Item("AmountMoney") & "")
                            txtAfter2 = Val(dr("Amount") & "")
                            ' The test compares the Val-converted numbers. For example, stored 300
                            ' against current 300.0 counts as equal, while 300 against 0 counts as
                            ' a difference.
                            If txtBefore2 = txtAfter2 Then
                            Else
                                ' As in the first block's unchecked path, an existing row gets
                                ' only its B2/A2 pair refreshed and keeps its A0.
                                If dtt.Select("personid=" & dr("personid")).Length > 0 Then
                                    dr2 = dtt.Select("personid=" & dr("personid"))(0)

                                    dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0).Item("AmountMoney") & "")
                                    dr2("AmountA2") = Val(dr("Amount") & "")


                                Else

                                    ' This branch runs only for a person with no row yet, which
                                    ' means the first income code either matched or was never seen
                                    ' for them.
                                    dr2 = dtt.NewRow()
                                    If lang = "T" Then
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""

                                        dr2("FnameT") = dr("FnameT")
                                        dr2("LnameT") = dr("LnameT")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "ปกติ"
                                        Else
                                            dr2("Resignstatus") = "ลาออก"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    Else
                                        dr2("PersonID") = dr("PersonID")
                                        dr2("Personcode") = dr("PersonCode") & ""
                                        dr2("FnameT") = dr("FnameE")
                                        dr2("LnameT") = dr("LnameE")
                                        dr2("IdentityID") = dr("IdentityID")
                                        If dr("resignstatus") = True Then
                                            dr2("Resignstatus") = "Regular"
                                        Else
                                            dr2("Resignstatus") = "Resign status"
                                        End If
                                        dr2("Remark_Code") = dr("Remark_Code")
                                        dr2("AmountPeriod") = dr("PayPeriod")
                                    End If
                                    ' These assignments mirror txtBefore2 and txtAfter2 from the
                                    ' comparison above.
                                    dr2("AmountB2") = Val(dsName2.Tables("chkPRT_Amount2").Rows(0).Item("AmountMoney") & "")
                                    dr2("AmountA2") = Val(dr("Amount") & "")

                                    'สุทธิ
                                    Try
                                        ' The A0 lookup is done again for the new row, with the
                                        ' same query as in every other creation path.
                                        ds.Tables("chkA").Clear()
                                    Catch ex As Exception
                                    End Try
                                    sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount "
                                    sqlStr = sqlStr & "FROM  PRT_Payment "
                                    sqlStr = sqlStr & " Where PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' "
                                    sqlStr = sqlStr & " and  PRT_Payment.IncomeAuto = 'A0'"
                                    sqlStr = sqlStr & " and Personid=" & Val(dr("Personid") & "") & " Order by PRT_Payment.PersonID , PRT_Payment.PayPeriod "
                                    da.GetDataset(ds, sqlStr, "chkA")
                                    If ds.Tables("chkA").Rows.Count <> 0 Then
                                        dr2("A0") = Val(ds.Tables("chkA").Rows(0).Item("Amount") & "")
                                    End If
                                    ' This is the last place rows are added. When the loop ends,
                                    ' dtt holds one row per listed person.
                                    dtt.Rows.Add(dr2) 'กำหนดค่าให้ Rows + 1 Rows
                                End If
                            End If

                        Else


                        End If

                    End If
                Else


                End If


            Next

            ' The grid is rebound straight to the local table, replacing the earlier binding to
            ' dscom's "Export". Because of this, the rows built above are shown even though dscom
            ' may still hold the older table.
            GridEX1.SetDataBinding(dtt, Nothing)
            GridEX1.Refresh()

        Else
            ' When PRT_Payment() returns no configuration rows, the grid keeps its binding to the
            ' cleared dscom table and only the warning is shown.
            MessageBox.Show("ไม่มีประวัติการประมวลผล ในรายการหักกองทุนเพื่อการศึกษา", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)

        End If


    End Sub


End Class
