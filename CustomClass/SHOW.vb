''' <summary>
''' Embedded look-up list (named "SHOW"): the window hosts it under a text box; it loads its rows
''' when shown and closes on Escape. The host handles the grid's double-click and Enter.
''' </summary>
Public Class SHOW
    Inherits Form

    Public Property Pro_ProcedureName As String
    Public Property Pro_Param As New List(Of Object)
    Public Property Pro_TextBox As Control
    Public WithEvents dgv As New CustomDataGridView With {.Name = "dgv", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Private Loaded As Boolean

    Public Sub New()
        Name = "SHOW"
        FormBorderStyle = FormBorderStyle.None
        Height = 200
        Controls.Add(dgv)
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible AndAlso Not Loaded Then
            Loaded = True
            dgv.DataSource = DIALOG.LoadList(Pro_ProcedureName, Pro_Param)
        End If
    End Sub

    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
