Option Compare Text
Imports System.IO
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub File_WriteLine(ByVal txt_WriteLine As String)
        IsError = True
        W1.WriteLine(txt_WriteLine)
    End Sub
    Public Sub SumManhours(ByRef SumManhours As String)
        sqlStr = "  select * from PR_Configsetperiod where ID_Company =" & CompanyID & " and setPeriodYear ='" + CStr(ccmYear.Value.Year) + "' and setPeriodMonth ='" + Trim(mccMonth.Value).PadLeft(2, "0") + "' and setPeriodPeriod ='" + Trim(ccmPeriod.Text).PadLeft(2, "0") + "' and SetPeriodSpecial =0  and SetPeriodDateStart is not null "
        Try
            ds.Tables("setperiodPayroll_M").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "setperiodPayroll_M")
        sqlStr = "  select  (SUM(PRT_TimeSheet.WorkD) ) + (SUM(PRT_TimeSheet.HolidayPay) ) " & _
                " + (SUM(PRT_TimeSheet.WorkHoliday)) - (SUM(PRT_TimeSheet.LeaveID) ) as WD, " & _
                " (SUM(PRT_TimeSheet.WorkH) - SUM(PRT_TimeSheet.LeaveIH)) as WH ," & _
         " (SUM(PRT_TimeSheet.WorkM)-SUM(PRT_TimeSheet.LeaveIM))  AS WHM , " & _
         " (SUM(PRT_TimeSheet.OT1H)) + (SUM(PRT_TimeSheet.OT2H)) + (SUM(PRT_TimeSheet.OT3H)) + (SUM(PRT_TimeSheet.OT4H)) + (SUM(PRT_TimeSheet.OT5H)) AS OT_H ," & _
         " (SUM(PRT_TimeSheet.OT1M) ) + (SUM(PRT_TimeSheet.OT2M))  + (SUM(PRT_TimeSheet.OT3M))  + (SUM(PRT_TimeSheet.OT4M))  + (SUM(PRT_TimeSheet.OT5M))  AS OT_M  from PRT_TimeSheet where" & _
            " TSYear = '" + CStr(ccmYear.Value.Year) + "' and TSMonth = '" + Trim(mccMonth.Value).PadLeft(2, "0") + "' and TSPeriod = '" + Trim(ccmPeriod.Text).PadLeft(2, "0") + "'" & _
            " and  PersonID in ( select PNT_Person.PersonID  FROM            PRT_Payment LEFT OUTER JOIN" & _
                       " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
                       " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                       " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                       "where " + WhereUser + WhereCompany + " and PNT_Person.TypeProcessSalary = 'M' " & _
                       " and PNT_Person.cmb1id in (select cmb1id from PNM_cmb1  where  Cmb1Code ='DL_ACTIVE' or Cmb1NameT ='DL_Inactive_Quality')) "
        Try
            ds.Tables("PNM_cmb1SumManhours_M").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "PNM_cmb1SumManhours_M")
        sqlStr = "  select  (SUM(PRT_TimeSheet.WorkD) ) + (SUM(PRT_TimeSheet.HolidayPay) )" & _
                " - (SUM(PRT_TimeSheet.LeaveID) ) as WD, " & _
                " (SUM(PRT_TimeSheet.WorkH) - SUM(PRT_TimeSheet.LeaveIH)) as WH ," & _
         " (SUM(PRT_TimeSheet.WorkM)-SUM(PRT_TimeSheet.LeaveIM))  AS WHM , " & _
         " (SUM(PRT_TimeSheet.OT1H)) + (SUM(PRT_TimeSheet.OT2H)) + (SUM(PRT_TimeSheet.OT3H)) + (SUM(PRT_TimeSheet.OT4H)) + (SUM(PRT_TimeSheet.OT5H)) AS OT_H ," & _
         " (SUM(PRT_TimeSheet.OT1M) ) + (SUM(PRT_TimeSheet.OT2M))  + (SUM(PRT_TimeSheet.OT3M))  + (SUM(PRT_TimeSheet.OT4M))  + (SUM(PRT_TimeSheet.OT5M))  AS OT_M  from PRT_TimeSheet where" & _
            " TSYear = '" + CStr(ccmYear.Value.Year) + "' and TSMonth = '" + Trim(mccMonth.Value).PadLeft(2, "0") + "' and TSPeriod = '" + Trim(ccmPeriod.Text).PadLeft(2, "0") + "'" & _
            " and  PersonID in ( select PNT_Person.PersonID  FROM            PRT_Payment LEFT OUTER JOIN" & _
                       " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
                       " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                       " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                       "where " + WhereUser + WhereCompany + " and PNT_Person.TypeProcessSalary = 'D' " & _
                       " and PNT_Person.cmb1id in (select cmb1id from PNM_cmb1  where  Cmb1Code ='DL_ACTIVE' or Cmb1NameT ='DL_Inactive_Quality')) "
        Try
            ds.Tables("PNM_cmb1SumManhours_D").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "PNM_cmb1SumManhours_D")
        Dim A1, A2, A3, A4, A5, A, A6, A7, A8 As Double
        Dim Path As String = Application.StartupPath + "\" + "Manhour_C.txt"
        W1 = New StreamWriter(Path, False, System.Text.Encoding.Default)
        Try
        A = Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("WD") & "") * 8 + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("WD") & "") * 8 + Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("WH") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("WH") & "")
        A1 = Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("OT_H") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("OT_H") & "")
        A2 = (Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("OT_M") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("OT_M") & "")) \ 60
        A3 = (Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("OT_M") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("OT_M") & "")) Mod 60
        A4 = (Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("WHM") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("WHM") & "")) \ 60
        A5 = (Val(ds.Tables("PNM_cmb1SumManhours_M").Rows(0).Item("WHM") & "") + Val(ds.Tables("PNM_cmb1SumManhours_D").Rows(0).Item("WHM") & "")) Mod 60
        A6 = (A3 + A5) \ 60
        A7 = (A3 + A5) Mod 60
        A8 = A + A1 + A2 + A4 + A6
        SumManhours = A8 & "." & A7.ToString("00")
        File_WriteLine("วันทำงาน(*8)+ชม.ทำงาน " & A)
        File_WriteLine("ชม.OT " & A1)
        File_WriteLine(A2)
        File_WriteLine(A3)
        File_WriteLine(A4)
        File_WriteLine(A5)
        File_WriteLine("ชม.ส่วนเกินจากนาที วันทำงาน + โอที  " & A6)
        File_WriteLine("นาที ที่เหลือจากวันทำงาน + โอที  " & A7)
        File_WriteLine("ชม.ManHours " & A8)
        File_WriteLine("นาที ManHours " & SumManhours)
        File_WriteLine("")
        File_WriteLine(sqlStr)
        Finally
            W1.Close()
        End Try

    End Sub
End Class
