''' <summary>
''' A report picker: a list box offers roll, booking and excursion report kinds, and choosing one
''' swaps a matching selection control into Panel1, held in mCurrCtrl. Load fills the list, adding
''' the school and excursion entries only when the database holds at least one classification of
''' that type. The selection handler builds controls only in interactive mode. In auto mode Load
''' itself selects the named report and creates its control with auto arguments. The Print button
''' prints whichever control mCurrCtrl holds and closes the form after printing in auto mode.
''' </summary>
Public Class frmRollReportSelection
    ''' <summary>
    ''' Compared with the list box index before a control is rebuilt. It stays -1 in this class, so
    ''' the check only skips the rebuild when the selection is cleared (index -1).
    ''' </summary>
    Private mLastIndex As Integer = -1
    ''' <summary>
    ''' The one selection control hosted in Panel1, or Nothing. Each swap removes and disposes it
    ''' first, and Print reads it.
    ''' </summary>
    Private mCurrCtrl As Windows.Forms.Control

    ''' <summary>
    ''' Set once by the constructor. AutoRun turns off the selection handler and makes Print close
    ''' the form. AutoReportName picks which report Load opens ("Bookings" or "TeachersRoll"), and
    ''' AutoYearWeek is passed to that report's control.
    ''' </summary>
    Private AutoRun As Boolean = False
    Private AutoYearWeek As String = ""
    Private AutoReportName As String = ""
    ''' <summary>
    ''' With the defaults (False, "", "") the form runs interactively. Any other AutoReportName
    ''' leaves Load with no report control created.
    ''' </summary>
    Public Sub New(Optional ByVal RunInAutoMode As Boolean = False, Optional ByVal RunForYearWeek As String = "", Optional ByVal NameOfReport As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AutoRun = RunInAutoMode
        AutoYearWeek = RunForYearWeek
        AutoReportName = NameOfReport
    End Sub
    Private Sub lbClassificationType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbClassificationType.SelectedIndexChanged
        ' In auto mode Load calls SetSelected, which raises this event. The guard stops a second
        ' control being built over the one Load adds.
        If Not AutoRun Then
            If lbClassificationType.SelectedIndex <> mLastIndex Then
                ' The old control is removed from Panel1 and disposed before a new one is made, so
                ' only one control is ever hosted and discarded ones release their window handles.
                If Not mCurrCtrl Is Nothing Then
                    If Panel1.Controls.Contains(mCurrCtrl) Then
                        Panel1.Controls.Remove(mCurrCtrl)
                    End If
                    mCurrCtrl.Dispose()
                    mCurrCtrl = Nothing
                End If

                ' Each test compares the selected item with a string that Load adds. The two must
                ' match exactly, including the extra spaces in "Daily     by School". An item with
                ' no matching test leaves mCurrCtrl as Nothing.
                If lbClassificationType.SelectedItem = "Roll - Daily" Then
                    mCurrCtrl = New CtrlDailyRollSelection
                    Panel1.Controls.Add(mCurrCtrl)
                End If


                If lbClassificationType.SelectedItem = "Roll - Weekly" Then
                    mCurrCtrl = New CtrlWeeklyRollSelection
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Roll - Teachers" Then
                    mCurrCtrl = New CtrlTeachersRollSelection("Teachers Roll")
                    Panel1.Controls.Add(mCurrCtrl)
                End If

                If lbClassificationType.SelectedItem = "Roll - Absences" Then
                    mCurrCtrl = New CtrlAbsencesRollSelection("Absences Roll")
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Teachers Food Chart" Then
                    mCurrCtrl = New CtrlTeachersRollSelection("Teachers Food Chart")
                    Panel1.Controls.Add(mCurrCtrl)
                End If

                If lbClassificationType.SelectedItem = "Roll - School Transport" Then
                    mCurrCtrl = New CtrlSchoolTransport("School Transport")
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Booking Report" Then
                    mCurrCtrl = New CtrlBookingsSelection()
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Booking Vs Entitlements" Then
                    mCurrCtrl = New CtrlBookingsVsEntitlements()
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Weekly by School" Then
                    mCurrCtrl = New ctrlWeeklyBySchoolSelection("Weekly by School")
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Daily     by School" Then
                    mCurrCtrl = New CtrlDailyRollBySchoolSelection("Daily by School")
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Roll - Term" Then
                    ' The form is grown relative to its MDI parent, for example a parent of 900
                    ' pixels gives 650. This needs MdiParent to be set, or the access fails.
                    Me.Height = Me.MdiParent.Height - 250
                    mCurrCtrl = New CrtlQuaterlyRollSelection("Term Roll")
                    ' The control is stretched to the panel's current height, which for "Roll -
                    ' Term" already reflects the form resize above.
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Excursion - Confirmations" Then
                    mCurrCtrl = New CrtlExcursionConfirmationsSelection("Excursion - Confirmations")
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Excursion - Prority By Class" Then
                    mCurrCtrl = New CtrlExcursionListingByClass("By Class")
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Excursion - Prority By Excursion" Then
                    mCurrCtrl = New CtrlExcursionListingByClass("By Excursion")
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "Excursion - Roll" Then
                    mCurrCtrl = New CtrlExcursionRoll()
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
                If lbClassificationType.SelectedItem = "New Roll - Daily" Then
                    mCurrCtrl = New CtrlDailyRollSelectionTest()
                    mCurrCtrl.Height = Panel1.Height
                    Panel1.Controls.Add(mCurrCtrl)
                End If
            End If
        End If

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If Not mCurrCtrl Is Nothing Then
            ' Every control placed in mCurrCtrl must implement IPrint, or DirectCast throws
            ' InvalidCastException. If nothing is selected, printing is skipped.
            DirectCast(mCurrCtrl, IPrint).Print()
        End If
        ' In auto mode, the form closes after one print whether or not a control was printed.
        If AutoRun Then Me.Close()
    End Sub

    Private Sub frmRollReportSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The number of school classifications, converted implicitly to Integer. It gates the
        ' three school-based entries below.
        Dim schoolCount As Integer = gblDBConnector.GetSQLValue("Select Count(ID) as CountSchools From Classifications Where TypeID = " & CLng(TypeOfClassification.SchoolsType))

        ' The order of the items added here sets the index that SetSelected uses below.
        lbClassificationType.Items.Clear()
        lbClassificationType.Items.Add("Roll - Daily")
        lbClassificationType.Items.Add("Roll - Weekly")
        lbClassificationType.Items.Add("Roll - Term")
        lbClassificationType.Items.Add("Roll - Teachers")
        lbClassificationType.Items.Add("Roll - Absences")
        lbClassificationType.Items.Add("Booking Report")
        lbClassificationType.Items.Add("Booking Vs Entitlements")
        lbClassificationType.Items.Add("Teachers Food Chart")
        If schoolCount > 0 Then lbClassificationType.Items.Add("Roll - School Transport")
        If schoolCount > 0 Then lbClassificationType.Items.Add("Weekly by School")
        If schoolCount > 0 Then lbClassificationType.Items.Add("Daily     by School")
        If gblDBConnector.GetSQLValue("Select Count(ID) as CountSchools From Classifications Where TypeID = " & CLng(TypeOfClassification.ExcursionType)) > 0 Then
            lbClassificationType.Items.Add("Excursion - Confirmations")
            lbClassificationType.Items.Add("Excursion - Prority By Class")
            lbClassificationType.Items.Add("Excursion - Prority By Excursion")
            lbClassificationType.Items.Add("Excursion - Roll")
        End If

        lbClassificationType.Items.Add("New Roll - Daily")

        ' Finds the item by text because its index depends on which optional entries were added.
        ' The control is then built directly with the auto flag and the year-week, not by the
        ' selection handler.
        If AutoReportName = "Bookings" Then
            For I As Integer = 0 To lbClassificationType.Items.Count - 1
                If lbClassificationType.Items(I).ToString = "Booking Report" Then
                    lbClassificationType.SetSelected(I, True)
                    Exit For
                End If
            Next
            mCurrCtrl = New CtrlBookingsSelection(True, AutoYearWeek)
            Panel1.Controls.Add(mCurrCtrl)
            ' Lets pending window messages, such as painting the newly added control, be processed
            ' before Load returns.
            Application.DoEvents()
        End If

        If AutoReportName = "TeachersRoll" Then
            For I As Integer = 0 To lbClassificationType.Items.Count - 1
                If lbClassificationType.Items(I).ToString = "Roll - Teachers" Then
                    lbClassificationType.SetSelected(I, True)
                    Exit For
                End If
            Next
            ' Same pattern as "Bookings": the "Teachers Roll" control is created in auto mode with
            ' AutoYearWeek.
            mCurrCtrl = New CtrlTeachersRollSelection("Teachers Roll", True, AutoYearWeek)
            Panel1.Controls.Add(mCurrCtrl)
            Application.DoEvents()
        End If


    End Sub
End Class
