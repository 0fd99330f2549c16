' Validates an item record before saving, turns an existing fixed-asset item into the source of a
' copy, moves between records, and fills assembly grid rows from a lookup dialog. Permission_Save
' is a gate that returns True to stop the save. Click_Copy_From sets the TB_ITEM_FA entry of
' ARR_INDEX, clicks B_N so Pagination_Click loads the chosen record, then resets the entry to -1.
' The copy routines share T_ID, M_SAVE.Tag and the enabled state of the menu items to mark a
' record as new or existing.
Imports CustomClass.CustomModule

Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so ButtonInGrid_Click can handle its Click; its Tag picks which lookup
    ''' runs.
    ''' </summary>
    Private WithEvents BTN_GRID As System.Windows.Forms.Button

    ''' <summary>
    ''' Returns True as soon as one check fails, which stops the save. It returns False only after
    ''' every check below passes, so the order of checks decides which field gets focus.
    ''' </summary>
    Public Function Permission_Save() As Boolean
        '======================NUMBER PREFIX
        If UCase(Me.T_ID.Text.Trim) = "***NEW***" Then
            '=======CHECK NULL
            If CustomClass.CustomModule.InvalidComboBox(Me.C_PREFIX, "Number Prefix") = True Then Return True
        End If

        ' Item group is optional. When filled, it is checked against var_id in ame_mt_ite_gro with
        ' tin_inactive = 0.
        If Not Me.T_ITE_GRO.Text.Trim = "" Then
            If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_ITE_GRO, New String() {"Item Group"}, "ame_mt_ite_gro", "var_id", "var_id", "=", Me.T_ITE_GRO.Text.Trim, "AND", "tin_inactive", "=", 0) Then
                Return True
            End If
        End If

        ' An empty English name shows a Lack_Data warning and moves focus to that field.
        If Me.T_NAME_EN.Text.Trim = "" Then
            CustomClass.CustomModule.Loading_Message(CustomClass.CustomModule.MSG_TYPE.Warning, CustomClass.CustomModule.MSG_KEY.Lack_Data)
            Me.T_NAME_EN.Focus()
            Return True
        Else
            ' Required option fields on TP9 are checked only once a name is present.
            If CustomClass.CustomModule.CheckRequireOptionField(TP9, Field_Form.ITEM) = True Then
                Return True
            End If

            '=======Exist
            If Exist("ame_mt_ite", "var_id", New Object() {"var_name", "=", Me.T_NAME_EN.Text.Trim, "AND", "var_id", "<>", Me.T_ID.Text.Trim}, New String() {"item name", T_NAME_EN.Text.Trim}, False) = True Then
                ' A duplicate name only warns. The Exist call looks for another item with this
                ' name, skipping the current ID. DefaultButton2 makes No the default, so pressing
                ' Enter cancels the save.
                If MsgBox("The item name: '" + Me.T_NAME_EN.Text.Trim + "' is already exist. Do you want to continue save this name?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, CustomClass.CustomModule.AppMsg) = MsgBoxResult.No Then
                    Me.T_NAME_EN.Focus()
                    Return True
                End If
            End If
        End If

        ' Unlike the optional fields, the unit of measure is validated even when it is blank.
        If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_UOM, New String() {"Unit of Measure"}, "ame_mt_uom", "var_id", "var_id", "=", Me.T_UOM.Text.Trim, "AND", "tin_inactive", "=", 0) Then
            Return True
        End If

        If Not Me.T_ITEM_CODE.Text.Trim = "" Then
            ' Item code and barcode are hard rules with no prompt. Excluding the current var_id
            ' lets a record be saved again with its own code. For a new record, the marker text is
            ' the ID, so all other rows are compared.
            If Exist("ame_mt_ite", "var_id", New Object() {"var_itemcode", "=", Me.T_ITEM_CODE.Text.Trim, "AND", "var_id", "<>", Me.T_ID.Text.Trim}, New String() {"item code", T_ITEM_CODE.Text.Trim}, True) = True Then
                Me.T_ITEM_CODE.Focus()
                Return True
            End If
        End If

        If Not Me.T_BARCODE.Text.Trim = "" Then
            If Exist("ame_mt_ite", "var_id", New Object() {"var_barcode", "=", Me.T_BARCODE.Text.Trim, "AND", "var_id", "<>", Me.T_ID.Text.Trim}, New String() {"barcode", T_BARCODE.Text.Trim}, True) = True Then
                Me.T_BARCODE.Focus()
                Return True
            End If
        End If

        If Not Me.T_VEN.Text.Trim = "" Then
            If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_VEN, New String() {"Vendor"}, "ame_mt_ven", "var_id", "var_id", "=", Me.T_VEN.Text.Trim, "AND", "tin_inactive", "=", 0) Then
                Return True
            End If
        End If

        If Not Me.T_IC.Text.Trim = "" Then
            ' The three account fields use the entered value as the message label. A failure
            ' switches to TP11 so the field can be seen.
            If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_IC, New String() {Me.T_IC.Text.Trim}, "ame_mt_acc", "var_id", "var_id", "=", Me.T_IC.Text.Trim, "AND", "tin_inactive", "=", 0) Then
                Me.TC.SelectedTab = TP11
                Return True
            End If
        End If
        If Not Me.T_AD.Text.Trim = "" Then
            If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_AD, New String() {Me.T_AD.Text.Trim}, "ame_mt_acc", "var_id", "var_id", "=", Me.T_AD.Text.Trim, "AND", "tin_inactive", "=", 0) Then
                Me.TC.SelectedTab = TP11
                Return True
            End If
        End If
        If Not Me.T_DE.Text.Trim = "" Then
            If CustomClass.CustomModule.InvalidTextBoxDatabase(Me.T_DE, New String() {Me.T_DE.Text.Trim}, "ame_mt_acc", "var_id", "var_id", "=", Me.T_DE.Text.Trim, "AND", "tin_inactive", "=", 0) Then
                Me.TC.SelectedTab = TP11
                Return True
            End If
        End If
        Return False
    End Function

    Public Sub Click_Copy_From()
        Try
            ' Captured first because loading the chosen record overwrites T_ID.
            Dim Screen_ID = Me.T_ID.Text.Trim
            Dim MyDia As New CustomClass.DIALOG
            With MyDia
                .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_FA"
                .Pro_Param.Add("")
                .Pro_Param.Add("FALSE")

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim dtr As DataGridViewRow = .dgv.SelectedRows.Item(0)

                    ' Points the index at the selected record. The B_N click then runs
                    ' Pagination_Click, which loads that record into the form.
                    ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = INDEX_NUM("ame_mt_ite_fa", dtr.Cells(0).Value, "")
                    B_N.PerformClick()
                    ' If the ID shown before the copy is a saved item, that ID is kept and the
                    ' copied data is saved over it. Otherwise the form becomes a new record.
                    If CustomClass.CustomModule.Exist("ame_mt_ite", "var_id", New Object() {"var_id", "=", Screen_ID}, New String() {"item", Screen_ID}, False) = True Then
                        M_SAVE.Tag = "Save"
                        Me.T_ID.Text = Screen_ID
                    Else
                        Me.T_ID.Text = "***NEW***"
                        M_SAVE.Tag = ""
                    End If
                    ' The index is reset so later navigation is not redirected.
                    ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = -1

                    MyEnable(True)

                    ' Delete, attach, copy and key stay off while the copied data is unsaved.
                    EnableCtrl(False, M_DELETE, M_ATTACH, M_COPY_1, M_KEY)
                End If
                .Dispose()
            End With

        Catch ex As Exception
            Loading_Message(MSG_TYPE.Err, MSG_KEY.Sys_Err, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the current field values but turns them into an unsaved new record, with the same menu
    ''' state that Click_Copy_From leaves.
    ''' </summary>
    Public Sub Click_Copy_To()
        Me.T_ID.Text = "***NEW***"
        M_SAVE.Tag = ""
        ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = -1
        MyEnable(True)
        EnableCtrl(False, M_DELETE, M_ATTACH, M_COPY_1, M_KEY)
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons. The else branch is reached only by B_L.
    ''' </summary>
    Public Sub Pagination_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_F.Click, B_P.Click, B_N.Click, B_L.Click
        Try
            If sender Is B_F Then
                MOVE_F(TableName, Field, OrderBy, OFFSET.MT_ITE_FA, Ctr, Cond, 0)
            ElseIf sender Is B_P Then
                MOVE_P(TableName, Field, OrderBy, OFFSET.MT_ITE_FA, Ctr, Cond, 0)
            ElseIf sender Is B_N Then
                MOVE_N(TableName, Field, OrderBy, OFFSET.MT_ITE_FA, Ctr, Cond, 0)
            Else
                MOVE_L(TableName, Field, OrderBy, OFFSET.MT_ITE_FA, Ctr, Cond, 0)
            End If
            MyPagination()

            ' Option fields are reloaded for whichever ID the move left on screen.
            CustomClass.CustomModule.LoadOptionFieldValue(TP9, CustomClass.CustomModule.Field_Form.ITEM, Me.T_ID.Text.Trim)
        Catch ex As Exception
            Loading_Message(MSG_TYPE.Err, MSG_KEY.Sys_Err, ex.Message)
        End Try
    End Sub

    Public Sub ButtonInGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_GRID.Click
        Try
            ' Expects the grid to be the first control on the selected tab. TryCast gives Nothing
            ' otherwise.
            Dim dgv As CustomClass.CustomDataGridView = TryCast(TC.SelectedTab.Controls.Item(0), CustomClass.CustomDataGridView)
            ' Commits any pending cell edit, so the Item ID passed to the dialog is current.
            dgv.EndEdit()

            Dim drv As DataGridViewRow = dgv.Rows.Item(dgv.CurrentCell.RowIndex)

            Select Case BTN_GRID.Tag
                Case "Item ID"
                    Dim MyDia As New CustomClass.DIALOG
                    With MyDia
                        .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_FA"
                        .Pro_Param.Add(drv.Cells("Item ID").Value)
                        .Pro_Param.Add("TRUE")

                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim dtr As DataGridViewRow = .dgv.SelectedRows.Item(0)

                            drv.Cells("Item ID").Value = dtr.Cells(0).Value
                            drv.Cells("Item Name").Value = dtr.Cells(1).Value
                            drv.Cells("UOM Code").Value = dtr.Cells("Uom Id").Value

                            ' The first row takes the form's own UOM, and each later row copies
                            ' the row above. For example, row 3 copies row 2, which already holds
                            ' the T_UOM value.
                            If drv.Index = 0 Then
                                drv.Cells("Assembly UOM Code").Value = T_UOM.Text.Trim
                            Else
                                Dim drv_1 As DataGridViewRow = dgv.Rows.Item(dgv.CurrentCell.RowIndex - 1)
                                drv.Cells("Assembly UOM Code").Value = drv_1.Cells("Assembly UOM Code").Value
                            End If

                        End If
                        .Dispose()
                    End With
            End Select

            ' Returns focus to the grid after the dialog closes.
            dgv.Focus()
        Catch ex As Exception
            Loading_Message(MSG_TYPE.Err, MSG_KEY.Sys_Err, ex.Message)
        End Try
    End Sub
End Class
