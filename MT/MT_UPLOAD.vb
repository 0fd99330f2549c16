Imports CustomClass.CustomModule
Imports System.IO
''' <summary>
''' Attachments of one record: the files in IMG_PATH\Param(0)\Param(1) (module, record id).
''' Add copies files in, Open starts a file with its program, Remove deletes it.
''' </summary>
Public Class MT_UPLOAD
    Inherits Form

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

    ''' <summary>IMG_PATH\module\id, or "" when IMG_PATH or the record id is missing.</summary>
    Public ReadOnly Property Folder As String
        Get
            If Param.Count < 2 OrElse Param(1).Trim = "" Then Return ""
            Dim Dt = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)
            Dim Root As String = If(Dt.Rows.Count = 0, "", NullOK(Dt(0)(0)).Trim)
            If Root = "" Then Return ""
            If Path.DirectorySeparatorChar <> "\"c Then Root = Root.Replace("\"c, Path.DirectorySeparatorChar)
            Return Path.Combine(Root, Param(0), Param(1).Trim)
        End Get
    End Property

    ''' <summary>Names of the attached files, sorted.</summary>
    Public Function Files() As String()
        Dim Dir = Folder
        If Dir = "" OrElse Not Directory.Exists(Dir) Then Return {}
        Return Directory.GetFiles(Dir).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x, StringComparer.OrdinalIgnoreCase).ToArray
    End Function

    ''' <summary>Copies Source into the folder (created when missing); returns the attached name.</summary>
    Public Function AddFile(Source As String) As String
        Dim Dir = Folder
        If Dir = "" Then Throw New InvalidOperationException("No attachment folder: IMG_PATH is not set or the record has no ID.")
        If Not Directory.Exists(Dir) Then Directory.CreateDirectory(Dir)
        Dim Name = Path.GetFileName(Source)
        File.Copy(Source, Path.Combine(Dir, Name), True)
        Return Name
    End Function

    ''' <summary>Deletes an attached file; the folder goes too when it is left empty.</summary>
    Public Sub RemoveFile(Name As String)
        Dim Dir = Folder
        If Dir = "" Then Exit Sub
        If File.Exists(Path.Combine(Dir, Name)) Then File.Delete(Path.Combine(Dir, Name))
        If Directory.Exists(Dir) AndAlso Directory.GetFileSystemEntries(Dir).Length = 0 Then Directory.Delete(Dir)
    End Sub

    Public Sub LoadFiles()
        LB_FILE.Items.Clear()
        LB_FILE.Items.AddRange(Files())
        Dim Ok = Folder <> ""
        B_ADD.Enabled = Ok
        B_OPEN.Enabled = LB_FILE.Items.Count > 0 : B_REMOVE.Enabled = LB_FILE.Items.Count > 0
        If LB_FILE.Items.Count > 0 Then LB_FILE.SelectedIndex = 0
    End Sub

    Private Sub MT_UPLOAD_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Param.Count > 1 Then Text = "Attachments - " & Param(1)
        Try
            LoadFiles()
            If Folder = "" Then L_FILE.Text = "No attachment folder (IMG_PATH not set or no record)."
        Catch ex As Exception
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, ex.Message)
        End Try
    End Sub

    Private Sub B_Click(sender As Object, e As EventArgs) Handles B_ADD.Click, B_OPEN.Click, B_REMOVE.Click, LB_FILE.DoubleClick
        Try
            If sender Is B_ADD Then
                Using Dlg As New OpenFileDialog With {.Title = "Attach files", .Multiselect = True, .Filter = "All files (*.*)|*.*"}
                    If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    Dim Dir = Folder
                    For Each Fl In Dlg.FileNames
                        If File.Exists(Path.Combine(Dir, Path.GetFileName(Fl))) AndAlso
                           MsgBox("'" & Path.GetFileName(Fl) & "' is already attached. Replace it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AppMsg) = MsgBoxResult.No Then Continue For
                        AddFile(Fl)
                    Next
                End Using
                LoadFiles()
            ElseIf sender Is B_OPEN OrElse sender Is LB_FILE Then
                Dim Dir = Folder
                For Each Name As String In LB_FILE.SelectedItems
                    Process.Start(New ProcessStartInfo(Path.Combine(Dir, Name)) With {.UseShellExecute = True})
                Next
            ElseIf sender Is B_REMOVE Then
                If LB_FILE.SelectedItems.Count = 0 Then Exit Sub
                Dim Names = LB_FILE.SelectedItems.Cast(Of String).ToList
                If MsgBox("Remove " & If(Names.Count = 1, "'" & Names(0) & "'", Names.Count & " files") & " from the attachments?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AppMsg) = MsgBoxResult.No Then Exit Sub
                Names.ForEach(Sub(n) RemoveFile(n))
                LoadFiles()
            End If
        Catch ex As Exception
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, ex.Message)
        End Try
    End Sub
End Class
