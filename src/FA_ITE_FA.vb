Imports CustomClass.Helper
Imports MySql.Data
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim CTRL As CTRL_KEYPRESS

    Dim TableName, Field, OrderBy As String
    Dim Ctr() As Control
    Dim UploadFile As Boolean
    Dim Da() As MySqlDataAdapter
    Dim Ds As DataSet

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if releasing the
        ' component list throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not from the
            ' finalizer, and only when the designer has created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
