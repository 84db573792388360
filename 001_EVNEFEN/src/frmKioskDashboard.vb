' Builds a per-class attendance chart for the current day from the kiosk admin API. On load, the
' form picks the testing or live API address from the training-mode setting. Clicking the button
' authenticates, fetches the week's bookings, keeps today's, groups them by class name and plots
' signed-in, signed-out and total counts as three parallel chart series.
Imports Newtonsoft.Json.Linq
Imports System.Windows.Threading

Public Class frmKioskDashboard

    Dim kioskClient As New AdminApiClient

    Dim authToken As String

    Dim uiDispatcher As Dispatcher

    Dim trainingModeActivated As Boolean

    Private Sub frmKioskDashboard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        uiDispatcher = Dispatcher.CurrentDispatcher

        trainingModeActivated = My.Settings.KM_KioskTrainingModeActivated

        ' The client built here replaces the default one from the field, so the button only
        ' reaches the address chosen by this setting.
        If trainingModeActivated Then
            kioskClient = New AdminApiClient(My.Settings.KM_AdminKioskTestingUrl)
        Else
            kioskClient = New AdminApiClient(My.Settings.KM_AdminKioskUrl)
        End If
    End Sub

    Public Sub RefreshStudentsInCentreChart()

    End Sub

    Private Async Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim authToken = Await kioskClient.KioskAuthenticate()

        Dim result As JObject = Await kioskClient.GetWeekWithoutSignatureData(authToken, "1834")

        Dim bookings As JArray = result("bookings")

        ' Take only Today
        Dim bookingsToday As New JArray(bookings.Where(Function(token) (token("date").ToObject(Of DateTime) - Date.Today).TotalDays = 0))

        ' All three series are cleared together so that their point indexes stay aligned, one
        ' point per class, on each click.
        Chart1.Series("StudentsInCentre").Points.Clear()
        Chart1.Series("StudentsSignedOut").Points.Clear()
        Chart1.Series("NumberOfStudents").Points.Clear()

        Dim chartItems As New List(Of ChartStudentsInCentreItem)

        For Each classGroup In bookingsToday.GroupBy(Function(token) token("className").ToString()).OrderBy(Function(group) group.Key)
            Dim classItem As New ChartStudentsInCentreItem
            classItem.ClassName = classGroup.Key
            ' A missing or null timestamp formats as empty text, so here "in centre" means signed
            ' in and not yet signed out. For example, 5 bookings with 2 in centre and 1 signed out
            ' give 2, 1 and 5.
            classItem.StudentsSignedIn = (From token In classGroup Where (Not String.IsNullOrEmpty(String.Format("{0}", token("signInDateTime"))) And String.IsNullOrEmpty(String.Format("{0}", token("signOutDateTime"))))).Count
            classItem.StudentsSignedOut = (From token As JToken In classGroup Where Not String.IsNullOrEmpty(String.Format("{0}", token("signOutDateTime")))).Count()
            classItem.NumberOfStudents = (From token In classGroup).Count()

            ' A class with nobody in centre is marked empty, so it shows no bar but keeps its axis
            ' label.
            Chart1.Series("StudentsInCentre").Points.Add(New DataVisualization.Charting.DataPoint With {
                                                    .AxisLabel = classItem.ClassName,
                                                    .IsEmpty = classItem.StudentsSignedIn = 0,
                                                    .YValues = New Double() {classItem.StudentsSignedIn}
                                                    })
            Chart1.Series("StudentsSignedOut").Points.AddY(classItem.StudentsSignedOut)

            ' Simply to center up the chart
            Chart1.Series("NumberOfStudents").Points.AddY(classItem.NumberOfStudents)
        Next

        Chart1.ChartAreas(0).AxisX.IsMarginVisible = True

    End Sub
End Class

''' <summary>
''' Holds one class's counts while its chart points are built.
''' </summary>
Public Class ChartStudentsInCentreItem
    Public Property ClassName As String
    Public Property StudentsSignedIn As Integer
    Public Property StudentsSignedOut As Integer
    Public Property NumberOfStudents As Integer
End Class
