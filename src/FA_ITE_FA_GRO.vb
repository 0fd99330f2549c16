' Maintains fixed-asset groups: one header row per group in ame_mt_ite_gro, up to three linked
' accounts in ame_mt_acc_set, and an optional picture. Browsing goes through the MOVE_ pagination
' helpers, which receive TableName, Field, OrderBy, Ctr and Cond together; MyPagination then loads
' the account links and stages the stored picture in a local folder. M_SAVE.Tag is the shared
' switch between a new record (empty) and an existing one (non-empty). Save validates through
' Permission_Save, inserts or updates the header, rewrites the links through Insert_Detail, and
' then copies the staged picture and a thumbnail under IMG_PATH. Code lookups open either a modal
' DIALOG or an embedded SHOW list; the CTRL field tells the shared list handlers which textbox to
' fill.
Imports CustomClass.CustomModule
Imports CustomClass
Imports CustomClass.DIALOG
Imports IE
Imports IE.SYS_IE
Imports MT
Imports MT.MT_UPLOAD
Imports System.IO
Public Class FA_ITE_FA_GRO

#Region "VARIABLE"

    ''' <summary>
    ''' These three strings describe the query the pagination helpers run: the source table with its
    ''' T1 alias, the column list, and the sort order.
    ''' </summary>
    Dim TableName, Field, OrderBy As String
    ''' <summary>
    ''' A column, operator and value triple that limits paging to rows whose var_type is Fixed
    ''' Asset, so groups of other types are never shown here.
    ''' </summary>
    Dim Cond() As Object
    ''' <summary>
    ''' Controls in the same order as the nine columns in Field, so column n pairs with control n.
    ''' T_PIC sits in slot seven and receives the stored var_img file name.
    ''' </summary>
    Dim Ctr() As Control
    ''' <summary>
    ''' Two adapters created in New. Only index 1, the ame_mt_acc_set adapter, is written through,
    ''' in Insert_Detail.
    ''' </summary>
    Dim Da() As MySql.Data.MySqlClient.MySqlDataAdapter
    ''' <summary>
    ''' Holds the adapters' tables. Insert_Detail fills the rows of Tables(1) by position, so its
    ''' column order must match the values passed to Rows.Add.
    ''' </summary>
    Dim Ds As DataSet
    ''' <summary>
    ''' Set when Enter opens the lookup list, so that the Leave handler fired as focus moves into
    ''' the list skips its lookup once instead of blanking the field.
    ''' </summary>
    Dim IsEnter As Boolean = False
    ''' <summary>
    ''' Identifies which textbox opened the embedded lookup list.
    ''' </summary>
    Public Enum CTRL_KEYPRESS
        T_IC
        T_ID
        T_AD
        T_DE
    End Enum
    ''' <summary>
    ''' Written in TextBox_KeyPress and read by DoubleClick_KeyPress and Temp_Form_Closing, so only
    ''' one list should be open at a time.
    ''' </summary>
    Dim CTRL As CTRL_KEYPRESS


    ''' <summary>
    ''' True while a picture file is staged in the local MT_ITE_GRO folder. Save copies files to
    ''' IMG_PATH only when this flag is set and the folder exists.
    ''' </summary>
    Dim UploadFile As Boolean
    ''' <summary>
    ''' An off-screen textbox that exists only as a slot in Ctr. Pagination writes var_img into it,
    ''' and MyPagination reads it to find the stored picture.
    ''' </summary>
    Private WithEvents T_PIC As New TextBox

#End Region

#Region "FORM"

    ''' <summary>
    ''' The adapters are built first, then the prefix combo is filled, and the paging settings are
    ''' assigned last. No record is loaded until a pagination or lookup action runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ''GET DATABASE
        Da = MySqlDataAdapter({"ame_mt_ite_gro", "ame_mt_acc_set"}, "MT_ITE_GRO", {"var_id = @var_id", "var_type = @var_type AND var_groupid = @var_groupid AND var_subgroupid = @var_subgroupid"}, Ds)
        Prefix()
        TableName = "ame_mt_ite_gro T1"
        OrderBy = "T1.var_id"
        ' Every column is wrapped in COALESCE so that nulls reach the controls as empty text or 0
        ' rather than DBNull.
        Field = "COALESCE(T1.var_id,''),COALESCE(T1.var_name,''),COALESCE(T1.int_sort,0),COALESCE(T1.var_desc,''),COALESCE(T1.tin_inactive,0),COALESCE(T1.tin_pos,0),COALESCE(T1.var_img,0), COALESCE(T1.var_prefix, ''),COALESCE(T1.tin_addon,0)"
        Ctr = New Control() {T_ID, T_NAME, T_SORT, T_DESC, K_INA, K_POS, T_PIC, C_PREFIX, K_ADD_ON}
        Cond = New Object() {"T1.var_type", "=", "Fixed Asset"}
    End Sub

    ''' <summary>
    ''' The prefix list is reloaded each time the combo is clicked, so formats added elsewhere while
    ''' this form is open appear without reopening it.
    ''' </summary>
    Sub Prefix_MouseDown(sender As Object, e As MouseEventArgs) Handles C_PREFIX.MouseDown
        Prefix_Refresh(TryCast(sender, ComboBox))
    End Sub
    ''' <summary>
    ''' Fills the prefix combo with the rows of type MT-ITE and selects the default for the current
    ''' UID. If no row has that type, CopyToDataTable throws.
    ''' </summary>
    Sub Prefix()
        Dim Prefixes = GetProcedure("AME_PRO_SYS_PREFIX_CUSTOM").Tables(0)
        C_PREFIX.DataSource = (From r In Prefixes Where r("Type") = "MT-ITE").CopyToDataTable
        C_PREFIX.DisplayMember = "Format"
        C_PREFIX.ValueMember = "Module Id"
        C_PREFIX.SelectedValue = GetFunction("AME_FUN_PREFIX_CUSTOM_DEF", "P1", UID, "P2", "MT-ITE")
    End Sub
    ''' <summary>
    ''' Reassigning DataSource resets the selection, so the typed text is saved first and restored
    ''' afterwards, and the text is then selected to allow quick overwriting.
    ''' </summary>
    Sub Prefix_Refresh(Cmb As ComboBox)
        Dim Prefixes = GetProcedure("AME_PRO_SYS_PREFIX_CUSTOM").Tables(0)
        Dim CurText As String = Cmb.Text.Trim
        Cmb.DataSource = (From r In Prefixes Where r("Type") = "MT-ITE").CopyToDataTable
        Cmb.DisplayMember = "Format"
        Cmb.ValueMember = "Module Id"
        Cmb.Text = CurText
        Cmb.SelectAll()
    End Sub

#End Region

#Region "MENU"

    ''' <summary>
    ''' A picture is staged locally as "1" plus its extension, and the staging folder is emptied
    ''' first (unless the picture comes from it) so it holds one file at most. The configured
    ''' IMG_PATH directory must exist even though the file is not copied there until Save.
    ''' </summary>
    Sub MyAttachCTMS_Click(sender As Object, e As EventArgs) Handles CTMS_ATTACH.Click

        ' Reads the first column of the first row of the IMG_PATH config entry. The check that
        ' follows only confirms that the folder exists before letting the user pick a file.
        Dim DIR As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
        If DirectoryExists(DIR) Then
            Dim Dlg As New OpenFileDialog
            Dlg.Filter = "(Image Files)|*.jpg;*.jpeg;*.jpe;*.png;*.bmp;*.gif;*.ico|JPEG |*.jpg;*.jpeg;*.jpe|PNG |*.png|BMP |*.bmp|GIF |*.gif|ICO |*.ico"
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' GetFullPath normalises the staging path so the string comparisons with
                ' GetDirectoryName below match reliably.
                Dim Dir_Img As String = Path.GetFullPath(Application.StartupPath & "\File\IMG\MT_ITE_GRO")
                ' The staging folder is wiped only when the chosen file lives outside it. Wiping
                ' it when the file comes from inside would delete the file being chosen.
                If DirectoryExists(Dir_Img) AndAlso Path.GetDirectoryName(Dlg.FileName) <> Dir_Img Then My.Computer.FileSystem.DeleteDirectory(Dir_Img, FileIO.DeleteDirectoryOption.DeleteAllContents)
                My.Computer.FileSystem.CreateDirectory(Dir_Img)
                ' A copy is needed only for an outside file; either way the picture box points at
                ' "1" plus the extension, for example 1.png.
                If Path.GetDirectoryName(Dlg.FileName) <> Dir_Img Then
                    Dir_Img = Dir_Img & "\1" & Path.GetExtension(Dlg.FileName)
                    My.Computer.FileSystem.CopyFile(Dlg.FileName, Dir_Img, True)
                Else
                    Dir_Img = Dir_Img & "\1" & Path.GetExtension(Dlg.FileName)
                End If
                ' The target PictureBox is taken from the context menu's SourceControl, so this
                ' handler expects the menu to have been opened over a PictureBox.
                Dim Pic As PictureBox = DirectCast(DirectCast(DirectCast(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, PictureBox)
                Pic.ImageLocation = Dir_Img
                UploadFile = True
            End If
            Dlg.Dispose()
        Else
            MsgBox("Directory not found.", MsgBoxStyle.Exclamation, AppMsg)
        End If
    End Sub

    ''' <summary>
    ''' Opens the staged picture with its associated program. If the file has disappeared, the box
    ''' is cleared instead, and any error from Process.Start is ignored.
    ''' </summary>
    Sub MyAttachPic_Click(sender As Object, e As EventArgs) Handles P_PIC.Click, CTMS_OPEN.Click
        Try
            If FileExists(P_PIC.ImageLocation) Then
                Process.Start(P_PIC.ImageLocation, False)
            Else
                P_PIC.ImageLocation = Nothing
                P_PIC.Image = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the picture and staging folder and resets UploadFile so Save copies nothing. Because
    ''' ImageLocation becomes Nothing, the next Save also writes an empty var_img.
    ''' </summary>
    Sub MyRemove_Click(sender As Object, e As EventArgs) Handles CTMS_REMOVE.Click
        Dim Pic As PictureBox = DirectCast(DirectCast(DirectCast(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, PictureBox)
        Dim Dir_Img As String = Application.StartupPath & "\File\IMG\MT_ITE_GRO"
        If DirectoryExists(Dir_Img) Then My.Computer.FileSystem.DeleteDirectory(Dir_Img, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Pic.ImageLocation = Nothing
        Pic.Image = Nothing
        UploadFile = False
    End Sub

    ''' <summary>
    ''' Returns True to block the save, placing focus on the first field that failed. Checks run in
    ''' order: code present, code unique (new records only), name present, name duplicate prompt,
    ''' then each filled account code.
    ''' </summary>
    Function Permission_Save() As Boolean
        If T_ID.Text.Trim = "" Then
            Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_NULL)
            T_ID.Focus()
            Return True
        End If
        ' An empty Tag means a new record, so only then must the code not already exist.
        If M_SAVE.Tag = "" Then
            If Exist("ame_mt_ite_gro", "var_id", {"var_id", "=", T_ID.Text.Trim}, {"asset group code", T_ID.Text.Trim}, True) Then
                T_ID.Focus()
                Return True
            End If
        End If
        If T_NAME.Text.Trim = "" Then
            Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_NULL)
            T_NAME.Focus()
            Return True
        End If
        ' The name check excludes the record's own code. Saving group B under a name group A
        ' already uses prompts Yes/No, defaulting to No, whereas re-saving A with its own name
        ' does not.
        If Exist("ame_mt_ite_gro", "var_id", {"var_name", "=", T_NAME.Text.Trim, "AND", "var_id", "<>", T_ID.Text.Trim}, {"asset group name", T_NAME.Text.Trim}, False) Then
            If MsgBox("The asset group name: '" & T_NAME.Text.Trim & "' is already existed." & vbCrLf & "Do you want to continue to save this name?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + vbDefaultButton2, AppMsg) = MsgBoxResult.No Then
                T_NAME.Focus()
                Return True
            End If
        End If

        ' Each filled account code must exist in ame_mt_acc with tin_inactive equal to 0. Blank
        ' account fields are allowed and skip the check.
        If T_IC.Text.Trim <> "" Then
            If InvalidTextBoxDatabase(T_IC, {L_IC.Text.Trim}, "ame_mt_acc", "var_id", {"var_id", "=", T_IC.Text.Trim, "AND", "tin_inactive", "=", 0}) Then Return True
        End If
        If T_AD.Text.Trim <> "" Then
            If InvalidTextBoxDatabase(T_AD, {L_AD.Text.Trim}, "ame_mt_acc", "var_id", {"var_id", "=", T_AD.Text.Trim, "AND", "tin_inactive", "=", 0}) Then Return True
        End If
        If T_DE.Text.Trim <> "" Then
            If InvalidTextBoxDatabase(T_DE, {L_DE.Text.Trim}, "ame_mt_acc", "var_id", {"var_id", "=", T_DE.Text.Trim, "AND", "tin_inactive", "=", 0}) Then Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Replaces the group's account links by deleting and then inserting them. The local table is
    ''' cleared so that Update sends only the newly added rows, which the command builder turns into
    ''' INSERTs. A blank account field adds no row, so clearing a field removes that link.
    ''' </summary>
    Sub Insert_Detail(Num As String)
        Dim CB As MySql.Data.MySqlClient.MySqlCommandBuilder
        ' Only the three link types this form manages are deleted, so other ame_mt_acc_set rows
        ' for the same group are kept.
        DeleteTable("ame_mt_acc_set", {"var_groupid", "=", Num, "AND", "var_type", "IN", New String() {"IC-GRO", "FA_ACCU_DEPRE-GRO", "FA_DEPRE_EXP-GRO"}})
        Ds.Tables(1).Rows.Clear()
        If T_IC.Text.Trim <> "" Then Ds.Tables(1).Rows.Add("IC-GRO", Num, "NA", T_IC.Text.Trim)
        If T_AD.Text.Trim <> "" Then Ds.Tables(1).Rows.Add("FA_ACCU_DEPRE-GRO", Num, "NA", T_AD.Text.Trim)
        If T_DE.Text.Trim <> "" Then Ds.Tables(1).Rows.Add("FA_DEPRE_EXP-GRO", Num, "NA", T_DE.Text.Trim)
        ' The command builder must exist before Update so that the adapter has an insert command
        ' to use for the Added rows.
        CB = New MySql.Data.MySqlClient.MySqlCommandBuilder(Me.Da(1))
        Da(1).Update(Ds.Tables(1))
    End Sub

    Sub MENU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_NEW.Click, M_SAVE.Click, M_DELETE.Click, M_DUP.Click, M_IMPORT.Click, M_EXPORT.Click, M_CLOSE.Click, M_ATTACH.Click
        If sender Is M_NEW Then
            ' New: clears the fields, disables Delete, Attach and Duplicate, and marks the form as
            ' unsaved with an empty Tag.
            ClearCtrl(New Control() {T_ID, T_NAME, T_DESC, T_IC, T_IC_NAME, K_INA, K_POS, T_SORT, K_ADD_ON, T_AD, T_AD_NAME, T_DE, T_DE_NAME}, True)
            EnableCtrl(False, M_DELETE, M_ATTACH, M_DUP)
            EnableCtrl(True, M_SAVE)
            Prefix()
            M_SAVE.Tag = ""
            M_ATTACH.Image = Nothing
            ARR_INDEX(OFFSET.MT_ITE_GRO) = -1
            T_ID.Focus()
            ' Prefills the IC account from the general settings. Only rows whose Type is IC are
            ' used, taking column 1 as the code and column 2 as the name.
            Dim GenSet = GetProcedure("AME_PRO_LOAD_MT_GEN_SET")
            GenSet.Tables(0).Rows.Cast(Of DataRow).ToList.ForEach(Sub(r)
                                                                    Select Case r("Type")
                                                                        Case "IC"
                                                                            T_IC.Text = r(1)
                                                                            T_IC_NAME.Text = r(2)
                                                                    End Select
                                                                End Sub)
            UploadFile = False
            P_PIC.ImageLocation = Nothing
            P_PIC.Image = Nothing
        ElseIf sender Is M_SAVE Then
            Try
                ' A True result from MyPermission means the action is refused. New records need
                ' SAVE rights and existing ones need EDIT rights.
                If M_SAVE.Tag = "" Then
                    If MyPermission(FrmRep.FA, Permission.SAVE, UCase(Name)) Then Exit Sub
                Else
                    If MyPermission(FrmRep.FA, Permission.EDIT, UCase(Name)) Then Exit Sub
                End If
                If Permission_Save() Then
                    Exit Sub
                End If
                If M_SAVE.Tag = "" Then
                    If Exist("ame_mt_ite_gro", "var_id", {"var_id", "=", T_ID.Text.Trim}, {"asset group code", T_ID.Text.Trim}) Then
                        T_ID.Focus()
                    End If
                    ' var_img stores the group code plus the staged picture's extension. For
                    ' example, code FURN with staged 1.jpg gives FURN.jpg, the same name the copy
                    ' step below writes.
                    InsertTable("ame_mt_ite_gro", "var_id", T_ID.Text.Trim, "var_type", "Fixed Asset", "var_name", T_NAME.Text.Trim, "var_desc", T_DESC.Text.Trim, "tin_inactive", If(K_INA.Checked, 1, 0), "tin_pos", If(K_POS.Checked, 1, 0), "int_sort", ToDouble(T_SORT.Text.Trim), "var_img", If(NullOK(P_PIC.ImageLocation) = "", "", T_ID.Text.Trim & Path.GetExtension(P_PIC.ImageLocation)), "var_prefix", C_PREFIX.SelectedValue, "tin_addon", If(K_ADD_ON.Checked, 1, 0))
                    Insert_Detail(T_ID.Text.Trim)
                    ' Once inserted, the Tag turns non-empty, so the next Save updates this record
                    ' instead of inserting it again.
                    M_SAVE.Tag = "SAVE"

                    EnableCtrl(True, M_DELETE, M_ATTACH, M_DUP)
                    MyLog(ModuleType.MT_ITE_GRO, ActionType.INSERT, T_ID.Text.Trim)
                    Loading_Message(MSG_TYPE.MSG_INFO, MSG_KEY.INFO_SAVE, "asset group", T_ID.Text.Trim)
                Else
                    ' The update matches on the code currently in T_ID and rewrites every header
                    ' column, including the image name and prefix.
                    UpdateTable("ame_mt_ite_gro", {"var_id", "=", T_ID.Text.Trim}, "var_id", T_ID.Text.Trim, "var_type", "Fixed Asset", "var_name", T_NAME.Text.Trim, "var_desc", T_DESC.Text.Trim, "tin_inactive", If(K_INA.Checked, 1, 0), "tin_pos", If(K_POS.Checked, 1, 0), "int_sort", ToDouble(T_SORT.Text.Trim), "var_img", If(NullOK(P_PIC.ImageLocation) = "", "", T_ID.Text.Trim & Path.GetExtension(P_PIC.ImageLocation)), "var_prefix", C_PREFIX.SelectedValue, "tin_addon", If(K_ADD_ON.Checked, 1, 0))
                    Insert_Detail(T_ID.Text.Trim)

                    MyLog(ModuleType.MT_ITE_GRO, ActionType.UPDATE, T_ID.Text.Trim)
                    Loading_Message(MSG_TYPE.MSG_INFO, MSG_KEY.INFO_EDIT, "asset group", T_ID.Text.Trim)
                End If
                ' The picture is copied only after the database writes. An error here is reported
                ' by the Catch block, but the rows are already saved.
                Dim DEST_DIR As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", , {"var_id", "=", "IMG_PATH"})(0)(0)
                If DirectoryExists(DEST_DIR) And UploadFile Then
                    Dim DIR_Img As String = Application.StartupPath & "\File\IMG\MT_ITE_GRO"
                    Dim DIR_ROOT = DEST_DIR
                    DEST_DIR &= "\MT_ITE_GRO"
                    If DirectoryExists(DIR_Img) Then
                        If Not DirectoryExists(DEST_DIR) Then My.Computer.FileSystem.CreateDirectory(DEST_DIR)
                        ' Each staged file is copied as code plus extension into
                        ' IMG_PATH\MT_ITE_GRO, overwriting any earlier picture with the same name.
                        My.Computer.FileSystem.GetFiles(DIR_Img).ToList.ForEach(Sub(p) My.Computer.FileSystem.CopyFile(p, DEST_DIR & "\" & T_ID.Text.Trim & Path.GetExtension(p), True))
                        If Not DirectoryExists(String.Concat(DEST_DIR, "\thumb")) Then My.Computer.FileSystem.CreateDirectory(String.Concat(DEST_DIR, "\thumb"))
                        ' ResizeImage writes a same-named copy into the thumb subfolder and is
                        ' given the watermark image from the IMG_PATH root.
                        My.Computer.FileSystem.GetFiles(DIR_Img).ToList.ForEach(Sub(p) ResizeImage(p, String.Concat(DEST_DIR, "\thumb\", T_ID.Text.Trim, Path.GetExtension(p)), 500, DIR_ROOT & "\MimetixWaterMark.png"))
                    End If
                End If
            Catch ex As Exception
                Loading_Message(MSG_TYPE.MSG_ERRO, MSG_KEY.ERRO_DEFINE, ex.Message)
            End Try
        ElseIf sender Is M_DUP Then
            ' Duplicate keeps every field, the account links and the staged picture, appends _Copy
            ' to the code (FURN becomes FURN_Copy), and switches the form to new-record mode.
            If MyPermission(FrmRep.FA, Permission.SAVE, UCase(Name)) Then Exit Sub
            EnableCtrl(False, M_DELETE, M_ATTACH, M_DUP)
            EnableCtrl(True, M_SAVE)
            M_SAVE.Tag = ""
            T_ID.Text &= "_Copy"
            ARR_INDEX(OFFSET.MT_ITE_GRO) = -1
            T_ID.Focus()
        ElseIf sender Is M_ATTACH Then
            ' MT_UPLOAD receives the module folder name and the group code. MyAttachFile is called
            ' with the same folder key once the dialog closes.
            Dim Child As New MT_UPLOAD
            With Child
                .Param.Add("MT_ITE_GRO")
                .Param.Add(T_ID.Text.Trim)
                .ShowDialog()
            End With
            MyAttachFile("MT_ITE_GRO\" & T_ID.Text.Trim, , M_ATTACH)
            Child = Nothing
        ElseIf sender Is M_DELETE Then
            ' Delete is refused when the user lacks rights or SysInUsed reports the code is in
            ' use. After confirmation, the header and the three link types are removed and the
            ' form is reset through M_NEW.
            If MyPermission(FrmRep.FA, Permission.Delete, UCase(Name)) Then Exit Sub
            Dim ID = T_ID.Text.Trim
            If SysInUsed("MT_ITE_GRO", ID) Then Exit Sub
            If Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_DEL, "asset group", ID) Then
                DeleteTable("ame_mt_ite_gro", {"var_id", "=", ID})
                DeleteTable("ame_mt_acc_set", {"var_groupid", "=", T_ID.Text.Trim, "AND", "var_type", "IN", New String() {"IC-GRO", "FA_ACCU_DEPRE-GRO", "FA_DEPRE_EXP-GRO"}})
                MyLog(ModuleType.MT_ITE_GRO, ActionType.DELETE, ID)
                Loading_Message(MSG_TYPE.MSG_INFO, MSG_KEY.INFO_DEL, "asset group", ID)
                M_NEW.PerformClick()
            End If
        ElseIf sender Is M_IMPORT Then
            If MyPermission(FrmRep.FA, Permission.IMPORT, UCase(Name)) Then Exit Sub
            ' Import and export share the SYS_IE dialog, differing only in mode, and each is gated
            ' by its own permission.
            Dim Dia As New SYS_IE(SYS_IE.IMP_EXP.Import, FORM_NAME.MT_ITE_GRO, "asset group")
            Dia.Text = "Asset Group"
            Dia.ShowDialog()
        ElseIf sender Is M_EXPORT Then
            If MyPermission(FrmRep.FA, Permission.EXPORT, UCase(Name)) Then Exit Sub
            Dim Dia As New SYS_IE(SYS_IE.IMP_EXP.Export, FORM_NAME.MT_ITE_GRO, "asset group")
            Dia.Text = "Asset Group"
            Dia.ShowDialog()
        ElseIf sender Is M_CLOSE Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on form load and passes the form to MyIcon and the MAIN menu strip to
    ''' MyOverFlowMenuStrip.
    ''' </summary>
    Sub MT_ITE_GRO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        MyIcon(Me)
        MyOverFlowMenuStrip(MAIN)
    End Sub

#End Region

#Region "KEY PRESS"

    ''' <summary>
    ''' Browse buttons open a modal DIALOG. Account lookups pass the typed code and TRUE, while the
    ''' group lookup passes FALSE. From the selected row, cell 0 is the code and cell 1 the name.
    ''' </summary>
    Sub Button_Click(sender As Object, e As EventArgs) Handles B_IC.Click, B_DE.Click, B_ID.Click, B_AD.Click
        Try
            If sender Is B_IC Then
                Dim Dia As New DIALOG
                With Dia
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_IC.Text.Trim)
                    .Pro_Param.Add("TRUE") 'ACTIVE
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        With .dgv.SelectedRows(0)
                            T_IC.Text = .Cells(0).Value
                            T_IC_NAME.Text = .Cells(1).Value
                        End With
                    End If
                    .Dispose()
                End With
            ElseIf sender Is B_AD Then
                Dim Dia As New DIALOG
                With Dia
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_AD.Text.Trim)
                    .Pro_Param.Add("TRUE") 'ACTIVE
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        With .dgv.SelectedRows(0)
                            T_AD.Text = .Cells(0).Value
                            T_AD_NAME.Text = .Cells(1).Value
                        End With
                    End If
                    .Dispose()
                End With
            ElseIf sender Is B_DE Then
                Dim Dia As New DIALOG
                With Dia
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                    .Pro_Param.Add(T_DE.Text.Trim)
                    .Pro_Param.Add("TRUE") 'ACTIVE
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        With .dgv.SelectedRows(0)
                            T_DE.Text = .Cells(0).Value
                            T_DE_NAME.Text = .Cells(1).Value
                        End With
                    End If
                    .Dispose()
                End With
            ElseIf sender Is B_ID Then
                Dim Dia As New DIALOG
                With Dia
                    .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_GRO_FA"
                    .Pro_Param.Add(T_ID.Text.Trim)
                    .Pro_Param.Add("FALSE")
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        With .dgv.SelectedRows(0)
                            ' Picking a group does not fill the fields directly: the code is
                            ' converted into a paging position, and clicking Next loads that
                            ' record through the normal pagination path.
                            ARR_INDEX(OFFSET.MT_ITE_GRO) = INDEX_NUM("ame_mt_ite_gro_fa", .Cells(0).Value, "")
                            B_N.PerformClick()
                        End With
                    End If
                    .Dispose()
                End With
            End If

        Catch ex As Exception
            Loading_Message(MSG_TYPE.MSG_ERRO, MSG_KEY.ERRO_DEFINE, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, a SHOW list is embedded in the form just below the textbox instead of opening a
    ''' modal dialog. If it returns no rows it closes with a warning; if it returns exactly one row,
    ''' that row is applied immediately.
    ''' </summary>
    Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles T_ID.KeyPress, T_IC.KeyPress, T_DE.KeyPress, T_AD.KeyPress
        Try
            If e.KeyChar = Chr(Keys.Enter) Then
                ' Set before focus moves into the list so that the Leave handler does not clear
                ' the partly typed code.
                IsEnter = True
                Dim ListForm As New SHOW
                With ListForm
                    .TopLevel = False
                    .Pro_TextBox = sender
                    .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    ' T_ID sits directly on the form, while the account boxes sit inside GB, so
                    ' their position is offset by GB. For example, T_IC at Left 100 and Bottom 40
                    ' inside GB at (10, 200) places the list at (110, 239).
                    .Location = New Point(If(sender Is T_ID, 0, GB.Left) + sender.Left, If(sender Is T_ID, 0, GB.Top) + sender.Bottom - 1)
                    .Width = GB.Right - sender.Left - GB.Left
                    Dim Grid As CustomDataGridView = TryCast(.Controls("dgv"), CustomDataGridView)
                    ' Each Enter creates a new SHOW instance, so these handlers are attached to
                    ' that instance's grid and form only.
                    AddHandler .FormClosing, AddressOf Temp_Form_Closing
                    AddHandler Grid.CellDoubleClick, AddressOf Temp_GridView_CellDoubleClick
                    AddHandler Grid.KeyDown, AddressOf Temp_GridView_KeyDown
                    If sender Is T_IC Then
                        CTRL = CTRL_KEYPRESS.T_IC
                        .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                        .Pro_Param.Add(T_IC.Text.Trim)
                        .Pro_Param.Add("TRUE")
                    ElseIf sender Is T_AD Then
                        CTRL = CTRL_KEYPRESS.T_AD
                        .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                        .Pro_Param.Add(T_AD.Text.Trim)
                        .Pro_Param.Add("TRUE")
                    ElseIf sender Is T_DE Then
                        CTRL = CTRL_KEYPRESS.T_DE
                        .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ACC"
                        .Pro_Param.Add(T_DE.Text.Trim)
                        .Pro_Param.Add("TRUE")
                    ElseIf sender Is T_ID Then
                        CTRL = CTRL_KEYPRESS.T_ID
                        .Pro_ProcedureName = "AME_PRO_DIALOG_MT_ITE_GRO_FA"
                        .Pro_Param.Add(T_ID.Text.Trim)
                        .Pro_Param.Add("FALSE")
                    End If
                    Me.Controls.Add(ListForm)
                    .BringToFront()
                    .Show()
                    .DGV.Focus()
                    Select Case .DGV.RowCount
                        Case 0
                            .Close()
                            Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_NOREC)
                        Case 1
                            DoubleClick_KeyPress(Grid)
                    End Select
                End With
            End If
        Catch ex As Exception
            Loading_Message(MSG_TYPE.MSG_ERRO, MSG_KEY.ERRO_DEFINE, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Clicks on header cells, where an index is -1, are ignored.
    ''' </summary>
    Sub Temp_GridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        If Not (e.RowIndex = -1) And Not (e.ColumnIndex = -1) Then
            DoubleClick_KeyPress(sender)
        End If
    End Sub
    Sub Temp_GridView_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                DoubleClick_KeyPress(sender)
        End Select
    End Sub
    ''' <summary>
    ''' Returns focus to the textbox that opened the list, whichever way the list is closed.
    ''' </summary>
    Sub Temp_Form_Closing(sender As Object, e As FormClosingEventArgs)
        Select Case CTRL
            Case CTRL_KEYPRESS.T_IC
                T_IC.Focus()
            Case CTRL_KEYPRESS.T_AD
                T_AD.Focus()
            Case CTRL_KEYPRESS.T_DE
                T_DE.Focus()
            Case CTRL_KEYPRESS.T_ID
                T_ID.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Finds the open list by its control name SHOW and writes the selected row into the fields
    ''' chosen by CTRL. For T_ID it navigates to the record instead. Nothing happens when no row is
    ''' selected.
    ''' </summary>
    Sub DoubleClick_KeyPress(sender As Object)
        Dim ListForm As Form = TryCast(Controls("SHOW"), Form)
        Dim DGV As CustomDataGridView = TryCast(sender, CustomDataGridView)
        If DGV.SelectedRows.Count > 0 Then
            With DGV.SelectedRows(0)
                Select Case CTRL
                    Case CTRL_KEYPRESS.T_IC
                        T_IC.Text = .Cells(0).Value
                        T_IC_NAME.Text = .Cells(1).Value
                    Case CTRL_KEYPRESS.T_AD
                        T_AD.Text = .Cells(0).Value
                        T_AD_NAME.Text = .Cells(1).Value
                    Case CTRL_KEYPRESS.T_DE
                        T_DE.Text = .Cells(0).Value
                        T_DE_NAME.Text = .Cells(1).Value
                    Case CTRL_KEYPRESS.T_ID
                        ARR_INDEX(OFFSET.MT_ITE_GRO) = INDEX_NUM("ame_mt_ite_gro_fa", .Cells(0).Value, "")
                        B_N.PerformClick()
                        ListForm.Close()
                End Select
            End With
            ListForm.Close()
        End If
    End Sub

#End Region

#Region "GRID"

    Dim WithEvents BTN_GRID As Button
    Dim WithEvents TXT_GRID As TextBox
    ''' <summary>
    ''' On leaving an account field, the typed code is looked up. A match replaces it with the
    ''' stored code and fills the name, while no match blanks both, so an unknown code cannot
    ''' remain. Inactive accounts are caught later by Permission_Save.
    ''' </summary>
    Sub T_IC_Leave(sender As Object, e As EventArgs) Handles T_IC.Leave, T_DE.Leave, T_AD.Leave
        If IsEnter Then
            IsEnter = False
            Exit Sub
        End If
        Dim Acc = GetTable("ame_mt_acc", "COALESCE(var_id,'') AS 'var_id',COALESCE(var_name,'') AS 'var_name'", Nothing, {"var_id", "=", sender.Text.Trim}, Nothing, Nothing)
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

#End Region

#Region "PAGINATION"

    ''' <summary>
    ''' All four buttons pass the same query settings and differ only in the MOVE_ helper called.
    ''' MyPagination then fills what Ctr does not cover.
    ''' </summary>
    Sub Pagination_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_F.Click, B_P.Click, B_N.Click, B_L.Click
        Try
            If sender Is B_F Then
                MOVE_F(TableName, Field, OrderBy, OFFSET.MT_ITE_GRO, Ctr, Cond, 0)
            ElseIf sender Is B_P Then
                MOVE_P(TableName, Field, OrderBy, OFFSET.MT_ITE_GRO, Ctr, Cond, 0)
            ElseIf sender Is B_N Then
                MOVE_N(TableName, Field, OrderBy, OFFSET.MT_ITE_GRO, Ctr, Cond, 0)
            Else
                MOVE_L(TableName, Field, OrderBy, OFFSET.MT_ITE_GRO, Ctr, Cond, 0)
            End If
            MyPagination()
        Catch ex As Exception
            Loading_Message(MSG_TYPE.MSG_ERRO, MSG_KEY.ERRO_DEFINE, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs after every record move. A non-empty Tag puts the form into edit mode, and the account
    ''' fields are cleared first so a group without some links does not show the previous record's
    ''' accounts.
    ''' </summary>
    Sub MyPagination()
        M_SAVE.Tag = "Save"
        EnableCtrl(True, M_DELETE, M_ATTACH, M_DUP, M_SAVE)
        ClearCtrl(New Control() {T_IC, T_IC_NAME, T_AD, T_AD_NAME, T_DE, T_DE_NAME}, True)
        ' The LEFT JOIN keeps a link whose account no longer exists, showing its code with an
        ' empty name.
        Dim Links = GetTable("ame_mt_acc_set T1 LEFT JOIN ame_mt_acc T2 ON T1.var_accid = T2.var_id", "COALESCE(T1.var_type,'') AS 'var_type',COALESCE(T1.var_subgroupid,'') AS 'var_subgroupid',COALESCE(T1.var_accid,'') AS 'var_accid', COALESCE(T2.var_name,'') AS 'var_name'", Nothing, {"T1.var_groupid", "=", T_ID.Text.Trim}, Nothing, Nothing)
        For Each R As DataRow In Links.Rows
            Select Case R("var_type")
                Case "IC-GRO"
                    T_IC.Text = R("var_accid")
                    T_IC_NAME.Text = R("var_name")
                Case "FA_ACCU_DEPRE-GRO"
                    T_AD.Text = R("var_accid")
                    T_AD_NAME.Text = R("var_name")
                Case "FA_DEPRE_EXP-GRO"
                    T_DE.Text = R("var_accid")
                    T_DE_NAME.Text = R("var_name")
            End Select
        Next
        If T_PIC.Text.Trim = "" Then
            P_PIC.ImageLocation = Nothing
            P_PIC.Image = Nothing
            UploadFile = False
        Else
            ' The stored picture is copied into the staging folder as "1" plus its extension
            ' (FURN.jpg becomes 1.jpg), and UploadFile is set, so saving again recopies it and
            ' rebuilds the thumbnail.
            Dim DIR As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
            DIR = DIR & "\MT_ITE_GRO\" & T_PIC.Text.Trim
            If FileExists(DIR) Then
                Dim Dir_IMG As String = Application.StartupPath & "\File\IMG\MT_ITE_GRO"
                If DirectoryExists(Dir_IMG) Then My.Computer.FileSystem.DeleteDirectory(Dir_IMG, FileIO.DeleteDirectoryOption.DeleteAllContents)
                My.Computer.FileSystem.CreateDirectory(Dir_IMG)
                Dir_IMG = Dir_IMG & "\1" & Path.GetExtension(DIR)
                My.Computer.FileSystem.CopyFile(DIR, Dir_IMG, True)
                P_PIC.ImageLocation = Dir_IMG
                UploadFile = True
            Else
                P_PIC.ImageLocation = Nothing
                P_PIC.Image = Nothing
                UploadFile = False
            End If
        End If
        T_NAME.Focus()
        ' Passes the module folder name plus the code, an empty second argument and M_ATTACH to
        ' MyAttachFile.
        MyAttachFile("MT_ITE_GRO\" & T_ID.Text.Trim, "", M_ATTACH)
    End Sub

#End Region

#Region "TEXT KEY PRESS"

    Sub T_SORT_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles T_SORT.KeyPress
        IntegerInput(e, sender)
    End Sub

#End Region

End Class
