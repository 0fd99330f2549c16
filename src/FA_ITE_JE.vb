' Drives a form that lists fixed assets for the month chosen in D_DATE and lets the user tick rows
' toward a journal entry. MyLoad_AssetListing fills four grids from one stored-procedure call.
' DGV1 and DGV2 get editable Boolean tick columns. Tick changes in either grid are mirrored into
' the other by item group ID, and the depreciation total is then recomputed. A_DEC_AMT_FUN is read
' once in the constructor and must be set before any load, because every numeric format and total
' uses it.
Imports MySql.Data.MySqlClient
Imports CustomClass.CustomModule

Partial Public Class FA_ITE_JE
    Dim A_DEC_AMT_FUN As Integer
    Dim A_CURRENY As String
    Dim A_DTS As DataSet
    Dim A_MDA() As MySqlDataAdapter

    ''' <summary>
    ''' Reads result tables 0 and 1 of the procedure without checking how many tables came back, so
    ''' both must exist. Empty tables leave the fields at their defaults.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim DS As DataSet = GetProcedure("AME_PRO_LOAD_CUR_RATE_DEC", "P1", "DEC_FUN", "P2", "")
        If DS.Tables(0).Rows.Count > 0 Then
            A_DEC_AMT_FUN = DS.Tables(0)(0)("int_amt")
        End If

        If DS.Tables(1).Rows.Count > 0 Then
            A_CURRENY = DS.Tables(1)(0)("var_id")
        End If

        ' Programmatic sort mode means clicking a DGV4 header does not reorder its rows on its
        ' own.
        DGV4.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(c) c.SortMode = DataGridViewColumnSortMode.Programmatic)
        ' Builds the adapters for table ame_gl_je_det under the name FA_JE, passing A_DTS in, and
        ' keeps them in A_MDA.
        A_MDA = CustomClass.CustomModule.MySqlDataAdapter(New String() {"ame_gl_je_det"}, "FA_JE", New String() {}, A_DTS)

        ' Both the save and close menu items are wired to the same handler.
        AddHandler M_SAVE.Click, AddressOf SAVE_Click
        AddHandler M_CLOSE.Click, AddressOf SAVE_Click
    End Sub

    Sub MyLoad_TotalDepreciationExpense()
        Dim iDepAmt As Double = 0
        DGV2.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value = True).ToList.ForEach(Sub(r) iDepAmt = ToDouble(iDepAmt + ToDouble(r.Cells("Depreciation Expense").Value, A_DEC_AMT_FUN), A_DEC_AMT_FUN))
        L2.Text = "Total Depreciation Expense on " & D_DATE.Value.ToString("MMMM-yyyy") & " :  " & ToDoubleFormat(iDepAmt, A_DEC_AMT_FUN)
    End Sub

    Sub MyLoad_AssetListing()
        Try

            ' Takes the last day of the selected month, for example day 29 for February in a leap
            ' year. That day is passed as P3.
            Dim iDateFrom As Date = New Date(D_DATE.Value.Year, D_DATE.Value.Month, Date.DaysInMonth(D_DATE.Value.Year, D_DATE.Value.Month))
            Dim DS As DataSet = GetProcedure("AME_PRO_LOAD_DETAIL", "P1", "FA", "P2", "JE", "P3", iDateFrom)

            ' Clone copies only the schema, so column 0 can still change type. A DataColumn's
            ' DataType cannot change once the table holds rows. ImportRow then converts each row's
            ' first value to Boolean so the grid shows check boxes.
            Dim DT As DataTable = DS.Tables(0).Clone
            DT.Rows.Clear()
            DT.Columns(0).DataType = GetType(Boolean)

            DS.Tables(0).Rows.Cast(Of DataRow).ToList.ForEach(Sub(r) DT.ImportRow(r))
            DGV1.DataSource = DT
            ' The tick column is blanked in name and header. Later code therefore reaches it only
            ' by index 0.
            DGV1.Columns(0).Name = ""
            DGV1.Columns(0).HeaderText = ""

            ' Tick columns are the only editable cells. Double and Decimal columns are
            ' right-aligned, fixed width and formatted with A_DEC_AMT_FUN decimals. Every other
            ' column is read-only.
            DGV1.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(c)
                                                                        Dim ColType As Type = c.ValueType
                                                                        If ColType Is GetType(Boolean) Then
                                                                            c.ReadOnly = False
                                                                            c.Width = 50
                                                                        ElseIf ColType Is GetType(Double) _
                                                                         OrElse ColType Is GetType(Decimal) Then
                                                                            c.DefaultCellStyle.Format = "N" & A_DEC_AMT_FUN
                                                                            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                                                                            c.ReadOnly = True
                                                                            c.Width = 130
                                                                        Else
                                                                            c.ReadOnly = True
                                                                            If c.Name = "Item Group Name" Then
                                                                                c.Width = 200
                                                                            End If
                                                                        End If
                                                                    End Sub)
            ' The same clone-and-convert pattern for result table 1, the per-asset listing. Its
            ' rows must carry "Item Group ID" and "Depreciation Expense" columns for the sync and
            ' the total.
            DT = DS.Tables(1).Clone
            DT.Rows.Clear()
            DT.Columns(0).DataType = GetType(Boolean)

            DS.Tables(1).Rows.Cast(Of DataRow).ToList.ForEach(Sub(r) DT.ImportRow(r))
            DGV2.DataSource = DT
            DGV2.Columns(0).Name = ""
            DGV2.Columns(0).HeaderText = ""

            DGV2.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(c)
                                                                        Dim ColType As Type = c.ValueType
                                                                        If ColType Is GetType(Boolean) Then
                                                                            c.ReadOnly = False
                                                                            c.Width = 50
                                                                        ElseIf ColType Is GetType(Double) _
                                                                         OrElse ColType Is GetType(Decimal) Then


                                                                            c.DefaultCellStyle.Format = "N" & A_DEC_AMT_FUN
                                                                            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                                                                            c.ReadOnly = True
                                                                            c.Width = 130
                                                                        Else
                                                                            c.ReadOnly = True
                                                                            If c.Name = "Asset Name" Then
                                                                                c.Width = 200
                                                                            End If
                                                                        End If
                                                                    End Sub)

            ' Table 2 is bound as returned. The lambda sets formatting and widths but no ReadOnly
            ' flags, so the grid's own defaults apply.
            DGV3.DataSource = DS.Tables(2)
            DGV3.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(c)
                                                                        Dim ColType As Type = c.ValueType
                                                                        If ColType Is GetType(Double) _
                                                                         OrElse ColType Is GetType(Decimal) Then


                                                                            c.DefaultCellStyle.Format = "N" & A_DEC_AMT_FUN
                                                                            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                                                                            c.Width = 130
                                                                        Else
                                                                            If c.Name = "Account Name" Then
                                                                                c.Width = 200
                                                                            End If
                                                                        End If
                                                                    End Sub)
            ' In table 3, the "Description" column is the only one left editable. All others are
            ' set read-only.
            DGV4.DataSource = DS.Tables(3)
            DGV4.Columns.Cast(Of DataGridViewColumn).ToList.ForEach(Sub(c)
                                                                        Dim ColType As Type = c.ValueType
                                                                        If ColType Is GetType(Double) _
                                                                         OrElse ColType Is GetType(Decimal) Then


                                                                            c.DefaultCellStyle.Format = "N" & A_DEC_AMT_FUN
                                                                            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                                                            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                                                                            c.ReadOnly = True
                                                                            c.Width = 130
                                                                        Else
                                                                            c.ReadOnly = True
                                                                            If c.Name = "Account Name" Then
                                                                                c.Width = 200
                                                                            ElseIf c.Name = "Description" Then
                                                                                c.ReadOnly = False

                                                                                c.Width = 200
                                                                            End If
                                                                        End If
                                                                    End Sub)


            ' Clears any CheckBox controls hosted inside DGV1 and DGV2, so they don't stay checked
            ' over freshly loaded, unticked rows.
            DGV1.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is CheckBox).ToList.ForEach(Sub(c) TryCast(c, CheckBox).Checked = False)
            DGV2.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is CheckBox).ToList.ForEach(Sub(c) TryCast(c, CheckBox).Checked = False)

            ' Recomputed after binding, so the label matches the new, all-unticked DGV2.
            MyLoad_TotalDepreciationExpense()
        Catch ex As Exception
            ' Any failure in the load is reported with the generic load-error message. Grids keep
            ' whatever was bound before the failure point.
            Loading_Message(MSG_TYPE.MSG_ERROR, MSG_KEY.MSG_LOAD_ERROR, New String() {})
        End Try
    End Sub

    Sub FA_ITE_LIS_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Me.Top = 0

        MyIcon(Me)

        ' Snaps the picker to the first of its month. If this changes the value,
        ' D_DATE_ValueChanged also fires and runs a load before the explicit call below.
        D_DATE.Value = New Date(D_DATE.Value.Year, D_DATE.Value.Month, 1)
        MyLoad_AssetListing()
    End Sub

    ''' <summary>
    ''' Every date change reloads all four grids and discards the current ticks.
    ''' </summary>
    Sub D_DATE_ValueChanged(sender As Object, e As EventArgs) Handles D_DATE.ValueChanged
        MyLoad_AssetListing()
    End Sub

    ''' <summary>
    ''' Shared by DGV1 and DGV2, and reacts only to column 0 of data rows. The check that the
    ''' sender's tab is selected stops recursion. Writing ticks into the other grid raises its
    ''' CellValueChanged, but that grid sits on an unselected tab and so is ignored.
    ''' </summary>
    Sub DGV1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellValueChanged, DGV2.CellValueChanged
        If Not e.RowIndex = -1 And e.ColumnIndex = 0 Then
            If TC1.SelectedTab Is sender.Parent Then
                If sender Is DGV1 Then
                    ' Item group IDs are upper-cased on both sides so the match ignores case. DGV2
                    ' ticks are fully overwritten. For example, ticking group "g1" in DGV1 ticks
                    ' every DGV2 row whose ID is "G1" and unticks all others.
                    Dim IGroupID As List(Of String) = (From r As DataGridViewRow In DGV1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value = True) Select NullOK(r.Cells("Item Group ID").Value).ToUpper).ToList
                    DGV2.Rows.Cast(Of DataGridViewRow).ToList.ForEach(Sub(r)
                                                                          If IGroupID.Contains(NullOK(r.Cells("Item Group ID").Value).ToUpper) Then
                                                                              r.Cells(0).Value = True
                                                                          Else
                                                                              r.Cells(0).Value = False
                                                                          End If
                                                                      End Sub)
                Else
                    ' Reverse direction: the group IDs of ticked assets decide which DGV1 group
                    ' rows are ticked. One ticked asset in group G1 ticks the G1 group row, which
                    ' also unticks every other group.
                    Dim IGroupID As List(Of String) = (From r As DataGridViewRow In DGV2.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value = True) Select NullOK(r.Cells("Item Group ID").Value).ToUpper).ToList
                    DGV1.Rows.Cast(Of DataGridViewRow).ToList.ForEach(Sub(r)
                                                                          If IGroupID.Contains(NullOK(r.Cells("Item Group ID").Value).ToUpper) Then
                                                                              r.Cells(0).Value = True
                                                                          Else
                                                                              r.Cells(0).Value = False
                                                                          End If
                                                                      End Sub)
                End If

                ' Runs only after a sync on the active tab, so the label reflects the final DGV2
                ' ticks.
                MyLoad_TotalDepreciationExpense()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the first CustomDataGridView on the newly selected tab and the first CheckBox inside
    ''' it. This refreshes the hosted box, which the sync handler may have left stale while the grid
    ''' was hidden.
    ''' </summary>
    Sub TC1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TC1.SelectedIndexChanged
        Dim dgv As CustomClass.CustomDataGridView = TC1.SelectedTab.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is CustomClass.CustomDataGridView).FirstOrDefault
        If Not IsNothing(dgv) Then
            Dim chk As CheckBox = dgv.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is CheckBox).FirstOrDefault
            If Not IsNothing(chk) Then

                ' Counts ticked rows. The projection to group IDs does not affect the count, but
                ' it does require an "Item Group ID" column in that grid.
                Dim CheckedCount As Integer = (From r As DataGridViewRow In dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value = True) Select NullOK(r.Cells("Item Group ID").Value).ToUpper).Count

                ' The box is checked only when every row is ticked. An empty grid gives 0 = 0, so
                ' the box is checked.
                If CheckedCount = dgv.RowCount Then
                    chk.Checked = True
                Else
                    chk.Checked = False

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A check-box edit normally commits only when the cell loses focus. Ending the edit on click
    ''' or double-click commits it at once, so CellValueChanged and the sync run immediately.
    ''' </summary>
    Private Sub DGV1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellContentClick, DGV1.CellContentDoubleClick, DGV2.CellContentClick, DGV2.CellContentDoubleClick
        If Not e.RowIndex = -1 And e.ColumnIndex = 0 Then
            sender.EndEdit()
        End If
    End Sub
End Class
