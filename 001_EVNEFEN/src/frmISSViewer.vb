''' <summary>
''' Shows the inclusion support cases held for the centre's enrolments and, for the case
''' selected, its support hours (payment types and balances) and its care hours by day.
''' </summary>
Public Class frmISSViewer

    Private Sub frmISSViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCases()
    End Sub

    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        LoadCases()
    End Sub

    Private Sub LoadCases()
        ' The left joins keep cases that have no matching CCMSEnrolments row or child; their
        ' ChildName is then empty. The parentheses around the first join are needed by the Access
        ' SQL syntax used for multiple joins. The newest start date comes first.
        dgvCases.DataSource = gblDBConnector.GetDataTable("Select ISCase.ISCaseID, Children.Surname & ' ' & Children.FirstName AS ChildName, ISCase.EnrolmentID, " &
                                                          "ISCase.Status, ISCase.ISCaseType, ISCase.ISCaseStartDate, ISCase.ISCaseEndDate, ISCase.ISReviewDate, " &
                                                          "ISCase.ISFFirstname, ISCase.ISFLastname, ISCase.PrimaryCarerFirstname, ISCase.PrimaryCarerLastname, " &
                                                          "ISCase.CareProvision, ISCase.CCBApprovalID " &
                                                          "From (ISCase Left Join CCMSEnrolments On ISCase.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " &
                                                          "Left Join Children On CCMSEnrolments.ChildID = Children.ID Order By ISCase.ISCaseStartDate Desc")
        ' Refreshes the detail grids for the row that is now current.
        LoadCaseDetails()
    End Sub

    Private Sub dgvCases_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCases.SelectionChanged
        LoadCaseDetails()
    End Sub

    Private Sub LoadCaseDetails()
        Dim caseID As String = ""
        ' With no current row, caseID stays an empty string and both detail queries run with it.
        If dgvCases.CurrentRow IsNot Nothing Then caseID = dbNullCheck(dgvCases.CurrentRow.Cells("ISCaseID").Value)
        dgvPaymentTypes.DataSource = GetCaseRows("Select FACSIAEnrolmentID, PaymentType, Period, Hours, Tolerance, Balance From ISCasePaymentType Where ISCaseID = ?", caseID)
        dgvCareHours.DataSource = GetCaseRows("Select FACSIAEnrolmentID, DayOfCare, PaymentType, MaximumHrsForSetting From ISCaseHours Where ISCaseID = ?", caseID)
    End Sub

    ''' <summary>
    ''' Fills a table from a select that has a single ? bound to the case id. The adapter opens and
    ''' closes the connection itself.
    ''' </summary>
    Private Function GetCaseRows(sql As String, caseID As String) As DataTable
        Dim table As New DataTable
        Using da As New OleDb.OleDbDataAdapter(sql, gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@ISCaseID", caseID)
            da.Fill(table)
        End Using
        Return table
    End Function

End Class
