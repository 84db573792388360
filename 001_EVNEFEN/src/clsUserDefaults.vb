' Caches one UserDefaults row of seven option strings for a screen, keyed by UserCurrentLocation.
' The constructor reads that row, or inserts a new one when none exists, and copies its options
' into private fields. The properties get and set those fields without touching the database.
' Changes are saved only when UpdateDefault is called, which writes all seven fields back to every
' row with the same location. The expected order is to construct the object, edit the properties,
' then call UpdateDefault.
Imports System.Data.OleDb
Public Class clsUserDefaults
    Private myDataTable As DataTable
    ''' <summary>
    ''' All fields start as empty strings, so a newly inserted screen exposes seven empty options.
    ''' </summary>
    Private _UserCurrentLocation As String = ""
    Private _UserOption1 As String = ""
    Private _UserOption2 As String = ""
    Private _UserOption3 As String = ""
    Private _UserOption4 As String = ""
    Private _UserOption5 As String = ""
    Private _UserOption6 As String = ""
    Private _UserOption7 As String = ""


    Public Sub New(ByVal CurrentUserScreen As String)

        myDataTable = New DataTable
        ' The screen name is embedded with its single quotes doubled, so O'Neil becomes O''Neil in
        ' the query text.
        myDataTable = gblDBConnector.GetDataTable("Select * From UserDefaults Where UserCurrentLocation = '" & Replace(CurrentUserScreen, "'", "''") & "'")
        If myDataTable.Rows.Count = 0 Then
            ' InsertDefault reports failure only through its Boolean result. Either way the
            ' location is set to the name passed in, so a later UpdateDefault targets that name.
            InsertDefault(CurrentUserScreen)
            _UserCurrentLocation = CurrentUserScreen
        Else
            ' If several rows share the location, only the first is read, and each option column
            ' passes through dbNullCheck before being stored.
            _UserCurrentLocation = myDataTable.Rows(0).Item("UserCurrentLocation").ToString
            _UserOption1 = dbNullCheck(myDataTable.Rows(0).Item("UserOption1"))
            _UserOption2 = dbNullCheck(myDataTable.Rows(0).Item("UserOption2"))
            _UserOption3 = dbNullCheck(myDataTable.Rows(0).Item("UserOption3"))
            _UserOption4 = dbNullCheck(myDataTable.Rows(0).Item("UserOption4"))
            _UserOption5 = dbNullCheck(myDataTable.Rows(0).Item("UserOption5"))
            _UserOption6 = dbNullCheck(myDataTable.Rows(0).Item("UserOption6"))
            _UserOption7 = dbNullCheck(myDataTable.Rows(0).Item("UserOption7"))

        End If

    End Sub

    Public Property propUserOption1 As String
        Get
            Return (_UserOption1)
        End Get
        Set(value As String)
            _UserOption1 = value
        End Set
    End Property

    Public Property propUserOption2 As String
        Get
            Return (_UserOption2)
        End Get
        Set(value As String)
            _UserOption2 = value
        End Set
    End Property

    Public Property propUserOption3 As String
        Get
            Return (_UserOption3)
        End Get
        Set(value As String)
            _UserOption3 = value
        End Set
    End Property

    Public Property propUserOption4 As String
        Get
            Return (_UserOption4)
        End Get
        Set(value As String)
            _UserOption4 = value
        End Set
    End Property

    Public Property propUserOption5 As String
        Get
            Return (_UserOption5)
        End Get
        Set(value As String)
            _UserOption5 = value
        End Set
    End Property

    Public Property propUserOption6 As String
        Get
            Return (_UserOption6)
        End Get
        Set(value As String)
            _UserOption6 = value
        End Set
    End Property

    Public Property propUserOption7 As String
        Get
            Return (_UserOption7)
        End Get
        Set(value As String)
            _UserOption7 = value
        End Set
    End Property

    Function InsertDefault(ScreenName As String) As Boolean

        Dim myOleDbCommand As New OleDbCommand
        Dim myOleDbConnection As New OleDbConnection(gblConnectionString)
        Dim strSQL As String

        ' ModifiedOn is written into the SQL text from SqlDate(Now). The two ? markers are
        ' positional and are filled in order by the AddWithValue calls below.
        strSQL = "Insert into UserDefaults ( ModifiedOn, ModifiedBy, UserCurrentLocation) " & _
                 "Values (" & SqlDate(Now) & ", ?, ? )"

        Try

            myOleDbConnection.Open()
            myOleDbCommand.Connection = myOleDbConnection
            myOleDbCommand.CommandText = strSQL
            ' A login name or screen name of Nothing is stored as an empty string.
            myOleDbCommand.Parameters.AddWithValue("@ModifiedBy", If(clsCentreDetails.KMLoginFullName, ""))
            myOleDbCommand.Parameters.AddWithValue("@UserCurrentLocation", If(ScreenName, ""))
            myOleDbCommand.ExecuteNonQuery()
            InsertDefault = True


        Catch ex As Exception

            ' Any exception, whether from opening the connection or executing the insert, is
            ' swallowed and reported as False.
            InsertDefault = False

        Finally
            myOleDbCommand.Dispose()
            myOleDbConnection.Dispose()
        End Try

    End Function

    Function UpdateDefault() As Boolean

        Dim myOleDbCommand As New OleDbCommand
        Dim myOleDbConnection As New OleDbConnection(gblConnectionString)
        Dim strSQL As String

        ' There are nine positional markers: the seven options, then ModifiedBy, then the location
        ' in the Where clause. The AddWithValue calls must keep that order.
        strSQL = "Update UserDefaults Set " &
            "   UserOption1 = ? , " &
            "UserOption2 = ? , " &
            "UserOption3 = ? , " &
            "UserOption4 = ? , " &
            "UserOption5 = ? , " &
            "UserOption6 = ? , " &
            "UserOption7 = ? , " &
            "ModifiedOn = " & SqlDate(Now) & " , " &
            "ModifiedBy = ? " &
            "Where UserCurrentLocation = ? "

        ' Unlike InsertDefault, this has no Catch, so errors reach the caller after the Finally
        ' block disposes the command and connection.
        Try
        myOleDbConnection.Open()
        myOleDbCommand.Connection = myOleDbConnection
        myOleDbCommand.CommandText = strSQL
        With myOleDbCommand.Parameters
            .AddWithValue("@UserOption1", If(_UserOption1, ""))
            .AddWithValue("@UserOption2", If(_UserOption2, ""))
            .AddWithValue("@UserOption3", If(_UserOption3, ""))
            .AddWithValue("@UserOption4", If(_UserOption4, ""))
            .AddWithValue("@UserOption5", If(_UserOption5, ""))
            .AddWithValue("@UserOption6", If(_UserOption6, ""))
            .AddWithValue("@UserOption7", If(_UserOption7, ""))
            .AddWithValue("@ModifiedBy", If(clsCentreDetails.KMLoginFullName, ""))
            .AddWithValue("@UserCurrentLocation", If(_UserCurrentLocation, ""))
        End With
        myOleDbCommand.ExecuteNonQuery()
        ' True means only that the statement ran; it is also returned when no row had this
        ' location and nothing was updated.
        UpdateDefault = True
        Finally
        myOleDbCommand.Dispose()
        myOleDbConnection.Dispose()
        End Try

    End Function

End Class
