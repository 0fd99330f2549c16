' Stands in for the IC module's Item Usage window (IC_IU): a plain stand-in, not the real module.
Namespace Lib3
    Public Class IC_IU
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Item Usage", "ame_ic_iu", 24)
        End Sub
    End Class
End Namespace
