Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' The framework the windows stand on: data access, browse, checks, messages and small UI helpers.
''' Every value reaches the database as a parameter.
''' </summary>
Public Module CustomModule

#Region "State"
    ''' <summary>
    ''' Each command and adapter here builds its own connection from this string.
    ''' </summary>
    Public ConnectionString As String
    ''' <summary>
    ''' The signed-in user's ID. MyLog writes it and MyPermission looks it up.
    ''' </summary>
    Public UID As String
    ''' <summary>
    ''' The main form. A STS message writes into its caption, and GetChild searches its MDI
    ''' children.
    ''' </summary>
    Public F As Form
    ''' <summary>
    ''' Used as the caption of every message box here and as the prefix of the status caption.
    ''' </summary>
    Public AppMsg As String = "Fixed Asset"
    ''' <summary>
    ''' Browse positions, one slot per browse target, with 100 slots so Slot must be 0–99. A value
    ''' of -1 means nothing has been shown yet; MOVE_P treats that as "go to the last row" and
    ''' MOVE_N as "go to the first".
    ''' </summary>
    Public ARR_INDEX As Integer() = Enumerable.Repeat(-1, 100).ToArray()
#End Region

#Region "Enums"
    ''' <summary>Several names stand for one meaning; they share a value.</summary>
    Public Enum MSG_TYPE
        ''' <summary>
        ''' Loading_Message compares only against Information, Warning, STS and DELETE. Because
        ''' aliases share a value, passing MSG_INFO or INVALID behaves exactly like Information or
        ''' Warning.
        ''' </summary>
        Information = 0
        INFORM = 0
        MSG_INFO = 0
        STS = 4
        Warning = 1
        MSG_WARN = 1
        INVALID = 1
        Err = 2
        ERROR_ = 2
        Error_Message = 2
        MSG_ERRO = 2
        MSG_ERROR = 2
        Wrong = 2
        DELETE = 3
    End Enum
    ''' <summary>
    ''' Members without an explicit value continue from the member before them. So ERROR_ and its
    ''' aliases are 0, System_Busy is 1, and so on up to Loading at 10. MessageText therefore
    ''' matches any alias through its shared value.
    ''' </summary>
    Public Enum MSG_KEY
        ERROR_
        ERRO_DEFINE = ERROR_
        Exception = ERROR_
        KEY_ERR = ERROR_
        Sys_Err = ERROR_
        System_Busy
        DIDNOT_LOADED_SUCCESSFUL
        MSG_LOAD_ERROR = DIDNOT_LOADED_SUCCESSFUL
        File_Opened = DIDNOT_LOADED_SUCCESSFUL
        NoData
        KEY_NO_DATA_FOUND = NoData
        WARN_NOREC = NoData
        Lack_Data
        WARN_NULL = Lack_Data
        EXIST
        SAVE
        INFO_SAVE = SAVE
        MODIFY
        INFO_EDIT = MODIFY
        DELETE
        INFO_DEL = DELETE
        WARN_DEL
        Loading
    End Enum
    Public Enum Permission
        ''' <summary>
        ''' MyPermission sends Right.ToString to the database. For a value several names share, only
        ''' one of those names is sent, whichever alias the caller wrote; SAVE and ALLOWADD are the
        ''' same value as NEW_.
        ''' </summary>
        NEW_
        SAVE = NEW_
        ALLOWADD = NEW_
        EDIT
        Modified = EDIT
        DELETE
        IMPORT
        EXPORT
        Register
    End Enum
    Public Enum FrmRep
        NONE
        FA
        Form
        GL_JE
    End Enum
    Public Enum OFFSET
        MT_ITE_FA = 45
        MT_ITE_GRO = 46
    End Enum
    Public Enum INDEX_TYPE
        TB_ITEM_FA = 45
    End Enum
    Public Enum ModuleType
        ''' <summary>
        ''' MyLog stores Modul.ToString, so ITEM and REG_ITEM log under one name.
        ''' </summary>
        REG_ITEM
        ITEM = REG_ITEM
        MT_ITE_GRO
    End Enum
    Public Enum ActionType
        ''' <summary>
        ''' MyLog stores Action.ToString, so INSERT and SAVE are logged the same way, as are UPDATE
        ''' and EDIT.
        ''' </summary>
        SAVE
        INSERT = SAVE
        EDIT
        UPDATE = EDIT
        DELETE
        CHANGE_KEY
    End Enum
    Public Enum FIELD_FORM
        ''' <summary>
        ''' Stored in int_form. LoadOptionField shows BOTH fields on every form alongside that
        ''' form's own fields.
        ''' </summary>
        BOTH = 0
        ITEM = 1
        REG_ITEM = 1
    End Enum
#End Region

#Region "Data"
    ''' <summary>
    ''' Lets a caller pass loose ParamArray values or a single prebuilt Object(). Without this, a
    ''' forwarded array would arrive as one element wrapped in another array. Nothing becomes an
    ''' empty array.
    ''' </summary>
    Private Function Args(Params As Object()) As Object()
        ' A single array argument stands for the whole list.
        If Params IsNot Nothing AndAlso Params.Length = 1 AndAlso TypeOf Params(0) Is Object() Then Return Params(0)
        Return If(Params, New Object() {})
    End Function

    Private Function Value(V As Object) As Object
        ' Nothing is bound as SQL NULL, and a Boolean is sent as 1 or 0.
        If V Is Nothing Then Return DBNull.Value
        If TypeOf V Is Boolean Then Return If(V, 1, 0)
        Return V
    End Function

    ''' <summary>Turns {"field", "op", value, "AND", ...} into SQL, adding each value as a parameter.</summary>
    Public Function Condition(Cond As Object(), Cmd As MySqlCommand) As String
        ' Cond is a run of triples (field, operator, value) with a connector between triples. For
        ' example, {"a","=",1,"AND","b","IN",{2,3}} gives "a = @c0 AND b IN (@c1,@c2)".
        Cond = Args(Cond)
        ' An empty or missing condition gives "1=1", so "WHERE" stays valid and matches every row.
        If Cond.Length = 0 Then Return "1=1"
        Dim Sql As New Text.StringBuilder, I As Integer = 0
        While I < Cond.Length
            If I > 0 Then Sql.Append(" " & Cond(I) & " ") : I += 1
            ' The field and operator go into the SQL text as written; only the values become
            ' parameters.
            Dim Op As String = UCase(Trim(Cond(I + 1)))
            If Op = "IN" Then
                Dim Names As New List(Of String)
                For Each V In CType(Cond(I + 2), IEnumerable)
                    Names.Add(AddParam(Cmd, V))
                Next
                ' An empty list becomes IN (NULL), which matches no row instead of producing
                ' invalid SQL.
                If Names.Count = 0 Then Names.Add("NULL")
                Sql.Append(Cond(I) & " IN (" & String.Join(",", Names) & ")")
            Else
                Sql.Append(Cond(I) & " " & Op & " " & AddParam(Cmd, Cond(I + 2)))
            End If
            I += 3
        End While
        Return Sql.ToString
    End Function

    Private Function AddParam(Cmd As MySqlCommand, V As Object) As String
        ' Names come from the running parameter count, so they stay unique when several builders
        ' add to one command. In UpdateTable the SET values take @c0, @c1… and the WHERE values
        ' continue from there.
        Dim Name As String = "@c" & Cmd.Parameters.Count
        Cmd.Parameters.AddWithValue(Name, Value(V))
        Return Name
    End Function

    Private Function Command(Sql As String) As MySqlCommand
        ' Each command gets its own connection, not yet opened; Fill and Execute dispose of it.
        Return New MySqlCommand(Sql, New MySqlConnection(ConnectionString))
    End Function

    Public Function Fill(Cmd As MySqlCommand) As DataSet
        Dim Ds As New DataSet
        ' The adapter opens and closes the connection itself during Fill; the Using block disposes
        ' of it afterwards.
        Using Cmd.Connection
            Using Da As New MySqlDataAdapter(Cmd)
                Da.Fill(Ds)
            End Using
        End Using
        Return Ds
    End Function

    Public Function Execute(Cmd As MySqlCommand) As Integer
        ' The connection is opened here and disposed when the Using block ends, even if the
        ' statement throws.
        Using Cmd.Connection
            Cmd.Connection.Open()
            Return Cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function CallCommand(Head As String, Name As String, Params As Object()) As MySqlCommand
        Params = Args(Params)
        Dim Cmd As MySqlCommand = Command("")
        Dim Names As New List(Of String)
        For I As Integer = 0 To Params.Length - 2 Step 2
            Names.Add("@" & Params(I))
            Cmd.Parameters.AddWithValue("@" & Params(I), Value(Params(I + 1)))
        Next
        ' Head is CALL for procedures and SELECT for stored functions, so the function's return
        ' value comes back as a one-cell result.
        Cmd.CommandText = Head & " " & Name & "(" & String.Join(", ", Names) & ")"
        Return Cmd
    End Function

    Public Function GetProcedure(Name As String, ParamArray Params() As Object) As DataSet
        ' Each result set of the procedure becomes one table of the DataSet, in order.
        Return Fill(CallCommand("CALL", Name, Params))
    End Function

    Public Function GetFunction(Name As String, ParamArray Params() As Object) As Object
        Dim Cmd As MySqlCommand = CallCommand("SELECT", Name, Params)
        Using Cmd.Connection
            Cmd.Connection.Open()
            ' ExecuteScalar returns the first column of the first row, which for "SELECT fn(...)"
            ' is the function's value.
            Return Cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub ExecuteProcedue(Name As String, ParamArray Params() As Object)
        Execute(CallCommand("CALL", Name, Params))
    End Sub

    ''' <summary>
    ''' Table, Fields, OrderBy and GroupBy go into the SQL as text. Only Cond is parameterised.
    ''' Limit is converted with CInt before it is appended.
    ''' </summary>
    Public Function GetTable(Table As String, Fields As String, Optional OrderBy As String = Nothing, Optional Cond As Object() = Nothing, Optional GroupBy As String = Nothing, Optional Limit As Object = Nothing) As DataTable
        Dim Cmd As MySqlCommand = Command("")
        ' Condition adds its parameters to this same Cmd while the text is being built.
        Cmd.CommandText = "SELECT " & Fields & " FROM " & Table & " WHERE " & Condition(Cond, Cmd) &
            If(String.IsNullOrEmpty(GroupBy), "", " GROUP BY " & GroupBy) &
            If(String.IsNullOrEmpty(OrderBy), "", " ORDER BY " & OrderBy) &
            If(Limit Is Nothing, "", " LIMIT " & CInt(Limit))
        ' A SELECT always yields a table, even with zero rows, so Tables(0) is present.
        Return Fill(Cmd).Tables(0)
    End Function

    Public Sub InsertTable(Table As String, ParamArray FieldValues() As Object)
        FieldValues = Args(FieldValues)
        Dim Cmd As MySqlCommand = Command(""), Names As New List(Of String), Values As New List(Of String)
        ' Arguments are field, value pairs; an odd trailing element is dropped by the loop bound.
        For I As Integer = 0 To FieldValues.Length - 2 Step 2
            Names.Add(FieldValues(I))
            Values.Add(AddParam(Cmd, FieldValues(I + 1)))
        Next
        Cmd.CommandText = "INSERT INTO " & Table & " (" & String.Join(", ", Names) & ") VALUES (" & String.Join(", ", Values) & ")"
        Execute(Cmd)
    End Sub

    Public Sub UpdateTable(Table As String, Cond As Object(), ParamArray FieldValues() As Object)
        FieldValues = Args(FieldValues)
        Dim Cmd As MySqlCommand = Command(""), Sets As New List(Of String)
        For I As Integer = 0 To FieldValues.Length - 2 Step 2
            ' The SET parameters are added before Condition runs, so their names come first.
            Sets.Add(FieldValues(I) & " = " & AddParam(Cmd, FieldValues(I + 1)))
        Next
        ' A missing Cond becomes "1=1", which updates every row of the table.
        Cmd.CommandText = "UPDATE " & Table & " SET " & String.Join(", ", Sets) & " WHERE " & Condition(Cond, Cmd)
        Execute(Cmd)
    End Sub

    Public Sub DeleteTable(Table As String, ParamArray Cond() As Object)
        Dim Cmd As MySqlCommand = Command("")
        ' As in UpdateTable, an empty Cond becomes "1=1" and deletes every row.
        Cmd.CommandText = "DELETE FROM " & Table & " WHERE " & Condition(Cond, Cmd)
        Execute(Cmd)
    End Sub

    ''' <summary>True when a row matches; with Show it says the record already exists.</summary>
    Public Function Exist(Table As String, Field As String, Cond As Object(), MsgArgs As String(), Optional Show As Boolean = True) As Boolean
        ' LIMIT 1 is enough because only the existence of a match matters.
        Dim Found As Boolean = GetTable(Table, Field, Nothing, Cond, Nothing, 1).Rows.Count > 0
        ' MsgArgs(0) names the kind of record and MsgArgs(1) its value; a missing entry shows as
        ' empty.
        If Found And Show Then MsgBox(String.Format("The {0} '{1}' already exists.", Arg(MsgArgs, 0), Arg(MsgArgs, 1)), MsgBoxStyle.Exclamation, AppMsg)
        Return Found
    End Function

    ''' <summary>
    ''' One adapter per table; Ds.Tables(i) is an empty table with the columns of Tables(i), so rows
    ''' added by position are written by a MySqlCommandBuilder.
    ''' </summary>
    Public Function MySqlDataAdapter(Tables As String(), Key As String, Where As String(), ByRef Ds As DataSet) As MySqlDataAdapter()
        ' Ds is replaced by a new DataSet named Key, so any earlier tables in it are dropped.
        Ds = New DataSet(Key)
        Dim Result As New List(Of MySqlDataAdapter)
        For Each T As String In Tables
            ' "WHERE 1=0" returns no rows but still returns the schema, so Fill creates an empty
            ' table named T with the table's columns. The adapter keeps this SELECT as its select
            ' command.
            Dim Da As New MySqlDataAdapter("SELECT * FROM " & T & " WHERE 1=0", New MySqlConnection(ConnectionString))
            Da.Fill(Ds, T)
            Result.Add(Da)
        Next
        Return Result.ToArray
    End Function
#End Region

#Region "Browse"
    Private Function FirstColumn(Table As String) As String
        ' Finds the column with the lowest ORDINAL_POSITION in the connection string's database,
        ' which is the table's first column.
        Return GetTable("information_schema.COLUMNS", "COLUMN_NAME", "ORDINAL_POSITION", {"TABLE_SCHEMA", "=", New MySqlConnectionStringBuilder(ConnectionString).Database, "AND", "TABLE_NAME", "=", Table}, Nothing, 1)(0)(0)
    End Function

    ''' <summary>The position of Id in the set ordered by its first column, less one, so that MOVE_N lands on it.</summary>
    Public Function INDEX_NUM(Table As String, Id As Object, Cond As String) As Integer
        ' Counts the rows whose first column is below Id, which is Id's zero-based position in
        ' that order. For example, with Ids A, B, C and Id C, the count is 2 and the method
        ' returns 1, so MOVE_N moves to position 2 and shows C.
        Dim Col As String = FirstColumn(Table)
        Dim Pos As Integer = CInt(GetTable(Table, "COUNT(*)", Nothing, {Col, "<", Id})(0)(0))
        Return Pos - 1
    End Function

    Private Sub MoveTo(TableName As String, Field As String, OrderBy As String, Slot As Integer, Ctr As Control(), Cond As Object(), Pos As Integer)
        ' Counts the matching rows first, so a position past either end can be clamped.
        Dim Count As Integer = CInt(GetTable(TableName, "COUNT(*)", Nothing, Cond)(0)(0))
        ' When nothing matches, the controls and the slot are left unchanged.
        If Count = 0 Then Exit Sub
        ' Clamps the position into range. With 5 rows, Integer.MaxValue becomes 4 and -1 becomes
        ' 0.
        Pos = Math.Max(0, Math.Min(Pos, Count - 1))
        Dim Cmd As MySqlCommand = Command("")
        ' The row is picked by OFFSET within the Cond set sorted by OrderBy. A position points to
        ' the same row between calls only while that order stays the same.
        Cmd.CommandText = "SELECT " & Field & " FROM " & TableName & " WHERE " & Condition(Cond, Cmd) & " ORDER BY " & OrderBy & " LIMIT 1 OFFSET " & Pos
        Dim Row As DataRow = Fill(Cmd).Tables(0).Rows(0)
        ' Ctr(I) takes the I-th selected column, so Field must list at least as many columns as
        ' Ctr, in the same order.
        For I As Integer = 0 To Ctr.Length - 1
            Dim V As Object = Row(I)
            Select Case True
                Case TypeOf Ctr(I) Is CheckBox : CType(Ctr(I), CheckBox).Checked = ToBoolean(V)
                Case TypeOf Ctr(I) Is DateTimePicker : CType(Ctr(I), DateTimePicker).Value = CDate(V)
                ' A bound combo is set through SelectedValue, its value member. An unbound combo
                ' falls through to Text.
                Case TypeOf Ctr(I) Is ComboBox AndAlso CType(Ctr(I), ComboBox).DataSource IsNot Nothing : CType(Ctr(I), ComboBox).SelectedValue = V
                Case Else : Ctr(I).Text = NullOK(V)
            End Select
        Next
        ' The slot is updated only after a row has been shown; MOVE_P and MOVE_N step from it.
        ARR_INDEX(Slot) = Pos
    End Sub

    Public Sub MOVE_F(TableName As String, Field As String, OrderBy As String, Slot As Integer, Ctr As Control(), Cond As Object(), Optional Mode As Integer = 0)
        ' Position 0 is the first row in OrderBy order.
        MoveTo(TableName, Field, OrderBy, Slot, Ctr, Cond, 0)
    End Sub
    Public Sub MOVE_P(TableName As String, Field As String, OrderBy As String, Slot As Integer, Ctr As Control(), Cond As Object(), Optional Mode As Integer = 0)
        ' With no position yet (-1), MOVE_P goes to the last row. From position 0 it asks for -1,
        ' which clamps back to 0.
        MoveTo(TableName, Field, OrderBy, Slot, Ctr, Cond, If(ARR_INDEX(Slot) < 0, Integer.MaxValue, ARR_INDEX(Slot) - 1))
    End Sub
    Public Sub MOVE_N(TableName As String, Field As String, OrderBy As String, Slot As Integer, Ctr As Control(), Cond As Object(), Optional Mode As Integer = 0)
        ' From -1 this goes to 0, the first row. Past the last row, the position clamps to the
        ' last.
        MoveTo(TableName, Field, OrderBy, Slot, Ctr, Cond, ARR_INDEX(Slot) + 1)
    End Sub
    Public Sub MOVE_L(TableName As String, Field As String, OrderBy As String, Slot As Integer, Ctr As Control(), Cond As Object(), Optional Mode As Integer = 0)
        ' Integer.MaxValue is clamped to Count - 1, the last row.
        MoveTo(TableName, Field, OrderBy, Slot, Ctr, Cond, Integer.MaxValue)
    End Sub
#End Region

#Region "Checks"
    Private Function Arg(A As Object(), I As Integer) As Object
        ' A missing array or an index past its end gives "", so a format placeholder shows empty
        ' instead of throwing.
        If A Is Nothing OrElse I >= A.Length Then Return ""
        Return A(I)
    End Function

    ''' <summary>True (with a message and focus) when the box's value names no row matching the condition.</summary>
    Public Function InvalidTextBoxDatabase(Txt As Control, MsgArgs As String(), Table As String, Field As String, ParamArray Cond() As Object) As Boolean
        ' Any matching row means the value is valid. Args lets the condition be passed as loose
        ' values or as one array.
        If GetTable(Table, Field, Nothing, Args(Cond), Nothing, 1).Rows.Count > 0 Then Return False
        ' The message quotes the box's trimmed text, not the values in Cond.
        MsgBox(String.Format("The {0} '{1}' is invalid or inactive.", Arg(MsgArgs, 0), Txt.Text.Trim), MsgBoxStyle.Exclamation, AppMsg)
        Txt.Focus()
        Return True
    End Function

    Public Function InvalidComboBox(Cmb As ComboBox, Name As String) As Boolean
        ' Valid only when an item is selected and the shown text is not blank.
        If Cmb.SelectedIndex >= 0 AndAlso Cmb.Text.Trim <> "" Then Return False
        MsgBox(Name & ": please choose a value from the list.", MsgBoxStyle.Exclamation, AppMsg)
        Cmb.Focus()
        Return True
    End Function

    ''' <summary>True (with a message) when another record still uses the record.</summary>
    Public Function SysInUsed(ModuleName As String, Id As String) As Boolean
        Dim Used As Boolean = False
        ' An item is in use if any base table with a var_itemid column holds its ID. Once Used is
        ' True, OrElse skips the remaining queries.
        If ModuleName = "MT_ITE" Then
            For Each T As String In TablesWithColumn("var_itemid")
                Used = Used OrElse GetTable(T, "var_itemid", Nothing, {"var_itemid", "=", Id}, Nothing, 1).Rows.Count > 0
            Next
        ElseIf ModuleName = "MT_ITE_GRO" Then
            ' A group is in use when any ame_mt_ite row points to it. Other module names are never
            ' reported as in use.
            Used = GetTable("ame_mt_ite", "var_id", Nothing, {"var_groupid", "=", Id}, Nothing, 1).Rows.Count > 0
        End If
        If Used Then MsgBox(String.Format("'{0}' is in use and cannot be deleted.", Id), MsgBoxStyle.Exclamation, AppMsg)
        Return Used
    End Function

    ''' <summary>The base tables (not views) of the database that have the column.</summary>
    Public Function TablesWithColumn(Column As String) As List(Of String)
        ' The join to TABLES keeps only rows with TABLE_TYPE 'BASE TABLE', so views are left out.
        Return GetTable("information_schema.COLUMNS C JOIN information_schema.TABLES T USING (TABLE_SCHEMA, TABLE_NAME)", "C.TABLE_NAME", Nothing, {"C.TABLE_SCHEMA", "=", New MySqlConnectionStringBuilder(ConnectionString).Database, "AND", "C.COLUMN_NAME", "=", Column, "AND", "T.TABLE_TYPE", "=", "BASE TABLE"}).
            Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList
    End Function

    ''' <summary>True (with a message) when the user lacks the right.</summary>
    Public Function MyPermission(Rep As FrmRep, Right As Permission, FormName As String) As Boolean
        ' A right row matches when its form is "*" or FormName and its permission is "*" or the
        ' name of Right. For example, a row (user, "*", "*") grants everything. The result is
        ' inverted, so True means denied.
        Dim Allowed As Boolean = GetTable("ame_sys_user_right", "var_userid", Nothing, {"var_userid", "=", UID, "AND", "var_form", "IN", New String() {"*", FormName}, "AND", "var_permission", "IN", New String() {"*", Right.ToString}}, Nothing, 1).Rows.Count > 0
        If Not Allowed Then MsgBox(String.Format("You have no right to {0} in {1}.", Right.ToString, FormName), MsgBoxStyle.Exclamation, AppMsg)
        Return Not Allowed
    End Function
#End Region

#Region "Messages"
    ''' <summary>
    ''' Templates use {0} for the kind of record and {1} for its value; templates without
    ''' placeholders ignore the arguments. Any key not listed, Loading included, gets "Loading...".
    ''' </summary>
    Private Function MessageText(Key As MSG_KEY) As String
        Select Case Key
            Case MSG_KEY.ERROR_ : Return "An error occurred: {0}"
            Case MSG_KEY.System_Busy : Return "The system is busy: {0}"
            Case MSG_KEY.DIDNOT_LOADED_SUCCESSFUL : Return "The data did not load successfully. {0}"
            Case MSG_KEY.NoData : Return "No data found."
            Case MSG_KEY.Lack_Data : Return "Please fill in the required data."
            Case MSG_KEY.EXIST : Return "The {0} '{1}' does not exist."
            Case MSG_KEY.SAVE : Return "The {0} '{1}' has been saved."
            Case MSG_KEY.MODIFY : Return "The {0} '{1}' has been updated."
            Case MSG_KEY.DELETE : Return "The {0} '{1}' has been deleted."
            Case MSG_KEY.WARN_DEL : Return "Do you want to delete the {0} '{1}'?"
            Case Else : Return "Loading..."
        End Select
    End Function

    ''' <summary>Shows the message for the key; True when a confirmation is answered Yes.</summary>
    Public Function Loading_Message(Type As MSG_TYPE, Key As MSG_KEY, ParamArray Params() As Object) As Boolean
        Params = Args(Params)
        ' Params(0) and Params(1) fill the placeholders; missing ones become "".
        Dim Text As String = String.Format(MessageText(Key), Arg(Params, 0), Arg(Params, 1))
        ' STS shows no box. It writes the text into the main form's caption and returns False.
        If Type = MSG_TYPE.STS Then
            If F IsNot Nothing Then F.Text = AppMsg & " - " & Text
            Return False
        End If
        If Type = MSG_TYPE.DELETE OrElse Key = MSG_KEY.WARN_DEL Then
            ' A DELETE type with the DELETE key would read "has been deleted", so the WARN_DEL
            ' question is used instead.
            If Key = MSG_KEY.DELETE Then Text = MessageText(MSG_KEY.WARN_DEL)
            ' DefaultButton2 makes No the default answer, so pressing Enter does not confirm.
            Return MsgBox(String.Format(Text, Arg(Params, 0), Arg(Params, 1)), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AppMsg) = MsgBoxResult.Yes
        End If
        ' Information gets the information icon and Warning the exclamation icon. Every other
        ' type, the Err aliases included, gets the critical icon.
        MsgBox(Text, If(Type = MSG_TYPE.Information, MsgBoxStyle.Information, If(Type = MSG_TYPE.Warning, MsgBoxStyle.Exclamation, MsgBoxStyle.Critical)), AppMsg)
        Return False
    End Function

    Public Sub MyLog(Modul As ModuleType, Action As ActionType, Text As String)
        ' The enum names are logged as text, with the time from the local clock.
        InsertTable("ame_sys_log", "var_userid", UID, "var_module", Modul.ToString, "var_action", Action.ToString, "var_desc", Text, "dat_log", Now)
    End Sub
#End Region

#Region "UI"
    Public Sub EnableCtrl(B As Boolean, ParamArray Ctrls() As Object)
        ' Items are Objects and their property is set late-bound, so anything with an Enabled
        ' property works, controls and menu items alike.
        For Each C In Args(Ctrls)
            C.Enabled = B
        Next
    End Sub

    Public Sub VisibleCtrl(B As Boolean, ParamArray Ctrls() As Object)
        ' Like EnableCtrl, this is late-bound, so any object with a Visible property can be
        ' passed.
        For Each C In Args(Ctrls)
            C.Visible = B
        Next
    End Sub

    ''' <summary>Empties the controls; with ResetDate the date pickers go back to today.</summary>
    Public Sub ClearCtrl(Ctrls As Control(), ResetDate As Boolean)
        For Each C As Control In Ctrls
            ' Every control that is neither a check box nor a date picker, combo boxes included,
            ' has its text emptied. Date pickers keep their value unless ResetDate is True.
            Select Case True
                Case TypeOf C Is CheckBox : CType(C, CheckBox).Checked = False
                Case TypeOf C Is DateTimePicker : If ResetDate Then CType(C, DateTimePicker).Value = Today
                Case Else : C.Text = ""
            End Select
        Next
    End Sub

    ''' <summary>Blank placeholder art: a plain light-grey square, as src/Resources/blank.png.</summary>
    Public Function Placeholder(Size As Integer) As Bitmap
        Dim Bmp As New Bitmap(Size, Size)
        Using G = Graphics.FromImage(Bmp)
            G.Clear(Color.LightGray)
        End Using
        Return Bmp
    End Function

    Public Sub MyIcon(Frm As Form)
        Frm.ShowIcon = False
    End Sub

    Public Sub MyOverFlowMenuStrip(Menu As MenuStrip)
        Menu.CanOverflow = True
    End Sub

    ''' <summary>Marks the menu item when IMG_PATH\Folder holds files, and clears the mark when not.</summary>
    Public Sub MyAttachFile(Folder As String, Optional Unused As String = "", Optional Item As ToolStripItem = Nothing)
        ' The folder is the IMG_PATH setting joined to Folder with a backslash. COALESCE turns a
        ' NULL setting into "", which gives a path of just "\Folder".
        Dim Dir As String = GetTable("ame_sys_config", "COALESCE(var_name,'')", Nothing, {"var_id", "=", "IMG_PATH"})(0)(0) & "\" & Folder
        ' Any file directly in the folder counts; subfolders alone do not.
        Dim Has As Boolean = DirectoryExists(Dir) AndAlso Directory.GetFiles(Dir).Length > 0
        ' The mark is a 16-pixel placeholder image; with no files, the image is removed.
        Item.Image = If(Has, Placeholder(16), Nothing)
    End Sub

    Public Function GetChild(Name As String, TypeName As String) As Form
        If F Is Nothing Then Return Nothing
        ' Matches by form Name only, and returns Nothing when there is no main form or no child
        ' with that name.
        Return F.MdiChildren.FirstOrDefault(Function(c) c.Name = Name)
    End Function

    ''' <summary>Fills each combo with the system type rows of its type, in their sort order.</summary>
    Public Sub LoadSysType(ModuleName As String, Combos As ComboBox(), Types As String())
        ' Combos(I) is filled from Types(I), so Types needs at least as many entries as Combos.
        For I As Integer = 0 To Combos.Length - 1
            Combos(I).Items.Clear()
            ' Loads the var_name of the rows whose var_id is the type, sorted by int_sort.
            For Each R As DataRow In GetTable("ame_sys_type", "var_name", "int_sort", {"var_id", "=", Types(I)}).Rows
                Combos(I).Items.Add(R(0))
            Next
        Next
    End Sub

    ''' <summary>Sets the two dates from the range named in the combo.</summary>
    Public Sub LoadSysDateRange(Cmb As ComboBox, DFrom As DateTimePicker, DTo As DateTimePicker)
        Dim D As Date = Today
        Select Case Cmb.Text
            Case "Today" : DFrom.Value = D : DTo.Value = D
            ' The last day is found as the first of the month, plus one month, minus one day. For
            ' a 30-day month, the 1st moves to the 1st of the next month and then back to the
            ' 30th.
            Case "This Month" : DFrom.Value = New Date(D.Year, D.Month, 1) : DTo.Value = DFrom.Value.AddMonths(1).AddDays(-1)
            Case "This Year" : DFrom.Value = New Date(D.Year, 1, 1) : DTo.Value = New Date(D.Year, 12, 31)
        End Select
        ' Only "Custom" lets the user edit the dates. Any other unlisted text keeps the current
        ' dates but disables the pickers.
        Dim Custom As Boolean = Cmb.Text = "Custom"
        DFrom.Enabled = Custom : DTo.Enabled = Custom
    End Sub

    ''' <summary>Builds the grid's columns from its layout rows in ame_sys_grid.</summary>
    Public Sub GridProperty(Code As String, Name As String, Dgv As DataGridView)
        Dgv.Columns.Clear()
        ' Columns are added in int_col order. The header text serves as both the column name and
        ' its header.
        For Each R As DataRow In GetTable("ame_sys_grid", "var_header, var_type, int_width", "int_col", {"var_id", "=", Code}).Rows
            Dim I As Integer = Dgv.Columns.Add(R(0), R(0))
            Dgv.Columns(I).Width = R(2)
            ' Type "N" gives a right-aligned Double column shown with two decimals, and "D" gives
            ' a Date column. Any other type keeps the default settings.
            If R(1) = "N" Then
                Dgv.Columns(I).ValueType = GetType(Double)
                Dgv.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Dgv.Columns(I).DefaultCellStyle.Format = "N2"
            ElseIf R(1) = "D" Then
                Dgv.Columns(I).ValueType = GetType(Date)
            End If
        Next
    End Sub

    Public Sub DoubleInput(E As KeyPressEventArgs, Sender As Object)
        ' Control characters such as Backspace and digits always pass.
        If Char.IsControl(E.KeyChar) OrElse Char.IsDigit(E.KeyChar) Then Exit Sub
        ' Allows at most one "-" and one "." in the text; only their count is checked, not their
        ' position.
        If E.KeyChar = "-"c AndAlso Not Sender.Text.Contains("-") Then Exit Sub
        If E.KeyChar = "."c AndAlso Not Sender.Text.Contains(".") Then Exit Sub
        ' Any other character is swallowed.
        E.Handled = True
    End Sub

    Public Sub IntegerInput(E As KeyPressEventArgs, Sender As Object)
        ' Only digits and control characters pass, so a sign or a decimal point cannot be typed.
        If Not Char.IsControl(E.KeyChar) AndAlso Not Char.IsDigit(E.KeyChar) Then E.Handled = True
    End Sub
#End Region

#Region "Values"
    Public Function NullOK(V As Object) As String
        ' Both Nothing and DBNull give "", which is what the other converters here build on.
        If V Is Nothing OrElse IsDBNull(V) Then Return ""
        Return V.ToString
    End Function

    Public Function ToDouble(V As Object, Optional Dec As Integer = 0) As Double
        Dim D As Double
        ' Commas are removed as thousands separators and the text is parsed with the invariant
        ' culture. Empty or unparseable text gives 0. For example, "1,234.567" with Dec 2 gives
        ' 1234.57.
        If Not Double.TryParse(NullOK(V).Replace(",", ""), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, D) Then D = 0
        ' Midpoints round away from zero, so 2.5 with Dec 0 gives 3, not 2.
        Return Math.Round(D, Dec, MidpointRounding.AwayFromZero)
    End Function

    Public Function ToDoubleFormat(V As Object, Dec As Integer) As String
        ' For example, "1234.5" with Dec 2 gives "1,234.50".
        Return ToDouble(V, Dec).ToString("N" & Dec, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function ToDFNum(V As Object) As String
        ' Rounds to 15 decimals, the most Math.Round accepts, and writes invariant digits; "1,000"
        ' becomes "1000".
        Return ToDouble(V, 15).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function ToBoolean(V As Object) As Boolean
        ' "", "0" and "FALSE" in any case give False. Everything else, "no" included, gives True.
        Select Case UCase(NullOK(V))
            Case "", "0", "FALSE" : Return False
            Case Else : Return True
        End Select
    End Function

    Public Function MyFormatDateTime(V As Object) As Object
        If V Is Nothing OrElse IsDBNull(V) Then Return DBNull.Value
        ' Returns DBNull for a missing value so the result can go straight into a parameter. Month
        ' names follow the current culture.
        Return CDate(V).ToString("dd-MMM-yyyy HH:mm:ss")
    End Function

    Public Function DirectoryExists(P As String) As Boolean
        Return Not String.IsNullOrEmpty(P) AndAlso Directory.Exists(P)
    End Function

    Public Function FileExists(P As String) As Boolean
        Return Not String.IsNullOrEmpty(P) AndAlso File.Exists(P)
    End Function

    ''' <summary>Writes Src scaled to at most MaxSize pixels to Dest, with the watermark drawn in its corner when that file exists.</summary>
    Public Sub ResizeImage(Src As String, Dest As String, MaxSize As Integer, Optional WaterMark As String = Nothing)
        ' Backslashes become the platform's separator, so Windows-style paths still open on other
        ' systems.
        Using Img As Image = Image.FromFile(Src.Replace("\", Path.DirectorySeparatorChar))
            ' Scale never goes above 1, so small images are not enlarged. For example, 2000×1000
            ' with MaxSize 500 gives 0.25, which is 500×250.
            Dim Scale As Double = Math.Min(1, MaxSize / Math.Max(Img.Width, Img.Height))
            ' Math.Max keeps each side at least 1 pixel for very thin images.
            Using Bmp As New Bitmap(Math.Max(1, CInt(Img.Width * Scale)), Math.Max(1, CInt(Img.Height * Scale)))
                Using G As Graphics = Graphics.FromImage(Bmp)
                    G.DrawImage(Img, 0, 0, Bmp.Width, Bmp.Height)
                    If FileExists(WaterMark) Then
                        Using W As Image = Image.FromFile(WaterMark.Replace("\", Path.DirectorySeparatorChar))
                            ' The watermark is drawn at its own size, flush with the bottom-right
                            ' corner.
                            G.DrawImage(W, Bmp.Width - W.Width, Bmp.Height - W.Height)
                        End Using
                    End If
                End Using
                ' Saved in the source image's format; the path separators are converted as for the
                ' source.
                Bmp.Save(Dest.Replace("\", Path.DirectorySeparatorChar), Img.RawFormat)
            End Using
        End Using
    End Sub
#End Region

#Region "Option fields"
    ''' <summary>Puts a label and a text box on the page for each option field of the form.</summary>
    Public Sub LoadOptionField(Page As Control, Frm As FIELD_FORM)
        ' Removes every control on the page, not only earlier option fields.
        Page.Controls.Clear()
        Dim Top As Integer = 10
        ' Loads the fields of this form plus the BOTH fields, in int_sort order.
        For Each R As DataRow In GetTable("ame_sys_opt_field", "var_id, var_label, tin_require", "int_sort", {"int_form", "IN", New Integer() {CInt(Frm), CInt(FIELD_FORM.BOTH)}}).Rows
            ' Required fields get " *" after their label.
            Page.Controls.Add(New Label With {.Text = R(1) & If(ToBoolean(R(2)), " *", ""), .Location = New Point(10, Top + 3), .AutoSize = True})
            ' The "OPT_" name lets OptionBoxes find the box. Tag holds the field ID used for its
            ' value, and "REQUIRE" marks it for CheckRequireOptionField. Each row sits 28 pixels
            ' below the one before.
            Page.Controls.Add(New TextBox With {.Name = "OPT_" & R(0), .Tag = R(0), .AccessibleDescription = If(ToBoolean(R(2)), "REQUIRE", ""), .Location = New Point(180, Top), .Width = 250})
            Top += 28
        Next
    End Sub

    Private Function OptionBoxes(Page As Control) As IEnumerable(Of TextBox)
        ' Only direct children of the page whose names start with "OPT_" count.
        Return Page.Controls.OfType(Of TextBox)().Where(Function(t) t.Name.StartsWith("OPT_"))
    End Function

    Public Sub LoadOptionFieldValue(Page As Control, Frm As FIELD_FORM, Id As String)
        For Each T As TextBox In OptionBoxes(Page)
            ' Runs one query per box. With no stored value, the box is emptied.
            Dim V As DataTable = GetTable("ame_sys_opt_value", "var_value", Nothing, {"int_form", "=", CInt(Frm), "AND", "var_recid", "=", Id, "AND", "var_fieldid", "=", T.Tag})
            T.Text = If(V.Rows.Count > 0, NullOK(V(0)(0)), "")
        Next
    End Sub

    ''' <summary>True (with a message and focus) when a required option field is empty.</summary>
    Public Function CheckRequireOptionField(Page As Control, Frm As FIELD_FORM) As Boolean
        For Each T As TextBox In OptionBoxes(Page)
            ' Stops at the first required box that is blank, in the page's control order.
            If T.AccessibleDescription = "REQUIRE" AndAlso T.Text.Trim = "" Then
                Loading_Message(MSG_TYPE.Warning, MSG_KEY.Lack_Data)
                ' Selects the page's tab first, so the focused box is on screen.
                If TypeOf Page.Parent Is TabControl Then CType(Page.Parent, TabControl).SelectedTab = Page
                T.Focus()
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub SaveOptionField(Page As Control, Frm As FIELD_FORM, Id As String)
        ' Deletes all stored values, then inserts one row per box, blanks included, so each save
        ' rewrites the record's values in full.
        DeleteOptionFieldValue(Frm, Id)
        For Each T As TextBox In OptionBoxes(Page)
            InsertTable("ame_sys_opt_value", "int_form", CInt(Frm), "var_recid", Id, "var_fieldid", T.Tag, "var_value", T.Text.Trim)
        Next
    End Sub

    Public Sub DeleteOptionFieldValue(Frm As FIELD_FORM, Id As String)
        ' Removes only this form's values for the record.
        DeleteTable("ame_sys_opt_value", "int_form", "=", CInt(Frm), "AND", "var_recid", "=", Id)
    End Sub

    Public Sub ClearValueOptionalField(Page As Control)
        For Each T As TextBox In OptionBoxes(Page)
            T.Text = ""
        Next
    End Sub
#End Region

#Region "Save"
    ''' <summary>What a save carries: the record's ID and the picture folder, and the copying of pictures.</summary>
    Public Class SAVEFIELD
        ''' <summary>
        ''' The file name stem for the record's pictures.
        ''' </summary>
        Public ID As String
        ''' <summary>
        ''' The folder that receives the pictures; thumbnails go into its "thumb" subfolder.
        ''' </summary>
        Public FPIC_MT As String

        ''' <summary>Copies staged pictures into FPIC_MT under the record's ID, and a thumbnail into FPIC_MT\thumb.</summary>
        Public Class UPLOADFILE_IMG
            ''' <summary>
            ''' Supplies ID and FPIC_MT, so it must be set before either SAVE method is called.
            ''' </summary>
            Public CLS As SAVEFIELD
            ''' <summary>The picture root (IMG_PATH).</summary>
            Public FPIC_ As String

            Public Sub SAVE_FILE_RUN(P As String)
                ' Overwrite is True, so an earlier picture with the same ID and extension is
                ' replaced. One with a different extension stays.
                My.Computer.FileSystem.CopyFile(P, CLS.FPIC_MT & "\" & CLS.ID & IO.Path.GetExtension(P), True)
            End Sub

            Public Sub SAVE_THUMB_RUN(P As String)
                ' The thumbnail's longest side is at most 500 pixels, and it keeps the source's
                ' extension.
                ResizeImage(P, CLS.FPIC_MT & "\thumb\" & CLS.ID & IO.Path.GetExtension(P), 500)
            End Sub
        End Class
    End Class
#End Region

End Module
