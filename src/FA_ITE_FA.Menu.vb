' Menu commands for a fixed-asset item record all run through one click handler, which branches on
' which menu item raised the event. The branches reset the form for a new record, insert or update
' the item row with its details and optional fields, delete the record with its related rows and
' image folders, change the key, attach files, and open the import or export dialog. M_SAVE.Tag is
' the shared state between them: New sets it to an empty string, which sends the next Save down
' the insert path, and a successful insert sets it to "SAVE" so later saves update. The other
' handlers send a grid double-click or Enter key to DoubleClick_KeyPress, and when a form closes
' they move focus back to the control recorded in CTRL.
Imports CustomClass.CustomModule

Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

#Region "Common Form Click"

    ''' <summary>
    ''' Sender is compared by reference against each menu item, so exactly one branch runs per
    ''' click. An exception from a branch without its own Try is shown through Loading_Message here
    ''' instead of reaching the caller.
    ''' </summary>
    Public Sub M_SAVE_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles M_EXPORT.Click, M_IMPORT.Click, M_ATTACH.Click, M_KEY.Click,
            M_SAVE.Click, M_DELETE.Click, M_COPY_1.Click, M_COPY_2.Click, M_NEW.Click,
            MS_CLOSE.Click
        Try
            If sender Is M_NEW Then
                MyEnable(True) 'Editalbe Control

                ' These menu items need a saved ID, so they stay disabled until an insert
                ' succeeds. The insert path re-enables them together with M_COPY_2.
                EnableCtrl(False, M_DELETE, M_ATTACH, M_COPY_1, M_KEY) 'Disable Menu

                'Reset Tab Pages
                TC.SelectedTab = TP1

                'Reset Control
                ClearCtrl({T_ITE_GRO, T_NAME_EN, T_NAME_KH, T_ORDER_PT, T_ORDER_QTY, _
                          T_DESC_PUR, T_DESC_SAL, T_DESC, T_ITE_GRO, T_UOM, T_VEN, _
                          T_IC, T_IC_NAME, T_ITEM_CODE, T_BARCODE, K_INC, K_VAT, K_WHT, K_SCT, _
                          T_AD, T_AD_NAME, T_DE, T_DE_NAME, T_LOCATION, T_PO, T_SERIAL, D_EXPIRY, K_USED}, True)

                Prefix()


                'Reset Homepage Control
                ClearValueOptionalField(TP9)

                'Reset Grid
                If IsNothing(DGV4.DataSource) Then
                    ' Rows.Clear only works on an unbound grid; a grid with a DataSource throws if
                    ' its rows are cleared this way, so a bound grid is emptied by detaching the
                    ' source instead. DGV5 to DGV7 follow the same pattern.
                    DGV4.Rows.Clear()
                Else
                    DGV4.DataSource = Nothing
                End If
                If IsNothing(DGV5.DataSource) Then
                    DGV5.Rows.Clear()
                Else
                    DGV5.DataSource = Nothing
                End If
                If IsNothing(DGV6.DataSource) Then
                    DGV6.Rows.Clear()
                Else
                    DGV6.DataSource = Nothing
                End If
                If IsNothing(DGV7.DataSource) Then
                    DGV7.Rows.Clear()
                Else
                    DGV7.DataSource = Nothing
                End If

                'Set Combobox Selected Menu
                C_STATUS.SelectedIndex = 0
                C_RANGE.SelectedIndex = 1
                C_RANGE1.SelectedIndex = 1

                ' The Save branch checks for this exact marker text to decide whether to generate
                ' a new ID from the selected prefix or to use the ID the user typed.
                T_ID.Text = "***NEW***"
                M_SAVE.Tag = ""

                M_ATTACH.Image = Nothing

                ' Setting the FA item slot to -1 leaves no current record index; the change-key
                ' branch refills this slot with INDEX_NUM.
                ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = -1

                'Laod Setup Genaral
                Dim ds As DataSet = GetProcedure("AME_PRO_LOAD_MT_GEN_SET")

                ' Each row of the first table returned by the general-setup procedure is passed to
                ' SET_GEN_RUN in turn.
                ds.Tables(0).Rows.Cast(Of DataRow).ToList.ForEach(AddressOf SET_GEN_RUN)
                ' With UploadFile False, a later Save skips copying staged images unless something
                ' sets it True again.
                UploadFile = False
                P_PIC.ImageLocation = Nothing
                P_PIC.Image = Nothing

            ElseIf sender Is M_SAVE Then
                Try
                    Dim StagingDir As String
                    Dim CLS As New SAVEFIELD

                    If M_SAVE.Tag = "" Then
                        ' MyPermission returning True stops the action, so a denied New or Edit
                        ' right leaves the record untouched. Which right is checked depends on
                        ' insert versus update mode.
                        If MyPermission(FrmRep.NONE, Permission.NEW_, UCase(Name)) = True Then Exit Sub
                    Else
                        If MyPermission(FrmRep.NONE, Permission.EDIT, UCase(Name)) = True Then Exit Sub
                    End If
                    If Permission_Save() = True Then Exit Sub
                    CLS.ID = Nothing
                    'Save
                    If M_SAVE.Tag = "" Then
                        ' The prefix function is called twice, with P3 set to 0 and then 1. The
                        ' first result is used only for the duplicate check, and CLS.ID keeps the
                        ' second result.
                        If UCase(T_ID.Text.Trim) = "***NEW***" Then
                            'Create New ID
                            CLS.ID = GetFunction("AME_FUN_PREFIX_CUSTOM", "P1", C_PREFIX.SelectedValue, "P2", "MT-ITE", "P3", 0)

                            'Check Exist ID
                            If Exist("ame_mt_ite", "var_id", {"var_id", "=", CLS.ID}, {"item", CLS.ID}, True) = True Then Exit Sub
                            CLS.ID = GetFunction("AME_FUN_PREFIX_CUSTOM", "P1", C_PREFIX.SelectedValue, "P2", "MT-ITE", "P3", 1)
                        Else
                            ' A typed ID is used as it is, and Exist with True in its last
                            ' argument stops the save when that ID is already taken.
                            CLS.ID = T_ID.Text.Trim 'Exist ID

                            'Check Exist ID
                            If Exist("ame_mt_ite", "var_id", {"var_id", "=", CLS.ID}, {"item", CLS.ID}, True) = True Then Exit Sub
                        End If
                    Else
                        ' In update mode the row must already exist; Exist with False returns
                        ' False when it is missing, and this branch then shows the invalid message
                        ' and returns focus to T_ID.
                        CLS.ID = T_ID.Text.Trim

                        'Check Exist ID 'Modification
                        If Exist("ame_mt_ite", "var_id", {"var_id", "=", CLS.ID}, {"item", CLS.ID}, False) = False Then
                            Loading_Message(MSG_TYPE.INVALID, MSG_KEY.EXIST, {"item", CLS.ID})
                            T_ID.Focus()
                            Exit Sub
                        End If
                    End If


                    ' Both paths write the same columns, but var_prefix and the create user and
                    ' date are set only on insert, so later edits keep them. var_img is the ID
                    ' plus the chosen picture's extension: ID "A001" with "C:\p\photo.jpg" stores
                    ' "A001.jpg". With no picture location it stores an empty string.
                    If M_SAVE.Tag = "" Then
                        'Insert
                        InsertTable("ame_mt_ite",
                                    "var_id", CLS.ID,
                                    "var_type", "Fixed Asset",
                                    "var_name", T_NAME_EN.Text.Trim,
                                    "var_name_other", T_NAME_KH.Text.Trim,
                                    "var_groupid", T_ITE_GRO.Text.Trim,
                                    "var_uomid", T_UOM.Text.Trim,
                                    "var_venid", T_VEN.Text.Trim,
                                    "var_itemcode", T_ITEM_CODE.Text.Trim,
                                    "var_barcode", T_BARCODE.Text.Trim,
                                    "var_desc", T_DESC.Text.Trim,
                                    "var_desc_pur", T_DESC_PUR.Text.Trim,
                                    "var_desc_sal", T_DESC_SAL.Text.Trim,
                                    "dou_order_pt", ToDouble(T_ORDER_PT.Text.Trim, P_DEC_QTY),
                                    "dou_order_qty", ToDouble(T_ORDER_QTY.Text.Trim, P_DEC_QTY),
                                    "tin_inactive", If(K_INC.Checked = True, 1, 0),
                                    "tin_vat", If(K_VAT.Checked = True, 1, 0),
                                    "tin_wht", If(K_WHT.Checked = True, 1, 0),
                                    "tin_sct", If(K_SCT.Checked = True, 1, 0),
                                    "var_img", If(NullOK(P_PIC.ImageLocation) = "", "", CLS.ID & System.IO.Path.GetExtension(P_PIC.ImageLocation)),
                                    "var_prefix", C_PREFIX.SelectedValue,
                                    "var_create", UID,
                                    "dat_create", Now,
                                    "var_modify", UID,
                                    "dat_modify", Now)

                        ' Detail rows are written after the header row with the same ID; the
                        ' update path makes the same call.
                        Insert_Detail(CLS.ID)

                        ' From now on the form is in update mode, and T_ID shows the generated ID
                        ' in place of the marker.
                        M_SAVE.Tag = "SAVE"
                        T_ID.Text = CLS.ID

                        'Enable Menu
                        EnableCtrl(True, M_DELETE, M_ATTACH, M_COPY_1, M_COPY_2, M_KEY)

                        MyLog(ModuleType.REG_ITEM, ActionType.SAVE, CLS.ID)
                        Loading_Message(MSG_TYPE.INFORM, MSG_KEY.SAVE, {"item", CLS.ID})
                    Else
                        'Update
                        UpdateTable("ame_mt_ite", {"var_id", "=", CLS.ID},
                                    "var_id", CLS.ID,
                                    "var_type", "Fixed Asset",
                                    "var_name", T_NAME_EN.Text.Trim,
                                    "var_name_other", T_NAME_KH.Text.Trim,
                                    "var_groupid", T_ITE_GRO.Text.Trim,
                                    "var_uomid", T_UOM.Text.Trim,
                                    "var_venid", T_VEN.Text.Trim,
                                    "var_itemcode", T_ITEM_CODE.Text.Trim,
                                    "var_barcode", T_BARCODE.Text.Trim,
                                    "var_desc", T_DESC.Text.Trim,
                                    "var_desc_pur", T_DESC_PUR.Text.Trim,
                                    "var_desc_sal", T_DESC_SAL.Text.Trim,
                                    "dou_order_pt", ToDouble(T_ORDER_PT.Text.Trim, P_DEC_QTY),
                                    "dou_order_qty", ToDouble(T_ORDER_QTY.Text.Trim, P_DEC_QTY),
                                    "tin_inactive", If(K_INC.Checked = True, 1, 0),
                                    "tin_vat", If(K_VAT.Checked = True, 1, 0),
                                    "tin_wht", If(K_WHT.Checked = True, 1, 0),
                                    "tin_sct", If(K_SCT.Checked = True, 1, 0),
                                    "var_img", If(NullOK(P_PIC.ImageLocation) = "", "", CLS.ID & System.IO.Path.GetExtension(P_PIC.ImageLocation)),
                                    "var_modify", UID,
                                    "dat_modify", Now)

                        Insert_Detail(CLS.ID)

                        MyLog(ModuleType.REG_ITEM, ActionType.EDIT, CLS.ID)
                        Loading_Message(MSG_TYPE.INFORM, MSG_KEY.MODIFY, {"item", CLS.ID})
                    End If

                    ' Optional fields on TP9 are saved under the ID after either path, so they
                    ' follow the header write.
                    SaveOptionField(TP9, FIELD_FORM.REG_ITEM, CLS.ID)

                    ' The image root comes from the first cell of the IMG_PATH config row;
                    ' COALESCE turns a null name into an empty string.
                    CLS.FPIC_MT = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
                    ' Because the operator is And, both conditions are always evaluated. Files are
                    ' copied only when the root folder exists and UploadFile is True.
                    If DirectoryExists(CLS.FPIC_MT) = True And UploadFile = True Then
                        '___________________MAIN PICTURE_______________________
                        Dim ImgUpload As New SAVEFIELD.UPLOADFILE_IMG
                        ImgUpload.CLS = CLS
                        StagingDir = Application.StartupPath & "\File\IMG\MT_ITE"
                        ImgUpload.FPIC_ = CLS.FPIC_MT
                        ' ImgUpload.CLS refers to the same SAVEFIELD object, so extending FPIC_MT
                        ' here is seen by the upload callbacks. FPIC_ keeps the bare root.
                        CLS.FPIC_MT = CLS.FPIC_MT & "\MT_ITE"
                        If DirectoryExists(StagingDir) = True Then
                            If Not DirectoryExists(CLS.FPIC_MT) Then
                                My.Computer.FileSystem.CreateDirectory(CLS.FPIC_MT)
                            End If
                            ' The target folder is created before this copy, and the thumb folder
                            ' before the thumbnail pass; each file in the staging folder is handed
                            ' to each callback once.
                            My.Computer.FileSystem.GetFiles(StagingDir).ToList.ForEach(AddressOf ImgUpload.SAVE_FILE_RUN)
                            If Not DirectoryExists(CLS.FPIC_MT & "\thumb") Then
                                My.Computer.FileSystem.CreateDirectory(CLS.FPIC_MT & "\thumb")
                            End If
                            My.Computer.FileSystem.GetFiles(StagingDir).ToList.ForEach(AddressOf ImgUpload.SAVE_THUMB_RUN)
                        End If
                    End If
                    ' Setting DialogResult on a form shown modally closes it and tells the caller
                    ' the record was saved.
                    If Modal = True Then DialogResult = System.Windows.Forms.DialogResult.Yes
                Catch ex As Exception
                    ' Save errors are caught here, so the outer catch never sees them.
                    Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, {ex.Message})
                End Try

            ElseIf sender Is M_DELETE Then
                If MyPermission(FrmRep.NONE, Permission.DELETE, UCase(Name)) = True Then Exit Sub
                ' SysInUsed returning True stops the delete, as does a denied Delete right on the
                ' line before.
                If SysInUsed("MT_ITE", T_ID.Text.Trim) = True Then Exit Sub

                ' Loading_Message returns True only when the user confirms, and nothing is removed
                ' otherwise.
                If Loading_Message(MSG_TYPE.DELETE, MSG_KEY.DELETE, {"item", T_ID.Text.Trim}) = True Then

                    ' The header row and every child table are deleted by var_id, so no detail,
                    ' price or history rows remain for this ID.
                    DeleteTable("ame_mt_ite", "var_id", "=", T_ID.Text.Trim)

                    DeleteTable("ame_mt_ite_uom", "var_id", "=", T_ID.Text.Trim)
                    DeleteTable("ame_mt_ite_ass", "var_id", "=", T_ID.Text.Trim)
                    DeleteTable("ame_mt_ite_pri", "var_id", "=", T_ID.Text.Trim)
                    DeleteTable("ame_mt_ite_pri_his", "var_id", "=", T_ID.Text.Trim)

                    Dim AccTypes As String() = {"IC", "FA_ACCU_DEPRE", "FA_DEPRE_EXP"}
                    ' Account setup rows are matched by var_groupid equal to the item ID, and only
                    ' the three listed types are removed.
                    DeleteTable("ame_mt_acc_set", "var_groupid", "=", T_ID.Text.Trim, "AND", "var_type", "IN", AccTypes)

                    DeleteOptionFieldValue(FIELD_FORM.REG_ITEM, T_ID.Text.Trim)

                    '____________________INFO PICTURE_____________
                    Dim StagingDir, ImgPath As String
                    ImgPath = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
                    If DirectoryExists(ImgPath & "\MT_ITE\" & T_ID.Text.Trim) Then
                        ' The item's own image folder under the configured root is removed with
                        ' everything inside it.
                        My.Computer.FileSystem.DeleteDirectory(ImgPath & "\MT_ITE\" & T_ID.Text.Trim, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If

                    StagingDir = Application.StartupPath & "\File\IMG\MT_ITE"
                    If DirectoryExists(StagingDir) Then
                        ' The whole staging folder is removed, not just files for this item.
                        My.Computer.FileSystem.DeleteDirectory(StagingDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If

                    MyLog(ModuleType.REG_ITEM, ActionType.DELETE, T_ID.Text.Trim)
                    Loading_Message(MSG_TYPE.INFORM, MSG_KEY.DELETE, {"item", T_ID.Text.Trim})

                    ' Clicking New afterwards leaves the form blank in insert mode instead of
                    ' showing the deleted ID.
                    M_NEW.PerformClick()
                End If

            ElseIf sender Is M_COPY_1 Then
                'Copy AS Template
                Click_Copy_To()

            ElseIf sender Is M_COPY_2 Then
                'Copy FROM Template
                Click_Copy_From()

            ElseIf sender Is M_KEY Then
                ' The key-change dialog receives the table name and column through Param, and the
                ' current ID as the old key.
                Dim FORM As New MT.MT_CHA_KEY
                With FORM
                    .Text = "Change Key of Item"
                    .L_OLD_ID.Text = "Old Item ID"
                    .L_NEW_ID.Text = "New Item ID"
                    .T_OLD_ID.Text = T_ID.Text.Trim
                    .Param.Add("ame_mt_ite")
                    .Param.Add("var_itemid")

                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        MyLog(ModuleType.REG_ITEM, ActionType.CHANGE_KEY, .T_OLD_ID.Text.Trim & " to " & .T_NEW_ID.Text.Trim)
                        ' After a confirmed change, the index is looked up again by the new ID in
                        ' "ame_mt_ite_fa", then B_N is clicked.
                        ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = INDEX_NUM("ame_mt_ite_fa", .T_NEW_ID.Text.Trim, "")
                        B_N.PerformClick()
                    End If
                End With

            ElseIf sender Is M_ATTACH Then
                ' The upload dialog gets the "MT_ITE" folder and the item ID; after it closes,
                ' MyAttachFile updates M_ATTACH from the same sub-path.
                Dim FORM As New MT.MT_UPLOAD
                With FORM
                    .Param.Add("MT_ITE")
                    .Param.Add(T_ID.Text.Trim)

                    .ShowDialog()

                    MyAttachFile("MT_ITE\" & T_ID.Text.Trim, "", M_ATTACH)
                End With

            ElseIf sender Is M_IMPORT Then

                ' Import and export each require their own right, checked the same way as Save.
                If MyPermission(FrmRep.NONE, Permission.IMPORT, UCase(Name)) = True Then Exit Sub

                Dim IMP As New IE.SYS_IE(IE.SYS_IE.IMP_EXP.IMPORT, IE.SYS_IE.FORM_NAME.ITEM_FA, "asset")
                With IMP
                    .Text = "Asset"
                    .ShowDialog()
                End With

            ElseIf sender Is M_EXPORT Then

                If MyPermission(FrmRep.NONE, Permission.EXPORT, UCase(Name)) = True Then Exit Sub

                Dim EXP As New IE.SYS_IE(IE.SYS_IE.IMP_EXP.EXPORT, IE.SYS_IE.FORM_NAME.ITEM_FA, "asset")
                With EXP
                    .Text = "Asset"
                    .ShowDialog()
                End With
            ElseIf sender Is MS_CLOSE Then
                Close()
            End If
        Catch ex As Exception
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, {ex.Message})
        End Try
    End Sub

    Public Sub Temp_GridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' RowIndex or ColumnIndex -1 means a header cell, so header double-clicks are ignored.
        If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then DoubleClick_KeyPress(sender)
    End Sub
    Public Sub Temp_GridView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            ' Enter does the same thing as a double-click on a cell.
            Case Keys.Enter, Keys.Return
                DoubleClick_KeyPress(sender)
        End Select
    End Sub
    Public Sub Temp_Form_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs)

        ' CTRL records which lookup was opened, and focus goes back to that field. T_ASSET maps to
        ' T_IC, and anything else focuses the first control on the selected tab as a
        ' CustomDataGridView.
        Select Case CTRL
            Case CTRL_KEYPRESS.T_ID
                T_ID.Focus()
            Case CTRL_KEYPRESS.T_ITE_GRO
                T_ITE_GRO.Focus()
            Case CTRL_KEYPRESS.T_UOM
                T_UOM.Focus()
            Case CTRL_KEYPRESS.T_VEN
                T_VEN.Focus()
            Case CTRL_KEYPRESS.T_ASSET
                T_IC.Focus()
            Case CTRL_KEYPRESS.T_AD
                T_AD.Focus()
            Case CTRL_KEYPRESS.T_DE
                T_DE.Focus()
            Case CTRL_KEYPRESS.T_LOC
                T_LOC.Focus()
            Case Else
                With TryCast(TC.SelectedTab.Controls(0), CustomClass.CustomDataGridView)
                    .Focus()
                    .Select()
                End With
        End Select
    End Sub
#End Region


End Class
