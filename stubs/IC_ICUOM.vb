' Stands in for the IC module's Unit Conversion window (IC_ICUOM): a plain stand-in, not the real module.
Namespace Lib3
    Public Class IC_ICUOM
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Unit Conversion", "ame_ic_icuom", 25)
        End Sub
    End Class
End Namespace
