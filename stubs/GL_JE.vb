' Stands in for the GL module's Journal Entry window (GL_JE): a plain stand-in, not the real module.
' B_N shows the entry at ARR_INDEX(31) in ame_gl_je (by int_jid) and lists its ame_gl_je_det lines.
Namespace Lib5
    Public Class GL_JE
        Inherits Stubs.DocumentWindow
        Public Sub New()
            MyBase.New("Journal Entry", "ame_gl_je", "ame_gl_je_det", 31, "int_jid",
                       "int_jid, dat_date, var_status, var_desc", "*", Nothing, New String() {})
        End Sub
    End Class
End Namespace
