' Lists pay records for one year, month and period and one income item, optionally narrowed by up
' to two grouping-code ranges and a person-code range, and shows them in a grid with their summed
' amount. ShowData checks the four required selections and builds WHERE fragments from them,
' keeping year, month and period in the fields TYY, TMM, TPP and WhereYMP. It then appends those
' fragments to the base query from LoadSQLPayroll, fills dsLoad through daLoad and binds GridEX1
' to the result. Every value spliced into the SQL text passes through SqlText or the same quote
' doubling, and daLoad must be assigned before ShowData reaches its query.
Option Compare Text
Imports System.Data.SqlClient
Imports ClosedXML.Excel

Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop

Partial Public Class frmAllowExpPrilato
    Inherits System.Windows.Forms.Form

    Private daLoad As Mydata
    Private dsLoad As DataSet
    ''' <summary>
    ''' Hold the trimmed year, the two-digit month and the zero-padded period from the last ShowData
    ''' call.
    ''' </summary>
    Dim TYY, TMM, TPP As String
    ''' <summary>
    ''' Rebuilt on every ShowData call from TYY, TMM and TPP.
    ''' </summary>
    Dim WhereYMP As String

    ''' <summary>
    ''' cmbGroup picks which code column to filter on (1 to 6 select cmb1Code to cmb6Code, 7 selects
    ''' PositionCode), and cmbLimit1 and cmbLimit2 give the inclusive lower and upper bounds.
    ''' </summary>
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Second grouping filter with the same 1 to 7 mapping, bounded by cmbLimit21 and cmbLimit22.
    ''' </summary>
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Plain text boxes that hold the lower and upper person code; the range applies only when both
    ''' are filled.
    ''' </summary>
    Friend WithEvents cmbPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbDetail As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents txtInDeName As System.Windows.Forms.TextBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo


#Region "ShowData"
    Public Sub ShowData()
        Dim sqlAmount As String
        Dim dv As DataView
        Dim GroupId As String
        Dim GroupId2 As String = ""
        Dim WhCombo As String
        ' The checks run in this order, and the first empty selection shows its message and leaves
        ' before any data is touched.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cmbDetail.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.รายการ & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        dv = New DataView
        ' Any exception from clearing is swallowed so loading still goes on.
        Try
            dsLoad.Clear()
        Catch ex As Exception

        End Try
        TYY = Trim(cmbYear.Text)
        ' The month comes from the list position rather than the text, so index 0 gives "01" and
        ' index 11 gives "12"; with nothing selected the index is -1 and the result is "00".
        TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' A period of "3" becomes "03", while "SP" stays unchanged because it is already two
        ' characters long.
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        WhereYMP = " and  PRT_AmountTmpPrilato.AmountPeriod ='" & SqlText(TPP) & "' AND PRT_AmountTmpPrilato.AmountMonth ='" & SqlText(TMM) & "' AND PRT_AmountTmpPrilato.AmountYear = '" & SqlText(TYY) & "'"

        ' Reset on each call so a person range appended on an earlier call does not carry over.
        WhGroup = ""
        ' This compares the padded period, so "01" to "05" (or "1" to "5") select Period1 to Period5;
        ' any other text, such as "SP", selects PeriodSP.
        If TPP = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf TPP = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf TPP = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf TPP = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"
        ElseIf TPP = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1 "
        Else : WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If

        ' The first grouping filter is optional; if a group is chosen but either bound is blank,
        ' the method leaves without a message, and dsLoad has already been cleared by then.
        If Trim(cmbGroup.Text) <> "" Then

            If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                Exit Sub
            End If
            ' Bounds compare as text in SQL, so Value 2 with limits "A01" and "A05" keeps cmb2Code
            ' values from "A01" through "A05" inclusive.
            Select Case cmbGroup.Value
                Case 1
                    GroupId = " and cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb1Code <= '" & SqlText(cmbLimit2.Value) & "'  "

                Case 2
                    GroupId = " and cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb2Code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case 3
                    GroupId = " and cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and cmb3Code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case 4
                    GroupId = " and cmb4Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb4Code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case 5
                    GroupId = " and cmb5Code  >= '" & SqlText(cmbLimit1.Value) & "' and cmb5Code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case 6
                    GroupId = " and cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb6Code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case 7
                    GroupId = " and PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "


            End Select

        End If

        If Trim(cmbGroup2.Text) <> "" Then

            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                Exit Sub
            End If
            ' Both fragments are ANDed into the same subquery, so a person must fall inside both
            ' ranges when both are set.
            Select Case cmbGroup2.Value
                Case 1
                    GroupId2 = " and cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "

                Case 2
                    GroupId2 = " and cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                Case 3
                    GroupId2 = " and cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                Case 4
                    GroupId2 = " and cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                Case 5
                    GroupId2 = " and cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                Case 6
                    GroupId2 = " and cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                Case 7
                    GroupId2 = " and PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "


            End Select

        End If

        ' The subquery collects the IDs of people who match WhereUser and the grouping ranges, and
        ' the outer query keeps only rows for those people; it does not filter by period, so the
        ' grouping test applies per person.
        WhCombo = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
        "FROM         PRT_DataPay INNER JOIN                      " & _
                          "PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " & _
                          "INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
                          "INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company " & _
                          "LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & _
                          "LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
                          "LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
                          "LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
                          "LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
                          "LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                          "LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                          "LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                          "LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                          "LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                          "LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
       "Where " & WhereUser & "" & GroupId & "" & GroupId2 & " ) "

        ' If only one box is filled, the person range is ignored; quotes are doubled the same way
        ' as in SqlText.
        If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & Replace(Trim(cmbPerson1.Text), "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(Trim(cmbPerson2.Text), "'", "''") & "'  "
        End If

        ' The grid is detached before the dataset is refilled and bound again.
        GridEX1.DataSource = Nothing
        ' The conditions are appended in this order: user, company and status filters, then year,
        ' month and period, then the chosen income item (cmbDetail.Value matched against
        ' IncomeAuto), then the period flag and person range, and last the person subquery.
        sqlAmount = LoadSQLPayroll.sqlAllowPrilato & "WHERE  " & WhereUser & "" & WhereCompany & "" & WherePersonStatus1 & "" & WhereYMP & " and IncomeAuto='" & SqlText(cmbDetail.Value) & "' " & WhGroup & "" & WhCombo

        ' The rows land in the "Load" table, which is the table the grid binds to on the next
        ' line.
        daLoad.GetDataset(dsLoad, sqlAmount, "Load")
        GridEX1.SetDataBinding(dsLoad, "Load")
        ' Shows the displayed name of the chosen item, while the query used its Value.
        txtInDeName.Text = cmbDetail.Text
        ' Column 6 must be the amount column in the sqlAllowPrilato result. The format keeps at
        ' least two integer digits: 1234.5 shows as "1,234.50" and 5 as "05.00".
        txtSum.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns(6), Janus.Windows.GridEX.AggregateFunction.Sum), "##,#00.00")

    End Sub

    ''' <summary>
    ''' Concatenating with "" turns Nothing into an empty string and numbers into text, then each
    ''' single quote is doubled, so A'B becomes A''B inside the quoted SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Dim text As String = "" & value
        Return text.Replace("'", "''")
    End Function
#End Region
End Class
