' Handles input events for this form. Account code boxes resolve to their names on leaving. Grid
' text cells gain F5 and F12 keys, and F12 opens an embedded lookup dialog sized and placed
' against the current cell. Date range combos fill their date pickers, and two checked lists treat
' item 0 as a select-all toggle. The grid's editing textbox is kept in TXT_GRID so the key handler
' and lookup dialog act on the same control.
Imports CustomClass.CustomModule
Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    Private WithEvents TXT_GRID As TextBox
#Region "Func"
    ''' <summary>
    ''' Shared Leave handler for the three account boxes. When IsEnter is set, it clears the flag
    ''' and skips exactly one lookup. Otherwise the typed code is looked up. On a match, the box
    ''' takes the stored id and its name box is filled. On no match, both boxes are cleared.
    ''' </summary>
    Public Sub T_IC_Leave(sender As Object, e As EventArgs) Handles T_IC.Leave, T_AD.Leave, T_DE.Leave
        If IsEnter = True Then
            IsEnter = False
            Exit Sub
        End If
        Dim Acc As DataTable
        ' COALESCE makes a missing id or name come back as an empty string instead of a null.
        Acc = GetTable("ame_mt_acc", "COALESCE(var_id,'') AS 'var_id',COALESCE(var_name,'') AS 'var_name'", Nothing, {"var_id", "=", sender.Text.Trim}, Nothing, Nothing)
        If Acc.Rows.Count > 0 Then
            If sender Is T_IC Then
                T_IC.Text = Acc(0)(0)
                T_IC_NAME.Text = Acc(0)(1)
            ElseIf sender Is T_AD Then
                T_AD.Text = Acc(0)(0)
                T_AD_NAME.Text = Acc(0)(1)
            ElseIf sender Is T_DE Then
                T_DE.Text = Acc(0)(0)
                T_DE_NAME.Text = Acc(0)(1)
            End If
        Else
            If sender Is T_IC Then
                T_IC.Text = ""
                T_IC_NAME.Text = ""
            ElseIf sender Is T_AD Then
                T_AD.Text = ""
                T_AD_NAME.Text = ""
            ElseIf sender Is T_DE Then
                T_DE.Text = ""
                T_DE_NAME.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs each time a cell editor is shown, storing that editor so OnKeyDownCell and the lookup
    ''' dialog can reach it.
    ''' </summary>
    Public Sub DGV_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        TXT_GRID = TryCast(e.Control, TextBox)
        ' The grid reuses its editing control, so the handler is removed before being added again
        ' to keep exactly one KeyDown subscription.
        If TXT_GRID.IsHandleCreated Then
            RemoveHandler TXT_GRID.KeyDown, AddressOf OnKeyDownCell
        End If
        AddHandler TXT_GRID.KeyDown, AddressOf OnKeyDownCell
    End Sub
    Public Sub OnKeyDownCell(sender As Object, e As KeyEventArgs)
        Try
            If e.KeyCode = Keys.F5 Then
                BTN_GRID.PerformClick()
            ElseIf e.KeyCode = Keys.F12 Then
                Dim Temp_Form As New CustomClass.SHOW
                Temp_Form.TopLevel = False
                Temp_Form.Pro_TextBox = TXT_GRID
                Temp_Form.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
                Dim Temp_Grid As CustomClass.CustomDataGridView = TryCast(Temp_Form.Controls("dgv"), CustomClass.CustomDataGridView)
                AddHandler Temp_Form.FormClosing, AddressOf Temp_Form_Closing
                AddHandler Temp_Grid.CellDoubleClick, AddressOf Temp_GridView_CellDoubleClick
                AddHandler Temp_Grid.KeyDown, AddressOf Temp_GridView_KeyDown
                Dim GV As CustomClass.CustomDataGridView = CType(TC.SelectedTab.Controls(0), CustomClass.CustomDataGridView)
                ' The editing textbox's Tag picks the dialog procedure and its parameters. A Tag
                ' of "Conversion" opens nothing. Any other Tag moves the current cell to the first
                ' cell of the last row when the grid has rows.
                Select Case TXT_GRID.Tag
                    Case "Price Code"
                        CTRL = CTRL_KEYPRESS.T_PRI_COD
                        Temp_Form.Pro_ProcedureName = "AME_PRO_DIALOG_MT_PRI_COD"
                        Temp_Form.Pro_Param.Add(TXT_GRID.Text.Trim)
                        Temp_Form.Pro_Param.Add("TRUE")
                    Case "Item ID"
                        CTRL = CTRL_KEYPRESS.T_ITE
                        Temp_Form.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_FA"
                        Temp_Form.Pro_Param.Add(TXT_GRID.Text.Trim)
                        Temp_Form.Pro_Param.Add("TRUE")
                    Case "Assembly UOM Code"
                        CTRL = CTRL_KEYPRESS.T_UOM_ASS_DET
                        Temp_Form.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_UOM"
                        Temp_Form.Pro_Param.Add(TXT_GRID.Text.Trim)
                        ' Unit lookups are narrowed to the item whose id is in T_ID.
                        Temp_Form.Pro_Param.Add(T_ID.Text.Trim)
                    Case "Conversion"
                        Exit Sub
                    Case Else
                        If GV.RowCount > 0 Then
                            GV.CurrentCell = GV.Rows(GV.RowCount - 1).Cells(0)
                            Exit Sub
                        End If
                End Select
                With Temp_Form
                    Me.Controls.Add(Temp_Form)
                    ' Example: with a cell top of 300 and a grid height of 500, 300 > 250, so the
                    ' dialog sits above the cell. It is 300 high and starts at the grid top.
                    ' Otherwise it opens below the cell bottom and reaches the grid bottom. In
                    ' both cases its width runs from the cell's left edge to the grid's right
                    ' edge.
                    Dim Rct As Rectangle = GV.GetCellDisplayRectangle(GV.CurrentCell.ColumnIndex, GV.CurrentCell.RowIndex, False)
                    If Rct.Y > GV.Height / 2 Then
                        .Size = New Size(GV.Width - Rct.Left, Rct.Y)
                        ' Grid, tab control and tab offsets are added to turn cell coordinates
                        ' into form coordinates.
                        .Location = New Point(Rct.X + GV.Left + TC.SelectedTab.Left, GV.Top + TC.Top + TC.SelectedTab.Top)
                    Else
                        .Size = New Size(GV.Width - Rct.Left, GV.Height - Rct.Bottom + 1)
                        .Location = New Point(Rct.X + GV.Left + TC.SelectedTab.Left, Rct.Y + Rct.Height - 1 + GV.Top + TC.Top + TC.SelectedTab.Top)
                    End If
                    .BringToFront()
                    .Show()
                    .DGV.Focus()
                    ' With zero rows the dialog closes and a warning is shown. With exactly one
                    ' row, that row is chosen at once through DoubleClick_KeyPress.
                    Select Case .DGV.RowCount
                        Case 0
                            .Close()
                            Loading_Message(MSG_TYPE.Warning, MSG_KEY.KEY_NO_DATA_FOUND)
                        Case 1
                            DoubleClick_KeyPress(Temp_Grid)
                    End Select
                End With
            End If
        Catch ex As Exception
            Loading_Message(MSG_TYPE.Err, MSG_KEY.KEY_ERR,
                            ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Each range combo fills its own pair of from and to date pickers.
    ''' </summary>
    Public Sub SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles C_RANGE.SelectedIndexChanged, C_RANGE1.SelectedIndexChanged
        If sender Is C_RANGE Then
            LoadSysDateRange(C_RANGE, D_DF, D_DT)
        ElseIf sender Is C_RANGE1 Then
            LoadSysDateRange(C_RANGE1, D_DF1, D_DT1)
        End If
    End Sub
    ''' <summary>
    ''' Item 0 toggles all others. LAST_ITEM is the last index: 14 for C_LIST1 and 11 for the other
    ''' list.
    ''' </summary>
    Public Sub MouseUpAndDown(sender As Object, e As MouseEventArgs) Handles C_LIST1.MouseUp, C_LIST1.MouseDown, C_LIST2.MouseUp, C_LIST2.MouseDown
        Dim LAST_ITEM As Integer
        If sender Is C_LIST1 Then
            LAST_ITEM = 14
        Else
            LAST_ITEM = 11
        End If
        ' When item 0 is the selected item, its checked state is copied to items 1 through
        ' LAST_ITEM.
        If sender.SelectedIndex = 0 Then
            If sender.GetItemChecked(0) = True Then
                For J = 1 To LAST_ITEM
                    sender.SetItemChecked(J, True)
                Next
            Else
                For J = 1 To LAST_ITEM
                    sender.SetItemChecked(J, False)
                Next
            End If
        Else
            ' Item 0 is kept in step with the rest. Example: if all 11 other items of C_LIST2 are
            ' checked, COUNT is 11 = LAST_ITEM, so item 0 becomes checked. Unchecking one gives
            ' 10, so item 0 is unchecked.
            Dim COUNT As Integer = sender.CheckedIndices.Count
            If sender.GetItemChecked(0) = True Then
                COUNT -= 1
            End If
            If COUNT = LAST_ITEM Then
                sender.SetItemChecked(0, True)
            Else
                sender.SetItemChecked(0, False)
            End If
        End If
    End Sub
#End Region
End Class
