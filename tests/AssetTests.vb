Imports Xunit
Imports CustomClass
Imports Lib6

''' <summary>The Fixed Asset window (FA_ITE_FA) from the main window.</summary>
Public Class AssetTests
    Inherits WindowTest

    ''' <summary>
    ''' The window under test; set by OpenAsset and used by every helper below.
    ''' </summary>
    Private W As FA_ITE_FA ' the window
    Private ReadOnly OK As Action(Of Form) = Reply(DialogResult.OK)

    ''' <summary>
    ''' Opens the window through the main form's M_FA menu; with NewAsset the M_NEW click puts it
    ''' straight into a blank record, which the tests need before typing into fields that start
    ''' disabled.
    ''' </summary>
    Private Sub OpenAsset(Optional NewAsset As Boolean = False)
        W = Open(Of FA_ITE_FA)(Function(m) m.M_FA)
        If NewAsset Then W.M_NEW.PerformClick()
    End Sub

    Private Function Q(Text As String, ParamArray Values() As Object) As String
        Return CustomModule.NullOK(Scalar(Text, Values))
    End Function

    ''' <summary>
    ''' Joins the controls' texts with single spaces, so an empty box shows as an extra space: an
    ''' empty T_AD and T_AD_NAME give "1600 Account 1600   1600 Account 1600".
    ''' </summary>
    Private Function Txt(ParamArray Ctls() As Control) As String
        Return String.Join(" ", Ctls.Select(Function(c) c.Text))
    End Function

    ' Group G1 (prefix MT_ITE) and its three accounts.
    Private Sub Group()
        ' Group G1 carries the prefix MT_ITE; choosing it in the window brings that prefix back
        ' into C_PREFIX.
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name, var_prefix) VALUES ('G1', 'Fixed Asset', 'Group One', 'MT_ITE')")
        ' The group's default accounts are stored with "-GRO" types and the group ID in the second
        ' column, which is the column Rows counts as var_groupid.
        Sql("INSERT INTO ame_mt_acc_set VALUES ('IC-GRO','G1','NA','1500'), ('FA_ACCU_DEPRE-GRO','G1','NA','1600'), ('FA_DEPRE_EXP-GRO','G1','NA','6100')")
    End Sub

    ' An asset as a save leaves it (item, FA row at L1, accounts 1500/1600/6100, unit EA); Used adds a posted AP-IN line.
    Private Sub Asset(Id As String, Name As String, Optional Code As String = "", Optional Used As Boolean = False)
        ' Id, Name and Code go in as @p0, @p1 and @p2; an empty Code is stored as an empty item
        ' code.
        Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name, var_uomid, var_itemcode, var_prefix) VALUES (@p0, 'Fixed Asset', @p1, 'EA', @p2, 'MT_ITE');
             INSERT INTO ame_mt_ite_fa (var_id, var_location) VALUES (@p0, 'L1'); INSERT INTO ame_mt_ite_uom (var_id, var_uomid) VALUES (@p0, 'EA');
             INSERT INTO ame_mt_acc_set VALUES ('IC',@p0,'NA','1500'), ('FA_ACCU_DEPRE',@p0,'NA','1600'), ('FA_DEPRE_EXP',@p0,'NA','6100')", Id, Name, Code)
        ' With Used, one posted AP-IN line for location L1 (quantity 2, amount 500) makes the
        ' asset show a stock row and be refused on delete.
        If Used Then Sql("INSERT INTO ame_ap_in VALUES ('PI-1', CURDATE(), 'Posted', ''); INSERT INTO ame_ap_in_det VALUES (1, 'PI-1', @p0, 'L1', 2, 500)", Id)
    End Sub

    ' Rows of the asset: item, FA row, account links, unit rows.
    Private Function Rows(Id As String) As String
        ' Gives four counts in table order; ame_mt_acc_set stores the asset ID in var_groupid, so
        ' it is matched there. A full asset gives "1 1 3 1", and a deleted one gives "0 0 0 0".
        Return String.Join(" ", From T In {"ame_mt_ite", "ame_mt_ite_fa", "ame_mt_acc_set", "ame_mt_ite_uom"} Select Q("SELECT COUNT(*) FROM " & T & " WHERE " & If(T = "ame_mt_acc_set", "var_groupid", "var_id") & " = @p0", Id))
    End Function

    ''' <summary>
    ''' Answers are queued before the click because the dialogs open during PerformClick and would
    ''' block otherwise.
    ''' </summary>
    Private Sub Click(Item As ToolStripItem, ParamArray Answers() As Action(Of Form))
        OnModal(Answers)
        Item.PerformClick()
    End Sub

    Private Sub Save(ParamArray Answers() As Action(Of Form))
        Click(W.M_SAVE, Answers)
    End Sub

    ''' <summary>
    ''' Sends character 13 (Enter) to the window's key handler, which looks up the typed text as if
    ''' the user pressed Enter in the box.
    ''' </summary>
    Private Sub Enter(Box As TextBox, Text As String)
        Box.Text = Text
        W.TextBox_KeyPress(Box, New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub NewAndSaveWriteTheAssetThenSavingAgainUpdatesIt()
        Group()
        OpenAsset()
        ' Before M_NEW nothing can be edited or saved.
        Assert.False(W.T_NAME_EN.Enabled Or W.M_SAVE.Enabled)
        Assert.Equal("MT_ITE All", W.C_PREFIX.SelectedValue & " " & W.C_STATUS.Text)
        W.M_NEW.PerformClick()
        ' A new record starts with the ID ***NEW*** and the IC account already filled and named.
        Assert.Equal("***NEW*** 1500 Account 1500", Txt(W.T_ID, W.T_IC, W.T_IC_NAME))
        W.T_NAME_EN.Text = "Laptop" : W.T_UOM.Text = "EA" : W.T_VEN.Text = "V1" : W.T_ITE_GRO.Text = "G1"
        W.T_AD.Text = "1600" : W.T_DE.Text = "6100" : W.T_SERIAL.Text = "S-1" : W.T_ORDER_PT.Text = "3"
        ' The ID is given on the first save: the prefix, a dash and a five-digit counter, starting
        ' at 00001.
        Save(OK) : Assert.Equal("MT_ITE-00001", W.T_ID.Text)
        Const Item = "SELECT CONCAT_WS('|', var_type, var_name, var_groupid, var_uomid, var_venid, dou_order_pt, var_prefix, var_serial) FROM ame_mt_ite JOIN ame_mt_ite_fa USING (var_id)"
        Const Links = "SELECT GROUP_CONCAT(var_type, ' ', var_accid ORDER BY var_type) FROM ame_mt_acc_set WHERE var_groupid = 'MT_ITE-00001'"
        ' Expected order: the item fields joined with "|", then the account links sorted by type,
        ' then the Rows counts "1 1 3 1".
        Assert.Equal("Fixed Asset|Laptop|G1|EA|V1|3|MT_ITE|S-1 FA_ACCU_DEPRE 1600,FA_DEPRE_EXP 6100,IC 1500 1 1 3 1", Q(Item) & " " & Q(Links) & " " & Rows("MT_ITE-00001"))
        ' Clearing T_DE before the second save removes the FA_DEPRE_EXP link: the link count drops
        ' from 3 to 2, and the other links and rows stay.
        W.T_NAME_EN.Text = "Laptop 2" : W.T_SERIAL.Text = "S-2" : W.T_DE.Text = ""
        Save(OK)
        Assert.Equal({"The item 'MT_ITE-00001' has been saved.", "The item 'MT_ITE-00001' has been updated."}, Messages)
        Assert.Equal("Fixed Asset|Laptop 2|G1|EA|V1|3|MT_ITE|S-2 FA_ACCU_DEPRE 1600,IC 1500 1 1 2 1", Q(Item) & " " & Q(Links) & " " & Rows("MT_ITE-00001"))
    End Sub

    <Fact>
    Public Sub SaveRefusesBadDataAndAsksOnADuplicateName()
        ' A1 already uses the name Chair and the item code C1, so both duplicate checks below can
        ' be hit.
        Asset("A1", "Chair", "C1")
        OpenAsset(True)
        ' Each Save below is refused with one message answered OK, so the next fault can be set up
        ' in the same window.
        Save(OK)
        W.T_NAME_EN.Text = "Desk" : W.T_UOM.Text = "XX" : Save(OK)
        W.T_UOM.Text = "OLD" : Save(OK)
        W.T_UOM.Text = "EA" : W.T_ITEM_CODE.Text = "C1" : Save(OK)
        W.T_ITEM_CODE.Text = "C2" : W.T_AD.Text = "9999" : Save(OK)
        ' A bad account switches the window to tab TP11, where the account boxes are.
        Assert.Same(W.TP11, W.TC.SelectedTab)
        ' That message is checked on its own and then removed so the full list below compares
        ' cleanly.
        Assert.Equal("The 9999 '9999' is invalid or inactive.", Messages.Last) : Messages.Remove(Messages.Last)
        ' A duplicate name only asks; answering No cancels, so the table still holds A1 alone.
        W.T_AD.Text = "1600" : W.T_NAME_EN.Text = "Chair" : Save(Reply(DialogResult.No))
        Assert.Equal({"Please fill in the required data.", "The Unit of Measure 'XX' is invalid or inactive.", "The Unit of Measure 'OLD' is invalid or inactive.",
                      "The item code 'C1' already exists.", "The item name: 'Chair' is already exist. Do you want to continue save this name?"}, Messages)
        Assert.Equal("1", Q("SELECT COUNT(*) FROM ame_mt_ite"))
        ' Yes to the duplicate-name question, then OK to the saved message; the row keeps the name
        ' Chair with the new code C2.
        Save(Reply(DialogResult.Yes), OK)
        Assert.Equal("The item 'MT_ITE-00001' has been saved. Chair C2", Messages.Last & " " & Q("SELECT CONCAT_WS(' ', var_name, var_itemcode) FROM ame_mt_ite WHERE var_id = 'MT_ITE-00001'"))
    End Sub

    <Fact>
    Public Sub BrowseAndFindLoadTheAssetWithAccountsAndStock()
        ' A2 is the only asset with a stock line, which the DGV7 checks rely on.
        Asset("A1", "Chair") : Asset("A2", "Desk", Used:=True) : Asset("A3", "Lamp")
        OpenAsset()
        ' B_F, B_N, B_L and B_P move to the first, next, last and previous asset in ID order: A1,
        ' A2, A3, then back to A2.
        W.B_F.PerformClick() : Assert.Equal("A1", W.T_ID.Text)
        W.B_N.PerformClick() : Assert.Equal("A2 Desk 1600 Account 1600", Txt(W.T_ID, W.T_NAME_EN, W.T_AD, W.T_AD_NAME))
        Assert.Equal("L1 2 500", String.Join(" ", W.DGV7.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
        ' A3 has no stock line, so the grid empties when moving off A2.
        W.B_L.PerformClick() : Assert.Equal("A3 0", W.T_ID.Text & " " & W.DGV7.RowCount)
        W.B_P.PerformClick() : Assert.Equal("A2", W.T_ID.Text)
        ' With an empty ID, B_ID opens a look-up list; the queued Pick answers it with A1.
        W.T_ID.Text = "" : OnModal(Pick("A1"))
        W.B_ID.PerformClick() : Assert.Equal("Chair", W.T_NAME_EN.Text)
        ' A name with one match is taken directly and no SHOW list is added to the window.
        Enter(W.T_ID, "Lamp") : Assert.Equal("A3", W.T_ID.Text)
        Assert.Null(W.Controls("SHOW"))
        ' Several matches: the list stays open; Enter or a double-click picks.
        Enter(W.T_ID, "A")
        ' "A" matches all three IDs, so a SHOW list is added to the window's controls; its dgv
        ' holds the matches in ID order, so row 1 is A2.
        Dim List = CType(W.Controls("SHOW"), SHOW).dgv
        Assert.Equal(3, List.RowCount)
        List.Rows(1).Selected = True : W.Temp_GridView_KeyDown(List, New KeyEventArgs(Keys.Enter))
        Assert.Equal("A2", W.T_ID.Text)
        Enter(W.T_ID, "A")
        List = CType(W.Controls("SHOW"), SHOW).dgv
        ' A double-click on row 0 takes A1 and closes the list, as the null check after it shows.
        List.Rows(0).Selected = True : W.Temp_GridView_CellDoubleClick(List, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("A1", W.T_ID.Text)
        Assert.Null(W.Controls("SHOW"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub EnterInALookUpTakesTheHighlightedRow()
        ' Two more units are added next to EA, so each pass opens a list with several rows and
        ' must take the highlighted one.
        Sql("INSERT INTO ame_mt_uom (var_id, var_name) VALUES ('PCS', 'Pieces'), ('SET', 'Set')")
        OpenAsset(True)
        For Each U As String In {"EA", "PCS", "SET"}
            ' The box is emptied first so each look-up lists every unit.
            W.T_UOM.Text = "" : OnModal(PressEnter(U)) : W.B_UOM.PerformClick()
            Assert.Equal(U, W.T_UOM.Text)
        Next
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub LookUpsFillTheirFields()
        Group()
        OpenAsset(True)
        ' The prefix is cleared so the group pick can be seen restoring MT_ITE from G1.
        W.C_PREFIX.SelectedIndex = -1
        ' Answers are used in click order: group, unit, vendor, then location.
        OnModal(Pick("G1"), Pick("EA"), Pick("V1"), Pick("L1"))
        W.B_ITE_GRO.PerformClick() : W.B_UOM.PerformClick() : W.B_VEN.PerformClick()
        ' B_LOC is clicked on tab TP7, where the location box sits.
        W.TC.SelectedTab = W.TP7 : W.B_LOC.PerformClick()
        Assert.Equal("G1 EA V1 L1 MT_ITE", Txt(W.T_ITE_GRO, W.T_UOM, W.T_VEN, W.T_LOC) & " " & W.C_PREFIX.SelectedValue)
        Dim Accounts = {W.T_IC, W.T_IC_NAME, W.T_AD, W.T_AD_NAME, W.T_DE, W.T_DE_NAME}
        ' Choosing G1 filled all three accounts and their names from the group's "-GRO" links.
        Assert.Equal("1500 Account 1500 1600 Account 1600 6100 Account 6100", Txt(Accounts))
        W.TC.SelectedTab = W.TP11 : W.T_IC.Text = "" : W.T_AD.Text = "" : W.T_DE.Text = ""
        ' The picks are given in a different order from the boxes, so each button is shown to fill
        ' only its own code and name.
        OnModal(Pick("6100"), Pick("1500"), Pick("1600"))
        W.B_IC.PerformClick() : W.B_AD.PerformClick() : W.B_DE.PerformClick()
        Assert.Equal("6100 Account 6100 1500 Account 1500 1600 Account 1600", Txt(Accounts))
        ' A typed code, on leaving the box: a known one gets its name, an unknown one is cleared.
        W.T_IC.Text = "1600" : W.T_IC.Select() : W.T_AD.Text = "777" : W.T_AD.Select() : W.T_DE.Select()
        Assert.Equal("1600 Account 1600   1600 Account 1600", Txt(Accounts))
        ' Enter with one match takes it.
        W.T_IC.Text = "" : W.C_PREFIX.SelectedIndex = -1 : Enter(W.T_ITE_GRO, "Group") : Enter(W.T_UOM, "Each") : Enter(W.T_VEN, "Vendor") : Enter(W.T_LOC, "Head")
        Assert.Equal("G1 1500 EA V1 L1 MT_ITE", Txt(W.T_ITE_GRO, W.T_IC, W.T_UOM, W.T_VEN, W.T_LOC) & " " & W.C_PREFIX.SelectedValue)
        ' A partial account name is enough: "Account 61" matches only 6100.
        Enter(W.T_IC, "Account 61") : Enter(W.T_AD, "Account 15") : Enter(W.T_DE, "Account 16")
        Assert.Equal("6100 Account 6100 1500 Account 1500 1600 Account 1600", Txt(Accounts))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub DeleteAsksRemovesTheRowsAndRefusesAnAssetInUse()
        Asset("A1", "Chair") : Asset("A2", "Desk", Used:=True)
        OpenAsset()
        ' B_L lands on A2, which has a posted line, so the delete is refused with one message
        ' answered OK.
        W.B_L.PerformClick() : Click(W.M_DELETE, OK)
        ' No to the confirmation keeps all four row sets of A1.
        W.B_F.PerformClick() : Click(W.M_DELETE, Reply(DialogResult.No))
        Assert.Equal("1 1 3 1", Rows("A1"))
        ' Yes deletes, and OK answers the deleted message; the window then falls back to a blank
        ' ***NEW*** record while A2's rows stay.
        Click(W.M_DELETE, Reply(DialogResult.Yes), OK)
        Assert.Equal({"'A2' is in use and cannot be deleted.", "Do you want to delete the item 'A1'?", "Do you want to delete the item 'A1'?", "The item 'A1' has been deleted."}, Messages)
        Assert.Equal("0 0 0 0 1 1 3 1 ***NEW***", Rows("A1") & " " & Rows("A2") & " " & W.T_ID.Text)
    End Sub

    <Fact>
    Public Sub CopyAsTemplateAndCopyFromAnotherAsset()
        Asset("A1", "Chair")
        OpenAsset()
        ' M_COPY_1 turns the loaded asset into a template: a new ID, the name kept and delete
        ' disabled until it is saved.
        W.B_F.PerformClick() : W.M_COPY_1.PerformClick()
        Assert.Equal("***NEW*** Chair False", Txt(W.T_ID, W.T_NAME_EN) & " " & W.M_DELETE.Enabled)
        W.T_NAME_EN.Text = "Chair 2" : Save(OK)
        ' M_COPY_2 fills the blank record from the asset picked in its list, accounts included.
        W.M_NEW.PerformClick() : Click(W.M_COPY_2, Pick("A1"))
        Assert.Equal("***NEW*** Chair 1600", Txt(W.T_ID, W.T_NAME_EN, W.T_AD))
        W.T_NAME_EN.Text = "Chair 3" : Save(OK)
        Assert.Equal({"The item 'MT_ITE-00001' has been saved.", "The item 'MT_ITE-00002' has been saved."}, Messages)
        ' All three rows share unit EA and location L1, so both copy paths carry unit and
        ' location.
        Assert.Equal("EA L1,EA L1,EA L1", Q("SELECT GROUP_CONCAT(var_uomid, ' ', var_location) FROM ame_mt_ite JOIN ame_mt_ite_fa USING (var_id)"))
        Assert.Equal("1 1 3 1 1 1 3 1", Rows("MT_ITE-00001") & " " & Rows("MT_ITE-00002"))
    End Sub

    <Fact>
    Public Sub PictureIsAttachedSavedWithAThumbnailShownAgainAndRemoved()
        ' A small PNG written to the temp folder serves as the picture file.
        Dim Png As String = IO.Path.Combine(IO.Path.GetTempPath, "fa_asset_pic.png")
        Using Bmp As New Bitmap(40, 30)
            Bmp.Save(Png, Imaging.ImageFormat.Png)
        End Using
        OpenAsset(True)
        W.T_NAME_EN.Text = "Desk" : W.T_UOM.Text = "EA"
        ' The picture box's menu attaches the file that the queued Choose answer gives.
        MenuKey(W.P_PIC) : Click(W.CTMS_ATTACH, Choose(Png))
        ' Choosing the picture already attached keeps it.
        MenuKey(W.P_PIC) : Click(W.CTMS_ATTACH, Choose(W.P_PIC.ImageLocation)) : Assert.True(IO.File.Exists(W.P_PIC.ImageLocation))
        Save(OK)
        ' The stored name is the new ID plus the file's extension, and both the full image and a
        ' copy under thumb are written into ImgPath/MT_ITE.
        Assert.Equal("MT_ITE-00001.png", Q("SELECT var_img FROM ame_mt_ite"))
        Assert.True(IO.File.Exists(ImgPath & "/MT_ITE/MT_ITE-00001.png") And IO.File.Exists(ImgPath & "/MT_ITE/thumb/MT_ITE-00001.png"))
        ' M_NEW clears both the path and the image, and B_F loads the saved picture again.
        W.M_NEW.PerformClick() : Assert.Null(W.P_PIC.ImageLocation) : Assert.Null(W.P_PIC.Image)
        W.B_F.PerformClick() : Assert.True(IO.File.Exists(W.P_PIC.ImageLocation))
        MenuKey(W.P_PIC) : W.CTMS_REMOVE.PerformClick()
        Assert.Null(W.P_PIC.ImageLocation) : Assert.Null(W.P_PIC.Image)
        ' After CTMS_REMOVE the save writes an empty var_img.
        Save(OK)
        Assert.Equal("", Q("SELECT var_img FROM ame_mt_ite"))
        Assert.Equal({"The item 'MT_ITE-00001' has been saved.", "The item 'MT_ITE-00001' has been updated."}, Messages)
    End Sub

    <Fact>
    Public Sub DateRangesSetTheDatesAndAllTicksTheList()
        OpenAsset(True)
        ' This Year sets 1 January to 31 December of the current year, and Today sets both dates
        ' to today.
        W.C_RANGE.SelectedItem = "This Year"
        Assert.Equal(New Date(Today.Year, 1, 1) & " " & New Date(Today.Year, 12, 31), W.D_DF.Value.Date & " " & W.D_DT.Value.Date)
        W.C_RANGE1.SelectedItem = "Today"
        Assert.Equal(Today & " " & Today, W.D_DF1.Value.Date & " " & W.D_DT1.Value.Date)
        Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        For Each List In {W.C_LIST1, W.C_LIST2}
            ' Item 0 works as "all": ticking it ticks every item, and unticking any other item
            ' (here item 3) unticks item 0.
            List.SelectedIndex = 0 : List.SetItemChecked(0, True) : W.MouseUpAndDown(List, Mouse)
            Assert.Equal(List.Items.Count, List.CheckedIndices.Count)
            List.SelectedIndex = 3 : List.SetItemChecked(3, False) : W.MouseUpAndDown(List, Mouse)
            Assert.False(List.GetItemChecked(0))
        Next
    End Sub

    <Fact>
    Public Sub NumberBoxesTakeOnlyNumbersAndShowThemFormatted()
        OpenAsset(True)
        Dim Letter As New KeyPressEventArgs("x"c), Digit As New KeyPressEventArgs("5"c)
        ' Letters are swallowed by setting Handled, while digits pass.
        W.MyKeyPress(W.T_ORDER_PT, Letter) : W.MyKeyPress(W.T_ORDER_PT, Digit)
        Assert.True(Letter.Handled And Not Digit.Handled)
        ' Leaving the box formats it with thousands separators and two decimals: 1234.567 becomes
        ' 1,234.57.
        W.T_ORDER_PT.Text = "1234.567" : W.T_ORDER_PT.Select() : W.T_ORDER_QTY.Select()
        Assert.Equal("1,234.57", W.T_ORDER_PT.Text)
        W.T_ORDER_QTY.Text = "0.00"
        ' A mouse-down strips the separators for editing; a zero value becomes empty, which shows
        ' as the trailing space.
        W.MyMouseDown(W.T_ORDER_PT, Nothing) : W.MyMouseDown(W.T_ORDER_QTY, Nothing)
        Assert.Equal("1234.57 ", Txt(W.T_ORDER_PT, W.T_ORDER_QTY))
    End Sub

    <Fact>
    Public Sub RequiredOptionFieldBlocksTheSaveUntilFilled()
        ' A required option field adds a box named OPT_ plus the field ID to tab TP9.
        Sql("INSERT INTO ame_sys_opt_field (var_id, int_form, var_label, tin_require) VALUES ('COLOUR', 0, 'Colour', 1)")
        OpenAsset(True)
        W.T_NAME_EN.Text = "Desk" : W.T_UOM.Text = "EA"
        Save(OK)
        Assert.Equal({"Please fill in the required data."}, Messages)
        ' The refused save switches to TP9 and writes no item.
        Assert.Equal("TP9 0", W.TC.SelectedTab.Name & " " & Q("SELECT COUNT(*) FROM ame_mt_ite"))
        Dim Box As Control = W.TP9.Controls("OPT_COLOUR")
        Box.Text = "Red" : Save(OK)
        ' The value is stored per record ID and field ID, cleared by M_NEW and loaded again by
        ' B_F.
        Assert.Equal("Red", Q("SELECT var_value FROM ame_sys_opt_value WHERE var_recid = 'MT_ITE-00001' AND var_fieldid = 'COLOUR'"))
        W.M_NEW.PerformClick() : Assert.Equal("", Box.Text)
        W.B_F.PerformClick() : Assert.Equal("Red", Box.Text)
    End Sub
End Class
