' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' The database file: the connection string's Data Source names a SQLite file (it keeps its .accdb
' name); its path is mapped from the Windows form, its schema is read for the Jet SQL translation,
' and a table is rebuilt where SQLite cannot change it in place. Used by the OleDb and DAO stand-ins.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetFile

        Private Sub New()
        End Sub

        Shared Sub New()
            JetFunctions.Register()
        End Sub

        ''' <summary>The file named by the connection string's Data Source.</summary>
        Public Shared Function DataSourceOf(connectionString As String) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            Dim v As Object = Nothing
            If b.TryGetValue("Data Source", v) OrElse b.TryGetValue("DataSource", v) OrElse b.TryGetValue("Dbq", v) Then
                Return MapPath(CStr(v))
            End If
            Throw New ArgumentException("The connection string names no Data Source.")
        End Function

        ''' <summary>Windows path (drive letter, backslashes, quotes, |DataDirectory|) to a local path.</summary>
        Public Shared Function MapPath(path As String) As String
            Dim p = If(path, "").Trim().Trim(""""c, "'"c)
            If p.IndexOf("|DataDirectory|", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim dir = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
                If String.IsNullOrEmpty(dir) Then dir = AppDomain.CurrentDomain.BaseDirectory
                p = p.Substring(0, p.IndexOf("|DataDirectory|", StringComparison.OrdinalIgnoreCase)) & dir.TrimEnd("\"c, "/"c) &
                    p.Substring(p.IndexOf("|DataDirectory|", StringComparison.OrdinalIgnoreCase) + 15)
            End If
            ' The drive letter is dropped, so C:\data\a.accdb and D:\data\a.accdb both map to the
            ' same path /data/a.accdb, whereas on Windows they are two different files.
            If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then p = p.Substring(2)
            p = p.Replace("\"c, "/"c)
            If p = "" Then Return p
            Return IO.Path.GetFullPath(p)
        End Function

        ''' <summary>Opens the SQLite file; a missing file fails as Jet fails, unless create is asked.</summary>
        Public Shared Function Open(path As String, create As Boolean) As SqliteConnection
            If Not create AndAlso Not File.Exists(path) Then
                Throw New OleDbException(String.Format("Could not find file '{0}'.", path), -2147467259)
            End If
            Dim b As New SqliteConnectionStringBuilder()
            b.DataSource = path
            b.FailIfMissing = Not create
            Dim conn As New SqliteConnection(b.ToString())
            conn.Open()
            Try
                Exec(conn, "PRAGMA busy_timeout = 10000")
                ' Foreign-key constraints are not enforced on this connection, whereas Jet
                ' enforces relationships that were created with referential integrity.
                Exec(conn, "PRAGMA foreign_keys = OFF")
                SchemaVersion(conn)
            Catch ex As SqliteException
                conn.Dispose()
                Throw New OleDbException(String.Format("Unrecognized database format '{0}'.", path), -2147467259, ex)
            End Try
            Return conn
        End Function

        Public Shared Function Exec(conn As SqliteConnection, sql As String) As Integer
            Using cmd As New SqliteCommand(sql, conn)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Shared Function Scalar(conn As SqliteConnection, sql As String) As Object
            Using cmd As New SqliteCommand(sql, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shared Function SchemaVersion(conn As SqliteConnection) As Long
            Return Convert.ToInt64(Scalar(conn, "PRAGMA schema_version"), CultureInfo.InvariantCulture)
        End Function

        Public Shared Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Shared Function Literal(text As String) As String
            Return "'" & text.Replace("'", "''") & "'"
        End Function

#Region " Schema "

        Private Shared ReadOnly Schemas As New Dictionary(Of String, JetSchema)

        ''' <summary>The tables and declared column types of the file, reread when the schema changed.</summary>
        Public Shared Function Schema(conn As SqliteConnection, path As String) As JetSchema
            Dim version = SchemaVersion(conn)
            SyncLock Schemas
                Dim s As JetSchema = Nothing
                If Schemas.TryGetValue(path, s) AndAlso s.Version = version Then Return s
                s = JetSchema.Load(conn, path, version)
                Schemas(path) = s
                Return s
            End SyncLock
        End Function

        ''' <summary>The real name of a table, Nothing when there is none (names compare without case).</summary>
        Public Shared Function TableName(conn As SqliteConnection, name As String) As String
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", conn)
                cmd.Parameters.Add(New SqliteParameter() With {.Value = name})
                Return TryCast(cmd.ExecuteScalar(), String)
            End Using
        End Function

        Public Shared Function Columns(conn As SqliteConnection, table As String) As List(Of JetColumn)
            Dim list As New List(Of JetColumn)
            Dim sql = CStr(Scalar(conn, "SELECT sql FROM sqlite_master WHERE type = 'table' AND name = " & Literal(table)))
            Dim autoInc = sql IsNot Nothing AndAlso sql.IndexOf("AUTOINCREMENT", StringComparison.OrdinalIgnoreCase) >= 0
            Using cmd As New SqliteCommand("PRAGMA table_info(" & Quote(table) & ")", conn)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim c As New JetColumn With {
                            .Name = CStr(r("name")),
                            .Type = If(IsDBNull(r("type")), "", CStr(r("type"))),
                            .NotNull = Convert.ToInt64(r("notnull")) <> 0,
                            .DefaultValue = If(IsDBNull(r("dflt_value")), Nothing, CStr(r("dflt_value"))),
                            .Key = Convert.ToInt64(r("pk")) <> 0}
                        c.AutoIncrement = c.Key AndAlso autoInc AndAlso c.Type.Equals("INTEGER", StringComparison.OrdinalIgnoreCase)
                        list.Add(c)
                    End While
                End Using
            End Using
            Return list
        End Function

        ''' <summary>Index name as stored: DAO scopes index names by table, SQLite by database.</summary>
        Public Shared Function IndexName(table As String, name As String) As String
            Return table & "__" & name
        End Function

        ''' <summary>
        ''' Recreates a table with the given columns (for changes SQLite cannot make in place), keeping
        ''' its rows and indexes; copy lists the columns whose values are carried over.
        ''' </summary>
        Public Shared Sub Rebuild(conn As SqliteConnection, table As String, cols As List(Of JetColumn), copy As IEnumerable(Of String))
            Dim indexSql As New List(Of String)
            Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'index' AND sql IS NOT NULL AND tbl_name = " & Literal(table), conn)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        indexSql.Add(CStr(r(0)))
                    End While
                End Using
            End Using
            Dim tmp = table & "__rebuild"
            Dim names = String.Join(", ", copy.Select(Function(c) Quote(c)))
            Using tx = conn.BeginTransaction()
                Exec(conn, CreateTableSql(tmp, cols, Nothing))
                If names <> "" Then Exec(conn, "INSERT INTO " & Quote(tmp) & " (" & names & ") SELECT " & names & " FROM " & Quote(table))
                Exec(conn, "DROP TABLE " & Quote(table))
                Exec(conn, "ALTER TABLE " & Quote(tmp) & " RENAME TO " & Quote(table))
                For Each s In indexSql
                    Exec(conn, s)
                Next
                tx.Commit()
            End Using
        End Sub

        ''' <summary>CREATE TABLE text for the columns; primary lists a key of other columns.</summary>
        Public Shared Function CreateTableSql(table As String, cols As List(Of JetColumn), primary As IList(Of String)) As String
            Dim defs As New List(Of String)
            For Each c In cols
                defs.Add(c.Definition())
            Next
            Dim keys = cols.Where(Function(c) c.Key AndAlso Not c.AutoIncrement).Select(Function(c) Quote(c.Name)).ToList()
            If primary IsNot Nothing AndAlso primary.Count > 0 Then keys = primary.Select(Function(c) Quote(c)).ToList()
            If keys.Count > 0 AndAlso Not cols.Any(Function(c) c.AutoIncrement) Then defs.Add("PRIMARY KEY (" & String.Join(", ", keys) & ")")
            Return "CREATE TABLE " & Quote(table) & " (" & String.Join(", ", defs) & ")"
        End Function

        ''' <summary>ALTER TABLE … ALTER COLUMN: SQLite has none, so the table is rebuilt when the type changes.</summary>
        Public Shared Sub AlterColumn(conn As SqliteConnection, table As String, column As String, decl As String)
            Dim real = TableName(conn, table)
            If real Is Nothing Then Throw New OleDbException(MissingTable(table), -2147217865)
            Dim cols = Columns(conn, real)
            Dim col = cols.FirstOrDefault(Function(c) c.Name.Equals(column, StringComparison.OrdinalIgnoreCase))
            If col Is Nothing Then Throw New OleDbException(String.Format("Field '{0}' does not exist in table '{1}'.", column, real), -2147217865)
            If col.Type.Equals(decl, StringComparison.OrdinalIgnoreCase) Then Return
            col.Type = decl
            Rebuild(conn, real, cols, cols.Select(Function(c) c.Name))
        End Sub

        Public Shared Function MissingTable(name As String) As String
            Return String.Format("The Microsoft Access database engine cannot find the input table or query '{0}'. Make sure it exists and that its name is spelled correctly.", name)
        End Function

#End Region

    End Class

    ''' <summary>One column of a table as SQLite declares it.</summary>
    Friend NotInheritable Class JetColumn
        Public Name As String
        Public Type As String = ""
        Public NotNull As Boolean
        Public DefaultValue As String
        Public Key As Boolean
        Public AutoIncrement As Boolean

        Public Function Definition() As String
            If AutoIncrement Then Return JetFile.Quote(Name) & " INTEGER PRIMARY KEY AUTOINCREMENT"
            Dim s = JetFile.Quote(Name) & " " & Type
            ' NOCASE folds only ASCII letters, so accented capitals and their lower-case forms
            ' compare unequal here, while Jet's case-insensitive text comparison treats them as
            ' equal.
            If JetSchema.ClassOf(Type) = "TEXT" Then s &= " COLLATE NOCASE"
            ' a Null written to a Yes/No column is stored as its default (No), as Jet does
            If NotNull Then s &= If(JetSchema.ClassOf(Type) = "BOOL", " NOT NULL ON CONFLICT REPLACE", " NOT NULL")
            If DefaultValue IsNot Nothing Then s &= " DEFAULT " & DefaultValue
            Return s
        End Function
    End Class

    ''' <summary>Tables and declared column types of one file at one schema version.</summary>
    Friend NotInheritable Class JetSchema
        Public Path As String
        Public Version As Long
        Public ReadOnly Tables As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

        Public Shared Function Load(conn As SqliteConnection, path As String, version As Long) As JetSchema
            Dim s As New JetSchema With {.Path = path, .Version = version}
            Dim names As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type IN ('table', 'view')", conn)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(CStr(r(0)))
                    End While
                End Using
            End Using
            For Each n In names
                Dim cols As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Using cmd As New SqliteCommand("PRAGMA table_info(" & JetFile.Quote(n) & ")", conn)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            cols(CStr(r("name"))) = If(IsDBNull(r("type")), "", CStr(r("type")))
                        End While
                    End Using
                End Using
                s.Tables(n) = cols
            Next
            Return s
        End Function

        ''' <summary>DATE, BOOL, CUR, TEXT, INT, SHORT, BYTE, REAL, SINGLE, GUID, BLOB, or "" (undeclared).</summary>
        Public Shared Function ClassOf(decl As String) As String
            Dim t = If(decl, "").Trim().ToUpperInvariant()
            Dim p = t.IndexOf("("c)
            If p >= 0 Then t = t.Substring(0, p).Trim()
            Select Case t
                Case "" : Return ""
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return "DATE"
                Case "YESNO", "BIT", "BOOLEAN", "LOGICAL", "LOGICAL1" : Return "BOOL"
                Case "CURRENCY", "MONEY" : Return "CUR"
                Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "MEMO", "LONGTEXT", "NOTE", "STRING", "CLOB", "LONGCHAR" : Return "TEXT"
                Case "INTEGER", "LONG", "INT", "COUNTER", "AUTOINCREMENT", "INTEGER4" : Return "INT"
                Case "SMALLINT", "SHORT", "INTEGER2" : Return "SHORT"
                Case "BYTE", "TINYINT", "INTEGER1" : Return "BYTE"
                Case "DOUBLE", "FLOAT", "REAL", "NUMERIC", "DECIMAL", "NUMBER", "FLOAT8", "IEEEDOUBLE" : Return "REAL"
                Case "SINGLE", "FLOAT4", "IEEESINGLE" : Return "SINGLE"
                Case "GUID", "UNIQUEIDENTIFIER" : Return "GUID"
                Case "BLOB", "BINARY", "VARBINARY", "LONGBINARY", "OLEOBJECT", "IMAGE", "GENERAL" : Return "BLOB"
            End Select
            Return "TEXT"
        End Function

        Public Function HasTable(name As String) As Boolean
            Return name IsNot Nothing AndAlso Tables.ContainsKey(name)
        End Function

        ''' <summary>Class of a column; the qualifier or else the statement's tables decide, "" when unknown or mixed.</summary>
        Public Function ColumnClass(qualifier As String, column As String, statementTables As ICollection(Of String)) As String
            Dim decl As String = Nothing
            If qualifier IsNot Nothing AndAlso Tables.ContainsKey(qualifier) Then
                If Tables(qualifier).TryGetValue(column, decl) Then Return ClassOf(decl)
                Return ""
            End If
            Dim found As String = Nothing
            For Each t In If(statementTables IsNot Nothing AndAlso statementTables.Count > 0, statementTables, Me.Tables.Keys)
                Dim cols As Dictionary(Of String, String) = Nothing
                If Me.Tables.TryGetValue(t, cols) AndAlso cols.TryGetValue(column, decl) Then
                    Dim c = ClassOf(decl)
                    If found Is Nothing Then
                        found = c
                    ElseIf found <> c Then
                        Return ""
                    End If
                End If
            Next
            Return If(found, "")
        End Function
    End Class

End Namespace
