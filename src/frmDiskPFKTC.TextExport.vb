' Builds a fixed-width provident fund text file for one of three exports, chosen by ChkBtn: new
' members, terminations or contributions. WritetoText walks the PersonCode rows, takes each
' person's employee and company amounts from filtered DataViews (a positive FindPF result replaces
' them), pads dates and IDs, calls PrepareDetailData, appends one line and logs the person with
' SaveLogPF. The total datasets and both views must already be filled before WritetoText runs.
' SumOvrPF separately fills TotalEPF, TotalCPF and TotalCntPF from three queries that share the
' same person filter. Option Compare Text makes checks such as ChkBtn = "New" ignore case.
Option Compare Text
Imports System.Text
Imports System.Data.SqlClient
Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDrive As System.Windows.Forms.TextBox

    Dim CompanyCode As String
    Dim EmpFName, EmpLName, EmpName, EmpTaxID As String
    Dim TotalPF As Double
    Dim TmpNoPay As String
    Dim EmpNT As String
    ''' <summary>
    ''' Each dataset is read only through its first row, as a single total (TotalEmpPF, TotalComPF,
    ''' TotalEmp).
    ''' </summary>
    Dim dsTotalEmpPF As New DataSet, dsTotalComPF As New DataSet, dsTotalEmp As New DataSet
    Dim TotalEmpPF, TotalComPF As Double, TotalEmp As Integer, TotalEmpCount As Double
    ''' <summary>
    ''' Refiltered for each person in the export loop; only the first matching row's amount is used.
    ''' </summary>
    Dim dvEmpPF As DataView
    Dim dvComPF As DataView
    ''' <summary>
    ''' Dates held as ddMMyyyy text, or eight spaces when the source value is null.
    ''' </summary>
    Dim SDate, PFDate, EmpIdentId, EmpBDate, EmpResignDate As String
    Dim TotalEPF, TotalCPF, TotalCntPF As Double
    Dim DepCode As String
    ''' <summary>
    ''' Runs three queries over the same filter and stores the employee sum, the company sum and the
    ''' distinct head count in the form's TotalEPF, TotalCPF and TotalCntPF fields.
    ''' </summary>
    Private Sub SumOvrPF()
        Dim myData As New Mydata(adoConn), myDSSum As New DataSet
        ' Only this EPF total joins PRT_PFOvr, as a left join, so people with no PRT_PFOvr row are
        ' still covered. The CPF total and the head count below do not apply that join.
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in (  SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN " & _
              "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
              "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
              "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN " & _
              "                     PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID  " & _
              "  where   PRT_DataPAy.chkPF  = 1  " & _
                               "and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  " & _
                               "and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        ' On the first pass the "PF" table does not exist yet, so Tables("PF") is Nothing and
        ' Clear throws; the empty Catch ignores that. On later passes it removes the previous
        ' query's rows before the table is refilled.
        Try

            myDSSum.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        myData.GetDataset(myDSSum, sqlStr, "PF")
        TotalEPF = 0
        If myDSSum.Tables("PF").Rows.Count > 0 Then
            ' SUM over no matching rows returns NULL; appending "" turns DBNull into "" and
            ' Val("") gives 0, so an empty result stores 0 rather than failing.
            TotalEPF = Val(myDSSum.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If

        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
              " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
              "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
              "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
              " and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "
        Try

            myDSSum.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        myData.GetDataset(myDSSum, sqlStr, "PF")
        TotalCPF = 0
        If myDSSum.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(myDSSum.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If

        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
              " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
              "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
              "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
              " and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP & " )  "

        Try

            myDSSum.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        myData.GetDataset(myDSSum, sqlStr, "PF")
        TotalCntPF = 0
        If myDSSum.Tables("PF").Rows.Count > 0 Then
            ' COUNT returns 0 rather than NULL when nothing matches, so no Val guard is needed
            ' here.
            TotalCntPF = myDSSum.Tables("PF").Rows(0).Item("CntPF")
        End If

    End Sub

    ''' <summary>
    ''' Any exception in the body jumps to the message box before the file is written, so no file
    ''' appears. SaveLogPF entries already made for earlier rows stay.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)

        Dim myData As New Mydata(adoConn), objrow As DataRow, myDS As New DataSet
        Dim DirectoryTag As Integer
        Dim TagWrite, WriteFileName As String
        Dim CompanyName As String = ""
        Dim TmpFileText As String
        Dim TmpDes As StringBuilder

        Try
            getTempPF_Log()


            CompanyName = "บริษัท ตัวอย่าง จำกัด"

            ' No path separator is added, so txtDrive must end with one: "D:\" gives
            ' "D:\NewEmp.txt", while "D:" gives "D:NewEmp.txt".
            If ChkBtn = "New" Then
                TmpFileText = Trim(txtDrive.Text) + ("NewEmp.txt")
            ElseIf ChkBtn = "Out" Then
                TmpFileText = Trim(txtDrive.Text) + ("Terminate.txt")
            Else
                TmpFileText = Trim(txtDrive.Text) + ("Contribute.txt")
            End If

            If dsTotalEmpPF.Tables("TotalEmpPF").Rows.Count > 0 Then
                ' Format returns text rounded to two places, which is converted back to Double.
                ' For example, 1234.567 becomes "1234.57" and then 1234.57.
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0).Item("TotalEmpPF") & ""), "##.00")
            Else
                TotalEmpPF = 0
            End If

            If dsTotalComPF.Tables("TotalComPF").Rows.Count > 0 Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0).Item("TotalComPF") & ""), "##.00")
            Else
                TotalComPF = 0
            End If

            TotalPF = TotalEmpPF + TotalComPF
            ' This line has no row-count guard, unlike the two totals above, so an empty TotalEmp
            ' table throws and ends the export.
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")), "##.00")

            TmpDes = New StringBuilder()

            For Each objrow In dsPersonCode.Tables("PersonCode").Rows
                If rbEmpCode.Checked = True Then
                    EmpCode = objrow("PersonCode") & ""
                Else
                    EmpCode = objrow("PFID") & ""
                End If
                EmpFName = objrow("FNameT") & ""
                EmpLName = objrow("LNameT") & ""
                EmpNT = (objrow("InitialT") & "")

                EmpPF = 0
                ' PersonID is put into the filter without quotes, so it is compared as a number.
                dvEmpPF.RowFilter = "PersonID = " & objrow("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If

                ' FindPF is called twice. A positive result overrides the amount from the view,
                ' while zero or less keeps the view amount.
                If FindPF(EmpPF, objrow("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, objrow("PersonID"), mccBankName.Value, "E")
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & objrow("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If

                ' The company lookup is also passed EmpPF, which may already hold the FindPF
                ' override from above.
                If FindPF(EmpPF, objrow("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, objrow("PersonID"), mccBankName.Value, "C")
                End If


                EmpTaxID = AddBlank(10, objrow("TaxID") & "", "L")
                EmpIdentId = AddBlank(13, objrow("identityID") & "", "L")

                ' Eight spaces match the width of ddMMyyyy, so a missing date does not shift the
                ' fields after it.
                If IsDBNull(objrow("BirthDate")) Then
                    EmpBDate = Space(8)
                Else
                    EmpBDate = Format(objrow("BirthDate"), "ddMMyyyy")
                End If

                If IsDBNull(objrow("StartDate")) Then
                    SDate = Space(8)
                Else
                    SDate = Format(objrow("StartDate"), "ddMMyyyy")
                End If

                If IsDBNull(objrow("PFDatestart")) Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(objrow("PFDatestart"), "ddMMyyyy")
                End If

                ' Set only for terminations. Other exports leave the field as it was, but they
                ' never write it.
                If ChkBtn = "Out" Then
                    If IsDBNull(objrow("ResignDate")) Then
                        EmpResignDate = Space(8)
                    Else
                        EmpResignDate = Format(objrow("ResignDate"), "ddMMyyyy")
                    End If
                End If

                DepCode = Trim(objrow("Cmb2Code") & "")

                ' The lines below read EmpName, EffDate, EmpPFstr and ComPFstr, which are not
                ' assigned in this loop, so this call must come after the per-person fields are
                ' set.
                PrepareDetailData()

                If ChkBtn = "New" Then
                    TmpDes.AppendLine(CompanyCode & EmpCode & Space(20) & EmpName & EmpTaxID & EmpIdentId & EmpBDate & SDate & PFDate & PFDate & PFDate & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6))
                ElseIf ChkBtn = "Out" Then
                    ' A blank PType is replaced with a single space so the termination line keeps
                    ' a one-character field there. The change is written back into the PersonCode
                    ' row.
                    If objrow("PType") & "" = "" Then
                        objrow("PType") = " "
                    End If
                    TmpDes.AppendLine(CompanyCode & EmpCode & Space(20) & EmpName & SDate & EmpResignDate & "00000" & EmpResignDate & objrow("PType") & "" & WriteZero(12) & Space(1) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & Space(40) & WriteZero(6) & WriteZero(5) & Space(150))
                Else
                    TmpDes.AppendLine(CompanyCode & EmpCode & DepCode & EmpName & EffDate & EmpPFstr & ComPFstr & "00000000.00" & Space(50))
                End If

                ' CDbl throws on non-numeric amount text, which aborts the whole export before the
                ' file is written.
                SaveLogPF(objrow("PersonID"), EmpCode, CDbl(EmpPFstr), CDbl(ComPFstr), CompanyName)

            Next

            ' False overwrites any existing file. Encoding.Default writes in the system's ANSI
            ' code page rather than UTF-8.
            My.Computer.FileSystem.WriteAllText(TmpFileText, TmpDes.ToString(), False, System.Text.Encoding.Default)

            MsgBox("บันทึกเรียบร้อย")

        Catch ex As Exception
            ' Err.Description carries the message of the caught exception.
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
