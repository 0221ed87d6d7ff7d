' Stand-in for Jet through System.Data.OleDb, which Mono does not implement ("OleDb is not
' implemented"): the members the program calls, doing their work on a SQLite file through
' Mono.Data.Sqlite. Jet SQL that SQLite refuses is rewritten first (JetSql below). Saved queries
' (CommandType.StoredProcedure) are rows of the table MSysQueries that the schema makes. A path
' with a drive letter ("Y:\dir\x.mdb") is looked up under the folder named by the environment
' variable MAGACINSKO_DISKOVI, one subfolder per letter ("<folder>/Y/dir/x.mdb").
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Char] = 129
        [Integer] = 3
        VarWChar = 202
    End Enum

    Public Class OleDbParameter
        Public ParameterName As String = ""
        Public OleDbType As OleDbType = OleDbType.VarWChar
        Public Size As Integer
        Public Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(name, value)
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbError
        Public Message, Source, SQLState As String
        Public NativeError As Integer
    End Class

    Public Class OleDbErrorCollection
        Inherits Collections.ObjectModel.ReadOnlyCollection(Of OleDbError)

        Public Sub New(ByVal list As Collections.Generic.IList(Of OleDbError))
            MyBase.New(list)
        End Sub
    End Class

    Public Class OleDbException
        Inherits Exception

        Public ReadOnly Errors As OleDbErrorCollection

        Public Sub New(ByVal ex As SqliteException)
            MyBase.New(ex.Message, ex)
            Dim e As New OleDbError With {.Message = ex.Message, .Source = "Mono.Data.Sqlite", .SQLState = ex.ErrorCode.ToString}
            ' Jet reports a locked or busy file as -105121349; the program waits and writes again.
            If ex.ErrorCode = SQLiteErrorCode.Busy Or ex.ErrorCode = SQLiteErrorCode.Locked Then
                e.NativeError = -105121349
            Else
                e.NativeError = -CInt(ex.ErrorCode)
            End If
            Errors = New OleDbErrorCollection({e})
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Public ConnectionString As String = ""
        Friend Sqlite As SqliteConnection
        Friend Attached As New Collections.Generic.Dictionary(Of String, String)

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>The file named by Data Source, as a path on this machine.</summary>
        Public ReadOnly Property DataSource() As String
            Get
                Dim m = Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                Return JetSql.LocalPath(m.Groups(1).Value.Trim)
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            ' A missing file raises InvalidOperationException here, while the Jet provider raises
            ' an OleDbException with this message, so a Catch for OleDbException does not see it.
            If Not IO.File.Exists(DataSource) Then Throw New InvalidOperationException("Could not find file '" & DataSource & "'.")
            Attached.Clear()
            Sqlite = New SqliteConnection("Data Source=" & DataSource & ";Version=3;DateTimeFormat=ISO8601")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close() : Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>"Tables": item(2) the name, item(3) TABLE, SYSTEM TABLE or VIEW, as Jet lists them.</summary>
        Public Function GetSchema(ByVal collectionName As String) As DataTable
            ' Every collection name gives this table list, with four of the columns Jet returns
            ' for Tables.
            Dim t As New DataTable(collectionName)
            For Each col In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(col, GetType(String))
            Next
            Using cmd As New SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') ORDER BY name", Sqlite)
                Using r = cmd.ExecuteReader
                    While r.Read
                        Dim ime As String = r.GetString(0)
                        Dim vrsta = If(r.GetString(1) = "view", "VIEW", If(ime.StartsWith("MSys", StringComparison.OrdinalIgnoreCase) Or ime.StartsWith("sqlite_"), "SYSTEM TABLE", "TABLE"))
                        t.Rows.Add(DBNull.Value, DBNull.Value, ime, vrsta)
                    End While
                End Using
            End Using
            Return t
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public CommandText As String = ""
        Public Connection As OleDbConnection
        Public CommandType As CommandType = CommandType.Text
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ''' <summary>The SQLite command for this one: the saved query or the rewritten text, with its parameters.</summary>
        Friend Function ZaSqlite() As SqliteCommand
            Dim sql = CommandText
            ' A saved query runs by its name; other text runs as it is, as Jet runs it.
            If CommandType = CommandType.StoredProcedure Then
                Using q As New SqliteCommand("SELECT Upit FROM MSysQueries WHERE Naziv = @naziv", Connection.Sqlite)
                    q.Parameters.AddWithValue("@naziv", CommandText.Trim)
                    ' A name with no row in MSysQueries is itself run as SQL text, so the error
                    ' comes from SQLite.
                    sql = If(CStr(q.ExecuteScalar), CommandText)
                End Using
            End If
            Dim cmd As New SqliteCommand(JetSql.Prevedi(sql, Connection), Connection.Sqlite)
            For i As Integer = 0 To Parameters.Count - 1
                Dim v = Parameters(i).Value
                cmd.Parameters.AddWithValue("@p" & i, If(v Is Nothing, DBNull.Value, v))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd = ZaSqlite()
                    Return cmd.ExecuteNonQuery
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Return New OleDbDataReader(ZaSqlite.ExecuteReader)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly r As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            r = reader
        End Sub

        ''' <summary>Column 5 is DataType, as in Jet's.</summary>
        Public Function GetSchemaTable() As DataTable
            Dim t = r.GetSchemaTable
            t.Columns("DataType").SetOrdinal(5)
            Return t
        End Function

        Public Sub Close()
            r.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            r.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public SelectCommand As OleDbCommand
        Friend Builder As OleDbCommandBuilder

        Public Sub New(ByVal selectCommandText As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, connection)
        End Sub

        Private Function Unutrasnji() As SqliteDataAdapter
            Dim a As New SqliteDataAdapter(SelectCommand.ZaSqlite)
            If Builder IsNot Nothing Then
                Dim b As New SqliteCommandBuilder(a)
                ' Updates and deletes here find a row by its key alone, so a row changed in the
                ' file since Fill is overwritten without a concurrency error. The library's
                ' builders by default also compare the original values.
                b.ConflictOption = ConflictOption.OverwriteChanges
            End If
            Return a
        End Function

        Public Function Fill(ByVal table As DataTable) As Integer
            Try
                Return Unutrasnji.Fill(table)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        ''' <summary>
        ''' Writes the table's added, changed and deleted rows by the key of the selected table. A table
        ''' without a key gets each changed row by rowid: the first row that still holds its old values.
        ''' </summary>
        Public Function Update(ByVal table As DataTable) As Integer
            Try
                Dim a = Unutrasnji()
                ' Where the library's builder refuses a SELECT without a key column, an
                ' UpdateCommand is made here. SET writes current values (@nI) to the rowid of the
                ' first row whose columns equal the original values (@sI), with IS letting NULL
                ' match NULL; of two equal rows both edited, each update takes the next unchanged
                ' one.
                If Builder IsNot Nothing AndAlso Not ImaKljuc(a.SelectCommand) Then
                    Dim ime = Regex.Match(SelectCommand.CommandText, "\bFROM\s+(\[[^\]]+\]|\w+)", RegexOptions.IgnoreCase).Groups(1).Value
                    Dim novi, stari As New Collections.Generic.List(Of String)
                    a.UpdateCommand = New SqliteCommand(SelectCommand.Connection.Sqlite)
                    For i As Integer = 0 To table.Columns.Count - 1
                        novi.Add("[" & table.Columns(i).ColumnName & "] = @n" & i)
                        stari.Add("[" & table.Columns(i).ColumnName & "] IS @s" & i)
                        a.UpdateCommand.Parameters.Add(New SqliteParameter("@n" & i) With {.SourceColumn = table.Columns(i).ColumnName})
                        a.UpdateCommand.Parameters.Add(New SqliteParameter("@s" & i) With {.SourceColumn = table.Columns(i).ColumnName, .SourceVersion = DataRowVersion.Original})
                    Next
                    a.UpdateCommand.CommandText = "UPDATE " & ime & " SET " & String.Join(", ", novi) & " WHERE rowid = (SELECT rowid FROM " & ime & " WHERE " & String.Join(" AND ", stari) & " LIMIT 1)"
                End If
                Return a.Update(table)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Private Shared Function ImaKljuc(ByVal upit As SqliteCommand) As Boolean
            Using r = upit.ExecuteReader(CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)
                Return r.GetSchemaTable.Select("IsKey = True").Length > 0
            End Using
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            adapter.Builder = Me
        End Sub

        ''' <summary>
        ''' Empty here; the library's builder drops its generated commands, while Unutrasnji builds
        ''' them again on each Fill and Update.
        ''' </summary>
        Public Sub RefreshSchema()
        End Sub
    End Class

    ''' <summary>Rewrites the Jet SQL that the program sends into SQLite's.</summary>
    Friend Module JetSql
        Private ReadOnly Fajl As New Regex("(\[[^\]]+\]|\w+)\s+IN\s+'((?:[^']|'')+\.mdb)'", RegexOptions.IgnoreCase)
        Private ReadOnly Literal As New Regex("'(?:[^']|'')*'")

        Public Function Prevedi(ByVal sql As String, ByVal veza As OleDbConnection) As String
            ' FROM t IN 'file.mdb': the file is attached and t read from it.
            sql = Fajl.Replace(sql, Function(m) Prikaci(m.Groups(2).Value.Replace("''", "'"), veza) & "." & m.Groups(1).Value)
            ' Outside string literals only.
            Dim delovi = Literal.Split(sql)
            Dim literali = Literal.Matches(sql)
            Dim s As New Text.StringBuilder
            Dim broj As Integer = 0
            For i As Integer = 0 To delovi.Length - 1
                Dim d = delovi(i)
                d = Regex.Replace(d, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
                ' Month comes first, then day, and a two-digit year gets 2000 added: #3/7/26#
                ' becomes '2026-03-07 00:00:00'.
                d = Regex.Replace(d, "#(\d{1,2})/(\d{1,2})/(\d{2,4})#", AddressOf Datum)
                d = Regex.Replace(d, "\b(\d+(?:\.\d+)?)(AND|OR)\b", "$1 $2", RegexOptions.IgnoreCase)
                ' Positional parameters: ? in order, ?N by number.
                d = Regex.Replace(d, "\?(\d*)", Function(m)
                                                    If m.Groups(1).Value <> "" Then Return "@p" & (CInt(m.Groups(1).Value) - 1)
                                                    broj += 1
                                                    Return "@p" & (broj - 1)
                                                End Function)
                s.Append(d)
                If i < literali.Count Then s.Append(literali(i).Value)
            Next
            Return Azuriranje(s.ToString)
        End Function

        Private Function Datum(ByVal m As Match) As String
            Dim god = CInt(m.Groups(3).Value)
            If god < 100 Then god += 2000
            Return "'" & New DateTime(god, CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)).ToString("yyyy-MM-dd HH:mm:ss") & "'"
        End Function

        ''' <summary>UPDATE a, b SET a.x = b.y WHERE .. becomes UPDATE a SET x = b.y FROM b WHERE ..; a.x = in SET loses its table.</summary>
        Private Function Azuriranje(ByVal sql As String) As String
            Dim m = Regex.Match(sql, "^\s*UPDATE\s+(\w+)\s*(?:,\s*(\w+)\s*)?\bSET\b(.*?)(\bWHERE\b.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return sql
            Dim cilj = m.Groups(1).Value
            Dim postavi = Regex.Replace(m.Groups(3).Value, "(^|,)\s*" & cilj & "\.(\w+)\s*=", "$1 $2 =", RegexOptions.IgnoreCase)
            Dim od = If(m.Groups(2).Success, " FROM " & m.Groups(2).Value & " ", " ")
            Return "UPDATE " & cilj & " SET" & postavi & od & m.Groups(4).Value
        End Function

        Private Function Prikaci(ByVal putanja As String, ByVal veza As OleDbConnection) As String
            Dim fajl = LocalPath(putanja)
            If Not veza.Attached.ContainsKey(fajl) Then
                Dim ime = "spoljna" & veza.Attached.Count
                Using cmd As New SqliteCommand("ATTACH DATABASE @fajl AS " & ime, veza.Sqlite)
                    cmd.Parameters.AddWithValue("@fajl", fajl)
                    cmd.ExecuteNonQuery()
                End Using
                veza.Attached(fajl) = ime
            End If
            Return veza.Attached(fajl)
        End Function

        ''' <summary>A Windows path as a path on this machine: / for \, a drive letter under MAGACINSKO_DISKOVI, names matched without case.</summary>
        Public Function LocalPath(ByVal putanja As String) As String
            Dim p = putanja.Replace("\", "/")
            If Regex.IsMatch(p, "^[A-Za-z]:") Then
                ' With MAGACINSKO_DISKOVI set to /d, Y:\dir\x.mdb becomes /d/Y/dir/x.mdb. Each
                ' part not found as written is then replaced by an entry of its folder with the
                ' same name in any case.
                p = Environment.GetEnvironmentVariable("MAGACINSKO_DISKOVI") & "/" & p.Substring(0, 1).ToUpper & p.Substring(2)
            End If
            If IO.File.Exists(p) Then Return p
            Dim delovi = p.Split("/"c)
            Dim tekuci = If(p.StartsWith("/"), "/", "")
            For Each d In delovi
                If d = "" Then Continue For
                Dim sledeci = IO.Path.Combine(tekuci, d)
                If Not IO.File.Exists(sledeci) And Not IO.Directory.Exists(sledeci) And IO.Directory.Exists(If(tekuci = "", ".", tekuci)) Then
                    For Each f In IO.Directory.GetFileSystemEntries(If(tekuci = "", ".", tekuci))
                        If String.Equals(IO.Path.GetFileName(f), d, StringComparison.OrdinalIgnoreCase) Then sledeci = IO.Path.Combine(tekuci, IO.Path.GetFileName(f))
                    Next
                End If
                tekuci = sledeci
            Next
            Return tekuci
        End Function
    End Module

End Namespace
