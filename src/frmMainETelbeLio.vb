' Holds the designer-declared menu items of the main form as WithEvents fields, along with a
' Mydata object and a DataSet that each form instance creates as it is built. When the form
' closes, a handler tests whether fLogin is a frmLogin_Cyber instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainETelbeLio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these items; assigning a new item to a field moves
    ''' those handlers from the old item to the new one.
    ''' </summary>
    Friend WithEvents PR3_13_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_13_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_13_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_13_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_13_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_15_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_15_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_14_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_16_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_16_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PR3_21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PR3_21_6 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' adoConn is read while the form instance is being constructed, because field initializers run
    ''' then, so it must already hold the intended connection before the form is created.
    ''' </summary>
    Private da As New Mydata(adoConn)
    ''' <summary>
    ''' Each form instance starts with its own empty DataSet.
    ''' </summary>
    Private ds As New DataSet

    ''' <summary>
    ''' Runs after the form has closed and is attached through the Handles clause rather than by an
    ''' AddHandler call.
    ''' </summary>
    Private Sub frmMainETelbeLio_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' TypeOf is False when fLogin is Nothing.
        If TypeOf fLogin Is frmLogin_Cyber Then

        End If
    End Sub

End Class
