' Computes a progressive tax on an amount from bracket settings, lets the user pick a person,
' passes compensation figures to a payroll form, and prints one person's tax report for a chosen
' year. FindTax reads its bracket limits and rates from the drConfigCPS row that getConfigCPS
' loads. The date panel's OK and Close buttons set or clear chkyear, and print acts only when
' chkyear is non-empty. Option Compare Text makes string tests such as ChkCommand = "A" ignore
' case, and Option Strict Off allows the late-bound comparisons on data-row and grid values.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel

Partial Public Class frmCompensate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Crystal Reports ActiveX control that print sets up and runs. Its connection, year formula,
    ''' report file and query are all set again on each print.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo

    ''' <summary>
    ''' Year text passed to the report's PYear formula. print fills it after any era conversion.
    ''' </summary>
    Dim TmpYear As String
    ''' <summary>
    ''' Walks up to seven brackets in order. Each bracket is ConFn to ConTn with rate ConCn percent,
    ''' and its width is ConTn - ConFn + 1. The full width is taxed and subtracted until the
    ''' remainder fits inside a bracket, which is then taxed only on that remainder. Example: F1=0,
    ''' T1=150000, C1=0; F2=150001, T2=300000, C2=5; T3=0, C3=10. For 400000, bracket 1 takes 150001
    ''' at 0, bracket 2 takes 150000 for 7500, and the remaining 99999 at 10% adds 9999.9, giving
    ''' 17499.9.
    ''' </summary>
    Function FindTax(ByVal TmpMoney As Double) As Double
        Dim K, K0, K1 As Double
        Dim K2(2) As Double
        ' The settings row is loaded before any bracket field of drConfigCPS is read.
        getConfigCPS()
        ' Zero or negative amounts skip the brackets entirely and return 0.
        If TmpMoney > 0 Then
            With drConfigCPS
                If drConfigCPS("ConT1") <> 0 Then
                    K = TmpMoney - (drConfigCPS("ConT1") - drConfigCPS("ConF1") + 1)
                    If K <= 0 Then
                        K0 = (TmpMoney * drConfigCPS("ConC1")) / 100
                    Else
                        K0 = ((drConfigCPS("ConT1") - drConfigCPS("ConF1") + 1) * drConfigCPS("ConC1")) / 100
                        TmpMoney = K
                        ' A ConTn of 0 marks bracket n as open-ended. The Else branches below tax
                        ' the whole remainder at that bracket's rate instead of going on to the
                        ' next one.
                        If drConfigCPS("ConT2") <> 0 Then
                            K = TmpMoney - (drConfigCPS("ConT2") - drConfigCPS("ConF2") + 1)
                            If K <= 0 Then
                                K0 = K0 + ((TmpMoney * drConfigCPS("ConC2")) / 100)
                            Else
                                K0 = K0 + (((drConfigCPS("ConT2") - drConfigCPS("ConF2") + 1) * drConfigCPS("ConC2")) / 100)
                                TmpMoney = K
                                If drConfigCPS("ConT3") <> 0 Then
                                    K = TmpMoney - (drConfigCPS("ConT3") - drConfigCPS("ConF3") + 1)
                                    If K <= 0 Then
                                        K0 = K0 + ((TmpMoney * drConfigCPS("ConC3")) / 100)
                                    Else
                                        K0 = K0 + (((drConfigCPS("ConT3") - drConfigCPS("ConF3") + 1) * drConfigCPS("ConC3")) / 100)
                                        TmpMoney = K
                                        If drConfigCPS("ConT4") <> 0 Then
                                            K = TmpMoney - (drConfigCPS("ConT4") - drConfigCPS("ConF4") + 1)
                                            If K <= 0 Then
                                                K0 = K0 + ((TmpMoney * drConfigCPS("ConC4")) / 100)
                                            Else
                                                K0 = K0 + (((drConfigCPS("ConT4") - drConfigCPS("ConF4") + 1) * drConfigCPS("ConC4")) / 100)
                                                TmpMoney = K
                                                If drConfigCPS("ConT5") <> 0 Then
                                                    K = TmpMoney - (drConfigCPS("ConT5") - drConfigCPS("ConF5") + 1)
                                                    If K <= 0 Then
                                                        K0 = K0 + ((TmpMoney * drConfigCPS("ConC5")) / 100)
                                                    Else
                                                        K0 = K0 + (((drConfigCPS("ConT5") - drConfigCPS("ConF5") + 1) * drConfigCPS("ConC5")) / 100)
                                                        TmpMoney = K
                                                        If drConfigCPS("ConT6") <> 0 Then
                                                            K = TmpMoney - (drConfigCPS("ConT6") - drConfigCPS("ConF6") + 1)
                                                            If K <= 0 Then
                                                                K0 = K0 + ((TmpMoney * drConfigCPS("ConC6")) / 100)
                                                            Else
                                                                K0 = K0 + (((drConfigCPS("ConT6") - drConfigCPS("ConF6") + 1) * drConfigCPS("ConC6")) / 100)
                                                                TmpMoney = K
                                                                If drConfigCPS("ConT7") <> 0 Then
                                                                    K = TmpMoney - (drConfigCPS("ConT7") - drConfigCPS("ConF7") + 1)
                                                                    If K <= 0 Then
                                                                        K0 = K0 + ((TmpMoney * drConfigCPS("ConC7")) / 100)
                                                                    Else
                                                                        K0 = K0 + (((drConfigCPS("ConT7") - drConfigCPS("ConF7") + 1) * drConfigCPS("ConC7")) / 100)
                                                                        ' After bracket 7 the remainder is only stored; no
                                                                        ' further rate is applied to it.
                                                                        TmpMoney = K
                                                                    End If '====IF=====CTT7=<=0=================
                                                                Else '===if=====CTT7<>0=================
                                                                    K0 = K0 + ((TmpMoney * drConfigCPS("ConC7")) / 100)
                                                                End If
                                                            End If '=====IF=======CTT6=<=0===============
                                                        Else '=====IF=========CTT6<>0===============
                                                            K0 = K0 + ((TmpMoney * drConfigCPS("ConC6")) / 100)
                                                        End If
                                                    End If
                                                Else
                                                    K0 = K0 + ((TmpMoney * drConfigCPS("ConC5")) / 100)
                                                End If
                                            End If
                                        Else
                                            K0 = K0 + ((TmpMoney * drConfigCPS("ConC4")) / 100)
                                        End If
                                    End If
                                Else
                                    K0 = K0 + ((TmpMoney * drConfigCPS("ConC3")) / 100)
                                End If
                            End If
                        Else
                            K0 = K0 + ((TmpMoney * drConfigCPS("ConC2")) / 100)
                        End If
                    End If
                Else
                    ' When ConT1 is 0, the entire amount is taxed at the single rate ConC1.
                    K0 = K0 + ((TmpMoney * drConfigCPS("ConC1")) / 100)
                End If
                K1 = K0
            End With
            Return K1
        Else
            K0 = 0
            K1 = K0
            Return K1
        End If
    End Function
    ''' <summary>
    ''' Opens the person search modally and, once it is disposed, copies the shared PersonCode into
    ''' the code box. FindPersonCode then runs with alerts set to "N". ShowDetail runs only if
    ''' ChkCommand is not left at "A".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SearchForm = "Person"
        Dim f As New frmSearchPerson2
        f.ShowDialog()
        f.Dispose()
        txtPersonCode.Text = PersonCode
        ChkAlert = "N"
        Call FindPersonCode(txtPersonCode.Text, TmpFind)
        If ChkCommand = "A" Then Exit Sub
        ShowDetail()
    End Sub
    Private Sub frmCompensate_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel

    End Sub
    ''' <summary>
    ''' Hands the figures to FrmSenTopayroll. K1 and K4 here are shared fields, not FindTax's
    ''' locals. When K1 is still 0, both are taken from the current grid rows.
    ''' </summary>
    Private Sub btnsendtopayroll_Click(sender As Object, e As EventArgs) Handles btnsendtopayroll.Click
        ChkForm = "compensate"
        If K1 = 0 Then
            ' Appending "" turns a null G6 cell into an empty string, so Val yields 0 instead of
            ' failing.
            K1 = GridEXG.GetValue("G33") + Val(GridEXG.GetValue("G6") & "")
            K4 = GridEXK.GetValue("K4")
        End If
        Dim frm As New FrmSenTopayroll
        frm.chkFromsend = "compensate"
        frm.ckTypeAdd.Visible = False
        frm.K1 = K1
        ' A K4 of 0 is read again from GridEXK. Any other value is sent as text with two decimals,
        ' e.g. 1234.5 becomes "1234.50".
        If K4 = 0 Then
            frm.K4 = GridEXK.GetValue("K4")
        Else
            frm.K4 = Format(K4, "0.00")
        End If
        frm.Personcompensate = txtPersonID.Text
        frm.WhRecDate = ConvertDate(Now)
        ' Show is non-modal, so this handler returns while the payroll form stays open.
        frm.Show()
    End Sub
    Dim GetQuery As String
    ''' <summary>
    ''' Selected report year as text. An empty value means the date panel was cancelled and print
    ''' does nothing.
    ''' </summary>
    Dim chkyear As String
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        ' The Integer year is stored as text because Option Strict is off. The panel is hidden
        ' before the report starts.
        chkyear = ccmYear.Value.Year
        gbDate.Visible = False
        print()
    End Sub
    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        ' Clearing chkyear keeps any later print call from running until OK is pressed again.
        chkyear = ""
        gbDate.Visible = False
    End Sub
    Public Sub print()

        ' A blank year skips the whole report setup.
        If chkyear <> "" Then
            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW
            TmpYear = chkyear
            ' Years below 2500 are treated as Gregorian and moved to the Buddhist era by adding
            ' 543, e.g. 2024 becomes 2567. Values already 2500 or higher pass through unchanged.
            If CDbl(TmpYear) < 2500 Then
                TmpYear = CStr(Val(TmpYear) + 543)
            End If
            cry1.Formulas(6) = "PYear = '" & TmpYear & "'"
            cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Tax91_Compensate.rpt "
            ' The inner joins require a compensation row and a payroll-data row for the person.
            ' The lookup tables use outer joins, so missing codes or address parts still leave the
            ' person in the result. Val turns the ID box into a number first, so "12abc" gives 12
            ' and text with no leading digits gives 0.
            GetQuery = "   FROM   PRT_Compensate INNER JOIN" & _
                        "    PNT_Person ON PRT_Compensate.PersonID = PNT_Person.PersonID" & _
                        " INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID" & _
                        " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                        " LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                        " LEFT OUTER JOIN    PNM_Cmb3 ON" & _
                       " PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                           " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                           " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                           " LEFT OUTER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                          " LEFT OUTER JOIN   PNM_Province ON" & _
                          " PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN    PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID" & _
                           " LEFT OUTER JOIN    PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " & _
                           " where  PNT_Person.PersonID = " & CStr(Val(txtPersonID.Text)) & ""
            cry1.SQLQuery = GetQuery
            ' Setting Action to 1 starts the report with the connection, formula, file and query
            ' assigned above.
            cry1.Action = 1
        End If

    End Sub

End Class
