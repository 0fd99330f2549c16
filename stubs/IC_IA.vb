' Stands in for the IC module's Inventory Adjustment window (IC_IA): a plain stand-in, not the real module.
Namespace Lib3
    Public Class IC_IA
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Inventory Adjustment", "ame_ic_ia", 27)
        End Sub
    End Class
End Namespace
