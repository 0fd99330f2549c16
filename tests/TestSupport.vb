Imports CustomClass
Imports MySql.Data.MySqlClient

''' <summary>The test database, its data, and the answers to modal windows.</summary>
Public Module TestSupport
    ''' <summary>The database is fa_test, or the one FA_TEST_DB names.</summary>
    Public ReadOnly Database As String = If(Environment.GetEnvironmentVariable("FA_TEST_DB"), "fa_test")
    Public ReadOnly Connection As String = "Server=localhost;Database=" & Database & ";Uid=fa;Pwd=fa;SslMode=None;AllowPublicKeyRetrieval=true"
    ''' <summary>The picture and attachment folder of this database.</summary>
    Public ReadOnly ImgPath As String = "/tmp/fa_img_" & Database
    ''' <summary>The texts of the message boxes answered since the last Reset.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Handlers As New Queue(Of Action(Of Form))
    Private ReadOnly Answering As New HashSet(Of Form)
    Private WithEvents Ticker As Timer
    Private TickerThread As Threading.Thread
    Private Const NP = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Points the program at the test database as ADMIN and empties the data that tests insert.</summary>
    Public Sub Reset()
        CustomModule.ConnectionString = Connection
        CustomModule.UID = "ADMIN"
        Messages.Clear()
        Handlers.Clear()
        For Each T As String In {"ame_mt_ite", "ame_mt_ite_fa", "ame_mt_ite_fa_sd", "ame_mt_ite_uom", "ame_mt_ite_gro", "ame_mt_acc_set", "ame_mt_acc", "ame_mt_uom", "ame_mt_ven", "ame_mt_loc",
                                 "ame_gl_je", "ame_gl_je_det", "ame_sys_opt_field", "ame_sys_opt_value", "ame_ap_po_det", "ame_ap_po", "ame_ap_in_det", "ame_ap_in", "ame_ic_tf_det", "ame_ic_tf"}
            Sql("DELETE FROM " & T)
        Next
        For Each T As String In {"ap_po", "ap_in", "ap_ret", "ap_dn", "ar_quo", "ar_so", "ar_in", "ar_ret", "ar_cn", "ic_tf", "ic_iu", "ic_icuom", "ic_ip", "ic_ia"}
            Sql("DELETE FROM ame_" & T & "_det") : Sql("DELETE FROM ame_" & T)
        Next
        Sql("DELETE FROM ame_sys_user_right WHERE var_userid <> 'ADMIN'")
        Sql("UPDATE ame_sys_prefix SET int_next = 1")
        Sql("UPDATE ame_sys_config SET var_name = @p0 WHERE var_id = 'IMG_PATH'", ImgPath)
        If IO.Directory.Exists(ImgPath) Then IO.Directory.Delete(ImgPath, True)
        IO.Directory.CreateDirectory(ImgPath)
    End Sub

    Public Sub Sql(Text As String, ParamArray Values() As Object)
        Using Cn As New MySqlConnection(Connection), Cmd As New MySqlCommand(Text, Cn)
            For I As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("@p" & I, Values(I))
            Next
            Cn.Open()
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(Text As String, ParamArray Values() As Object) As Object
        Using Cn As New MySqlConnection(Connection), Cmd As New MySqlCommand(Text, Cn)
            For I As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("@p" & I, Values(I))
            Next
            Cn.Open()
            Return Cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Master data the windows look up: accounts, a unit, a vendor, a location.</summary>
    Public Sub MasterData()
        For Each A As String In {"1500", "1600", "6100"}
            Sql("INSERT INTO ame_mt_acc (var_id, var_name) VALUES (@p0, @p1)", A, "Account " & A)
        Next
        Sql("INSERT INTO ame_mt_acc (var_id, var_name, tin_inactive) VALUES ('9999', 'Closed', 1)")
        Sql("INSERT INTO ame_mt_uom (var_id, var_name) VALUES ('EA', 'Each')")
        Sql("INSERT INTO ame_mt_uom (var_id, var_name, tin_inactive) VALUES ('OLD', 'Old unit', 1)")
        Sql("INSERT INTO ame_mt_ven (var_id, var_name) VALUES ('V1', 'Vendor One')")
        Sql("INSERT INTO ame_mt_loc (var_id, var_name) VALUES ('L1', 'Head office')")
    End Sub

    ''' <summary>Queues answers for the next modal windows, in order; each gets the window.</summary>
    Public Sub OnModal(ParamArray Answers() As Action(Of Form))
        For Each A In Answers
            Handlers.Enqueue(A)
        Next
        If Ticker Is Nothing OrElse TickerThread IsNot Threading.Thread.CurrentThread Then
            Ticker = New Timer With {.Interval = 50}
            TickerThread = Threading.Thread.CurrentThread
            Ticker.Start()
        End If
    End Sub

    ''' <summary>The context-menu key over the control: its menu opens with the control as source.</summary>
    Public Sub MenuKey(Ctl As Control)
        GetType(Control).GetMethod("WndProc", NP).Invoke(Ctl, {Message.Create(Ctl.Handle, &H7B, Ctl.Handle, New IntPtr(-1))})
    End Sub

    ''' <summary>An answer to a file dialog, as a user gives it: types the file name and presses Open.</summary>
    Public Function Choose(File As String) As Action(Of Form)
        Return Sub(Dlg)
                   Dim Owner = Dlg.GetType.GetField("owner", NP).GetValue(Dlg)
                   CType(GetType(FileDialog).GetField("fileNameComboBox", NP).GetValue(Owner), ComboBox).Text = File
                   CType(GetType(FileDialog).GetField("openSaveButton", NP).GetValue(Owner), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>An answer that records a message box's text and closes it with the reply.</summary>
    Public Function Reply(Result As DialogResult) As Action(Of Form)
        Return Sub(Frm)
                   Messages.Add(MessageText(Frm))
                   Frm.DialogResult = Result
               End Sub
    End Function

    ''' <summary>An answer for a look-up DIALOG: picks the row whose first cell is Code and presses OK.</summary>
    Public Function Pick(Code As String) As Action(Of Form)
        Return Sub(Frm)
                   Dim Dgv As DataGridView = CType(Frm, DIALOG).dgv
                   Dim Row = Dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Code)
                   Dgv.ClearSelection()
                   Row.Selected = True
                   Frm.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>An answer for a look-up DIALOG as the keyboard gives it: the row whose first cell is Code made current, as a
    ''' click does, then an Enter key message posted to the list, which the message loop runs through the form's key processing.</summary>
    Public Function PressEnter(Code As String) As Action(Of Form)
        Return Sub(Frm)
                   Dim Dgv As DataGridView = CType(Frm, DIALOG).dgv
                   Dgv.Focus()
                   Dgv.CurrentCell = Dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Code).Cells(0)
                   Dim Forms = GetType(Form).Assembly, Msg = Forms.GetType("System.Windows.Forms.Msg")
                   Forms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), Msg, GetType(IntPtr), GetType(IntPtr)}, Nothing) _
                      .Invoke(Nothing, {Dgv.Handle, [Enum].ToObject(Msg, &H100), New IntPtr(Keys.Enter), IntPtr.Zero}) ' WM_KEYDOWN
               End Sub
    End Function

    Public Function MessageText(Frm As Form) As String
        Dim Fld = Frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(Fld Is Nothing, Frm.Text, CStr(Fld.GetValue(Frm)))
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim Modal As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None AndAlso Not Answering.Contains(f))
        If Modal Is Nothing Then Exit Sub
        If Handlers.Count > 0 Then
            ' Answered after this tick returns: Mono runs no tick inside another, so a modal window
            ' that the answer opens (a message box after a click) is answered by a later tick.
            Dim Answer = Handlers.Dequeue()
            Answering.Add(Modal)
            Modal.BeginInvoke(Sub()
                                  Try
                                      Answer(Modal)
                                  Catch ex As Exception
                                      ' A failing answer closes the window too, so the test fails instead of hanging.
                                      Messages.Add("FAILED: " & ex.Message)
                                      Modal.DialogResult = DialogResult.Cancel
                                  Finally
                                      Answering.Remove(Modal)
                                  End Try
                              End Sub)
        Else
            ' Nothing expected this window: note it and close it, so a test never hangs.
            Messages.Add("UNEXPECTED: " & MessageText(Modal))
            Modal.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Module

''' <summary>A test on fresh data; Open shows the main window and opens a window through its menu, as a user does.</summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    Protected Main As Main.MainWindow

    Public Sub New()
        Reset()
        MasterData()
    End Sub

    Protected Function Open(Of T As Form)(Entry As Func(Of Main.MainWindow, ToolStripMenuItem)) As T
        If Main Is Nothing Then
            Main = New Main.MainWindow
            CustomModule.F = Main
            Main.Show()
        End If
        Entry(Main).PerformClick()
        Application.DoEvents()
        Return Main.MdiChildren.OfType(Of T).Last
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
    End Sub
End Class
