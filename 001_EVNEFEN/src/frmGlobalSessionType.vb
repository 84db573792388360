' Lets a user pick a date and a type of care, list the fee transactions generated for that date,
' tick rows, and write one session type and comment onto every ticked transaction. Load fills the
' care-type combo, then the session types, and only then sets loadComplete, so later care-type
' changes clear the grid and reload the session types. Refresh runs the query and adds an unbound
' Selected column, which Select All sets and Update reads.
Imports System.Data.OleDb
Public Class frmGlobalSessionType
    ''' <summary>
    ''' Stays False while Load sets SelectedIndex, so the change event raised then does not clear
    ''' the grid or reload the session types a second time.
    ''' </summary>
    Private loadComplete As Boolean
    ''' <summary>
    ''' Holds the last Refresh result plus the added Selected column; it is the grid's data source.
    ''' </summary>
    Private mData As DataTable

    Private Sub cmbTypeOfCare_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles cmbTypeOfCare.SelectedIndexChanged
        If loadComplete Then
            GridEX1.ClearItems()
            loadSessionsList()
        End If
    End Sub

    ''' <summary>
    ''' Clears the session type list and refills it from the care-type text. Text that matches no
    ''' case leaves the list empty, as when nothing is selected on an OSHC centre.
    ''' </summary>
    Private Sub loadSessionsList()
        cmbSessionType.Items.Clear()

        Select Case cmbTypeOfCare.Text
            Case "LDC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.LongDayCare, cmbSessionType.Items)
            Case "FDC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.FamilyDayCare, cmbSessionType.Items)
            Case "OCC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.OccasionalCare, cmbSessionType.Items)
            Case "PSC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.PreSchoolCare, cmbSessionType.Items)
            Case "BSC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.BeforeSchoolCare, cmbSessionType.Items)
            Case "ASC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.AfterSchoolCare, cmbSessionType.Items)
            Case "VAC"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.VacationalCare, cmbSessionType.Items)
            Case "NAN"
                DataEntryGenerator.LoadSessionTypeCombo(TypeOfCare.VacationalCare, cmbSessionType.Items)
        End Select

    End Sub

    Private Sub frmGlobalSessionType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpSessionDate.Value = Today

        DataEntryGenerator.LoadTypeOfCareCombo(clsCentreDetails.CentreType, cmbTypeOfCare.Items)

        ' OSHC centres show the combo with no selection, so Refresh returns nothing until the user
        ' picks a care type. Other centres hide the combo and use its first entry.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then 'beforeAfter School Care than
            lblTypeOfCare.Visible = True
            cmbTypeOfCare.Visible = True
            cmbTypeOfCare.SelectedIndex = -1
        Else
            lblTypeOfCare.Visible = False
            cmbTypeOfCare.Visible = False
            cmbTypeOfCare.SelectedIndex = 0
        End If

        loadSessionsList()
        loadComplete = True

    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        Dim SaveConn As OleDbConnection
        Dim Save As OleDbCommand

        ' A blank or whitespace-only session type skips the update with no message.
        If Trim(cmbSessionType.Text) <> "" Then
            SaveConn = New OleDbConnection(gblConnectionString)
            SaveConn.Open()
            Save = New OleDbCommand

            ' The command from gblDBConnector replaces the one created above, and it is then bound
            ' to the connection just opened.
            Save = Vars.gblDBConnector.GetCommand()
            Save.Connection = SaveConn
            Try
                ' Parameters are cleared and re-added for each ticked row in the order of the ?
                ' placeholders. An exception stops the remaining rows, but rows already written
                ' stay updated, and Finally closes the connection.
                For Each selRow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows
                    If selRow.Cells.Item("Selected").Value = True Then
                        Save.CommandText = "Update Transactions set SessionType = ?, " &
                            "Comments = ? " &
                            "Where ID = ?"
                        Save.Parameters.Clear()
                        Save.Parameters.AddWithValue("@SessionType", cmbSessionType.Text)
                        Save.Parameters.AddWithValue("@Comments", txtComments.Text)
                        Save.Parameters.AddWithValue("@ID", selRow.Cells.Item("TransID").Value)
                        Vars.gblDBConnector.ExecuteNonQuery(Save, SaveConn)
                    End If
                Next
                MsgBox("Update Complete", MsgBoxStyle.OkOnly, "Globle Update")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                SaveConn.Close()
            End Try
        End If

    End Sub

    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        Dim SQL As String
        Dim ywd As YearWeekDOW
        Dim SQLTOC As String = ""

        ' Either guard empties the grid and stops before any query runs.
        If dtpSessionDate.Value = Nothing Then
            GridEX1.DataSource = Nothing
            Exit Sub
        End If
        If cmbTypeOfCare.SelectedIndex = -1 Then
            GridEX1.DataSource = Nothing
            Exit Sub
        End If

        ywd = clsYearWeekDates.GetYWFromDate(dtpSessionDate.Value)

        ' Get ALL children with sessions on current selected date

        Select Case cmbTypeOfCare.Text
            ' Only ASC, BSC and VAC narrow the query by TOC. For example, ASC appends " and
            ' Transactions.TOC = " plus that enum's integer. LDC, FDC, OCC, PSC and any other text
            ' leave SQLTOC empty, so every qualifying transaction on the date is listed.
            Case "ASC"
                SQLTOC = " and Transactions.TOC = " & CInt(TypeOfCare.AfterSchoolCare)
            Case "BSC"
                SQLTOC = " and Transactions.TOC = " & CInt(TypeOfCare.BeforeSchoolCare)
            Case "VAC"
                SQLTOC = " and Transactions.TOC = " & CInt(TypeOfCare.VacationalCare)
            Case "LDC"

            Case "FDC"

            Case "OCC"

            Case "PSC"

        End Select

        ' Keeps fee entries flagged FeeGenerated on the chosen date, ordered by surname and then
        ' first name. The TransID alias is the key that Update writes back to.
        SQL = " SELECT Children.Surname, Children.FirstName, Transactions.ID as TransID, Transactions.TransDate, Transactions.AttendanceID, Transactions.EnrolmentID, Classifications.Code as ClassName, Transactions.SessionName, Transactions.TOC, Transactions.SessionType " &
              " FROM ((Children INNER JOIN Transactions ON Children.ID = Transactions.ChildID) INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID " &
              " WHERE Transactions.TransDate  = " & SqlDate(dtpSessionDate.Value) & SQLTOC & " AND Transactions.EntryType = " & CInt(EntryTypes.Fees) & " And Transactions.FeeGenerated  ORDER BY Children.Surname, Children.FirstName "
        mData = Vars.gblDBConnector.GetDataTable(SQL)

        ' The column is added after the load and set to False on each row, so checkboxes start
        ' unticked and Update compares against a Boolean rather than DBNull.
        mData.Columns.Add("Selected", GetType(Boolean))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        GridEX1.DataSource = mData
        GridEX1.ColumnAutoResize = True

    End Sub

    ''' <summary>
    ''' Each row is wrapped in BeginEdit and EndEdit so the grid commits the ticked value to the row
    ''' that Update later reads.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        For Each selRow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows
            selRow.BeginEdit()
            selRow.Cells("Selected").Value = True
            selRow.EndEdit()
        Next
    End Sub

    Private Sub frmGlobalSessionType_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub cmbSessionType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSessionType.SelectedIndexChanged

    End Sub
End Class
