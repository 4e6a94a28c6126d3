' Writes one row of PRT_AmountFix per PersonID and IncomeAuto pair by building SQL text and
' passing it to cmdExecute. UpdateAmountFix takes the amount and dates from the New controls and
' either updates the existing row or inserts one, depending on FindFix. It uses the P1 to P5 flags
' and the TmpMax and TmpTotal fields as they stand at that moment. UpdateAmountFixDelete derives
' the flags, the highest checked period and the count of checked periods from the five period
' check boxes, then updates the row from the Old controls. Both methods share the form-level
' sqlStr and P1 to P5, so the flags UpdateAmountFixDelete sets remain for any later call.
Partial Public Class frmChangeAllw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpTotal and TmpMax are written into PeriodTotal and PeriodMax by UpdateAmountFix; as
    ''' Integer fields they hold 0 until something assigns them.
    ''' </summary>
    Dim TmpTotal As Integer
    Dim TmpMax As Integer


    Private Sub chkPO1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPO1.CheckedChanged
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal, for example a'b
    ''' becomes a''b; Convert.ToString turns Nothing or DBNull into an empty string, which gives the
    ''' literal ''.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' Picks one of four statements by whether the new start and end dates are DBNull; the four
    ''' conditions cover every combination exactly once, so sqlStr is always assigned before
    ''' cmdExecute runs.
    ''' </summary>
    Private Sub UpdateAmountFix()
        ' In VB the = comparison binds tighter than And, so this reads as start-is-null And
        ' (end-is-null = True); And does not short-circuit, so both sides are evaluated.
        If IsDBNull(ccbSDNew.Value) And IsDBNull(ccbEDNew.BindableValue) = True Then

            ' When FindFix is True the row for this PersonID and IncomeAuto is updated in place;
            ' otherwise a new row is inserted with the same column values.
            If FindFix = True Then
                ' Val reads only the leading numeric part of the text, so 12abc gives 12 and empty
                ' text gives 0; numbers go in unquoted, while IncomeAuto is quoted after passing
                ' through SqlText.
                sqlStr = "Update  PRT_AmountFix set AmountMoney =" & Val(txtAllwNew.Text) & " ,Period1 =  " & P1 _
                    & " ,Period2 = " & P2 & ",Period3 = " & P3 & "  ,Period4 = " & P4 & " ,Period5 = " & P5 _
                & "  ,DateStart = null , DateEnd = null  ,PeriodMax = " & TmpMax & "  ," & "  PeriodTotal = " & TmpTotal _
                & "  where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
            Else
                sqlStr = "Insert into PRT_AmountFix ( PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax," _
                    & "        PeriodTotal ) values (" & Val(txtPersonID.Text) & " ,  '" & SqlText(cmbDetailName.Value) & "' , " & Val(txtAllwNew.Text) & " ,"
                sqlStr = sqlStr & P1 & "  ," & P2 & "  ," & P3 & "   ," & P4 & "  ," & P5 & "  , null ,null , " & TmpMax & "   ," & TmpTotal & " ) "
            End If
        End If
        ' Start date null, end date set: DateStart is written as null and DateEnd as the converted
        ' end date inside quotes.
        If IsDBNull(ccbSDNew.Value) And IsDBNull(ccbEDNew.BindableValue) = False Then


            If FindFix = True Then
                sqlStr = "Update  PRT_AmountFix set AmountMoney =" & Val(txtAllwNew.Text) & " ,Period1 =  " & P1 _
                    & " ,Period2 = " & P2 & ",Period3 = " & P3 & "  ,Period4 = " & P4 & " ,Period5 = " & P5 _
                & "  ,DateStart = null , DateEnd = '" & ConvertDate(ccbEDNew.Value) & "' ,PeriodMax = " & TmpMax & "  ," & "  PeriodTotal = " & TmpTotal _
                & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
            Else
                sqlStr = "Insert into PRT_AmountFix ( PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax," _
                    & "        PeriodTotal ) values (" & Val(txtPersonID.Text) & " ,  '" & SqlText(cmbDetailName.Value) & "' , " & Val(txtAllwNew.Text) & " ,"
                sqlStr = sqlStr & P1 & "  ," & P2 & "  ," & P3 & "   ," & P4 & "  ," & P5 & "  ,null , '" & ConvertDate(ccbEDNew.Value) _
                    & "',  " & TmpMax & "   ," & TmpTotal & " ) "
            End If
        End If
        ' Start date set, end date null: the mirror of the previous branch, with DateEnd written
        ' as null.
        If IsDBNull(ccbSDNew.Value) = False And IsDBNull(ccbEDNew.BindableValue) = True Then
            If FindFix = True Then
                sqlStr = "Update  PRT_AmountFix set  AmountMoney =" & Val(txtAllwNew.Text) & " ,Period1 =  " & P1 _
                & " ,Period2 = " & P2 & ",Period3 = " & P3 & "  ,Period4 = " & P4 & " ,Period5 = " & P5 _
                & "  ,DateStart = '" & ConvertDate(ccbSDNew.Value) & "'  , DateEnd = null ,PeriodMax = " & TmpMax & "  ," & "  PeriodTotal = " & TmpTotal _
                & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
            Else
                sqlStr = "Insert into PRT_AmountFix ( PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax," _
                    & "        PeriodTotal ) values (" & Val(txtPersonID.Text) & " ,  '" & SqlText(cmbDetailName.Value) & "' , " & Val(txtAllwNew.Text) & " ,"
                sqlStr = sqlStr & P1 & "  ," & P2 & "  ," & P3 & "   ," & P4 & "  ," & P5 & "  ,'" & ConvertDate(ccbSDNew.Value) & "' , null ,  " & TmpMax & "   ," & TmpTotal & " ) "
            End If
        End If
        ' Both dates set: each is converted and written inside quotes.
        If IsDBNull(ccbSDNew.Value) = False And IsDBNull(ccbEDNew.BindableValue) = False Then
            If FindFix = True Then
                sqlStr = "Update  PRT_AmountFix set  AmountMoney =" & Val(txtAllwNew.Text) & " ,Period1 =  " & P1 _
                & " ,Period2 = " & P2 & ",Period3 = " & P3 & "  ,Period4 = " & P4 & " ,Period5 = " & P5 _
                & "  ,DateStart = '" & ConvertDate(ccbSDNew.Value) & "'  , DateEnd = '" & ConvertDate(ccbEDNew.Value) & "' ,PeriodMax = " & TmpMax & "  ," & "  PeriodTotal = " & TmpTotal _
                & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
            Else
                sqlStr = "Insert into PRT_AmountFix ( PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax," _
                    & "        PeriodTotal ) values (" & Val(txtPersonID.Text) & " ,  '" & SqlText(cmbDetailName.Value) & "' , " & Val(txtAllwNew.Text) & " ,"
                sqlStr = sqlStr & P1 & "  ," & P2 & "  ," & P3 & "   ," & P4 & "  ," & P5 & "  ,'" & ConvertDate(ccbSDNew.Value) & "' , '" & ConvertDate(ccbEDNew.Value) & "' , " & TmpMax & "   ," & TmpTotal & " ) "
            End If
        End If
        ' Runs whichever statement the single matching branch built.
        cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' Rebuilds the period flags from the check boxes and writes them back with the Old amount and
    ''' dates. It has no insert path, so if no row matches, the UPDATE affects zero rows.
    ''' </summary>
    Private Sub UpdateAmountFixDelete()
        ' Clears all five flags first, so an unchecked box yields 0 rather than a value left over
        ' from an earlier call.
        P1 = 0
        P2 = 0
        P3 = 0
        P4 = 0
        P5 = 0
        ' tp1 counts the checked periods and becomes PeriodTotal, while tp2 keeps the number of
        ' the last checked box and becomes PeriodMax. Because the boxes are tested in order 1 to
        ' 5, tp2 ends as the highest checked period. With boxes 2 and 4 checked, tp1 = 2 and tp2 =
        ' 4; with none checked, both stay 0.
        Dim tp1 As Integer
        Dim tp2 As Integer
        tp1 = 0
        tp2 = 0
        If chkPO1.Checked = True Then
            P1 = 1
            tp1 = tp1 + 1
            tp2 = 1
        End If
        If ChkPO2.Checked = True Then
            P2 = 1
            tp1 = tp1 + 1
            tp2 = 2
        End If
        If chkPO3.Checked = True Then
            P3 = 1
            tp1 = tp1 + 1
            tp2 = 3
        End If
        If chkPO4.Checked = True Then
            P4 = 1
            tp1 = tp1 + 1
            tp2 = 4
        End If
        If chkPO5.Checked = True Then
            P5 = 1
            tp1 = tp1 + 1
            tp2 = 5
        End If

        ' Same four-way date split as UpdateAmountFix, but tested on the Old controls'
        ' BindableValue, while the SQL text takes their Value.
        If IsDBNull(ccbSDOld.BindableValue) And IsDBNull(ccbEDOld.BindableValue) = True Then
            sqlStr = "Update  PRT_AmountFix set " & _
                "AmountMoney =" & Val(txtAllwOld.Text) & " ," & _
                    "Period1 =  " & P1 _
                    & " ," & "Period2 = " & P2 & "," & "Period3 = " & P3 & "  " & ",Period4 = " & P4 & " ,Period5 = " & P5 & "  " _
                    & ",DateStart = null , " & _
                    "DateEnd = null  ," & _
                    "PeriodMax = " & tp2 & "  ," & "  PeriodTotal = " & tp1 & "  where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
        End If
        If IsDBNull(ccbSDOld.BindableValue) = True And IsDBNull(ccbEDOld.BindableValue) = False Then
            sqlStr = "Update  PRT_AmountFix set " & _
                "AmountMoney =" & Val(txtAllwOld.Text) & " ," & _
                    "Period1 =  " & P1 _
                    & " ," & "Period2 = " & P2 & "," & "Period3 = " & P3 & "  " & ",Period4 = " & P4 & " ,Period5 = " & P5 & "  " _
                    & ",DateStart = null , " & _
                    "DateEnd = '" & ConvertDate(ccbEDOld.Value) & "' ," & _
                    "PeriodMax = " & tp2 & "  ," & "  PeriodTotal = " & tp1 & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "

        End If
        If IsDBNull(ccbSDOld.BindableValue) = False And IsDBNull(ccbEDOld.BindableValue) = True Then
            sqlStr = "Update  PRT_AmountFix set  " & _
                     "AmountMoney =" & Val(txtAllwOld.Text) & " ," & _
                    "Period1 =  " & P1 _
                    & " ," & "Period2 = " & P2 & "," & "Period3 = " & P3 & "  " & ",Period4 = " & P4 & " ,Period5 = " & P5 & "  " _
                    & ",DateStart = '" & ConvertDate(ccbSDOld.Value) & "'  , " & _
                    "DateEnd = null ," & _
                    "PeriodMax = " & tp2 & "  " & _
                    ",  PeriodTotal = " & tp1 & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
        End If


        If IsDBNull(ccbSDOld.BindableValue) = False And IsDBNull(ccbEDOld.BindableValue) = False Then

            sqlStr = "Update  PRT_AmountFix set  " & _
                     "AmountMoney =" & Val(txtAllwOld.Text) & " ," & _
                     "Period1 =  " & P1 & " ," & "Period2 = " & P2 & "," & "Period3 = " & P3 & "  " & ",Period4 = " & P4 & " ,Period5 = " & P5 & "  " _
                     & ",DateStart = '" & ConvertDate(ccbSDOld.Value) & "'  , " & _
                     "DateEnd = '" & ConvertDate(ccbEDOld.Value) & "' ," & _
                     "PeriodMax = " & tp2 & "  " & _
                     ",  PeriodTotal = " & tp1 & "    where  IncomeAuto =  '" & SqlText(cmbDetailName.Value) & "'  and PersonID = " & Val(txtPersonID.Text) & "  "
        End If
        ' Executes the statement from the one branch that matched.
        cmdExecute(sqlStr)
    End Sub
End Class
