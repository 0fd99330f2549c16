Imports Xunit
Imports CustomClass
Imports Lib6

''' <summary>The Fixed Asset window (FA_ITE_FA), opened from the main window: jobs FA1-FA9, FA13, FA16-FA18.</summary>
Public Class AssetTests
    Inherits WindowTest

    Private Frm As FA_ITE_FA

    Private Sub OpenAsset()
        Frm = Open(Of FA_ITE_FA)(Function(m) m.M_FA)
    End Sub

    Private Function Q(Text As String, ParamArray Values() As Object) As String
        Return CustomModule.NullOK(Scalar(Text, Values))
    End Function

    ''' <summary>Group G1 (prefix MT_ITE) with its three accounts.</summary>
    Private Sub Group()
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name, var_prefix) VALUES ('G1', 'Fixed Asset', 'Group One', 'MT_ITE')")
        Sql("INSERT INTO ame_mt_acc_set VALUES ('IC-GRO','G1','NA','1500'), ('FA_ACCU_DEPRE-GRO','G1','NA','1600'), ('FA_DEPRE_EXP-GRO','G1','NA','6100')")
    End Sub

    ''' <summary>An asset as a save leaves it: item, FA row, accounts 1500/1600/6100, unit EA.</summary>
    Private Sub Asset(Id As String, Name As String, Optional Code As String = "")
        Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name, var_uomid, var_itemcode, var_prefix) VALUES (@p0, 'Fixed Asset', @p1, 'EA', @p2, 'MT_ITE')", Id, Name, Code)
        Sql("INSERT INTO ame_mt_ite_fa (var_id, var_location) VALUES (@p0, 'L1')", Id)
        Sql("INSERT INTO ame_mt_acc_set VALUES ('IC',@p0,'NA','1500'), ('FA_ACCU_DEPRE',@p0,'NA','1600'), ('FA_DEPRE_EXP',@p0,'NA','6100')", Id)
        Sql("INSERT INTO ame_mt_ite_uom (var_id, var_uomid) VALUES (@p0, 'EA')", Id)
    End Sub

    ''' <summary>A posted AP-IN document with one line of the asset at L1.</summary>
    Private Sub Received(Id As String)
        Sql("INSERT INTO ame_ap_in (var_id, dat_date, var_status) VALUES ('PI-1', CURDATE(), 'Posted')")
        Sql("INSERT INTO ame_ap_in_det (int_line, var_id, var_itemid, var_location, dou_qty, dou_amount) VALUES (1, 'PI-1', @p0, 'L1', 2, 500)", Id)
    End Sub

    Private Sub Save(ParamArray Answers() As Action(Of Form))
        OnModal(Answers)
        Frm.M_SAVE.PerformClick()
    End Sub

    Private Sub Enter(Box As TextBox, Text As String)
        Box.Text = Text
        Frm.TextBox_KeyPress(Box, New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Function Count(Table As String, Id As String) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM " & Table & If(Table = "ame_mt_acc_set", " WHERE var_groupid = @p0", " WHERE var_id = @p0"), Id))
    End Function

    <Fact>
    Public Sub NewAndSaveWriteTheAssetThenSavingAgainUpdatesIt()
        Group()
        OpenAsset()
        Assert.False(Frm.T_NAME_EN.Enabled)
        Assert.False(Frm.M_SAVE.Enabled)
        Assert.Equal("MT_ITE", Frm.C_PREFIX.SelectedValue)
        Assert.Equal("All", Frm.C_STATUS.Text)
        Frm.M_NEW.PerformClick()
        Assert.Equal("***NEW***", Frm.T_ID.Text)
        Assert.Equal("1500", Frm.T_IC.Text)
        Assert.True(Frm.T_NAME_EN.Enabled)
        Frm.T_NAME_EN.Text = "Laptop" : Frm.T_UOM.Text = "EA" : Frm.T_VEN.Text = "V1" : Frm.T_ITE_GRO.Text = "G1"
        Frm.T_AD.Text = "1600" : Frm.T_DE.Text = "6100" : Frm.T_SERIAL.Text = "S-1" : Frm.T_ORDER_PT.Text = "3"
        Save(Reply(DialogResult.OK))
        Assert.Equal({"The item 'MT_ITE-00001' has been saved."}, Messages)
        Assert.Equal("MT_ITE-00001", Frm.T_ID.Text)
        Assert.Equal("Fixed Asset|Laptop|G1|EA|V1|3|MT_ITE", Q("SELECT CONCAT_WS('|', var_type, var_name, var_groupid, var_uomid, var_venid, dou_order_pt, var_prefix) FROM ame_mt_ite"))
        Assert.Equal("S-1", Q("SELECT var_serial FROM ame_mt_ite_fa WHERE var_id = 'MT_ITE-00001'"))
        Assert.Equal("FA_ACCU_DEPRE 1600,FA_DEPRE_EXP 6100,IC 1500", Q("SELECT GROUP_CONCAT(var_type, ' ', var_accid ORDER BY var_type) FROM ame_mt_acc_set WHERE var_groupid = 'MT_ITE-00001'"))
        Assert.Equal("EA", Q("SELECT var_uomid FROM ame_mt_ite_uom WHERE var_id = 'MT_ITE-00001'"))

        Frm.T_NAME_EN.Text = "Laptop 2" : Frm.T_SERIAL.Text = "S-2" : Frm.T_DE.Text = ""
        Save(Reply(DialogResult.OK))
        Assert.Equal("The item 'MT_ITE-00001' has been updated.", Messages.Last)
        Assert.Equal("1|Laptop 2|S-2|2", Q("SELECT CONCAT_WS('|', COUNT(*), MAX(T1.var_name), MAX(T2.var_serial), (SELECT COUNT(*) FROM ame_mt_acc_set WHERE var_groupid = T1.var_id)) FROM ame_mt_ite T1 JOIN ame_mt_ite_fa T2 USING (var_id)"))
    End Sub

    <Fact>
    Public Sub SaveRefusesBadDataAndAsksOnADuplicateName()
        Asset("A1", "Chair", "C1")
        OpenAsset()
        Frm.M_NEW.PerformClick()
        Save(Reply(DialogResult.OK))
        Frm.T_NAME_EN.Text = "Desk" : Frm.T_UOM.Text = "XX"
        Save(Reply(DialogResult.OK))
        Frm.T_UOM.Text = "OLD"
        Save(Reply(DialogResult.OK))
        Frm.T_UOM.Text = "EA" : Frm.T_ITEM_CODE.Text = "C1"
        Save(Reply(DialogResult.OK))
        Frm.T_ITEM_CODE.Text = "C2" : Frm.T_NAME_EN.Text = "Chair"
        Save(Reply(DialogResult.No))
        Assert.Equal({"Please fill in the required data.", "The Unit of Measure 'XX' is invalid or inactive.", "The Unit of Measure 'OLD' is invalid or inactive.",
                      "The item code 'C1' already exists.", "The item name: 'Chair' is already exist. Do you want to continue save this name?"}, Messages)
        Assert.Equal("1", Q("SELECT COUNT(*) FROM ame_mt_ite"))
        Save(Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Assert.Equal("The item 'MT_ITE-00001' has been saved.", Messages.Last)
        Assert.Equal("C2", Q("SELECT var_itemcode FROM ame_mt_ite WHERE var_id = 'MT_ITE-00001'"))
    End Sub

    <Fact>
    Public Sub BrowseAndFindLoadTheAssetWithAccountsAndStock()
        Asset("A1", "Chair") : Asset("A2", "Desk") : Asset("A3", "Lamp")
        Received("A2")
        OpenAsset()
        Frm.B_F.PerformClick() : Assert.Equal("A1", Frm.T_ID.Text)
        Frm.B_N.PerformClick() : Assert.Equal("Desk", Frm.T_NAME_EN.Text)
        Assert.Equal("1600 Account 1600", Frm.T_AD.Text & " " & Frm.T_AD_NAME.Text)
        Assert.Equal("L1 2 500", String.Join(" ", Frm.DGV7.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
        Frm.B_L.PerformClick() : Assert.Equal("A3", Frm.T_ID.Text)
        Assert.Equal(0, Frm.DGV7.RowCount)
        Frm.B_P.PerformClick() : Assert.Equal("A2", Frm.T_ID.Text)
        OnModal(Pick("A1"))
        Frm.T_ID.Text = ""
        Frm.B_ID.PerformClick() : Assert.Equal("Chair", Frm.T_NAME_EN.Text)
        Enter(Frm.T_ID, "Lamp") : Assert.Equal("A3", Frm.T_ID.Text)
        Assert.Null(Frm.Controls("SHOW"))
        ' Several matches: the list stays open; Enter or a double-click picks.
        Enter(Frm.T_ID, "A")
        Dim List = CType(Frm.Controls("SHOW"), SHOW)
        Assert.Equal(3, List.dgv.RowCount)
        List.dgv.Rows(1).Selected = True
        Frm.Temp_GridView_KeyDown(List.dgv, New KeyEventArgs(Keys.Enter))
        Assert.Equal("A2", Frm.T_ID.Text)
        Enter(Frm.T_ID, "A")
        List = CType(Frm.Controls("SHOW"), SHOW)
        List.dgv.Rows(0).Selected = True
        Frm.Temp_GridView_CellDoubleClick(List.dgv, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("A1", Frm.T_ID.Text)
        Assert.Null(Frm.Controls("SHOW"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub LookUpsFillTheirFields()
        Group()
        OpenAsset()
        Frm.M_NEW.PerformClick()
        OnModal(Pick("G1"), Pick("EA"), Pick("V1"), Pick("L1"))
        Frm.B_ITE_GRO.PerformClick() : Frm.B_UOM.PerformClick() : Frm.B_VEN.PerformClick()
        Frm.TC.SelectedTab = Frm.TP7
        Frm.B_LOC.PerformClick()
        Assert.Equal("G1 MT_ITE EA V1 L1", String.Join(" ", Frm.T_ITE_GRO.Text, Frm.C_PREFIX.SelectedValue, Frm.T_UOM.Text, Frm.T_VEN.Text, Frm.T_LOC.Text))
        Assert.Equal("1500 Account 1500 1600 Account 1600 6100 Account 6100", String.Join(" ", Frm.T_IC.Text, Frm.T_IC_NAME.Text, Frm.T_AD.Text, Frm.T_AD_NAME.Text, Frm.T_DE.Text, Frm.T_DE_NAME.Text))
        Frm.TC.SelectedTab = Frm.TP11
        Frm.T_IC.Text = "" : Frm.T_AD.Text = "" : Frm.T_DE.Text = ""
        OnModal(Pick("6100"), Pick("1500"), Pick("1600"))
        Frm.B_IC.PerformClick() : Frm.B_AD.PerformClick() : Frm.B_DE.PerformClick()
        Assert.Equal("6100 Account 6100 1500 Account 1500 1600 Account 1600", String.Join(" ", Frm.T_IC.Text, Frm.T_IC_NAME.Text, Frm.T_AD.Text, Frm.T_AD_NAME.Text, Frm.T_DE.Text, Frm.T_DE_NAME.Text))
        ' A typed code, on leaving the box: a known one gets its name, an unknown one is cleared.
        Frm.T_IC.Text = "1600" : Frm.T_IC.Select() : Frm.T_AD.Text = "777" : Frm.T_AD.Select() : Frm.T_DE.Select()
        Assert.Equal("1600 Account 1600", Frm.T_IC.Text & " " & Frm.T_IC_NAME.Text)
        Assert.Equal("", Frm.T_AD.Text & Frm.T_AD_NAME.Text)
        ' Enter with one match takes it.
        Frm.T_ITE_GRO.Text = "" : Frm.T_IC.Text = ""
        Enter(Frm.T_ITE_GRO, "Group") : Enter(Frm.T_UOM, "Each") : Enter(Frm.T_VEN, "Vendor") : Enter(Frm.T_LOC, "Head")
        Assert.Equal("G1 1500 EA V1 L1", String.Join(" ", Frm.T_ITE_GRO.Text, Frm.T_IC.Text, Frm.T_UOM.Text, Frm.T_VEN.Text, Frm.T_LOC.Text))
        Enter(Frm.T_IC, "Account 61") : Enter(Frm.T_AD, "Account 15") : Enter(Frm.T_DE, "Account 16")
        Assert.Equal("6100 Account 6100 1500 Account 1500 1600 Account 1600", String.Join(" ", Frm.T_IC.Text, Frm.T_IC_NAME.Text, Frm.T_AD.Text, Frm.T_AD_NAME.Text, Frm.T_DE.Text, Frm.T_DE_NAME.Text))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub DeleteAsksRemovesTheRowsAndRefusesAnAssetInUse()
        Asset("A1", "Chair") : Asset("A2", "Desk")
        Received("A2")
        OpenAsset()
        Frm.B_L.PerformClick()
        OnModal(Reply(DialogResult.OK))
        Frm.M_DELETE.PerformClick()
        Frm.B_F.PerformClick()
        OnModal(Reply(DialogResult.No))
        Frm.M_DELETE.PerformClick()
        Assert.Equal(4, Count("ame_mt_acc_set", "A1") + Count("ame_mt_ite_uom", "A1"))
        OnModal(Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Frm.M_DELETE.PerformClick()
        Assert.Equal({"'A2' is in use and cannot be deleted.", "Do you want to delete the item 'A1'?", "Do you want to delete the item 'A1'?", "The item 'A1' has been deleted."}, Messages)
        Assert.Equal(0, Count("ame_mt_ite", "A1") + Count("ame_mt_ite_fa", "A1") + Count("ame_mt_acc_set", "A1") + Count("ame_mt_ite_uom", "A1"))
        Assert.Equal(1, Count("ame_mt_ite", "A2"))
        Assert.Equal("***NEW***", Frm.T_ID.Text)
    End Sub

    <Fact>
    Public Sub CopyAsTemplateAndCopyFromAnotherAsset()
        Asset("A1", "Chair")
        OpenAsset()
        Frm.B_F.PerformClick()
        Frm.M_COPY_1.PerformClick()
        Assert.Equal("***NEW***", Frm.T_ID.Text)
        Assert.False(Frm.M_DELETE.Enabled)
        Frm.T_NAME_EN.Text = "Chair 2"
        Save(Reply(DialogResult.OK))
        Frm.M_NEW.PerformClick()
        OnModal(Pick("A1"))
        Frm.M_COPY_2.PerformClick()
        Assert.Equal("***NEW*** Chair 1600", Frm.T_ID.Text & " " & Frm.T_NAME_EN.Text & " " & Frm.T_AD.Text)
        Frm.T_NAME_EN.Text = "Chair 3"
        Save(Reply(DialogResult.OK))
        Assert.Equal({"The item 'MT_ITE-00001' has been saved.", "The item 'MT_ITE-00002' has been saved."}, Messages)
        For Each Id In {"MT_ITE-00001", "MT_ITE-00002"}
            Assert.Equal("EA L1 3 1", String.Join(" ", Q("SELECT var_uomid FROM ame_mt_ite WHERE var_id = @p0", Id), Q("SELECT var_location FROM ame_mt_ite_fa WHERE var_id = @p0", Id), Count("ame_mt_acc_set", Id), Count("ame_mt_ite_uom", Id)))
        Next
        Assert.Equal(1, Count("ame_mt_ite", "A1"))
    End Sub

    ''' <summary>Answers the file dialog as a user does: types the file name and presses Open.</summary>
    Private Function Choose(File As String) As Action(Of Form)
        Return Sub(Dlg)
                   Const B = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   Dim Owner = Dlg.GetType.GetField("owner", B).GetValue(Dlg)
                   CType(GetType(FileDialog).GetField("fileNameComboBox", B).GetValue(Owner), ComboBox).Text = File
                   CType(GetType(FileDialog).GetField("openSaveButton", B).GetValue(Owner), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>The context-menu key over the control: its menu opens with the control as source.</summary>
    Private Sub MenuKey(Ctl As Control)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl, {Message.Create(Ctl.Handle, &H7B, Ctl.Handle, New IntPtr(-1))})
    End Sub

    <Fact>
    Public Sub PictureIsAttachedSavedWithAThumbnailShownAgainAndRemoved()
        Dim Png As String = IO.Path.Combine(IO.Path.GetTempPath, "fa_asset_pic.png")
        Using Bmp As New Bitmap(40, 30)
            Bmp.Save(Png, Imaging.ImageFormat.Png)
        End Using
        OpenAsset()
        Frm.M_NEW.PerformClick()
        Frm.T_NAME_EN.Text = "Desk" : Frm.T_UOM.Text = "EA"
        MenuKey(Frm.P_PIC)
        OnModal(Choose(Png))
        Frm.CTMS_ATTACH.PerformClick()
        Assert.NotNull(Frm.P_PIC.ImageLocation)
        Save(Reply(DialogResult.OK))
        Assert.Equal("MT_ITE-00001.png", Q("SELECT var_img FROM ame_mt_ite"))
        Assert.True(IO.File.Exists(ImgPath & "/MT_ITE/MT_ITE-00001.png"))
        Assert.True(IO.File.Exists(ImgPath & "/MT_ITE/thumb/MT_ITE-00001.png"))
        Frm.M_NEW.PerformClick()
        Assert.Null(Frm.P_PIC.ImageLocation)
        Frm.B_F.PerformClick()
        Assert.True(IO.File.Exists(Frm.P_PIC.ImageLocation))
        MenuKey(Frm.P_PIC)
        Frm.CTMS_REMOVE.PerformClick()
        Assert.Null(Frm.P_PIC.ImageLocation)
        Save(Reply(DialogResult.OK))
        Assert.Equal("", Q("SELECT var_img FROM ame_mt_ite"))
        Assert.Equal({"The item 'MT_ITE-00001' has been saved.", "The item 'MT_ITE-00001' has been updated."}, Messages)
    End Sub

    <Fact>
    Public Sub DateRangesSetTheDatesAndAllTicksTheList()
        OpenAsset()
        Frm.M_NEW.PerformClick()
        Frm.C_RANGE.SelectedItem = "This Year"
        Assert.Equal(New Date(Today.Year, 1, 1) & " " & New Date(Today.Year, 12, 31), Frm.D_DF.Value.Date & " " & Frm.D_DT.Value.Date)
        Frm.C_RANGE1.SelectedItem = "Today"
        Assert.Equal(Today & " " & Today, Frm.D_DF1.Value.Date & " " & Frm.D_DT1.Value.Date)
        For Each List In {Frm.C_LIST1, Frm.C_LIST2}
            List.SelectedIndex = 0 : List.SetItemChecked(0, True)
            Frm.MouseUpAndDown(List, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal(List.Items.Count, List.CheckedIndices.Count)
            List.SelectedIndex = 3 : List.SetItemChecked(3, False)
            Frm.MouseUpAndDown(List, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.False(List.GetItemChecked(0))
            List.SetItemChecked(3, True)
            Frm.MouseUpAndDown(List, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.True(List.GetItemChecked(0))
        Next
    End Sub

    <Fact>
    Public Sub NumberBoxesTakeOnlyNumbersAndShowThemFormatted()
        OpenAsset()
        Frm.M_NEW.PerformClick()
        Dim Key As New KeyPressEventArgs("x"c)
        Frm.MyKeyPress(Frm.T_ORDER_PT, Key)
        Assert.True(Key.Handled)
        Key = New KeyPressEventArgs("5"c)
        Frm.MyKeyPress(Frm.T_ORDER_PT, Key)
        Assert.False(Key.Handled)
        Frm.T_ORDER_PT.Text = "1234.567" : Frm.T_ORDER_PT.Select() : Frm.T_ORDER_QTY.Select()
        Assert.Equal("1,234.57", Frm.T_ORDER_PT.Text)
        Frm.MyMouseDown(Frm.T_ORDER_PT, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("1234.57", Frm.T_ORDER_PT.Text)
        Frm.T_ORDER_QTY.Text = "0.00"
        Frm.MyMouseDown(Frm.T_ORDER_QTY, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("", Frm.T_ORDER_QTY.Text)
    End Sub

    <Fact>
    Public Sub RequiredOptionFieldBlocksTheSaveUntilFilled()
        Sql("INSERT INTO ame_sys_opt_field (var_id, int_form, var_label, tin_require) VALUES ('COLOUR', 0, 'Colour', 1)")
        OpenAsset()
        Frm.M_NEW.PerformClick()
        Frm.T_NAME_EN.Text = "Desk" : Frm.T_UOM.Text = "EA"
        Save(Reply(DialogResult.OK))
        Assert.Equal({"Please fill in the required data."}, Messages)
        Assert.Same(Frm.TP9, Frm.TC.SelectedTab)
        Assert.Equal("0", Q("SELECT COUNT(*) FROM ame_mt_ite"))
        Dim Box As Control = Frm.TP9.Controls("OPT_COLOUR")
        Box.Text = "Red"
        Save(Reply(DialogResult.OK))
        Assert.Equal("Red", Q("SELECT var_value FROM ame_sys_opt_value WHERE var_recid = 'MT_ITE-00001' AND var_fieldid = 'COLOUR'"))
        Frm.M_NEW.PerformClick()
        Assert.Equal("", Box.Text)
        Frm.B_F.PerformClick()
        Assert.Equal("Red", Box.Text)
    End Sub
End Class
