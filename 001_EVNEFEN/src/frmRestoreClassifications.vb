Imports System.Data.OleDb
Imports Janus.Windows.GridEX
''' <summary>
''' Lists the codes deleted by hiding them (Visible False): classes, and the surcharge, excursion and
''' immunisation codes. Ticked rows can be restored, or removed for good after the confirmation
''' form; a code that sessions, fees or immunisation records still use is kept and turns red.
''' </summary>
Public Class frmRestoreClassifications
    ''' <summary>
    ''' Keeps the open confirmation form, so a second click brings that form to the front instead of
    ''' opening another.
    ''' </summary>
    Private _EmptyBinConfirmation As frmEmptyBinConfirmation
    ''' <summary>
    ''' Set when the confirmation form closes. Only the exact text "REMOVE" lets
    ''' EmptyClassificationsBin delete anything.
    ''' </summary>
    Private UserEmptyBinResponse As String

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' GetBool renders False in the database's own literal form. Rows come ordered by type and
        ' then by name.
        Dim ClassDt As DataTable = Vars.gblDBConnector.GetDataTable("Select ClassificationsGUID, TypeID, Code, Name From Classifications Where Visible = " &
                                                                  Vars.gblDBConnector.GetBool(False) & " Order By TypeID, Name")
        For Each ClassRow As DataRow In ClassDt.Rows
            ' AddItem appends an empty row. GetRow(RowCount - 1) then returns that new row, so it
            ' can be filled between BeginEdit and EndEdit.
            GridEX1.AddItem()
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("ListName").Value = ListName(NumCheck(ClassRow("TypeID")))
                .Cells("Code").Value = ClassRow("Code").ToString
                .Cells("Name").Value = ClassRow("Name").ToString
                .Cells("TypeID").Value = ClassRow("TypeID")
                ' The GUID cell is the key that both the restore and the delete use to find the
                ' database row.
                .Cells("ClassificationsGuid").Value = ClassRow("ClassificationsGUID")
                .EndEdit()
            End With
        Next
        ' Refresh repaints the grid once, after all the rows have been added.
        GridEX1.Refresh()
    End Sub

    ''' <summary>
    ''' The list names of the Classification Codes screen; classes are kept on the Classes screen.
    ''' </summary>
    Private Function ListName(typeID As Integer) As String
        ' A type that is not listed shows as its number; for example, a TypeID of 99 shows "99".
        Select Case typeID
            Case TypeOfClassification.ClassType : Return "Classes"
            Case TypeOfClassification.AbsencesType : Return "Absence Codes"
            Case TypeOfClassification.AgeGroupType : Return "Age Groups"
            Case TypeOfClassification.BankNameType : Return "Bank Details"
            Case TypeOfClassification.BondType : Return "Bonds"
            Case TypeOfClassification.BondRefundType : Return "Bond Refunds"
            Case TypeOfClassification.ExcursionType : Return "Excursions"
            Case TypeOfClassification.ImmunisationType : Return "Immunisations"
            Case TypeOfClassification.PaymentType : Return "Payments"
            Case TypeOfClassification.PaymentRefundType : Return "Payment Refunds"
            Case TypeOfClassification.ReligionType : Return "Religion"
            Case TypeOfClassification.BusRunType : Return "Bus Runs"
            Case TypeOfClassification.SurchargeType : Return "Surcharges"
            Case TypeOfClassification.SurchargeCreditType : Return "Surcharge Credits"
            Case TypeOfClassification.SuburbNamesType : Return "Suburbs"
            Case TypeOfClassification.AdditionalFee : Return "Additional Fee"
            Case TypeOfClassification.WaitingListPriorityType : Return "Waiting List Priorities"
            Case TypeOfClassification.SchoolsType : Return "Schools"
            Case TypeOfClassification.ReasonsForSessionChanges : Return "Reasons for Session Changes"
            Case Else : Return CStr(typeID)
        End Select
    End Function

    Private Sub butRestore_Click(sender As Object, e As EventArgs) Handles butRestore.Click
        If MsgBox("This will restore all selected Codes ", MsgBoxStyle.YesNo, "Are You Sure") = vbNo Then Exit Sub
        Dim RestoredStyle As New GridEXFormatStyle()
        ' One command and one connection serve every ticked row. Only the single positional
        ' parameter is cleared and set again for each row.
        Dim dbCommand As New OleDbCommand("Update Classifications Set Visible = " & Vars.gblDBConnector.GetBool(True) & " Where ClassificationsGUID = ?", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()
        For Each Row As GridEXRow In GridEX1.GetRows
            If Row.Cells("Selected").Value = True Then
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@ClassificationsGUID", dbNullCheck(Row.Cells("ClassificationsGuid").Value))
                dbCommand.ExecuteNonQuery()
                ' All restored rows share one style object, so every row restored turns green.
                RestoredStyle.BackColor = Color.Green
                GridEX1.GetRow(Row.Position).RowStyle = RestoredStyle
                ' DoEvents lets the grid repaint after each row, so the user sees the progress.
                Application.DoEvents()
            End If
        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    Private Sub butEmptyRecycleBin_Click(sender As Object, e As EventArgs) Handles butEmptyRecycleBin.Click
        If _EmptyBinConfirmation Is Nothing OrElse _EmptyBinConfirmation.IsDisposed Then
            _EmptyBinConfirmation = New frmEmptyBinConfirmation()
            ' The confirmation form is shown without blocking, as a child of the same MDI parent.
            ' Its answer arrives later through the Closed handler.
            _EmptyBinConfirmation.MdiParent = Me.MdiParent
            AddHandler _EmptyBinConfirmation.Closed, AddressOf ConfirmClosed
            _EmptyBinConfirmation.Show()
        Else
            _EmptyBinConfirmation.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Reads the answer before disposing the form. It clears the field so the next click creates a
    ''' new form, and then runs the removal.
    ''' </summary>
    Private Sub ConfirmClosed(sender As Object, e As EventArgs)
        Dim EmptyBinConfirmation = DirectCast(sender, frmEmptyBinConfirmation)
        UserEmptyBinResponse = EmptyBinConfirmation.EmptyBinResponse
        _EmptyBinConfirmation = Nothing
        EmptyBinConfirmation.Dispose()
        Application.DoEvents()
        EmptyClassificationsBin()
    End Sub

    Private Sub EmptyClassificationsBin()
        If UserEmptyBinResponse <> "REMOVE" Then Exit Sub
        Dim InUseStyle As New GridEXFormatStyle()
        Dim RemovedStyle As New GridEXFormatStyle()
        ' The command text changes between the count queries and the delete. Every one of these
        ' statements takes the single @Guid parameter, which is set once per row.
        Dim dbCommand As New OleDbCommand("", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()

        For Each Row As GridEXRow In GridEX1.GetRows
            If Row.Cells("Selected").Value = True Then
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@Guid", dbNullCheck(Row.Cells("ClassificationsGuid").Value))
                ' Sessions point at their class, fees at their surcharge or excursion and the
                ' immunisation records at their immunisation, each by its GUID.
                Dim used As Integer = 0
                ' The three counts are added together. For example, 0 sessions, 2 transactions and
                ' 0 immunisation records give 2, so the code is kept.
                For Each countSql As String In {"Select Count(*) From Sessions Where ClassGUID = ?", "Select Count(*) From AccountTransactions Where EntryGuid = ?",
                                 "Select Count(*) From Child_Immunisations Where ClassificationGuid = ?"}
                    dbCommand.CommandText = countSql
                    used += CInt(dbCommand.ExecuteScalar())
                Next
                If used > 0 Then
                    ' "In Use" replaces the code in the grid only; the database row is left
                    ' unchanged.
                    Row.Cells("Code").Text = "In Use"
                    InUseStyle.BackColor = Color.Red
                    GridEX1.GetRow(Row.Position).RowStyle = InUseStyle
                Else
                    ' The delete uses the same @Guid parameter that the count queries used.
                    dbCommand.CommandText = "Delete From Classifications Where ClassificationsGUID = ?"
                    dbCommand.ExecuteNonQuery()
                    RemovedStyle.BackColor = Color.Green
                    GridEX1.GetRow(Row.Position).RowStyle = RemovedStyle
                End If
                ' DoEvents repaints the grid after each ticked row, whether it was kept or
                ' deleted.
                Application.DoEvents()
            End If
        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    ''' <summary>
    ''' The button caption decides the state: "Select All" ticks every row and "Deselect All" clears
    ''' every row. The caption then flips to match.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub
End Class
