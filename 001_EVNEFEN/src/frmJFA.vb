' Loads the JFA rows stored for one enrolment from CCMSJFA into the list view, one item per row,
' with start date, end date, days and comments columns.
Imports System.Data.OleDb

Public Class frmJFA

    Sub New(ByVal enrolmentID As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim cmdSelect As OleDbCommand
        Dim cnSelect As OleDbConnection
        Dim drChild As IDataReader
        Dim s As String
        cnSelect = New OleDbConnection(gblConnectionString)

        Try
            cnSelect.Open()
            cmdSelect = New OleDbCommand("Select * from CCMSJFA where EnrolmentID = ?", cnSelect)
            ' A Nothing enrolment ID is sent as an empty string.
            cmdSelect.Parameters.AddWithValue("?", If(enrolmentID, ""))
            drChild = cmdSelect.ExecuteReader

            While drChild.Read
                Dim liX As ListViewItem

                s = ""

                s = DateCheckToStr(drChild("StartDate"))
                liX = ListView1.Items.Add(s)
                liX.SubItems.Add(DateCheckToStr(drChild("EndDate")))
                liX.SubItems.Add(dbNullCheck(drChild("Days")))
                liX.SubItems.Add(dbNullCheck(drChild("Comments")))
            End While

            Me.Label1.Text = "JFA Records - as of when last Synchronized"
        Catch ex As Exception
        Finally
            If drChild IsNot Nothing Then drChild.Close()
            cnSelect.Close()
        End Try
    End Sub
End Class
