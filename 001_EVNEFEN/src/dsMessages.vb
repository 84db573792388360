Imports System.Data.OleDb

''' <summary>Typed DataSet of the messages the maker posts to centres.</summary>
Partial Public Class dsMessages
    Inherits TypedDataSetBase

    Public Sub New()
        ' Passes the single messages table to the base constructor. KMMessages below finds it
        ' again by that name.
        MyBase.New("dsMessages", New KMMessagesDataTable)
    End Sub

    Public ReadOnly Property KMMessages As KMMessagesDataTable
        Get
            Return CType(Tables("KMMessages"), KMMessagesDataTable)
        End Get
    End Property

    Public Class KMMessagesDataTable
        Inherits TypedDataTable(Of KMMessagesRow)
        Public Sub New()
            ' ID is only ever used as the key in the adapter's WHERE clauses and is never written
            ' by the INSERT, so its value comes from the database. The other columns are text
            ' except DatePosted and ExpiryDate as Date and HasBeenViewed as Boolean.
            MyBase.New("KMMessages", "*ID:Integer, MessageID, DatePosted:Date, Category, Subject, Message, GroupCode, ExpiryDate:Date, PCFrom, PCTo, HasBeenViewed:Boolean")
        End Sub
        ''' <summary>
        ''' Casts the row NewRow builds to KMMessagesRow; the cast throws if the built row is of
        ''' another type.
        ''' </summary>
        Public Function NewKMMessagesRow() As KMMessagesRow
            Return CType(NewRow(), KMMessagesRow)
        End Function
        ''' <summary>
        ''' New messages go in through here. The row should come from NewKMMessagesRow on this
        ''' table, and Rows.Add rejects a row already in a table.
        ''' </summary>
        Public Sub AddKMMessagesRow(row As KMMessagesRow)
            Rows.Add(row)
        End Sub
    End Class

    Public Class KMMessagesRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' The typed properties cover the five columns the adapter writes back. ExpiryDate, PCFrom,
        ''' PCTo, HasBeenViewed and GroupCode are read by column name.
        ''' </summary>
        Public Property MessageID As String
            Get
                Return GetValue(Of String)("MessageID")
            End Get
            Set(value As String)
                Me("MessageID") = value
            End Set
        End Property
        Public Property DatePosted As Date
            Get
                Return GetValue(Of Date)("DatePosted")
            End Get
            Set(value As Date)
                Me("DatePosted") = value
            End Set
        End Property
        Public Property Category As String
            Get
                Return GetValue(Of String)("Category")
            End Get
            Set(value As String)
                Me("Category") = value
            End Set
        End Property
        Public Property Subject As String
            Get
                Return GetValue(Of String)("Subject")
            End Get
            Set(value As String)
                Me("Subject") = value
            End Set
        End Property
        Public Property Message As String
            Get
                Return GetValue(Of String)("Message")
            End Get
            Set(value As String)
                Me("Message") = value
            End Set
        End Property
    End Class
End Class

Namespace dsMessagesTableAdapters

    ''' <summary>
    ''' Reads the messages table into KMMessagesDataTable and writes the row changes back with
    ''' positional OLE DB commands.
    ''' </summary>
    Public Class KMMessagesTableAdapter
        Inherits TypedTableAdapter

        ''' <summary>
        ''' Newest messages come first. GroupCode is not selected, so that column stays empty after
        ''' a fill.
        ''' </summary>
        Public Function Fill(dataTable As dsMessages.KMMessagesDataTable) As Integer
            Return FillTable(dataTable, "SELECT ID, MessageID, DatePosted, Category, Subject, Message, ExpiryDate, PCFrom, PCTo, HasBeenViewed FROM KMMessages ORDER BY DatePosted DESC")
        End Function

        ''' <summary>
        ''' Builds the insert, update and delete commands for the table's changed rows. In each one,
        ''' the Src list must follow the order of the ? placeholders, because OLE DB binds them by
        ''' position, not by name.
        ''' </summary>
        Public Function Update(dataTable As dsMessages.KMMessagesDataTable) As Integer
            ' The INSERT and UPDATE write only MessageID, DatePosted, Category, Subject and
            ' Message, so changes to the other columns are never saved. The UPDATE and DELETE
            ' match on the Original ID. A deleted row's values are readable only in that version,
            ' and an edited ID still finds the database row it was loaded from.
            Return UpdateTable(dataTable,
                Command("INSERT INTO KMMessages (MessageID, DatePosted, Category, Subject, Message) VALUES (?, ?, ?, ?, ?)",
                        Src("MessageID", OleDbType.VarWChar), Src("DatePosted", OleDbType.Date), Src("Category", OleDbType.VarWChar), Src("Subject", OleDbType.VarWChar), Src("Message", OleDbType.VarWChar)),
                Command("UPDATE KMMessages SET MessageID = ?, DatePosted = ?, Category = ?, Subject = ?, Message = ? WHERE ID = ?",
                        Src("MessageID", OleDbType.VarWChar), Src("DatePosted", OleDbType.Date), Src("Category", OleDbType.VarWChar), Src("Subject", OleDbType.VarWChar), Src("Message", OleDbType.VarWChar), Src("ID", OleDbType.Integer, DataRowVersion.Original)),
                Command("DELETE FROM KMMessages WHERE ID = ?", Src("ID", OleDbType.Integer, DataRowVersion.Original)))
        End Function
    End Class
End Namespace
