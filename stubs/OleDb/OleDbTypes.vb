' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' OleDbType, OleDbSchemaGuid, OleDbException (with the provider's HRESULT in ErrorCode) and
' OleDbTransaction.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        IDispatch = 9
        [Error] = 10
        [Boolean] = 11
        [Variant] = 12
        IUnknown = 13
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        UnsignedSmallInt = 18
        UnsignedInt = 19
        BigInt = 20
        UnsignedBigInt = 21
        Filetime = 64
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        PropVariant = 138
        VarNumeric = 139
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Only the Tables and Columns schema GUIDs exist in this stub, while the real
        ''' OleDbSchemaGuid defines many more.
        ''' </summary>
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Public Sub New(message As String, errorCode As Integer)
            MyBase.New(message, errorCode)
        End Sub

        Public Sub New(message As String, errorCode As Integer, inner As Exception)
            MyBase.New(message, inner)
            HResult = errorCode
        End Sub

        Public Overrides ReadOnly Property ErrorCode As Integer
            Get
                Return HResult
            End Get
        End Property

        ''' <summary>A SQLite error as Jet reports it.</summary>
        Friend Shared Function From(ex As SqliteException) As OleDbException
            ' Jet errors are imitated only by matching SQLite's message text. For a missing table,
            ' the first word after "no such table:" is taken as the name, and 14 is that prefix's
            ' length. A missing column or a UNIQUE violation gets Jet's wording with SQLite's text
            ' appended. Anything else keeps SQLite's trimmed message.
            Dim msg = ex.Message
            Dim p = msg.IndexOf("no such table:", StringComparison.OrdinalIgnoreCase)
            If p >= 0 Then
                Dim name = msg.Substring(p + 14).Trim().Split({ControlChars.Cr, ControlChars.Lf, " "c}, StringSplitOptions.RemoveEmptyEntries)
                Return New OleDbException(JetFile.MissingTable(If(name.Length > 0, name(0), "")), -2147217865, ex)
            End If
            If msg.IndexOf("no such column", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return New OleDbException("No value given for one or more required parameters. (" & msg.Trim() & ")", -2147217904, ex)
            End If
            If msg.IndexOf("UNIQUE constraint", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return New OleDbException("The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship. (" & msg.Trim() & ")", -2147467259, ex)
            End If
            Return New OleDbException(msg.Trim(), -2147467259, ex)
        End Function
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _level As IsolationLevel
        Friend Inner As SqliteTransaction

        Friend Sub New(connection As OleDbConnection, inner As SqliteTransaction, level As IsolationLevel)
            _connection = connection
            Me.Inner = inner
            _level = If(level = IsolationLevel.Unspecified, IsolationLevel.ReadCommitted, level)
        End Sub

        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return If(Inner Is Nothing, Nothing, _connection)
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As Global.System.Data.Common.DbConnection
            Get
                Return Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return _level
            End Get
        End Property

        Public Overrides Sub Commit()
            If Inner Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Try
                Inner.Commit()
            Catch ex As SqliteException
                Throw OleDbException.From(ex)
            End Try
            Finish()
        End Sub

        Public Overrides Sub Rollback()
            If Inner Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Inner.Rollback()
            Finish()
        End Sub

        Private Sub Finish()
            Inner.Dispose()
            Inner = Nothing
            If _connection.CurrentTransaction Is Me Then _connection.CurrentTransaction = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Inner IsNot Nothing Then
                Try
                    Inner.Rollback()
                Catch ex As Exception
                End Try
                Finish()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
