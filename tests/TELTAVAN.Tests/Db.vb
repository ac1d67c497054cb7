' A new empty database from the program's schema, in the program's folder, opened as Main opens it.
Module Db
    ReadOnly Property File As String
        Get
            Return Application.StartupPath & "/LORROTEC-ELVIBEX.mdb"
        End Get
    End Property

    Sub Fresh()
        Try
            data_Connection.Close()
        Catch
        End Try
        ' SQLite treats a zero-byte file as an empty database, so every table comes from the
        ' schema script, and the file must exist because Connection.Open rejects a missing one.
        IO.File.WriteAllBytes(File, New Byte() {})
        data_Connection = New ADODB.Connection With {.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & LCase(Application.StartupPath) & "\LORROTEC-ELVIBEX.mdb"}
        data_Connection.Open()
        For Each statement As String In IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LORROTEC-ELVIBEX.sql")).Split(";"c)
            If statement.Trim() <> "" Then Exec(statement)
        Next
        SQL_USER_NAME = "LORROTEC"
    End Sub

    Sub Exec(ByVal sql As String)
        Dim rs As New ADODB.Recordset
        rs.Open(sql, data_Connection)
    End Sub

    Function Rows(ByVal sql As String) As List(Of String)
        Dim rs As New ADODB.Recordset
        Dim result As New List(Of String)
        rs.Open(sql, data_Connection)
        Do Until rs.RecordCount = 0 OrElse rs.EOF
            Dim cells As New List(Of String)
            ' Column names are cut from the SQL text between the first seven characters and " from
            ' ", so the query must begin "select " and list plain names; "select KG_CD,KG_NM from
            ' KG" reads KG_CD and KG_NM.
            For Each name As String In sql.Substring(7, sql.IndexOf(" from ") - 7).Split(","c)
                cells.Add(Convert.ToString(rs.Fields(name.Trim()).Value))
            Next
            result.Add(String.Join("|", cells))
            rs.MoveNext()
        Loop
        Return result
    End Function
End Module
