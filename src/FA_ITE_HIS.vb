' Shows one item's history. Load_Press runs AME_PRO_LOAD_DETAIL with Params(0) as key, binds the
' first result table to DGV1 and fills L_1 to L_5 from the second. Params(1) gives the decimal
' places for numeric display. The constructor leaves Params empty, so the caller must fill both
' entries before the form loads. Double-clicking a row opens or reuses the GL_JE child form.
Imports CustomClass
Public Class FA_ITE_HIS
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Params = New List(Of Object)
    End Sub
    Sub Load_Press()
        Try
            ' Table 0 holds the grid rows and table 1 the summary. If table 1 is missing, the
            ' access below throws and the Catch reports it.
            Dim _Ds As DataSet = GetProcedure("AME_PRO_LOAD_DETAIL", "P1", "FA", "P2", "JE_HIS", "P3", Params(0))
            DGV1.DataSource = _Ds.Tables(0)
            Dim CSNumber As DataGridViewCellStyle = New DataGridViewCellStyle
            CSNumber.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV1.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(_Col As DataGridViewColumn)
                                                                        Select Case _Col.ValueType
                                                                            Case GetType(Date)
                                                                                _Col.DefaultCellStyle.Format = "dd-MMM-yyyy"

                                                                            Case GetType(Double), GetType(Decimal)
                                                                                ' Params(1) is appended to "N", so a value of 2
                                                                                ' gives "N2" and 1234.5 shows as 1,234.50.
                                                                                _Col.DefaultCellStyle.Format = "N" & Params(1)
                                                                                _Col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                                _Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                        End Select
                                                                    End Sub)
            DGV1.AutoResizeColumns()
            ' Only the first summary row is read. With none, ClearCtrl empties the labels instead.
            If _Ds.Tables(1).Rows.Count > 0 Then
                L_1.Text = _Ds.Tables(1)(0)("var_id")
                L_2.Text = _Ds.Tables(1)(0)("dat_beg")
                L_3.Text = ToDoubleFormat(_Ds.Tables(1)(0)("dou_cost"), Params(1))
                L_4.Text = _Ds.Tables(1)(0)("var_meth")
                L_5.Text = _Ds.Tables(1)(0)("var_life")
            Else
                ClearCtrl(New Control() {L_1, L_2, L_3, L_4, L_5}, False)
            End If
        Catch ex As Exception
            Loading_Message(MSG_TYPE.ERR, MSG_KEY.DIDNOT_LOADED_SUCCESSFUL, ex.Message)
        End Try
    End Sub
    Public Sub FA_ITE_HIS_Load(sender As Object, e As EventArgs) Handles Me.Load
        MyIcon(Me)
        Me.Top = 0
        Load_Press()
    End Sub

    Public Sub CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellDoubleClick
        ' RowIndex is -1 for a header double-click, which has no row to open.
        If e.RowIndex = -1 Then Exit Sub
        If MyPermission(FrmRep.GL_JE, Permission.Modified, "GL_JE") = True Then Exit Sub
        Dim dr As DataGridViewRow = DGV1.Rows(e.RowIndex)
        Dim _Frm As Form = GetChild("GL_JE", "GL_JE")
        Dim _GL_JE As GL_JE = Nothing
        ' Under ShowDialog, this closes the dialog with OK. Set before GL_JE opens: until then Mono
        ' keeps the main window disabled, and B_N.PerformClick does nothing.
        DialogResult = DialogResult.OK
        ' An open GL_JE child is reused instead of creating a second one.
        If IsNothing(_Frm) = True Then _GL_JE = New GL_JE() Else _GL_JE = _Frm
        With _GL_JE
            .BringToFront()
            .MdiParent = F
            .Show()
            ' Slot 31 is set from the row's first cell before B_N is clicked, so the value is in
            ' place when that click runs.
            ARR_INDEX(31) = INDEX_NUM("ame_gl_je", dr.Cells(0).Value, "")
            .B_N.PerformClick()
        End With
    End Sub
    Property Params As List(Of Object)
End Class
