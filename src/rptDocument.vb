' Gives a Crystal report document a store of prepared parameter fields and applies a logon from
' TUID and TPW to every table when the report initializes. The constructor sizes Tmp,
' SetParameterValue fills it from slot i upward, and the InitReport handlers reset i to 0 and
' apply the logon.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Public Class rptDocument
    Inherits ReportDocument
    Public i As Integer
    Public Tmp() As Object
    Private Sub rptDocument_InitReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.InitReport
        i = 0
    End Sub
    Public Sub SetParameterValue(ByVal Name_ As String, ByVal Data_ As Object)
        Dim paramFieldDS As ParameterField
        Dim discreteParam As ParameterDiscreteValue

        discreteParam = New ParameterDiscreteValue
        discreteParam.Value = Data_

        paramFieldDS = New ParameterField
        paramFieldDS.Name = Name_
        paramFieldDS.CurrentValues.Clear()
        paramFieldDS.CurrentValues.Add(discreteParam)
        paramFieldDS.HasCurrentValue = True

        ' Fields fill Tmp in call order, so after three calls slots 0 to 2 hold them and i is 3.
        Tmp(i) = paramFieldDS
        i = i + 1
    End Sub
    Public Sub SetlogDatabase()
        Dim T As CrystalDecisions.Shared.TableLogOnInfo
        T = New CrystalDecisions.Shared.TableLogOnInfo
        T.ConnectionInfo.ServerName = ""
        T.ConnectionInfo.DatabaseName = ""
        T.ConnectionInfo.UserID = TUID
        T.ConnectionInfo.Password = TPW
        Dim tableIndex As Integer
        For tableIndex = 0 To Me.Database.Tables.Count - 1
            Me.Database.Tables(tableIndex).ApplyLogOnInfo(T)
        Next
    End Sub
    Private Sub ReportClass_InitReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.InitReport
        SetlogDatabase()
    End Sub
    Public Sub New()
        MyBase.New()
        ' A bound of 500 gives 501 slots (0 to 500), so a 502nd SetParameterValue call before i is
        ' reset indexes past the end and throws.
        ReDim Tmp(500)
    End Sub
End Class
