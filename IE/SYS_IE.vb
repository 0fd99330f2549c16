Imports CustomClass.CustomModule
Imports System.IO
Imports System.Text
Imports System.Globalization
''' <summary>
''' Imports or exports fixed assets (ame_mt_ite var_type "Fixed Asset" with ame_mt_ite_fa) or asset
''' groups (ame_mt_ite_gro var_type "Fixed Asset") as a CSV file: a header row, then one line per
''' record. Import matches columns by header name (columns left out keep their values), adds or
''' updates the same rows the window's Save writes and reports the rows it refuses.
''' </summary>
Public Class SYS_IE
    Inherits Form

    ''' <summary>
    ''' Direction of the dialog: it picks the title, label and button texts, whether Browse opens an
    ''' open or a save dialog, and whether Run calls Export or Import.
    ''' </summary>
    Public Enum IMP_EXP
        IMPORT
        EXPORT
    End Enum
    ''' <summary>
    ''' Record kind: it picks Cols, MainTable, the FROM clause of Export, CheckItem or CheckGroup,
    ''' the branch taken in Save and the log module.
    ''' </summary>
    Public Enum FORM_NAME
        ITEM_FA
        MT_ITE_GRO
    End Enum

    Private ReadOnly Mode As IMP_EXP
    Private ReadOnly Target As FORM_NAME
    Private ReadOnly Caption As String
    Public WithEvents L_FILE As Label
    Public WithEvents T_FILE As TextBox
    Public WithEvents B_BROWSE, B_RUN, B_CLOSE As Button
    ''' <summary>Counts of the last Import.</summary>
    Private Added, Updated, Refused As Integer

    ' Header, where the value lives (ite = ame_mt_ite / ame_mt_ite_gro, fa = ame_mt_ite_fa,
    ' acc = ame_mt_acc_set link of that type), column, kind (S text, N number, I integer, B 0/1, D date).
    Private Shared ReadOnly COL_ITEM_FA As String()() = {
        ({"ID", "ite", "var_id", "S"}), ({"Name", "ite", "var_name", "S"}), ({"Name Other", "ite", "var_name_other", "S"}),
        ({"Group", "ite", "var_groupid", "S"}), ({"UOM", "ite", "var_uomid", "S"}), ({"Vendor", "ite", "var_venid", "S"}),
        ({"Item Code", "ite", "var_itemcode", "S"}), ({"Barcode", "ite", "var_barcode", "S"}), ({"Description", "ite", "var_desc", "S"}),
        ({"Purchase Description", "ite", "var_desc_pur", "S"}), ({"Sales Description", "ite", "var_desc_sal", "S"}),
        ({"Order Point", "ite", "dou_order_pt", "N"}), ({"Order Qty", "ite", "dou_order_qty", "N"}), ({"Inactive", "ite", "tin_inactive", "B"}),
        ({"VAT", "ite", "tin_vat", "B"}), ({"WHT", "ite", "tin_wht", "B"}), ({"SCT", "ite", "tin_sct", "B"}), ({"Prefix", "ite", "var_prefix", "S"}),
        ({"Location", "fa", "var_location", "S"}), ({"PO", "fa", "var_po", "S"}), ({"Serial", "fa", "var_serial", "S"}),
        ({"Expiry", "fa", "dat_expiry", "D"}), ({"Used", "fa", "tin_used", "B"}),
        ({"Asset Account", "acc", "IC", "S"}), ({"Accum. Depreciation Account", "acc", "FA_ACCU_DEPRE", "S"}), ({"Depreciation Expense Account", "acc", "FA_DEPRE_EXP", "S"})}
    ''' <summary>
    ''' Both tables keep ID first and Name second, because Import refuses a file when Pos(0) or
    ''' Pos(1) is -1 and ReadRow then reads both keys without checking; the group's account link
    ''' types end in -GRO.
    ''' </summary>
    Private Shared ReadOnly COL_MT_ITE_GRO As String()() = {
        ({"ID", "ite", "var_id", "S"}), ({"Name", "ite", "var_name", "S"}), ({"Sort", "ite", "int_sort", "I"}), ({"Description", "ite", "var_desc", "S"}),
        ({"Inactive", "ite", "tin_inactive", "B"}), ({"POS", "ite", "tin_pos", "B"}), ({"Prefix", "ite", "var_prefix", "S"}), ({"Add-on", "ite", "tin_addon", "B"}),
        ({"Asset Account", "acc", "IC-GRO", "S"}), ({"Accum. Depreciation Account", "acc", "FA_ACCU_DEPRE-GRO", "S"}), ({"Depreciation Expense Account", "acc", "FA_DEPRE_EXP-GRO", "S"})}

    Public Sub New(Mode As IMP_EXP, Target As FORM_NAME, Caption As String)
        Me.Mode = Mode : Me.Target = Target : Me.Caption = Caption
        Text = If(Mode = IMP_EXP.IMPORT, "Import ", "Export ") & Caption
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(470, 105)
        L_FILE = New Label With {.Text = If(Mode = IMP_EXP.IMPORT, "CSV file to import the " & Caption & "s from:", "CSV file to export the " & Caption & "s to:"), .Location = New Point(12, 12), .AutoSize = True}
        T_FILE = New TextBox With {.Location = New Point(12, 34), .Width = 410}
        B_BROWSE = New Button With {.Text = "...", .Location = New Point(428, 33), .Width = 30}
        B_RUN = New Button With {.Text = If(Mode = IMP_EXP.IMPORT, "Import", "Export"), .Location = New Point(302, 70), .Width = 75}
        B_CLOSE = New Button With {.Text = "Close", .Location = New Point(383, 70), .Width = 75, .DialogResult = DialogResult.Cancel}
        Controls.AddRange({L_FILE, T_FILE, B_BROWSE, B_RUN, B_CLOSE})
        AcceptButton = B_RUN : CancelButton = B_CLOSE
    End Sub

    Private ReadOnly Property Cols As String()()
        Get
            ' The order of the entries is the CSV column order of Export and the order of the cN
            ' aliases its rows are read by.
            Return If(Target = FORM_NAME.ITEM_FA, COL_ITEM_FA, COL_MT_ITE_GRO)
        End Get
    End Property
    Private ReadOnly Property MainTable As String
        Get
            Return If(Target = FORM_NAME.ITEM_FA, "ame_mt_ite", "ame_mt_ite_gro")
        End Get
    End Property

    ''' <summary>
    ''' Browse always asks for a file and stops there; Run with an empty box asks first and then
    ''' goes on with the chosen file, and cancelling the dialog runs nothing.
    ''' </summary>
    Private Sub B_Click(sender As Object, e As EventArgs) Handles B_BROWSE.Click, B_RUN.Click
        Try
            If sender Is B_BROWSE OrElse T_FILE.Text.Trim = "" Then
                ' The cast gives both branches the common type FileDialog; only the save dialog
                ' asks before overwriting.
                Using Dlg As FileDialog = If(Mode = IMP_EXP.IMPORT, New OpenFileDialog, CType(New SaveFileDialog With {.OverwritePrompt = True}, FileDialog))
                    Dlg.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
                    ' With an empty box the suggested name is the caption with spaces made
                    ' underscores, so a caption of Fixed Asset gives Fixed_Asset.csv.
                    Dlg.FileName = If(T_FILE.Text.Trim = "", Caption.Replace(" ", "_") & ".csv", T_FILE.Text.Trim)
                    If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    T_FILE.Text = Dlg.FileName
                End Using
                If sender Is B_BROWSE Then Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            If Mode = IMP_EXP.EXPORT Then
                Dim N = Export(T_FILE.Text.Trim)
                MsgBox(N & " " & Caption & "(s) exported to " & T_FILE.Text.Trim & ".", MsgBoxStyle.Information, AppMsg)
            Else
                Dim Report = Import(T_FILE.Text.Trim)
                ' Refused was set by the Import just run, so any refused line turns the box into a
                ' warning.
                MsgBox(Report, If(Refused > 0, MsgBoxStyle.Exclamation, MsgBoxStyle.Information), AppMsg)
            End If
        Catch ex As Exception
            ' Errors reaching here stop the whole run, such as an unreadable file or a failed
            ' query in Export; Import catches the errors of single lines itself.
            Loading_Message(MSG_TYPE.ERROR_, MSG_KEY.ERROR_, ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#Region "Export"
    ''' <summary>Writes the records to FilePath (UTF-8 CSV); returns how many were written.</summary>
    Public Function Export(FilePath As String) As Integer
        Dim C = Cols
        ' Each column becomes an expression aliased by its index, so entry 0 gives "T1.var_id AS
        ' c0" and R(i) below reads column i of Cols.
        Dim Fields = String.Join(", ", C.Select(Function(x, i) Expr(x) & " AS c" & i))
        ' For assets the LEFT JOIN keeps items that have no ame_mt_ite_fa row; their FA columns
        ' come back null and are written as empty or 0.
        Dim From = If(Target = FORM_NAME.ITEM_FA, "ame_mt_ite T1 LEFT JOIN ame_mt_ite_fa T2 ON T1.var_id = T2.var_id", "ame_mt_ite_gro T1")
        Dim Dt = GetTable(From, Fields, "T1.var_id", {"T1.var_type", "=", "Fixed Asset"}, Nothing, Nothing)
        Dim Sb As New StringBuilder
        ' The header row holds the same names Import matches, so an exported file can be imported
        ' again.
        Sb.Append(CsvLine(C.Select(Function(x) x(0))))
        For Each R As DataRow In Dt.Rows
            Sb.Append(CsvLine(C.Select(Function(x, i) FormatValue(R(i), x(3)))))
        Next
        ' UTF8Encoding(True) writes a byte-order mark before the text; an existing file is
        ' replaced.
        File.WriteAllText(FilePath, Sb.ToString, New UTF8Encoding(True))
        Return Dt.Rows.Count
    End Function

    Private Function Expr(C As String()) As String
        ' An acc column reads the record's link of that type from ame_mt_acc_set, only the first
        ' one because of LIMIT 1, and gives null when there is none; fa columns come from the
        ' joined T2, the rest from T1.
        Select Case C(1)
            Case "acc" : Return "(SELECT A.var_accid FROM ame_mt_acc_set A WHERE A.var_groupid = T1.var_id AND A.var_type = '" & C(2) & "' LIMIT 1)"
            Case "fa" : Return "T2." & C(2)
            Case Else : Return "T1." & C(2)
        End Select
    End Function

    Private Shared Function FormatValue(V As Object, Kind As String) As String
        ' Null gives "" for text and dates and "0" for numbers and flags, the values ReadRow reads
        ' back as an empty date or 0.
        If V Is Nothing OrElse IsDBNull(V) Then Return If(Kind = "S" OrElse Kind = "D", "", "0")
        Try
            Select Case Kind
                Case "D" : Return CDate(V).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                ' Invariant culture keeps the decimal point a dot on any PC; "R" writes enough
                ' digits to read the same double back.
                Case "N" : Return Convert.ToDouble(V).ToString("R", CultureInfo.InvariantCulture)
                ' Flags and integers pass through Double so any numeric type converts; CLng then
                ' rounds, e.g. 2.6 becomes 3.
                Case "B", "I" : Return CLng(Convert.ToDouble(V)).ToString(CultureInfo.InvariantCulture)
                Case Else : Return CStr(V)
            End Select
        Catch
            Return ""
        End Try
    End Function
#End Region

#Region "Import"
    ''' <summary>
    ''' Adds or updates a record for each line of FilePath; returns the report (counts, and each
    ''' refused line with its reason). Added/Updated/Refused hold the counts.
    ''' </summary>
    Public Function Import(FilePath As String) As String
        ' The counts restart on each call; B_Click reads Refused afterwards to choose the icon.
        Added = 0 : Updated = 0 : Refused = 0
        Dim Lines As New List(Of Integer)
        ' Lines is filled in step with Rows, Lines(N) being the file line where record N starts,
        ' so reported line numbers stay right after quoted fields that span lines.
        Dim Rows = CsvRead(File.ReadAllText(FilePath), Lines)
        Dim C = Cols
        If Rows.Count = 0 Then Return "The file is empty: nothing was imported."
        ' Position of each known column in the file, -1 when the file leaves it out.
        Dim Head = Rows(0).Select(Function(h) h.Trim).ToList
        ' Header names are trimmed and compared ignoring case, so " name " matches Name; with a
        ' repeated header the first one wins, and headers not in Cols are ignored.
        Dim Pos = C.Select(Function(x) Head.FindIndex(Function(h) String.Equals(h, x(0), StringComparison.OrdinalIgnoreCase))).ToArray
        If Pos(0) < 0 OrElse Pos(1) < 0 Then Return "The file has no ""ID"" and ""Name"" columns: nothing was imported."
        Dim Errs As New List(Of String)
        For N = 1 To Rows.Count - 1
            Dim Row = Rows(N)
            ' Lines whose cells are all blank are skipped without being counted.
            If Row.All(Function(x) x.Trim = "") Then Continue For
            Dim Why As String
            ' Each line has its own Try, so an exception while reading, checking or saving refuses
            ' only that line and the loop goes on.
            Try
                Dim V As New Dictionary(Of String, Object)
                Why = ReadRow(C, Pos, Row, V)
                If Why = "" Then Why = If(Target = FORM_NAME.ITEM_FA, CheckItem(V), CheckGroup(V))
                If Why = "" Then
                    If Save(V) Then Added += 1 Else Updated += 1
                End If
            Catch ex As Exception
                Why = ex.Message
            End Try
            ' Both statements after Then run only for a refused line; Lines(N) turns the record
            ' index into the file line number.
            If Why <> "" Then Refused += 1 : Errs.Add("Line " & Lines(N) & ": " & Why)
        Next
        ' E.g. two added, one updated and one refused give "2 Fixed Asset(s) added, 1 updated, 1
        ' refused." for that caption, then "Refused rows:" and one line per reason.
        Return Added & " " & Caption & "(s) added, " & Updated & " updated, " & Refused & " refused." &
            If(Errs.Count = 0, "", vbCrLf & vbCrLf & "Refused rows:" & vbCrLf & String.Join(vbCrLf, Errs))
    End Function

    ''' <summary>Puts the typed value of each column in the file into V (key "ite.var_name"); "" or the reason.</summary>
    Private Function ReadRow(C As String()(), Pos As Integer(), Row As String(), V As Dictionary(Of String, Object)) As String
        ' Only columns present in the file get a key in V, like "ite.var_name", "fa.dat_expiry" or
        ' "acc.IC"; the checks and Save treat a missing key as leaving that value as it is.
        For I = 0 To C.Length - 1
            If Pos(I) < 0 Then Continue For
            ' A line shorter than the header reads its missing cells as empty; every cell is
            ' trimmed, quoted or not.
            Dim S = If(Pos(I) < Row.Length, Row(Pos(I)).Trim, "")
            Dim D As Double, Dt As Date
            Select Case C(I)(3)
                Case "N", "I"
                    If S = "" Then
                        D = 0
                    ElseIf Not Double.TryParse(S, NumberStyles.Any, CultureInfo.InvariantCulture, D) AndAlso Not Double.TryParse(S, NumberStyles.Any, CultureInfo.CurrentCulture, D) Then
                        Return C(I)(0) & " '" & S & "' is not a number"
                    End If
                    ' Integer columns go through Math.Round, which rounds halves to even: 2.6
                    ' gives 3, 2.5 gives 2.
                    V(C(I)(1) & "." & C(I)(2)) = If(C(I)(3) = "I", CObj(CInt(Math.Round(D))), D)
                Case "B"
                    ' Flag words are compared in lower case, so "Yes", "Y" or "X" give 1 and an
                    ' empty cell gives 0.
                    Select Case LCase(S)
                        Case "1", "true", "yes", "y", "x" : V(C(I)(1) & "." & C(I)(2)) = 1
                        Case "0", "false", "no", "n", "" : V(C(I)(1) & "." & C(I)(2)) = 0
                        Case Else : Return C(I)(0) & " '" & S & "' is not 1 or 0"
                    End Select
                Case "D"
                    If S = "" Then
                        V(C(I)(1) & "." & C(I)(2)) = DBNull.Value
                    ElseIf Date.TryParseExact(S, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy/MM/dd", "dd/MM/yyyy", "d/M/yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, Dt) OrElse Date.TryParse(S, Dt) Then
                        V(C(I)(1) & "." & C(I)(2)) = Dt.Date
                    Else
                        Return C(I)(0) & " '" & S & "' is not a date"
                    End If
                Case Else
                    ' Text is stored trimmed, and an empty cell is kept as "", which clears the
                    ' field or, for an account column, removes the link.
                    V(C(I)(1) & "." & C(I)(2)) = S
            End Select
        Next
        If V("ite.var_id") = "" Then Return "empty ID"
        If V("ite.var_name") = "" Then Return "empty name"
        Return ""
    End Function

    ''' <summary>The checks of the asset window's Save; "" or the reason.</summary>
    Private Function CheckItem(V As Dictionary(Of String, Object)) As String
        ' An ID already used by an item of another type is refused, so the import never turns that
        ' item into an asset; COALESCE makes a null type count as another type.
        Dim ID As String = V("ite.var_id")
        If Exist("ame_mt_ite", "var_id", {"var_id", "=", ID, "AND", "COALESCE(var_type,'')", "<>", "Fixed Asset"}, {}, False) Then Return "ID '" & ID & "' belongs to an item that is not a fixed asset"
        ' A given UOM must name an active unit, an empty one giving "no unit"; without the column
        ' an existing asset keeps its unit, while a new one is refused.
        If V.ContainsKey("ite.var_uomid") Then
            If Not Exist("ame_mt_uom", "var_id", {"var_id", "=", V("ite.var_uomid"), "AND", "tin_inactive", "=", 0}, {}, False) Then Return If(V("ite.var_uomid") = "", "no unit", "unknown unit '" & V("ite.var_uomid") & "'")
        ElseIf Not Exist("ame_mt_ite", "var_id", {"var_id", "=", ID}, {}, False) Then
            Return "no unit (UOM column) for a new asset"
        End If
        ' Each lookup runs only while no reason has been found, so the first failing code is the
        ' one reported.
        Dim Why = Known(V, "ite.var_groupid", "ame_mt_ite_gro", "group")
        If Why = "" Then Why = Known(V, "ite.var_venid", "ame_mt_ven", "vendor")
        If Why = "" Then Why = Known(V, "acc.IC", "ame_mt_acc", "account")
        If Why = "" Then Why = Known(V, "acc.FA_ACCU_DEPRE", "ame_mt_acc", "account")
        If Why = "" Then Why = Known(V, "acc.FA_DEPRE_EXP", "ame_mt_acc", "account")
        If Why <> "" Then Return Why
        ' A non-empty item code or barcode must not belong to another ID; the record's own row is
        ' left out of the search.
        For Each K In {"var_itemcode", "var_barcode"}
            If V.ContainsKey("ite." & K) AndAlso V("ite." & K) <> "" AndAlso Exist("ame_mt_ite", "var_id", {K, "=", V("ite." & K), "AND", "var_id", "<>", ID}, {}, False) Then
                Return If(K = "var_itemcode", "item code", "barcode") & " '" & V("ite." & K) & "' is used by another item"
            End If
        Next
        Return ""
    End Function

    ''' <summary>The checks of the group window's Save; "" or the reason.</summary>
    Private Function CheckGroup(V As Dictionary(Of String, Object)) As String
        Dim ID As String = V("ite.var_id")
        If Exist("ame_mt_ite_gro", "var_id", {"var_id", "=", ID, "AND", "COALESCE(var_type,'')", "<>", "Fixed Asset"}, {}, False) Then Return "ID '" & ID & "' belongs to a group that is not a fixed asset group"
        Dim Why = Known(V, "acc.IC-GRO", "ame_mt_acc", "account")
        If Why = "" Then Why = Known(V, "acc.FA_ACCU_DEPRE-GRO", "ame_mt_acc", "account")
        If Why = "" Then Why = Known(V, "acc.FA_DEPRE_EXP-GRO", "ame_mt_acc", "account")
        Return Why
    End Function

    ''' <summary>A code given in the file must name an active record of Table.</summary>
    Private Function Known(V As Dictionary(Of String, Object), Key As String, Table As String, What As String) As String
        ' A column left out or an empty code passes; Save later treats an empty code as removing
        ' the link.
        If Not V.ContainsKey(Key) OrElse V(Key) = "" Then Return ""
        If Exist(Table, "var_id", {"var_id", "=", V(Key), "AND", "tin_inactive", "=", 0}, {}, False) Then Return ""
        Return "unknown or inactive " & What & " '" & V(Key) & "'"
    End Function

    ''' <summary>Writes the rows the window's Save writes; True when the record was added.</summary>
    Private Function Save(V As Dictionary(Of String, Object)) As Boolean
        Dim ID As String = V("ite.var_id"), Table = MainTable
        ' IsNew is decided before any write and is also the return value Import counts as added.
        Dim IsNew = Not Exist(Table, "var_id", {"var_id", "=", ID}, {}, False)
        ' var_type is written on every insert and update, so the saved row is a Fixed Asset
        ' record.
        Dim Main As New List(Of Object) From {"var_type", "Fixed Asset"}
        ' A given column is written; a left-out one gets "" or 0 on a new record and is not
        ' written on an existing one, so it keeps its value. A new asset with only ID, Name and
        ' UOM gets empty texts and zero numbers and flags.
        For Each C In Cols.Where(Function(x) x(1) = "ite" AndAlso x(2) <> "var_id")
            If V.ContainsKey("ite." & C(2)) Then
                ' Like the window, an existing asset keeps its number prefix.
                If Not IsNew AndAlso Target = FORM_NAME.ITEM_FA AndAlso C(2) = "var_prefix" Then Continue For
                Main.AddRange({C(2), V("ite." & C(2))})
            ElseIf IsNew Then
                Main.AddRange({C(2), If(C(3) = "S", "", CObj(0))})
            End If
        Next
        If Target = FORM_NAME.ITEM_FA Then
            If IsNew Then
                Main.InsertRange(0, {"var_id", ID})
                ' A new asset gets an empty image and the user and time as both creator and
                ' modifier; an update touches only the modify fields.
                Main.AddRange({"var_img", "", "var_create", UID, "dat_create", Now, "var_modify", UID, "dat_modify", Now})
                InsertTable(Table, Main.ToArray)
            Else
                Main.AddRange({"var_modify", UID, "dat_modify", Now})
                UpdateTable(Table, {"var_id", "=", ID}, Main.ToArray)
            End If
            ' FA row: update the columns given, or add it (columns left out as the window leaves them empty).
            Dim Fa As New List(Of Object), FaNew As New List(Of Object) From {"var_id", ID}
            For Each C In Cols.Where(Function(x) x(1) = "fa")
                If V.ContainsKey("fa." & C(2)) Then
                    Fa.AddRange({C(2), V("fa." & C(2))}) : FaNew.AddRange({C(2), V("fa." & C(2))})
                ElseIf C(3) <> "D" Then
                    FaNew.AddRange({C(2), If(C(3) = "S", "", CObj(0))})
                End If
            Next
            ' A missing FA row is inserted even for an existing asset, with defaults for left-out
            ' columns and no expiry unless given; an existing row is updated only when the file
            ' gave FA columns.
            If Not Exist("ame_mt_ite_fa", "var_id", {"var_id", "=", ID}, {}, False) Then
                InsertTable("ame_mt_ite_fa", FaNew.ToArray)
            ElseIf Fa.Count > 0 Then
                UpdateTable("ame_mt_ite_fa", {"var_id", "=", ID}, Fa.ToArray)
            End If
            ' The unit row, as Insert_Detail writes it.
            If V.ContainsKey("ite.var_uomid") Then
                ' With a UOM column the asset's unit rows are deleted and one base-level row with
                ' every factor 1 is written.
                DeleteTable("ame_mt_ite_uom", "var_id", "=", ID)
                InsertTable("ame_mt_ite_uom", "var_id", ID, "var_uomid", V("ite.var_uomid"), "dou_level", 0, "dou_conv", 1, "dou_qty", 1, "dou_pur", 1, "dou_sal", 1)
            End If
        Else
            If IsNew Then
                Main.InsertRange(0, {"var_id", ID})
                Main.AddRange({"var_img", ""})
                InsertTable(Table, Main.ToArray)
            Else
                UpdateTable(Table, {"var_id", "=", ID}, Main.ToArray)
            End If
        End If
        ' Account links given in the file replace the record's link of that type.
        For Each C In Cols.Where(Function(x) x(1) = "acc" AndAlso V.ContainsKey("acc." & x(2)))
            ' Every account column in the file, even an empty one, deletes the record's link of
            ' that type; a non-empty code then inserts the new link with subgroup NA.
            DeleteTable("ame_mt_acc_set", "var_groupid", "=", ID, "AND", "var_type", "=", C(2))
            If V("acc." & C(2)) <> "" Then InsertTable("ame_mt_acc_set", "var_type", C(2), "var_groupid", ID, "var_subgroupid", "NA", "var_accid", V("acc." & C(2)))
        Next
        If Target = FORM_NAME.ITEM_FA Then
            ' Assets log as REG_ITEM with SAVE or EDIT, groups as MT_ITE_GRO with INSERT or
            ' UPDATE, each with the ID followed by " (import)".
            MyLog(ModuleType.REG_ITEM, If(IsNew, ActionType.SAVE, ActionType.EDIT), ID & " (import)")
        Else
            MyLog(ModuleType.MT_ITE_GRO, If(IsNew, ActionType.INSERT, ActionType.UPDATE), ID & " (import)")
        End If
        Return IsNew
    End Function
#End Region

#Region "CSV"
    Private Shared Function CsvLine(Fields As IEnumerable(Of String)) As String
        ' A field holding a comma, quote, CR or LF, or with spaces at either end, is quoted with
        ' inner quotes doubled, e.g. a"b becomes "a""b"; Nothing becomes an empty field, and each
        ' line ends in CRLF.
        Return String.Join(",", Fields.Select(Function(S)
                                                  S = If(S, "")
                                                  If S.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 OrElse S <> S.Trim Then Return """" & S.Replace("""", """""") & """"
                                                  Return S
                                              End Function)) & vbCrLf
    End Function

    ''' <summary>Splits CSV text into records; Lines gets the line number each record starts on.</summary>
    Private Shared Function CsvRead(Text As String, Lines As List(Of Integer)) As List(Of String())
        Dim Rows As New List(Of String()), Fields As New List(Of String), Sb As New StringBuilder
        ' Line counts physical lines as the text is read; Start keeps the line on which the
        ' current record began, which is what Lines receives.
        Dim Quoted = False, Line = 1, Start = 1, I = 0
        While I < Text.Length
            Dim Ch = Text(I)
            If Quoted Then
                If Ch = """"c Then
                    ' Inside quotes a doubled quote is one literal quote, and a single quote ends
                    ' the quoted part.
                    If I + 1 < Text.Length AndAlso Text(I + 1) = """"c Then Sb.Append(Ch) : I += 1 Else Quoted = False
                Else
                    If Ch = ControlChars.Lf Then Line += 1
                    Sb.Append(Ch)
                End If
            ElseIf Ch = """"c Then
                ' A quote opens quoting anywhere in a field, and text around the quoted part stays
                ' in the same field: ab"c,d"e is the single field abc,de.
                Quoted = True
            ElseIf Ch = ","c Then
                Fields.Add(Sb.ToString) : Sb.Clear()
            ElseIf Ch = ControlChars.Cr OrElse Ch = ControlChars.Lf Then
                ' CRLF counts as one break; a lone CR or LF also ends a record, and a blank line
                ' gives a record of one empty field, which Import skips.
                If Ch = ControlChars.Cr AndAlso I + 1 < Text.Length AndAlso Text(I + 1) = ControlChars.Lf Then I += 1
                Fields.Add(Sb.ToString) : Sb.Clear()
                Rows.Add(Fields.ToArray) : Lines.Add(Start) : Fields.Clear()
                Line += 1 : Start = Line
            Else
                Sb.Append(Ch)
            End If
            I += 1
        End While
        ' A last record with no final line break is still kept, while a trailing break adds no
        ' empty record; an unclosed quote leaves the rest of the text in the last field.
        If Fields.Count > 0 OrElse Sb.Length > 0 Then Fields.Add(Sb.ToString) : Rows.Add(Fields.ToArray) : Lines.Add(Start)
        Return Rows
    End Function
#End Region
End Class
