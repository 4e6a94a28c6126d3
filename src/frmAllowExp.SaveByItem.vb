Option Compare Text
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient

Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic

Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form
    Dim PerSId As String
    Dim W1 As System.IO.StreamWriter
    Dim ckCount As Integer
    Dim ckclick As Integer
    Dim dscap As New DataSet
    Dim dvLoad As New DataView
    Dim mixNew() As String
    Dim mixOld() As String
    Dim nname As Object
    Dim perSLang() As String
    Dim xNew As String
    Dim xOld As String

    Private Sub SaveData()
        Dim perID As String
        Dim drPerson As DataRow
        Dim Total As Double
        Dim num As Integer
        Dim dr() As DataRow
        Dim TotalMoney As Double

        num = 0
        ckCount = 0
        PerSId = Nothing
        xOld = Nothing
        xNew = Nothing
        perSLang = Nothing
        mixOld = Nothing
        mixNew = Nothing


        GridEX1.UpdateData()
        Me.BindingContext(dsLoad, "Load").EndCurrentEdit()

        Dim cc As String
        Dim fileOvercapmax As String = System.Windows.Forms.Application.StartupPath + "\OverCapmax.txt"

        dvLoad.Table = dsLoad.Tables("Load")
        dvLoad.RowStateFilter = DataViewRowState.ModifiedCurrent

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            For num = 0 To dvLoad.Count - 1

                perID = Trim(dvLoad(num).Item("PersonID"))

                If dvLoad(num).Item("ckh") = 1 Then
                    If Val(dvLoad(num).Item("AmountMoney") & "") = 0 Then
                        cmdsqlStr = "Delete PRT_Amount  where PersonID='" & perID & "' and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "'  "

                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year", "NV", Trim(cmbYear.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")

                        dvLoad(num).Item("ckh") = 0
                    Else
                        If ChkCust = "aa" Then
                            dr = ds.Tables("PRT_AmountCapmax").Select("PersonID = " + perID + " and IncomeAuto = '" + cmbDetail.Value & "'")
                            TotalMoney = 0
                            ckclick = 0
                            nname = dvLoad(num).Item("FNameT") & " " & dvLoad(num).Item("LNameT")
                            If dr.Length = 0 Then
                                TotalMoney = Val(dvLoad(num).Item("AmountMoney") & "")
                                cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(num).Item("AmountMoney") & "") & "' where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                            Else
                                If IsDBNull(dr(0).Item("AmountMoney")) Then
                                    TotalMoney = Val(dvLoad(num).Item("AmountMoney") & "")
                                    cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(num).Item("AmountMoney") & "") & "' where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                                Else
                                    If Val(dvLoad(num).Item("AmountMoney") & "") > Val(dr(0).Item("AmountMoney") & "") Then
                                        TotalMoney = Val(dr(0).Item("AmountMoney") & "")

                                        cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & TotalMoney & "' where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                                        If W1 Is Nothing Then
                                            W1 = New StreamWriter(fileOvercapmax, False, Encoding.Default)
                                            cc = "Over Capmax"
                                            File_WriteLine(cc)
                                        End If
                                        OverCapmax(perID, Val(dvLoad(num).Item("AmountMoney") & ""))

                                    ElseIf Val(dvLoad(num).Item("AmountMoney") & "") <= Val(dr(0).Item("AmountMoney") & "") Then
                                        TotalMoney = Val(dvLoad(num).Item("AmountMoney") & "")
                                        cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(num).Item("AmountMoney") & "") & "' where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "

                                    End If
                                End If
                            End If
                        ElseIf ChkCust = "brasafen" Then
                            cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(num).Item("AmountMoney") & "") & "' , CurrencyID=" & Val(dvLoad(num).Item("CurrencyID") & "") & " where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                        Else
                            cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(num).Item("AmountMoney") & "") & "' where PersonID=" & perID & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                        End If
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year", "NV", Trim(cmbYear.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                    End If
                    If ckCount = 0 Then
                        PerSId = perID
                        ckCount = 1
                        xOld = IIf(IsDBNull(dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original)), 0, dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original))
                        xNew = IIf(IsDBNull(dvLoad(num).Item("AmountMoney")), 0, dvLoad(num).Item("AmountMoney"))
                    Else
                        PerSId = PerSId & "," & perID & ""
                        xOld = xOld & "," & IIf(IsDBNull(dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original)), 0, dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original))
                        xNew = xNew & "," & IIf(IsDBNull(dvLoad(num).Item("AmountMoney")), 0, dvLoad(num).Item("AmountMoney"))
                    End If
                    perSLang = Split(PerSId, ",", , CompareMethod.Text)
                    mixOld = Split(xOld, ",", , CompareMethod.Text)
                    mixNew = Split(xNew, ",", , CompareMethod.Text)
                Else
                    If Val(dvLoad(num).Item("AmountMoney") & "") <> 0 Then
                        If ChkCust = "aa" Then
                            dr = ds.Tables("PRT_AmountCapmax").Select("PersonID = " + perID + " and IncomeAuto = '" + cmbDetail.Value & "'")
                            Total = 0
                            ckclick = 0
                            nname = dvLoad(num).Item("FNameT") & " " & dvLoad(num).Item("LNameT")
                            If dr.Length = 0 Then
                                Total = Val(dvLoad(num).Item("AmountMoney") & "")
                                cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Val(dvLoad(num).Item("AmountMoney")) & " )"

                            Else
                                If IsDBNull(dr(0).Item("AmountMoney")) Then
                                    Total = Val(dvLoad(num).Item("AmountMoney") & "")
                                    cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Val(dvLoad(num).Item("AmountMoney")) & " )"
                                Else
                                    If Val(dvLoad(num).Item("AmountMoney") & "") > Val(dr(0).Item("AmountMoney") & "") Then
                                        Total = Val(dr(0).Item("AmountMoney") & "")
                                        cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Total & " )"
                                        If W1 Is Nothing Then
                                            W1 = New StreamWriter(fileOvercapmax, False, Encoding.Default)
                                            cc = "Over Capmax"
                                            File_WriteLine(cc)
                                        End If
                                        OverCapmax(perID, Val(dvLoad(num).Item("AmountMoney") & ""))
                                    ElseIf Val(dvLoad(num).Item("AmountMoney") & "") <= Val(dr(0).Item("AmountMoney") & "") Then
                                        Total = Val(dvLoad(num).Item("AmountMoney") & "")
                                        cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Val(dvLoad(num).Item("AmountMoney")) & " )"

                                    End If
                                End If
                            End If
                        ElseIf ChkCust = "brasafen" Then
                            cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney,CurrencyID) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Val(dvLoad(num).Item("AmountMoney")) & " ," & Val(dvLoad(num).Item("CurrencyID")) & " )"
                        Else
                            cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values(" & Trim(perID) & ",@period ,'" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year ,'" & Trim(cmbDetail.Value) & "' ," & Val(dvLoad(num).Item("AmountMoney")) & " )"
                        End If
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period", "NV", Trim(cmbPeriod.Text.PadLeft(2, "0")))
                        cExecute.sqlParameter_Value("@year", "NV", Trim(cmbYear.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        dvLoad(num).Item("ckh") = 1
                        If ckCount = 0 Then
                            PerSId = perID
                            ckCount = 1
                            xOld = IIf(IsDBNull(dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original)), 0, dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original))
                            xNew = IIf(IsDBNull(dvLoad(num).Item("AmountMoney")), 0, dvLoad(num).Item("AmountMoney"))
                        Else
                            PerSId = PerSId & "," & perID & ""
                            xOld = xOld & "," & IIf(IsDBNull(dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original)), 0, dsLoad.Tables("Load").Select("personid=" & perID & "")(0).Item("AmountMoney", DataRowVersion.Original))
                            xNew = xNew & "," & IIf(IsDBNull(dvLoad(num).Item("AmountMoney")), 0, dvLoad(num).Item("AmountMoney"))
                        End If
                        perSLang = Split(PerSId, ",", , CompareMethod.Text)
                        mixOld = Split(xOld, ",", , CompareMethod.Text)
                        mixNew = Split(xNew, ",", , CompareMethod.Text)
                    End If
                End If
            Next
            ckCount = 0
            cExecute.Commit()
            Try
                For num = 0 To perSLang.Length - 1
                    sqlStr = " select personid, personcode, fnamet, lnamet from pnt_person where personid =" & perSLang(num) & ""
                    Try
                        ds.Tables("data").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "data")
                    drPerson = ds.Tables("data").Rows(0)
                    Try
                        Dim oldV As Double
                        oldV = IIf(IsDBNull(dsLoad.Tables("Load").Select("personid=" & perSLang(num) & "")(0).Item("AmountMoney", DataRowVersion.Original)), 0, dsLoad.Tables("Load").Select("personid=" & perSLang(num) & "")(0).Item("AmountMoney", DataRowVersion.Original))
                        If oldV <> dsLoad.Tables("Load").Select("personid=" & perSLang(num) & "")(0).Item("AmountMoney", DataRowVersion.Current) Then
                            GetNameIncome()
                            SaveLogFile(Trim(drPerson.Item("PersonCode")) & "", 0, "บันทึกรายได้/รายหักแต่ละคน-" & Trim(drIncome.Item("IncomeNameT")) & "", oldV, dsLoad.Tables("Load").Select("personid=" & perSLang(num) & "")(0).Item("AmountMoney", DataRowVersion.Current), "บันทึกรายได้/รายหักแต่ละคน-" & Trim(drIncome.Item("IncomeNameT")) & " --> บันทึกตามรายการ  ปี" & Trim(cmbYear.Text) & " เดือน" & Trim(cmbMonth.Text) & " งวด" & Trim(cmbPeriod.Text) & "")

                        End If

                    Catch ex As Exception
                        GetNameIncome()
                        SaveLogFile(Trim(drPerson.Item("PersonCode")) & "", 0, "บันทึกรายได้/รายหักแต่ละคน-" & Trim(drIncome.Item("IncomeNameT")) & "", mixOld(num), mixNew(num), "บันทึกรายได้/รายหักแต่ละคน-" & Trim(drIncome.Item("IncomeNameT")) & " --> บันทึกตามรายการ  ปี" & Trim(cmbYear.Text) & " เดือน" & Trim(cmbMonth.Text) & " งวด" & Trim(cmbPeriod.Text) & "")
                    End Try
                Next

            Catch ex As Exception

            End Try

            MessageBox.Show(Msg(3), Msg(11), MessageBoxButtons.OK)

        Catch ex As Exception
            MsgBox(Err.Description)
            If Not W1 Is Nothing Then
                W1.Close()
                W1 = Nothing
            End If
            cExecute.Rollback()
            Exit Sub
        End Try
        If Not W1 Is Nothing Then
            W1.Close()
            W1 = Nothing
            If dscap.Tables("Person").Rows.Count <> 0 Then
                System.Diagnostics.Process.Start("notepad.exe", System.Windows.Forms.Application.StartupPath + "\OverCapmax.txt")
            End If
        End If
    End Sub

    ''' <summary>
    ''' drIncome: the settings row of the item chosen in cmbDetail, whose name the log lines of
    ''' SaveData carry. Rows(0) throws when the company has no such item.
    ''' </summary>
    Private Sub GetNameIncome()
        drIncome = QueryTable(" Select IncomeNameT,IncomeAuto,ID_Company from PR_ConfigIncome Where IncomeAuto = @income and ID_Company = @company", _
                              "@income", Trim(cmbDetail.Value & ""), "@company", CompanyID).Rows(0)
    End Sub

    ' OverCapmax's code is not in this source.
    Private Sub OverCapmax(ByVal PersonID As String, ByVal AmountMoney As Double)
    End Sub

    Public Sub File_WriteLine(ByVal txt_WriteLine As String)
        W1.WriteLine(txt_WriteLine)
    End Sub
End Class
