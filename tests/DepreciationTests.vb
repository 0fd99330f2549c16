Imports Xunit

''' <summary>Fixed assets as tests insert them: the item, its asset row and its two depreciation accounts.</summary>
Public Module AssetData
    ''' <summary>
    ''' The accounts are keyed by the asset ID with an empty second-column value and depreciation
    ''' accounts 1600 and 6100, which the setup and journal tests post to.
    ''' </summary>
    Public Sub Asset(Id As String, Group As String)
        Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name, var_groupid) VALUES (@p0, 'Fixed Asset', @p1, @p2)", Id, "Asset " & Id, Group)
        Sql("INSERT INTO ame_mt_ite_fa (var_id) VALUES (@p0)", Id)
        Sql("INSERT INTO ame_mt_acc_set VALUES ('FA_ACCU_DEPRE', @p0, '', '1600'), ('FA_DEPRE_EXP', @p0, '', '6100')", Id)
    End Sub

    ''' <summary>
    ''' Finds the first row whose first cell equals Key; First throws if no row matches, which fails
    ''' the test.
    ''' </summary>
    Public Function Cell(Dgv As DataGridView, Key As String, Column As String) As Object
        Return Dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Key).Cells(Column).Value
    End Function
End Module

''' <summary>Asset Listing, Setup Depreciation, the projection and the history.</summary>
Public Class DepreciationTests
    Inherits WindowTest

    Private Frm As Lib6.FA_ITE_LIS

    ''' <summary>Opens the listing with the asset Id selected.</summary>
    Private Sub OpenListing(Id As String)
        ' The selected row decides which asset M_SETUP and M_VIEW act on.
        Frm = Open(Of Lib6.FA_ITE_LIS)(Function(m) m.M_LIS)
        Frm.DGV1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Id).Selected = True
    End Sub

    ''' <summary>Fills Setup Depreciation: start and purchase in January 2024, the opening balance up to month Ob of 2024.</summary>
    Private Sub Fill(S As Lib6.FA_ITE_SET, Cost As String, Salvage As String, Method As String, Years As String, Ob As Integer)
        ' Start 1 January and purchase 15 January; the start is saved as the month end,
        ' 2024-01-31, as the stored row below shows.
        S.D_DATE_BEG.Value = #1/1/2024# : S.D_DATE_PUR.Value = #1/15/2024#
        S.T_COST.Text = Cost : S.T_SALVAGE.Text = Salvage : S.C_METHOD.SelectedItem = Method
        S.T_YEAR.Text = Years : S.T_MONTH.Text = "0"
        ' The opening-balance date is the first of month Ob; Ob = 2 gives 2024-02-01, and the
        ' entry is dated at that month's end, 2024-02-29.
        S.K_OB.Checked = Ob > 0
        If Ob > 0 Then S.D_DATE_OB.Value = New Date(2024, Ob, 1)
    End Sub

    ''' <summary>
    ''' Builds the answer for the modal setup window: fill it, then save.
    ''' </summary>
    Private Function Setup(Cost As String, Salvage As String, Method As String, Years As String, Optional Ob As Integer = 0) As Action(Of Form)
        Return Sub(f)
                   Fill(CType(f, Lib6.FA_ITE_SET), Cost, Salvage, Method, Years, Ob)
                   CType(f, Lib6.FA_ITE_SET).M_SAVE.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ListingShowsAssetsAndSetupSavesAndBuildsTheSchedule()
        Asset("A1", "G1") : Asset("A2", "G1")
        ' A2 is set up directly in the tables, with one posted and one unposted month of 50.
        Sql("UPDATE ame_mt_ite_fa SET var_meth = 'Straight Line', dat_beg = '2024-01-31', dat_pur = '2024-01-10', int_periody = 2, dou_cost = 1000, dou_salvage = 100 WHERE var_id = 'A2'")
        Sql("INSERT INTO ame_mt_ite_fa_sd (var_id, dat_month, dou_depre, tin_posted) VALUES ('A2', '2024-01-31', 50, 1), ('A2', '2024-02-29', 50, 0)")
        OpenListing("A1")
        Assert.Equal(2, Frm.DGV1.Rows.Count)
        ' "02/00" is 2 years and 0 months; Accumulated Depreciation counts only the posted 50, so
        ' Book Value is 1000 − 50 = 950; Last Posting Date is that posted month.
        Assert.Equal({"Straight Line", "02/00", #1/31/2024#, #1/31/2024#, #1/10/2024#, 1000.0, 100.0, 50.0, 950.0},
                     {"Depreciation Method", "Recovery Period (YY/MM)", "Depreciation Start Date", "Last Posting Date", "Purchase Date", "Cost", "Salvage Value", "Accumulated Depreciation", "Book Value"}.Select(Function(c) Cell(Frm.DGV1, "A2", c)).ToArray)

        ' A cost typed with separators is accepted and stored as 1200.
        OnModal(Setup("1,200.00", "200", "Sum of Years Digits", "1"))
        Frm.M_SETUP.PerformClick()
        Assert.Empty(Messages)
        Assert.Equal("Sum of Years Digits|2024-01-31|2024-01-15|1|0|1200|200", Scalar("SELECT CONCAT_WS('|', var_meth, dat_beg, dat_pur, int_periody, int_periodm, dou_cost, dou_salvage) FROM ame_mt_ite_fa WHERE var_id = 'A1'"))
        Assert.Equal(1200.0, Cell(Frm.DGV1, "A1", "Cost"))

        Frm.TC.SelectedTab = Frm.TP2
        ' Loads the schedule of A1 into DGV2: 12 months that add up to cost less salvage, 1200 −
        ' 200 = 1000.
        Frm.MyLoad_AssetListing("SCHEDULE", "A1")
        Assert.Equal(12, Frm.DGV2.Rows.Count)
        Assert.Equal(1000.0, Math.Round(Frm.DGV2.Rows.Cast(Of DataGridViewRow).Sum(Function(r) CDbl(r.Cells("Depreciation Expense").Value)), 2))

        ' Saving again rebuilds the schedule; the projection tab reloads.
        OnModal(Setup("1200", "0", "Straight Line", "2"))
        Frm.M_SETUP.PerformClick()
        ' Because TP2 is showing, the save reloads it: 2 years give 24 rows of 1200 / 24 = 50.
        Assert.Equal(24, Frm.DGV2.Rows.Count)
        Assert.Equal(50.0, Frm.DGV2.Rows(23).Cells("Depreciation Expense").Value)
        ' The earlier 12 rows are replaced, not kept, so the table holds 24 rows rather than 36.
        Assert.Equal(24L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_fa_sd WHERE var_id = 'A1'"))
    End Sub

    <Fact>
    Public Sub SetupRefusesEachBadInput()
        Asset("A1", "G1")
        OpenListing("A1")
        Dim Answers As New List(Of Action(Of Form)) From {
            Sub(f)
                Dim S = CType(f, Lib6.FA_ITE_SET)
                ' Makes one field bad, saves, then restores it so the next case fails only on its
                ' own field.
                Dim Bad = Sub(Change As Action, Undo As Action)
                              Change() : S.M_SAVE.PerformClick() : Undo?.Invoke()
                          End Sub
                Fill(S, "1000", "0", "Straight Line", "1", 0)
                ' A purchase date after the start date is refused.
                Bad(Sub() S.D_DATE_PUR.Value = #2/1/2024#, Sub() S.D_DATE_PUR.Value = #1/15/2024#)
                Bad(Sub() S.T_COST.Text = "-1", Sub() S.T_COST.Text = "1000")
                Bad(Sub() S.T_SALVAGE.Text = "-1", Sub() S.T_SALVAGE.Text = "0")
                Bad(Sub() S.C_METHOD.SelectedIndex = -1, Sub() S.C_METHOD.SelectedIndex = 0)
                Bad(Sub() Fill(S, "1000", "0", "Straight Line", "1", 1), Nothing)      ' opening balance in the start month
                S.M_CLOSE.PerformClick()
            End Sub}
        ' Each bad input gets its message, and the window stays open.
        Answers.AddRange(Enumerable.Repeat(Reply(DialogResult.OK), 5))
        ' The first answer drives the setup window; the five OK replies answer one message each.
        OnModal(Answers.ToArray)
        Frm.M_SETUP.PerformClick()
        Assert.Equal(5, Messages.Count)
        Assert.StartsWith("Purchase Date must be", Messages(0))
        Assert.StartsWith("Total Purchase Cost", Messages(1))
        Assert.StartsWith("Salvage Value", Messages(2))
        Assert.StartsWith("Invalid Depreciation Method", Messages(3))
        Assert.StartsWith("Depreciation Start Date must be earlier", Messages(4))
        ' Nothing was saved: the cost is still 0 and no schedule rows exist.
        Assert.Equal(0.0, Scalar("SELECT dou_cost FROM ame_mt_ite_fa WHERE var_id = 'A1'"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_fa_sd"))
    End Sub

    <Fact>
    Public Sub OpeningBalanceShowsInHistoryAndOpensItsJournalEntry()
        Asset("A1", "G1")
        OpenListing("A1")
        ' Cost 1200 over 12 months is 100 a month, so an opening balance through month Ob covers
        ' Ob months.
        OnModal(Setup("1200", "0", "Straight Line", "1", Ob:=3))
        Frm.M_SETUP.PerformClick()
        ' Saved again with a shorter opening balance: the entry is rebuilt, not added.
        OnModal(Setup("1200", "0", "Straight Line", "1", Ob:=2))
        Frm.M_SETUP.PerformClick()
        Dim Jid As Integer = CInt(Scalar("SELECT int_jid FROM ame_mt_ite_fa WHERE var_id = 'A1'"))
        ' One entry remains, posted and dated 2024-02-29; its lines with a document type total 200
        ' = 2 months × 100 on each side.
        Assert.Equal("1|Posted|2024-02-29", Scalar("SELECT CONCAT_WS('|', COUNT(*), MAX(var_status), MAX(dat_date)) FROM ame_gl_je"))
        Assert.Equal("4|200|200", Scalar("SELECT CONCAT_WS('|', COUNT(*), SUM(dou_debit), SUM(dou_credit)) FROM ame_gl_je_det WHERE int_jid = @p0 AND var_doctype <> ''", Jid))
        Assert.Equal(#2/29/2024#, Cell(Frm.DGV1, "A1", "Last Posting Date"))

        Dim Rows As Integer
        ' Counts the history rows and double-clicks the first, which opens the journal entry
        ' window.
        OnModal(Sub(f)
                    Dim H = CType(f, Lib6.FA_ITE_HIS)
                    Rows = H.DGV1.Rows.Count
                    H.CellDoubleClick(H.DGV1, New DataGridViewCellEventArgs(0, 0))
                End Sub)
        Frm.M_VIEW.PerformClick()
        Assert.Equal(4, Rows)
        ' Exactly one GL_JE window opens, showing the asset's stored entry number and its four
        ' lines.
        Dim Je = Main.MdiChildren.OfType(Of Lib5.GL_JE).Single
        Assert.Equal(CStr(Jid), Je.T_ID.Text)
        Assert.Equal(4, Je.DGV.Rows.Count)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub EachMethodSpreadsCostLessSalvageByItsRule()
        Asset("A1", "G1")
        OpenListing("A1")
        ' Cost 1,200, salvage 200, 12 months: the first month tells the methods apart.
        For Each M In {("Straight Line", 83.33), ("Declining Balance", 200.0), ("Sum of Years Digits", 153.85)}
            OnModal(Setup("1200", "200", M.Item1, "1"))
            Frm.M_SETUP.PerformClick()
            ' Every method writes 12 months totalling 1000 and ends with a book value of 200, the
            ' salvage.
            Assert.Equal("12|1000.00|200.00", Scalar("SELECT CONCAT_WS('|', COUNT(*), ROUND(SUM(dou_depre), 2), ROUND(MIN(dou_book), 2)) FROM ame_mt_ite_fa_sd WHERE var_id = 'A1'"))
            Assert.Equal(M.Item2, Scalar("SELECT dou_depre FROM ame_mt_ite_fa_sd WHERE var_id = 'A1' ORDER BY dat_month LIMIT 1"))
        Next
        Assert.Empty(Messages)
    End Sub
End Class
