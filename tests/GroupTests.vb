Imports Xunit
Imports CustomClass

''' <summary>The Asset Group window and its picture, opened from the main window.</summary>
Public Class GroupTests
    Inherits WindowTest

    ''' <summary>
    ''' Clicks the group entry of the main window's menu and returns the newest child window of that
    ''' type; Open clicks the entry on every call, so each test calls this once.
    ''' </summary>
    Private Function OpenGroup() As Lib6.FA_ITE_FA_GRO
        Return Open(Of Lib6.FA_ITE_FA_GRO)(Function(m) m.M_GRO)
    End Function

    ''' <summary>A fixed-asset group "Group Id" with its IC, AD and DE account links, in that order.</summary>
    Private Sub AddGroup(Id As String, ParamArray Accounts() As String)
        ' Every group added here is typed 'Fixed Asset' and named "Group " & Id, which is why
        ' later assertions expect names such as "Group G1".
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES (@p0, 'Fixed Asset', @p1)", Id, "Group " & Id)
        ' Accounts pair with Types by position: the first becomes the IC-GRO link, the second
        ' FA_ACCU_DEPRE-GRO and the third FA_DEPRE_EXP-GRO. Passing fewer leaves the later links
        ' out, and more than three would index past Types.
        Dim Types = {"IC-GRO", "FA_ACCU_DEPRE-GRO", "FA_DEPRE_EXP-GRO"}
        For I As Integer = 0 To Accounts.Length - 1
            Sql("INSERT INTO ame_mt_acc_set VALUES (@p0, @p1, 'NA', @p2)", Types(I), Id, Accounts(I))
        Next
    End Sub

    Private Function Links(Id As String) As String
        ' Flattens a group's links into space-separated "type=account" pairs sorted by type, e.g.
        ' "FA_ACCU_DEPRE-GRO=1600 IC-GRO=1500", which is why IC-GRO comes last. COALESCE turns a
        ' group with no links into "" instead of NULL.
        Return CStr(Scalar("SELECT COALESCE(GROUP_CONCAT(CONCAT(var_type, '=', var_accid) ORDER BY var_type SEPARATOR ' '), '') FROM ame_mt_acc_set WHERE var_groupid = @p0", Id))
    End Function

    Private Function Shown(Frm As Lib6.FA_ITE_FA_GRO) As String
        ' The code and the three account code/name pairs joined by "|", so "|1500|Account
        ' 1500||||" means no code, IC 1500 with its name, and empty AD and DE; the name box is not
        ' part of it.
        Return String.Join("|", Frm.T_ID.Text, Frm.T_IC.Text, Frm.T_IC_NAME.Text, Frm.T_AD.Text, Frm.T_AD_NAME.Text, Frm.T_DE.Text, Frm.T_DE_NAME.Text)
    End Function

    Private Sub Enter(Frm As Lib6.FA_ITE_FA_GRO, Box As TextBox, Text As String)
        Box.Text = Text
        ' Stands for typing into the box and pressing Enter by calling the form's key-press
        ' handler with character 13, the path the window uses for look-ups by typed code.
        Frm.TextBox_KeyPress(Box, New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub NewTakesIcFromSetupSaveWritesGroupAndLinksEditUpdates()
        Dim Frm = OpenGroup()
        Frm.M_NEW.PerformClick()
        ' A new record starts with IC 1500 and its name already filled, while the code, AD and DE
        ' stay empty.
        Assert.Equal("|1500|Account 1500||||", Shown(Frm))
        Frm.T_ID.Text = "VEH" : Frm.T_NAME.Text = "Vehicles" : Frm.T_AD.Text = "1600" : Frm.T_DE.Text = "6100"
        ' The save shows one message box; the OK reply closes it and records its text, which is
        ' checked at the end.
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        Assert.Equal("Fixed Asset|Vehicles", Scalar("SELECT CONCAT(var_type, '|', var_name) FROM ame_mt_ite_gro WHERE var_id = 'VEH'"))
        Assert.Equal("FA_ACCU_DEPRE-GRO=1600 FA_DEPRE_EXP-GRO=6100 IC-GRO=1500", Links("VEH"))
        ' The second save on code VEH updates the same row (the table still holds a single name)
        ' and drops the DE link rather than storing an empty one.
        Frm.T_NAME.Text = "Cars" : Frm.T_DE.Text = ""
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        Assert.Equal("Cars", Scalar("SELECT GROUP_CONCAT(var_name) FROM ame_mt_ite_gro"))
        Assert.Equal("FA_ACCU_DEPRE-GRO=1600 IC-GRO=1500", Links("VEH"))
        Assert.Equal({"The asset group 'VEH' has been saved.", "The asset group 'VEH' has been updated."}, Messages)
    End Sub

    <Fact>
    Public Sub SaveRefusesEmptyOrTakenCodeAndBadAccountsAndAsksOnTakenName()
        ' G1 has no links; it only supplies a taken code and a taken name ("Group G1").
        AddGroup("G1")
        Dim Frm = OpenGroup()
        Frm.M_NEW.PerformClick()
        ' Each try: code, name, AD, DE; the last one is answered No at the taken-name question.
        For Each Try_ In {({"", "New", "", ""}), ({"G1", "New", "", ""}), ({"G2", "New", "8888", ""}), ({"G2", "New", "1600", "9999"}), ({"G2", "Group G1", "1600", "6100"})}
            Frm.T_ID.Text = Try_(0) : Frm.T_NAME.Text = Try_(1) : Frm.T_AD.Text = Try_(2) : Frm.T_DE.Text = Try_(3)
            ' One reply per try; for the refusal boxes it just closes them and records the text.
            OnModal(Reply(DialogResult.No))
            Frm.M_SAVE.PerformClick()
        Next
        ' Only G1 is in the table, so no try wrote a row.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_gro"))
        ' The fields still hold the last try: Yes answers the taken-name question, then OK answers
        ' the saved message.
        OnModal(Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        ' IC 1500 from New survived all five failed tries and is saved with the typed AD and DE.
        Assert.Equal("FA_ACCU_DEPRE-GRO=1600 FA_DEPRE_EXP-GRO=6100 IC-GRO=1500", Links("G2"))
        ' The question appears twice because the loop answered it No once and this save answers it
        ' Yes.
        Dim Ask = "The asset group name: 'Group G1' is already existed." & vbCrLf & "Do you want to continue to save this name?"
        Assert.Equal({"Please fill in the required data.", "The asset group code 'G1' already exists.",
                      "The Accumulated Depreciation '8888' is invalid or inactive.", "The Depreciation Expense '9999' is invalid or inactive.",
                      Ask, Ask, "The asset group 'G2' has been saved."}, Messages)
        Assert.Equal("Group G1", Scalar("SELECT var_name FROM ame_mt_ite_gro WHERE var_id = 'G2'"))
    End Sub

    <Fact>
    Public Sub DuplicateGivesACopyThatSaves()
        AddGroup("G1", "1500", "1600", "6100")
        Dim Frm = OpenGroup()
        ' B_F loads the first group, G1, with its three links.
        Frm.B_F.PerformClick()
        Frm.M_DUP.PerformClick()
        ' Duplicate gives the loaded group a code with "_Copy" added and leaves Delete disabled.
        Assert.Equal("G1_Copy", Frm.T_ID.Text)
        Assert.False(Frm.M_DELETE.Enabled)
        ' The copy keeps the taken name "Group G1", so the save asks the name question (Yes)
        ' before the saved message (OK).
        OnModal(Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        Assert.Equal(Links("G1"), Links("G1_Copy"))
        Assert.Equal("Group G1", Scalar("SELECT var_name FROM ame_mt_ite_gro WHERE var_id = 'G1_Copy'"))
        Assert.Equal("The asset group 'G1_Copy' has been saved.", Messages.Last)
    End Sub

    <Fact>
    Public Sub BrowseAndFindLoadTheGroupWithItsAccounts()
        ' G1 has only IC, G2 has all three accounts and G3 has none. X9 is an 'Inventory' group
        ' that sorts after G3, so showing G3 as last proves browsing skips it.
        AddGroup("G1", "1500") : AddGroup("G2", "1500", "1600", "6100") : AddGroup("G3")
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES ('X9', 'Inventory', 'Stock')")
        Dim Frm = OpenGroup()
        OnModal(Pick("G2"))
        ' B_ID opens the look-up dialog, which Pick answers with G2.
        Frm.B_ID.PerformClick()
        Assert.Equal("G2|1500|Account 1500|1600|Account 1600|6100|Account 6100", Shown(Frm))
        Assert.Equal("Group G2", Frm.T_NAME.Text)
        ' B_L goes to the last group and B_P steps back one.
        Frm.B_L.PerformClick()
        Assert.Equal("G3||||||", Shown(Frm))
        Frm.B_P.PerformClick()
        Assert.Equal("G2", Frm.T_ID.Text)
        Enter(Frm, Frm.T_ID, "G1")
        Assert.Equal("G1|1500|Account 1500||||", Shown(Frm))
        ' A code that matches several groups opens a list inside the form (a control named SHOW
        ' holding the grid dgv) rather than loading one; "G" matches G1 to G3.
        Enter(Frm, Frm.T_ID, "G")
        Dim Grid = CType(Frm.Controls("SHOW").Controls("dgv"), DataGridView)
        Assert.Equal(3, Grid.RowCount)
        Grid.Rows(2).Selected = True
        ' Enter on the selected third row loads G3 and removes the list from the form.
        Frm.Temp_GridView_KeyDown(Grid, New KeyEventArgs(Keys.Enter))
        Assert.Equal("G3", Frm.T_ID.Text)
        Assert.Null(Frm.Controls("SHOW"))
        OnModal(Reply(DialogResult.OK))
        ' An unknown code shows "No data found."; Messages holds only that text because Pick
        ' answers record nothing.
        Enter(Frm, Frm.T_ID, "ZZ")
        Assert.Equal({"No data found."}, Messages)
    End Sub

    <Fact>
    Public Sub AccountBoxesResolveTypedCodesAndLookUps()
        Dim Frm = OpenGroup()
        Frm.M_NEW.PerformClick()
        Frm.T_AD.Text = "1600"
        ' One leave handler serves all three account boxes, and the sender tells it which one; a
        ' valid code fills the matching name box.
        Frm.T_IC_Leave(Frm.T_AD, EventArgs.Empty)
        Frm.T_DE.Text = "zz" : Frm.T_DE_NAME.Text = "old"
        ' An unknown code clears both the code and the stale name "old".
        Frm.T_IC_Leave(Frm.T_DE, EventArgs.Empty)
        Assert.Equal("|1500|Account 1500|1600|Account 1600||", Shown(Frm))
        OnModal(Pick("6100"))
        Frm.B_DE.PerformClick()
        ' Enter on IC replaces the default 1500; the same account may stand in two boxes.
        Enter(Frm, Frm.T_IC, "1600")
        Assert.Equal("|1600|Account 1600|1600|Account 1600|6100|Account 6100", Shown(Frm))
        OnModal(Reply(DialogResult.OK))
        ' 9999 exists but is inactive, and the look-up reports it as "No data found.".
        Enter(Frm, Frm.T_AD, "9999")
        Assert.Equal({"No data found."}, Messages)
    End Sub

    <Fact>
    Public Sub DeleteAsksRemovesGroupAndLinksAndRefusesAGroupInUse()
        AddGroup("G1", "1500", "1600") : AddGroup("G2", "1500")
        ' Asset A1 refers to G2, which puts G2 in use.
        Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name, var_groupid) VALUES ('A1', 'Fixed Asset', 'Car', 'G2')")
        Dim Frm = OpenGroup()
        Frm.B_F.PerformClick()
        OnModal(Reply(DialogResult.No))
        Frm.M_DELETE.PerformClick()
        ' The No answer left G1 and both of its links in place.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM ame_mt_acc_set WHERE var_groupid = 'G1'"))
        OnModal(Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Frm.M_DELETE.PerformClick()
        Assert.Equal("G2", Scalar("SELECT GROUP_CONCAT(var_id) FROM ame_mt_ite_gro"))
        Assert.Equal("", Links("G1"))
        ' After deleting, the form returns to the new-record state with IC 1500 filled.
        Assert.Equal("|1500|Account 1500||||", Shown(Frm))
        Frm.B_F.PerformClick()
        OnModal(Reply(DialogResult.OK))
        ' G2 is refused with no confirm question: the last message comes straight after "deleted".
        Frm.M_DELETE.PerformClick()
        Assert.Equal("G2", Scalar("SELECT GROUP_CONCAT(var_id) FROM ame_mt_ite_gro"))
        Assert.Equal({"Do you want to delete the asset group 'G1'?", "Do you want to delete the asset group 'G1'?",
                      "The asset group 'G1' has been deleted.", "'G2' is in use and cannot be deleted."}, Messages)
    End Sub

    <Fact>
    Public Sub AttachedPictureIsSavedWithAWatermarkedThumbnail()
        Dim Src = IO.Path.Combine(ImgPath, "picked.png")
        ' A 40x40 all-white picture to attach.
        Using Bmp As New Bitmap(40, 40), G = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            Bmp.Save(Src, Imaging.ImageFormat.Png)
        End Using
        ' A 4x4 all-red watermark, so its pixels are easy to tell from the picture's.
        Using Mark As New Bitmap(4, 4), G = Graphics.FromImage(Mark)
            G.Clear(Color.Red)
            Mark.Save(IO.Path.Combine(ImgPath, "MimetixWaterMark.png"), Imaging.ImageFormat.Png)
        End Using
        Dim Frm = OpenGroup()
        Frm.M_NEW.PerformClick()
        Frm.T_ID.Text = "PIC" : Frm.T_NAME.Text = "Pictured"
        ' MenuKey opens P_PIC's context menu, Choose answers the file dialog, and Attach loads the
        ' chosen file.
        MenuKey(Frm.P_PIC) : OnModal(Choose(Src)) : Frm.CTMS_ATTACH.PerformClick()
        ' Choosing the picture already attached keeps it.
        MenuKey(Frm.P_PIC) : OnModal(Choose(Frm.P_PIC.ImageLocation)) : Frm.CTMS_ATTACH.PerformClick()
        Assert.True(IO.File.Exists(Frm.P_PIC.ImageLocation))
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        ' The picture is stored under the group code plus the file's extension.
        Assert.Equal("PIC.png", Scalar("SELECT var_img FROM ame_mt_ite_gro WHERE var_id = 'PIC'"))
        Assert.True(IO.File.Exists(IO.Path.Combine(ImgPath, "MT_ITE_GRO", "PIC.png")))
        Using Thumb As New Bitmap(IO.Path.Combine(ImgPath, "MT_ITE_GRO", "thumb", "PIC.png"))
            ' The bottom-right pixel of the 40x40 thumbnail is red and the top-left is white, so
            ' the mark sits in the bottom-right corner.
            Assert.Equal(Color.Red.ToArgb, Thumb.GetPixel(39, 39).ToArgb)
            Assert.Equal(Color.White.ToArgb, Thumb.GetPixel(0, 0).ToArgb)
        End Using
        Assert.Equal({"The asset group 'PIC' has been saved."}, Messages)
        ' New clears the picture box.
        Frm.M_NEW.PerformClick() : Assert.Null(Frm.P_PIC.Image)
    End Sub
End Class
