Imports Xunit
Imports System.IO

''' <summary>The change-key, attachment and import/export dialogs, opened from the windows' menus.</summary>
Public Class DialogTests
    Inherits WindowTest

    ''' <summary>
    ''' The serial is built as SN- plus the ID, so it can be checked after the key change.
    ''' </summary>
    Private Sub Asset(ID As String, Name As String)
        Sql("INSERT INTO ame_mt_ite (var_id, var_type, var_name, var_uomid) VALUES (@p0, 'Fixed Asset', @p1, 'EA')", ID, Name)
        Sql("INSERT INTO ame_mt_ite_fa (var_id, var_location, var_serial) VALUES (@p0, 'L1', CONCAT('SN-', @p0))", ID)
        Sql("INSERT INTO ame_mt_ite_uom (var_id, var_uomid) VALUES (@p0, 'EA')", ID)
        ' One account row per link type, with the accounts 1500, 1600 and 6100.
        For Each L In {({"IC", "1500"}), ({"FA_ACCU_DEPRE", "1600"}), ({"FA_DEPRE_EXP", "6100"})}
            Sql("INSERT INTO ame_mt_acc_set VALUES (@p0, @p1, 'NA', @p2)", L(0), ID, L(1))
        Next
    End Sub

    Private Sub Group(ID As String, Name As String)
        Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES (@p0, 'Fixed Asset', @p1)", ID, Name)
    End Sub

    <Fact>
    Public Sub ChangeKeyMovesTheAssetWithItsRows()
        Asset("A1", "Truck")
        Asset("A2", "Van")
        Sql("INSERT INTO ame_mt_ite_fa_sd (var_id, dat_month, dou_depre) VALUES ('A1', '2024-01-31', 100)")
        ' A file in the asset's attachment folder shows whether the key change moves the folder.
        Directory.CreateDirectory(Path.Combine(ImgPath, "MT_ITE", "A1"))
        File.WriteAllText(Path.Combine(ImgPath, "MT_ITE", "A1", "deed.txt"), "x")
        Dim Frm = Open(Of Lib6.FA_ITE_FA)(Function(m) m.M_FA)
        Frm.B_F.PerformClick()
        Assert.Equal("A1", Frm.T_ID.Text)
        ' The empty ID and the existing A2 each give a message answered OK; B1 then succeeds
        ' without a message, so the count is 2.
        OnModal(Sub(f)
                    Dim K = CType(f, MT.MT_CHA_KEY)
                    K.T_NEW_ID.Text = "" : K.B_OK.PerformClick()
                    K.T_NEW_ID.Text = "A2" : K.B_OK.PerformClick()
                    K.T_NEW_ID.Text = "B1" : K.B_OK.PerformClick()
                End Sub, Reply(DialogResult.OK), Reply(DialogResult.OK))
        Frm.M_KEY.PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.Contains("'A2' already exists", Messages(1))
        ' The window reloads under B1 with the name, accounts, location and serial moved along.
        Assert.Equal({"B1", "Truck", "1500", "1600", "6100", "L1", "SN-A1"}, {Frm.T_ID.Text, Frm.T_NAME_EN.Text, Frm.T_IC.Text, Frm.T_AD.Text, Frm.T_DE.Text, Frm.T_LOCATION.Text, Frm.T_SERIAL.Text})
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ame_mt_ite WHERE var_id = 'A1'"))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_fa_sd WHERE var_id = 'B1'"))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ame_mt_ite_uom WHERE var_id = 'B1'"))
        ' The folder is renamed to B1, and nothing stays under A1.
        Assert.True(File.Exists(Path.Combine(ImgPath, "MT_ITE", "B1", "deed.txt")) And Not Directory.Exists(Path.Combine(ImgPath, "MT_ITE", "A1")))
        ' The moved folder still holds a file, so the attach item keeps its mark.
        Assert.NotNull(Frm.M_ATTACH.Image)
    End Sub

    <Fact>
    Public Sub AttachmentSetsAndClearsTheMark()
        Dim Src = Path.Combine(ImgPath, "note.txt")
        File.WriteAllText(Src, "x")
        Asset("A1", "Truck")
        Group("G1", "Vehicles")
        Dim Fa = Open(Of Lib6.FA_ITE_FA)(Function(m) m.M_FA)
        Dim Gro = Open(Of Lib6.FA_ITE_FA_GRO)(Function(m) m.M_GRO)
        ' The same steps run on the asset window and the group window through an anonymous type
        ' holding each one's form, B_F and attach item.
        For Each W In {New With {.Frm = CType(Fa, Form), .B_F = Fa.B_F, .Item = Fa.M_ATTACH}, New With {.Frm = CType(Gro, Form), .B_F = Gro.B_F, .Item = Gro.M_ATTACH}}
            W.B_F.PerformClick()
            Assert.Null(W.Item.Image)
            ' The file is added and the dialog is cancelled; the mark still appears afterwards.
            OnModal(Sub(f)
                        CType(f, MT.MT_UPLOAD).AddFile(Src)
                        f.DialogResult = DialogResult.Cancel
                    End Sub)
            W.Item.PerformClick()
            Assert.NotNull(W.Item.Image)
            Dim Listed As String() = Nothing
            ' Records the listed files, then removes them; Yes answers the question the removal
            ' asks, which gives one message per window, two in all.
            OnModal(Sub(f)
                        Dim U = CType(f, MT.MT_UPLOAD)
                        Listed = U.LB_FILE.Items.Cast(Of String).ToArray
                        U.B_REMOVE.PerformClick()
                        f.DialogResult = DialogResult.Cancel
                    End Sub, Reply(DialogResult.Yes))
            W.Item.PerformClick()
            Assert.Equal({"note.txt"}, Listed)
            Assert.Null(W.Item.Image)
        Next
        Assert.Equal(2, Messages.Count)
    End Sub

    ''' <summary>Runs the import or export dialog that Item opens on File; returns its message.</summary>
    Private Function RunIE(Item As ToolStripMenuItem, File As String) As String
        ' Expects the run to add exactly one message and returns that message.
        Dim N = Messages.Count
        OnModal(Sub(f)
                    Dim D = CType(f, IE.SYS_IE)
                    D.T_FILE.Text = File
                    D.B_RUN.PerformClick()
                    f.DialogResult = DialogResult.Cancel
                End Sub, Reply(DialogResult.OK))
        Item.PerformClick()
        Assert.Equal(N + 1, Messages.Count)
        Return Messages.Last
    End Function

    <Fact>
    Public Sub ExportChangeImportAddsAndUpdates()
        Dim Csv = Path.Combine(ImgPath, "out.csv")
        Asset("A1", "Truck")
        Group("G1", "Vehicles")
        Dim Fa = Open(Of Lib6.FA_ITE_FA)(Function(m) m.M_FA)
        Dim Gro = Open(Of Lib6.FA_ITE_FA_GRO)(Function(m) m.M_GRO)

        RunIE(Fa.M_EXPORT, Csv)
        Dim L = File.ReadAllLines(Csv).ToList
        ' The export is a header line plus the one asset.
        Assert.Equal(2, L.Count)
        Assert.StartsWith("A1,Truck,", L(1))
        ' A2 is a copy that should be added; A3 has the unknown unit XX and should be refused; A1
        ' is renamed and should be updated.
        L.Add(L(1).Replace("A1,Truck,", "A2,Van,"))
        ' The unit is found as ",EA," because it sits between two commas in the line.
        L.Add(L(1).Replace("A1,Truck,", "A3,Bad,").Replace(",EA,", ",XX,"))
        L(1) = L(1).Replace("Truck", "Big truck")
        File.WriteAllLines(Csv, L)
        Assert.Contains("1 asset(s) added, 1 updated, 1 refused", RunIE(Fa.M_IMPORT, Csv))
        Fa.B_F.PerformClick()
        Assert.Equal("Big truck", Fa.T_NAME_EN.Text)
        Fa.B_N.PerformClick()
        Assert.Equal({"A2", "Van", "1500", "L1"}, {Fa.T_ID.Text, Fa.T_NAME_EN.Text, Fa.T_IC.Text, Fa.T_LOCATION.Text})
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ame_mt_ite WHERE var_id = 'A3'"))

        RunIE(Gro.M_EXPORT, Csv)
        L = File.ReadAllLines(Csv).ToList
        Assert.StartsWith("G1,Vehicles,", L(1))
        ' G2 is added and G1 renamed to Cars, so the import reports 1 added, 1 updated and 0
        ' refused.
        L.Add(L(1).Replace("G1,Vehicles,", "G2,Machines,"))
        L(1) = L(1).Replace("Vehicles", "Cars")
        File.WriteAllLines(Csv, L)
        Assert.Contains("1 asset group(s) added, 1 updated, 0 refused", RunIE(Gro.M_IMPORT, Csv))
        Gro.B_F.PerformClick()
        Assert.Equal("Cars", Gro.T_NAME.Text)
        Gro.B_N.PerformClick()
        Assert.Equal({"G2", "Machines"}, {Gro.T_ID.Text, Gro.T_NAME.Text})
    End Sub
End Class
