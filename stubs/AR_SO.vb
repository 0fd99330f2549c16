' Stands in for the AR module's Sales Order window (AR_SO): a plain stand-in, not the real module.
Namespace Lib2
    Public Class AR_SO
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Sales Order", "ame_ar_so", 13)
        End Sub
    End Class
End Namespace
