''' <summary>
''' The lookup-list loader under the name the payroll screens use: GetMaster (PayRollNet.DB.vb).
''' Its methods are Shared, so the screens' fields of this type work without an instance.
''' </summary>
Public Class GetMasterData
    Inherits GetMaster
End Class
