' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' OleDbDataReader: the rows are read at once (so no statement keeps the file locked) and each value
' comes back with the .NET type Jet gives: Long → Int32, Integer → Int16, Currency → Decimal,
' Yes/No → Boolean, Date/Time → DateTime; computed columns take the type of their operands' columns
' where the statement tells (JetSql.ResultClasses), else of their values.
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _names As String()
        Private ReadOnly _classes As String()
        Private ReadOnly _types As Type()
        Private ReadOnly _rows As New List(Of Object())
        Private ReadOnly _affected As Integer
        Private ReadOnly _visible As Integer
        Private _schema As DataTable
        Private _pos As Integer = -1
        Private _closed As Boolean
        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _closeConnection As Boolean
        Private ReadOnly _fromTables As ICollection(Of String)

        ''' <summary>The result of a statement that returns no rows.</summary>
        Friend Sub New(affected As Integer)
            _names = New String() {}
            _classes = _names
            _types = New Type() {}
            _affected = affected
        End Sub

        Friend Sub New(src As SqliteDataReader, behavior As CommandBehavior, connection As OleDbConnection, resultClasses As Dictionary(Of String, String), fromTables As ICollection(Of String))
            _connection = connection
            _fromTables = fromTables
            _closeConnection = (behavior And CommandBehavior.CloseConnection) <> 0
            Dim n = src.FieldCount
            _visible = src.VisibleFieldCount
            ReDim _names(n - 1)
            ReDim _classes(n - 1)
            ReDim _types(n - 1)
            For i = 0 To n - 1
                _names(i) = src.GetName(i)
                _classes(i) = JetSchema.ClassOf(src.GetDataTypeName(i))
                If _classes(i) = "" AndAlso resultClasses.ContainsKey(_names(i)) Then _classes(i) = resultClasses(_names(i))
            Next
            If (behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0 Then _schema = src.GetSchemaTable()
            If (behavior And CommandBehavior.SchemaOnly) = 0 Then
                While src.Read()
                    Dim row(n - 1) As Object
                    For i = 0 To n - 1
                        row(i) = ReadValue(src, i, _classes(i))
                    Next
                    _rows.Add(row)
                    If (behavior And CommandBehavior.SingleRow) <> 0 Then Exit While
                End While
            End If
            _affected = src.RecordsAffected
            For i = 0 To n - 1
                _types(i) = If(_classes(i) = "", Infer(i), TypeFor(_classes(i)))
            Next
            If _schema IsNot Nothing Then PatchSchema()
        End Sub

        Friend Shared Function TypeFor(cls As String) As Type
            Select Case cls
                Case "DATE" : Return GetType(DateTime)
                Case "BOOL" : Return GetType(Boolean)
                Case "CUR" : Return GetType(Decimal)
                Case "INT" : Return GetType(Integer)
                Case "SHORT" : Return GetType(Short)
                Case "BYTE" : Return GetType(Byte)
                Case "REAL" : Return GetType(Double)
                Case "SINGLE" : Return GetType(Single)
                Case "GUID" : Return GetType(Guid)
                Case "BLOB" : Return GetType(Byte())
            End Select
            Return GetType(String)
        End Function

        Friend Shared Function OleDbTypeOf(cls As String) As OleDbType
            Select Case cls
                Case "DATE" : Return OleDbType.Date
                Case "BOOL" : Return OleDbType.Boolean
                Case "CUR" : Return OleDbType.Currency
                Case "INT" : Return OleDbType.Integer
                Case "SHORT" : Return OleDbType.SmallInt
                Case "BYTE" : Return OleDbType.UnsignedTinyInt
                Case "REAL" : Return OleDbType.Double
                Case "SINGLE" : Return OleDbType.Single
                Case "GUID" : Return OleDbType.Guid
                Case "BLOB" : Return OleDbType.LongVarBinary
            End Select
            Return OleDbType.WChar
        End Function

        Private Shared Function ReadValue(src As SqliteDataReader, i As Integer, cls As String) As Object
            If src.IsDBNull(i) Then Return DBNull.Value
            Try
                Select Case cls
                    Case ""
                        Return src.GetValue(i)
                    Case "DATE"
                        Dim d As Date
                        Dim s As String
                        Try
                            s = src.GetString(i)
                        Catch ex As Exception
                            Return DateTime.FromOADate(src.GetDouble(i))
                        End Try
                        If JetValue.ParseText(s, d) Then Return d
                        Return DBNull.Value
                    Case "BOOL"
                        Return JetValue.Truthy(src.GetValue(i))
                    Case "CUR"
                        Return Math.Round(Convert.ToDecimal(src.GetValue(i), CultureInfo.InvariantCulture), 4)
                    Case "INT"
                        Dim v = Convert.ToInt64(src.GetValue(i), CultureInfo.InvariantCulture)
                        If v >= Integer.MinValue AndAlso v <= Integer.MaxValue Then Return CInt(v)
                        Return v
                    Case "SHORT" : Return Convert.ToInt16(src.GetValue(i), CultureInfo.InvariantCulture)
                    Case "BYTE" : Return Convert.ToByte(src.GetValue(i), CultureInfo.InvariantCulture)
                    Case "REAL" : Return Convert.ToDouble(src.GetValue(i), CultureInfo.InvariantCulture)
                    Case "SINGLE" : Return Convert.ToSingle(src.GetValue(i), CultureInfo.InvariantCulture)
                    Case "GUID" : Return src.GetGuid(i)
                    Case "BLOB" : Return src.GetValue(i)
                End Select
                Return src.GetString(i)
            Catch ex As Exception When Not TypeOf ex Is SqliteException
                Return src.GetValue(i)
            End Try
        End Function

        ''' <summary>The type of a computed column from its values, converting them to it.</summary>
        Private Function Infer(i As Integer) As Type
            Dim ints = 0, reals = 0, texts = 0, dates = 0, blobs = 0, big = 0
            For Each r In _rows
                Dim v = r(i)
                If TypeOf v Is Long Then
                    ints += 1
                    If CLng(v) < Integer.MinValue OrElse CLng(v) > Integer.MaxValue Then big += 1
                ElseIf TypeOf v Is Double Then
                    reals += 1
                ElseIf TypeOf v Is String Then
                    texts += 1
                    If JetValue.IsCanonical(CStr(v)) Then dates += 1
                ElseIf TypeOf v Is Byte() Then
                    blobs += 1
                End If
            Next
            Dim t As Type
            If texts > 0 AndAlso dates = texts AndAlso ints + reals + blobs = 0 Then
                t = GetType(DateTime)
            ElseIf texts > 0 OrElse (blobs > 0 AndAlso ints + reals > 0) Then
                t = GetType(String)
            ElseIf blobs > 0 Then
                Return GetType(Byte())
            ElseIf reals > 0 Then
                t = GetType(Double)
            ElseIf ints > 0 Then
                t = If(big > 0, GetType(Long), GetType(Integer))
            Else
                Return GetType(String)
            End If
            For Each r In _rows
                Dim v = r(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                If t Is GetType(DateTime) Then
                    r(i) = DateTime.ParseExact(CStr(v), JetValue.Canon, CultureInfo.InvariantCulture)
                ElseIf t Is GetType(String) Then
                    r(i) = JetValue.ToText(v)
                ElseIf t Is GetType(Double) Then
                    r(i) = Math.Round(Convert.ToDouble(v, CultureInfo.InvariantCulture), 10)
                ElseIf t Is GetType(Integer) Then
                    r(i) = CInt(v)
                End If
            Next
            Return t
        End Function

        Private Sub PatchSchema()
            _schema = _schema.Copy()
            For Each row As DataRow In _schema.Rows
                Dim i = CInt(row("ColumnOrdinal"))
                If i < 0 OrElse i >= _types.Length Then Continue For
                row("DataType") = _types(i)
                row("ProviderType") = CInt(OleDbTypeOf(If(_classes(i) = "", "TEXT", _classes(i))))
                If _types(i) Is GetType(Integer) Then row("ColumnSize") = 4
                If _types(i) Is GetType(Short) Then row("ColumnSize") = 2
                If _types(i) Is GetType(Boolean) Then row("ColumnSize") = 2
                ' Jet reports a Yes/No column nullable (it is not Required); only SQLite's copy is NOT NULL.
                If _types(i) Is GetType(Boolean) Then row("AllowDBNull") = True
            Next
            ' As Jet does, a column read through a scalar subquery is an expression, not a column of
            ' the subquery's table (SQLite names that table and adds its key as a hidden column); a
            ' column of each table the FROM clause joins keeps its table and key.
            For Each row In _schema.AsEnumerable().Where(Function(r) $"{r("BaseTableName")}" <> "" AndAlso Not _fromTables.Contains($"{r("BaseTableName")}") AndAlso CInt(r("ColumnOrdinal")) < _types.Length).ToList()
                row("BaseTableName") = DBNull.Value
                row("IsExpression") = True
            Next
            For Each row In _schema.AsEnumerable().Where(Function(r) CInt(r("ColumnOrdinal")) >= _types.Length AndAlso Not _fromTables.Contains($"{r("BaseTableName")}")).ToList()
                _schema.Rows.Remove(row)
            Next
            ' Nor is a column of a derived table (FROM (Select …) alias) a key, and an outer join can leave it Null.
            For Each row In _schema.AsEnumerable().Where(Function(r) $"{r("BaseTableName")}" = "")
                row("IsKey") = False : row("IsUnique") = False : row("AllowDBNull") = True
            Next
        End Sub

        ''' <summary>
        ''' Without KeyInfo or SchemaOnly at execution, this table is built from names and types
        ''' alone. Each column reports ColumnSize -1 and AllowDBNull True, is not a key, and has no
        ''' base table or schema. The public class fills these from the provider's column metadata.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            If _schema IsNot Nothing Then Return _schema
            Dim dt As New DataTable("SchemaTable")
            dt.Columns.Add("ColumnName", GetType(String))
            dt.Columns.Add("ColumnOrdinal", GetType(Integer))
            dt.Columns.Add("ColumnSize", GetType(Integer))
            dt.Columns.Add("NumericPrecision", GetType(Short))
            dt.Columns.Add("NumericScale", GetType(Short))
            dt.Columns.Add("DataType", GetType(Type))
            dt.Columns.Add("ProviderType", GetType(Integer))
            dt.Columns.Add("IsLong", GetType(Boolean))
            dt.Columns.Add("AllowDBNull", GetType(Boolean))
            dt.Columns.Add("IsReadOnly", GetType(Boolean))
            dt.Columns.Add("IsRowVersion", GetType(Boolean))
            dt.Columns.Add("IsUnique", GetType(Boolean))
            dt.Columns.Add("IsKey", GetType(Boolean))
            dt.Columns.Add("IsAutoIncrement", GetType(Boolean))
            dt.Columns.Add("BaseSchemaName", GetType(String))
            dt.Columns.Add("BaseCatalogName", GetType(String))
            dt.Columns.Add("BaseTableName", GetType(String))
            dt.Columns.Add("BaseColumnName", GetType(String))
            For i = 0 To _names.Length - 1
                dt.Rows.Add(_names(i), i, -1, DBNull.Value, DBNull.Value, _types(i), CInt(OleDbTypeOf(If(_classes(i) = "", "TEXT", _classes(i)))),
                            False, True, False, False, False, False, False, DBNull.Value, DBNull.Value, DBNull.Value, _names(i))
            Next
            _schema = dt
            Return dt
        End Function

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property VisibleFieldCount As Integer
            Get
                Return _visible
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If _pos < _rows.Count Then _pos += 1
            Return _pos < _rows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            _pos = _rows.Count
            Return False
        End Function

        Public Overrides Sub Close()
            If _closed Then Return
            _closed = True
            If _closeConnection AndAlso _connection IsNot Nothing Then _connection.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        ''' <summary>
        ''' Only a case-insensitive search is made and the first match wins. With columns ID and id,
        ''' GetOrdinal("id") gives 0, whereas the public class tries an exact-case match first and
        ''' would give 1.
        ''' </summary>
        Public Overrides Function GetOrdinal(name As String) As Integer
            For i = 0 To _names.Length - 1
                If String.Equals(_names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _types(ordinal)
        End Function

        ''' <summary>
        ''' Names come from the OleDbType enum, so an Integer column gives DBTYPE_INTEGER and a text
        ''' column gives DBTYPE_WCHAR. The public class gives the provider's names, such as
        ''' DBTYPE_I4 and DBTYPE_WVARCHAR.
        ''' </summary>
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return "DBTYPE_" & OleDbTypeOf(_classes(ordinal)).ToString().ToUpperInvariant()
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            ' Closing does not block this read: after Close the current row is still returned,
            ' whereas the public class throws on a closed reader.
            If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return _rows(_pos)(ordinal)
        End Function

        Public Overrides Function GetValues(values As Object()) As Integer
            Dim n = Math.Min(values.Length, _names.Length)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            Dim b = DirectCast(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return GetString(ordinal)(0)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer As Char(), bufferOffset As Integer, length As Integer) As Long
            Dim s = GetString(ordinal)
            If buffer Is Nothing Then Return s.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Dim v = GetValue(ordinal)
            Return If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(CStr(v)))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return DirectCast(GetValue(ordinal), String)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, _closeConnection)
        End Function

    End Class

End Namespace
