''' <summary>
''' The centre's bookings for one week, per class and day, opened from the CCS bookings form. The
''' counts come from clsAccountGenerator, which reads the AccountTransactions bookings.
''' </summary>
Public Class frmCCSCentreSummary
    Private mYearWeek As String
    Private mChildGuid As Guid
    Private mDataTable As DataTable

    Public Sub New(yw As String, childGuid As Guid)
        InitializeComponent()
        mYearWeek = yw
        mChildGuid = childGuid
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Dim d As New clsAccountGenerator
        mDataTable = d.GetCentreBookingSummary(mYearWeek, mChildGuid)
        grdSummary.DataSource = mDataTable

        KmGroupBox1.Text = "Centre Summary For " + mYearWeek
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
