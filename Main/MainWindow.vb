''' <summary>The MDI main window, one menu entry for each window of the module.</summary>
Public Class MainWindow
    Inherits Form

    Public WithEvents M_FA As New ToolStripMenuItem("Fixed Asset")
    Public WithEvents M_GRO As New ToolStripMenuItem("Asset Group")
    Public WithEvents M_LIS As New ToolStripMenuItem("Asset Listing")
    Public WithEvents M_JE As New ToolStripMenuItem("Post to Journal Entry")

    Public Sub New()
        Dim Menu As New MenuStrip
        Menu.Items.AddRange({M_FA, M_GRO, M_LIS, M_JE})
        Controls.Add(Menu)
        ' Setting MainMenuStrip lets the menus of MDI child forms merge into this strip.
        MainMenuStrip = Menu
        IsMdiContainer = True
        Text = CustomClass.CustomModule.AppMsg
        Size = New Size(1200, 850)
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Each click builds a new form, so clicking an entry twice opens two copies. Any sender other
    ''' than M_FA, M_GRO or M_LIS, including M_JE, opens Lib6.FA_ITE_JE.
    ''' </summary>
    Private Sub Menu_Click(sender As Object, e As EventArgs) Handles M_FA.Click, M_GRO.Click, M_LIS.Click, M_JE.Click
        Dim Frm As Form
        If sender Is M_FA Then
            Frm = New Lib6.FA_ITE_FA
        ElseIf sender Is M_GRO Then
            Frm = New Lib6.FA_ITE_FA_GRO
        ElseIf sender Is M_LIS Then
            Frm = New Lib6.FA_ITE_LIS
        Else
            Frm = New Lib6.FA_ITE_JE
        End If
        ' MdiParent is set before Show so that the child opens inside this window, which the
        ' constructor made an MDI container.
        Frm.MdiParent = Me
        Frm.Show()
    End Sub
End Class
