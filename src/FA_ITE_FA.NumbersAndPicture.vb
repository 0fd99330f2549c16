' Keeps the order price and quantity boxes numeric and formatted, and manages one item picture
' held in a working folder under the application's startup path. Attaching copies the chosen image
' there as "1" plus its extension and sets UploadFile; removing deletes that folder and clears the
' flag. UploadFile therefore shows whether a newly attached picture is waiting to be saved.
Imports System.IO
Imports CustomClass

Partial Public Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

#Region "Event"
    Public Sub MyKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T_ORDER_PT.KeyPress, T_ORDER_QTY.KeyPress
        DoubleInput(e, sender)
    End Sub

    ''' <summary>
    ''' A value that reads as zero at two decimals empties the box for fresh typing; any other value
    ''' is passed through ToDFNum and fully selected, so typing replaces it.
    ''' </summary>
    Public Sub MyMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T_ORDER_PT.MouseDown, T_ORDER_QTY.MouseDown
        Dim P_TXT As TextBox = TryCast(sender, TextBox)

        If ToDouble(P_TXT.Text, 2) = 0 Then
            P_TXT.Clear()
        Else
            P_TXT.Text = ToDFNum(P_TXT.Text)
            P_TXT.SelectAll()
        End If
    End Sub

    Public Sub MyLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_ORDER_PT.Leave, T_ORDER_QTY.Leave
        Dim P_TXT As TextBox = TryCast(sender, TextBox)

        If sender Is T_ORDER_PT Or sender Is T_ORDER_QTY Then
            P_TXT.Text = ToDoubleFormat(P_TXT.Text, P_DEC_QTY)
        End If
    End Sub

    Public Sub MyAttachCTMS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CTMS_ATTACH.Click
        ' Attaching stops unless the folder configured under IMG_PATH exists; the path is the
        ' first column of the first returned row.
        Dim P_PATH As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"}, Nothing, Nothing)(0)(0)

        If Not DirectoryExists(P_PATH) Then
            MsgBox("Directory not found.", vbExclamation + vbOKOnly, AppMsg)
            Exit Sub
        End If

        Dim diag As New OpenFileDialog With {.Filter = "(Image Files)|*.jpg;*.jpeg;*.jpe;*.png;*.bmp;*.gif;*.ico|JPEG |*.jpg;*.jpeg;*.jpe|PNG |*.png|BMP |*.bmp|GIF |*.gif|ICO |*.ico"}
        If diag.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Full path, so that it compares with the folder of the chosen file.
            Dim P_DIR As String = Path.GetFullPath(Application.StartupPath & "\File\IMG\MT_ITE")
            ' Each attach wipes and recreates the working folder, so it holds at most one item
            ' picture at a time; a picture chosen from the folder itself is kept.
            If DirectoryExists(P_DIR) AndAlso Not Path.GetDirectoryName(diag.FileName) = P_DIR Then My.Computer.FileSystem.DeleteDirectory(P_DIR, FileIO.DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.CreateDirectory(P_DIR)

            ' The stored name is always "1" plus the original extension, so choosing photo.png
            ' elsewhere gives ...\MT_ITE\1.png.
            If Not Path.GetDirectoryName(diag.FileName) = P_DIR Then
                P_DIR = P_DIR & "\1" & Path.GetExtension(diag.FileName)
                My.Computer.FileSystem.CopyFile(diag.FileName, P_DIR, True)
            Else
                P_DIR = P_DIR & "\1" & Path.GetExtension(diag.FileName)
            End If
            ' The target picture box is the control that opened the context menu holding the
            ' clicked item.
            Dim pic As PictureBox = CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, PictureBox)
            pic.ImageLocation = P_DIR
            UploadFile = True
        End If
        diag.Dispose()
    End Sub

    Public Sub MyAttachPic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles P_PIC.Click, CTMS_OPEN.Click
        Try
            ' A path whose file no longer exists is cleared from the box, and any error from
            ' opening the file is ignored.
            If FileExists(P_PIC.ImageLocation) Then
                Process.Start(P_PIC.ImageLocation, False)
            Else
                P_PIC.ImageLocation = Nothing
                P_PIC.Image = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub MyRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CTMS_REMOVE.Click
        Dim pic As PictureBox = CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, PictureBox)

        Dim PATH As String = Application.StartupPath & "\File\IMG\MT_ITE"
        ' Deleting the whole working folder drops the attached copy along with anything else in
        ' it.
        If DirectoryExists(PATH) Then My.Computer.FileSystem.DeleteDirectory(PATH, FileIO.DeleteDirectoryOption.DeleteAllContents)

        pic.ImageLocation = Nothing
        pic.Image = Nothing
        UploadFile = False
    End Sub
#End Region
End Class
