Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports System.ComponentModel
Imports Janus.Windows.GridEX
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form
    Dim IncomeLang() As String
    Dim Money() As String
    Dim aMoney As String
    Dim drIncome As DataRow
    Dim dsPerson As New DataSet
    Dim dvPerson As New DataView
    Dim iCome As String

    Private Sub SaveData2()
        Dim a, c As String
        Dim i As Integer = 0

        ckCount = 0
        GridEX2.UpdateData()
        Me.BindingContext(dsPerson, "Person").EndCurrentEdit()
        dvPerson.Table = dsPerson.Tables("Person")
        dvPerson.RowStateFilter = DataViewRowState.ModifiedCurrent
        a = Application.StartupPath & _
       "\OverCapmax.txt"
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            For i = 0 To dvPerson.Count - 1
                Dim PersonCode As String = cmbPerson31.Text
                If dvPerson(i)("ckh") = 1 Then

                    If Val(dvPerson(i)("AmountMoney") & "") = 0 Then


                        cmdsqlStr = "Delete PRT_Amount  where PersonID='" & PersonCode & "' and AmountPeriod=@period2 and AmountMonth='" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year2 and IncomeAuto= '" & Trim(dvPerson(i)("IncomeAuto")) & "' "
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period2", "NV", Trim(cmbPeriod2.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year2", "NV", Trim(cmbYear2.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        dvPerson(i)("ckh") = 0
                    Else
                        If ChkCust = "aa" Then
                            Dim drArr As DataRow() = ds.Tables("PRT_AmountCapmax").Select("PersonID = " & PersonCode & " and IncomeAuto = '" & cmbDetail.Value & "'")
                            Dim camount As Double = 0
                            ckclick = 0
                            nname = dvLoad(i)("FNameT") & " " & dvLoad(i)("LNameT")
                            If drArr.Length = 0 Then
                                camount = Val(dvLoad(i)("AmountMoney") & "")

                                cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & Val(dvLoad(i)("AmountMoney") & "") & "' where PersonID=" & PersonCode & " and AmountPeriod=@period and AmountMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year and IncomeAuto= '" & Trim(cmbDetail.Value) & "' "
                            ElseIf Val(dvLoad(i)("AmountMoney") & "") > Val(drArr(0)("AmountMoney") & "") Then
                                camount = Val(drArr(0)("AmountMoney") & "")

                                cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & camount & "' where PersonID=" & PersonCode & " and AmountPeriod=@period2 and AmountMonth='" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year2 and IncomeAuto= '" & Trim(dvPerson(i)("IncomeAuto")) & "' "

                                If W1 Is Nothing Then
                                    W1 = New System.IO.StreamWriter(a, False, System.Text.Encoding.Default)
                                    c = "Over Capmax"
                                    File_WriteLine(c)
                                End If
                                OverCapmax(PersonCode, Val(dvLoad(i)("AmountMoney") & ""))

                            ElseIf Val(dvLoad(i)("AmountMoney") & "") <= Val(drArr(0)("AmountMoney") & "") Then

                                camount = Val(dvLoad(i)("AmountMoney") & "")

                                cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & camount & "' where PersonID=" & PersonCode & " and AmountPeriod=@period2 and AmountMonth='" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year2 and IncomeAuto= '" & Trim(dvPerson(i)("IncomeAuto")) & "' "
                            End If

                        ElseIf ChkCust = "brasafen" Then
                            cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & dvPerson(i)("AmountMoney") & "' , CurrencyID=" & Val(dvPerson(i)("CurrencyID") & "") & " where PersonID='" & PersonCode & "' and AmountPeriod=@period2 and AmountMonth='" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year2 and IncomeAuto= '" & Trim(dvPerson(i)("IncomeAuto")) & "' "
                        Else
                            cmdsqlStr = "Update PRT_Amount Set AmountMoney='" & dvPerson(i)("AmountMoney") & "' where PersonID='" & PersonCode & "' and AmountPeriod=@period2 and AmountMonth='" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear=@year2 and IncomeAuto= '" & Trim(dvPerson(i)("IncomeAuto")) & "' "
                        End If
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period2", "NV", Trim(cmbPeriod2.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year2", "NV", Trim(cmbYear2.Text))
                        cExecute.sqlParameter_Value("@period", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year", "NV", Trim(cmbYear.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                    End If
                Else

                    If Val(dvPerson(i)("AmountMoney") & "") <> 0 Then
                        If ChkCust = "aa" Then
                            Dim drArr As DataRow() = ds.Tables("PRT_AmountCapmax").Select("PersonID = " & PersonCode & " and IncomeAuto = '" & cmbDetail.Value & "'")
                            Dim camount As Double = 0
                            ckclick = 0
                            nname = dvLoad(i)("FNameT") & " " & dvLoad(i)("LNameT")
                            If drArr.Length = 0 Then
                                camount = Val(dvLoad(i)("AmountMoney") & "")


                                cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values" & _
                                            "(" & Trim(PersonCode) & ",@period2 , '" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year2 ,'" & dvPerson(i)("IncomeAuto") & "', " & Val(dvPerson(i)("AmountMoney")) & " )"

                            ElseIf Val(dvLoad(i)("AmountMoney") & "") > Val(drArr(0)("AmountMoney") & "") Then
                                camount = Val(drArr(0)("AmountMoney") & "")

                                cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values" & _
                                            "(" & Trim(PersonCode) & ",@period2 , '" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year2 ,'" & dvPerson(i)("IncomeAuto") & "', " & camount & " )"

                                If W1 Is Nothing Then
                                    W1 = New System.IO.StreamWriter(a, False, System.Text.Encoding.Default)
                                    c = "Over Capmax"
                                    File_WriteLine(c)
                                End If
                                OverCapmax(PersonCode, Val(dvLoad(i)("AmountMoney") & ""))
                            ElseIf Val(dvLoad(i)("AmountMoney") & "") <= Val(drArr(0)("AmountMoney") & "") Then
                                camount = Val(dvLoad(i)("AmountMoney") & "")

                                cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values" & _
                                             "(" & Trim(PersonCode) & ",@period2 , '" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year2 ,'" & dvPerson(i)("IncomeAuto") & "', " & Val(dvPerson(i)("AmountMoney")) & " )"

                            End If

                        ElseIf ChkCust = "brasafen" Then

                            cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney,CurrencyID) values" & _
                                        "(" & Trim(PersonCode) & ",@period2 , '" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year2 ,'" & dvPerson(i)("IncomeAuto") & "', " & Val(dvPerson(i)("AmountMoney")) & ", " & Val(dvPerson(i)("CurrencyID")) & " )"

                        Else
                            cmdsqlStr = "Insert Into PRT_Amount (PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney) values" & _
                                        "(" & Trim(PersonCode) & ",@period2 , '" & Trim(df.SelectedIndex + 1).PadLeft(2, "0") & "' ,@year2 ,'" & dvPerson(i)("IncomeAuto") & "', " & Val(dvPerson(i)("AmountMoney")) & " )"
                        End If
                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()
                        cExecute.sqlParameter_Value("@period2", "NV", Trim(cmbPeriod2.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@year2", "NV", Trim(cmbYear2.Text))
                        cExecute.Transaction()
                        cExecute.ExecuteNonQuery("")
                        dvPerson(i)("ckh") = 1
                    End If
                End If

                If ckCount = 0 Then
                    iCome = Trim(dvPerson(i)("IncomeAuto")) & ""
                    aMoney = Trim(dvPerson(i)("AmountMoney"))
                    ckCount = 1
                Else
                    iCome = iCome & "," & Trim(dvPerson(i)("IncomeAuto")) & ""
                    aMoney = aMoney & "," & Trim(dvPerson(i)("AmountMoney"))

                End If

                IncomeLang = Split(iCome, ",")
                Money = Split(aMoney, ",")
            Next

            ckCount = 0
            cExecute.Commit()
            Try
                sqlStr = " select personid, personcode, fnamet, lnamet from pnt_person where personcode ='" & Trim(cmbPerson32.Text) & "'"

                Try
                    ds.Tables("DataPerson").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "DataPerson")
                Dim drData As DataRow
                drData = ds.Tables("DataPerson").Rows(0)
                For i = 0 To IncomeLang.Length - 1
                    sqlStr = " Select IncomeNameT,IncomeAuto,ID_Company from PR_ConfigIncome Where IncomeAuto='" & IncomeLang(i) & "' and ID_Company=" & CompanyID & ""

                    Try
                        ds.Tables("incom2").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "incom2")
                    drIncome = ds.Tables("incom2").Rows(0)


                    Dim beforEdit As Double

                    Try


                        beforEdit = IIf(IsDBNull(dsPerson.Tables("Person").Select("personid=" & Trim(drData("Personid")) & " and incomeauto='" & IncomeLang(i) & "'")(0)("AmountMoney", DataRowVersion.Original)), 0, dsPerson.Tables("Person").Select("personid=" & Trim(drData("Personid")) & " and incomeauto='" & IncomeLang(i) & "'")(0)("AmountMoney", DataRowVersion.Original))

                        If beforEdit <> dsPerson.Tables("Person").Select("personid=" & Trim(drData("Personid")) & " and incomeauto='" & IncomeLang(i) & "'")(0)("AmountMoney", DataRowVersion.Current) Then

                            SaveLogFile(Trim(drData("PersonCode")) & "", 0, "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome("IncomeNameT")) & "", beforEdit, dsPerson.Tables("Person").Select("personid=" & Trim(drData("Personid")) & " and incomeauto='" & IncomeLang(i) & "'")(0)("AmountMoney", DataRowVersion.Current), "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome("IncomeNameT")) & " --> บันทึกตามรหัสพนักงาน  ปี" & cmbYear2.Text & " เดือน" & df.Text & " งวด" & cmbPeriod2.Text & "")

                        End If
                    Catch ex As Exception
                        SaveLogFile(Trim(drData("PersonCode")) & "", 0, "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome("IncomeNameT")) & "", 0, Money(i), "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome("IncomeNameT")) & " --> บันทึกตามรหัสพนักงาน  ปี" & cmbYear2.Text & " เดือน" & df.Text & " งวด" & cmbPeriod2.Text & "")
                    End Try

                Next
            Catch ex As Exception

            End Try

            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK)
        Catch ex As Exception
            cExecute.Rollback()
            MsgBox(Err.Description)
            If Not W1 Is Nothing Then
                W1.Close()
                W1 = Nothing
            End If
            Exit Sub
        End Try
        If Not W1 Is Nothing Then
            W1.Close()
            W1 = Nothing
            If Not dscap.Tables("Person").Rows.Count = 0 Then
                System.Diagnostics.Process.Start("notepad.exe", Application.StartupPath & "\OverCapmax.txt")
            End If
        End If
    End Sub

End Class
