' The request and answer entities of the CCMS v2 services (CCMSApiClient), serialized as JSON with
' their property names.

Namespace Global.CCSServiceProxy.CCMS.Entities

    ''' <summary>
    ''' This class serves both the enrolments listed on an IS case and the enrolments sent with a
    ''' new IS case claim.
    ''' </summary>
    Public Class Enrolment
        Public Property EnrolmentId As String
    End Class

    Public Class AdditionalEducator
        Public Property AdditionalEducatorId As String
        Public Property AdditionalEducatorFirstName As String
        Public Property AdditionalEducatorLastName As String
        ''' <summary>
        ''' The care date is not nullable, so an unset date is sent as 0001-01-01T00:00:00 rather
        ''' than omitted.
        ''' </summary>
        Public Property CareDate As Date
        ''' <summary>
        ''' Hours travel as text, in whatever format the caller puts here.
        ''' </summary>
        Public Property AdditionalEducatorHours As String
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.Messages

    ''' <summary>
    ''' RetrieveMessages sends this object as given; no field gets a default.
    ''' </summary>
    Public Class MessagesInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ApprovalId As String
        ''' <summary>
        ''' This value is sent as text, not as a JSON boolean.
        ''' </summary>
        Public Property OnlyNewMessages As String
        ''' <summary>
        ''' An unset page size is sent as 0.
        ''' </summary>
        Public Property PageSize As Integer
        ''' <summary>
        ''' Nothing is written as JSON null; only the nullable dates can be left empty this way.
        ''' </summary>
        Public Property StartDate As Date?
        Public Property EndDate As Date?
    End Class

    Public Class MessagesOutput
        Public Property ReturnMessage As String
        ''' <summary>
        ''' This is Nothing when the answer has no ListOfMessages. The JSON shape is
        ''' {"ListOfMessages":{"Message":[...]}}.
        ''' </summary>
        Public Property ListOfMessages As ListOfMessages
    End Class

    Public Class ListOfMessages
        ''' <summary>
        ''' The list starts empty, and Newtonsoft adds the received items to this same list. It
        ''' becomes Nothing only if the answer sets Message to null.
        ''' </summary>
        Public Property Message As New List(Of Message)
    End Class

    Public Class Message
        Public Property ApprovalId As String
        Public Property MessageId As String
        ''' <summary>
        ''' A JSON null here makes deserialization fail, because Date cannot hold it. An absent
        ''' field leaves 0001-01-01.
        ''' </summary>
        Public Property Generated As Date
        Public Property Source As String
        Public Property SourceId As String
        Public Property Type As String
        Public Property DateOfEffect As Date
        Public Property Comments As String
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.Payment

    ''' <summary>
    ''' Each instance is one remittance line. The type is shared by RemittanceOutput and by the
    ''' payments of an innovative-solutions case claim.
    ''' </summary>
    Public Class Payment
        Public Property PaymentLineItemId As String
        Public Property ClearingNumber As String
        Public Property PayeeId As String
        Public Property CaseId As String
        Public Property CaseClaimId As String
        Public Property DatePaid As Date
        Public Property FinancialYear As String
        Public Property InvoiceNumber As String
        Public Property OrganisationInvoiceNumber As String
        Public Property PaymentType As String
        Public Property RemittanceDescription As String
        Public Property ProcessingDate As Date
        ''' <summary>
        ''' The amounts are Decimal, so they stay exact. PaymentOrRefund and OffsetIndicator stay as
        ''' the text received.
        ''' </summary>
        Public Property GSTExclusiveAmount As Decimal
        Public Property GSTInclusiveAmount As Decimal
        Public Property PaymentOrRefund As String
        Public Property OffsetIndicator As String
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.Remittance

    ''' <summary>
    ''' QueryRemittances sends this object as given and fills no defaults.
    ''' </summary>
    Public Class RemittanceInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ApprovalId As String
        Public Property ClearingNumber As String
        Public Property DatePaidFrom As Date?
        Public Property DatePaidTo As Date?
    End Class

    Public Class RemittanceOutput
        Public Property ReturnMessage As String
        ''' <summary>
        ''' This list has no initializer. Unlike the IS case lists, it is therefore Nothing when the
        ''' answer carries no payments.
        ''' </summary>
        Public Property ListOfPayments As List(Of Payment.Payment)
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.ISCase

    ''' <summary>
    ''' QueryISCases fills these three fields when they are Nothing: a new GUID, the source system
    ''' code and the service id.
    ''' </summary>
    Public Class QueryISCaseInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ApprovalId As String
    End Class

    Public Class QueryISCaseOutput
        Public Property ReturnMessage As String
        ''' <summary>
        ''' This is Nothing when the answer has no cases, while each ISCase's own lists start empty.
        ''' </summary>
        Public Property ListOfISCases As List(Of ISCase)
    End Class

    Public Class ISCase
        Public Property ISCaseId As String
        Public Property StartDate As Date
        Public Property EndDate As Date
        Public Property CaseServiceType As String
        Public Property Status As String
        Public Property IPFirstName As String
        Public Property IPLastName As String
        Public Property IAOrgName As String
        Public Property IARegion As String
        Public Property CareEnvironmentName As String
        Public Property CareProvision As String
        ''' <summary>
        ''' Hours and balances arrive as text and are not parsed here.
        ''' </summary>
        Public Property TotalISNonFaceToFaceHrsAllowed As String
        Public Property ISNonFaceToFaceHrsBalance As String
        ''' <summary>
        ''' These lists are initialized, so a case with no enrolments, support hours or care hours
        ''' has empty lists rather than Nothing. That holds unless the answer sets them to null.
        ''' </summary>
        Public Property ListOfISEnrolments As New List(Of Enrolment)
        Public Property ListOfSupportHours As New List(Of SupportHours)
        Public Property ListOfCareHours As New List(Of CareHours)
    End Class

    Public Class SupportHours
        Public Property PaymentType As String
        Public Property Period As String
        Public Property Hours As String
        Public Property Tolerance As String
        Public Property Balance As String
    End Class

    Public Class CareHours
        Public Property DayOfCare As String
        Public Property PaymentType As String
        Public Property DayHours As String
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.ISCaseClaim

    ''' <summary>
    ''' WeekEnding and UpdatedSince are sent as null when unset, and PageNumber and PageSize are
    ''' sent as 0.
    ''' </summary>
    Public Class QueryISCaseClaimInput
        Public Property TransactionId As String
        Public Property ISCaseId As String
        Public Property ISCaseClaimId As String
        Public Property WeekEnding As Date?
        Public Property ISCaseClaimStatus As String
        Public Property UpdatedSince As Date?
        Public Property PageNumber As Integer
        Public Property PageSize As Integer
    End Class

    Public Class QueryISCaseClaimOutput
        Public Property ReturnMessage As String
        ''' <summary>
        ''' LastPage is text, not a boolean, so a caller paging through claims has to compare it as
        ''' text.
        ''' </summary>
        Public Property LastPage As String
        ''' <summary>
        ''' This is a wrapper object: the claims sit under ListOfISCaseClaims.ISCaseClaim, which
        ''' starts empty.
        ''' </summary>
        Public Property ListOfISCaseClaims As ListOfISCaseClaims
    End Class

    Public Class ListOfISCaseClaims
        Public Property ISCaseClaim As New List(Of ISCaseClaim)
    End Class

    Public Class ISCaseClaim
        Public Property ApprovalId As String
        Public Property ISCaseId As String
        Public Property ISCaseClaimId As String
        Public Property ServiceProviderISCaseClaimReference As String
        ''' <summary>
        ''' WeekEnding is not nullable. An absent value leaves 0001-01-01, and a JSON null fails
        ''' deserialization. The same holds for CreateDate and CancelDate.
        ''' </summary>
        Public Property WeekEnding As Date
        Public Property ISPaymentType As String
        Public Property ServiceProvision As String
        Public Property HoursClaimed As String
        Public Property HoursPaid As String
        ''' <summary>
        ''' The amount is Decimal, while HoursClaimed and HoursPaid stay as text.
        ''' </summary>
        Public Property GSTExclusiveAmount As Decimal
        Public Property ISCaseClaimStatus As String
        Public Property CreateDate As Date
        Public Property CancelDate As Date
    End Class

    ''' <summary>
    ''' ApprovalId appears both here and in NewISCaseClaim, and each one is serialized separately.
    ''' </summary>
    Public Class CreateISCaseClaimInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ApprovalId As String
        Public Property NewISCaseClaim As NewISCaseClaim
    End Class

    Public Class NewISCaseClaim
        Public Property ApprovalId As String
        Public Property ISCaseId As String
        Public Property ServiceProviderISCaseClaimReference As String
        ''' <summary>
        ''' An unset week ending is sent as 0001-01-01T00:00:00.
        ''' </summary>
        Public Property WeekEnding As Date
        Public Property ISPaymentType As String
        Public Property ServiceProvision As String
        Public Property HoursClaimed As String
        ''' <summary>
        ''' The declaration and the authorised person's details go as text, with Nothing written as
        ''' null.
        ''' </summary>
        Public Property AdditionalEducatorDeclaration As String
        Public Property AuthorisedPersonId As String
        Public Property AuthorisedPersonFirstName As String
        Public Property AuthorisedPersonLastName As String
        Public Property ListOfAdditionalEducators As ListOfAdditionalEducators
        Public Property ListOfEnrolments As ListOfEnrolments
    End Class

    ''' <summary>
    ''' This class derives from List, so Newtonsoft writes it as a bare JSON array under
    ''' ListOfAdditionalEducators. Unlike ListOfMessages, there is no inner wrapper object.
    ''' </summary>
    Public Class ListOfAdditionalEducators
        Inherits List(Of AdditionalEducator)
    End Class

    ''' <summary>
    ''' This is likewise written as a bare array of enrolments.
    ''' </summary>
    Public Class ListOfEnrolments
        Inherits List(Of Enrolment)
    End Class

    ''' <summary>
    ''' ReturnCode is numeric here, while the query answers carry only a ReturnMessage.
    ''' </summary>
    Public Class CreateISCaseClaimOutput
        Public Property ReturnCode As Integer
        Public Property ReturnMessage As String
    End Class

    ''' <summary>
    ''' There is no top-level ApprovalId; the approval goes inside ISCaseClaimCancellation.
    ''' </summary>
    Public Class CancelISCaseClaimInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ISCaseClaimCancellation As ISCaseClaimCancellation
    End Class

    Public Class ISCaseClaimCancellation
        Public Property ApprovalId As String
        Public Property ISCaseId As String
        Public Property ISCaseClaimId As String
        Public Property AuthorisedPersonId As String
        Public Property AuthorisedPersonFirstName As String
        Public Property AuthorisedPersonLastName As String
    End Class

    ''' <summary>
    ''' This has the same shape as CreateISCaseClaimOutput, and CancelISCaseClaim returns this type.
    ''' </summary>
    Public Class CancelISClaimOutput
        Public Property ReturnCode As Integer
        Public Property ReturnMessage As String
    End Class

End Namespace

Namespace Global.CCSServiceProxy.CCMS.Entities.ISInnovativeSolutions

    ''' <summary>
    ''' QueryISInnovativeSolutions sends this object as given. Unset PageNumber and PageSize go as
    ''' 0, and an unset UpdatedSince goes as null.
    ''' </summary>
    Public Class QueryISInnovativeSolutionsInput
        Public Property TransactionId As String
        Public Property SourceSystemCode As String
        Public Property ApprovalId As String
        Public Property CaseClaimStatus As String
        Public Property CaseId As String
        Public Property CaseClaimId As String
        Public Property UpdatedSince As Date?
        Public Property PageNumber As Integer
        Public Property PageSize As Integer
    End Class

    Public Class QueryISInnovativeSolutionsOutput
        Public Property ReturnMessage As String
        ''' <summary>
        ''' LastPage is text here as well, like QueryISCaseClaimOutput.LastPage.
        ''' </summary>
        Public Property LastPage As String
        ''' <summary>
        ''' The list starts empty, and received claims are added to it. It sits directly on the
        ''' output, unlike the wrapped ISCaseClaim list.
        ''' </summary>
        Public Property ListOfISInnovativeSolutionsCaseClaims As New List(Of ISInnovativeSolutionsCaseClaim)
    End Class

    Public Class ISInnovativeSolutionsCaseClaim
        Public Property InnovationCaseId As String
        Public Property InnovationCaseClaimId As String
        Public Property ApprovalId As String
        Public Property CaseType As String
        Public Property CaseClaimStatus As String
        Public Property PaymentType As String
        ''' <summary>
        ''' The amount is Decimal. CreateDate and CancelDate are Date, so a JSON null in either
        ''' fails deserialization.
        ''' </summary>
        Public Property ApprovedPaymentAmount As Decimal
        Public Property CreateDate As Date
        Public Property CancelDate As Date
        ''' <summary>
        ''' These are the claim's payments, of the same Payment type used for remittances. The list
        ''' starts empty.
        ''' </summary>
        Public Property ListOfPayments As New List(Of Payment.Payment)
    End Class

End Namespace
