' Runs SQL text or stored procedures through OLE DB, either only for their side effects or to copy
' chosen columns of every result row into a WinForms ComboBox or ListView. Each method follows the
' same path. It stores a new command in the Shared field oComm and opens a new connection from the
' given connection string. It then picks the command type, adds any parameters in positional order
' and executes. Reader methods keep the reader in the Shared field oRead and fill the control row
' by row. OleDbException errors are shown in a message box, and the method finally closes the
' connection through oComm.
Imports System.Data.OleDb
''' <summary>
''' All members are Public. The Shared ones are called as clsDAC.Name, while the others are instance
''' methods and need a clsDAC object, although every method works only on the Shared fields and its
''' own arguments.
''' </summary>
Public Class clsDAC
    Public Shared cComm As OleDb.OleDbCommand
    ''' <summary>
    ''' Every method assigns a fresh OleDbCommand here before anything else, and closes its
    ''' connection through this field at the end. After a call returns, the field still refers to
    ''' that call's command until the next call replaces it.
    ''' </summary>
    Public Shared oComm As OleDb.OleDbCommand
    Public Shared oConn As OleDb.OleDbConnection
    ''' <summary>
    ''' Set by each method that calls ExecuteReader, and read in that same method's While loop while
    ''' its connection is still open.
    ''' </summary>
    Public Shared oRead As OleDb.OleDbDataReader
    Public Shared oDr As OleDb.OleDbDataReader

    ''' <summary>
    ''' Executes ProcName once with ExecuteNonQuery and does not use the affected-row count it
    ''' returns. ProcType "SP" treats ProcName as a stored procedure name and "TXT" as a full SQL
    ''' statement. Any other string matches neither Case, so the command keeps OleDbCommand's
    ''' default Text type.
    ''' </summary>
    Public Shared Function ExecuteQuery(ByVal conStr As String, ByVal ProcName As String, ByVal ProcType As String) As Boolean

        ' open connection
        oComm = New OleDbCommand
        ' Opening the connection inside the Try means a connection failure raised as
        ' OleDbException ends up in the message box. In that case the command is never executed.
        Try
            With oComm
                ' A new connection is built from conStr on every call; no connection object is
                ' kept or reused by this class between calls.
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select

                ' CommandText is set after the type and before execution. For "SP" it must be just
                ' the procedure name, and for "TXT" the whole statement, since no parameters are
                ' added here.
                .CommandText = ProcName
                ' Runs synchronously on the connection opened above; the result is only whatever
                ' the statement or procedure changes in the database.
                .ExecuteNonQuery()
            End With
        Catch ex As OleDb.OleDbException
            ' Only OleDbException is caught. Its ErrorCode and Message are shown together,
            ' separated by a space, and execution continues to the Close below, so the caller
            ' receives no exception for these errors. Exceptions of other types go to the caller.
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try

        ' close connection
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Same flow as ExecuteQuery, but with "SP" it passes two values to the procedure, each
    ''' defaulting to the string "1" when omitted. With "TXT" no parameters are added, so the names
    ''' and values are not used.
    ''' </summary>
    Public Shared Function ExecuteQueryWithParms1(ByVal conStr As String, ByVal ProcName As String, ByVal ProcType As String,
                                          ByVal pValueName1 As String, ByVal pValueName2 As String,
                                          Optional ByVal pValue1 As String = "1", Optional ByVal pValue2 As String = "1") As Boolean
        ' open connection
        oComm = New OleDbCommand
        Try
            With oComm
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()

                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                        ' OLE DB passes stored-procedure parameters by position, so the order of
                        ' these two AddWithValue calls decides which procedure argument gets which
                        ' value. The names are passed along but do not choose the slot.
                        ' AddWithValue infers the parameter type from the String value.
                        .Parameters.AddWithValue(pValueName1, pValue1)
                        .Parameters.AddWithValue(pValueName2, pValue2)
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select

                ' Setting CommandText after the parameters is fine, because the parameter
                ' collection is only sent when the command executes.
                .CommandText = ProcName
                .ExecuteNonQuery()
            End With
        Catch ex As OleDb.OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try

        ' close connection
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Four-value version of ExecuteQueryWithParms1. Every value is optional and defaults to "1".
    ''' Example: calling it with conStr, a procedure name, "SP", four names and only pValue1 = "7"
    ''' sends "7", "1", "1", "1" in that order.
    ''' </summary>
    Public Shared Function ExecuteQueryWithParms(ByVal conStr As String, ByVal ProcName As String, ByVal ProcType As String,
                                          ByVal pValueName1 As String, ByVal pValueName2 As String,
                                          ByVal pValueName3 As String, ByVal pValueName4 As String,
                                          Optional ByVal pValue1 As String = "1", Optional ByVal pValue2 As String = "1",
                                          Optional ByVal pValue3 As String = "1", Optional ByVal pValue4 As String = "1") As Boolean
        ' open connection
        oComm = New OleDbCommand
        Try
            With oComm
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()

                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                        ' The four AddWithValue calls must stay in the procedure's parameter
                        ' order, because the provider matches them by position, not by pValueName.
                        .Parameters.AddWithValue(pValueName1, pValue1)
                        .Parameters.AddWithValue(pValueName2, pValue2)
                        .Parameters.AddWithValue(pValueName3, pValue3)
                        .Parameters.AddWithValue(pValueName4, pValue4)
                    Case "TXT"
                        ' With "TXT" the four names and values are ignored, so any values the SQL
                        ' needs have to be written into ProcName itself.
                        .CommandType = CommandType.Text
                End Select

                .CommandText = ProcName
                .ExecuteNonQuery()
            End With
        Catch ex As OleDb.OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try

        ' close connection
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Adds the ReturnVal column of every returned row to cb.Items as text. Existing items are not
    ''' removed first, so two calls on the same ComboBox list every row twice.
    ''' </summary>
    Public Shared Function oCBOne(ByVal cb As ComboBox, ByVal ProcName As String, ByVal ProcType As String, ByVal ReturnVal As String, ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                ' Same SP/TXT choice as ExecuteQuery; an unmatched ProcType leaves the command as
                ' Text.
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                ' The reader depends on the open connection, so every row is read in the loop
                ' below before the Close at the end of the method.
                oRead = oComm.ExecuteReader
            End With
            ' Read moves to the next row and returns False after the last one, so an empty result
            ' leaves the ComboBox unchanged.
            While oRead.Read
                ' Indexing by name requires ReturnVal to be a column of the result. An unknown
                ' name raises an exception that is not an OleDbException, so the Catch below does
                ' not handle it. A DBNull value becomes an empty string through ToString.
                cb.Items.Add(oRead(ReturnVal).ToString)
            End While
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        ' Also reached after a caught OleDbException, because the Catch only shows a message.
        ' oComm still holds this call's command at this point, unless it was replaced in the
        ' meantime.
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Instance variant of oCBOne. It always runs ProcName as a stored procedure with pVal as its
    ''' single parameter, and it appends to cb.Items without clearing them.
    ''' </summary>
    Public Function oCBOneP1(ByVal cb As ComboBox, ByVal ProcName As String, ByVal pVal As String, ByVal ReturnVal As String, ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                ' Since this is the only parameter, it binds to the procedure's first argument
                ' whatever the procedure calls it; the name @P1 is fixed here.
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
            End With
            While oRead.Read
                cb.Items.Add(oRead(ReturnVal).ToString)
            End While
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Always runs ProcName as a stored procedure without parameters. It replaces the ListView's
    ''' items with one item per row, built from columns rv01 and rv02.
    ''' </summary>
    Public Function oLVTwo(ByVal lv As ListView, ByVal ProcName As String, ByVal rv01 As String, ByVal rv02 As String, ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                ' Declared once and reassigned to a new ListViewItem for each row, so the list
                ' never shares one item object between rows.
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                ' Clear runs only after ExecuteReader has succeeded. If the command fails with an
                ' OleDbException, the ListView keeps the rows from the previous fill instead of
                ' being emptied.
                lv.Items.Clear()
                While oRead.Read
                    ' rv01 becomes the item's own text, which a Details view shows in the first
                    ' column; each SubItems.Add fills the next column. Example: with rv01 "ID" and
                    ' rv02 "Name", a row (5, "Ann") becomes item "5" with subitem "Ann".
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    ' The item is added only after all its subitems are set, so an exception on a
                    ' missing column name leaves the half-built row out of the list.
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Like oLVTwo, but takes ProcType for the SP/TXT choice and fills three columns per row: rv01
    ''' as item text, then rv02 and rv03 as subitems.
    ''' </summary>
    Public Shared Function oLVThree(ByVal lv As ListView,
                                    ByVal ProcName As String, ByVal ProcType As String,
                                    ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String,
                                    ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                ' Clearing after execution keeps the old rows visible when the query fails.
                lv.Items.Clear()
                While oRead.Read
                    ' The column order in the ListView follows the order of the rv arguments, not
                    ' the column order of the query result.
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function
    Public Function oLVThreeP1(ByVal lv As ListView,
                                    ByVal ProcName As String, ByVal ProcType As String, ByVal pVal As String,
                                    ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String,
                                    ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                ' Positional binding means pVal always goes to the procedure's first argument.
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Four-column ListView fill with the SP/TXT choice. The item text comes from rv01 and the
    ''' subitems from rv02 to rv04, in that order.
    ''' </summary>
    Public Shared Function oLVFour(ByVal lv As ListView,
                                ByVal ProcName As String, ByVal ProcType As String,
                                ByVal rv01 As String, ByVal rv02 As String,
                                ByVal rv03 As String, ByVal rv04 As String,
                                ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                ' For "TXT" the statement in ProcName must return columns named rv01 to rv04. For
                ' "SP" the procedure's result set must contain them.
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Five-column version of oLVFour. Each row gives one item whose text is rv01 and whose four
    ''' subitems are rv02 to rv05.
    ''' </summary>
    Public Shared Function oLVFive(ByVal lv As ListView,
                            ByVal ProcName As String, ByVal ProcType As String,
                            ByVal rv01 As String, ByVal rv02 As String,
                            ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                            ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    ' A DBNull in any named column shows as an empty cell, because ToString on
                    ' DBNull returns an empty string.
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function
    Public Function oLVFiveP1(ByVal lv As ListView,
                            ByVal ProcName As String, ByVal pVal As String,
                            ByVal rv01 As String, ByVal rv02 As String,
                            ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                            ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                ' The parameter must be added before ExecuteReader, because the command is
                ' executed with whatever is in the collection at that moment.
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Takes seven column names, rv01 to rv07, so every item gets its text from rv01 plus six
    ''' subitems. It uses the SP/TXT choice like the other Shared fill methods.
    ''' </summary>
    Public Shared Function oLVSix(ByVal lv As ListView,
                        ByVal ProcName As String, ByVal ProcType As String,
                        ByVal rv01 As String, ByVal rv02 As String,
                        ByVal rv03 As String, ByVal rv04 As String,
                        ByVal rv05 As String, ByVal rv06 As String,
                        ByVal rv07 As String, ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                ' Each pass turns one result row into one ListView item; the loop ends when Read
                ' returns False.
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    Public Function oLVSixP1(ByVal lv As ListView,
                        ByVal ProcName As String, ByVal pVal As String,
                        ByVal rv01 As String, ByVal rv02 As String,
                        ByVal rv03 As String, ByVal rv04 As String,
                        ByVal rv05 As String, ByVal rv06 As String,
                        ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                ' With no rows returned, the ListView ends up empty, because Clear has already
                ' run.
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Instance method that runs ProcName as a stored procedure without parameters. It fills seven
    ''' columns per row from rv01 to rv07.
    ''' </summary>
    Public Function oLVSeven(ByVal lv As ListView,
                        ByVal ProcName As String,
                        ByVal rv01 As String, ByVal rv02 As String,
                        ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                        ByVal rv06 As String, ByVal rv07 As String,
                        ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                ' There is no ProcType here, so SQL text cannot be run through this method;
                ' ProcName must name a procedure.
                .CommandType = CommandType.StoredProcedure
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    Public Function oLVSevenP1(ByVal lv As ListView,
                        ByVal ProcName As String, ByVal pVal As String,
                        ByVal rv01 As String, ByVal rv02 As String,
                        ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                        ByVal rv06 As String, ByVal rv07 As String,
                        ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                ' Only one value can be passed. Procedures needing two arguments are served by
                ' oLVNineP2's two-parameter form.
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function
    Public Function oLVNineP1(ByVal lv As ListView, ByVal ProcName As String, ByVal pVal As String,
                            ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                            ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String,
                            ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@P1", pVal)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    ' Every column name from rv01 to rv09 must exist in the result. The first
                    ' missing one stops the loop with an exception that the OleDbException handler
                    ' does not catch.
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function
    ''' <summary>
    ''' Nine-column stored-procedure fill with two positional parameters. pVal1 goes to the
    ''' procedure's first argument and pVal2 to its second.
    ''' </summary>
    Public Function oLVNineP2(ByVal lv As ListView, ByVal ProcName As String, ByVal pVal1 As String, ByVal pVal2 As String,
                            ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                            ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String,
                            ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                .CommandType = CommandType.StoredProcedure
                ' OLE DB binds by position, so these two calls must stay in this order; swapping
                ' them would swap the values the procedure receives, whatever the @P1/@P2 names
                ' say.
                .Parameters.AddWithValue("@P1", pVal1)
                .Parameters.AddWithValue("@P2", pVal2)
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                ' The old items are cleared only after both parameters were accepted and the
                ' reader was opened.
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function
    ''' <summary>
    ''' Ten-column fill with the SP/TXT choice. The item text is rv01 and the nine subitems are rv02
    ''' to rv10.
    ''' </summary>
    Public Shared Function oLVTen(ByVal lv As ListView, ByVal ProcName As String, ByVal ProcType As String,
                            ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                            ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String, ByVal rv10 As String,
                            ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                ' Before this line a failure leaves the ListView untouched. After Clear, a failure
                ' during reading leaves only the rows read so far.
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lvi.SubItems.Add(oRead(rv10).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Eleven-column version of oLVTen, with item text rv01 and subitems rv02 to rv11 in argument
    ''' order.
    ''' </summary>
    Public Shared Function oLVEleven(ByVal lv As ListView, ByVal ProcName As String, ByVal ProcType As String,
                                    ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                                    ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String, ByVal rv10 As String, ByVal rv11 As String,
                                    ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                ' Rows are added one at a time during the read, so the ListView redraws as items
                ' arrive; nothing here calls BeginUpdate.
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lvi.SubItems.Add(oRead(rv10).ToString)
                    lvi.SubItems.Add(oRead(rv11).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function

    ''' <summary>
    ''' Twelve-column fill with the SP/TXT choice. Each item has rv01 as text and rv02 to rv12 as
    ''' eleven subitems.
    ''' </summary>
    Public Shared Function oLVTwelve(ByVal lv As ListView, ByVal ProcName As String, ByVal ProcType As String,
                                    ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                                    ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String, ByVal rv10 As String,
                                    ByVal rv11 As String, ByVal rv12 As String,
                                    ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                ' Clearing here replaces the whole list, so rows added by earlier calls or by
                ' other code do not survive a refill.
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lvi.SubItems.Add(oRead(rv10).ToString)
                    lvi.SubItems.Add(oRead(rv11).ToString)
                    lvi.SubItems.Add(oRead(rv12).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function


    ''' <summary>
    ''' Thirteen-column fill with the SP/TXT choice. It works like oLVTwelve and adds rv13 as the
    ''' last subitem.
    ''' </summary>
    Public Shared Function oLV13(ByVal lv As ListView, ByVal ProcName As String, ByVal ProcType As String,
                                ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                                ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String, ByVal rv10 As String,
                                ByVal rv11 As String, ByVal rv12 As String, ByVal rv13 As String,
                                ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                ' As in the other ListView fills, the list is emptied only after the command has
                ' run successfully.
                lv.Items.Clear()
                While oRead.Read
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lvi.SubItems.Add(oRead(rv10).ToString)
                    lvi.SubItems.Add(oRead(rv11).ToString)
                    lvi.SubItems.Add(oRead(rv12).ToString)
                    lvi.SubItems.Add(oRead(rv13).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        oComm.Connection.Close()
    End Function


    ''' <summary>
    ''' Fourteen-column fill with the SP/TXT choice, the widest in the class. Each row gives one
    ''' item with rv01 as text and thirteen subitems from rv02 to rv14.
    ''' </summary>
    Public Shared Function oLV14(ByVal lv As ListView, ByVal ProcName As String, ByVal ProcType As String,
                             ByVal rv01 As String, ByVal rv02 As String, ByVal rv03 As String, ByVal rv04 As String, ByVal rv05 As String,
                             ByVal rv06 As String, ByVal rv07 As String, ByVal rv08 As String, ByVal rv09 As String, ByVal rv10 As String,
                             ByVal rv11 As String, ByVal rv12 As String, ByVal rv13 As String, ByVal rv14 As String,
                             ByVal conStr As String) As Boolean
        oComm = New OleDbCommand
        Try
            With oComm
                Dim lvi As ListViewItem
                .Connection = New OleDbConnection(conStr)
                .Connection.Open()
                Select Case ProcType
                    Case "SP"
                        .CommandType = CommandType.StoredProcedure
                    Case "TXT"
                        .CommandType = CommandType.Text
                End Select
                .CommandText = ProcName
                oRead = oComm.ExecuteReader
                lv.Items.Clear()
                While oRead.Read
                    ' Example: if rv01 is "Code" and a row's Code is DBNull, the item text is an
                    ' empty string, but the item is still added along with its thirteen subitems.
                    lvi = New ListViewItem(oRead(rv01).ToString)
                    lvi.SubItems.Add(oRead(rv02).ToString)
                    lvi.SubItems.Add(oRead(rv03).ToString)
                    lvi.SubItems.Add(oRead(rv04).ToString)
                    lvi.SubItems.Add(oRead(rv05).ToString)
                    lvi.SubItems.Add(oRead(rv06).ToString)
                    lvi.SubItems.Add(oRead(rv07).ToString)
                    lvi.SubItems.Add(oRead(rv08).ToString)
                    lvi.SubItems.Add(oRead(rv09).ToString)
                    lvi.SubItems.Add(oRead(rv10).ToString)
                    lvi.SubItems.Add(oRead(rv11).ToString)
                    lvi.SubItems.Add(oRead(rv12).ToString)
                    lvi.SubItems.Add(oRead(rv13).ToString)
                    lvi.SubItems.Add(oRead(rv14).ToString)
                    lv.Items.Add(lvi)
                End While
            End With
        Catch ex As OleDbException
            MsgBox(ex.ErrorCode & " " & ex.Message)
        End Try
        ' The connection opened for this call is closed here, after the last row has been read.
        oComm.Connection.Close()
    End Function

End Class
