' Declares part of a Windows Forms form whose fields are menu entries and separators, plus a data
' object and a DataSet that each instance of the form creates for itself. Each menu field is
' declared WithEvents, so methods of this class can attach to its Click and other events through
' Handles clauses. The designer attribute marks the class as maintained by the Windows Form
' Designer, which owns these declarations alongside the components container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainEco
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Many fields follow a dotted-number naming pattern. Renaming any of them also means updating
    ''' every Handles clause and designer reference that uses that name, or the class will not
    ''' compile.
    ''' </summary>
    Friend WithEvents PR3_14_3_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_3_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_3_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_3_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_22_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_22_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_22_3 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators are WithEvents too, although they are only used to split the menu into visual
    ''' groups.
    ''' </summary>
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PR3_23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PR3_23_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_23_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents รายงานหนงสอรบรองหกเงนสมทบแบบแสดงรายละเอยดToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR4_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_3_16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_3_17 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' From here on, the short type name ToolStripMenuItem only compiles because
    ''' System.Windows.Forms is imported for this file or project.
    ''' </summary>
    Friend WithEvents PR3_14_3_18 As ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PR3_RptMo1 As ToolStripMenuItem
    Friend WithEvents PR3_RptSecurity1 As ToolStripMenuItem
    Friend WithEvents PR3_RptMo2 As ToolStripMenuItem
    Friend WithEvents PR2_8 As ToolStripMenuItem
    Friend WithEvents PR4_10 As ToolStripMenuItem
    Friend WithEvents PR4_11 As ToolStripMenuItem
    Friend WithEvents PR4_12 As ToolStripMenuItem
    Friend WithEvents PR4_13 As ToolStripMenuItem
    Friend WithEvents PR4_14 As ToolStripMenuItem
    Friend WithEvents PR4_14_1 As ToolStripMenuItem
    Friend WithEvents PR4_14_2 As ToolStripMenuItem
    Friend WithEvents PR4_14_3 As ToolStripMenuItem
    Friend WithEvents TESTReportToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' This field is not WithEvents, so no Handles clause on this form can bind to events it
    ''' raises.
    ''' </summary>
    Private da As New Mydata(adoConn)
    ''' <summary>
    ''' The field initializer creates an empty DataSet for each form instance. Any tables in it
    ''' exist only after code fills it, so it starts with none.
    ''' </summary>
    Private ds As New DataSet

End Class
