Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Reflection

''' <summary>
''' The shared parts of the program's typed DataSets (dsReports, dsPaymentsReport, ...). Each DataSet
''' file declares its tables with the columns its callers read and write, its typed rows and
''' accessors, and its TableAdapters with their queries, on top of these classes.
''' </summary>
Public MustInherit Class TypedDataSetBase
    Inherits DataSet

    Protected Sub New(name As String, ParamArray dataTables() As DataTable)
        MyBase.New(name)
        Tables.AddRange(dataTables)
    End Sub

    ''' <summary>A relation without constraints, as the designer makes them, so child rows may point
    ''' at parents that are not loaded.</summary>
    Protected Sub Relate(name As String, parentTable As String, parentColumn As String, childTable As String, childColumn As String)
        Relations.Add(New DataRelation(name, Tables(parentTable).Columns(parentColumn), Tables(childTable).Columns(childColumn), False))
    End Sub
End Class

''' <summary>
''' A typed table: its columns come from a list "Name:Type, ..." (Type String when left out; one of
''' String, Integer, Long, Short, Decimal, Double, Date, Boolean, Bytes, Guid, Object). A leading *
''' marks the key: auto-numbered -1, -2, ... until the database gives the real number.
''' </summary>
Public MustInherit Class TypedDataTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    Protected Sub New(name As String, columns As String)
        MyBase.New()
        TableName = name
        For Each spec As String In columns.Split(","c)
            If spec.Trim() = "" Then Continue For
            Dim parts() As String = spec.Trim().Split(":"c)
            Dim col As DataColumn = Me.Columns.Add(parts(0).TrimStart("*"c), ColumnType(If(parts.Length > 1, parts(1), "String")))
            If parts(0).StartsWith("*") Then
                col.AutoIncrement = True
                col.AutoIncrementSeed = -1
                col.AutoIncrementStep = -1
                PrimaryKey = New DataColumn() {col}
            End If
        Next
    End Sub

    Private Shared Function ColumnType(name As String) As Type
        Select Case name.Trim()
            Case "Integer" : Return GetType(Integer)
            Case "Long" : Return GetType(Long)
            Case "Short" : Return GetType(Short)
            Case "Decimal" : Return GetType(Decimal)
            Case "Double" : Return GetType(Double)
            Case "Date" : Return GetType(Date)
            Case "Boolean" : Return GetType(Boolean)
            Case "Bytes" : Return GetType(Byte())
            Case "Guid" : Return GetType(Guid)
            Case "Object" : Return GetType(Object)
            Case Else : Return GetType(String)
        End Select
    End Function

    Default Public ReadOnly Property Item(index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
    End Function

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return CType(Activator.CreateInstance(Me.GetType()), DataTable)
    End Function
End Class

''' <summary>A typed row: a typed read of a null column throws StrongTypingException, as the designer's rows do.</summary>
Public MustInherit Class TypedDataRow
    Inherits DataRow

    Protected Friend Sub New(rb As DataRowBuilder)
        MyBase.New(rb)
    End Sub

    Protected Function GetValue(Of T)(column As String) As T
        Dim value As Object = Me(column)
        If IsDBNull(value) Then
            Throw New StrongTypingException("The value for column '" & column & "' in table '" & Table.TableName & "' is DBNull.", Nothing)
        End If
        Return CType(value, T)
    End Function
End Class

''' <summary>
''' A TableAdapter on the program's database (gblConnectionString): its queries take positional ?
''' parameters.
''' </summary>
<DesignerCategory("code")>
Public MustInherit Class TypedTableAdapter
    Inherits Component

    Private _connection As OleDbConnection

    Public Property ClearBeforeFill As Boolean = True

    Friend Property Connection As OleDbConnection
        Get
            If _connection Is Nothing Then _connection = New OleDbConnection(gblConnectionString)
            Return _connection
        End Get
        Set(value As OleDbConnection)
            _connection = value
        End Set
    End Property

    ''' <summary>A parameter with a value.</summary>
    Protected Shared Function Par(type As OleDbType, value As Object) As OleDbParameter
        Return New OleDbParameter With {.OleDbType = type, .Value = If(value Is Nothing, DBNull.Value, value)}
    End Function

    ''' <summary>A parameter that takes its value from a row's column (Update).</summary>
    Protected Shared Function Src(column As String, type As OleDbType, Optional version As DataRowVersion = DataRowVersion.Current) As OleDbParameter
        Return New OleDbParameter With {.OleDbType = type, .SourceColumn = column, .SourceVersion = version}
    End Function

    Protected Function Command(sql As String, ParamArray parameters() As OleDbParameter) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, Connection)
        For Each p As OleDbParameter In parameters
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    Protected Function FillTable(table As DataTable, sql As String, ParamArray parameters() As OleDbParameter) As Integer
        If ClearBeforeFill Then table.Clear()
        Using da As New OleDbDataAdapter(Command(sql, parameters))
            Return da.Fill(table)
        End Using
    End Function

    Protected Function GetTable(Of T As {DataTable, New})(sql As String, ParamArray parameters() As OleDbParameter) As T
        Dim table As New T()
        Using da As New OleDbDataAdapter(Command(sql, parameters))
            da.Fill(table)
        End Using
        Return table
    End Function

    Protected Function Execute(sql As String, ParamArray parameters() As OleDbParameter) As Integer
        Dim cmd As OleDbCommand = Command(sql, parameters)
        Dim opened As Boolean = Connection.State = ConnectionState.Closed
        If opened Then Connection.Open()
        Try
            Return cmd.ExecuteNonQuery()
        Finally
            If opened Then Connection.Close()
        End Try
    End Function

    ''' <summary>Writes the table's added, changed and deleted rows with the given commands.</summary>
    Protected Function UpdateTable(table As DataTable, insert As OleDbCommand, update As OleDbCommand, delete As OleDbCommand) As Integer
        Using da As New OleDbDataAdapter()
            da.InsertCommand = insert
            da.UpdateCommand = update
            da.DeleteCommand = delete
            Return da.Update(table)
        End Using
    End Function
End Class
