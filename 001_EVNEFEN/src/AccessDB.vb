' Implements IDatabase over a single Access .accdb file whose path is read from the XMLDBNEW given
' to the constructor. Queries, commands, readers and data adapters go through ADO.NET OleDb with
' the ACE provider. Schema work goes through DAO, late-bound via CreateObject: database creation,
' tables, fields, indexes and relations. Each DAO method opens its own workspace and database
' (mostly with exclusive access) and closes both before it returns, so one DAO method must finish
' before another opens the file. The query helpers either use a connection the caller supplies and
' leaves open, or create a local one and close it themselves.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports DAO = Microsoft.Office.Interop.Access.Dao

Public Class AccessDB
    Implements IDatabase
    ''' <summary>
    ''' Supplies DatabaseLocation, which every connection string and DAO call reads, so it must be
    ''' set before any method here runs.
    ''' </summary>
    Private _XmlDB As XMLDBNEW
    Private _dbSchema As DataTable
    ''' <summary>
    ''' ProgID passed to CreateObject by every DAO method; it is Shared because the Shared
    ''' CreateDatabase overload needs it without an instance.
    ''' </summary>
    Private Shared EngineName As String = "DAO.DBEngine.120"

    ''' <summary>
    ''' Creates a database file at a fixed path with DAO, then opens it through OleDb and creates a
    ''' persons table there; errors from either step are written to the console and wait for a key
    ''' rather than being thrown.
    ''' </summary>
    Public Sub TestDao()
        Try
            Dim dbEngine As New DAO.DBEngine

            ' The second argument is the DAO locale string and the third selects the file format;
            ' Close releases the returned Database so the OleDb connection below can open the
            ' file.
            dbEngine.CreateDatabase("C:\Test\NewDatabase.ACCDB", _
                        ";LANGID=0x0409;CP=1252;COUNTRY=0", _
                        DAO.DatabaseTypeEnum.dbVersion120).Close()

        Catch ex As Exception
            Console.Write(ex.Message)
            Console.ReadLine()
        End Try


        Dim dbConn = "Provider=Microsoft.ACE.OLEDB.12.0;  Data Source=C:\Test\NewDatabase.ACCDB;Persist Security Info=False;"
        Using conn =
                        New System.Data.OleDb.OleDbConnection _
                        (dbConn)
            Using cmd =
                New System.Data.OleDb.OleDbCommand _
                ("CREATE TABLE persons " &
                 "( AutoId int identity ," &
                  "Id int NOT NULL," &
                  "Name NVarchar(50),BirthDate datetime,IdCountry int,CONSTRAINT [pk_AutoId] PRIMARY KEY (AutoId)) " _
             , conn)
                conn.Open()
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                    Console.Write(ex.Message)
                    Console.ReadKey()
                End Try


            End Using
        End Using

    End Sub
    ''' <summary>
    ''' Rejects Nothing up front, because ConnectionString and every DAO method dereference _XmlDB
    ''' without checking it.
    ''' </summary>
    Sub New(xml As XMLDBNEW)
        If xml Is Nothing Then
            Throw New ArgumentNullException("xml")
        End If
        _XmlDB = xml
    End Sub

#Region " Database Methods "

    ''' <summary>
    ''' Rebuilt on each read from _XmlDB.DatabaseLocation, so a changed location takes effect on the
    ''' next connection without recreating this object.
    ''' </summary>
    Private ReadOnly Property ConnectionString() As String
        Get
            Return "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                   "Persist Security Info=False;" & _
                   "Data Source=" & _XmlDB.DatabaseLocation
        End Get
    End Property
    ''' <summary>
    ''' ATTEMPTS TO CONNECT TO THE SERVER USING CONNECTIONSTRING
    ''' </summary>
    Public Function Connect() As Boolean Implements IDatabase.Connect

        ' Opens and closes a throwaway connection only as a probe; any exception becomes False, so
        ' the caller learns that it failed but not why.
        Try

            Dim conn As New OleDbConnection(ConnectionString)
            conn.Open()
            conn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function GetDataTable(sql As String) As DataTable
        ' Fill opens and closes the connection itself, so no explicit Open is needed; the Using
        ' blocks dispose both objects even when Fill throws.
        Using conn As New OleDbConnection(ConnectionString)
            Using da As New OleDbDataAdapter(sql, conn)
                Dim dt As New DataTable()
                da.Fill(dt)
                Return dt
            End Using
        End Using

    End Function

    Public Function GetSQLValue(sql As String) As Object Implements IDatabase.GetSQLValue
        Using conn As New OleDbConnection(ConnectionString)
            Using cmd As New OleDbCommand(sql, conn)
                conn.Open()
                ' ExecuteScalar returns the first column of the first row, Nothing when there are
                ' no rows, and DBNull when that value is null.
                Return cmd.ExecuteScalar()
            End Using
        End Using

    End Function

    Public Sub FillDataTable(dt As DataTable, sql As String) Implements IDatabase.FillDataTable
        Try
            ' An adapter built from a connection string creates its own connection; Fill appends
            ' rows to dt rather than clearing it, so a caller wanting fresh contents must clear dt
            ' first.
            Dim da As New OleDbDataAdapter(sql, ConnectionString)
            da.Fill(dt)
        Catch ex As Exception
            ' Rethrows unchanged, so callers see the same exception as if there were no handler.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Opens the caller's connection only if it is Closed and never closes it; the caller owns both
    ''' the connection and the returned reader and must close them.
    ''' </summary>
    Public Function GetDataReader(sql As String, conn As IDbConnection) As IDataReader Implements IDatabase.GetDataReader
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If

        ' The cast means the connection must be an OleDbConnection, for example one from
        ' GetDbConnection; any other IDbConnection fails here.
        Dim cmd As New OleDbCommand(sql, DirectCast(conn, OleDbConnection))

        Return cmd.ExecuteReader
    End Function

    Public Function GetCommand() As IDbCommand Implements IDatabase.GetCommand
        ' Returned without a connection; ExecuteNonQuery and ExecuteQuery attach one before
        ' running it.
        Return New OleDbCommand()
    End Function

    Public Function GetParameter(name As String, val As Object) As IDataParameter Implements IDatabase.GetParameter
        ' OleDb parameters are positional, so the name is replaced by "?" and parameters must be
        ' added in the same order as the placeholders in the SQL.
        Return New OleDbParameter(GetParamName(name), val)
    End Function

    Public Function GetDbConnection() As IDbConnection Implements IDatabase.GetDbConnection
        Return New OleDbConnection(ConnectionString)
    End Function

    ''' <summary>
    ''' Builds an adapter from explicit SQL strings; any command that is blank or whitespace is left
    ''' unset, and Trim of Nothing gives "", so Nothing is skipped too.
    ''' </summary>
    Public Function GetDataAdapter(conn As IDbConnection, selectCommand As String, insertCommand As String, updateCommand As String, deleteCommand As String, tableName As String) As IDataAdapter Implements IDatabase.GetDataAdapter
        Dim da As New OleDbDataAdapter()
        If Trim(selectCommand) <> "" Then
            da.SelectCommand = New OleDbCommand(selectCommand, DirectCast(conn, OleDbConnection))
        End If
        If Trim(insertCommand) <> "" Then
            da.InsertCommand = New OleDbCommand(insertCommand, DirectCast(conn, OleDbConnection))
        End If
        If Trim(updateCommand) <> "" Then
            da.UpdateCommand = New OleDbCommand(updateCommand, DirectCast(conn, OleDbConnection))
        End If
        If Trim(deleteCommand) <> "" Then
            da.DeleteCommand = New OleDbCommand(deleteCommand, DirectCast(conn, OleDbConnection))
        End If
        ' Maps the adapter's default source table name to tableName, so Fill and Update on a
        ' DataSet use that table instead of one named "Table".
        da.TableMappings.Add("Table", tableName)
        Return da
    End Function

    ''' <summary>
    ''' Derives the insert, update and delete commands from selectCommand with a command builder, so
    ''' the select must cover a single table and return its primary key.
    ''' </summary>
    Public Function BuildDataAdapter(conn As IDbConnection, selectCommand As String, dsTable As String) As IDataAdapter Implements IDatabase.BuildDataAdapter
        Dim da As New OleDbDataAdapter()
        da.SelectCommand = New OleDbCommand(selectCommand, DirectCast(conn, OleDbConnection))
        Dim cb As New OleDbCommandBuilder(da)
        ' OverwriteChanges makes the generated update and delete match rows by key only, so a row
        ' changed by someone else since it was read is overwritten without a concurrency error.
        cb.ConflictOption = ConflictOption.OverwriteChanges
        ' True makes the builder name parameters after the source columns.
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim r As New IdRetriever()
        r.Conn = DirectCast(conn, OleDbConnection)
        ' Every RowUpdated event from this adapter goes to an IdRetriever that holds the same
        ' connection, so that connection has to stay valid for as long as the adapter updates
        ' rows.
        AddHandler da.RowUpdated, AddressOf r.OnRowUpdated
        da.UpdateCommand = cb.GetUpdateCommand()
        da.DeleteCommand = cb.GetDeleteCommand()
        ' Same table mapping as in GetDataAdapter, with dsTable as the DataSet table name.
        da.TableMappings.Add("Table", dsTable)
        Return da
    End Function

        Public Property ConnectionType() As String Implements IDatabase.ConnectionType
            Get
                ' Always reports "ACCDB", whatever value is assigned.
                Return "ACCDB"
            End Get
            Set(value As String)
            End Set
        End Property
    ''' <summary>
    ''' Returns the file size in megabytes rounded to two decimals, for example 3,670,016 bytes /
    ''' 1024 / 1024 = 3.5, giving "3.5 MB"; a missing file or any error returns "".
    ''' </summary>
    Public Function GetDBSize() As String Implements IDatabase.GetDBSize
        Dim DBsize As String = ""

        Try
            If File.Exists(_XmlDB.DatabaseLocation) Then
                Dim fi As New System.IO.FileInfo(_XmlDB.DatabaseLocation)
                DBsize = Math.Round(fi.Length / 1024.0 / 1024.0, 2) & " MB"
            End If
        Catch ex As Exception

        End Try

        Return DBsize

    End Function

#End Region

#Region " Database Schema "
    ''' <summary>
    ''' Adds an index unless one with the same name already exists, compared without regard to case;
    ''' an existing index is left alone even if its columns differ from colName.
    ''' </summary>
    Public Sub AddIndex(indexName As String, colName As String, tbl As String, primaryKey As Boolean) Implements IDatabase.AddIndex
        Dim db As DAO.Database = Nothing
        Dim idx As DAO.Index
        Dim ws As DAO.Workspace = Nothing

        Try
            ' Workspaces(0) is the engine's default workspace; the database opened below is closed
            ' in Finally even when a step throws.
            ws = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
            db = ws.OpenDatabase(_XmlDB.DatabaseLocation)

            Dim tableDef As DAO.TableDef = db.TableDefs(tbl)

            Dim Found As Boolean
            For Each idx In tableDef.Indexes
                If UCase(idx.Name) = UCase(indexName) Then
                    Found = True
                    Exit For
                End If
            Next

            If Found = False Then

                idx = DirectCast(tableDef, DAO._TableDef).CreateIndex(indexName)

                ' colName is a comma-separated list, so "LastName,FirstName" gives a two-field
                ' index in that order; spaces are not trimmed and become part of the field name.
                Dim sCols() As String = colName.Split(","c)
                Dim vCol As String
                For Each vCol In sCols
                    idx.Fields.Append(DirectCast(tableDef, DAO._TableDef).CreateField(vCol))
                Next

                If primaryKey Then idx.Primary = True

                ' Appending to the table's Indexes collection is what writes the index to the
                ' database; until then it exists only in memory.
                tableDef.Indexes.Append(idx)
            End If
        Catch ex As Exception
            Throw
        Finally
            If db IsNot Nothing Then db.Close()
            If ws IsNot Nothing Then ws.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the index whose name matches indexName without regard to case; when none matches,
    ''' nothing happens and no error is raised.
    ''' </summary>
    Public Sub DeleteIndex(indexName As String, tbl As String) Implements IDatabase.DeleteIndex
        Dim db As DAO.Database = Nothing
        Dim idx As DAO.Index
        Dim ws As DAO.Workspace = Nothing

        Try
            ws = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
            db = ws.OpenDatabase(_XmlDB.DatabaseLocation)

            Dim tableDef As DAO.TableDef = db.TableDefs(tbl)
            For Each idx In tableDef.Indexes
                If UCase(idx.Name) = UCase(indexName) Then
                    ' Exit For right after the delete stops the loop before it moves on through
                    ' the collection it has just changed.
                    tableDef.Indexes.Delete(idx.Name)
                    Exit For
                End If
            Next

        Catch ex As Exception
            Throw
        Finally
            If db IsNot Nothing Then db.Close()
            If ws IsNot Nothing Then ws.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shared, so a new file can be created before any AccessDB exists; uses the same locale string
    ''' as the instance CreateDatabase and closes the new database at once.
    ''' </summary>
    Public Shared Sub CreateDatabase(dbPath As String)
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        ws.CreateDatabase(dbPath, _
                          ";LANGID=0x0409;CP=1252;COUNTRY=0").Close()
        ws.Close()
    End Sub
    Public Sub CreateRelation(Name As String, ParentTable As String, ChildTable As String, ParentField As String, ChildField As String) Implements IDatabase.CreateRelation
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        ' The second argument opens the database for exclusive use, so this fails while any other
        ' connection holds the file.
        Dim db As DAO.Database = ws.OpenDatabase(_XmlDB.DatabaseLocation, True)

        Try

            Dim r As DAO.Relation
            Dim f As DAO.Field

            ' The relation is created only when looking up Name throws; when the lookup succeeds,
            ' bNotFound is True and nothing is changed.
            Dim bNotFound As Boolean
            Try
                Dim r2 = db.Relations(Name)
                bNotFound = True
            Catch ex As Exception
                bNotFound = False
            End Try

            If bNotFound = False Then
                r = db.CreateRelation(Name, ParentTable, ChildTable)

                ' Builds a one-field relation: the field is named after the parent column and
                ' ForeignName links it to the child column.
                f = DirectCast(r, DAO._Relation).CreateField(ParentField)
                f.ForeignName = ChildField


                r.Fields.Append(f)
                db.Relations.Append(r)
            End If

        Catch ex As Exception

            ' On failure, tries to remove a relation named Name, ignoring any error from that,
            ' then rethrows the original exception.
            Try
                db.Relations.Delete(Name)
            Catch ex2 As Exception

            End Try
            Throw

        Finally
            db.Close()
            ws.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Uses the configured database path; see CreateTable(dbPath, tblName) for the table layout.
    ''' </summary>
    Public Sub CreateTable(tblName As String) Implements IDatabase.CreateTable


        CreateTable(_XmlDB.DatabaseLocation, tblName)
    End Sub
    Public Sub CreateTableWithGuidPrimaryKey(tblName As String, Optional primaryKeyName As String = "Id")

    End Sub
    ''' <summary>
    ''' Creates a table keyed by a required 50-character text ID, then adds ModifiedOn and
    ''' ModifiedBy; if the table already exists, only the two audit fields are added where they are
    ''' missing.
    ''' </summary>
    Public Sub CreateNewTable(tblName As String)

        Dim dbpath = _XmlDB.DatabaseLocation

        Try
            Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)

            Dim db As DAO.Database = ws.OpenDatabase(dbpath, True)
            Try
                Dim t As DAO.TableDef = Nothing
                Dim f As DAO.Field
                Dim i As DAO.Index

                Try
                    ' A table that does not exist makes the lookup throw, which is caught so that
                    ' t stays Nothing and marks the table as absent.
                    t = db.TableDefs(tblName)
                Catch ex As Exception
                End Try

                If t Is Nothing Then
                    t = db.CreateTableDef(tblName)

                    f = DirectCast(t, DAO._TableDef).CreateField("ID", DAO.DataTypeEnum.dbText, 50)
                    f.Required = True 'prevent Nulls to allow CStr(rs.Fields(0).Value)
                    t.Fields.Append(f)

                    'create index on it to allow it to be PK
                    i = DirectCast(t, DAO._TableDef).CreateIndex("PrimaryKey")
                    ' An index field is created by name and points at the ID column already
                    ' appended; Primary makes this index the table's key.
                    i.Fields.Append(DirectCast(t, DAO._TableDef).CreateField("ID"))
                    i.Primary = True
                    t.Indexes.Append(i)
                    db.TableDefs.Append(t)

                End If

            Catch ex As Exception
                MsgBox(ex.Message + vbCrLf + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
                Throw
            Finally
                db.Close()
                ws.Close()
            End Try
            ' Runs only after the Finally above has closed db and ws, because AddField opens the
            ' file exclusively on its own and would fail while this handle was still open.
            AddField("ModifiedOn", tblName, ColType.Date, False, 0, False, False, False)
            AddField("ModifiedBy", tblName, ColType.Text, False, 50, False, False, False)

        Catch ex As Exception
            ' Any failure, including one already shown and rethrown above, is reported here and
            ' rethrown to the caller.
            MsgBox("Database needs to be opened Exclusively ", MsgBoxStyle.OkOnly, "DB Error ")
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as CreateNewTable, but with the given file and a Long ID that is not required and
    ''' has the attribute bits &amp;H10 set.
    ''' </summary>
    Public Sub CreateTable(dbPath As String, tblName As String)

        Try

            Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)


            Dim db As DAO.Database = ws.OpenDatabase(dbPath, True)

            Try
                Dim t As DAO.TableDef = Nothing
                Dim f As DAO.Field
                Dim i As DAO.Index

                Try
                    t = db.TableDefs(tblName)
                Catch ex As Exception

                End Try

                If t Is Nothing Then
                    t = db.CreateTableDef(tblName)

                    f = DirectCast(t, DAO._TableDef).CreateField("ID", DAO.DataTypeEnum.dbLong)
                    f.Required = False
                    f.Attributes = &H10
                    t.Fields.Append(f)

                    'create index on it to allow it to be PK
                    i = DirectCast(t, DAO._TableDef).CreateIndex("PrimaryKey")
                    i.Fields.Append(DirectCast(t, DAO._TableDef).CreateField("ID"))
                    i.Primary = True
                    t.Indexes.Append(i)
                    db.TableDefs.Append(t)

                End If

            Catch ex As Exception
                MsgBox(ex.Message + vbCrLf + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
                Throw
            Finally
                db.Close()
                ws.Close()
            End Try
            ' Called after this method's own handle is closed, for the same exclusive-open reason
            ' as in CreateNewTable; AddField leaves a field alone if it already exists, so calling
            ' this again is harmless.
            AddField(dbPath, "ModifiedOn", tblName, ColType.Date, False, 0, False, False, False)
            AddField(dbPath, "ModifiedBy", tblName, ColType.Text, False, 50, False, False, False)

        Catch ex As Exception
            ' Any failure, including one already shown and rethrown above, is reported here and
            ' rethrown to the caller.
            MsgBox("Database needs to be opened Exclusively ", MsgBoxStyle.OkOnly, "DB Error ")
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Uses the configured database path with the full set of options.
    ''' </summary>
    Public Sub AddField(colName As String, tblName As String, vcolType As ColType, isFixed As Boolean, size As Integer, Required As Boolean, Indexed As Boolean, IsUnique As Boolean) Implements IDatabase.AddField
        AddField(_XmlDB.DatabaseLocation, colName, tblName, vcolType, isFixed, size, Required, Indexed, IsUnique)
    End Sub

    ''' <summary>
    ''' Shorthand for a plain field: not fixed, not required, not indexed, not unique.
    ''' </summary>
    Public Sub AddField(colName As String, tblName As String, vcolType As ColType, size As Integer) Implements IDatabase.AddField
        AddField(_XmlDB.DatabaseLocation, colName, tblName, vcolType, False, size, False, False, False)
    End Sub

    Public Sub DeleteField(colName As String, tblName As String) Implements IDatabase.DeleteField
        DeleteField(_XmlDB.DatabaseLocation, colName, tblName)
    End Sub

    ''' <summary>
    ''' Returns the DAO Size of the field, or 0 when the table or field cannot be found, because
    ''' lookup errors are caught.
    ''' </summary>
    Public Function GetFieldSize(colName As String, tblName As String) As Integer
        Dim NewSize As Integer = 0
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        Dim db As DAO.Database = ws.OpenDatabase(_XmlDB.DatabaseLocation, True)


        Dim t As DAO.TableDef = Nothing
        Try
            t = db.TableDefs(tblName)
        Catch ex As Exception

        End Try

        If t IsNot Nothing Then

            Dim f As DAO.Field = Nothing
            Try
                f = t.Fields(colName)
                If f IsNot Nothing Then
                    NewSize = f.Size
                Else
                    NewSize = 0
                End If

            Catch ex As Exception

            End Try
        End If
        db.Close()
        ws.Close()
        Return NewSize
    End Function


    ''' <summary>
    ''' Adds a field only if tblName has no field named colName; an existing field keeps its type,
    ''' size and settings, whatever is passed.
    ''' </summary>
    Public Sub AddField(dbPath As String, colName As String, tblName As String, vcolType As ColType,
                        isFixed As Boolean, size As Integer, Required As Boolean, Indexed As Boolean, IsUnique As Boolean)
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        Dim db As DAO.Database = ws.OpenDatabase(dbPath, True)
        Try

        Dim colType As DAO.DataTypeEnum
        ' Maps this program's ColType to the DAO type; any ColType without a case here leaves
        ' colType at its default value.
        Select Case vcolType
            Case EVNEFEN.ColType.Text : colType = DAO.DataTypeEnum.dbText
            Case EVNEFEN.ColType.Currency : colType = DAO.DataTypeEnum.dbCurrency


            Case EVNEFEN.ColType.Date : colType = DAO.DataTypeEnum.dbDate


            Case EVNEFEN.ColType.GUID : colType = DAO.DataTypeEnum.dbGUID


            Case EVNEFEN.ColType.Integer : colType = DAO.DataTypeEnum.dbInteger


            Case EVNEFEN.ColType.Long : colType = DAO.DataTypeEnum.dbLong
            Case EVNEFEN.ColType.Memo : colType = DAO.DataTypeEnum.dbMemo


            ' Boolean fields are always made required, overriding the Required argument.
            Case EVNEFEN.ColType.Boolean : colType = DAO.DataTypeEnum.dbBoolean : Required = True
        End Select

        Dim t As DAO.TableDef = Nothing

        Try
            t = db.TableDefs(tblName)
        Catch ex As Exception

        End Try

        If t Is Nothing Then
            ' A missing table is an error here, not a no-op; it is thrown inside the outer Try, so
            ' the Finally still closes db and ws.
            Throw New Exception("Table Not Found")
        End If

        Dim f As DAO.Field = Nothing
        Try
            f = t.Fields(colName)
        Catch ex As Exception

        End Try

        If f Is Nothing Then
            With t
                f = DirectCast(t, DAO._TableDef).CreateField(colName, colType)
                If isFixed Then
                    f.Attributes = &H1    '(dbFixedField)

                End If



                f.Required = Required
                If colType = DAO.DataTypeEnum.dbText OrElse colType = DAO.DataTypeEnum.dbMemo Then
                    ' Text and memo fields accept empty strings, so "" can be stored where the
                    ' field is required.
                    f.AllowZeroLength = True
                ElseIf colType = DAO.DataTypeEnum.dbGUID Then
                    ' A GUID field gets a required setting and a generated default only when
                    ' IsUnique is set; otherwise it keeps the Required argument and has no
                    ' default.
                    If IsUnique Then
                        f.Required = True
                        f.DefaultValue = "GenGUID()"
                    End If
                ElseIf colType = DAO.DataTypeEnum.dbBoolean Then
                    ' Defaulting to False lets a required Boolean field accept inserts that omit
                    ' it.
                    f.Required = True
                    f.DefaultValue = "False"

                End If

                ' A size of 0 or less leaves the DAO default size for the type.
                If size > 0 Then
                    f.Size = size
                End If
                .Fields.Append(f)

                If Indexed Then
                    'create index on it 
                    Dim i As DAO.Index
                    ' The index is given the column's own name, which is how DeleteField finds it
                    ' later; IsUnique has an effect on uniqueness only through this index.
                    i = DirectCast(t, DAO._TableDef).CreateIndex(colName)
                    i.Fields.Append(DirectCast(t, DAO._TableDef).CreateField(colName))
                    i.Unique = IsUnique

                    t.Indexes.Append(i)
                End If
            End With
        End If
        Finally
        db.Close()
        ws.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops the index named after a column, which is how AddField names indexes, then the column.
    ''' A missing column is a no-op, and a failed field delete is rethrown.
    ''' </summary>
    Public Sub DeleteField(dbPath As String, colName As String, tblName As String)
        ' Opens the file exclusively, like AddField, so no other connection may be open on it.
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        Dim db As DAO.Database = ws.OpenDatabase(dbPath, True)
        Try


        Dim t As DAO.TableDef = Nothing
        Try
            t = db.TableDefs(tblName)
        Catch ex As Exception

        End Try

        If t Is Nothing Then
            Throw New Exception("Table Not Found")
        End If

        Dim f As DAO.Field = Nothing
        Try
            f = t.Fields(colName)
        Catch ex As Exception

        End Try

        If f IsNot Nothing Then

            Dim i As DAO.Index = Nothing
            Try
                ' Only an index named exactly after the column is found here; an index under
                ' another name that still covers the column is not removed by this method.
                i = t.Indexes(colName)
            Catch ex As Exception

            End Try
            If i IsNot Nothing Then
                t.Indexes.Delete(i.Name)
            End If
            Try

                t.Fields.Delete(colName)

            Catch ex As Exception
                Throw
            End Try

        End If
        Finally
        db.Close()
        ws.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks for the table first; TablesExists opens and closes its own exclusive handle before
    ''' the handle below is opened, so the two never overlap.
    ''' </summary>
    Public Sub DeleteTable(tblName As String)

        If Me.TablesExists(tblName) Then

            Try
                Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
                Dim db As DAO.Database = ws.OpenDatabase(_XmlDB.DatabaseLocation, True)

                Try

                    ' The inner catch shows the DAO error and rethrows; the outer catch then shows
                    ' the exclusive-access message and rethrows to the caller.
                    db.TableDefs.Delete(tblName)

                Catch ex As Exception
                    MsgBox(ex.Message + vbCrLf + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
                    Throw
                Finally
                    db.Close()
                    ws.Close()
                End Try
            Catch ex As Exception
                MsgBox("Database needs to be opened Exclusively ", MsgBoxStyle.OkOnly, "DB Error ")
                Throw
            End Try
        End If

    End Sub

#End Region

#Region "Db Functions"

    ''' <summary>
    ''' Opens a private connection, runs qry and returns the number of rows affected; the connection
    ''' is closed in Finally on success or error.
    ''' </summary>
    Public Function ExecuteNonQuery(qry As String) As Integer _
        Implements IDatabase.ExecuteNonQuery
        Dim conn As New OleDbConnection()
        Dim RowsNum As Integer = 0
        conn.ConnectionString = ConnectionString

        Try

            conn.Open()

            Dim cmd As New OleDbCommand(qry, conn)

            RowsNum = cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw
        Finally

            conn.Close()

        End Try

        Return RowsNum

    End Function

    ''' <summary>
    ''' With a caller connection, that connection must already be open and is left open; with
    ''' Nothing, a local connection is opened here and closed after the command runs.
    ''' </summary>
    Public Function ExecuteNonQuery(cmd As IDbCommand, conn As IDbConnection) As Integer Implements IDatabase.ExecuteNonQuery
        Dim local = False
        If conn Is Nothing Then
            conn = New OleDbConnection()
            conn.ConnectionString = ConnectionString
            conn.Open()
            local = True
        End If
        Dim RowsNum As Integer = 0
        ' Assigning the connection replaces any connection the command already had.
        cmd.Connection = conn
        Try
            RowsNum = cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            If local Then
                conn.Close()
            End If
        End Try
        Return RowsNum
    End Function

    ''' <summary>
    ''' With a local connection, CloseConnection makes closing the returned reader close that
    ''' connection too, so the caller must close the reader; a caller's connection is left open.
    ''' </summary>
    Public Function ExecuteQuery(cmd As IDbCommand, conn As IDbConnection) As IDataReader Implements IDatabase.ExecuteQuery
        Dim local = False
        If conn Is Nothing Then
            conn = New OleDbConnection()
            conn.ConnectionString = ConnectionString
            conn.Open()
            local = True
        End If
        cmd.Connection = conn
        Try
            Return cmd.ExecuteReader(If(local, CommandBehavior.CloseConnection, CommandBehavior.Default))
        Catch ex As Exception
            ' If ExecuteReader fails, no reader owns the local connection, so it is closed here
            ' before rethrowing.
            If local Then
                conn.Close()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same connection rules as the IDbCommand overload; a caller's connection must be an
    ''' OleDbConnection because of the cast.
    ''' </summary>
    Public Function ExecuteQuery(str As String, conn As IDbConnection) As IDataReader Implements IDatabase.ExecuteQuery
        Dim local = False
        If conn Is Nothing Then
            conn = New OleDbConnection()
            conn.ConnectionString = ConnectionString
            conn.Open()
            local = True
        End If
        Dim cmd As New OleDbCommand(str, DirectCast(conn, OleDbConnection))
        Try
            Return cmd.ExecuteReader(If(local, CommandBehavior.CloseConnection, CommandBehavior.Default))
        Catch ex As Exception
            If local Then
                conn.Close()
            End If
            Throw
        End Try
    End Function

    Public Function GetParamName(name As String) As String Implements IDatabase.GetParamName
        Return "?"
    End Function

    ''' <summary>
    ''' Returns the literals True and False for use inside Access SQL text.
    ''' </summary>
    Public Function GetBool(val As Boolean) As String Implements IDatabase.GetBool
        If val Then
            Return "True"
        Else
            Return "False"
        End If

    End Function

    ''' <summary>
    ''' Builds the part of an Access SQL condition for a GUID. For "=" a value gives " = {guid
    ''' {value}}" and Nothing or DBNull gives " is null"; for "&lt;&gt;" they give " &lt;&gt; {guid
    ''' {value}}" and " is not null". Any other operator returns the bare literal for a value, and
    ''' "" for Nothing or DBNull.
    ''' </summary>
    Public Function GUIDToQry(guid As Object, opr As String) As String Implements IDatabase.GUIDToQry
        If guid Is Nothing Then
            If Trim(opr) = "=" Then
                Return " is null"
            ElseIf Trim(opr) = "<>" Then
                Return " is not null"
            Else
                Return ""
            End If
        ElseIf Not IsDBNull(guid) Then
            If Trim(opr) = "=" Then
                ' guid.ToString() is placed between the braces as it is, so it must have the GUID
                ' text form without braces of its own.
                Return " = {guid {" & guid.ToString() & "}}"
            ElseIf Trim(opr) = "<>" Then
                Return " <> {guid {" & guid.ToString() & "}}"
            Else
                Return "{guid {" & guid.ToString() & "}}"
            End If
        Else
            If Trim(opr) = "=" Then
                Return " is null"
            ElseIf Trim(opr) = "<>" Then
                Return " is not null"
            Else
                Return ""
            End If
        End If
    End Function

    Public Function GetConnectionString() As String Implements IDatabase.GetConnectionString
        Return ConnectionString
    End Function

    ''' <summary>
    ''' Creates the file at the configured location; the DAO call fails if a file is already there.
    ''' </summary>
    Public Sub CreateDatabase() Implements IDatabase.CreateDatabase
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        ws.CreateDatabase(_XmlDB.DatabaseLocation, _
                          ";LANGID=0x0409;CP=1252;COUNTRY=0").Close()
        ws.Close()
    End Sub
    Public Function SqlFormatDateMMdd([field] As String) As String Implements IDatabase.SqlFormatDateMMdd
        ' Wraps field in the Access Format function; 'mm' in Access date formats is the month, so
        ' the result is a four-digit month-and-day string.
        Return ("format(" & [field] & ",'mmdd')")
    End Function

    Public Function SqlFormatDateyyyyMMdd([field] As String) As String Implements IDatabase.SqlFormatDateyyyyMMdd
        ' Eight-digit year, month and day text, which sorts as text in date order.
        Return ("format(" & [field] & ",'yyyymmdd')")
    End Function

    ''' <summary>
    ''' Uses the configured database path.
    ''' </summary>
    Public Function TablesExists(tblName As String) As Boolean Implements IDatabase.TablesExists
        Return TableExists(_XmlDB.DatabaseLocation, tblName)
    End Function

    Public Function TableExists(dbPath As String, tblName As String) As Boolean
        Dim ws As DAO.Workspace = DirectCast(Microsoft.VisualBasic.Interaction.CreateObject(EngineName, ""), DAO.DBEngine).Workspaces(0)
        ' Opens the file exclusively, so this check fails with an exception while another
        ' connection is open instead of returning False.
        Dim db As DAO.Database = ws.OpenDatabase(dbPath, True)


        Dim t As DAO.TableDef = Nothing
        Try
            t = db.TableDefs(tblName)
        Catch ex As Exception

        End Try

        ' Both handles are closed before the result is returned, so a caller may open the file
        ' exclusively right after this returns.
        db.Close()
        ws.Close()

        If t Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region


End Class
