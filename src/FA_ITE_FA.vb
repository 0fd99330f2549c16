Imports CustomClass.Helper
Imports MySql.Data
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field has no WithEvents, so Handles clauses cannot bind to its events; any handlers
    ''' must be attached with AddHandler.
    ''' </summary>
    Dim CTRL As CTRL_KEYPRESS

    ''' <summary>
    ''' All three strings start as Nothing until they are assigned.
    ''' </summary>
    Dim TableName, Field, OrderBy As String
    ''' <summary>
    ''' Same rule: Nothing until assigned.
    ''' </summary>
    Dim Ctr() As Control
    ''' <summary>
    ''' Booleans start as False until they are set.
    ''' </summary>
    Dim UploadFile As Boolean
    ''' <summary>
    ''' An array declared without bounds is Nothing until it is assigned or resized. Indexing it
    ''' before then throws NullReferenceException.
    ''' </summary>
    Dim Da() As MySqlDataAdapter
    ''' <summary>
    ''' Ds is Nothing until a DataSet is assigned to it.
    ''' </summary>
    Dim Ds As DataSet

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form dispose its handle and child controls even when disposing
        ' the container throws.
        Try
            ' A disposing value of False means the call came from the finalizer, where other
            ' managed objects may already be finalized, so the container is left alone then.
            ' AndAlso also skips the call when no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
