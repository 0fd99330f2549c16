' Lists fixed assets in one grid and shows the depreciation schedule of the selected asset in a
' second grid, both filled by MyLoad_AssetListing from stored procedure results. The constructor
' reads the amount decimal count and the currency once, then loads the full list, and later passes
' these two values to the setup and history dialogs. Switching tabs or finishing a setup reloads
' whichever tab is shown for the asset selected in DGV1, so DGV1's selection drives every other
' action.
Imports MySql.Data.MySqlClient
Imports CustomClass.CustomModule

Public Class FA_ITE_LIS
    Private A_CURRENY As String, A_DEC_AMT_FUN As Integer, A_DTS As DataSet, A_MDA As MySqlDataAdapter()

    Public Sub New()
        InitializeComponent()

        CustomClass.CustomModule.GridProperty("FA-LIS", "FA-LIS", DGV1)
        CustomClass.CustomModule.GridProperty("FA-SCH", "FA-SCH", DGV2)

        Dim A_DS As DataSet = GetProcedure("AME_PRO_LOAD_CUR_RATE_DEC", "P1", "DEC_FUN", "P2", "")

        ' If either result table is empty, the field keeps its default (0 decimals, or Nothing for
        ' the currency).
        If A_DS.Tables(0).Rows.Count > 0 Then A_DEC_AMT_FUN = A_DS.Tables(0).Rows(0)("int_amt")
        If A_DS.Tables(1).Rows.Count > 0 Then A_CURRENY = A_DS.Tables(1).Rows(0)("var_id")

        ' With programmatic sort mode, clicking a schedule column header does not reorder the rows
        ' by itself.
        DGV2.Columns.Cast(Of DataGridViewColumn)().ToList().ForEach(Sub(c) c.SortMode = DataGridViewColumnSortMode.Programmatic)

        DGV1.Columns("Depreciation Start Date").DefaultCellStyle.Format = "dd-MMM-yyyy"
        DGV1.Columns("Last Posting Date").DefaultCellStyle.Format = "dd-MMM-yyyy"
        DGV1.Columns("Purchase Date").DefaultCellStyle.Format = "dd-MMM-yyyy"
        DGV2.Columns("Month Ending").DefaultCellStyle.Format = "dd-MMM-yyyy"

        A_MDA = CustomClass.CustomModule.MySqlDataAdapter(New String() {"ame_gl_je_det"}, "FA_JE", New String() {}, A_DTS)

        MyLoad_AssetListing("LIST", "")
    End Sub

    Sub MyLoad_AssetListing(Type As String, Item As String)
        Try
            Dim A_DS As DataSet = GetProcedure("AME_PRO_LOAD_DETAIL", "P1", "FA", "P2", Type, "P3", Item)

            ' Any other Type value runs the procedure but changes no control.
            Select Case Type
                Case "LIST"
                    DGV1.Rows.Clear()
                    A_DS.Tables(0).Rows.Cast(Of DataRow)().ToList().ForEach(Sub(r) DGV1.Rows.Add(r.ItemArray))
                    If Item <> "" Then
                        ' If no row's first cell matches Item, FirstOrDefault gives Nothing and
                        ' the current cell is cleared.
                        DGV1.CurrentCell = (From dr As DataGridViewRow In DGV1.Rows Where NullOK(dr.Cells(0).Value) = Item Select dr.Cells(0)).FirstOrDefault()
                    End If
                Case "SCHEDULE"
                    DGV2.Rows.Clear()
                    A_DS.Tables(0).Rows.Cast(Of DataRow)().ToList().ForEach(Sub(r) DGV2.Rows.Add(r.ItemArray))
                    ' The second result table holds the asset header; without a row, the five
                    ' labels are cleared so values from a previously selected asset don't remain.
                    If A_DS.Tables(1).Rows.Count > 0 Then
                        L_1.Text = A_DS.Tables(1).Rows(0)("var_id")
                        L_2.Text = A_DS.Tables(1).Rows(0)("dat_beg")
                        L_3.Text = ToDoubleFormat(A_DS.Tables(1).Rows(0)("dou_cost"), A_DEC_AMT_FUN)
                        L_4.Text = A_DS.Tables(1).Rows(0)("var_meth")
                        L_5.Text = A_DS.Tables(1).Rows(0)("var_life")
                    Else
                        ClearCtrl(New Control() {L_1, L_2, L_3, L_4, L_5}, False)
                    End If
            End Select

        Catch ex As Exception
            ' Any failure, including a missing result table, is reported through Loading_Message
            ' rather than rethrown.
            Loading_Message(MSG_TYPE.ERR, MSG_KEY.File_Opened, New String() {})
        End Try
    End Sub

    Sub FA_ITE_LIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyIcon(Me)
    End Sub

    Sub SETUP_Click(sender As Object, e As EventArgs) Handles M_SETUP.Click, M_VIEW.Click, M_CLOSE.Click

        If sender Is M_SETUP Then
            ' A True result from MyPermission ends the click before anything is checked or opened.
            If CustomClass.CustomModule.MyPermission(FrmRep.Form, Permission.ALLOWADD, UCase(Me.Name)) Then Exit Sub

            If DGV1.SelectedRows.Count > 0 Then
                Dim A_DTR As DataGridViewRow = DGV1.SelectedRows(0), A_DT As DataTable = GetTable("ame_gl_je_det T1", "T1.int_jid", "T1.int_jid LIMIT 1", New Object() {
                        "T1.var_modid", "=", "FA_ACCU_DEPRE", "AND",
                        "COALESCE(T1.var_doctype, '')", "=", "", "AND",
                        "T1.var_itemid", "=", NullOK(A_DTR.Cells(0).Value)}, Nothing, Nothing)
                ' The query is limited to one row, so the count is either 0 or 1; one row means an
                ' accumulated-depreciation journal line without a document type already exists for
                ' this asset.
                If A_DT.Rows.Count = 1 Then
                    MsgBox("You cannot setup depreciation again because the selected asset is posted to journal entry.", MsgBoxStyle.Exclamation, AppMsg)
                    Exit Sub
                Else
                    Dim FA_ITE_SET As FA_ITE_SET = New FA_ITE_SET() With {.Text = "Setup Depreciation - [" & NullOK(A_DTR.Cells(0).Value) & " - " & NullOK(A_DTR.Cells(1).Value) & "]",
                       .PRO_ITEM = NullOK(A_DTR.Cells(0).Value), .PRO_CURRENY = A_CURRENY}

                    If FA_ITE_SET.ShowDialog() = DialogResult.OK Then
                        Loading_Message(MSG_TYPE.STS, MSG_KEY.Loading, New String() {})
                        ' Only the visible tab is reloaded, and the item id is passed so the list
                        ' reselects the asset that was set up.
                        If TC.SelectedTab Is TP1 Then MyLoad_AssetListing("LIST", FA_ITE_SET.PRO_ITEM) Else If TC.SelectedTab Is TP2 Then MyLoad_AssetListing("SCHEDULE", FA_ITE_SET.PRO_ITEM)
                    End If

                End If

            End If
        ElseIf sender Is M_VIEW Then
            If DGV1.SelectedRows.Count > 0 Then
                Dim A_DTR As DataGridViewRow = DGV1.SelectedRows(0)
                With New FA_ITE_HIS
                    .Params.Add(NullOK(A_DTR.Cells(0).Value))
                    ' The history dialog receives the asset id first and the decimal count second.
                    .Params.Add(A_DEC_AMT_FUN)
                    .ShowDialog()
                End With
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub TC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TC.SelectedIndexChanged
        ' Requiring focus limits reloading to tab changes made while the tab control has focus.
        If TC.Focused AndAlso DGV1.SelectedRows.Count > 0 Then
            Dim A_DR As DataGridViewRow = DGV1.SelectedRows(0)

            If TC.SelectedTab Is TP1 Then
                MyLoad_AssetListing("LIST", NullOK(A_DR.Cells(0).Value))
            ElseIf TC.SelectedTab Is TP2 Then
                MyLoad_AssetListing("SCHEDULE", NullOK(A_DR.Cells(0).Value))
            End If

        End If
    End Sub

End Class
