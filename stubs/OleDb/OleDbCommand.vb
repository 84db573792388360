' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' OleDbCommand: the Jet SQL is translated (JetSql), the parameters are bound by position (? and
' @name in order of appearance) in their stored form, and SQLite errors come back as OleDbException.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable

        Private _text As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()
        Private _type As CommandType = CommandType.Text
        Private _timeout As Integer = 30
        Private _rowSource As UpdateRowSource = UpdateRowSource.Both
        Private _designTime As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            Me.Transaction = transaction
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return _timeout
            End Get
            Set(value As Integer)
                ' Any value is kept here, negative ones included, where the real OleDbCommand
                ' throws ArgumentException; the timeout is also never applied when the statement
                ' runs.
                _timeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return _type
            End Get
            Set(value As CommandType)
                _type = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return _designTime
            End Get
            Set(value As Boolean)
                _designTime = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return _rowSource
            End Get
            Set(value As UpdateRowSource)
                _rowSource = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As Global.System.Data.Common.DbConnection
            Get
                Return _connection
            End Get
            Set(value As Global.System.Data.Common.DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As Global.System.Data.Common.DbTransaction
            Get
                Return _transaction
            End Get
            Set(value As Global.System.Data.Common.DbTransaction)
                _transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As Global.System.Data.Common.DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>
        ''' Does nothing in this stub, unlike the real class, which tries to cancel a running
        ''' command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here, while the real class prepares the command with the provider.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c As New OleDbCommand(_text, _connection, _transaction) With {.CommandType = _type, .CommandTimeout = _timeout, .UpdatedRowSource = _rowSource}
            For Each p As OleDbParameter In _parameters
                c.Parameters.Add(DirectCast(p.Clone(), OleDbParameter))
            Next
            Return c
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using r = Run(CommandBehavior.Default)
                Return r.RecordsAffected
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r = Run(CommandBehavior.Default)
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return Run(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Return Run(behavior)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return Run(behavior)
        End Function

        ''' <summary>Translates and runs the statement; the rows are read at once into the reader.</summary>
        Private Function Run(behavior As CommandBehavior) As OleDbDataReader
            If _connection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            ' Stored queries are refused here, where the real provider runs them.
            If _type = CommandType.StoredProcedure Then Throw New NotSupportedException("Stored queries are not supported by this provider.")
            Dim conn = _connection.Inner
            Dim tr As JetSql
            Try
                tr = JetSql.Translate(If(_type = CommandType.TableDirect, "SELECT * FROM [" & _text & "]", _text), _connection.Schema())
                If tr.AlterTable IsNot Nothing Then
                    JetFile.AlterColumn(conn, tr.AlterTable, tr.AlterColumn, tr.AlterType)
                    Return New OleDbDataReader(0)
                End If
                Using cmd As New SqliteCommand(tr.Text, conn)
                    ' The connection's open transaction is used whatever Transaction holds,
                    ' whereas the real OleDbCommand throws InvalidOperationException when the
                    ' connection has a pending local transaction and the command's Transaction
                    ' does not match it.
                    If _connection.CurrentTransaction IsNot Nothing Then cmd.Transaction = _connection.CurrentTransaction.Inner
                    For k = 0 To tr.ParamSources.Count - 1
                        Dim src = tr.ParamSources(k)
                        If src >= _parameters.Count Then Throw New OleDbException("No value given for one or more required parameters.", -2147217904)
                        Dim v = _parameters(src).StoredValue()
                        If tr.ParamClasses(k) = "DATE" Then v = JetValue.ToStored(v)
                        If tr.ParamClasses(k) = "BOOL" Then v = JetValue.ToBool(v)
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                    Next
                    Dim sb = behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)
                    Using r = cmd.ExecuteReader(If(sb = 0, CommandBehavior.Default, sb))
                        Return New OleDbDataReader(r, behavior, _connection, tr.ResultClasses, tr.FromTables)
                    End Using
                End Using
            Catch ex As SqliteException
                Throw OleDbException.From(ex)
            End Try
        End Function

    End Class

End Namespace
