' Works out how many users the installation may have, kept in CkProgram, and counts the distinct
' client hosts connected to a given database. CkCount first calls Load_Data, which reads the
' TAM_ConfigProgramTime row and derives CkProgram in stages: CDKEY_ takes a number from KeyCode, a
' fixed table keyed on Type_Process overrides it, and AddCountUser_ may replace it with a value
' decrypted on the server from KeyCodeUser. CkCount then adjusts for a web-server user and queries
' master.dbo.sysprocesses for connected hosts. Every query shares ds_Count, da_Count and the
' global sqlStr, so each table is cleared before it is refilled. cmdConnection and Close manage
' CkConSql on their own.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Public Class CkCountUser
    Dim ds_Count As New DataSet
    Dim da_Count As New Mydata(adoConn)

    Dim dr As DataRow
    ''' <summary>
    ''' Licensed user count; Load_Data sets it to 0 when there is no configuration row or reading it
    ''' fails.
    ''' </summary>
    Public CkProgram As Integer
    ''' <summary>
    ''' Built from sqlcon when the object is created; cmdConnection replaces it with a new opened
    ''' connection.
    ''' </summary>
    Public CkConSql As New SqlConnection(sqlcon)
    ''' <summary>
    ''' Numbered list of connected hostnames, one per line, rebuilt by each successful CkCount.
    ''' </summary>
    Public MsgT As String

    Public E_Tiger As New C_TypeCaseE_Tiger


    ''' <summary>
    ''' Returns the number of distinct connected hosts, or 0 if the host query fails, and leaves
    ''' CkProgram holding the allowance to compare against. For example, if Load_Data yields 20 and
    ''' UserWebServer is 1, CkProgram ends as 19.
    ''' </summary>
    Function CkCount(ByVal DB_NAME As String) As Integer
        Dim s As String

        Dim i As Integer
        Dim Con_ As Integer
        Load_Data()

        Try

            ' With no configuration row, Rows(0) throws here and CkProgram keeps the value
            ' Load_Data gave it.
            If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("UserWebServer") & "") > 0 Then
                CkProgram = CkProgram - 1
            End If

        Catch ex As Exception

        End Try


        Try
            ds_Count.Tables("Count").Clear()
        Catch ex As Exception

        End Try
        Try
            ' Skips connections whose program name is UNLOCK and those with a blank hostname or
            ' net address; single quotes in DB_NAME are doubled so the name stays a literal.
            sqlStr = "select distinct hostname,db_name(dbid) db  from  master.dbo.sysprocesses  where  program_name <> 'UNLOCK' and  db_name(dbid) = '" & Replace(DB_NAME, "'", "''") & "' and   (hostname <>'' and net_address<>'') group by hostname,db_name(dbid) "

            Try
                Try
                    ds_Count.Tables("TAM_ConfigProgramTime").Clear()
                Catch ex As Exception

                End Try
                s = "SELECT  Type_Process FROM TAM_ConfigProgramTime "
                da_Count.GetDataset(ds_Count, s, "TAM_ConfigProgramTime")
                If ds_Count.Tables("TAM_ConfigProgramTime").Rows.Count > 0 Then  ''ส่วนของ windows 7
                    ' Type_Process 102 swaps in a query that drops the UNLOCK filter and ignores
                    ' hosts listed in SKIP_JobLogin, though the current machine is counted even
                    ' when listed.
                    If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 102 Then
                        sqlStr = "select Distinct hostname,db_name(dbid) db  from  master.dbo.sysprocesses  where db_name(dbid) = '" & Replace(DB_NAME, "'", "''") & "' and   (hostname <>'' and net_address<>'')  and hostname NOT IN (SELECT  hostname  FROM SKIP_JobLogin  Where hostname <> '" & Environment.MachineName & "')  group by hostname, db_name(dbid) "


                    End If
                End If
            Catch ex As Exception

            End Try
            ' If the Type_Process lookup fails, sqlStr still holds the default query.
            da_Count.GetDataset(ds_Count, sqlStr, "Count")
            Con_ = ds_Count.Tables("Count").Rows.Count
            MsgT = ""
            ' i starts at 0, so the first host gives a line such as "  1  HOST   ".
            For Each dr In ds_Count.Tables("Count").Rows
                i = i + 1

                MsgT = MsgT & "  " & i & "  " & dr("hostname") & "   " & vbCrLf

            Next
        Catch ex As Exception
            ' A failed query reports 0 hosts, which callers cannot tell apart from no connections.
            Con_ = 0
        End Try

        Return Con_


    End Function
    ''' <summary>
    ''' Order matters: CDKEY_ sets CkProgram first, and the Type_Process table, the Eco checks and
    ''' KeyCodeUser each override it in turn. An exception thrown inside CDKEY_ lands in the outer
    ''' Catch, so CkProgram becomes 0 and no override runs.
    ''' </summary>
    Sub Load_Data()
        Dim s As Double
        Try

            ds_Count.Tables("TAM_ConfigProgramTime").Clear()
        Catch ex As Exception

        End Try


        Try
            sqlStr = "SELECT  TAM_ConfigProgramTime.*  FROM TAM_ConfigProgramTime "
            da_Count.GetDataset(ds_Count, sqlStr, "TAM_ConfigProgramTime")
            If ds_Count.Tables("TAM_ConfigProgramTime").Rows.Count > 0 Then

                CDKEY_(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("KeyCode") & "")

                ' These are separate If statements rather than ElseIf, but their Type_Process
                ' values differ, so at most one matches. Any other value leaves the CDKEY_ result.
                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 54 Then
                    CkProgram = 33
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 79 Then
                    CkProgram = 23
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 21 Then   '  บิ้ว 294
                    CkProgram = 36
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 65 Then   '  บิ้ว 294
                    CkProgram = 39
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 113 Then
                    CkProgram = 21
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 123 Then '  บิ้ว 123 เปิดไว้ 4 Serial
                    CkProgram = 29
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 152 Then '  บิ้ว 294
                    CkProgram = 18 '' จำนวนคน
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 156 Then '  บิ้ว 294
                    CkProgram = 21 '' จำนวนคน
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 188 Then
                    CkProgram = 30
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 70 Then
                    CkProgram = 30
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 172 Then
                    CkProgram = 28
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 205 Then
                    CkProgram = 20
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 195 Then   '   เชือก Serial
                    CkProgram = 31
                    ' Type_Process 195 also switches on the global OpenCkLoginAuto.
                    OpenCkLoginAuto = True
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 7 Then     ''  บิ้ว  304
                    CkProgram = 16
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 215 Then   'บิ้ว 221 219
                    CkProgram = 31
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 122 Then      ' บิ้ว 273 ตัดmail 9/12/2553   3 Serial
                    CkProgram = 18
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 137 Then    'บิ้ว 273  3 Serial
                    CkProgram = 26
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 24 Then
                    CkProgram = 20
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 225 Then
                    CkProgram = 31
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 193 Then
                    CkProgram = 21
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 255 Then     ''  บิ้ว 347
                    CkProgram = 24
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 274 Then
                    CkProgram = 34
                End If

                If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & "") = 299 Then  ' 1  Serial
                    CkProgram = 27
                End If

                ' With Ck_TypeProgram_Eco 2, a Type_Process_E_Tiger of 34 overrides any
                ' Type_Process value chosen above.
                If Ck_TypeProgram_Eco = 2 Then

                    If Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process_E_Tiger") & "") = 34 Then    'TigerPayroll  CyberHR
                        CkProgram = 23

                    End If

                End If


                Try
                    ' With Ck_TypeProgram_Eco 1, any nonzero Type_Process_E_Tiger other than 15
                    ' shows the error and ends the whole process; End is not an exception, so the
                    ' Try does not stop it.
                    If Ck_TypeProgram_Eco = 1 And Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process_E_Tiger") & "") > 0 Then
                        s = Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process_E_Tiger") & "")
                        If s = 15 Then ''TigerPayroll  TRIAL1

                        Else
                            MessageBox.Show("ฐานสำหรับชุด Tiger E-HR ไม่สามารถใช้กับโปรแกรมชุด Cyber HRM ได้", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End If

                    End If
                Catch ex As Exception

                End Try

                Try
                    ' A non-empty KeyCodeUser is decrypted with Type_Process as the passphrase
                    ' under Eco 1, or with E_Tiger.E_TigerTypeCase_ForDatabase under Eco 2.
                    If ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("KeyCodeUser") & "" <> "" Then '  Tiger PayRoll
                        If Ck_TypeProgram_Eco = 1 Then
                            CkProgram = AddCountUser_(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("KeyCodeUser") & "", CkProgram, Val(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process") & ""))
                        End If

                        If Ck_TypeProgram_Eco = 2 Then '  E _ Tiger Cyber Hr  '   22  Cyper HR  /บางสาขา
                            CkProgram = AddCountUser_(ds_Count.Tables("TAM_ConfigProgramTime").Rows(0).Item("KeyCodeUser") & "", CkProgram, E_Tiger.E_TigerTypeCase_ForDatabase)
                        End If


                    End If
                Catch ex As Exception

                End Try


            Else
                CkProgram = 0
            End If

        Catch ex As Exception
            CkProgram = 0
        End Try

    End Sub
    ''' <summary>
    ''' Asks SQL Server to decrypt U with passphrase T and returns the number found, or C when the
    ''' result is 0, NULL or not numeric (Val of "" is 0). U is inserted without quotes, so it must
    ''' already be a valid SQL expression such as a binary literal. For example, a decrypted "25"
    ''' returns 25.
    ''' </summary>
    Function AddCountUser_(ByVal U As String, ByVal C As Integer, ByVal T As Integer) As Integer
        AddCountUser_ = 0
        Try
            ds_Count.Tables("user").Clear()
        Catch ex As Exception

        End Try


        sqlStr = "select CONVERT(varchar(max), decryptByPassPhrase('" & T & "'," & U & ") )  as User_"
        da_Count.GetDataset(ds_Count, sqlStr, "user")
        If ds_Count.Tables("user").Rows.Count > 0 Then
            AddCountUser_ = Val(ds_Count.Tables("user").Rows(0).Item("User_") & "")
        End If

        If AddCountUser_ = 0 Then '   ไม่ได้เติม
            AddCountUser_ = C
        Else
            AddCountUser_ = AddCountUser_
        End If

    End Function
    ''' <summary>
    ''' Takes the count from the second dash-separated part of the key. Fewer than two parts, or a
    ''' second part shorter than five characters, makes indexing throw to Load_Data's Catch.
    ''' </summary>
    Function CDKEY_(ByVal Str As String)
        Dim s() As String
        s = Split(Str.Trim, "-")

        ' Asc of a string reads its first character; codes 49 to 90 span "1" through "Z" in ASCII.
        If Asc(s(1).Substring(0).ToUpper) >= 49 And Asc(s(1).Substring(0).ToUpper) <= 90 Then
            Dim i As Integer
            i = Asc(s(1).Substring(0).ToUpper) Mod 10
            ' The last digit of the second character's code must match that of the first.
            If i = Asc(s(1).Substring(1).ToUpper) Mod 10 Then

                i = i + (Asc(s(1).Substring(2)) Mod 10)
                ' Characters four and five, read as a number, must equal the sum of the two last
                ' digits, so a valid key yields a count of at most 18.
                If i = Val(s(1).Substring(3, 2)) Then

                    CkProgram = i
                Else
                    CkProgram = 0
                End If
            Else
                CkProgram = 0
            End If
        Else
            CkProgram = 0
        End If

        ' Runs only when no exception occurred above, after CkProgram has been set from the key.
        E_Tiger.Load_TypeCaseProcess()
    End Function
    ''' <summary>
    ''' Opens a new connection using the current value of sqlcon; Close closes only whichever
    ''' connection CkConSql holds at that time.
    ''' </summary>
    Sub cmdConnection()

        CkConSql = New SqlConnection(sqlcon)
        CkConSql.Open()

    End Sub
    Sub Close()
        CkConSql.Close()
    End Sub
End Class
