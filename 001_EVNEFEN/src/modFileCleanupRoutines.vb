''' <summary>
''' Repairs of older data done from File Cleanup.
''' </summary>
Public Module modFileCleanupRoutines

    ''' <summary>
    ''' Gives the Transactions rows of yearWeek and later (all weeks when it is empty) the GUIDs of
    ''' their row, child, family, centre, session and excursion where those are missing, taken
    ''' from the records their IDs point at. progress is told how far it has got. transactions
    ''' may hold rows already loaded from Transactions; Nothing loads them.
    ''' </summary>
    Public Sub UpdateTransactionsGuids(transactions As DataTable, yearWeek As String, progress As Action(Of ProgressStatus))
        progress?.Invoke(New ProgressStatus With {.Message = "Loading transactions..."})
        If transactions Is Nothing Then
            transactions = New DataTable
            Dim sql As String = "Select ID, ChildID, FamilyID, EntryID, EntryType, ExcursionID, TransactionsGuid, ChildGUID, FamilyGUID, CentreGuid, EntryGuid, SessionsGuid, ExcursionGuid From Transactions"
            Using da As New OleDb.OleDbDataAdapter(sql & If(String.IsNullOrEmpty(yearWeek), "", " Where YearWeek >= ?"), gblConnectionString)
                If Not String.IsNullOrEmpty(yearWeek) Then da.SelectCommand.Parameters.AddWithValue("@YearWeek", yearWeek)
                da.Fill(transactions)
            End Using
        End If

        Dim children = Lookup("Select ID, ChildrenGuid From Children")
        Dim families = Lookup("Select ID, FamilyGuid From Families")
        Dim sessions = Lookup("Select ID, SessionsGuid From Sessions")
        Dim classifications = Lookup("Select ID, ClassificationsGuid From Classifications")

        Dim total As Integer = transactions.Rows.Count
        For i = 0 To total - 1
            Dim row As DataRow = transactions.Rows(i)
            SetIfEmpty(row, "TransactionsGuid", Guid.NewGuid().ToString())
            SetIfEmpty(row, "ChildGUID", children.GetOrDefault($"{row("ChildID")}", Nothing))
            SetIfEmpty(row, "FamilyGUID", families.GetOrDefault($"{row("FamilyID")}", Nothing))
            SetIfEmpty(row, "CentreGuid", clsCentreDetails.CentreGUID)
            If NumCheck(row("EntryType")) = EntryTypes.Fees Then
                SetIfEmpty(row, "EntryGuid", sessions.GetOrDefault($"{row("EntryID")}", Nothing))
                SetIfEmpty(row, "SessionsGuid", sessions.GetOrDefault($"{row("EntryID")}", Nothing))
            End If
            If NumCheck(row("ExcursionID")) > 0 Then SetIfEmpty(row, "ExcursionGuid", classifications.GetOrDefault($"{row("ExcursionID")}", Nothing))
            If (i + 1) Mod 500 = 0 OrElse i = total - 1 Then
                progress?.Invoke(New ProgressStatus With {.Message = $"Checked {i + 1} of {total} transactions.", .Processed = i + 1, .Total = total})
            End If
        Next

        progress?.Invoke(New ProgressStatus With {.Message = "Saving the transactions...", .Processed = total, .Total = total})
        UpdateTableData(transactions, "Transactions", Nothing)
        transactions.AcceptChanges()
        progress?.Invoke(New ProgressStatus With {.Message = "Transactions done.", .Processed = total, .Total = total})
    End Sub

    Private Function Lookup(sql As String) As Dictionary(Of String, String)
        Return gblDBConnector.GetDataTable(sql).AsEnumerable().
            GroupBy(Function(r) $"{r(0)}").ToDictionary(Function(g) g.Key, Function(g) $"{g.First()(1)}")
    End Function

    Private Sub SetIfEmpty(row As DataRow, column As String, value As String)
        If row.Table.Columns.Contains(column) AndAlso String.IsNullOrWhiteSpace($"{row(column)}") AndAlso Not String.IsNullOrEmpty(value) Then
            row(column) = value
        End If
    End Sub

End Module
