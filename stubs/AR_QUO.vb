' Stands in for the AR module's Quotation window (AR_QUO): a plain stand-in, not the real module.
Namespace Lib2
    Public Class AR_QUO
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Quotation", "ame_ar_quo", 12)
        End Sub
    End Class
End Namespace
