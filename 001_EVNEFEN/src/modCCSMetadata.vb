Imports VALLANOR.CCS.Client.Constants

''' <summary>
''' The CCS code lists offered in the enrolment, booking and personnel forms. Each call gives a
''' new list, so a caller may insert its own blank first entry.
''' </summary>
Public Module modCCSMetadata

    Private Function ToMetadataList(pairs As IEnumerable(Of KeyValuePair(Of String, String))) As List(Of clsMetadataValue)
        Return pairs.Select(Function(p) New clsMetadataValue(p.Key, p.Value)).ToList()
    End Function

    ''' <summary>
    ''' Additional absence reasons a session report can carry.
    ''' </summary>
    Public Function GetAbsenceReasons() As List(Of clsMetadataValue)
        Return ToMetadataList(New Dictionary(Of String, String) From {
            {"ILLNES", "Illness with medical certificate"},
            {"NONIMM", "Non-immunisation (exclusion from care)"},
            {"PARSHA", "Shared care (court order or parenting plan)"},
            {"LOCEMG", "Local emergency"},
            {"PUPHOL", "Public holiday"},
            {"OTHER", "Other"}})
    End Function

    ''' <summary>
    ''' Reasons a provider may give when changing a session report.
    ''' </summary>
    Public Function GetReasonsForChange() As List(Of clsMetadataValue)
        Return ToMetadataList(CCSConstants.SessionReportReasonsForChange.AllSelectable)
    End Function

    Public Function GetStates() As List(Of clsMetadataValue)
        Return ToMetadataList(New Dictionary(Of String, String) From {
            {"ACT", "Australian Capital Territory"}, {"NSW", "New South Wales"}, {"NT", "Northern Territory"},
            {"QLD", "Queensland"}, {"SA", "South Australia"}, {"TAS", "Tasmania"}, {"VIC", "Victoria"}, {"WA", "Western Australia"}})
    End Function

    Public Function GetEnrolmentArrangementType() As List(Of clsMetadataValue)
        Return ToMetadataList(CCSConstants.EnrolmentArrangementTypes.All)
    End Function

    Public Function GetReasonForPEAType() As List(Of clsMetadataValue)
        Return ToMetadataList(CCSConstants.EnrolmentReasonsForPEA.All)
    End Function

    ''' <summary>
    ''' 200A is the first notice of an enrolment; 200D a later update, which carries a date of
    ''' event.
    ''' </summary>
    Public Function GetNoticeType() As List(Of clsMetadataValue)
        Return ToMetadataList(New Dictionary(Of String, String) From {{"200A", "Initial notice"}, {"200D", "Subsequent update"}})
    End Function

    ''' <summary>
    ''' R: routine sessions only; C: casual sessions only; B: both.
    ''' </summary>
    Public Function GetSessionIndicator() As List(Of clsMetadataValue)
        Return ToMetadataList(New Dictionary(Of String, String) From {{"R", "Routine"}, {"C", "Casual"}, {"B", "Both routine and casual"}})
    End Function

End Module
