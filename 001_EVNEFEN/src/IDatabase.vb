' Abstracts a database provider behind one contract: connecting, running queries and commands,
' building adapters and parameters, creating and altering tables, fields, indexes and relations,
' and producing SQL text. Callers get connections, commands and parameters through this interface
' instead of constructing provider classes themselves, so the same calling code can run against
' any implementation.
Imports System.Data
Public Interface IDatabase
    Function Connect() As Boolean
    Property ConnectionType() As String
    Sub FillDataTable(ByVal dt As DataTable, ByVal sql As String)
    ''' <summary>
    ''' Readers returned here and by ExecuteQuery read from the connection passed in, so that
    ''' connection must stay open until the reader is closed.
    ''' </summary>
    Function GetDataReader(ByVal sql As String, ByVal conn As IDbConnection) As IDataReader
    Function GetDbConnection() As IDbConnection
    Function TablesExists(ByVal tblName As String) As Boolean
    Sub CreateTable(ByVal tblName As String)
    ''' <summary>
    ''' This is the full form of AddField. The shorter overload below takes only the name, table,
    ''' type and size.
    ''' </summary>
    Sub AddField(ByVal colName As String, ByVal tblName As String, ByVal colType As ColType, ByVal isFixed As Boolean, ByVal size As Integer, _
                 ByVal Required As Boolean, ByVal Indexed As Boolean, ByVal IsUnique As Boolean)
    Sub AddField(ByVal colName As String, ByVal tblName As String, ByVal vcolType As ColType, ByVal size As Integer)
    Sub AddIndex(ByVal indexName As String, ByVal colName As String, ByVal tbl As String, ByVal primaryKey As Boolean)
    Sub DeleteIndex(ByVal indexName As String, ByVal tbl As String)
    Sub DeleteField(ByVal colName As String, ByVal tblName As String)
    Function GetDBSize() As String
    Function ExecuteNonQuery(ByVal qry As String) As Integer
    ''' <summary>
    ''' The command overloads run a prepared IDbCommand, such as one built with GetCommand and
    ''' GetParameter, on a connection the caller supplies.
    ''' </summary>
    Function ExecuteNonQuery(ByVal cmd As IDbCommand, ByVal conn As IDbConnection) As Integer
    Function ExecuteQuery(ByVal qry As String, ByVal conn As IDbConnection) As IDataReader
    Function ExecuteQuery(ByVal cmd As IDbCommand, ByVal conn As IDbConnection) As IDataReader
    Sub CreateRelation(ByVal Name As String, ByVal ParentTable As String, ByVal ChildTable As String, ByVal ParentField As String, ByVal ChildField As String)
    Function GetDataAdapter(ByVal conn As IDbConnection, ByVal selectCommand As String, ByVal insertCommand As String, _
                                     ByVal updateCommand As String, ByVal deleteCommand As String, ByVal tableName As String) As IDataAdapter
    ''' <summary>
    ''' These helpers return SQL text that varies by implementation, so queries can embed parameter
    ''' names, Boolean values, GUID comparisons and date formats without hard-coding one dialect.
    ''' </summary>
    Function GetParamName(ByVal name As String) As String
    Function GetBool(ByVal val As Boolean) As String
    Function BuildDataAdapter(ByVal conn As IDbConnection, ByVal selectCommand As String, ByVal dsTable As String) As IDataAdapter
    Function GUIDToQry(ByVal guid As Object, ByVal opr As String) As String
    Function GetParameter(ByVal name As String, ByVal value As Object) As IDataParameter
    Function GetCommand() As IDbCommand
    Function GetConnectionString() As String
    Function GetSQLValue(ByVal sql As String) As Object
    Sub CreateDatabase()

    Function SqlFormatDateyyyyMMdd(ByVal field As String) As String
    Function SqlFormatDateMMdd(ByVal field As String) As String

End Interface
