Imports Xunit

''' <summary>Post to Journal Entry: groups G1 (A1 100, A2 50 a month) and G2 (A3 30), January and February 2024.</summary>
Public Class PostingTests
    Inherits WindowTest

    ''' <summary>
    ''' Set by OpenMonth; Ticked compares grids against it, so OpenMonth must run first.
    ''' </summary>
    Private Frm As Lib6.FA_ITE_JE

    Public Sub New()
        For Each A In {("A1", "G1", 100), ("A2", "G1", 50), ("A3", "G2", 30)}
            Asset(A.Item1, A.Item2)
            ' Each asset gets one schedule row at the end of each of the two months, both with the
            ' same monthly amount.
            Sql("INSERT INTO ame_mt_ite_fa_sd (var_id, dat_month, dou_depre) VALUES (@p0, '2024-01-31', @p1), (@p0, '2024-02-29', @p1)", A.Item1, A.Item3)
        Next
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES ('G1', 'Fixed Asset', 'Group one'), ('G2', 'Fixed Asset', 'Group two')")
    End Sub

    Private Sub OpenMonth(Month As Integer)
        Frm = Open(Of Lib6.FA_ITE_JE)(Function(m) m.M_JE)
        ' The date is the first of the month while the schedule rows are at month end, so the
        ' window matches rows by month.
        Frm.D_DATE.Value = New Date(2024, Month, 1)
    End Sub

    ''' <summary>A user's click on the check box a grid puts over its tick column.</summary>
    Private Sub ClickHeaderBox(Dgv As DataGridView)
        Dim Box = Dgv.Controls.OfType(Of CheckBox).Single
        ' OnClick is protected, so it is called by reflection; Single throws unless the grid holds
        ' exactly one CheckBox.
        GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub

    Private Function Ticked(Dgv As DataGridView) As String()
        ' Group rows are keyed by "Item Group ID" and asset rows by "Asset ID"; only rows with a
        ' ticked first cell are listed.
        Return Dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells(0).Value)).Select(Function(r) CStr(r.Cells(If(Dgv Is Frm.DGV1, "Item Group ID", "Asset ID")).Value)).ToArray
    End Function

    <Fact>
    Public Sub MonthShowsGroupsAssetsAndAccounts()
        OpenMonth(1)
        ' Group totals add up their assets: G1 is 100 + 50 = 150 and G2 is 30.
        Assert.Equal({"G1|Group one|150", "G2|Group two|30"}, Frm.DGV1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells(1).Value, r.Cells(2).Value, r.Cells(3).Value)).ToArray)
        Assert.Equal({"G1|A1|100", "G1|A2|50", "G2|A3|30"}, Frm.DGV2.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells("Item Group ID").Value, r.Cells("Asset ID").Value, r.Cells("Depreciation Expense").Value)).ToArray)
        ' Both sides total 180: 150 + 30 debited to 6100 and credited to 1600.
        Assert.Equal({"6100|Account 6100|180|0", "1600|Account 1600|0|180"}, Frm.DGV3.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray)
        ' Two lines for each of the three assets.
        Assert.Equal(6, Frm.DGV4.Rows.Count)
        Assert.Equal("Depreciation Jan-2024 - A1", Frm.DGV4.Rows(0).Cells("Description").Value)
        Frm.M_CLOSE.PerformClick()
        Assert.True(Frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub TickingAGroupTicksItsAssetsAndTheHeaderBoxTicksAll()
        OpenMonth(1)
        Frm.TC1.SelectedTab = Frm.TP1
        ' Ticking G1 ticks A1 and A2 and sets the total to 150.00.
        Frm.DGV1.Rows(0).Cells(0).Value = True
        Assert.Equal({"A1", "A2"}, Ticked(Frm.DGV2))
        Assert.EndsWith(" 150.00", Frm.L2.Text)
        Frm.TC1.SelectedTab = Frm.TP2
        ClickHeaderBox(Frm.DGV2)
        Assert.Equal({"A1", "A2", "A3"}, Ticked(Frm.DGV2))
        Assert.Equal({"G1", "G2"}, Ticked(Frm.DGV1))
        Assert.EndsWith(" 180.00", Frm.L2.Text)
    End Sub

    <Fact>
    Public Sub PostingWritesOneEntryForTheTickedAssets()
        OpenMonth(1)
        Frm.TC1.SelectedTab = Frm.TP1
        Frm.DGV1.Rows(0).Cells(0).Value = True
        ' An edited line description is carried into the posted entry.
        Frm.DGV4.Rows(0).Cells("Description").Value = "Edited"
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        Assert.Equal("The journal entry '1' has been saved.", Messages.Single)
        Assert.Equal("1|2024-01-31|Posted", Scalar("SELECT CONCAT_WS('|', COUNT(*), MAX(dat_date), MAX(var_status)) FROM ame_gl_je"))
        ' Only ticked A1 and A2 are posted, each as an expense debit followed by an
        ' accumulated-depreciation credit of its monthly amount.
        Assert.Equal("A1|6100|FA_DEPRE_EXP|Edited|100|0;A1|1600|FA_ACCU_DEPRE|Depreciation Jan-2024 - A1|0|100;A2|6100|FA_DEPRE_EXP|Depreciation Jan-2024 - A2|50|0;A2|1600|FA_ACCU_DEPRE|Depreciation Jan-2024 - A2|0|50",
                     Scalar("SELECT GROUP_CONCAT(CONCAT_WS('|', var_itemid, var_accid, var_modid, var_desc, dou_debit, dou_credit) ORDER BY int_line SEPARATOR ';') FROM ame_gl_je_det WHERE int_jid = 1 AND var_doctype = ''"))
        ' Posted assets leave the grid, so only A3 is left.
        Assert.Equal({"A3"}, Frm.DGV2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Asset ID").Value)).ToArray)

        Dim Lis = Open(Of Lib6.FA_ITE_LIS)(Function(m) m.M_LIS)
        Assert.Equal(#1/31/2024#, Cell(Lis.DGV1, "A1", "Last Posting Date"))
        Assert.Equal(DBNull.Value, Cell(Lis.DGV1, "A3", "Last Posting Date"))
        Lis.DGV1.Rows(0).Selected = True
        Dim Entries As Object() = Nothing
        OnModal(Sub(f)
                    ' Takes the first column of the history dialog, then cancels it.
                    Entries = CType(f, Lib6.FA_ITE_HIS).DGV1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value).ToArray
                    f.DialogResult = DialogResult.Cancel
                End Sub)
        Lis.M_VIEW.PerformClick()
        ' A1 has two history rows, both in entry 1.
        Assert.Equal({1, 1}, Entries.Select(Function(v) CInt(v)))
        OnModal(Reply(DialogResult.OK))
        Lis.M_SETUP.PerformClick()
        ' Setup is refused for an asset that has been posted.
        Assert.StartsWith("You cannot setup depreciation again", Messages.Last)
    End Sub

    <Fact>
    Public Sub EachMonthIsPostedOnceAndNothingTickedWritesNothing()
        OpenMonth(1)
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        ' Saving with nothing ticked writes no entry.
        Assert.Equal("No data found.", Messages.Last)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ame_gl_je"))

        Frm.TC1.SelectedTab = Frm.TP2
        ClickHeaderBox(Frm.DGV2)
        OnModal(Reply(DialogResult.OK), Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        ' Everything for the month has been posted, so the grid is empty and a second save finds
        ' nothing.
        Assert.Equal(0, Frm.DGV2.Rows.Count)
        Frm.M_SAVE.PerformClick()
        Assert.Equal("No data found.", Messages.Last)

        Frm.D_DATE.Value = #2/1/2024#
        ' The new month lists all three assets again.
        Assert.Equal(3, Frm.DGV2.Rows.Count)
        ClickHeaderBox(Frm.DGV2)
        OnModal(Reply(DialogResult.OK))
        Frm.M_SAVE.PerformClick()
        ' Each entry is balanced and holds its own month only.
        Assert.Equal("1|2024-01-31|180|180;2|2024-02-29|180|180", Scalar("SELECT GROUP_CONCAT(x ORDER BY x SEPARATOR ';') FROM (SELECT CONCAT_WS('|', J.int_jid, J.dat_date, SUM(D.dou_debit), SUM(D.dou_credit)) x FROM ame_gl_je J JOIN ame_gl_je_det D USING (int_jid) GROUP BY J.int_jid) T"))
        ' Every schedule row is posted, and its entry number equals its month: 1 for the first
        ' month, 2 for the second.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_fa_sd WHERE tin_posted = 0 OR int_jid <> MONTH(dat_month)"))
    End Sub
End Class
