Public Class frmSession
    ''' <summary>
    ''' Class row the sessions belong to; its Name, ID and ClassificationsGuid are copied into every
    ''' session row this form creates or saves.
    ''' </summary>
    Private selClass As DataRow
    ''' <summary>
    ''' Session being edited; Nothing means a new session, and the save handlers then replace it
    ''' with a fresh row from the Sessions table.
    ''' </summary>
    Private selSession As DataRow
    Private ds As DataSet
    ''' <summary>
    ''' Set only while the COVID-19 handler changes the pickers, so the start/end check in
    ''' StartFinishChanged raises no message box for those changes.
    ''' </summary>
    Private ByPassChecks As Boolean = False

    Public Sub New(ds As DataSet, selectedClass As DataRow)
        Me.New(ds, selectedClass, Nothing)
    End Sub

    Public Sub New(ds As DataSet, selectedClass As DataRow, selectedSession As DataRow)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        selClass = selectedClass
        selSession = selectedSession
        Me.ds = ds
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Init()

    End Sub
    ''' <summary>
    ''' Fills the controls from the selected session, or sets defaults of 09:00 to 17:00 and 8 hours
    ''' for a new one.
    ''' </summary>
    Private Sub Init()
        lblClassName.Text = selClass("Name").ToString
        If selSession IsNot Nothing Then
            txtName.Text = selSession("Name").ToString
            txtCost.Text = DBDecToCurrStr(selSession("Cost"))
            dtpStartTime.Value = DBToTimeDTP(selSession("Start"), GetTodayTime(0, 0, 0))
            dtpEndTime.Value = DBToTimeDTP(selSession("Finish"), GetTodayTime(0, 0, 0))
            txtHours.Text = DBToDec(selSession("Hours"))
        Else
            dtpStartTime.Value = GetTodayTime(9, 0, 0)
            dtpEndTime.Value = GetTodayTime(17, 0, 0)
            txtHours.Text = 8
        End If

        ' Handlers are attached after the initial values are set, so loading a session neither
        ' triggers the time check nor overwrites the stored Hours.
        AddHandler dtpStartTime.ValueChanged, AddressOf StartFinishChanged
        AddHandler dtpEndTime.ValueChanged, AddressOf StartFinishChanged
    End Sub

    ''' <summary>
    ''' Recomputes Hours from the two pickers, rounded to two places; for example 09:00 to 17:30
    ''' gives 8.5. When the start is later than the end, the message is shown instead and Hours
    ''' keeps its old value.
    ''' </summary>
    Private Sub StartFinishChanged(sender As Object, e As EventArgs)

        If ByPassChecks = False AndAlso dtpStartTime.Value > dtpEndTime.Value Then
            MsgBox("Start time can not be greater the end time", , "Invalid Times")
        Else
            Dim startFinishDiff As TimeSpan = dtpEndTime.Value.Subtract(dtpStartTime.Value)
            txtHours.Text = Math.Round(startFinishDiff.TotalHours, 2)

        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim dt As DataTable = ds.Tables("Sessions")

        Dim bolNewSession As Boolean
        ' A new row stays detached until it passes validation and is added at the end, so a
        ' rejected save leaves the table unchanged.
        If selSession Is Nothing Then
            selSession = dt.NewRow
            selSession("SessionsGuid") = Guid.NewGuid.ToString
            selSession("CentreGuid") = clsCentreDetails.CentreGUID
            selSession("Visible") = True
            selSession("ExcludeFromKiosk") = False
            bolNewSession = True
        End If

        If Len(txtName.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        ' Any time in the midnight hour is rejected, so 00:30 fails this check.
        If dtpStartTime.Value.Hour = 0 Then
            MsgBox("Please enter a valid start time")
            Exit Sub
        End If

        If dtpEndTime.Value.Hour = 0 Then
            MsgBox("Please enter a valid end time")
            Exit Sub
        End If

        If dtpStartTime.Value >= dtpEndTime.Value Then
            MsgBox("End time must be after start time")
            Exit Sub
        End If

        ' Contains is case-sensitive. Names containing "ISS" or "Makeup" always get a cost of 0,
        ' while other names need a positive cost unless the centre is a PreSchool.
        If txtName.Text.Contains("ISS") OrElse txtName.Text.Contains("Makeup") Then
            txtCost.Text = 0
        ElseIf clsCentreDetails.CentreType <> TypeOfCentre.PreSchool AndAlso StringToDec(txtCost.Text) <= 0 Then
            MsgBox("Please enter a valid cost")
            Exit Sub
        End If

        selSession("Name") = txtName.Text
        selSession("Cost") = StringToDec(txtCost.Text)
        selSession("Start") = dtpStartTime.Value
        selSession("Finish") = dtpEndTime.Value
        selSession("Hours") = StringToDec(txtHours.Text)

        selSession("ClassID") = selClass("ID")
        selSession("ClassGuid") = selClass("ClassificationsGuid")
        selSession("ClassGuid") = selClass("ClassificationsGuid")
        selSession("ModifiedOn") = Today.ToString
        selSession("ModifiedBy") = clsCentreDetails.KMLoginFullName
        selSession("Visible") = True
        ' Only new rows need adding. Edited rows are already in the table, and the adapter sees
        ' them through their Modified state.
        If selSession.RowState = DataRowState.Detached Then dt.Rows.Add(selSession)

        SaveToDB()

    End Sub


    ''' <summary>
    ''' Builds an adapter over the Sessions table and pushes every pending change in the DataSet,
    ''' then sets DialogResult so the modal form closes with OK.
    ''' </summary>
    Private Sub SaveToDB()
        Dim objDBConnection As IDbConnection = gblDBConnector.GetDbConnection

        Dim objDBAdapt As IDbDataAdapter = gblDBConnector.BuildDataAdapter(objDBConnection, "select * from Sessions", "Sessions")

        objDBAdapt.Update(ds)
        DialogResult = DialogResult.OK

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Adds, for the selected class, each of the two COVID-19 sessions that does not already exist,
    ''' then saves and closes the form. Setting the picker Text fires StartFinishChanged, so the
    ''' bypass flag is raised first.
    ''' </summary>
    Private Sub butCovid19Session_Click(sender As Object, e As EventArgs) Handles butCovid19Session.Click
        ByPassChecks = True
        Dim dt As DataTable = ds.Tables("Sessions")

        ' DataTable.Select filter on class and exact name; an empty result means this class has no
        ' "last day of care" session yet.
        Dim CovidDrs() As DataRow = dt.Select(String.Format("ClassGuid = '{0}' and Name = '{1}' ", selClass("ClassificationsGuid"), "COVID-19 last day of care"))
        If CovidDrs.Length = 0 Then
            selSession = dt.NewRow
            selSession("SessionsGuid") = Guid.NewGuid.ToString
            selSession("CentreGuid") = clsCentreDetails.CentreGUID
            selSession("Visible") = True
            selSession("ExcludeFromKiosk") = False
            selSession("Name") = "COVID-19 last day of care"
            selSession("Cost") = 0
            selSession("Start") = "22:00"
            selSession("Finish") = "22:15"
            selSession("Hours") = 0

            selSession("ClassID") = selClass("ID")
            selSession("ClassGuid") = selClass("ClassificationsGuid")
            selSession("ModifiedOn") = Today.ToString
            selSession("ModifiedBy") = clsCentreDetails.KMLoginFullName
            selSession("Visible") = True

            dtpStartTime.Text = "22:00"
            dtpEndTime.Text = "22:15"
            ' Hours is taken from the pickers after setting them; 22:00 to 22:15 gives 0.25.
            Dim startFinishDiff As TimeSpan = dtpEndTime.Value.Subtract(dtpStartTime.Value)
            selSession("Hours") = Math.Round(startFinishDiff.TotalHours, 2)
            dt.Rows.Add(selSession)

        End If

        ' Either spelling counts as the existing update session, so a class that has one does not
        ' get a duplicate. For a new row, 00:01 to 00:30 gives 29 minutes, which rounds to 0.48
        ' hours.
        Dim CovidDrs2() As DataRow = dt.Select(String.Format("ClassGuid = '{0}' and (Name = '{1}' or Name = '{2}'  )", selClass("ClassificationsGuid"), "COVID-19 service update", "COVID-19 System Update"))
        If CovidDrs2.Length = 0 Then
            selSession = dt.NewRow
            selSession("SessionsGuid") = Guid.NewGuid.ToString
            selSession("CentreGuid") = clsCentreDetails.CentreGUID
            selSession("Visible") = True
            selSession("ExcludeFromKiosk") = False
            selSession("Name") = "COVID-19 service update"
            selSession("Cost") = 0
            selSession("Start") = "00:01"
            selSession("Finish") = "00:30"
            selSession("Hours") = 0

            selSession("ClassID") = selClass("ID")
            selSession("ClassGuid") = selClass("ClassificationsGuid")
            selSession("ModifiedOn") = Today.ToString
            selSession("ModifiedBy") = clsCentreDetails.KMLoginFullName
            selSession("Visible") = True

            dtpStartTime.Text = "00:01"
            dtpEndTime.Text = "00:30"
            Dim startFinishDiff As TimeSpan = dtpEndTime.Value.Subtract(dtpStartTime.Value)
            selSession("Hours") = Math.Round(startFinishDiff.TotalHours, 2)
            dt.Rows.Add(selSession)

        End If

        ' Runs even when both sessions already exist, so the form still closes with OK.
        SaveToDB()
        ByPassChecks = False
    End Sub
End Class
