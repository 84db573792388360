' Checks a CCS enrolment arrangement before submission and returns every rule it breaks as a list
' of readable messages, not stopping at the first one. The rules depend on each other through a
' few shared fields: arrangement type, session indicator, notice type and the session list.
' Because of this, a single wrong value can produce several messages. The caller gets an empty
' list when nothing is wrong.
Imports VALLANOR.CCS.Client.Entities.Enrolments
Imports EVNEFEN.clsMetadataValue

Partial Public Class frmCCSEnrolmentArrangement
    Inherits Form

    ''' <summary>
    ''' The enrolment is dereferenced straight away, so it must not be Nothing. Each message begins
    ''' with " - " so that the caller can stack the messages one per line.
    ''' </summary>
    Private Function ValidateEnrolmentToSubmit(enrolment As Enrolment) As IList(Of String)

        Dim errors As New List(Of String)

        If String.IsNullOrWhiteSpace(enrolment.ArrangementType) Then errors.Add(" - Arrangement Type is required.")
        ' For a Date, Nothing is its default value, so an unset start date fails here. So does a
        ' start date of tomorrow.
        If enrolment.ArrangementStartDate = Nothing Or (enrolment.ArrangementStartDate > Date.Today) Then errors.Add(" - Invalid Arrangement Start Date, it must be prior or equals the current date.")
        If enrolment.ArrangementEndDate.HasValue Then
            ' The end date must be strictly after the start date, so an end date equal to the
            ' start date is rejected.
            If enrolment.ArrangementEndDate.Value <= enrolment.ArrangementStartDate Then errors.Add(" - Invalid Arrangement End Date, it must be greater than the arrangement start date.")
        End If

        ' Individual details belong only to CWA. Every other arrangement type must leave all four
        ' individual fields blank.
        If enrolment.ArrangementType = "CWA" Then
            ' For CWA the individual name is required when the individual crn or dob is provided
            If (Not String.IsNullOrWhiteSpace(enrolment.IndividualCrn) OrElse enrolment.IndividualDateOfBirth.HasValue) AndAlso
                (String.IsNullOrWhiteSpace(enrolment.IndividualFirstName) OrElse String.IsNullOrWhiteSpace(enrolment.IndividualLastName)) Then
                errors.Add(" - Individual First and Last Name are required.")
            End If
            ' A CRN with no date of birth is rejected because Not HasValue is True. A date of
            ' birth later than the arrangement start date is also rejected.
            If Not String.IsNullOrWhiteSpace(enrolment.IndividualCrn) AndAlso (Not enrolment.IndividualDateOfBirth.HasValue OrElse enrolment.IndividualDateOfBirth > enrolment.ArrangementStartDate) Then errors.Add(" - Individual Date of Birth invalid.")
        Else
            ' For the rest of the arrangement types, they shouldn't have individual crn and dob
            If Not String.IsNullOrWhiteSpace(enrolment.IndividualFirstName) OrElse Not String.IsNullOrWhiteSpace(enrolment.IndividualLastName) Then errors.Add(" - Individual First and Last Name must be empty for this type of arrangement.")
            If Not String.IsNullOrWhiteSpace(enrolment.IndividualCrn) OrElse enrolment.IndividualDateOfBirth.HasValue Then errors.Add(" - Individual CRN and DOB must be empty for this type of arrangement.")
        End If

        If String.IsNullOrWhiteSpace(enrolment.ChildFirstName) OrElse String.IsNullOrWhiteSpace(enrolment.ChildLastName) Then errors.Add(" - Child's name invalid or empty.")
        ' This is the same rule as for the individual. A child CRN needs a date of birth on or
        ' before the arrangement start date.
        If Not String.IsNullOrWhiteSpace(enrolment.ChildCrn) AndAlso (Not enrolment.ChildDateOfBirth.HasValue OrElse enrolment.ChildDateOfBirth > enrolment.ArrangementStartDate) Then errors.Add(" - Child's DOB is invalid.")
        ' If the dob was provided then the crn as well
        If enrolment.ChildDateOfBirth.HasValue AndAlso String.IsNullOrWhiteSpace(enrolment.ChildCrn) Then errors.Add(" - Child's CRN is required when provided the child's DOB.")

        ' Any value in DateOfEvent is an error for notice type 200A.
        If enrolment.NoticeType = "200A" And enrolment.DateOfEvent.HasValue Then errors.Add(" - Date of event must be empty for this notice type.")
        ' The comparisons are on a nullable date. When DateOfEvent is empty they yield Nothing,
        ' which If treats as False, so no message is added. A 200D date of event must lie between
        ' the arrangement start date and today, inclusive of both.
        If enrolment.NoticeType = "200D" AndAlso (enrolment.DateOfEvent < enrolment.ArrangementStartDate OrElse enrolment.DateOfEvent > Date.Today) Then errors.Add(" - Date of event is invalid.")

        If enrolment.ArrangementType = "CWA" OrElse enrolment.ArrangementType = "CWA" Then
            If String.IsNullOrWhiteSpace(enrolment.SessionIndicator) Then errors.Add(" - Session Indicator is required.")
        End If

        ' Casual or blank indicators must not carry a week cycle. Indicators other than C, R and B
        ' are not checked against the cycle at all.
        If enrolment.SessionIndicator = "C" OrElse String.IsNullOrWhiteSpace(enrolment.SessionIndicator) Then
            If enrolment.NumberOfWeeksCycle.HasValue Then errors.Add(" - Number of Weeks Cycle must be empty for this type of Session and/or Arrangement.")
        End If


        If enrolment.SessionIndicator = "R" OrElse enrolment.SessionIndicator = "B" Then
            If enrolment.NumberOfWeeksCycle Is Nothing Then errors.Add(" - Number of Weeks Cycle is required.")
        End If

        If enrolment.ArrangementType = "CWA" OrElse enrolment.ArrangementType = "RA" Then
            If String.IsNullOrWhiteSpace(enrolment.SigningPartyIndividualFirstName) OrElse String.IsNullOrWhiteSpace(enrolment.SigningPartyIndividualLastName) Then errors.Add(" - Signing Party Name is required.")
        End If

        If enrolment.ArrangementType = "OA" Then
            If String.IsNullOrWhiteSpace(enrolment.SigningPartyOrganisationName) Then errors.Add(" - Signing Party Organisation is required.")
        End If

        ' Sessions being Nothing and Sessions being empty both give 0 here. Both cases go to the
        ' Else branch.
        Dim sessionCount = If(enrolment.Sessions?.Count(), 0)
        If sessionCount > 0 Then

            If String.IsNullOrWhiteSpace(enrolment.SessionIndicator) Then errors.Add(" - Session indicator is required when there are sessions provided.")

            ' The comparison with a nullable cycle count of 1 is False when the count is empty, so
            ' this check is skipped in that case. With a cycle of 1, at least one session must
            ' have CycleWeekNumber 1, and a missing week number counts as 0.
            If enrolment.SessionIndicator.StringIn({"R", "B"}) AndAlso enrolment.NumberOfWeeksCycle = 1 AndAlso
                    Not enrolment.Sessions.Any(Function(s) s.CycleWeekNumber.GetValueOrDefault(0) = 1) Then
                errors.Add(" - For this Session Indicator and Number of Weeks, at least one entry should be provided in Week 1.")
            End If

            ' With a cycle of 2, any session whose week number is missing adds this message.
            If enrolment.SessionIndicator.StringIn({"R", "B"}) AndAlso enrolment.NumberOfWeeksCycle = 2 AndAlso
                    enrolment.Sessions.Any(Function(s) s.CycleWeekNumber Is Nothing) Then
                errors.Add(" - For this Session Indicator and Number of Weeks, at least one entry should be provided in either weeks 1 or 2.")
            End If

            ' Routine and Casual indicators require every session to share the matching type code,
            ' ROUTIN or CASUAL. Indicator B accepts a mix.
            If enrolment.SessionIndicator = "R" AndAlso enrolment.Sessions.Any(Function(s) s.SessionType <> "ROUTIN") Then errors.Add(" - For Session Indicator = Routine, all sessions must be of type Routine also.")
            If enrolment.SessionIndicator = "C" AndAlso enrolment.Sessions.Any(Function(s) s.SessionType <> "CASUAL") Then errors.Add(" - For Session Indicator = Casual, all sessions must be of type Casual also.")

            If enrolment.Sessions.Any(Function(s) s.SessionType = "ROUTIN" AndAlso String.IsNullOrWhiteSpace(s.SessionDay)) Then
                errors.Add(" - Sessions with type Routine must have the session day specified.")
            End If

            ' StartTime and EndTime are compared against their type's default value, so an unset
            ' time is caught by that equality.
            If enrolment.Sessions.Any(Function(s) s.SessionType = "ROUTIN" AndAlso s.StartTime = Nothing) Then
                errors.Add(" - Sessions with type Routine must have the start time specified.")
            End If

            If enrolment.Sessions.Any(Function(s) s.SessionType = "ROUTIN" AndAlso s.EndTime = Nothing) Then
                errors.Add(" - Sessions with type Routine must have the end time specified.")
            End If

            ' IsNullOrEmpty is used here and at the next check, so a value made only of spaces
            ' passes. Elsewhere IsNullOrWhiteSpace is used, which would reject it.
            If enrolment.Sessions.Any(Function(s) String.IsNullOrEmpty(s.SessionUnitOfMeasure)) Then
                errors.Add(" - All sessions must have the unit of measure specified")
            End If

            If enrolment.Sessions.Any(Function(s) String.IsNullOrEmpty(s.CasualSessionDescription) AndAlso s.SessionType = "CASUAL") Then
                errors.Add(" - Sessions with type Casual must have the Session Description specified.")
            End If

        Else

            ' An indicator with no sessions is an error. CWA and PEA also need sessions even when
            ' the indicator is blank, so both messages can appear together.
            If Not String.IsNullOrWhiteSpace(enrolment.SessionIndicator) Then errors.Add(" - When session indicator is provided, need to add at least one session.")
            ' If not sessions are provided for a PEA or CWA enrolment then error
            If enrolment.ArrangementType = "CWA" OrElse enrolment.ArrangementType = "PEA" Then errors.Add(" - Sessions are required for this type of arrangement.")

        End If

        Return errors.ToList

    End Function

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other part of this class attach to the label's
    ''' events.
    ''' </summary>
    Friend WithEvents lblProcessStatus As Label
End Class
