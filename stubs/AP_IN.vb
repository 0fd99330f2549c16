' Stands in for the AP module's Purchase Invoice window (AP_IN): a plain stand-in, not the real module.
Namespace Lib1
    Public Class AP_IN
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Purchase Invoice", "ame_ap_in", 7)
        End Sub
    End Class
End Namespace
