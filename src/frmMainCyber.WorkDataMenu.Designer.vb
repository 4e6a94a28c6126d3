Imports TigerMenu

Partial Class frmMainCyber
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem67 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem132 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem104 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem128 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem129 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem315 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem65 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem291 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem119 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem84 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem117 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem126 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem189 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem182 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem221 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem206 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem89 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem208 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem219 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem218 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem234 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem222 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem224 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem68 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem69 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem288 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem290 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem289 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem66 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem71 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem72 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomizableMenuStrip1 As TigerMenu.CustomizableMenuStrip
    Friend WithEvents ขอมลการทำงานToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ขอมลทะเบยนประวตToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ตรวจสอบเลขทบญชToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem198 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As ToolStripMenuItem
    Friend WithEvents MenuItem171 As ToolStripMenuItem
End Class
