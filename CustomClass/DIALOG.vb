''' <summary>
''' Modal look-up list: runs Pro_ProcedureName with Pro_Param as P1…, shows the rows in "dgv" and
''' returns OK with the picked row selected.
''' </summary>
Public Class DIALOG
    Inherits Form

    Public Property Pro_ProcedureName As String
    Public Property Pro_Param As New List(Of Object)
    Public WithEvents dgv As New CustomDataGridView With {.Name = "dgv", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Private WithEvents B_OK As New Button With {.Text = "OK", .Dock = DockStyle.Right}
    Private WithEvents B_CANCEL As New Button With {.Text = "Cancel", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Dim Bar As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        Bar.Controls.AddRange({B_OK, B_CANCEL})
        Controls.Add(dgv)
        Controls.Add(Bar)
        Size = New Size(600, 400)
        StartPosition = FormStartPosition.CenterParent
        Text = "Search"
        CancelButton = B_CANCEL
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        dgv.DataSource = LoadList(Pro_ProcedureName, Pro_Param)
    End Sub

    ''' <summary>The procedure's first table, its parameters named P1, P2… in order.</summary>
    Friend Shared Function LoadList(Name As String, Params As List(Of Object)) As DataTable
        Dim Args As New List(Of Object)
        For I As Integer = 0 To Params.Count - 1
            Args.Add("P" & (I + 1)) : Args.Add(Params(I))
        Next
        Return CustomModule.GetProcedure(Name, Args.ToArray).Tables(0)
    End Function

    Private Sub Pick() Handles B_OK.Click
        If dgv.SelectedRows.Count > 0 Then DialogResult = DialogResult.OK
    End Sub

    Private Sub dgv_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        If e.RowIndex >= 0 Then Pick()
    End Sub

    ''' <summary>Enter in the list picks before the grid sees it: Mono's grid would first move to the next row.</summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData <> Keys.Enter OrElse Not dgv.Focused Then Return MyBase.ProcessCmdKey(msg, keyData)
        Pick()
        Return True
    End Function
End Class
