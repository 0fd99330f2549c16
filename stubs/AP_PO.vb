' Stands in for the AP module's Purchase Order window (AP_PO): a plain stand-in, not the real module.
Namespace Lib1
    Public Class AP_PO
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Purchase Order", "ame_ap_po", 6)
        End Sub
    End Class
End Namespace
