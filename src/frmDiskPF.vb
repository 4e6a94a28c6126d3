' The menu's provident-fund file for fund manager Renvenex (frmDiskPF) is the screen
' frmSettingPeriodRenvenex: PFMEM.TXT per period, with its report.
Public Class frmDiskPF
    Inherits frmSettingPeriodRenvenex
End Class
