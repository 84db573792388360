' Counts how many distinct families or children had fee-generating transactions of one type of
' care within a date range. The date pickers write dd/MM/yyyy text into the text boxes, and
' IsDateRangeValid parses that text back. GetTransactionTable then picks the table to query from
' the start date. The strTOC field is set on load or when the care-type combo changes, and it is
' placed straight into each query's WHERE clause. Each count is the number of rows read back from
' a DISTINCT query.
Imports System.Data.OleDb
Imports VALLANOR.CCS.Client.Constants
Imports KindyManager.Services.Shared.Utils
Imports Microsoft.Office

Public Class frmUtilisation
    ''' <summary>
    ''' Type-of-care code as text: "0" for long day care or a blank selection, and "1", "2" or "3"
    ''' for BSC, ASC and VAC.
    ''' </summary>
    Private strTOC As String

    ''' <summary>
    ''' The picker value is turned into text and then re-parsed, so the box always holds dd/MM/yyyy,
    ''' the only format IsDateRangeValid accepts.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpFromDate.ValueChanged
        txtFromDate.Text = dtpFromDate.Value.ToShortDateString
        If IsDate(txtFromDate.Text) Then
            Dim strFormatDate As Date = txtFromDate.Text
            txtFromDate.Text = strFormatDate.ToString("dd/MM/yyyy")
        End If
    End Sub

    Private Sub dtpToDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpToDate.ValueChanged
        txtToDate.Text = dtpToDate.Value.ToShortDateString
        If IsDate(txtToDate.Text) Then
            Dim strFormatDate As Date = txtToDate.Text
            txtToDate.Text = strFormatDate.ToString("dd/MM/yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing an error if either box fails to parse, which the MinValue
    ''' default signals. It also fails if the range straddles CCSStartDate, meaning the start is on
    ''' or before it and the end is on or after it. So a single query never needs both transaction
    ''' tables.
    ''' </summary>
    Private Function IsDateRangeValid() As Boolean

        '// Check dates integrity
        Dim iDateStart As Object = DateTimeUtils.ParseFormattedDateOrDefault(txtFromDate.Text, DateTime.MinValue, New String() {"dd/MM/yyyy"})
        Dim iDateEnd As Object = DateTimeUtils.ParseFormattedDateOrDefault(txtToDate.Text, DateTime.MinValue, New String() {"dd/MM/yyyy"})

        If iDateStart = DateTime.MinValue Then
            Me.ShowErrorMessage("Invalid Start Date", "Unsuccessful")
            Return False
        ElseIf iDateEnd = DateTime.MinValue Then
            Me.ShowErrorMessage("Invalid End Date", "Unsuccessful")
            Return False
        ElseIf iDateStart <= CCSConstants.CCSStartDate AndAlso iDateEnd >= CCSConstants.CCSStartDate Then
            Me.ShowErrorMessage(String.Format("The period of date could not be between CCMS and CCS systems. The CCS system starts on {0:dd/MM/yyyy}", CCSConstants.CCSStartDate), "Unsuccessful")
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Only the start date is checked, which relies on IsDateRangeValid having kept the whole range
    ''' on one side of CCSStartDate. A start after CCSStartDate selects AccountTransactions;
    ''' anything else selects Transactions.
    ''' </summary>
    Private Function GetTransactionTable() As String
        Return If(DateTimeUtils.ParseFormattedDateOrDefault(txtFromDate.Text, DateTime.MinValue, New String() {"dd/MM/yyyy"}) > CCSConstants.CCSStartDate, "AccountTransactions", "Transactions")
    End Function
    Private Sub butFamilies_Click(sender As System.Object, e As System.EventArgs) Handles butFamilies.Click
        Dim FamilyCount As Integer

        ' Rejects text shorter than six characters before any parsing is attempted.
        If txtFromDate.Text.Length < 6 Or txtToDate.Text.Length < 6 Then
            MsgBox("Invalid Week Number", MsgBoxStyle.OkOnly, "Opps")
            Exit Sub
        End If

        If IsDateRangeValid() Then

            Dim strSQLFamilies As String

            Dim strStartDate As Date = DateTimeUtils.ParseFormattedDateOrDefault(txtFromDate.Text, DateTime.MinValue, New String() {"dd/MM/yyyy"})
            Dim strEndDate As Date = DateTimeUtils.ParseFormattedDateOrDefault(txtToDate.Text, DateTime.MinValue, New String() {"dd/MM/yyyy"})

            Dim TransactionsTable As String = GetTransactionTable()

            ' The care-type column is TOC in Transactions and TypeOfCare in AccountTransactions.
            ' Dates go in as #MM/dd/yyyy# literals, and the escaped slash keeps "/" whatever the
            ' culture's separator is. For example, 1 March 2024 becomes #03/01/2024#. FeeGenerated
            ' = -1 matches the boolean True stored by Access.
            strSQLFamilies = String.Format(" SELECT DISTINCT Families.GuardiansSurname, Families.GuardiansFirstName, t.{0} as TypeOfCare
                                FROM Families INNER JOIN {1} as t On Families.FamilyGUID = t.FamilyGUID
                                WHERE t.EntryType = 2 And 
                               t.{2} = {3} And 
                               t.TransDate BETWEEN #{4}# And #{5}# And
                               t.FeeGenerated = -1 ", If(TransactionsTable = "Transactions", "TOC", "TypeOfCare"), TransactionsTable, If(TransactionsTable = "Transactions", "TOC", "TypeOfCare"), strTOC, strStartDate.ToString("MM\/dd\/yyyy"), strEndDate.ToString("MM\/dd\/yyyy"))


            txtFamilyMessage.Text = "Gathering Data . . . "
            Using cn As New OleDbConnection(gblConnectionString)
                Using cmd As New OleDbCommand(strSQLFamilies, cn)
                    cn.Open()
                    Dim r As OleDbDataReader
                    r = cmd.ExecuteReader()
                    While r.Read
                        ' DISTINCT on surname, first name and type of care means two families with
                        ' identical guardian names count once.
                        FamilyCount = FamilyCount + 1
                        ' Shows the running count as each row is read.
                        txtFamilyMessage.Text = FamilyCount
                    End While
                End Using
            End Using
            ' For long day care the combo is hidden, so its text adds nothing to this message.
            txtFamilyMessage.Text = FamilyCount & " Families used this Service for " & cmbTypeOfCare.Text & vbCrLf & "Between the dates shown above. "

        End If
    End Sub

    ''' <summary>
    ''' Sets up the care-type choices for the centre type. Long day care fixes strTOC at "0" and
    ''' hides the selector.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                strTOC = "0"
                Me.cmbTypeOfCare.Visible = False
                Me.lblTypeOfCare.Visible = False
            Case TypeOfCentre.OSHC
                Me.cmbTypeOfCare.Items.Clear()
                Me.cmbTypeOfCare.Items.Add(" ")
                Me.cmbTypeOfCare.Items.Add("BSC")
                Me.cmbTypeOfCare.Items.Add("ASC")
                Me.cmbTypeOfCare.Items.Add("VAC")
                ' Selecting the blank first item raises SelectedIndexChanged, which sets strTOC to
                ' "0" through Case Else.
                Me.cmbTypeOfCare.SelectedIndex = 0
                Me.cmbTypeOfCare.Visible = True
                Me.lblTypeOfCare.Visible = True
        End Select

    End Sub

    Private Sub cmbTypeOfCare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTypeOfCare.SelectedIndexChanged
        Select Case cmbTypeOfCare.Text
            Case "BSC"
                strTOC = "1"
            Case "ASC"
                strTOC = "2"
            Case "VAC"
                strTOC = "3"
            Case Else
                strTOC = "0"
        End Select
    End Sub

    Private Sub butChildren_Click(sender As Object, e As EventArgs) Handles butChildren.Click

        Dim ChildrenCount As Integer
        Dim strSQLChildren As String
        ' These dates are compared with Nothing further down, that is the default Date. So a
        ' non-default value is needed to run the query.
        Dim strStartDate As Date = modLibrary.DateCheck(txtFromDate.Text)
        Dim strEndDate As Date = modLibrary.DateCheck(txtToDate.Text)

        If IsDateRangeValid() Then
            Dim TransactionsTable As String = GetTransactionTable()

            If strStartDate > Nothing Then
                If strEndDate > Nothing Then
                    ' Same filter as the family query, but joined on the child and sorted by child
                    ' name.
                    strSQLChildren = String.Format(" SELECT DISTINCT Children.Surname, Children.FirstName, t.{0} as TypeOfCare
                            FROM Children INNER JOIN {1} as t ON Children.ChildrenGuid = t.ChildGuid
                           WHERE t.EntryType = 2 And 
                             t.{2} = {3} and 
                             t.TransDate BETWEEN #{4}# AND #{5}#
                            And FeeGenerated = -1 
                            ORDER BY Children.Surname, Children.FirstName ", If(TransactionsTable = "Transactions", "TOC", "TypeOfCare"), TransactionsTable, If(TransactionsTable = "Transactions", "TOC", "TypeOfCare"), strTOC, strStartDate.ToString("MM\/dd\/yyyy"), strEndDate.ToString("MM\/dd\/yyyy"))


                    txtChildrenMessage.Text = "Gathering Data . . . "
                    Using cn As New OleDbConnection(gblConnectionString)
                        Using cmd As New OleDbCommand(strSQLChildren, cn)
                            cn.Open()
                            Dim r As OleDbDataReader
                            r = cmd.ExecuteReader()
                            While r.Read
                                ChildrenCount = ChildrenCount + 1
                                txtChildrenMessage.Text = ChildrenCount
                            End While
                        End Using
                    End Using
                    txtChildrenMessage.Text = ChildrenCount & " Children used this Service for " & cmbTypeOfCare.Text & vbCrLf & "Between the dates shown above. "
                Else
                    MessageBox.Show("Start Date Not Lookin Good", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("End Date Not Lookin Good", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If


    End Sub
End Class
