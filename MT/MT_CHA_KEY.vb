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
    ''' Param(1), and for an item in its FA, schedule and unit rows, account links, option
    ''' values and attachment folder; all or nothing.
    ''' </summary>
    Public Sub ChangeKey(OldID As String, NewID As String)
        Dim Table = Param(0), RefCol = Param(1)
        Dim Refs As List(Of String) = TablesWithColumn(RefCol)
        Using Cn As New MySqlConnection(ConnectionString)
            Cn.Open()
            Using Tr = Cn.BeginTransaction()
                Dim Run = Sub(Tb As String, Col As String, Extra As String)
                              Using Cmd As New MySqlCommand("UPDATE `" & Tb & "` SET `" & Col & "` = @N WHERE `" & Col & "` = @O" & If(Extra = "", "", " AND " & Extra), Cn, Tr)
                                  Cmd.Parameters.AddWithValue("@N", NewID)
                                  Cmd.Parameters.AddWithValue("@O", OldID)
                                  Cmd.ExecuteNonQuery()
                              End Using
                          End Sub
                Run(Table, "var_id", "")
                Refs.ForEach(Sub(Tb) Run(Tb, RefCol, ""))
                If LCase(Table) = "ame_mt_ite" Then
                    For Each Tb In {"ame_mt_ite_fa", "ame_mt_ite_fa_sd", "ame_mt_ite_uom"}
                        Run(Tb, "var_id", "")
                    Next
                    ' The item's own account links: a group may share its ID (group links end in -GRO).
                    Run("ame_mt_acc_set", "var_groupid", "var_type NOT LIKE '%-GRO'")
                    ' Option values of the item window (saved with FIELD_FORM.REG_ITEM).
                    Run("ame_sys_opt_value", "var_recid", "int_form = " & CInt(FIELD_FORM.REG_ITEM))
                    ' Its attachment folder follows the key; a failed move leaves the rows as they were.
                    Dim Files = MT_UPLOAD.AttachFolder("MT_ITE", OldID)
                    If IO.Directory.Exists(Files) Then IO.Directory.Move(Files, MT_UPLOAD.AttachFolder("MT_ITE", NewID))
                End If
                Tr.Commit()
            End Using
        End Using
    End Sub
End Class
