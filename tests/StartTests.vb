Imports Xunit
Imports CustomClass

''' <summary>The start: the main window opens each of the four windows with no error.</summary>
Public Class StartTests
    Public Sub New()
        Reset()
        MasterData()
    End Sub

    <Fact>
    Public Sub EachMenuEntryOpensItsWindow()
        Dim Main As New Main.MainWindow
        CustomModule.F = Main
        Main.Show()
        Try
            For Each Item As ToolStripMenuItem In {Main.M_FA, Main.M_GRO, Main.M_LIS, Main.M_JE}
                Item.PerformClick()
                Application.DoEvents()
            Next
            Assert.Equal({"FA_ITE_FA", "FA_ITE_FA_GRO", "FA_ITE_LIS", "FA_ITE_JE"}, Main.MdiChildren.Select(Function(c) c.Name).ToArray)
            Assert.Empty(Messages)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PickedRecordIsTheOneBrowsedTo()
        For Each G As String In {"G1", "G2", "G3"}
            Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES (@p0, 'Fixed Asset', @p1)", G, "Group " & G)
        Next
        Dim Frm As New Lib6.FA_ITE_FA_GRO
        Frm.Show()
        Try
            OnModal(Pick("G2"))
            Frm.B_ID.PerformClick()
            Assert.Equal("G2", Frm.T_ID.Text)
            Frm.B_N.PerformClick()
            Assert.Equal("G3", Frm.T_ID.Text)
            Frm.B_F.PerformClick()
            Assert.Equal("G1", Frm.T_ID.Text)
        Finally
            Frm.Close()
        End Try
    End Sub
End Class
