' Connects the lookup buttons and the Enter key on the form's code fields to pick lists backed by
' stored procedures, and runs two searches that fill result grids. Each lookup sends the same two
' parameters: the field's trimmed text and a "TRUE"/"FALSE" flag. The button path shows a modal
' DIALOG and copies the chosen row back at once. The Enter path places a SHOW form inside this
' form and records the source field in the shared CTRL value, so its closing, double-click and
' key-down handlers know which field to fill. Any exception is shown through Loading_Message
' instead of being rethrown.
Imports CustomClass

Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every lookup and search button. It picks the branch by comparing sender
    ''' by reference, so a button added to Handles but not to the If chain does nothing.
    ''' </summary>
    Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles B_ID.Click _
    , B_UOM.Click _
    , B_VEN.Click _
    , B_ITE_GRO.Click _
    , B_IC.Click _
    , B_AD.Click _
    , B_DE.Click _
    , B_LOC.Click _
    , B_SEARCH.Click _
    , B_SEARCH1.Click

        Try

            ' The item lookup does not write into T_ID. It stores the chosen row's index in
            ' ARR_INDEX under TB_ITEM_FA, then raises B_N's click so that handler works on the new
            ' index.
            If sender Is B_ID Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_FA"
                    .Pro_Param.Add(T_ID.Text.Trim())
                    ' This lookup passes "FALSE" where the others pass "TRUE"; the Enter-key path
                    ' in TextBox_KeyPress uses the same pairing, so both routes query alike.
                    .Pro_Param.Add("FALSE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' This runs only when the dialog returns OK, and the key is read from the
                        ' first cell of the first selected row.
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = INDEX_NUM("ame_mt_ite_fa", ROW.Cells(0).Value, "")
                        B_N.PerformClick()
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so each branch
                    ' disposes its DIALOG itself.
                    .Dispose()
                End With

            ElseIf sender Is B_ITE_GRO Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_GRO_FA"
                    .Pro_Param.Add(T_ITE_GRO.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_ITE_GRO.Text = ROW.Cells(0).Value
                        ' The prefix is read by column header name, so the dialog procedure's
                        ' result must include a "Prefix Number" column.
                        C_PREFIX.SelectedValue = NullOK(ROW.Cells("Prefix Number").Value)
                        ' The three account pairs are cleared first, so an account type the new
                        ' group lacks ends up blank instead of keeping the previous group's
                        ' account.
                        ClearCtrl(New Control() {T_IC, T_IC_NAME, T_AD, T_AD_NAME, T_DE, T_DE_NAME}, True)
                        Dim AccTypes() As Object = {"IC-GRO", "FA_ACCU_DEPRE-GRO", "FA_DEPRE_EXP-GRO"}
                        ' The query joins the group's account settings to the account names,
                        ' restricted to the three group account types. COALESCE turns missing
                        ' values into empty strings, so the text assignments below never receive
                        ' DBNull. For example, a group with only IC-GRO and FA_DEPRE_EXP-GRO rows
                        ' fills T_IC and T_DE and leaves T_AD blank.
                        Dim DT_Data As DataTable = GetTable("ame_mt_acc_set T1 LEFT JOIN ame_mt_acc T2 ON T1.var_accid = T2.var_id", "COALESCE(T1.var_type,'') AS 'var_type',COALESCE(T1.var_subgroupid,'') AS 'var_subgroupid',COALESCE(T1.var_accid,'') AS 'var_accid', COALESCE(T2.var_name,'') AS 'var_name'", Nothing, _
                                                New Object() {"T1.var_groupid", "=", T_ITE_GRO.Text.Trim(), "AND", _
                                                "T1.var_type", "IN", AccTypes}, Nothing, Nothing)
                        For Each dr As DataRow In DT_Data.Rows
                            ' If the group has more than one row of the same type, the last row
                            ' read wins.
                            Select Case dr.Item("var_type")
                                Case "IC-GRO"
                                    T_IC.Text = dr("var_accid")
                                    T_IC_NAME.Text = dr("var_name")
                                Case "FA_ACCU_DEPRE-GRO"
                                    T_AD.Text = dr("var_accid")
                                    T_AD_NAME.Text = dr("var_name")
                                Case "FA_DEPRE_EXP-GRO"
                                    T_DE.Text = dr("var_accid")
                                    T_DE_NAME.Text = dr("var_name")
                            End Select
                        Next
                    End If
                    .Dispose()
                End With

            ElseIf sender Is B_UOM Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_UOM"
                    .Pro_Param.Add(T_UOM.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_UOM.Text = ROW.Cells(0).Value
                    End If
                    .Dispose()
                End With
            ElseIf sender Is B_VEN Then
                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_VEN"
                    .Pro_Param.Add(T_VEN.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_VEN.Text = ROW.Cells(0).Value
                    End If
                    .Dispose()
                End With
            ElseIf sender Is B_IC Then

                ' The three account fields use the same account procedure and differ only in which
                ' code and name boxes receive cell 0 and cell 1 of the chosen row.
                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_IC.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_IC.Text = ROW.Cells(0).Value
                        T_IC_NAME.Text = NullOK(ROW.Cells(1).Value)
                    End If
                    .Dispose()
                End With

            ElseIf sender Is B_AD Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_AD.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_AD.Text = ROW.Cells(0).Value
                        T_AD_NAME.Text = NullOK(ROW.Cells(1).Value)
                    End If
                    .Dispose()
                End With

            ElseIf sender Is B_DE Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_DE.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_DE.Text = ROW.Cells(0).Value
                        T_DE_NAME.Text = NullOK(ROW.Cells(1).Value)
                    End If
                    .Dispose()
                End With

            ElseIf sender Is B_LOC Then

                Dim DIA As New DIALOG
                With DIA
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_LOC"
                    .Pro_Param.Add(T_LOC.Text.Trim())
                    .Pro_Param.Add("TRUE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ROW As DataGridViewRow = .dgv.SelectedRows(0)
                        T_LOC.Text = ROW.Cells(0).Value
                    End If
                    .Dispose()
                End With

            ElseIf sender Is B_SEARCH Then
                ' The transaction search binds the procedure's first table to DGV4. Its columns
                ' come from that result, so the numeric set-up below must run after binding.
                With DGV4
                    ' P6 to P19 carry the checked state of C_LIST1 items 1 through 14; item 0 is
                    ' never sent. The list therefore needs at least 15 items, or GetItemChecked
                    ' throws and the Catch reports it. The dates are passed with .Date, which
                    ' drops the time part.
                    .DataSource = GetProcedure("AME_PRO_LOAD_MT_ITE_TRAN", _
                                               "P1", T_ID.Text.Trim(), _
                                               "P2", C_STATUS.Text.Trim(), _
                                               "P3", C_RANGE.Text.Trim(), _
                                               "P4", D_DF.Value.Date, _
                                               "P5", D_DT.Value.Date, _
                                               "P6", C_LIST1.GetItemChecked(1), _
                                               "P7", C_LIST1.GetItemChecked(2), _
                                               "P8", C_LIST1.GetItemChecked(3), _
                                               "P9", C_LIST1.GetItemChecked(4), _
                                               "P10", C_LIST1.GetItemChecked(5), _
                                               "P11", C_LIST1.GetItemChecked(6), _
                                               "P12", C_LIST1.GetItemChecked(7), _
                                               "P13", C_LIST1.GetItemChecked(8), _
                                               "P14", C_LIST1.GetItemChecked(9), _
                                               "P15", C_LIST1.GetItemChecked(10), _
                                               "P16", C_LIST1.GetItemChecked(11), _
                                               "P17", C_LIST1.GetItemChecked(12), _
                                               "P18", C_LIST1.GetItemChecked(13), _
                                               "P19", C_LIST1.GetItemChecked(14), _
                                               "P20", UID).Tables(0)
                    Dim LIST_NAME As New List(Of String)
                    Dim LIST_INDEX As New List(Of Integer)
                    ' A single style instance is shared by every numeric column, so changing it
                    ' later affects all of them at once.
                    Dim dg As New DataGridViewCellStyle
                    dg.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Columns are visited in index order. A column counts as numeric only if its
                    ' ValueType is exactly Double, so decimal or integer columns keep default
                    ' alignment and formatting.
                    DGV4.Columns.Cast(Of DataGridViewColumn).ToList().ForEach(
                   Sub(dc As DataGridViewColumn)
                       If dc.ValueType Is GetType(Double) Then
                           LIST_NAME.Add(dc.Name)
                           LIST_INDEX.Add(dc.Index)
                           Me.DGV4.Columns(dc.Index).DefaultCellStyle = dg
                       End If
                   End Sub)
                    ' The grid receives matching arrays of indexes and names for its Double
                    ' columns. For example, Double columns at positions 2 and 5 give {2, 5} and
                    ' their two names in the same order.
                    DGV4.IsNumberDoubleIndex = LIST_INDEX.ToArray()
                    DGV4.IsNumberDoubleFormatIndex = LIST_NAME.ToArray()
                    .AutoResizeColumns()
                End With

            ElseIf sender Is B_SEARCH1 Then
                Dim LIST_NAME As New List(Of String)
                Dim LIST_INDEX As New List(Of Integer)
                Dim dg As New DataGridViewCellStyle
                dg.Alignment = DataGridViewContentAlignment.MiddleRight
                Dim LIST_ITEM As New List(Of String)
                ' Only non-empty checked entries of C_LIST2 are kept. The Cast requires every
                ' checked item to be a String.
                C_LIST2.CheckedItems.Cast(Of String).Where(Function(r As String) r.Length > 0).ToList.ForEach(Sub(x As String) _
                                                                                                                              LIST_ITEM.Add(x))
                With DGV6
                    ' P6 joins the kept items with "','". For example, A and B become A','B, a
                    ' form the procedure can wrap in quotes as an IN list. With nothing checked it
                    ' is an empty string.
                    .DataSource = GetProcedure("AME_PRO_LOAD_MT_ITE_MOVE", _
                                               "P1", T_ID.Text.Trim(), _
                                               "P2", T_LOC.Text.Trim(), _
                                               "P3", C_RANGE1.Text.Trim(), _
                                               "P4", D_DF1.Value.Date, _
                                               "P5", D_DT1.Value.Date, _
                                               "P6", String.Join("','", LIST_ITEM), _
                                               "P7", UID).Tables(0)
                    ' This applies the same Double-column alignment and registration as the DGV4
                    ' search, here to DGV6.
                    DGV6.Columns.Cast(Of DataGridViewColumn).ToList().ForEach(
                   Sub(dc As DataGridViewColumn)
                       If dc.ValueType Is GetType(Double) Then
                           LIST_NAME.Add(dc.Name)
                           LIST_INDEX.Add(dc.Index)
                           Me.DGV6.Columns(dc.Index).DefaultCellStyle = dg
                       End If
                   End Sub)
                    DGV6.IsNumberDoubleIndex = LIST_INDEX.ToArray()
                    DGV6.IsNumberDoubleFormatIndex = LIST_NAME.ToArray()
                    .AutoResizeColumns()
                End With
            End If

        Catch ex As Exception
            ' Errors from any branch, including those in lookups and search procedures, end here
            ' and are shown as a message. The event returns normally.
            Loading_Message(MSG_TYPE.Wrong, MSG_KEY.Exception, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only the Enter key acts. It opens an embedded pick list below the field instead of a modal
    ''' dialog, and IsEnter is set to True before the list is built.
    ''' </summary>
    Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles T_ID.KeyPress, T_LOC.KeyPress, T_UOM.KeyPress, T_VEN.KeyPress, T_ITE_GRO.KeyPress _
    , T_IC.KeyPress, T_AD.KeyPress, T_DE.KeyPress

        Try
            If e.KeyChar = ChrW(Keys.Enter) Then
                IsEnter = True
                ' The fields on tab page TP8 sit inside TC, so the popup's top adds TC.Top and
                ' TP8.Top to the field's Bottom to get form coordinates. For example, TC.Top 100,
                ' TP8.Top 20 and Bottom 50 give a top of 169.
                Dim TOP_OFFSET As Integer = TC.Top + TP8.Top
                Dim LEFT_OFFSET As Integer = TP1.Left
                If sender Is T_ID Or sender Is T_UOM Or sender Is T_ITE_GRO Then
                    ' Assigning Nothing to an Integer sets it to 0. T_ID, T_UOM and T_ITE_GRO are
                    ' therefore placed from their own coordinates alone.
                    TOP_OFFSET = Nothing
                    LEFT_OFFSET = Nothing
                End If
                Dim TEMP As New SHOW
                With TEMP
                    ' TopLevel must be False, or Controls.Add below throws for a form.
                    .TopLevel = False
                    .Pro_TextBox = sender
                    .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                    .Location = New Point(sender.Left + LEFT_OFFSET, TOP_OFFSET + sender.Bottom - 1)
                    ' The width runs from the field's left edge to TC's right edge. With
                    ' LEFT_OFFSET 0, a field at Left 30 and TC.Right 600 gives a width of 570.
                    .Width = TC.Right - sender.Left - LEFT_OFFSET
                End With
                Dim dgvTEMP As CustomDataGridView
                ' TryCast yields Nothing if the "dgv" child is not a CustomDataGridView. The
                ' AddHandler calls would then throw, and the Catch reports it.
                dgvTEMP = TryCast(TEMP.Controls("dgv"), CustomDataGridView)
                ' Handlers are attached to each new SHOW instance, so every Enter press wires a
                ' fresh popup.
                AddHandler TEMP.FormClosing, AddressOf Temp_Form_Closing
                AddHandler dgvTEMP.CellDoubleClick, AddressOf Temp_GridView_CellDoubleClick
                AddHandler dgvTEMP.KeyDown, AddressOf Temp_GridView_KeyDown

                ' CTRL tells the shared popup handlers which field to fill. T_IC is recorded as
                ' CTRL_KEYPRESS.T_ASSET rather than a value named after T_IC.
                If sender Is T_ID Then
                    CTRL = CTRL_KEYPRESS.T_ID
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_FA"
                    TEMP.Pro_Param.Add(T_ID.Text.Trim())
                    TEMP.Pro_Param.Add("FALSE")
                ElseIf sender Is T_ITE_GRO Then
                    CTRL = CTRL_KEYPRESS.T_ITE_GRO
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_GRO_FA"
                    TEMP.Pro_Param.Add(T_ITE_GRO.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_UOM Then
                    CTRL = CTRL_KEYPRESS.T_UOM
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_UOM"
                    TEMP.Pro_Param.Add(T_UOM.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_VEN Then
                    CTRL = CTRL_KEYPRESS.T_VEN
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_VEN"
                    TEMP.Pro_Param.Add(T_VEN.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_IC Then
                    CTRL = CTRL_KEYPRESS.T_ASSET
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    TEMP.Pro_Param.Add(T_IC.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_AD Then
                    CTRL = CTRL_KEYPRESS.T_AD
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    TEMP.Pro_Param.Add(T_AD.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_DE Then
                    CTRL = CTRL_KEYPRESS.T_DE
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    TEMP.Pro_Param.Add(T_DE.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                ElseIf sender Is T_LOC Then
                    CTRL = CTRL_KEYPRESS.T_LOC
                    TEMP.Pro_ProcedureName = "AME_PRO_DIALOG_MT_LOC"
                    TEMP.Pro_Param.Add(T_LOC.Text.Trim())
                    TEMP.Pro_Param.Add("TRUE")
                End If

                With TEMP
                    ' The popup is added as a child control and brought to the front so it draws
                    ' over the tab control it overlaps.
                    Controls.Add(TEMP)
                    .BringToFront()
                    .Show()  '----------Important
                    .DGV.Focus()
                    ' The row count is read right after Show. Zero rows closes the popup and
                    ' reports no data, exactly one row is taken at once through
                    ' DoubleClick_KeyPress, and two or more leave the list open for the user.
                    Select Case .DGV.RowCount
                        Case 0
                            .Close()
                            Loading_Message(MSG_TYPE.Information, MSG_KEY.NoData)
                        Case 1
                            DoubleClick_KeyPress(dgvTEMP)
                    End Select
                End With

            End If

        Catch ex As Exception
            ' Failures while building, positioning or showing the popup are reported here, like
            ' those in Button_Click.
            Loading_Message(MSG_TYPE.Wrong, MSG_KEY.Exception, ex.Message)
        End Try

    End Sub

End Class
