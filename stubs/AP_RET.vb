' Stands in for the AP module's Purchase Return window (AP_RET): a plain stand-in, not the real module.
Namespace Lib1
    Public Class AP_RET
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Purchase Return", "ame_ap_ret", 8)
        End Sub
    End Class
End Namespace
