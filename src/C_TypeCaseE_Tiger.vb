' Loads the process type from the first row of TAM_ConfigProgramTime into a public integer,
' seeding a row with 1 when the table is empty.
Option Compare Text
Imports System.Data.SqlClient

Public Class C_TypeCaseE_Tiger
#Region "Code Public Type Case"

    Public Enum E_TigerTypeCase
        Normal_1 = 1
        selvetec_2 = 2
        GaltatiaLotus_3 = 3
        TELVATO_4 = 4
        Obrenia_5 = 5
    End Enum

    ''' <summary>
    ''' Stays 0 until Load_TypeCaseProcess runs.
    ''' </summary>
    Public E_TigerTypeCase_ForDatabase As Integer
    Public Sub Load_TypeCaseProcess()
        Dim rdo_ As Mydata
        Dim dataSet_ As New DataSet
        rdo_ = New Mydata(adoConn)
        Try
            sqlStr = "SELECT  TAM_ConfigProgramTime.*  FROM TAM_ConfigProgramTime "
            rdo_.GetDataset(dataSet_, sqlStr, "TAM_ConfigProgramTime")
            If dataSet_.Tables("TAM_ConfigProgramTime").Rows.Count > 0 Then
                ' Only the first row is read; a DBNull here makes CInt throw, so the Catch sets 1.
                E_TigerTypeCase_ForDatabase = CInt(dataSet_.Tables("TAM_ConfigProgramTime").Rows(0).Item("Type_Process_E_Tiger"))
            Else
                ' With an empty table, a row holding 1 is inserted so later loads find it.
                cExecute = New connExecute("")
                cmdsqlStr = " INSERT INTO TAM_ConfigProgramTime(Type_Process_E_Tiger) VALUES(1)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.ExecuteNonQuery("")
                E_TigerTypeCase_ForDatabase = E_TigerTypeCase.Normal_1
            End If

        Catch ex As Exception
            ' Any failure yields Normal_1 and is not rethrown.
            E_TigerTypeCase_ForDatabase = E_TigerTypeCase.Normal_1

        End Try

    End Sub

#End Region
End Class
