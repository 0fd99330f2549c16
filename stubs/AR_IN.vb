' Stands in for the AR module's Sales Invoice window (AR_IN): a plain stand-in, not the real module.
Namespace Lib2
    Public Class AR_IN
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Sales Invoice", "ame_ar_in", 14)
        End Sub
    End Class
End Namespace
