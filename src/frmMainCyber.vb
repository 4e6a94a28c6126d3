Option Compare Text
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Data
Imports Janus.Windows.GridEX
Imports PayrollNet.ModuleFunction
Imports PayrollNet.BL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainCyber
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem421 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem422 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem423 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem424 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem425 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem426 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem427 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem428 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem429 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem430 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem431 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem432 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem433 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem434 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem435 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem436 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem437 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem438 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem439 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem440 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem441 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem442 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem443 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem444 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem445 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem446 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem447 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem448 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' chkmenu starts as Nothing. The VB = operator treats Nothing as equal to "", so chkmenu = ""
    ''' is True before any assignment, but chkmenu.Length throws. Because of Option Compare Text, =
    ''' and &lt;&gt; on this field in this file ignore case. String.Equals, and files without that
    ''' option, do not.
    ''' </summary>
    Public chkmenu As String
    ''' <summary>
    ''' Dim at class level makes these fields Private. They hold Nothing until assigned. SqlCommand
    ''' is IDisposable and keeps a reference to its connection, so while this field points to it,
    ''' both stay reachable for as long as the form lives.
    ''' </summary>
    Dim comm As SqlCommand
    ''' <summary>
    ''' A DataSet keeps every table loaded into it in memory until the field is replaced or the form
    ''' is gone.
    ''' </summary>
    Dim ds As New DataSet
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' A Thread made with New Thread is a foreground thread unless IsBackground is set. If it is
    ''' still running when this window closes, it keeps the process alive. Code running on it must
    ''' not touch the menu entries or other controls directly; it has to go through Invoke or
    ''' BeginInvoke. A Thread that has finished cannot be started again, because Start throws
    ''' ThreadStateException, so each new run needs a new Thread object in t1.
    ''' </summary>
    Private t1 As System.Threading.Thread
    ''' <summary>
    ''' dr_GpUser stays Nothing until a row is loaded, and indexing it before then throws
    ''' NullReferenceException. Reading a column name the row's table does not have throws
    ''' ArgumentException. A column that holds DBNull.Value fails with InvalidCastException when
    ''' cast straight to Boolean or String. The row stays tied to its DataTable. If that row is
    ''' deleted from the table, reading it throws DeletedRowInaccessibleException.
    ''' </summary>
    Private dr_GpUser As DataRow
    ''' <summary>
    ''' Mnu is Public, so any code can replace it or set it to Nothing. Code that kept the old
    ''' reference then reads a list that is no longer in use. It holds Objects, so entries need a
    ''' cast before use. ArrayList.Contains and IndexOf compare with Object.Equals, which for
    ''' strings is exact and case-sensitive. Option Compare Text at the top of this file does not
    ''' change that, so "Menu" and "menu" count as different entries there. Duplicates are allowed
    ''' and each lookup scans the whole list. ArrayList is not thread-safe, so if t1 and the UI
    ''' thread both touch it, every access needs a lock.
    ''' </summary>
    Public Mnu As New ArrayList
    ''' <summary>
    ''' This field holds a C_Slip object, not a plain ID value, and it is Nothing until assigned.
    ''' </summary>
    Private TmpPersonID As C_Slip
End Class
