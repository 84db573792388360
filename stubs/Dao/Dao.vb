' Stand-in for DAO (Microsoft.Office.Interop.Access.Dao, the Access database engine's object model)
' on the same SQLite file as the OleDb stand-in: DBEngine (ProgId DAO.DBEngine.120, found by
' CreateObject), workspaces, databases, table definitions, fields, indexes and relations. Appending
' a table definition, field or index changes the file at once; a name that is not there throws
' "Item not found in this collection." as DAO does. Index names are kept per table.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.Microsoft.Office.Interop.Access.Dao

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbGUID = 15
        dbBigInt = 16
        dbVarBinary = 17
        dbChar = 18
        dbNumeric = 19
        dbDecimal = 20
        dbFloat = 21
        dbTime = 22
        dbTimeStamp = 23
    End Enum

    Public Enum DatabaseTypeEnum
        dbVersion10 = 1
        dbEncrypt = 2
        dbDecrypt = 4
        dbVersion11 = 8
        dbVersion20 = 16
        dbVersion30 = 32
        dbVersion40 = 64
        dbVersion120 = 128
    End Enum

    Friend NotInheritable Class DaoError
        Private Sub New()
        End Sub

        Public Shared Function Raise(number As Integer, message As String) As COMException
            Return New COMException(message, &H800A0000 Or number)
        End Function

        Public Shared Function NotFound() As COMException
            Return Raise(3265, "Item not found in this collection.")
        End Function
    End Class

    <ProgId("DAO.DBEngine.120")>
    Public Class DBEngine
        Private ReadOnly _workspaces As New Workspaces()

        Public ReadOnly Property Workspaces As Workspaces
            Get
                Return _workspaces
            End Get
        End Property

        Public Function CreateDatabase(Name As String, Locale As String, Optional Options As Object = Nothing) As Database
            Return _workspaces(0).CreateDatabase(Name, Locale, Options)
        End Function

        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            Return _workspaces(0).OpenDatabase(Name, Options, [ReadOnly], Connect)
        End Function

        ''' <summary>Writes a compacted copy of SrcName to DstName, which must not exist yet.</summary>
        Public Sub CompactDatabase(SrcName As String, DstName As String, Optional DstLocale As Object = Nothing, Optional Options As Object = Nothing, Optional SrcLocale As Object = Nothing)
            ' DstLocale, Options and SrcLocale are never read, so this compact cannot change the
            ' version, locale or encryption as DAO's can.
            Dim dst = JetFile.MapPath(DstName)
            If File.Exists(dst) Then Throw DaoError.Raise(3204, "Database already exists.")
            Using db = _workspaces(0).OpenDatabase(SrcName)
                JetFile.Exec(db.Connection, "VACUUM INTO " & JetFile.Literal(dst))
            End Using
        End Sub
    End Class

    Public Class DBEngineClass
        Inherits DBEngine
    End Class

    Public Class Workspaces
        Implements IEnumerable

        ''' <summary>
        ''' Holds only the default workspace, so Count stays 1, whereas DAO's collection grows as
        ''' created workspaces are appended.
        ''' </summary>
        Private ReadOnly _default As New Workspace()

        Default Public ReadOnly Property Item(Index As Object) As Workspace
            Get
                If TypeOf Index Is String AndAlso Not CStr(Index).Equals(_default.Name, StringComparison.OrdinalIgnoreCase) Then Throw DaoError.NotFound()
                If Not TypeOf Index Is String AndAlso CInt(Index) <> 0 Then Throw DaoError.NotFound()
                Return _default
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return 1
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New Workspace() {_default}.GetEnumerator()
        End Function
    End Class

    Public Class Workspace
        Public ReadOnly Property Name As String
            Get
                Return "#Default Workspace#"
            End Get
        End Property

        ''' <summary>Opens an existing file; Options (exclusive) is accepted as DAO takes it.</summary>
        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            ' Options, ReadOnly and Connect are never read here, whereas DAO opens the file
            ' read-only when asked to.
            Dim path = JetFile.MapPath(Name)
            If Not File.Exists(path) Then Throw DaoError.Raise(3024, String.Format("Could not find file '{0}'.", Name))
            Try
                Return New Database(path, JetFile.Open(path, False))
            Catch ex As OleDbException
                Throw DaoError.Raise(3343, ex.Message)
            End Try
        End Function

        ''' <summary>Creates an empty database file; an existing file is an error, as in DAO.</summary>
        Public Function CreateDatabase(Name As String, Locale As String, Optional Options As Object = Nothing) As Database
            ' Locale and Options are never read, so no version or encryption option takes effect,
            ' unlike in DAO.
            Dim path = JetFile.MapPath(Name)
            If File.Exists(path) Then Throw DaoError.Raise(3204, "Database already exists.")
            Dim conn = JetFile.Open(path, True)
            JetFile.Exec(conn, "PRAGMA user_version = 1")
            Return New Database(path, conn)
        End Function

        ''' <summary>
        ''' Does nothing, whereas DAO's Workspace.Close also closes the databases opened in that
        ''' workspace.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Database
        Implements IDisposable

        Private ReadOnly _path As String
        Friend Connection As SqliteConnection

        Friend Sub New(path As String, conn As SqliteConnection)
            _path = path
            Connection = conn
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _path
            End Get
        End Property

        Public ReadOnly Property TableDefs As TableDefs
            Get
                Return New TableDefs(Me)
            End Get
        End Property

        Public ReadOnly Property Relations As Relations
            Get
                Return New Relations(Me)
            End Get
        End Property

        Public Function CreateTableDef(Optional Name As Object = Nothing, Optional Attributes As Object = Nothing, Optional SourceTableName As Object = Nothing, Optional Connect As Object = Nothing) As TableDef
            ' Attributes, SourceTableName and Connect are ignored, so no linked table can be made,
            ' unlike in DAO.
            Return New TableDef With {.Db = Me, .Name = If(Name Is Nothing, "", CStr(Name))}
        End Function

        Public Function CreateRelation(Optional Name As Object = Nothing, Optional Table As Object = Nothing, Optional ForeignTable As Object = Nothing, Optional Attributes As Object = Nothing) As Relation
            Return New Relation With {.Name = CStr(Name), .Table = CStr(Table), .ForeignTable = CStr(ForeignTable), .Attributes = If(Attributes Is Nothing, 0, CInt(Attributes))}
        End Function

        Public Sub Close()
            If Connection IsNot Nothing Then
                Connection.Dispose()
                Connection = Nothing
            End If
        End Sub

        Private Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend Sub Check()
            If Connection Is Nothing Then Throw DaoError.Raise(3420, "Object invalid or no longer set.")
        End Sub
    End Class

    Public Class TableDefs
        Implements IEnumerable

        Private ReadOnly _db As Database

        Friend Sub New(db As Database)
            _db = db
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As TableDef
            Get
                _db.Check()
                If TypeOf Index Is String Then
                    Dim real = JetFile.TableName(_db.Connection, CStr(Index))
                    If real Is Nothing OrElse real.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase) Then Throw DaoError.NotFound()
                    Return New TableDef With {.Db = _db, .Name = real, .Attached = True}
                End If
                Dim all = Names()
                If CInt(Index) < 0 OrElse CInt(Index) >= all.Count Then Throw DaoError.NotFound()
                Return New TableDef With {.Db = _db, .Name = all(CInt(Index)), .Attached = True}
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Names().Count
            End Get
        End Property

        Private Function Names() As List(Of String)
            _db.Check()
            Dim list As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name", _db.Connection)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        list.Add(CStr(r(0)))
                    End While
                End Using
            End Using
            Return list
        End Function

        ''' <summary>Creates the table from the fields and indexes appended to the definition.</summary>
        Public Sub Append([Object] As Object)
            _db.Check()
            Dim td = DirectCast([Object], TableDef)
            If td.Attached Then Throw DaoError.Raise(3367, "Cannot append. An object with that name already exists in the collection.")
            If JetFile.TableName(_db.Connection, td.Name) IsNot Nothing Then Throw DaoError.Raise(3010, String.Format("Table '{0}' already exists.", td.Name))
            If td.PendingFields.Count = 0 Then Throw DaoError.Raise(3264, "No field defined--cannot append TableDef or Index.")
            Dim cols = td.PendingFields.Select(Function(f) f.Column()).ToList()
            Dim primary As List(Of String) = Nothing
            Dim pk = td.PendingIndexes.FirstOrDefault(Function(i) i.Primary)
            If pk IsNot Nothing Then
                primary = pk.PendingFields.Select(Function(f) f.Name).ToList()
                If primary.Count = 1 Then
                    Dim c = cols.FirstOrDefault(Function(x) x.Name.Equals(primary(0), StringComparison.OrdinalIgnoreCase))
                    If c IsNot Nothing AndAlso c.AutoIncrement Then primary = Nothing
                End If
            End If
            For Each c In cols
                ' An AutoNumber field loses its counter unless it alone makes up the appended
                ' primary index, so with no primary index, or a key of other or several fields, it
                ' becomes a plain column; in DAO an AutoIncrement Long field counts with or
                ' without a key.
                If c.AutoIncrement AndAlso (pk Is Nothing OrElse primary IsNot Nothing) Then c.AutoIncrement = False : c.Key = False
            Next
            Using tx = _db.Connection.BeginTransaction()
                JetFile.Exec(_db.Connection, JetFile.CreateTableSql(td.Name, cols, primary))
                For Each i In td.PendingIndexes
                    If i IsNot pk Then Indexes.CreateIndex(_db.Connection, td.Name, i)
                Next
                tx.Commit()
            End Using
            td.Attached = True
            td.PendingFields.Clear()
            td.PendingIndexes.Clear()
        End Sub

        Public Sub Delete(Name As String)
            _db.Check()
            Dim real = JetFile.TableName(_db.Connection, Name)
            If real Is Nothing Then Throw DaoError.NotFound()
            JetFile.Exec(_db.Connection, "DROP TABLE " & JetFile.Quote(real))
        End Sub

        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Names().Select(Function(n) New TableDef With {.Db = _db, .Name = n, .Attached = True}).ToList().GetEnumerator()
        End Function
    End Class

    Public Class _TableDef
        Friend Db As Database
        Friend Attached As Boolean
        Friend ReadOnly PendingFields As New List(Of Field)
        Friend ReadOnly PendingIndexes As New List(Of Index)

        Public Property Name As String = ""
        Public Property Attributes As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me, Nothing, PendingFields)
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                Return New Indexes(Me)
            End Get
        End Property

        Public Function CreateField(Optional Name As Object = Nothing, Optional Type As Object = Nothing, Optional Size As Object = Nothing) As Field
            Dim f As New Field With {.Name = If(Name Is Nothing, "", CStr(Name))}
            If Type IsNot Nothing Then f.Type = CShort(Type)
            If Size IsNot Nothing Then f.Size = CInt(Size)
            Return f
        End Function

        Public Function CreateIndex(Optional Name As Object = Nothing) As Index
            Return New Index With {.Name = If(Name Is Nothing, "", CStr(Name))}
        End Function
    End Class

    Public Class TableDef
        Inherits _TableDef
    End Class

    Public Class Field
        Friend Table As _TableDef
        Private _size As Integer

        Public Property Name As String = ""
        Public Property Type As Short = DataTypeEnum.dbText
        Public Property Attributes As Integer
        Public Property Required As Boolean
        Public Property AllowZeroLength As Boolean
        Public Property DefaultValue As Object = ""
        Public Property ForeignName As String = ""
        Public Property OrdinalPosition As Short

        Public Property Size As Integer
            Get
                If _size > 0 OrElse Type = DataTypeEnum.dbText Then Return _size
                Select Case CType(Type, DataTypeEnum)
                    Case DataTypeEnum.dbBoolean, DataTypeEnum.dbByte : Return 1
                    Case DataTypeEnum.dbInteger : Return 2
                    Case DataTypeEnum.dbLong, DataTypeEnum.dbSingle : Return 4
                    Case DataTypeEnum.dbCurrency, DataTypeEnum.dbDate, DataTypeEnum.dbDouble, DataTypeEnum.dbBigInt : Return 8
                    Case DataTypeEnum.dbGUID : Return 16
                End Select
                Return 0
            End Get
            Set(value As Integer)
                If Table IsNot Nothing Then Throw DaoError.Raise(3219, "Invalid operation.")
                _size = value
            End Set
        End Property

        ''' <summary>The SQLite declaration of a field of this type and size.</summary>
        Friend Function Decl() As String
            Select Case CType(Type, DataTypeEnum)
                Case DataTypeEnum.dbText, DataTypeEnum.dbChar : Return "VARCHAR(" & If(_size > 0, _size, 255) & ")"
                Case DataTypeEnum.dbMemo : Return "MEMO"
                Case DataTypeEnum.dbLong, DataTypeEnum.dbBigInt : Return "LONG"
                Case DataTypeEnum.dbInteger : Return "SMALLINT"
                Case DataTypeEnum.dbByte : Return "BYTE"
                Case DataTypeEnum.dbCurrency : Return "CURRENCY"
                Case DataTypeEnum.dbDate, DataTypeEnum.dbTime, DataTypeEnum.dbTimeStamp : Return "DATETIME"
                Case DataTypeEnum.dbBoolean : Return "YESNO"
                Case DataTypeEnum.dbSingle : Return "SINGLE"
                Case DataTypeEnum.dbGUID : Return "GUID"
                Case DataTypeEnum.dbBinary, DataTypeEnum.dbVarBinary, DataTypeEnum.dbLongBinary : Return "LONGBINARY"
            End Select
            Return "DOUBLE"
        End Function

        Friend Function Column() As JetColumn
            Dim c As New JetColumn With {.Name = Name, .Type = Decl(), .NotNull = Required,
                .AutoIncrement = (Attributes And &H10) <> 0 AndAlso Type = DataTypeEnum.dbLong, .Key = (Attributes And &H10) <> 0}
            Dim d = If(DefaultValue Is Nothing, "", CStr(DefaultValue)).Trim()
            If d <> "" AndAlso Not d.EndsWith(")") Then
                Select Case d.ToUpperInvariant()
                    Case "FALSE", "NO", "OFF" : c.DefaultValue = "0"
                    Case "TRUE", "YES", "ON" : c.DefaultValue = "-1"
                    Case Else
                        c.DefaultValue = If(IsNumeric(d), d, JetFile.Literal(d.Trim(""""c)))
                End Select
            End If
            Return c
        End Function

        ''' <summary>A field as the file declares it.</summary>
        Friend Shared Function FromColumn(c As JetColumn, table As _TableDef) As Field
            ' OrdinalPosition stays 0 and AllowZeroLength is True for every column read back,
            ' whereas DAO reports each field's position and its stored setting.
            Dim f As New Field With {.Name = c.Name, .Required = c.NotNull, .DefaultValue = If(c.DefaultValue, ""), .AllowZeroLength = True}
            Select Case JetSchema.ClassOf(c.Type)
                Case "TEXT" : f.Type = If(c.Type.StartsWith("MEMO", StringComparison.OrdinalIgnoreCase), DataTypeEnum.dbMemo, DataTypeEnum.dbText)
                Case "INT" : f.Type = DataTypeEnum.dbLong
                Case "SHORT" : f.Type = DataTypeEnum.dbInteger
                Case "BYTE" : f.Type = DataTypeEnum.dbByte
                Case "CUR" : f.Type = DataTypeEnum.dbCurrency
                Case "DATE" : f.Type = DataTypeEnum.dbDate
                Case "BOOL" : f.Type = DataTypeEnum.dbBoolean
                Case "SINGLE" : f.Type = DataTypeEnum.dbSingle
                Case "GUID" : f.Type = DataTypeEnum.dbGUID
                Case "BLOB" : f.Type = DataTypeEnum.dbLongBinary
                Case Else : f.Type = DataTypeEnum.dbDouble
            End Select
            Dim p = c.Type.IndexOf("("c)
            If p > 0 Then f._size = CInt(Val(c.Type.Substring(p + 1)))
            If c.AutoIncrement Then f.Attributes = &H10 Or &H1
            f.Table = table
            Return f
        End Function
    End Class

    ''' <summary>The fields of a table definition, an index or a relation.</summary>
    Public Class Fields
        Implements IEnumerable

        Private ReadOnly _table As _TableDef
        Private ReadOnly _list As List(Of Field)

        Friend Sub New(table As _TableDef, owner As Object, list As List(Of Field))
            _table = table
            _list = list
        End Sub

        Private ReadOnly Property Live As Boolean
            Get
                Return _table IsNot Nothing AndAlso _table.Attached
            End Get
        End Property

        Private Function Current() As List(Of Field)
            If Not Live Then Return _list
            _table.Db.Check()
            Return JetFile.Columns(_table.Db.Connection, _table.Name).Select(Function(c) Field.FromColumn(c, _table)).ToList()
        End Function

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim all = Current()
                If TypeOf Index Is String Then
                    Dim f = all.FirstOrDefault(Function(x) x.Name.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If f Is Nothing Then Throw DaoError.NotFound()
                    Return f
                End If
                If CInt(Index) < 0 OrElse CInt(Index) >= all.Count Then Throw DaoError.NotFound()
                Return all(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Current().Count
            End Get
        End Property

        ''' <summary>On a stored table the column is added to the file at once.</summary>
        Public Sub Append([Object] As Object)
            Dim f = DirectCast([Object], Field)
            If Not Live Then
                If _list.Any(Function(x) x.Name.Equals(f.Name, StringComparison.OrdinalIgnoreCase)) Then Throw DaoError.Raise(3191, String.Format("Cannot define field '{0}' more than once.", f.Name))
                _list.Add(f)
                Return
            End If
            Dim conn = _table.Db.Connection
            Dim cols = JetFile.Columns(conn, _table.Name)
            If cols.Any(Function(c) c.Name.Equals(f.Name, StringComparison.OrdinalIgnoreCase)) Then Throw DaoError.Raise(3191, String.Format("Cannot define field '{0}' more than once.", f.Name))
            Dim col = f.Column()
            ' An AutoIncrement field appended to a stored table becomes a plain column with no
            ' counter, whereas DAO adds it as an AutoNumber field.
            col.AutoIncrement = False
            col.Key = False
            Dim empty = JetFile.Scalar(conn, "SELECT 1 FROM " & JetFile.Quote(_table.Name) & " LIMIT 1") Is Nothing
            If col.NotNull AndAlso col.DefaultValue Is Nothing AndAlso empty Then
                ' SQLite adds no NOT NULL column without a default: the table is made again with it.
                Dim names = cols.Select(Function(c) c.Name).ToList()
                cols.Add(col)
                JetFile.Rebuild(conn, _table.Name, cols, names)
            Else
                If col.DefaultValue Is Nothing Then col.NotNull = False
                JetFile.Exec(conn, "ALTER TABLE " & JetFile.Quote(_table.Name) & " ADD COLUMN " & col.Definition())
            End If
            f.Table = _table
        End Sub

        ''' <summary>Drops a column; a column that an index uses cannot be deleted, as in DAO.</summary>
        Public Sub Delete(Name As String)
            If Not Live Then
                Dim f = _list.FirstOrDefault(Function(x) x.Name.Equals(Name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then Throw DaoError.NotFound()
                _list.Remove(f)
                Return
            End If
            Dim col = JetFile.Columns(_table.Db.Connection, _table.Name).FirstOrDefault(Function(c) c.Name.Equals(Name, StringComparison.OrdinalIgnoreCase))
            If col Is Nothing Then Throw DaoError.NotFound()
            Try
                JetFile.Exec(_table.Db.Connection, "ALTER TABLE " & JetFile.Quote(_table.Name) & " DROP COLUMN " & JetFile.Quote(col.Name))
            Catch ex As SqliteException
                Throw DaoError.Raise(3280, "Cannot delete a field that is part of an index or is needed by the system.")
            End Try
        End Sub

        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Current().GetEnumerator()
        End Function
    End Class

    Public Class Index
        Friend ReadOnly PendingFields As New List(Of Field)

        Public Property Name As String = ""
        Public Property Primary As Boolean
        Public Property Unique As Boolean
        Public Property Required As Boolean
        Public Property IgnoreNulls As Boolean
        Public Property Clustered As Boolean
        Public Property Foreign As Boolean

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Nothing, Me, PendingFields)
            End Get
        End Property

        Public Function CreateField(Optional Name As Object = Nothing, Optional Type As Object = Nothing, Optional Size As Object = Nothing) As Field
            Return New Field With {.Name = If(Name Is Nothing, "", CStr(Name))}
        End Function
    End Class

    Public Class Indexes
        Implements IEnumerable

        Private ReadOnly _table As _TableDef

        Friend Sub New(table As _TableDef)
            _table = table
        End Sub

        Friend Shared Sub CreateIndex(conn As SqliteConnection, table As String, i As Index)
            Dim cols = String.Join(", ", i.PendingFields.Select(Function(f) JetFile.Quote(f.Name)))
            ' Only Unique or Primary reaches the file; Required and IgnoreNulls are not written,
            ' so they are not enforced as DAO enforces them, and they read back as False.
            JetFile.Exec(conn, "CREATE " & If(i.Unique OrElse i.Primary, "UNIQUE ", "") & "INDEX " & JetFile.Quote(JetFile.IndexName(table, i.Name)) &
                               " ON " & JetFile.Quote(table) & " (" & cols & ")")
        End Sub

        ''' <summary>The indexes of the stored table, under their DAO names; the key shows as PrimaryKey.</summary>
        Private Function Current() As List(Of Index)
            If Not _table.Attached Then Return _table.PendingIndexes
            _table.Db.Check()
            Dim conn = _table.Db.Connection
            Dim list As New List(Of Index)
            Dim keys = JetFile.Columns(conn, _table.Name).Where(Function(c) c.Key).ToList()
            If keys.Count > 0 Then
                ' The key always reads back as PrimaryKey, whatever name its index was appended
                ' under, whereas DAO keeps the name given.
                Dim pk As New Index With {.Name = "PrimaryKey", .Primary = True, .Unique = True, .Required = True}
                pk.PendingFields.AddRange(keys.Select(Function(c) New Field With {.Name = c.Name}))
                list.Add(pk)
            End If
            Dim prefix = JetFile.IndexName(_table.Name, "")
            Dim found As New List(Of Tuple(Of String, Boolean))
            Using cmd As New SqliteCommand("PRAGMA index_list(" & JetFile.Quote(_table.Name) & ")", conn)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim n = CStr(r("name"))
                        If n.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then found.Add(Tuple.Create(n, Convert.ToInt64(r("unique")) <> 0))
                    End While
                End Using
            End Using
            For Each t In found
                Dim i As New Index With {.Name = t.Item1.Substring(prefix.Length), .Unique = t.Item2}
                Using cmd As New SqliteCommand("PRAGMA index_info(" & JetFile.Quote(t.Item1) & ")", conn)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            i.PendingFields.Add(New Field With {.Name = CStr(r("name"))})
                        End While
                    End Using
                End Using
                list.Add(i)
            Next
            Return list
        End Function

        Default Public ReadOnly Property Item(Index As Object) As Index
            Get
                Dim all = Current()
                If TypeOf Index Is String Then
                    Dim i = all.FirstOrDefault(Function(x) x.Name.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If i Is Nothing Then Throw DaoError.NotFound()
                    Return i
                End If
                If CInt(Index) < 0 OrElse CInt(Index) >= all.Count Then Throw DaoError.NotFound()
                Return all(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Current().Count
            End Get
        End Property

        Public Sub Append([Object] As Object)
            Dim i = DirectCast([Object], Index)
            If i.PendingFields.Count = 0 Then Throw DaoError.Raise(3264, "No field defined--cannot append TableDef or Index.")
            If Current().Any(Function(x) x.Name.Equals(i.Name, StringComparison.OrdinalIgnoreCase)) Then Throw DaoError.Raise(3284, "Index already exists.")
            If Not _table.Attached Then
                _table.PendingIndexes.Add(i)
                Return
            End If
            Try
                ' On a stored table an index with Primary set becomes only a unique index and
                ' reads back as not primary under its own name, whereas DAO makes it the table's
                ' key.
                CreateIndex(_table.Db.Connection, _table.Name, i)
            Catch ex As SqliteException
                Throw DaoError.Raise(3022, "The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship.")
            End Try
        End Sub

        Public Sub Delete(Name As String)
            Dim i = Item(Name)
            If Not _table.Attached Then
                _table.PendingIndexes.Remove(i)
                Return
            End If
            ' DAO lets the primary key index be deleted; this stub refuses with error 3280
            ' instead.
            If i.Primary AndAlso i.Name = "PrimaryKey" Then Throw DaoError.Raise(3280, "Cannot delete a field that is part of an index or is needed by the system.")
            JetFile.Exec(_table.Db.Connection, "DROP INDEX " & JetFile.Quote(JetFile.IndexName(_table.Name, i.Name)))
        End Sub

        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Current().GetEnumerator()
        End Function
    End Class

    Public Class _Relation
        Friend ReadOnly PendingFields As New List(Of Field)

        Public Property Name As String = ""
        Public Property Table As String = ""
        Public Property ForeignTable As String = ""
        Public Property Attributes As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Nothing, Me, PendingFields)
            End Get
        End Property

        Public Function CreateField(Optional Name As Object = Nothing, Optional Type As Object = Nothing, Optional Size As Object = Nothing) As Field
            Return New Field With {.Name = If(Name Is Nothing, "", CStr(Name))}
        End Function
    End Class

    Public Class Relation
        Inherits _Relation
    End Class

    ''' <summary>Relations are kept where Jet keeps them, in the MSysRelationships table.</summary>
    Public Class Relations
        Implements IEnumerable

        Private ReadOnly _db As Database

        Friend Sub New(db As Database)
            _db = db
        End Sub

        Private Function Current() As List(Of Relation)
            _db.Check()
            Dim list As New List(Of Relation)
            If JetFile.TableName(_db.Connection, "MSysRelationships") Is Nothing Then Return list
            Using cmd As New SqliteCommand("SELECT szRelationship, szReferencedObject, szObject, grbit, szReferencedColumn, szColumn FROM MSysRelationships ORDER BY szRelationship, icolumn", _db.Connection)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim n = CStr(r(0))
                        Dim rel = list.FirstOrDefault(Function(x) x.Name = n)
                        If rel Is Nothing Then
                            rel = New Relation With {.Name = n, .Table = CStr(r(1)), .ForeignTable = CStr(r(2)), .Attributes = CInt(r(3))}
                            list.Add(rel)
                        End If
                        rel.PendingFields.Add(New Field With {.Name = CStr(r(4)), .ForeignName = CStr(r(5))})
                    End While
                End Using
            End Using
            Return list
        End Function

        Default Public ReadOnly Property Item(Index As Object) As Relation
            Get
                Dim all = Current()
                If TypeOf Index Is String Then
                    Dim rel = all.FirstOrDefault(Function(x) x.Name.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If rel Is Nothing Then Throw DaoError.NotFound()
                    Return rel
                End If
                If CInt(Index) < 0 OrElse CInt(Index) >= all.Count Then Throw DaoError.NotFound()
                Return all(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Current().Count
            End Get
        End Property

        Public Sub Append([Object] As Object)
            Dim rel = DirectCast([Object], _Relation)
            If Current().Any(Function(x) x.Name.Equals(rel.Name, StringComparison.OrdinalIgnoreCase)) Then Throw DaoError.Raise(3012, String.Format("Object '{0}' already exists.", rel.Name))
            If JetFile.TableName(_db.Connection, rel.Table) Is Nothing Then Throw DaoError.NotFound()
            If JetFile.TableName(_db.Connection, rel.ForeignTable) Is Nothing Then Throw DaoError.NotFound()
            ' The field names are not checked against either table, a check DAO does make.
            If rel.PendingFields.Count = 0 Then Throw DaoError.Raise(3366, "Cannot append a relation with no fields defined.")
            ' Relations are only recorded: no foreign key is created and Attributes are stored but
            ' not acted on, so referential integrity and cascades are not enforced, as DAO
            ' enforces them unless told not to.
            JetFile.Exec(_db.Connection, "CREATE TABLE IF NOT EXISTS MSysRelationships (ccolumn LONG, grbit LONG, icolumn LONG, szColumn VARCHAR(255), szObject VARCHAR(255), szReferencedColumn VARCHAR(255), szReferencedObject VARCHAR(255), szRelationship VARCHAR(255))")
            For k = 0 To rel.PendingFields.Count - 1
                Dim f = rel.PendingFields(k)
                Using cmd As New SqliteCommand("INSERT INTO MSysRelationships VALUES (?, ?, ?, ?, ?, ?, ?, ?)", _db.Connection)
                    For Each v In New Object() {rel.PendingFields.Count, rel.Attributes, k, f.ForeignName, rel.ForeignTable, f.Name, rel.Table, rel.Name}
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

        Public Sub Delete(Name As String)
            Dim rel = Item(Name)
            Using cmd As New SqliteCommand("DELETE FROM MSysRelationships WHERE szRelationship = ?", _db.Connection)
                cmd.Parameters.Add(New SqliteParameter() With {.Value = rel.Name})
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Current().GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Global.JRO

    ''' <summary>Stand-in for JRO's JetEngine (Jet Replication Objects): compacts through the DAO stand-in.</summary>
    Public Class JetEngine
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim engine As New Global.Microsoft.Office.Interop.Access.Dao.DBEngine()
            ' Only the Data Source of each connection string is used, so other settings in them,
            ' such as a database password or the engine type for the copy, are ignored, unlike in
            ' JRO.
            engine.CompactDatabase(Global.System.Data.OleDb.JetFile.DataSourceOf(SourceConnection), Global.System.Data.OleDb.JetFile.DataSourceOf(Destconnection))
        End Sub
    End Class

End Namespace
