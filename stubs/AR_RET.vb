' Stands in for the AR module's Sales Return window (AR_RET): a plain stand-in, not the real module.
Namespace Lib2
    Public Class AR_RET
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Sales Return", "ame_ar_ret", 17)
        End Sub
    End Class
End Namespace
