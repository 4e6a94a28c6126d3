' Decides whether the program must stop because the lock state recorded in the ConFigMicroTime
' table is missing, stale or belongs to another server or database. A True result means the check
' failed, and stErrorHasp then holds the reason and the recorded values for display. The check
' runs only when CkLockPrg is True; otherwise the function returns False without touching the
' database. While it runs, the global sqlcon is swapped for a connection string built from
' TSVName, TUID and TPW, then put back afterwards.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Module CkLockProgram

    ''' <summary>
    ''' Diagnostic text filled by CK_USBLockProgram; it is reset to "" before the query, so callers
    ''' should read it after each call.
    ''' </summary>
    Public stErrorHasp As String
    Function CK_USBLockProgram() As Boolean


        CK_USBLockProgram = False
        Dim CkLockPrg As Boolean


        If Not CkLockPrg Then

        Else

            Dim ConS As String

            ConS = sqlcon
            ' The previous sqlcon is held in ConS and restored after the outer Try, so it comes
            ' back even when the query throws.
            sqlcon = "Application Name=TigerPayroll;server=" & TSVName & ";database= MicrosoftDataBase;uid=" & TUID & ";pwd=" & TPW

            Try


                Dim da_CkT As Mydata
                Dim ds_Ck As DataSet
                Dim dr As DataRow

                ds_Ck = New DataSet()
                da_CkT = New Mydata(adoConn)

                Try

                    ' On a new DataSet the table does not exist yet, so this throws and the empty
                    ' Catch ignores it.
                    ds_Ck.Tables("ConFigMicroTime").Clear()

                Catch ex As Exception

                End Try
                stErrorHasp = ""


                ' NowTime comes from the server's GETDATE, so the age of DateTime_ is measured
                ' against the server clock, not the client's.
                sqlStr = " SELECT  CKUSB, CKKey, DateTime_, DB_Status, Server_Status , GETDATE() as NowTime " & _
            "  FROM ConFigMicroTime "
                da_CkT.GetDataset(ds_Ck, sqlStr, "ConFigMicroTime")

                If ds_Ck.Tables("ConFigMicroTime").Rows.Count > 0 Then
                    dr = ds_Ck.Tables("ConFigMicroTime").Rows(0)

                    ' Appending "" turns a DBNull into an empty string, so a null and a blank
                    ' timestamp both count as no lock started.
                    If dr.Item("DateTime_") & "" = "" Then
                        stErrorHasp = "ไม่มี ตัว Lock  หรือ ไม่ ยังไม่ได้ Start Lock ที่  Server"

                        stErrorHasp = stErrorHasp & vbCr & "USB:= " & dr.Item("CKUSB") & ""
                        stErrorHasp = stErrorHasp & vbCr & "KEY:= " & dr.Item("CKKey") & ""
                        stErrorHasp = stErrorHasp & vbCr & "Server:= " & dr.Item("Server_Status") & ""
                        stErrorHasp = stErrorHasp & vbCr & "DataBase:= " & dr.Item("DB_Status") & ""

                        stErrorHasp = stErrorHasp & vbCr & "Now:= " & dr.Item("NowTime") & ""
                        stErrorHasp = stErrorHasp & vbCr & "Usb Time :=  "

                        CK_USBLockProgram = True
                    Else
                        stErrorHasp = " -- On Server -- "

                        stErrorHasp = stErrorHasp & vbCr & "USB:= " & dr.Item("CKUSB") & ""
                        stErrorHasp = stErrorHasp & vbCr & "KEY:= " & dr.Item("CKKey") & ""
                        stErrorHasp = stErrorHasp & vbCr & "Server:= " & dr.Item("Server_Status") & ""
                        stErrorHasp = stErrorHasp & vbCr & "DataBase:= " & dr.Item("DB_Status") & ""
                        stErrorHasp = stErrorHasp & vbCr & "Now:= " & dr.Item("NowTime") & ""
                        stErrorHasp = stErrorHasp & vbCr & "Usb Time:= " & dr.Item("DateTime_") & ""

                        ' DateDiff counts minute boundaries crossed: 08:00 to 08:11 gives 11 and
                        ' times out, while 08:00 to 08:10:59 gives 10 and passes.
                        If DateDiff(DateInterval.Minute, CDate(dr.Item("DateTime_")), CDate(dr.Item("NowTime"))) > 10 Then

                            stErrorHasp = stErrorHasp & vbCr & "USB ON SERVER Time OUT "
                            CK_USBLockProgram = True
                        Else
                            ' sqlStr is reused here only as scratch text for the stored server
                            ' name; both name comparisons ignore case.
                            sqlStr = dr.Item("Server_Status") & ""

                            If TSVName.ToUpper <> sqlStr.ToUpper Then

                                stErrorHasp = stErrorHasp & vbCr & " Server ไม่ตรงกัน  = " & TSVName
                                CK_USBLockProgram = True
                            End If

                            sqlStr = dr.Item("DB_Status") & ""
                            If TDBName.ToUpper <> sqlStr.ToUpper Then

                                stErrorHasp = stErrorHasp & vbCr & " Data Base ไม่ตรงกัน  = " & TDBName
                                CK_USBLockProgram = True
                            End If

                        End If

                    End If
                End If

            Catch ex As Exception


                ' Any failure to read the table overwrites the message and counts as a failed
                ' check.
                stErrorHasp = " Error Connect USB "
                CK_USBLockProgram = True
            End Try
            sqlcon = ConS
        End If


    End Function

End Module
