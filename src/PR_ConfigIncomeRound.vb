''' <summary>
''' The entity of table PR_ConfigIncomeRound (UpdateDatabaseModul.Updates53To28.vb). frmConfigRound only
''' declares a field of this type; no member of it is used.
''' </summary>
Public Class PR_ConfigIncomeRound
End Class
