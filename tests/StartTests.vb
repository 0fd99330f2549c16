Imports Xunit
Imports CustomClass

''' <summary>The start: the main window opens each of the four windows with no error.</summary>
Public Class StartTests
    Inherits WindowTest

    <Fact>
    Public Sub EachMenuEntryOpensItsWindow()
        Open(Of Lib6.FA_ITE_FA)(Function(m) m.M_FA)
        Open(Of Lib6.FA_ITE_FA_GRO)(Function(m) m.M_GRO)
        Open(Of Lib6.FA_ITE_LIS)(Function(m) m.M_LIS)
        Open(Of Lib6.FA_ITE_JE)(Function(m) m.M_JE)
        ' The child windows keep their opening order, and no message box appeared.
        Assert.Equal({"FA_ITE_FA", "FA_ITE_FA_GRO", "FA_ITE_LIS", "FA_ITE_JE"}, Main.MdiChildren.Select(Function(c) c.Name).ToArray)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub PickedRecordIsTheOneBrowsedTo()
        For Each G As String In {"G1", "G2", "G3"}
            Sql("INSERT INTO ame_mt_ite_gro (var_id, var_type, var_name) VALUES (@p0, 'Fixed Asset', @p1)", G, "Group " & G)
        Next
        Dim Frm = Open(Of Lib6.FA_ITE_FA_GRO)(Function(m) m.M_GRO)
        OnModal(Pick("G2"))
        Frm.B_ID.PerformClick()
        Assert.Equal("G2", Frm.T_ID.Text)
        ' B_N and B_F step from the picked record: next gives G3 and first gives G1.
        Frm.B_N.PerformClick()
        Assert.Equal("G3", Frm.T_ID.Text)
        Frm.B_F.PerformClick()
        Assert.Equal("G1", Frm.T_ID.Text)
    End Sub
End Class
