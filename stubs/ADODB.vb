' Stand-in for ADODB (Microsoft ActiveX Data Objects), which has no package here and needs COM:
' Connection, Recordset and Field doing the real work over SQLite through Mono.Data.Sqlite.
' The Jet connection string names the database file; its provider and password are ignored.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adDate = 7
        adBSTR = 8
        adBoolean = 11
        adDecimal = 14
        adTinyInt = 16
        adUnsignedTinyInt = 17
        adUnsignedSmallInt = 18
        adUnsignedInt = 19
        adBigInt = 20
        adUnsignedBigInt = 21
        adChar = 129
        adWChar = 130
        adNumeric = 131
        adDBDate = 133
        adDBTime = 134
        adDBTimeStamp = 135
        adVarChar = 200
        adLongVarChar = 201
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Class Connection
        Private _db As SqliteConnection
        Private _trans As SqliteTransaction

        Public Property ConnectionString As String

        ' Opens the file named by Data Source; a missing file is an error, as with Jet.
        Public Sub Open()
            Dim source As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().ToLowerInvariant() = "data source" Then source = pair(1).Trim()
            Next
            Dim path As String = WindowsPath.Resolve(source)
            If Not System.IO.File.Exists(path) Then Throw New System.IO.FileNotFoundException("ファイル '" & source & "' が見つかりません。", source)
            _db = New SqliteConnection("Data Source=" & path)
            _db.Open()
        End Sub

        Public Sub Close()
            _db.Close()
        End Sub

        Public Sub BeginTrans()
            _trans = _db.BeginTransaction()
        End Sub

        Public Sub CommitTrans()
            _trans.Commit()
            _trans = Nothing
        End Sub

        Public Sub RollbackTrans()
            _trans.Rollback()
            _trans = Nothing
        End Sub

        Friend Function Command(ByVal sql As String) As SqliteCommand
            Dim cmd As SqliteCommand = _db.CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = _trans
            Return cmd
        End Function
    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer

        Friend Sub New(ByVal rs As Recordset, ByVal index As Integer)
            _rs = rs
            _index = index
        End Sub

        Public Property Value As Object
            Get
                Return _rs.CurrentRow()(_index)
            End Get
            Set(ByVal v As Object)
                _rs.CurrentRow()(_index) = v
            End Set
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return _rs.ColumnType(_index)
            End Get
        End Property

        ' Bytes the value holds; 0 for NULL.
        Public ReadOnly Property ActualSize As Integer
            Get
                Dim v As Object = Value
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return 0
                If TypeOf v Is String Then Return System.Text.Encoding.Unicode.GetByteCount(CStr(v))
                ' Any value that is not text counts as 8 bytes here, whereas ADO reports the size
                ' of the field's own type, such as 4 for an adInteger.
                Return 8
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly _rs As Recordset

        Friend Sub New(ByVal rs As Recordset)
            _rs = rs
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Dim i As Integer = _rs.Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException("項目 '" & name & "' がありません。")
                Return New Field(_rs, i)
            End Get
        End Property
    End Class

    ' A client-side cursor: Open loads every row, and Update writes the current row back.
    Public Class Recordset
        Private _conn As Connection
        Private _table As String
        Private _rows As New List(Of Object())
        Private _originals As New List(Of Object())
        Private _pos As Integer
        Friend Names As New List(Of String)
        Private _types As New List(Of DataTypeEnum)

        ''' <summary>
        ''' These three settings are only stored. Open loads every row whatever the cursor type, and
        ''' Update writes even under adLockReadOnly, where ADO raises an error instead.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum
        Public Property CursorType As CursorTypeEnum
        Public Property LockType As LockTypeEnum

        ' A SELECT loads its rows, a bare table name opens that table, any other statement runs.
        ' Jet's "select TOP n" becomes SQLite's LIMIT n.
        Public Sub Open(ByVal source As String, ByVal activeConnection As Connection)
            _conn = activeConnection
            Dim sql As String = source.Trim()
            If System.Text.RegularExpressions.Regex.IsMatch(sql, "^\w+$") Then sql = "select * from " & sql
            Dim top As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sql, "^select\s+top\s+(\d+)\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If top.Success Then sql = "select " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            Dim from As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sql, "\sfrom\s+(\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If from.Success Then _table = from.Groups(1).Value
            Using cmd As SqliteCommand = _conn.Command(sql), reader As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    Names.Add(reader.GetName(i))
                    _types.Add(TypeOfColumn(reader.GetDataTypeName(i)))
                Next
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    _rows.Add(row)
                    _originals.Add(DirectCast(row.Clone(), Object()))
                End While
            End Using
            _pos = 0
        End Sub

        Private Shared Function TypeOfColumn(ByVal declared As String) As DataTypeEnum
            Select Case (If(declared, "")).ToUpperInvariant()
                Case "INTEGER", "INT", "LONG" : Return DataTypeEnum.adInteger
                Case "SMALLINT", "SHORT" : Return DataTypeEnum.adSmallInt
                Case "NUMERIC", "REAL", "DOUBLE", "FLOAT", "DECIMAL" : Return DataTypeEnum.adDouble
                Case "DATE", "DATETIME" : Return DataTypeEnum.adDate
                Case "BOOLEAN", "BIT" : Return DataTypeEnum.adBoolean
                Case Else : Return DataTypeEnum.adVarWChar
            End Select
        End Function

        Public Sub Close()
            If _conn Is Nothing Then Throw New InvalidOperationException("Recordset は開かれていません。")
            _conn = Nothing
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Friend Function ColumnType(ByVal index As Integer) As DataTypeEnum
            Return _types(index)
        End Function

        Friend Function CurrentRow() As Object()
            If BOF OrElse EOF Then Throw New InvalidOperationException("BOF と EOF のいずれかが True です。")
            Return _rows(_pos)
        End Function

        Public ReadOnly Property BOF As Boolean
            Get
                Return _pos < 0 OrElse _rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _rows.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' This is always the number of loaded rows, whereas ADO gives -1 for cursors that
                ' cannot count their rows, such as forward-only ones.
                Return _rows.Count
            End Get
        End Property

        Private Sub Move(ByVal position As Integer)
            If _rows.Count = 0 OrElse (position < 0 AndAlso BOF) OrElse (position >= _rows.Count AndAlso EOF) Then
                Throw New InvalidOperationException("BOF と EOF のいずれかが True です。")
            End If
            _pos = position
        End Sub

        Public Sub MoveFirst()
            Move(0)
        End Sub

        Public Sub MoveLast()
            Move(_rows.Count - 1)
        End Sub

        Public Sub MoveNext()
            Move(_pos + 1)
        End Sub

        Public Sub MovePrevious()
            Move(_pos - 1)
        End Sub

        Public Sub AddNew()
            _rows.Add(New Object(Names.Count - 1) {})
            _originals.Add(Nothing)
            _pos = _rows.Count - 1
        End Sub

        ' Inserts a row added by AddNew, or writes the changed values of a loaded row back to the
        ' first table row that still holds its loaded values.
        Public Sub Update()
            Dim row() As Object = CurrentRow()
            Dim original() As Object = _originals(_pos)
            Dim sets As New List(Of String)
            Dim cmd As SqliteCommand = _conn.Command("")
            For i As Integer = 0 To Names.Count - 1
                If original Is Nothing OrElse Not Object.Equals(row(i), original(i)) Then
                    sets.Add(Names(i))
                    cmd.Parameters.Add(New SqliteParameter("@v" & i, If(row(i), DBNull.Value)))
                End If
            Next
            If original Is Nothing Then
                cmd.CommandText = "insert into " & _table & " (" & String.Join(",", sets) & ") values (" & String.Join(",", sets.ConvertAll(Function(n) "@v" & Names.IndexOf(n))) & ")"
            ElseIf sets.Count > 0 Then
                Dim where As New List(Of String)
                For i As Integer = 0 To Names.Count - 1
                    where.Add(Names(i) & " IS @o" & i)
                    cmd.Parameters.Add(New SqliteParameter("@o" & i, If(original(i), DBNull.Value)))
                Next
                cmd.CommandText = "update " & _table & " set " & String.Join(",", sets.ConvertAll(Function(n) n & "=@v" & Names.IndexOf(n))) &
                    " where rowid=(select rowid from " & _table & " where " & String.Join(" and ", where) & " limit 1)"
            End If
            ' An update whose where clause matches no table row changes nothing and raises nothing
            ' here, whereas ADO raises an error when it cannot locate the row to update.
            If cmd.CommandText <> "" Then cmd.ExecuteNonQuery()
            cmd.Dispose()
            _originals(_pos) = DirectCast(row.Clone(), Object())
        End Sub
    End Class

End Namespace
