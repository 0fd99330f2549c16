' Copies a row picked in the lookup form held in the "SHOW" control back into this form, choosing
' the destination by the current value of CTRL. Header lookups fill text boxes, while detail
' lookups write into the current row of the grid that is the first control on the selected tab.
' Picking an item group also reloads that group's three linked account codes and names. The load
' handler only sets the icon and the menu overflow and moves the form to the top.
Imports CustomClass
Imports CustomClass.CustomModule
Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender must be the lookup grid. If it has no selected row, nothing is written and the lookup
    ''' form stays open. Only the first selected row is used, and its first cell holds the picked
    ''' code.
    ''' </summary>
    Public Sub DoubleClick_KeyPress(sender As Object)
        Dim F As Form = TryCast(Me.Controls("SHOW"), Form)
        Dim dtg As CustomDataGridView = TryCast(sender, CustomDataGridView)
        If dtg.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = dtg.SelectedRows(0)
            Select Case CTRL
                Case CTRL_KEYPRESS.T_ID
                    ' Picking an ID stores its index for the item table in ARR_INDEX, then raises
                    ' B_N's Click handler, before the lookup is closed.
                    ARR_INDEX(INDEX_TYPE.TB_ITEM_FA) = INDEX_NUM("ame_mt_ite_fa", r.Cells(0).Value, "")
                    B_N.PerformClick()
                    F.Close()
                Case CTRL_KEYPRESS.T_ITE_GRO
                    T_ITE_GRO.Text = r.Cells(0).Value
                    C_PREFIX.SelectedValue = NullOK(r.Cells("Prefix Number").Value)
                    ' The account fields are cleared first, so a group with no linked account of
                    ' some type leaves that pair empty instead of keeping the previous group's
                    ' values.
                    ClearCtrl(New Control() {T_IC, T_IC_NAME, T_AD, T_AD_NAME, T_DE, T_DE_NAME}, True)
                    Dim AccTypes() As Object = {"IC-GRO", "FA_ACCU_DEPRE-GRO", "FA_DEPRE_EXP-GRO"}
                    ' One query fetches the group's settings for all three account types. COALESCE
                    ' turns missing values from the left join into empty strings, so the text
                    ' assignments below never receive DBNull.
                    For Each row As DataRow In GetTable("ame_mt_acc_set T1 LEFT JOIN ame_mt_acc T2 ON T1.var_accid = T2.var_id",
                                           "COALESCE(T1.var_type,'') AS 'var_type',COALESCE(T1.var_subgroupid,'') AS 'var_subgroupid',COALESCE(T1.var_accid,'') AS 'var_accid', COALESCE(T2.var_name,'') AS 'var_name'",
                                           Nothing,
                                           New Object() {"T1.var_groupid", "=", T_ITE_GRO.Text.Trim,
                                                         "AND",
                                                         "T1.var_type", "IN", AccTypes},
                                           Nothing, Nothing).Rows
                        ' Each returned row fills the text box pair matching its type. If a type
                        ' comes back more than once, the last row's values remain.
                        Select Case row("var_type")
                            Case "IC-GRO"
                                T_IC.Text = row("var_accid")
                                T_IC_NAME.Text = row("var_name")
                            Case "FA_ACCU_DEPRE-GRO"
                                T_AD.Text = row("var_accid")
                                T_AD_NAME.Text = row("var_name")
                            Case "FA_DEPRE_EXP-GRO"
                                T_DE.Text = row("var_accid")
                                T_DE_NAME.Text = row("var_name")
                        End Select
                    Next
                Case CTRL_KEYPRESS.T_UOM
                    T_UOM.Text = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_VEN
                    T_VEN.Text = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_ASSET
                    T_IC.Text = r.Cells(0).Value
                    T_IC_NAME.Text = NullOK(r.Cells(1).Value)
                Case CTRL_KEYPRESS.T_AD
                    T_AD.Text = r.Cells(0).Value
                    T_AD_NAME.Text = NullOK(r.Cells(1).Value)
                Case CTRL_KEYPRESS.T_DE
                    T_DE.Text = r.Cells(0).Value
                    T_DE_NAME.Text = NullOK(r.Cells(1).Value)
                Case CTRL_KEYPRESS.T_LOC
                    T_LOC.Text = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_UOM_ASS_DET
                    ' Detail lookups write into the grid row holding the current cell, so that
                    ' grid must have a current cell.
                    Dim grid As CustomDataGridView = TryCast(TC.SelectedTab.Controls(0), CustomDataGridView)
                    Dim rw As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
                    rw.Cells("Assembly UOM Code").Value = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_UOM_DET
                    Dim grid As CustomDataGridView = TryCast(TC.SelectedTab.Controls(0), CustomDataGridView)
                    Dim rw As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
                    rw.Cells("UOM Code").Value = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_CUR
                    Dim grid As CustomDataGridView = TryCast(TC.SelectedTab.Controls(0), CustomDataGridView)
                    Dim rw As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
                    rw.Cells("Currency Code").Value = r.Cells(0).Value
                Case CTRL_KEYPRESS.T_PRI_COD
                    Dim grid As CustomDataGridView = TryCast(TC.SelectedTab.Controls(0), CustomDataGridView)
                    Dim rw As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
                    rw.Cells("Price Code").Value = r.Cells(0).Value
                    ' The first row takes its UOM from the header and its currency from the row
                    ' flagged tin_default = 1, and keeps its old currency if none is flagged. A
                    ' later row, e.g. index 3, copies UOM and currency from row 2.
                    If rw.Index = 0 Then
                        rw.Cells("UOM Code").Value = T_UOM.Text.Trim
                        Dim dtb As DataTable = GetTable("ame_mt_cur", "var_id", Nothing, New Object() {"tin_default", "=", 1}, Nothing, Nothing)
                        If dtb.Rows.Count > 0 Then
                            rw.Cells("Currency Code").Value = dtb(0)(0)
                        End If
                    Else
                        Dim rw1 As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex - 1)
                        rw.Cells("UOM Code").Value = rw1.Cells("UOM Code").Value
                        rw.Cells("Currency Code").Value = rw1.Cells("Currency Code").Value
                    End If
                Case CTRL_KEYPRESS.T_ITE
                    Dim grid As CustomDataGridView = TryCast(TC.SelectedTab.Controls(0), CustomDataGridView)
                    Dim rw As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
                    rw.Cells("Item ID").Value = r.Cells(0).Value
                    rw.Cells("Item Name").Value = r.Cells(1).Value
                    rw.Cells("UOM Code").Value = r.Cells("Uom ID").Value
                    ' The assembly UOM is seeded the same way: the header UOM for row 0, otherwise
                    ' the value from the row above.
                    If rw.Index = 0 Then
                        rw.Cells("Assembly UOM Code").Value = T_UOM.Text.Trim
                    Else
                        Dim rw1 As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex - 1)
                        rw.Cells("Assembly UOM Code").Value = rw1.Cells("Assembly UOM Code").Value
                    End If
            End Select
            ' The lookup form is closed after every pick, including CTRL values that match no case
            ' above.
            F.Close()
        End If
    End Sub
    Public Sub MT_ITE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyIcon(Me)
        MyOverFlowMenuStrip(MAIN)
        Me.Top = 0
    End Sub
End Class
