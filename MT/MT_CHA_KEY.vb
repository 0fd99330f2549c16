Imports CustomClass.CustomModule
Imports MySql.Data.MySqlClient
''' <summary>
''' Changes the key (var_id) of a master record. Param(0) is the table, Param(1) the column other
''' tables use for the key (e.g. "ame_mt_ite", "var_itemid"). OK renames the record and every row
''' that refers to it in one transaction, then closes with DialogResult.OK; the caller logs and
''' reloads.
''' </summary>
Public Class MT_CHA_KEY
    Inherits Form

    Public WithEvents L_OLD_ID, L_NEW_ID As Label
    Public WithEvents T_OLD_ID, T_NEW_ID As TextBox
    Public WithEvents B_OK, B_CANCEL As Button
    Public Param As New List(Of String)

    Public Sub New()
        Text = "Change Key"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 110)
        L_OLD_ID = New Label With {.Text = "Old ID", .Location = New Point(12, 15), .AutoSize = True}
        T_OLD_ID = New TextBox With {.Location = New Point(120, 12), .Width = 228, .ReadOnly = True, .TabStop = False}
        L_NEW_ID = New Label With {.Text = "New ID", .Location = New Point(12, 45), .AutoSize = True}
        T_NEW_ID = New TextBox With {.Location = New Point(120, 42), .Width = 228, .MaxLength = 50}
        B_OK = New Button With {.Text = "OK", .Location = New Point(192, 76), .Width = 75}
        B_CANCEL = New Button With {.Text = "Cancel", .Location = New Point(273, 76), .Width = 75, .DialogResult = DialogResult.Cancel}
        Controls.AddRange({L_OLD_ID, T_OLD_ID, L_NEW_ID, T_NEW_ID, B_OK, B_CANCEL})
        AcceptButton = B_OK : CancelButton = B_CANCEL
    End Sub

    Private Sub MT_CHA_KEY_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        T_NEW_ID.Focus()
    End Sub

    Private Sub B_OK_Click(sender As Object, e As EventArgs) Handles B_OK.Click
        Dim OldID = T_OLD_ID.Text.Trim, NewID = T_NEW_ID.Text.Trim
        If NewID = "" Then
            Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_NULL)
            T_NEW_ID.Focus() : Exit Sub
        End If
        ' The new key must be free (the old one counts as taken, so "no change" is refused too).
        If Exist(Param(0), "var_id", {"var_id", "=", NewID}, {"ID", NewID}, True) Then
            T_NEW_ID.SelectAll() : T_NEW_ID.Focus() : Exit Sub
        End If
        Try
            ChangeKey(OldID, NewID)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renames OldID to NewID in Param(0), in every base table of the database having a column
    ''' Param(1), and in the tables keyed by var_id that hang on the record; all or nothing.
    ''' Then moves the record's attachment folder (IMG_PATH\module\id) along.
    ''' </summary>
    Public Sub ChangeKey(OldID As String, NewID As String)
        Dim Table = Param(0), RefCol = If(Param.Count > 1, Param(1), "")
        ' var_id tables that belong to the record, which account links are its own (an item and a
        ' group may share an ID), and its attachment module folder.
        Dim Details() As String = {}, AccFilter = "", Module_ = ""
        Select Case LCase(Table)
            Case "ame_mt_ite"
                Details = {"ame_mt_ite_fa", "ame_mt_ite_fa_sd", "ame_mt_ite_uom", "ame_mt_ite_ass", "ame_mt_ite_pri", "ame_mt_ite_pri_his"}
                AccFilter = "var_type NOT LIKE '%-GRO'" : Module_ = "MT_ITE"
            Case "ame_mt_ite_gro"
                AccFilter = "var_type LIKE '%-GRO'" : Module_ = "MT_ITE_GRO"
        End Select
        Using Cn As New MySqlConnection(ConnectionString)
            Cn.Open()
            ' Columns of the base tables (views excluded) of the current database.
            Dim Cols As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using Cmd As New MySqlCommand("SELECT C.TABLE_NAME, C.COLUMN_NAME FROM information_schema.COLUMNS C JOIN information_schema.TABLES T ON T.TABLE_SCHEMA = C.TABLE_SCHEMA AND T.TABLE_NAME = C.TABLE_NAME WHERE C.TABLE_SCHEMA = DATABASE() AND T.TABLE_TYPE = 'BASE TABLE'", Cn)
                Using R = Cmd.ExecuteReader()
                    While R.Read() : Cols.Add(R.GetString(0) & "." & R.GetString(1)) : End While
                End Using
            End Using
            Using Tr = Cn.BeginTransaction()
                Dim Run = Sub(Tb As String, Col As String, Extra As String)
                              Using Cmd As New MySqlCommand("UPDATE `" & Tb & "` SET `" & Col & "` = @N WHERE `" & Col & "` = @O" & If(Extra = "", "", " AND " & Extra), Cn, Tr)
                                  Cmd.Parameters.AddWithValue("@N", NewID)
                                  Cmd.Parameters.AddWithValue("@O", OldID)
                                  Cmd.ExecuteNonQuery()
                              End Using
                          End Sub
                Run(Table, "var_id", "")
                ' Every table that refers to the key by Param(1); account links are done below.
                If RefCol <> "" Then
                    For Each TC In Cols.Where(Function(x) x.EndsWith("." & RefCol, StringComparison.OrdinalIgnoreCase)).ToList
                        Dim Tb = TC.Substring(0, TC.Length - RefCol.Length - 1)
                        If AccFilter <> "" AndAlso LCase(Tb) = "ame_mt_acc_set" Then Continue For
                        Run(Tb, RefCol, "")
                    Next
                End If
                For Each Tb In Details
                    If Cols.Contains(Tb & ".var_id") Then Run(Tb, "var_id", "")
                Next
                If AccFilter <> "" AndAlso Cols.Contains("ame_mt_acc_set.var_groupid") Then Run("ame_mt_acc_set", "var_groupid", AccFilter)
                ' Option values of the item window (saved with FIELD_FORM.REG_ITEM).
                If Module_ = "MT_ITE" AndAlso Cols.Contains("ame_sys_opt_value.var_recid") Then Run("ame_sys_opt_value", "var_recid", "int_form = " & CInt(FIELD_FORM.REG_ITEM))
                Tr.Commit()
            End Using
        End Using
        ' Attachments follow the record (best effort: the rename is already committed).
        If Module_ <> "" Then
            Try
                Dim Root As String = NullOK(GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0))
                If IO.Path.DirectorySeparatorChar <> "\"c Then Root = Root.Replace("\"c, IO.Path.DirectorySeparatorChar)
                Dim Src = IO.Path.Combine(Root, Module_, OldID), Dest = IO.Path.Combine(Root, Module_, NewID)
                If Root <> "" AndAlso IO.Directory.Exists(Src) AndAlso Not IO.Directory.Exists(Dest) Then IO.Directory.Move(Src, Dest)
            Catch
            End Try
        End If
    End Sub
End Class
