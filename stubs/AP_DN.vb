' Stands in for the AP module's Debit Note window (AP_DN): a plain stand-in, not the real module.
Namespace Lib1
    Public Class AP_DN
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Debit Note", "ame_ap_dn", 9)
        End Sub
    End Class
End Namespace
