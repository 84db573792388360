' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' OleDbConnection: the connection string's Data Source names the SQLite file (Provider and the other
' keys are ignored); no pooling, so a closed connection holds no handle on the file.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable

        Private _connectionString As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Private _path As String = ""
        Friend Inner As SqliteConnection
        Friend CurrentTransaction As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If _state <> ConnectionState.Closed Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                ' The string is stored unparsed and only read at Open, whereas the real class
                ' parses it on assignment and throws ArgumentException on a malformed string or a
                ' missing Provider keyword.
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return If(_path = "" AndAlso _connectionString <> "", JetFile.DataSourceOf(_connectionString), _path)
            End Get
        End Property

        Public ReadOnly Property Provider As String
            Get
                ' Always this value, whatever Provider the connection string names; the real
                ' property returns that keyword's value.
                Return "Microsoft.ACE.OLEDB.12.0"
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed string, whether open or closed, while the real class throws
                ' InvalidOperationException when the connection is closed.
                Return "12.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Open()
            If _state <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            If _connectionString = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            _path = JetFile.DataSourceOf(_connectionString)
            Inner = JetFile.Open(_path, False)
            _state = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If _state = ConnectionState.Closed Then Return
            If CurrentTransaction IsNot Nothing Then CurrentTransaction.Dispose()
            Inner.Dispose()
            Inner = Nothing
            _state = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return BeginTransaction(IsolationLevel.Unspecified)
        End Function

        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return DirectCast(BeginDbTransaction(isolationLevel), OleDbTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            EnsureOpen()
            If CurrentTransaction IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            CurrentTransaction = New OleDbTransaction(Me, Inner.BeginTransaction(), isolationLevel)
            Return CurrentTransaction
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(_connectionString)
        End Function

        ''' <summary>
        ''' Empty here, since nothing is pooled; the real method releases the OLE DB object pool.
        ''' </summary>
        Public Shared Sub ReleaseObjectPool()
        End Sub

        Friend Sub EnsureOpen()
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("The connection's current state is closed.")
        End Sub

        Friend ReadOnly Property FilePath As String
            Get
                Return _path
            End Get
        End Property

        Friend Function Schema() As JetSchema
            Return JetFile.Schema(Inner, _path)
        End Function

#Region " Schema tables "

        Public Overrides Function GetSchema() As DataTable
            Return GetSchema("MetaDataCollections")
        End Function

        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function

        ''' <summary>
        ''' Only four collections are served, where the real provider offers more, such as
        ''' DataTypes, Restrictions, ReservedWords and Indexes.
        ''' </summary>
        Public Overrides Function GetSchema(collectionName As String, restrictionValues As String()) As DataTable
            Select Case collectionName.ToUpperInvariant()
                Case "TABLES"
                    Return GetOleDbSchemaTable(OleDbSchemaGuid.Tables, restrictionValues)
                Case "COLUMNS"
                    Return GetOleDbSchemaTable(OleDbSchemaGuid.Columns, restrictionValues)
                Case "DATASOURCEINFORMATION"
                    Dim dt As New DataTable("DataSourceInformation")
                    For Each c In {"DataSourceProductName", "DataSourceProductVersion", "ParameterMarkerFormat", "ParameterMarkerPattern", "ParameterNamePattern", "QuotedIdentifierPattern"}
                        dt.Columns.Add(c, GetType(String))
                    Next
                    dt.Columns.Add("ParameterNameMaxLength", GetType(Integer))
                    dt.Rows.Add("MS Jet", "12.00.0000", "?", "\?", "^[\p{L}_][\p{L}\p{Nd}_]*$", "\[(?<1>[^\]]+)\]", 64)
                    Return dt
                Case "METADATACOLLECTIONS"
                    Dim dt As New DataTable("MetaDataCollections")
                    dt.Columns.Add("CollectionName", GetType(String))
                    For Each c In {"MetaDataCollections", "DataSourceInformation", "Tables", "Columns"}
                        dt.Rows.Add(c)
                    Next
                    Return dt
            End Select
            Throw New ArgumentException(String.Format("The requested collection ({0}) is not defined.", collectionName))
        End Function

        ''' <summary>Tables (SQLite's own tables left out) and Columns, restricted by {catalog, schema, table, …}.</summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            EnsureOpen()
            ' Only the table-name restriction is applied, matched without regard to case; the real
            ' provider also filters on the other positions, such as TABLE_TYPE.
            Dim tableFilter = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing, CStr(restrictions(2)), Nothing)
            Dim tables As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name", Inner)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim n = CStr(r(0))
                        If tableFilter Is Nothing OrElse n.Equals(tableFilter, StringComparison.OrdinalIgnoreCase) Then tables.Add(n)
                    End While
                End Using
            End Using
            Dim dt As New DataTable()
            dt.Columns.Add("TABLE_CATALOG", GetType(String))
            dt.Columns.Add("TABLE_SCHEMA", GetType(String))
            dt.Columns.Add("TABLE_NAME", GetType(String))
            ' The real Tables rowset has more columns, such as TABLE_GUID, DESCRIPTION and
            ' DATE_CREATED, and lists views as well; here each row is a table.
            If schema = OleDbSchemaGuid.Tables Then
                dt.TableName = "Tables"
                dt.Columns.Add("TABLE_TYPE", GetType(String))
                For Each t In tables
                    dt.Rows.Add(Nothing, Nothing, t, If(t.StartsWith("MSys", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", "TABLE"))
                Next
                Return dt
            End If
            If schema = OleDbSchemaGuid.Columns Then
                dt.TableName = "Columns"
                dt.Columns.Add("COLUMN_NAME", GetType(String))
                dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
                dt.Columns.Add("COLUMN_HASDEFAULT", GetType(Boolean))
                dt.Columns.Add("COLUMN_DEFAULT", GetType(String))
                dt.Columns.Add("IS_NULLABLE", GetType(Boolean))
                dt.Columns.Add("DATA_TYPE", GetType(Integer))
                dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long))
                For Each t In tables
                    Dim pos = 0
                    For Each c In JetFile.Columns(Inner, t)
                        pos += 1
                        Dim size As Object = DBNull.Value
                        Dim p = c.Type.IndexOf("("c)
                        If p > 0 Then size = CLng(Val(c.Type.Substring(p + 1)))
                        dt.Rows.Add(Nothing, Nothing, t, c.Name, pos, c.DefaultValue IsNot Nothing, c.DefaultValue, Not c.NotNull,
                                    CInt(OleDbDataReader.OleDbTypeOf(JetSchema.ClassOf(c.Type))), size)
                    Next
                Next
                Return dt
            End If
            Throw New ArgumentException("The schema rowset is not supported.")
        End Function

#End Region

    End Class

End Namespace
