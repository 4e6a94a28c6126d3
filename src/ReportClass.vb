' Wraps a Crystal Reports document so screens can feed it data from the database. Callers name
' report tables, and the class loads matching rows through the Mydata adapter into ds_Table. It
' then binds each loaded DataTable to the report table of the same name. When the report raises
' InitReport, every report table receives the same logon credentials. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports Janus.Windows

Public Class ReportClass
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument


    Public ds_Table As New DataSet
    Public da_Table As New Mydata(ModulClass.adoConn)
    Public Sub New(ByVal Container As IContainer)
        Me.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not Me.components Is Nothing Then
                Me.components.Dispose()
            End If

        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
    End Sub
#Region "Set ReportDocument"
    ''' <summary>
    ''' Takes a comma-separated list of table names and loads each whole table. For "Emp, Dept" it
    ''' runs SELECT Emp.* FROM Emp, then the same for Dept, and binds each result. A blank entry
    ''' stops the loop, so "Emp,,Dept" loads only Emp.
    ''' </summary>
    Public Sub _Master_Table(ByVal sTable As String)
        Dim str() As String
        If sTable.Trim = "" Then
            Exit Sub
        Else
            str = Split(sTable, ",", -1, CompareMethod.Text)
            Dim i As Integer
            For i = 0 To str.Length - 1
                If str(i).Trim = "" Then
                    Exit Sub
                End If
                str(i) = str(i).Trim
                ' Writes the query into the shared ModulClass.sqlStr, replacing whatever was
                ' there.
                ModulClass.sqlStr = " SELECT  " & str(i) & ".* FROM " & str(i)
                da_Table.GetDataset(ds_Table, ModulClass.sqlStr, str(i))
                Me.Database.Tables(str(i)).SetDataSource(ds_Table.Tables(str(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads the caller's own query into ds_Table under sTable, which must also name a report
    ''' table. A blank name does nothing.
    ''' </summary>
    Public Sub _Table(ByVal sTable As String, ByVal strSQl As String)
        If sTable.Trim = "" Then
            Exit Sub
        Else
            da_Table.GetDataset(ds_Table, strSQl, sTable)
            Me.Database.Tables(sTable).SetDataSource(ds_Table.Tables(sTable))
        End If
    End Sub
    Public Sub _SetTable(ByVal sTable As String, ByVal DataT As DataTable)
        Me.Database.Tables(sTable).SetDataSource(DataT) ' ----------สำหรับการใช้ 2 table
    End Sub
    ''' <summary>
    ''' Builds one logon from the ModulClass credentials and applies it to each report table by
    ''' index, so all tables use the same account.
    ''' </summary>
    Public Sub SetlogDatabase()
        Dim crTBLlogonInfos As CrystalDecisions.Shared.TableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo
        With crTBLlogonInfos.ConnectionInfo
            .ServerName = "SyrilioSybase"
            .DatabaseName = ""
            .UserID = ModulClass.TUID
            .Password = ModulClass.TPW
        End With
        Dim i As Integer
        For i = 0 To Me.Database.Tables.Count - 1
            Me.Database.Tables(i).ApplyLogOnInfo(crTBLlogonInfos)
        Next i
    End Sub
#End Region
    Private Sub ReportClass_InitReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.InitReport
        SetlogDatabase()
    End Sub
End Class

' Paper sizes of the payroll register, in the order of the paper list of the report setup
' (PRT_ConfigPayrollReport.PeperType holds the list index).
Public Class reportpublic
    Public Enum PaperSize
        Legal = 0
        LegalPortrait = 1
        A4 = 2
        A4Portrait = 3
        A4LANSCAPE_1L = 4
        A4LANDSCAPE_1P = 5
        A3 = 6
    End Enum
End Class
