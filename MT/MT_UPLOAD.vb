Imports CustomClass.CustomModule
Imports System.IO
''' <summary>
''' Attachments of one record: the files in IMG_PATH\Param(0)\Param(1) (module, record id).
''' Add copies files in, Open starts a file with its program, Remove deletes it.
''' </summary>
Public Class MT_UPLOAD
    Inherits Form

    ''' <summary>
    ''' Param(0) is the module folder and Param(1) the record id; both must be set before the form
    ''' loads, since Load reads them.
    ''' </summary>
    Public Param As New List(Of String)
    Public WithEvents L_FILE As Label
    Public WithEvents LB_FILE As ListBox
    Public WithEvents B_ADD, B_OPEN, B_REMOVE, B_CLOSE As Button

    Public Sub New()
        Text = "Attachments"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(440, 280)
        L_FILE = New Label With {.Text = "Attached files", .Location = New Point(12, 10), .AutoSize = True}
        LB_FILE = New ListBox With {.Location = New Point(12, 30), .Size = New Size(320, 238), .IntegralHeight = False, .SelectionMode = SelectionMode.MultiExtended}
        B_ADD = New Button With {.Text = "Add...", .Location = New Point(345, 30), .Width = 83}
        B_OPEN = New Button With {.Text = "Open", .Location = New Point(345, 60), .Width = 83}
        B_REMOVE = New Button With {.Text = "Remove", .Location = New Point(345, 90), .Width = 83}
        B_CLOSE = New Button With {.Text = "Close", .Location = New Point(345, 245), .Width = 83, .DialogResult = DialogResult.Cancel}
        Controls.AddRange({L_FILE, LB_FILE, B_ADD, B_OPEN, B_REMOVE, B_CLOSE})
        CancelButton = B_CLOSE
    End Sub

    Private ReadOnly Property Folder As String
        Get
            ' Recomputed on each use, so every access reads the root from the database again.
            Return AttachFolder(Param(0), Param(1))
        End Get
    End Property

    ''' <summary>IMG_PATH\module\id.</summary>
    Friend Shared Function AttachFolder(Module_ As String, ID As String) As String
        ' Shared so MT_CHA_KEY can move a record's folder; the root is the var_name of the
        ' IMG_PATH row of ame_sys_config, so root, MT_ITE and A1 give root\MT_ITE\A1.
        Dim Root As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)
        Return Path.Combine(Root, Module_, ID)
    End Function

    ''' <summary>Copies Source into the folder (created when missing).</summary>
    Public Sub AddFile(Source As String)
        ' CreateDirectory does nothing when the folder exists; Copy overwrites a file of the same
        ' name.
        Directory.CreateDirectory(Folder)
        File.Copy(Source, Path.Combine(Folder, Path.GetFileName(Source)), True)
    End Sub

    Private Sub LoadFiles()
        LB_FILE.Items.Clear()
        ' Only files directly in the folder are listed, by name in sorted order; a missing folder
        ' gives an empty list.
        If Directory.Exists(Folder) Then LB_FILE.Items.AddRange(Directory.GetFiles(Folder).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray)
        ' Open and Remove are enabled only while there are files, and the first file is then
        ' selected.
        B_OPEN.Enabled = LB_FILE.Items.Count > 0 : B_REMOVE.Enabled = LB_FILE.Items.Count > 0
        If LB_FILE.Items.Count > 0 Then LB_FILE.SelectedIndex = 0
    End Sub

    Private Sub MT_UPLOAD_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Attachments - " & Param(1)
        LoadFiles()
    End Sub

    Private Sub B_Click(sender As Object, e As EventArgs) Handles B_ADD.Click, B_OPEN.Click, B_REMOVE.Click
        Try
            If sender Is B_ADD Then
                Using Dlg As New OpenFileDialog With {.Title = "Attach files", .Multiselect = True}
                    ' Cancelling leaves before the list is reloaded.
                    If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    For Each Fl In Dlg.FileNames
                        AddFile(Fl)
                    Next
                End Using
            ElseIf sender Is B_OPEN Then
                For Each Name As String In LB_FILE.SelectedItems
                    ' UseShellExecute opens each selected file with the program the system
                    ' associates with its type.
                    Process.Start(New ProcessStartInfo(Path.Combine(Folder, Name)) With {.UseShellExecute = True})
                Next
            Else
                ' No is the default button, so pressing Enter keeps the files.
                If MsgBox("Remove the selected files from the attachments?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AppMsg) = MsgBoxResult.No Then Exit Sub
                ' The selection is copied to a list first, then each file is deleted by name.
                LB_FILE.SelectedItems.Cast(Of String).ToList.ForEach(Sub(n) File.Delete(Path.Combine(Folder, n)))
            End If
            LoadFiles()
        Catch ex As Exception
            ' An error stops the remaining files and skips the reload, so the list may still show
            ' files already removed or miss ones already added.
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, ex.Message)
        End Try
    End Sub
End Class
