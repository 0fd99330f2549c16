''' <summary>
''' The grid the windows use: row numbers, number-only typing in the IsNumber…Index columns, and a
''' header check box over a tick column 0 that ticks or unticks every row.
''' </summary>
Public Class CustomDataGridView
    Inherits DataGridView

    ''' <summary>
    ''' When True, OnRowPostPaint draws each row's one-based number into the row header after the
    ''' row has painted.
    ''' </summary>
    Public Property IsDisplayRowNumber As Boolean
    ''' <summary>
    ''' Column indexes whose editors accept a decimal number. OnEditingControlShowing and
    ''' NumberKeyPress check both this list and IsNumberIntegerIndex, and a column in both lists
    ''' takes the decimal rule.
    ''' </summary>
    Public Property IsNumberDoubleIndex As Integer() = {}
    Public Property IsNumberDoubleFormatIndex As String() = {}
    Public Property IsNumberIntegerIndex As Integer() = {}
    Public Property IsNumberIntegerFormatIndex As String() = {}
    Public Property ShowButtonImage As Image
    Public Property ShowButtonIndex As Integer() = {}
    ''' <summary>
    ''' When True, Delete clears the current cell to DBNull, but only if the cell is not read-only.
    ''' </summary>
    Public Property IsAllowUserToDeleteCells As Boolean

    ''' <summary>
    ''' Created on the first binding whose column 0 is a check box column, then kept as a child
    ''' control of the grid and reused on later bindings.
    ''' </summary>
    Private WithEvents HeaderCheck As CheckBox

    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)
        If IsDisplayRowNumber Then
            ' The text box runs from the row's left edge to 4 pixels short of the header width, so
            ' the right-aligned number keeps a small margin. Row index 0 shows "1".
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, Font, New Rectangle(e.RowBounds.Left, e.RowBounds.Top, RowHeadersWidth - 4, e.RowBounds.Height), ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

    Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
        MyBase.OnEditingControlShowing(e)
        ' The grid reuses editing controls across cells, so the handler is removed first. Without
        ' this, a text box that once edited a number column would keep filtering keys in other
        ' columns, or would get the handler twice.
        RemoveHandler e.Control.KeyPress, AddressOf NumberKeyPress
        If IsNumberDoubleIndex.Contains(CurrentCell.ColumnIndex) OrElse IsNumberIntegerIndex.Contains(CurrentCell.ColumnIndex) Then
            AddHandler e.Control.KeyPress, AddressOf NumberKeyPress
        End If
    End Sub

    Private Sub NumberKeyPress(sender As Object, e As KeyPressEventArgs)
        ' CurrentCell is read at key time, so one shared handler serves both kinds of number
        ' column.
        If IsNumberDoubleIndex.Contains(CurrentCell.ColumnIndex) Then CustomModule.DoubleInput(e, sender) Else CustomModule.IntegerInput(e, sender)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' Runs before the base handler, so the cell is already DBNull by the time the grid itself
        ' processes the key.
        If e.KeyCode = Keys.Delete AndAlso IsAllowUserToDeleteCells AndAlso CurrentCell IsNot Nothing AndAlso Not CurrentCell.ReadOnly Then CurrentCell.Value = DBNull.Value
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
        MyBase.OnDataBindingComplete(e)
        ' Checked on every binding completion, because a new data source can change the columns.
        If ColumnCount > 0 AndAlso TypeOf Columns(0) Is DataGridViewCheckBoxColumn Then
            If HeaderCheck Is Nothing Then
                HeaderCheck = New CheckBox With {.Size = New Size(15, 15), .BackColor = Color.Transparent}
                Controls.Add(HeaderCheck)
            End If
            ' The box is repositioned on each binding because the header rectangle may have moved.
            PlaceHeaderCheck()
        End If
    End Sub

    Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
        MyBase.OnColumnWidthChanged(e)
        If HeaderCheck IsNot Nothing AndAlso e.Column.Index = 0 Then PlaceHeaderCheck()
    End Sub

    Private Sub PlaceHeaderCheck()
        ' Row index -1 asks for column 0's header cell. With the cut-off flag True, only the
        ' visible part of the cell is returned.
        Dim R As Rectangle = GetCellDisplayRectangle(0, -1, True)
        ' Centres the 15-pixel box. For example, a header 60 wide and 22 high at (41, 0) puts the
        ' box at (41 + 22, 0 + 3) = (63, 3).
        HeaderCheck.Location = New Point(R.Left + (R.Width - 15) \ 2, R.Top + (R.Height - 15) \ 2)
    End Sub

    ''' <summary>Only a click ticks the rows; the window may set Checked itself without touching them.</summary>
    Private Sub HeaderCheck_Click(sender As Object, e As EventArgs) Handles HeaderCheck.Click
        ' Commits any pending cell edit before the loop writes column 0 of every row.
        EndEdit()
        For Each R As DataGridViewRow In Rows
            R.Cells(0).Value = HeaderCheck.Checked
        Next
        ' Commits again so the values just written take effect in the grid.
        EndEdit()
    End Sub
End Class
