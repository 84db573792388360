' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' OleDbParameter and its collection. Names are labels only: binding is by position. A value is bound
' in the form Jet stores it: dates as 'yyyy-MM-dd HH:mm:ss', Yes/No as -1/0, currency as a number.
Imports System.Data.Common
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Implements ICloneable

        Private _name As String = ""
        Private _value As Object
        Private _type As OleDbType = OleDbType.VarWChar
        Private _typeSet As Boolean
        Private _direction As ParameterDirection = ParameterDirection.Input
        Private _nullable As Boolean
        Private _size As Integer
        Private _sourceColumn As String = ""
        Private _nullMapping As Boolean
        Private _version As DataRowVersion = DataRowVersion.Current
        Private _precision, _scale As Byte

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            _name = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            _name = name
            OleDbType = dataType
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer)
            Me.New(name, dataType)
            _size = size
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer, srcColumn As String)
            Me.New(name, dataType, size)
            _sourceColumn = srcColumn
        End Sub

        Public Sub New(parameterName As String, dbType As OleDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean,
                       precision As Byte, scale As Byte, srcColumn As String, srcVersion As DataRowVersion, value As Object)
            Me.New(parameterName, dbType, size, srcColumn)
            _direction = direction : _nullable = isNullable : _precision = precision : _scale = scale : _version = srcVersion
            Me.Value = value
        End Sub

        Public Sub New(parameterName As String, dbType As OleDbType, size As Integer, direction As ParameterDirection, precision As Byte,
                       scale As Byte, sourceColumn As String, sourceVersion As DataRowVersion, sourceColumnNullMapping As Boolean, value As Object)
            Me.New(parameterName, dbType, size, sourceColumn)
            _direction = direction : _precision = precision : _scale = scale : _version = sourceVersion : _nullMapping = sourceColumnNullMapping
            Me.Value = value
        End Sub

        ''' <summary>
        ''' An OleDbType that was never set stays VarWChar whatever Value holds, so DbType reads
        ''' String even for an Int32 or DateTime value. The public class infers the type from the
        ''' value (an Int32 gives Integer) until one is set, and ResetDbType goes back to that
        ''' inference.
        ''' </summary>
        Public Property OleDbType As Global.System.Data.OleDb.OleDbType
            Get
                Return _type
            End Get
            Set(value As Global.System.Data.OleDb.OleDbType)
                _type = value
                _typeSet = True
            End Set
        End Property

        Public Overrides Property DbType As DbType
            Get
                ' Here DBDate reads back as DateTime and VarChar as String, where the public class
                ' gives Date and AnsiString.
                Select Case _type
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.DBTime : Return DbType.Time
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.UnsignedTinyInt : Return DbType.Byte
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Single : Return DbType.Single
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case OleDbType.Guid : Return DbType.Guid
                    Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                End Select
                Return DbType.String
            End Get
            Set(value As DbType)
                ' This mapping differs from the public class in several cases. DateTime gives Date
                ' here but DBTimeStamp there, and Date gives Date rather than DBDate. AnsiString
                ' gives VarWChar rather than VarChar. UInt16, UInt32, UInt64 and SByte widen to
                ' signed types instead of the unsigned types or TinyInt.
                Select Case value
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Date, DbType.DateTime, DbType.DateTime2, DbType.DateTimeOffset : OleDbType = OleDbType.Date
                    Case DbType.Time : OleDbType = OleDbType.DBTime
                    Case DbType.Int32, DbType.UInt16 : OleDbType = OleDbType.Integer
                    Case DbType.Int16, DbType.SByte : OleDbType = OleDbType.SmallInt
                    Case DbType.Byte : OleDbType = OleDbType.UnsignedTinyInt
                    Case DbType.Int64, DbType.UInt32, DbType.UInt64 : OleDbType = OleDbType.BigInt
                    Case DbType.Double : OleDbType = OleDbType.Double
                    Case DbType.Single : OleDbType = OleDbType.Single
                    Case DbType.Decimal, DbType.VarNumeric : OleDbType = OleDbType.Decimal
                    Case DbType.Guid : OleDbType = OleDbType.Guid
                    Case DbType.Binary : OleDbType = OleDbType.VarBinary
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _type = OleDbType.VarWChar
            _typeSet = False
        End Sub

        Public Overrides Property Direction As ParameterDirection
            Get
                Return _direction
            End Get
            Set(value As ParameterDirection)
                _direction = value
            End Set
        End Property

        Public Overrides Property IsNullable As Boolean
            Get
                Return _nullable
            End Get
            Set(value As Boolean)
                _nullable = value
            End Set
        End Property

        Public Overrides Property ParameterName As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Overrides Property Size As Integer
            Get
                Return _size
            End Get
            Set(value As Integer)
                _size = value
            End Set
        End Property

        Public Overrides Property Precision As Byte
            Get
                Return _precision
            End Get
            Set(value As Byte)
                _precision = value
            End Set
        End Property

        Public Overrides Property Scale As Byte
            Get
                Return _scale
            End Get
            Set(value As Byte)
                _scale = value
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return _sourceColumn
            End Get
            Set(value As String)
                _sourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping As Boolean
            Get
                Return _nullMapping
            End Get
            Set(value As Boolean)
                _nullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion As DataRowVersion
            Get
                Return _version
            End Get
            Set(value As DataRowVersion)
                _version = value
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Overrides Function ToString() As String
            Return _name
        End Function

        ''' <summary>The value as the database stores it, by its declared OleDbType or else by its own type.</summary>
        Friend Function StoredValue() As Object
            Dim v = _value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If _typeSet Then
                Select Case _type
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTime, OleDbType.DBTimeStamp, OleDbType.Filetime
                        Return JetValue.ToStored(v)
                    Case OleDbType.Boolean
                        Return JetValue.ToBool(v)
                    Case OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric, OleDbType.Double, OleDbType.Single
                        If TypeOf v Is String Then
                            Dim x As Double
                            If Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, x) Then Return x
                            Return v
                        End If
                    Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.TinyInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                        If TypeOf v Is String Then
                            Dim x As Long
                            If Long.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, x) Then Return x
                            Return v
                        End If
                End Select
            End If
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), -1, 0)
            If TypeOf v Is Date OrElse TypeOf v Is DateTimeOffset OrElse TypeOf v Is TimeSpan Then Return JetValue.ToStored(v)
            If TypeOf v Is Decimal Then Return CDbl(DirectCast(v, Decimal))
            If TypeOf v Is Guid Then Return v.ToString()
            If TypeOf v Is Char Then Return v.ToString()
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
            If TypeOf v Is UInt64 Then Return CDbl(DirectCast(v, UInt64))
            Return v
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(parameterName As String) As OleDbParameter
            Get
                Dim i = IndexOf(parameterName)
                If i < 0 Then Throw New IndexOutOfRangeException(String.Format("An OleDbParameter with ParameterName '{0}' is not contained by this OleDbParameterCollection.", parameterName))
                Return _items(i)
            End Get
            Set(value As OleDbParameter)
                ' An unknown name gives IndexOf -1, so the list throws ArgumentOutOfRangeException
                ' here, as it does in RemoveAt and SetParameter by name. The public class throws
                ' IndexOutOfRangeException instead.
                _items(IndexOf(parameterName)) = value
            End Set
        End Property

        ''' <summary>
        ''' No check is made here: a null, or a parameter already held by another collection, is
        ''' added as it is, and an empty name stays empty. The public class throws
        ''' ArgumentNullException or ArgumentException for those cases and names unnamed parameters
        ''' Parameter1, Parameter2 and so on.
        ''' </summary>
        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            _items.Add(value)
            Return value
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size))
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer, sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            _items.Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            For i = 0 To _items.Count - 1
                If String.Equals(_items(i).ParameterName, parameterName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return DirectCast(_items, ICollection).SyncRoot
            End Get
        End Property

        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
