' The menus' standard bonus calculation (FrmBonusPmSTD, "คำนวณเงินโบนัส", ChkForm "CalBonus") is the
' bonus screen FrmBonusPm, which has no customer-specific code.
Public Class FrmBonusPmSTD
    Inherits FrmBonusPm
End Class
