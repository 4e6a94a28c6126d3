' Declares the controls of this partial form: a Crystal Reports ActiveX control, a progress bar, a
' group box, labels, two text boxes and a check box. Outside Debug builds, Option Infer Off stops
' local variable types being inferred from their initializers.
#If Config <> "Debug" Then
Option Infer Off
#End If

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports CrystalDecisions.Windows
Imports CrystalDecisions.Windows.Forms

Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, unlike the Friend controls below, so code in other assemblies can reach this report
    ''' control too.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents gbSSFYear As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtInc As System.Windows.Forms.TextBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents chkZero As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
