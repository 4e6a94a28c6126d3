Imports System.ComponentModel
Imports Janus.Windows
Public Class setGrid
    Inherits Component

#Region " Component Designer generated code "

    Public Sub New(ByVal Container As IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region
    ''' <summary>
    ''' Any sort order on the root table is lost. Add-new is switched on at both the grid and the
    ''' root table, then focus moves to the first column of the new-record row.
    ''' </summary>
    Public Sub AddRowGrid(ByVal GridName As Janus.Windows.GridEX.GridEX)
        GridName.RootTable.SortKeys.Clear()
        GridName.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.RootTable.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.MoveToNewRecord()
        GridName.CurrentColumn = GridName.RootTable.Columns(0)
    End Sub
    ''' <summary>
    ''' Switches add-new off again at both levels after AddRowGrid. AllowDelete is left as it is.
    ''' </summary>
    Public Sub ReturnRow(ByVal Gridname As Janus.Windows.GridEX.GridEX)
        Gridname.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
        Gridname.RootTable.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
    End Sub
    ''' <summary>
    ''' Delete is switched on at both levels just before deleting, and it stays on afterward. What
    ''' is removed depends on the grid's current row or selection.
    ''' </summary>
    Public Sub DeleteRow(ByVal GridName As Janus.Windows.GridEX.GridEX)
        GridName.RootTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridName.Delete()
    End Sub
End Class
