' Stands in for the AR module's Credit Note window (AR_CN): a plain stand-in, not the real module.
Namespace Lib2
    Public Class AR_CN
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Credit Note", "ame_ar_cn", 18)
        End Sub
    End Class
End Namespace
