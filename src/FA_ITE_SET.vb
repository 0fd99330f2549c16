' Edits the depreciation settings of one fixed-asset item, identified by PRO_ITEM, in a modal
' dialog. Load reads the method list, the amount precision and any saved settings from one stored
' procedure. Save validates the fields, settles the journal id A_JID, then inserts or updates the
' item's row in ame_mt_ite_fa and calls MyGenerateSchedule. A_DEC_AMT_FUN is set during Load and
' drives rounding and formatting in every later handler, so Load must run before the text handlers
' or Save.
Imports CustomClass.CustomModule
Public Class FA_ITE_SET
    Public Property PRO_ITEM As String
    Public Property PRO_CURRENY As String

    Public Sub New()
        InitializeComponent()
        ' Pairs each listed table with the filter clause at the same position, so rows are keyed
        ' by item id and journal id through @var_id and @int_jid.
        A_MDA = MySqlDataAdapter({"ame_mt_ite_fa_sd", "ame_gl_je_det"}, "FA_SCH", {"var_id = @var_id", "int_jid = @int_jid"}, A_DTS)
    End Sub
    ''' <summary>
    ''' Decimal places for money amounts, taken from the procedure's second table; it stays 0 when
    ''' that table is empty.
    ''' </summary>
    Dim A_DEC_AMT_FUN As Integer
    ''' <summary>
    ''' Journal entry id of the saved settings; 0 means none exists yet and makes Save allocate a
    ''' new one.
    ''' </summary>
    Dim A_JID As Integer = 0
    Dim A_DTS As DataSet
    Dim A_MDA() As MySql.Data.MySqlClient.MySqlDataAdapter

    Public Sub FA_ITE_SET_Load(sender As Object, e As EventArgs) Handles Me.Load
        Top = 0
        MyIcon(Me)
        ' Three result tables are used: lookup rows, the amount precision, and the item's saved
        ' settings, which are empty for an item not yet set up.
        Dim A_DS As DataSet = GetProcedure("AME_PRO_LOAD_MT_ITE_FA", "P1", PRO_ITEM)
        ' Only lookup rows tagged FA_METHOD_DEPRECIATION feed the method list, using their second
        ' column as the text.
        A_DS.Tables(0).Select("var_id = 'FA_METHOD_DEPRECIATION'").ToList.
            ForEach(Sub(r) C_METHOD.Items.Add(r(1)))
        If A_DS.Tables(1).Rows.Count > 0 Then
            A_DEC_AMT_FUN = A_DS.Tables(1).Rows(0)("int_amt")
        End If
        If A_DS.Tables(2).Rows.Count > 0 Then
            D_DATE_BEG.Value = A_DS.Tables(2).Rows(0)("dat_beg")
            D_DATE_PUR.Value = A_DS.Tables(2).Rows(0)("dat_pur")
            T_COST.Text = ToDoubleFormat(A_DS.Tables(2).Rows(0)("dou_cost"), A_DEC_AMT_FUN)
            T_SALVAGE.Text = ToDoubleFormat(A_DS.Tables(2).Rows(0)("dou_salvage"), A_DEC_AMT_FUN)
            T_DEPRE.Text = ToDoubleFormat(A_DS.Tables(2).Rows(0)("dou_depre"), A_DEC_AMT_FUN)
            C_METHOD.Text = A_DS.Tables(2).Rows(0)("var_meth")
            T_YEAR.Text = ToDouble(A_DS.Tables(2).Rows(0)("int_periody"), 0)
            T_MONTH.Text = ToDouble(A_DS.Tables(2).Rows(0)("int_periodm"), 0)
            A_JID = ToDouble(A_DS.Tables(2).Rows(0)("int_jid"), 0)
            K_OB.Checked = ToBoolean(A_DS.Tables(2).Rows(0)("tin_ob"))
            ' The opening-balance date is read only when the flag is set, so an unset row's empty
            ' date is never assigned to the picker.
            If K_OB.Checked Then
                D_DATE_OB.Value = A_DS.Tables(2).Rows(0)("dat_ob")
            End If
        End If
        VisibleCtrl(K_OB.Checked, L_DATE_OB, P_DATE_OB, D_DATE_OB)
        ' Both pickers are snapped to the first of their month. Save stores the month's last day
        ' instead, so a pick on the 17th of March shows as the 1st and is saved as the 31st.
        D_DATE_BEG.Value = New Date(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month, 1)
        D_DATE_OB.Value = New Date(D_DATE_OB.Value.Year, D_DATE_OB.Value.Month, 1)
    End Sub

    Public Sub M_DONE_Click(sender As Object, e As EventArgs) Handles _
    M_SAVE.Click, M_CLOSE.Click
        If sender Is M_SAVE Then
            ' Left then Right moves the picker's field selection, which commits a partly typed
            ' value before Value is read below.
            If ActiveControl Is D_DATE_PUR Then
                D_DATE_PUR.Focus()
                SendKeys.SendWait("{LEFT}")
                SendKeys.SendWait("{RIGHT}")
            End If
            If ActiveControl Is D_DATE_BEG Then
                D_DATE_BEG.Focus()
                SendKeys.SendWait("{LEFT}")
                SendKeys.SendWait("{RIGHT}")
            End If
            ' Only year and month are compared, so a purchase later in the same month as the start
            ' still passes.
            If New Date(D_DATE_PUR.Value.Year, D_DATE_PUR.Value.Month, 1) > _
                New Date(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month, 1) Then
                MsgBox("Purchase Date must be equal to or earlier than Depreciation Start Date.", MsgBoxStyle.Exclamation, AppMsg)
                ' Resetting DialogResult to None keeps the dialog open after the message.
                D_DATE_PUR.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            ' Zero is accepted; only negative amounts are rejected.
            If ToDouble(T_COST.Text.Trim, A_DEC_AMT_FUN) < 0 Then
                MsgBox("Total Purchase Cost must be positive value.", MsgBoxStyle.Exclamation, AppMsg)
                T_COST.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If ToDouble(T_SALVAGE.Text.Trim, A_DEC_AMT_FUN) < 0 Then
                MsgBox("Salvage Value must be positive value.", MsgBoxStyle.Exclamation, AppMsg)
                T_SALVAGE.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If ToDouble(T_DEPRE.Text.Trim, A_DEC_AMT_FUN) < 0 Then
                MsgBox("Depreciation Expense must be positive value.", MsgBoxStyle.Exclamation, AppMsg)
                T_DEPRE.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If InvalidComboBox(C_METHOD, "Invalid Depreciation Method") Then
                DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If ToDouble(T_YEAR.Text.Trim, 0) < 0 Then
                MsgBox("Recovery Period(YY) must be positive value.", MsgBoxStyle.Exclamation, AppMsg)
                T_YEAR.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If ToDouble(T_MONTH.Text.Trim, 0) < 0 Then
                MsgBox("Recovery Period(MM) must be positive value.", MsgBoxStyle.Exclamation, AppMsg)
                T_MONTH.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            End If
            If K_OB.Checked Then
                If ActiveControl Is D_DATE_OB Then
                    D_DATE_OB.Focus()
                    SendKeys.SendWait("{LEFT}")
                    SendKeys.SendWait("{RIGHT}")
                End If
                ' Full dates are compared here, so the opening-balance date must be strictly later
                ' than the start date.
                If D_DATE_BEG.Value.Date >= D_DATE_OB.Value.Date Then
                    MsgBox("Depreciation Start Date must be earlier than Openning Balance Accumulated Depreciation Date.", MsgBoxStyle.Exclamation, AppMsg)
                    D_DATE_OB.Focus() : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
                End If
            End If
            ' A new id is one above the highest id in ame_gl_je, or 1 when that table is empty.
            If A_JID = 0 Then
                A_JID = GetTable("ame_gl_je T1", "COALESCE(MAX(T1.int_jid), 0) + 1", Nothing, Nothing, Nothing, Nothing).Rows(0)(0) '+1
            Else
                ' An existing id is passed, with UID and 0, to AME_PRO_POST_GL_JE_2 only when its
                ' entry has status Posted.
                Dim A_DT As DataTable = GetTable("ame_gl_je T1", "int_jid", Nothing, {"int_jid", "=", A_JID, "AND", "var_status", "=", "Posted"}, Nothing, Nothing)
                If A_DT.Rows.Count > 0 Then
                    ExecuteProcedue("AME_PRO_POST_GL_JE_2", "P1", A_JID, "P2", UID, "P3", 0)
                End If
            End If
            ' An existing row for the item is updated; otherwise a new row is inserted with the
            ' same columns.
            If Exist("ame_mt_ite_fa", "var_id", {"var_id", "=", PRO_ITEM}, New String() {}, False) Then
                ' Dates are stored as the last day of their month. dat_ob is DBNull whenever the
                ' opening-balance flag is clear.
                UpdateTable("ame_mt_ite_fa", {"var_id", "=", PRO_ITEM},
                                "var_meth", C_METHOD.Text.Trim, _
                                "dat_beg", New Date(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month, Date.DaysInMonth(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month)), _
                                "dat_pur", D_DATE_PUR.Value.Date, _
                                "int_periody", ToDouble(T_YEAR.Text.Trim, 0), _
                                "int_periodm", ToDouble(T_MONTH.Text.Trim, 0), _
                                "dou_cost", ToDouble(T_COST.Text.Trim, A_DEC_AMT_FUN), _
                                "dou_salvage", ToDouble(T_SALVAGE.Text.Trim, A_DEC_AMT_FUN), _
                                "tin_ob", If(K_OB.Checked, 1, 0), _
                                "dat_ob", If(K_OB.Checked = False, DBNull.Value, CObj(New Date(D_DATE_OB.Value.Year, D_DATE_OB.Value.Month, Date.DaysInMonth(D_DATE_OB.Value.Year, D_DATE_OB.Value.Month)))), _
                                "int_jid", A_JID)
            Else
                ' The column list matches the update above, with var_id added as the key.
                InsertTable("ame_mt_ite_fa", "var_id", PRO_ITEM, _
                                "var_meth", C_METHOD.Text.Trim, _
                                "dat_beg", New Date(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month, Date.DaysInMonth(D_DATE_BEG.Value.Year, D_DATE_BEG.Value.Month)), _
                                "dat_pur", D_DATE_PUR.Value.Date, _
                                "int_periody", ToDouble(T_YEAR.Text.Trim, 0), _
                                "int_periodm", ToDouble(T_MONTH.Text.Trim, 0), _
                                "dou_cost", ToDouble(T_COST.Text.Trim, A_DEC_AMT_FUN), _
                                "dou_salvage", ToDouble(T_SALVAGE.Text.Trim, A_DEC_AMT_FUN), _
                                "tin_ob", If(K_OB.Checked, 1, 0), _
                                "dat_ob", If(K_OB.Checked = False, DBNull.Value, CObj(New Date(D_DATE_OB.Value.Year, D_DATE_OB.Value.Month, Date.DaysInMonth(D_DATE_OB.Value.Year, D_DATE_OB.Value.Month)))), _
                                "int_jid", A_JID)
            End If
            ' Runs only after the row is written, so it sees the saved values and the final A_JID.
            MyGenerateSchedule()
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Any sender other than Save, such as Close, cancels without writing.
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Cost and salvage accept decimal input, while year and month accept integers only.
    ''' </summary>
    Public Sub T_COST_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles T_COST.KeyPress, T_SALVAGE.KeyPress, T_MONTH.KeyPress, T_YEAR.KeyPress
        If sender Is T_COST Or sender Is T_SALVAGE Then
            DoubleInput(e, sender)
        Else
            IntegerInput(e, sender)
        End If
    End Sub

    ''' <summary>
    ''' A non-blank cost or salvage is rounded and reformatted to the amount precision, then T_DEPRE
    ''' is recomputed as cost minus salvage. For example, with 2 decimals, 1000 and 150.5 give
    ''' 849.50.
    ''' </summary>
    Public Sub T_COST_LostFocus(sender As Object, e As System.EventArgs) Handles T_COST.LostFocus, T_SALVAGE.LostFocus
        Dim A_Sender As TextBox = TryCast(sender, TextBox)
        If A_Sender.Text.Trim <> "" Then
            A_Sender.Text = ToDoubleFormat(ToDouble(A_Sender.Text.Trim, A_DEC_AMT_FUN), A_DEC_AMT_FUN)
        End If
        T_DEPRE.Text = ToDoubleFormat(ToDouble(T_COST.Text.Trim, A_DEC_AMT_FUN) - ToDouble(T_SALVAGE.Text.Trim, A_DEC_AMT_FUN), A_DEC_AMT_FUN)
    End Sub

    Public Sub K_OB_CheckedChanged(sender As Object, e As EventArgs) Handles K_OB.CheckedChanged
        ' Shows or hides the opening-balance label, panel and picker together as the flag changes.
        VisibleCtrl(sender.Checked, L_DATE_OB, P_DATE_OB, D_DATE_OB)
    End Sub

End Class
