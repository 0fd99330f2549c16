' Shared body of the stand-in document windows (Lib1.AP_*, Lib2.AR_*, Lib3.IC_*, Lib5.GL_JE).
' Plain stand-ins, not the real modules: this program doesn't contain those modules, so each
' window only browses its header table and lists the current document's lines.
Imports CustomClass.CustomModule

Namespace Stubs

    Public Class DocumentWindow
        Inherits Form

        ' What the Fixed Asset windows use: B_N (next document at ARR_INDEX(slot)) and DGV (its lines).
        Public WithEvents B_N As Button
        Public DGV As DataGridView
        Public T_ID As TextBox, D_DATE As DateTimePicker, T_STATUS As TextBox, T_DESC As TextBox

        Private ReadOnly HeaderTable, LinesTable, KeyField, HeaderFields, LineFields, LineOrder As String
        Private ReadOnly LineHeaders As String()
        Private ReadOnly Slot As Integer

        ''' <summary>Document window: header table (var_id first), lines in headerTable & "_det".
        ''' The grid's "Entry No" column is the line number int_line.</summary>
        Protected Sub New(title As String, headerTable As String, slot As Integer)
            Me.New(title, headerTable, headerTable & "_det", slot, "var_id",
                   "var_id, dat_date, var_status, var_desc",
                   "int_line, var_itemid, var_location, dou_qty, dou_amount", "int_line",
                   {"Entry No", "Item", "Location", "Quantity", "Amount"})
        End Sub

        ''' <summary>headerFields fill T_ID, D_DATE, T_STATUS, T_DESC in that order; lineOrder sorts the
        ''' lines (Nothing = none); lineHeaders rename the first columns of the lines table.</summary>
        Protected Sub New(title As String, headerTable As String, linesTable As String, slot As Integer,
                          keyField As String, headerFields As String, lineFields As String, lineOrder As String,
                          lineHeaders As String())
            Me.HeaderTable = headerTable : Me.LinesTable = linesTable : Me.Slot = slot
            Me.KeyField = keyField : Me.HeaderFields = headerFields
            Me.LineFields = lineFields : Me.LineOrder = lineOrder : Me.LineHeaders = lineHeaders

            Name = Me.GetType().Name
            Text = title & " (stand-in)"
            Size = New Size(720, 420)

            T_ID = New TextBox With {.Name = "T_ID", .ReadOnly = True, .Width = 120}
            D_DATE = New DateTimePicker With {.Name = "D_DATE", .Format = DateTimePickerFormat.Custom,
                                              .CustomFormat = "dd-MMM-yyyy", .Width = 110, .Enabled = False}
            T_STATUS = New TextBox With {.Name = "T_STATUS", .ReadOnly = True, .Width = 80}
            T_DESC = New TextBox With {.Name = "T_DESC", .ReadOnly = True, .Width = 250}
            B_N = New Button With {.Name = "B_N", .Text = "Next >", .Width = 70}
            Dim Bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            Bar.Controls.AddRange(New Control() {T_ID, D_DATE, T_STATUS, T_DESC, B_N})

            DGV = New DataGridView With {.Name = "DGV", .Dock = DockStyle.Fill, .ReadOnly = True,
                                         .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                         .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
            Controls.Add(DGV)
            Controls.Add(Bar)
        End Sub

        ' MOVE_N moves ARR_INDEX(Slot) one on (the caller sets it to the wanted position less one)
        ' and fills the header boxes; the document's lines are then listed.
        Private Sub B_N_Click(sender As Object, e As EventArgs) Handles B_N.Click
            Try
                MOVE_N(HeaderTable, HeaderFields, KeyField, Slot, New Control() {T_ID, D_DATE, T_STATUS, T_DESC}, Nothing, 0)
                If T_ID.Text = "" Then DGV.DataSource = Nothing : Exit Sub
                Dim Lines As DataTable = GetTable(LinesTable, LineFields, LineOrder, New Object() {KeyField, "=", T_ID.Text})
                For I As Integer = 0 To Math.Min(LineHeaders.Length, Lines.Columns.Count) - 1
                    Lines.Columns(I).ColumnName = LineHeaders(I)
                Next
                DGV.DataSource = Lines
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            End Try
        End Sub

    End Class

End Namespace
