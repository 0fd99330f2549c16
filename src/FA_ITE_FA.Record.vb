' Drives a fixed-asset record form built on item master data. The constructor reads decimal
' precision, builds the six data adapters in Da and Ds, and sets the browse query that joins each
' item to its asset details, limited to items of type Fixed Asset. MyPagination loads the item
' named in T_ID into the account boxes, the stock grids and the picture, and switches the form
' into edit state. Insert_Detail later writes the account links, unit row and asset details for a
' given id through the same Da and Ds, using them by table index.
Imports CustomClass.CustomModule
Imports MySql.Data.MySqlClient

Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filter triple of column, operator and value that limits browsing to fixed assets; it is set
    ''' in the constructor.
    ''' </summary>
    Private Cond As Object()
    ''' <summary>
    ''' These defaults stay in force only when AME_PRO_LOAD_CUR_RATE_DEC returns no rows.
    ''' </summary>
    Private P_DEC_QTY As Double = 5
    Private P_DEC_PER As Double = 5
    Private P_DEC_PRICE As Double = 5
    Private P_DEC_AMT As Double = 2
    ''' <summary>
    ''' Created in code, not placed on the form, so it can hold the var_img value that MyPagination
    ''' reads to locate the picture.
    ''' </summary>
    Private WithEvents T_PIC As New System.Windows.Forms.TextBox
    Dim IsEnter As Boolean = False

    Public Sub New()
        InitializeComponent()
        Try
            ' Inputs start disabled until MyPagination finds an existing record.
            MyEnable(False)


            LoadSysType("MT_VEN", {C_STATUS, C_RANGE, C_RANGE1}, {"POST_ST", "DATE_RANGE", "DATE_RANGE"})
            Prefix()
            C_STATUS.SelectedIndex = 0
            C_RANGE.SelectedIndex = 0
            C_RANGE1.SelectedIndex = 0
            '=================================Set Decimal=================================
            Dim _Dec As DataSet = GetProcedure("AME_PRO_LOAD_CUR_RATE_DEC", "P1", "DEC_FUN", "P2", "")
            If _Dec.Tables(0).Rows.Count > 0 Then
                P_DEC_QTY = _Dec.Tables(0)(0).Item("int_qty")
                P_DEC_PRICE = _Dec.Tables(0)(0).Item("int_price")
                P_DEC_PER = _Dec.Tables(0)(0).Item("int_per")
                P_DEC_AMT = _Dec.Tables(0)(0).Item("int_amt")
            End If
            '=================================End Decimal=================================
            Da = CustomClass.CustomModule.MySqlDataAdapter({"ame_mt_acc_set", "ame_mt_ite_uom", "ame_mt_ite_ass", "ame_mt_ite_pri", "ame_mt_ite_pri_his", "ame_mt_ite_gro_addon"}, "MT_ITE", {}, Ds)
            ' The LEFT JOIN keeps items that have no ame_mt_ite_fa row yet; the COALESCE calls
            ' below then give their asset columns blank, zero or today's date.
            TableName = "ame_mt_ite T1 LEFT JOIN ame_mt_ite_fa T2 ON T1.var_id = T2.var_id"
            OrderBy = "T1.var_id"
            Field = "T1.var_id, " &
                    "COALESCE(T1.var_name, ''), " &
                    "COALESCE(T1.var_name_other, ''), " &
                    "COALESCE(T1.var_groupid, ''), " &
                    "COALESCE(T1.var_uomid, ''), " &
                    "COALESCE(T1.var_venid, ''), " &
                    "COALESCE(T1.var_itemcode, ''), " &
                    "COALESCE(T1.var_barcode, ''), " &
                    "COALESCE(T1.var_desc, ''), " &
                    "COALESCE(T1.var_desc_pur, ''), " &
                    "COALESCE(T1.var_desc_sal, ''), " &
                    "CAST(COALESCE(T1.dou_order_pt, 0) AS DECIMAL(16, " & P_DEC_QTY & ")), " &
                    "CAST(COALESCE(T1.dou_order_qty, 0) AS DECIMAL(16, " & P_DEC_QTY & ")), " &
                    "COALESCE(T1.tin_inactive, 0), " &
                    "COALESCE(T1.tin_vat, 0), " &
                    "COALESCE(T1.tin_wht, 0), " &
                    "COALESCE(T1.tin_sct, 0), " &
                    "COALESCE(T1.var_img, ''), " &
                    "COALESCE(T1.var_prefix, ''), " &
                    "COALESCE(T2.var_location, ''), " &
                    "COALESCE(T2.var_po, ''), " &
                    "COALESCE(T2.var_serial, ''), " &
                    "COALESCE(T2.dat_expiry, DATE(NOW())), " &
                    "COALESCE(T2.tin_used, 0)"
            ' Holds 24 controls in the same order as the 24 columns of Field, for example T_PIC at
            ' position 18 beside var_img and D_EXPIRY at position 23 beside dat_expiry.
            Ctr = {T_ID, T_NAME_EN, T_NAME_KH, T_ITE_GRO, T_UOM, T_VEN, T_ITEM_CODE, T_BARCODE, T_DESC, T_DESC_PUR, T_DESC_SAL, T_ORDER_PT, T_ORDER_QTY, K_INC, K_VAT, K_WHT, K_SCT, T_PIC, C_PREFIX, T_LOCATION, T_PO, T_SERIAL, D_EXPIRY, K_USED}
            Cond = {"T1.var_type", "=", "Fixed Asset"}
            LoadOptionField(TP9, FIELD_FORM.BOTH)
        Catch ex As Exception
            Loading_Message(MSG_TYPE.Error_Message, MSG_KEY.System_Busy, ex.Message)
        End Try
    End Sub
    Public Sub Prefix_MouseDown(sender As Object, e As MouseEventArgs) Handles C_PREFIX.MouseDown
        ' Reloading on each mouse down brings in prefix formats added since the form opened, while
        ' keeping the typed text.
        Call Prefix_Refresh(TryCast(sender, ComboBox))
    End Sub
    Public Sub Prefix()
        Dim _Tab As DataTable
        _Tab = GetProcedure("AME_PRO_SYS_PREFIX_CUSTOM").Tables(0)
        ' Only formats containing MT_ITE are offered. CopyToDataTable throws when no row matches,
        ' and the constructor's Catch then reports it.
        C_PREFIX.DataSource = _Tab.Rows.Cast(Of System.Data.DataRow).Where(Function(row) (row("Format").ToString.Contains("MT_ITE"))).CopyToDataTable()
        C_PREFIX.DisplayMember = "Format"
        C_PREFIX.ValueMember = "Module Id"
        ' Preselects the user's default prefix for this module.
        C_PREFIX.SelectedValue = GetFunction("AME_FUN_PREFIX_CUSTOM_DEF", "P1", UID, "P2", "MT-ITE")
    End Sub
    Public Sub Prefix_Refresh(Cmb As ComboBox)
        Dim _Tab As DataTable
        _Tab = GetProcedure("AME_PRO_SYS_PREFIX_CUSTOM").Tables(0)
        ' The text is saved first because rebinding DataSource resets the selection; it is then
        ' restored and selected for overtyping.
        Dim CurText As String = Cmb.Text.Trim
        Cmb.DataSource = _Tab.Rows.Cast(Of System.Data.DataRow).Where(Function(row) (row("Format").ToString.Contains("MT_ITE"))).CopyToDataTable()
        Cmb.DisplayMember = "Format"
        Cmb.ValueMember = "Module Id"
        Cmb.Text = CurText
        Cmb.SelectAll()
    End Sub
    ''' <summary>
    ''' Applies a general-setup row to the field that its Type names: column 1 holds the code and
    ''' column 2 the name, as in the group form's M_NEW.
    ''' </summary>
    Public Sub SET_GEN_RUN(ByVal r As DataRow)
        ' Type values other than IC fall through and change nothing.
        Select Case r("Type")
            Case "IC"
                T_IC.Text = r(1)
                T_IC_NAME.Text = r(2)
        End Select
    End Sub
    Public Sub MyEnable(ByVal B As Boolean)
        ' DGV5, DGV6 and DGV7 are not in either list, so this call leaves them as they are.
        EnableCtrl(B, C_PREFIX, T_NAME_EN, T_NAME_KH, T_ORDER_PT, T_ORDER_QTY, T_DESC_PUR, T_DESC_SAL, T_DESC, T_ITE_GRO, T_UOM, T_ITEM_CODE, T_BARCODE, T_VEN, T_IC, T_LOC, K_INC, B_ITE_GRO, B_UOM, B_VEN, B_IC, B_SEARCH, B_SEARCH1, B_LOC, C_LIST1, C_LIST2, C_STATUS, C_RANGE, C_RANGE1, DGV4, K_VAT, K_WHT, K_SCT, P_PIC, T_AD, B_AD, T_DE, B_DE, T_LOCATION, T_PO, T_SERIAL, D_EXPIRY, K_USED)
        EnableCtrl(B, M_SAVE, M_DELETE, M_ATTACH, M_COPY, M_COPY_1, M_COPY_2, M_KEY)
    End Sub
    Public Sub MyPagination()
        ' Rows.Clear cannot be used on a bound DataGridView, so bound grids are unbound instead
        ' and unbound ones are emptied.
        If IsNothing(DGV4.DataSource) Then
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
        ' Account boxes are cleared before loading, so a record without links shows blanks instead
        ' of the previous record's values.
        ClearCtrl({T_IC, T_IC_NAME, T_AD, T_AD_NAME, T_DE, T_DE_NAME}, True)
        Dim _Tab As DataSet = GetProcedure("AME_PRO_LOAD_MT_ITE", "P1", T_ID.Text.Trim, "P2", UID)
        If _Tab.Tables(0).Rows.Count > 0 Then
            ' The id already exists, so the prefix is locked and the Save tag marks an update
            ' instead of a new record.
            MyEnable(True)
            C_PREFIX.Enabled = False
            M_SAVE.Tag = "SAVE"
            ' Table 2 holds the asset's account links, which refill the boxes cleared above.
            For Each dr As DataRow In _Tab.Tables(2).Rows
                Select Case dr("var_type")
                    Case "IC"
                        T_IC.Text = dr("var_accid")
                        T_IC_NAME.Text = dr("var_name")
                    Case "FA_ACCU_DEPRE"
                        T_AD.Text = dr("var_accid")
                        T_AD_NAME.Text = dr("var_name")
                    Case "FA_DEPRE_EXP"
                        T_DE.Text = dr("var_accid")
                        T_DE_NAME.Text = dr("var_name")
                End Select
            Next
            ' Creation and update times in table 1 are reformatted in place for display.
            _Tab.Tables(1).Rows.Cast(Of DataRow).ToList.ForEach(Sub(dtr)
                                                                    '=================================== Set Format Date ===================================
                                                                    dtr.Item("dat_created") = MyFormatDateTime(dtr.Item("dat_created"))
                                                                    dtr.Item("dat_lastupd") = MyFormatDateTime(dtr.Item("dat_lastupd"))
                                                                    '=================================== End Format Date ===================================

                                                                End Sub)

            DGV5.DataSource = _Tab.Tables(5)
            ' Keeps the first row of each distinct location. For example, rows for A, A and B give
            ' two entries, and A's quantities come from its first row.
            Dim _Locations As List(Of DataRow) = _Tab.Tables(5).AsEnumerable().GroupBy(Function(item) item.Item("var_location").ToString).Select(Function(grp) grp.FirstOrDefault()).ToList

            Dim _Style As New DataGridViewCellStyle
            _Style.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim _IsNumberDoubleFormatIndex As New List(Of String)
            Dim _IsNumberDoubleIndex As New List(Of Integer)
            ' Columns with right-aligned headers are treated as numeric. A header format is moved
            ' into the format list and then cleared, so that list only gets entries for columns
            ' that had a format.
            DGV5.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(dtc)
                                                                        If dtc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                                                                            _IsNumberDoubleIndex.Add(dtc.Index)
                                                                            If dtc.HeaderCell.Style.Format.Trim.Length > 0 Then
                                                                                _IsNumberDoubleFormatIndex.Add(dtc.HeaderCell.Style.Format.Trim)
                                                                                dtc.HeaderCell.Style.Format = Nothing
                                                                            End If
                                                                        End If
                                                                    End Sub)
            DGV5.IsNumberDoubleIndex = _IsNumberDoubleIndex.ToArray
            DGV5.IsNumberDoubleFormatIndex = _IsNumberDoubleFormatIndex.ToArray

            Dim _LocStock As DataTable = New DataTable()
            _LocStock.Columns.Add("Location Code", GetType(String))
            _LocStock.Columns.Add("Qty on Hand", GetType(Double))
            _LocStock.Columns.Add("Balance", GetType(Double))
            _Locations.ForEach(Sub(dtr)
                             ' DBNull quantities and balances are shown as 0.
                             _LocStock.Rows.Add(dtr.Item("var_location"), If(IsDBNull(dtr.Item("dou_qty_oh")), 0, dtr.Item("dou_qty_oh")), If(IsDBNull(dtr.Item("dou_balance")), 0, dtr.Item("dou_balance")))
                         End Sub)
            DGV7.DataSource = _LocStock
            ' The same style object right-aligns both the header and the cells of columns 1 and 2.
            DGV7.Columns(1).HeaderCell.Style = _Style
            DGV7.Columns(1).DefaultCellStyle = _Style
            DGV7.Columns(2).HeaderCell.Style = _Style
            DGV7.Columns(2).DefaultCellStyle = _Style


            T_ID.Focus()

            If T_PIC.Text.Trim = "" Then
                P_PIC.ImageLocation = Nothing
                P_PIC.Image = Nothing
                UploadFile = False
            Else
                ' The stored image name is resolved under the configured IMG_PATH folder, in its
                ' MT_ITE subfolder.
                Dim FileName As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
                FileName = FileName + "\" + "MT_ITE" + "\" + T_PIC.Text.Trim
                If FileExists(FileName) = True Then
                    Dim _FlName As String = Application.StartupPath + "\File\IMG\MT_ITE"
                    ' The local cache folder is deleted and recreated, so it only ever holds the
                    ' current record's picture.
                    If DirectoryExists(_FlName) Then My.Computer.FileSystem.DeleteDirectory(_FlName, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                    My.Computer.FileSystem.CreateDirectory(_FlName)
                    ' The copy is always named 1 plus the source extension, for example chair.png
                    ' becomes 1.png.
                    _FlName = _FlName + "\" + "1" + System.IO.Path.GetExtension(FileName)
                    My.Computer.FileSystem.CopyFile(FileName, _FlName, True)
                    P_PIC.ImageLocation = _FlName
                    UploadFile = True
                Else
                    P_PIC.ImageLocation = Nothing
                    P_PIC.Image = Nothing
                    UploadFile = False
                End If
            End If
        End If
        ' Runs whether or not the record was found, so attachments follow whatever id is in T_ID.
        MyAttachFile("MT_ITE\" & T_ID.Text.Trim, "", M_ATTACH)
    End Sub
    Public Sub Insert_Detail(ByVal Num As String)
        ' The first five tables are emptied, so Update sees only the rows added below, all of them
        ' in Added state, which become INSERTs.
        Ds.Tables(0).Rows.Clear() : Ds.Tables(1).Rows.Clear() : Ds.Tables(2).Rows.Clear() : Ds.Tables(3).Rows.Clear() : Ds.Tables(4).Rows.Clear()
        ' An account link is written only when its box has text, so a cleared box removes that
        ' link once the delete below runs.
        If T_IC.Text.Trim <> "" Then
            Ds.Tables(0).Rows.Add("IC", Num, "NA", T_IC.Text.Trim)
        End If
        If T_AD.Text.Trim <> "" Then
            Ds.Tables(0).Rows.Add("FA_ACCU_DEPRE", Num, "NA", T_AD.Text.Trim)
        End If
        If T_DE.Text.Trim <> "" Then
            Ds.Tables(0).Rows.Add("FA_DEPRE_EXP", Num, "NA", T_DE.Text.Trim)
        End If
        Ds.Tables(1).Rows.Add(Num, T_UOM.Text.Trim, 0, 1, 1, 1, 1)
        '=================================Save to account setting tables=================================
        Dim _Type() As String = {"IC", "FA_ACCU_DEPRE", "FA_DEPRE_EXP"}
        ' Existing links of these three types are deleted first, because Update only inserts and
        ' would otherwise duplicate them.
        DeleteTable("ame_mt_acc_set", "var_groupid", "=", Num, "AND", "var_type", "IN", _Type)
        ' The command builder supplies the INSERT command that Update uses for Da(0); a new
        ' builder is made for Da(1) below.
        Dim MyBuilder As MySqlCommandBuilder = New MySqlCommandBuilder(Da(0))
        Da(0).Update(Ds.Tables(0))

        '=================================Save to uom setting tables=================================
        DeleteTable("ame_mt_ite_uom", "var_id", "=", Num)
        MyBuilder = New MySqlCommandBuilder(Da(1))
        Da(1).Update(Ds.Tables(1))

        ' Upserts the asset details: the row is updated if it exists, otherwise inserted. Only the
        ' date part of the expiry is stored, and the Used checkbox becomes 1 or 0.
        If Exist("ame_mt_ite_fa", "var_id", {"var_id", "=", Num}, {}, False) Then
            UpdateTable("ame_mt_ite_fa", {"var_id", "=", Num}, "var_location", T_LOCATION.Text.Trim, "var_po", T_PO.Text.Trim, "var_serial", T_SERIAL.Text.Trim, "dat_expiry", D_EXPIRY.Value.Date, "tin_used", If(K_USED.Checked = True, 1, 0))
        Else
            InsertTable("ame_mt_ite_fa", "var_id", Num, "var_location", T_LOCATION.Text.Trim, "var_po", T_PO.Text.Trim, "var_serial", T_SERIAL.Text.Trim, "dat_expiry", D_EXPIRY.Value.Date, "tin_used", If(K_USED.Checked = True, 1, 0))
        End If
    End Sub
End Class
