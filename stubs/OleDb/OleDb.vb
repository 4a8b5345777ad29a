' Stand-in for the Jet OLE DB provider (Provider=Microsoft.Jet.OLEDB.4.0) behind System.Data.OleDb, which
' Mono does not implement. The file named by "Data Source" holds the database as SQL text (CREATE TABLE and
' INSERT statements); Open loads it into an in-memory SQLite database (Mono.Data.Sqlite). The password is not
' checked. As with Jet, a reader column is found by its plain name or by the table.column (alias.column) form
' of the SELECT list, case-insensitively, "?" parameters bind in order and OleDbDataAdapter.Fill opens and
' closes a closed connection itself. Yes/No columns declared BIT (or YESNO, BOOLEAN) read back as Boolean, as
' from Jet. Only the members the two parts call are here.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Private xConnectionString As String
        Friend Db As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            xConnectionString = connectionString
        End Sub

        ' Like Jet, Open throws when the database file is missing.
        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim file As String = Text.RegularExpressions.Regex.Match(xConnectionString, "(?:^|;)\s*Data Source\s*=\s*([^;]*)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            If IO.Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\", "/")
            Dim sql As String = IO.File.ReadAllText(file)
            Dim c As New Mono.Data.Sqlite.SqliteConnection("Data Source=:memory:")
            c.Open()
            Try
                Using load As New Mono.Data.Sqlite.SqliteCommand(sql, c)
                    load.ExecuteNonQuery()
                End Using
            Catch
                c.Dispose()
                Throw
            End Try
            Db = c
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend Values As New List(Of Object)

        ' OLE DB binds "?" placeholders by position, so the name is only a label.
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Private xSql As String
        Private xCmd As Mono.Data.Sqlite.SqliteCommand
        Friend Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            xSql = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Dim cmd = Prepare()
            Dim names = QualifiedNames(cmd)
            Return New OleDbDataReader(cmd.ExecuteReader(), names)
        End Function

        Public Sub Dispose()
            If xCmd IsNot Nothing Then xCmd.Dispose()
            xCmd = Nothing
        End Sub

        Friend Function Prepare() As Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.Db Is Nothing Then Throw New InvalidOperationException("The command needs an open connection.")
            ' Jet lets every SELECT of a UNION carry its own ORDER BY; SQLite takes only the last one.
            Dim sql = Text.RegularExpressions.Regex.Replace(xSql, "\s+ORDER\s+BY\s+[^()]*?(?=\s+UNION\s)", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dispose()
            xCmd = New Mono.Data.Sqlite.SqliteCommand(sql, Connection.Db)
            For Each v In Parameters.Values
                xCmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = v})
            Next
            Return xCmd
        End Function

        ' The table.column name of each column of the first SELECT list (Nothing where it has none); t.* gives
        ' one per column of table t. Empty when the list does not line up with the columns.
        Private Function QualifiedNames(ByVal cmd As Mono.Data.Sqlite.SqliteCommand) As List(Of String)
            Dim names As New List(Of String)
            Dim head = Text.RegularExpressions.Regex.Match(cmd.CommandText, "^\s*SELECT\s+(DISTINCT\s+)?", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not head.Success Then Return names
            Dim depth As Integer = 0, start As Integer = head.Length
            For i As Integer = head.Length To cmd.CommandText.Length - 1
                Dim ch As Char = cmd.CommandText(i)
                If ch = "("c OrElse ch = "["c Then depth += 1
                If ch = ")"c OrElse ch = "]"c Then depth -= 1
                Dim atFrom As Boolean = depth = 0 AndAlso String.Compare(cmd.CommandText, i, " FROM ", 0, 6, StringComparison.OrdinalIgnoreCase) = 0
                If depth = 0 AndAlso (ch = ","c OrElse atFrom) Then
                    Dim m = Text.RegularExpressions.Regex.Match(cmd.CommandText.Substring(start, i - start).Trim(), "^\[?(\w+)\]?\.(\*|\w+|\[[^\]]+\])$")
                    If Not m.Success Then
                        names.Add(Nothing)
                    ElseIf m.Groups(2).Value = "*" Then
                        Using info As New Mono.Data.Sqlite.SqliteCommand("PRAGMA table_info([" & m.Groups(1).Value & "])", Connection.Db)
                            Using r = info.ExecuteReader()
                                While r.Read()
                                    names.Add(m.Groups(1).Value & "." & r("name").ToString)
                                End While
                            End Using
                        End Using
                    Else
                        names.Add(m.Groups(1).Value & "." & m.Groups(2).Value.Trim("["c, "]"c))
                    End If
                    If atFrom Then Return names
                    start = i + 1
                End If
            Next
            Return names
        End Function
    End Class

    Public Class OleDbDataReader
        Private xR As Mono.Data.Sqlite.SqliteDataReader
        Private xOrdinal As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal qualified As List(Of String))
            xR = r
            For i As Integer = 0 To r.FieldCount - 1
                If Not xOrdinal.ContainsKey(r.GetName(i)) Then xOrdinal.Add(r.GetName(i), i)
                If qualified.Count = r.FieldCount AndAlso qualified(i) IsNot Nothing AndAlso Not xOrdinal.ContainsKey(qualified(i)) Then xOrdinal.Add(qualified(i), i)
            Next
        End Sub

        Public Function Read() As Boolean
            Return xR.Read()
        End Function

        ' A NULL comes back as DBNull.Value.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return xR.GetValue(GetOrdinal(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return xR.GetValue(ordinal)
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return xR.FieldCount
            End Get
        End Property

        Public Function GetName(ByVal ordinal As Integer) As String
            Return xR.GetName(ordinal)
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer
            Dim i As Integer
            If Not xOrdinal.TryGetValue(name, i) Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Sub Close()
            xR.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        ' Like DbDataAdapter, lets go of its command without disposing it.
        Public Sub Dispose()
            SelectCommand = Nothing
        End Sub

        ' Like OleDb, Fill opens a closed connection itself and closes it again afterwards.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim wasClosed As Boolean = SelectCommand.Connection.Db Is Nothing
            If wasClosed Then SelectCommand.Connection.Open()
            Try
                ' Columns hold Object: a column without a declared type may mix integers and reals.
                Dim t As DataTable = If(dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
                Dim n As Integer = 0
                Using r = SelectCommand.Prepare().ExecuteReader()
                    For i As Integer = 0 To r.FieldCount - 1
                        If Not t.Columns.Contains(r.GetName(i)) Then t.Columns.Add(r.GetName(i), GetType(Object))
                    Next
                    While r.Read()
                        Dim row As DataRow = t.NewRow()
                        For i As Integer = 0 To r.FieldCount - 1
                            row(r.GetName(i)) = r.GetValue(i)
                        Next
                        t.Rows.Add(row)
                        n += 1
                    End While
                End Using
                Return n
            Finally
                If wasClosed Then SelectCommand.Connection.Close()
            End Try
        End Function
    End Class

End Namespace
