' Shows a grid of centre booking summaries for the year-week and child ID passed to the
' constructor, fetched when the form loads.
Imports KindyManager.Services.Security

Public Class frmCentreSummary
    Private mYearWeek As String
    Private mChildID As Integer
    Private mDataTable As DataTable

    Public Sub New(yw As String, childID As Integer)
        InitializeComponent()
        mYearWeek = yw
        mChildID = childID
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The base call raises the Load event, so the empty Load handler runs before the grid is
        ' filled.
        MyBase.OnLoad(e)

        Dim d As DataEntryGenerator = New DataEntryGenerator
        mDataTable = d.GetCentreBookingSummary(mYearWeek, mChildID)
        grdSummary.DataSource = mDataTable

        ' The group box caption repeats the year-week value exactly as it was passed in.
        KmGroupBox1.Text = "Centre Summary For " + mYearWeek

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCentreSummary_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
