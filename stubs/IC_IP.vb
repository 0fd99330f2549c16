' Stands in for the IC module's Inventory IC-IP window (IC_IP): a plain stand-in, not the real module.
Namespace Lib3
    Public Class IC_IP
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Inventory IC-IP", "ame_ic_ip", 26)
        End Sub
    End Class
End Namespace
