' Stands in for the IC module's Stock Transfer window (IC_TF): a plain stand-in, not the real module.
Namespace Lib3
    Public Class IC_TF
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Stock Transfer", "ame_ic_tf", 23)
        End Sub
    End Class
End Namespace
