' Stand-in for Janus.Windows.GridEX.EditControls.MaskEdit (Janus GridEX edit controls): the
' WinForms MaskedTextBox (Mask, Text, TextAlign, ReadOnly).
Namespace Janus.Windows.GridEX.EditControls

    Public Class MaskEdit
        Inherits MaskedTextBox
    End Class

End Namespace
