Imports Xunit
Imports CustomClass

''' <summary>The asset window's Transactions and Movement tabs and the document windows they open.</summary>
Public Class DocumentTests
    Inherits WindowTest

    ''' <summary>
    ''' Module codes checked by the double-click test; each code's position K sets how many empty
    ''' documents come before its own.
    ''' </summary>
    Private Shared ReadOnly Modules As String() = {"AP-PO", "AP-IN", "AP-RET", "AP-DN", "AR-QUO", "AR-SO", "AR-IN", "AR-RET", "AR-CN",
                                                   "IC-TF", "IC-IU", "IC-ICUOM", "IC-IP", "IC-IA"}

    ''' <summary>A document of module Code with one line per item (line numbers from 1, quantity 2, amount 100).</summary>
    Private Sub Doc(Code As String, Id As String, Day As Date, Status As String, Location As String, ParamArray Items() As String)
        ' The code gives the tables: "AP-PO" becomes ame_ap_po, with its lines in ame_ap_po_det.
        Dim T As String = "ame_" & Code.ToLower.Replace("-", "_")
        Sql("INSERT INTO " & T & " (var_id, dat_date, var_status) VALUES (@p0, @p1, @p2)", Id, Day, Status)
        For I As Integer = 0 To Items.Length - 1
            Sql("INSERT INTO " & T & "_det (int_line, var_id, var_itemid, var_location, dou_qty, dou_amount) VALUES (@p0, @p1, @p2, @p3, 2, 100)",
                I + 1, Id, Items(I), Location)
        Next
    End Sub

    ''' <summary>Assets FA1 and FA2; opens the asset window on FA1 with B_F.</summary>
    Private Function OpenAsset() As Lib6.FA_ITE_FA
        For Each A As String In {"FA1", "FA2"}
            ' Each name equals its ID.
            Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name) VALUES (@p0, 'Fixed Asset', @p0)", A)
            Sql("INSERT INTO ame_mt_ite_fa (var_id) VALUES (@p0)", A)
        Next
        Dim Frm = Open(Of Lib6.FA_ITE_FA)(Function(m) m.M_FA)
        Frm.B_F.PerformClick()
        Assert.Equal("FA1", Frm.T_ID.Text)
        Return Frm
    End Function

    Private Shared Function Lines(Dgv As DataGridView) As String()
        Return Dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Format("{0} {1}/{2} {3}", r.Cells("Module").Value, r.Cells("Entry No").Value, r.Cells("E_N_O").Value, r.Cells("Quantity").Value)).ToArray
    End Function

    Private Sub TickAll(Frm As Lib6.FA_ITE_FA, List As CheckedListBox)
        List.SelectedIndex = 0
        List.SetItemChecked(0, True)
        ' The window's mouse handler turns the ticked item 0 into a tick on every item.
        Frm.MouseUpAndDown(List, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub TransactionsListTheAssetsLinesByStatusRangeAndModule()
        Doc("AP-PO", "P1", #1/10/2024#, "Posted", "L1", "FA1", "FA2")
        Doc("AP-IN", "I1", #2/10/2024#, "Unposted", "L1", "FA1")
        Doc("AR-SO", "S1", #5/1/2023#, "Posted", "L1", "FA1")
        Doc("IC-TF", "T1", #3/1/2024#, "Posted", "L1", "FA2", "FA1")
        Dim Frm = OpenAsset()
        Frm.TC.SelectedTab = Frm.TP5

        Frm.C_STATUS.SelectedItem = "Posted"
        Frm.C_RANGE.SelectedItem = "Custom"
        ' Custom enables the date boxes.
        Assert.True(Frm.D_DF.Enabled)
        Frm.D_DF.Value = #1/1/2024# : Frm.D_DT.Value = #12/31/2024#
        For Each M As String In {"AP-PO", "AP-IN", "AR-SO"}
            Frm.C_LIST1.SetItemChecked(Frm.C_LIST1.Items.IndexOf(M), True)
        Next
        Frm.B_SEARCH.PerformClick()
        ' AP-IN is unposted, AR-SO out of range, IC-TF not ticked.
        Assert.Equal({"AP-PO P1/1 2"}, Lines(Frm.DGV4))
        ' The Amount column is right-aligned.
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, Frm.DGV4.Columns("Amount").DefaultCellStyle.Alignment)

        Frm.C_STATUS.SelectedItem = "All"
        Frm.C_RANGE.SelectedItem = "All"
        TickAll(Frm, Frm.C_LIST1)
        Frm.B_SEARCH.PerformClick()
        ' With every filter open, rows come in date order: the 2023 order first, then January,
        ' February and March 2024.
        Assert.Equal({"AR-SO S1/1 2", "AP-PO P1/1 2", "AP-IN I1/1 2", "IC-TF T1/2 2"}, Lines(Frm.DGV4))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub MovementListsTheAssetsStockLinesByLocationRangeAndModule()
        Doc("AP-IN", "I1", #1/10/2024#, "Posted", "L1", "FA1", "FA2")
        Doc("AR-IN", "S1", #2/10/2024#, "Unposted", "L1", "FA1")
        Doc("AR-RET", "R1", #2/11/2024#, "Posted", "L2", "FA1")
        Doc("IC-TF", "T1", #3/1/2024#, "Posted", "L1", "FA1")
        Doc("IC-IA", "A1", #5/1/2023#, "Posted", "L1", "FA1")
        Doc("AP-PO", "P1", #1/10/2024#, "Posted", "L1", "FA1")
        Dim Frm = OpenAsset()
        Frm.TC.SelectedTab = Frm.TP7

        Frm.T_LOC.Text = "L1"
        Frm.C_RANGE1.SelectedItem = "Custom"
        Frm.D_DF1.Value = #1/1/2024# : Frm.D_DT1.Value = #12/31/2024#
        For Each M As String In {"AP-IN", "AR-IN", "AR-RET", "IC-IA"}
            Frm.C_LIST2.SetItemChecked(Frm.C_LIST2.Items.IndexOf(M), True)
        Next
        Frm.B_SEARCH1.PerformClick()
        ' AR-RET is at L2, IC-TF not ticked, IC-IA out of range; AR-IN goes out of stock.
        Assert.Equal({"AP-IN I1/1 2", "AR-IN S1/1 -2"}, Lines(Frm.DGV6))

        ' An empty location removes that filter, so AR-RET at L2 is listed too.
        Frm.T_LOC.Text = ""
        Frm.C_RANGE1.SelectedItem = "All"
        TickAll(Frm, Frm.C_LIST2)
        Frm.B_SEARCH1.PerformClick()
        ' The purchase order moves no stock.
        Assert.Equal({"IC-IA A1/1 2", "AP-IN I1/1 2", "AR-IN S1/1 -2", "AR-RET R1/1 2", "IC-TF T1/1 2"}, Lines(Frm.DGV6))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheDocumentAtItsLine()
        ' Gives module K exactly K empty documents, C01 to Ck, before D1 and D2.
        For K As Integer = 0 To Modules.Length - 1
            Dim M As String = Modules(K)
            ' K documents without lines come first, so each module's D1 has its own position.
            For C As Integer = 1 To K
                Doc(M, "C" & C.ToString("00"), #1/1/2024#, "Posted", "L1")
            Next
            Doc(M, "D1", #1/10/2024#, "Posted", "L1", "FA1")
            Doc(M, "D2", #1/11/2024#, "Posted", "L1", "FA2", "FA1")
        Next
        Dim Frm = OpenAsset()
        Frm.TC.SelectedTab = Frm.TP5
        TickAll(Frm, Frm.C_LIST1)
        Frm.B_SEARCH.PerformClick()
        ' Finds the single FA1 row for module and entry, checks its line, then double-clicks it.
        Dim Click = Sub(M As String, Id As String, Line As Integer)
                        Dim Row = Frm.DGV4.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Module").Value = M AndAlso r.Cells("Entry No").Value = Id)
                        Assert.Equal(Line, CInt(Row.Cells("E_N_O").Value))
                        Frm.CellDoubleClick(Frm.DGV4, New DataGridViewCellEventArgs(0, Row.Index))
                    End Sub

        For Each M As String In Modules
            For Each D In {("D2", 2), ("D1", 1)}
                Click(M, D.Item1, D.Item2)
                ' Window names use underscores, so "AP-PO" looks for AP_PO; opening D1 after D2
                ' must reuse that window.
                Dim Windows = Main.MdiChildren.OfType(Of Stubs.DocumentWindow).Where(Function(w) w.Name = M.Replace("-", "_")).ToArray
                Assert.Single(Windows)
                Assert.Equal(D.Item1, Windows(0).T_ID.Text)
                ' IC-IP opens the document without choosing its line.
                If M <> "IC-IP" Then Assert.Equal(D.Item2, CInt(Windows(0).DGV.SelectedRows.Cast(Of DataGridViewRow).Single.Cells("Entry No").Value))
            Next
        Next
        Assert.Empty(Messages)

        ' A user with the purchase order right only.
        For Each W In Main.MdiChildren.OfType(Of Stubs.DocumentWindow).ToArray
            W.Close()
        Next
        ' U1 has Register on AP_PO but only EDIT on AP_IN, so only the purchase order window may
        ' open.
        Sql("INSERT INTO ame_sys_user_right (var_userid, var_form, var_permission) VALUES ('U1', 'AP_PO', 'Register'), ('U1', 'AP_IN', 'EDIT')")
        CustomModule.UID = "U1"
        ' Answers the refusal message that the AP-IN click shows.
        OnModal(Reply(DialogResult.OK))
        Click("AP-IN", "D1", 1)
        Click("AP-PO", "D1", 1)
        Assert.Equal({"AP_PO"}, Main.MdiChildren.OfType(Of Stubs.DocumentWindow).Select(Function(w) w.Name).ToArray)
        Assert.Equal({"You have no right to Register in AP_IN."}, Messages)
    End Sub
End Class
