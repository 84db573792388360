' Request, reply and record types of the CCMS enrolment interface and its client's completion
' arguments (the parts of the web reference that FaCSIAEnrolmentInterface in Reference.vb uses).
Option Strict Off
Option Explicit On

Namespace CCMSEnrolmentInterface

    ''' <summary>
    ''' AnonymousType ties this class to the inline type of the create request element. Unlike the
    ''' query, NewEnrolment is declared first and TransactionId last, and the serializer writes
    ''' child elements following the property order, so reordering these properties can change the
    ''' request XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateEnrolment_Input
        ''' <summary>
        ''' The enrolment to create is a nested element; leaving it Nothing omits it.
        ''' </summary>
        Public Property NewEnrolment() As NewEnrolment
        Public Property SourceSystemCode() As String
        Public Property TransactionId() As String
    End Class

    ''' <summary>
    ''' The create reply returns the full Enrolment record along with the message, so a caller gets
    ''' the stored values without a separate query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateEnrolment_Output
        Public Property ReturnMessage() As String
        Public Property Enrolment() As Enrolment
    End Class

    ''' <summary>
    ''' Same shape as the create reply, but a distinct type bound to its own reply element, so the
    ''' two cannot be swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FormaliseEnrolment_Output
        Public Property ReturnMessage() As String
        Public Property Enrolment() As Enrolment
    End Class

    ''' <summary>
    ''' The update request keeps the same nested-record-then-routing-fields order as the create
    ''' request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateEnrolment_Input
        Public Property EnrolmentUpdate() As EnrolmentUpdate
        Public Property SourceSystemCode() As String
        Public Property TransactionId() As String
    End Class

    ''' <summary>
    ''' The update reply holds only a message, not the updated record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateEnrolment_Output
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' The cancel request follows the same element order as create and update.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelEnrolment_Input
        Public Property EnrolmentCancellation() As EnrolmentCancellation
        Public Property SourceSystemCode() As String
        Public Property TransactionId() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelEnrolment_Output
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' Query request that combines selection filters with paging.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryEnrolments_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property FACSIAEnrolmentId() As String
        ''' <summary>
        ''' Without a DataType this is written as an xs:dateTime, so the time of day is sent too.
        ''' </summary>
        Public Property UpdatedSince() As Date
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, and the serializer pairs it with
        ''' UpdatedSince by name. Setting UpdatedSince while leaving this False sends no
        ''' UpdatedSince element, so the query is not filtered by it. Renaming either property
        ''' breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
        ''' <summary>
        ''' Handled the same way: it is written as a dateTime, and only when
        ''' EligibilityUpdatedSinceSpecified is True.
        ''' </summary>
        Public Property EligibilityUpdatedSince() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EligibilityUpdatedSinceSpecified() As Boolean
        ''' <summary>
        ''' xs:integer has no size limit, so the number is kept as text, for example "1", and is not
        ''' parsed here. Leaving it Nothing omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryEnrolments_Output
        ''' <summary>
        ''' ReturnCode is also an xs:integer held as text, so compare it as a string or parse it
        ''' before doing arithmetic.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
        ''' <summary>
        ''' LastPage has no DataType, so the text the service sends is kept unchanged.
        ''' </summary>
        Public Property LastPage() As String
        ''' <summary>
        ''' A ListOfEnrolments wrapper with one Enrolment child per item. The property stays Nothing
        ''' when the wrapper is missing, so test it before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfEnrolments() As Enrolment()
    End Class

    ''' <summary>
    ''' A named schema type. Every Date in it has a matching Specified flag, so no date is sent
    ''' unless its flag is set to True as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class NewEnrolment
        Public Property ServiceProviderEnrolmentReference() As String
        Public Property CCBApprovalId() As String
        ''' <summary>
        ''' The brackets are needed because Type is a Visual Basic keyword. The serializer uses the
        ''' plain identifier, so the element is still called Type.
        ''' </summary>
        Public Property [Type]() As String
        Public Property ServiceType() As String
        ''' <summary>
        ''' Setting StartDate alone sends nothing; StartDateSpecified must also be True. Being
        ''' date-only, any time part is dropped when written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        ''' <summary>
        ''' String identifiers are sent as given, with no format check in this code, and are omitted
        ''' when Nothing.
        ''' </summary>
        Public Property ChildCRN() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDateOfBirth() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildDateOfBirthSpecified() As Boolean
        Public Property ChildServiceClientId() As String
        Public Property ChildIndigenousStatus() As String
        Public Property ChildDisability() As String
        ''' <summary>
        ''' Each effective date has its own flag, independent of whether the matching
        ''' ChildDisability or ChildSpecialNeeds text is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDisabilityEffectiveDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildDisabilityEffectiveDateSpecified() As Boolean
        Public Property ChildSpecialNeeds() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildSpecialNeedsEffectiveDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildSpecialNeedsEffectiveDateSpecified() As Boolean
        Public Property ParentGuardianCRN() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ParentGuardianDateOfBirth() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ParentGuardianDateOfBirthSpecified() As Boolean
        Public Property ParentGuardianServiceClientId() As String
        ''' <summary>
        ''' These request indicators are strings, not Booleans, so the serializer sends whatever
        ''' text is assigned.
        ''' </summary>
        Public Property JFAEligibilityDetailsRequest() As String
        Public Property RequestEnrolmentAdvance() As String
        ''' <summary>
        ''' The authorising person travels inside the nested record, not on CreateEnrolment_Input.
        ''' </summary>
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' Setting a value here to Nothing, or leaving its flag False, only omits its element. The four
    ''' Clear strings are the only fields in this type that name a removal, and they cover EndDate,
    ''' IndigenousStatus, Disability and SpecialNeeds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class EnrolmentUpdate
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        ''' <summary>
        ''' The same Specified pairing as in NewEnrolment: a StartDate whose flag is False is not
        ''' sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        ''' <summary>
        ''' A text field separate from EndDate; sending it does not require EndDateSpecified.
        ''' </summary>
        Public Property ClearEndDate() As String
        ''' <summary>
        ''' UpdateCRN is a text indicator sent alongside the two CRN strings, and the serializer
        ''' does not check its value.
        ''' </summary>
        Public Property UpdateCRN() As String
        Public Property ChildCRN() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDateOfBirth() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildDateOfBirthSpecified() As Boolean
        Public Property ChildServiceClientId() As String
        Public Property ChildIndigenousStatus() As String
        Public Property ClearIndigenousStatus() As String
        Public Property ChildDisability() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDisabilityEffectiveDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildDisabilityEffectiveDateSpecified() As Boolean
        ''' <summary>
        ''' Each Clear string is written only when it is non-Nothing, like any other string here.
        ''' </summary>
        Public Property ClearDisability() As String
        Public Property ChildSpecialNeeds() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildSpecialNeedsEffectiveDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChildSpecialNeedsEffectiveDateSpecified() As Boolean
        Public Property ClearSpecialNeeds() As String
        Public Property ParentGuardianCRN() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ParentGuardianDateOfBirth() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ParentGuardianDateOfBirthSpecified() As Boolean
        Public Property ParentGuardianServiceClientId() As String
        Public Property JFAEligibilityDetailsRequest() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' Identifies the enrolment by CCBApprovalId and FaCSIAEnrolmentId and records who authorised
    ''' the cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class EnrolmentCancellation
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' The enrolment record as the service returns it. Only EndDate and FormalisedDate have
    ''' Specified flags. Any other date whose element is missing reads as Date's default of 1
    ''' January year 1, which cannot be told apart from a sent value without checking for that
    ''' default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Enrolment
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property ServiceProviderEnrolmentReference() As String
        Public Property [Type]() As String
        Public Property ServiceType() As String
        Public Property Status() As String
        ''' <summary>
        ''' Date-only and without a flag, so it is always written if this type is ever serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        ''' <summary>
        ''' After reading, EndDateSpecified is True only when the reply contained an EndDate
        ''' element. When it is False, EndDate holds the default value and should not be used.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        ''' <summary>
        ''' No flag, so a missing element reads as the default date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DeemedExitDate() As Date
        Public Property ChildCRN() As String
        Public Property ChildFirstName() As String
        Public Property ChildMiddleName() As String
        Public Property ChildLastName() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDateOfBirth() As Date
        Public Property ChildGender() As String
        Public Property ChildServiceClientId() As String
        Public Property ChildDisability() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildDisabilityEffectiveDate() As Date
        Public Property ChildSpecialNeeds() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ChildSpecialNeedsEffectiveDate() As Date
        Public Property ParentGuardianCRN() As String
        Public Property ParentGuardianFirstName() As String
        Public Property ParentGuardianMiddleName() As String
        Public Property ParentGuardianLastName() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ParentGuardianDateOfBirth() As Date
        Public Property ParentGuardianGender() As String
        Public Property ParentGuardianServiceClientId() As String
        Public Property CCBEligibleHours() As String
        Public Property CCBMethod() As String
        Public Property CCBType() As String
        ''' <summary>
        ''' A Decimal value type: a missing element reads as 0.
        ''' </summary>
        Public Property CCBPercentage() As Decimal
        Public Property CCRMethod() As String
        Public Property CCBParentChildStatus() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property CCBParentChildStartDate() As Date
        ''' <summary>
        ''' Without a DataType this is an xs:dateTime, so unlike the date-only fields above it keeps
        ''' the time of day.
        ''' </summary>
        Public Property CCBDetailsUpdated() As Date
        ''' <summary>
        ''' An xs:integer kept as text, for example "3", so it must be parsed before any arithmetic.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property YTDAbsences() As String
        Public Property RequestEnrolmentAdvance() As String
        ''' <summary>
        ''' Reads as 0 when absent, so it cannot be told apart from a zero advance.
        ''' </summary>
        Public Property EnrolmentAdvanceAmount() As Decimal
        Public Property EnrolmentAdvanceStatus() As String
        Public Property JFAEligibilityDetailsRequest() As String
        ''' <summary>
        ''' FormalisedDateSpecified tells whether the reply contained this date at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property FormalisedDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FormalisedDateSpecified() As Boolean
        Public Property FormaliseAuthorisedPersonId() As String
        Public Property FormaliseAuthorisedPersonFirstName() As String
        Public Property FormaliseAuthorisedPersonLastName() As String
        ''' <summary>
        ''' Both lists are wrapper elements that stay Nothing when missing. ISCase items nest
        ''' further lists, so each level needs its own Nothing check.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfJFAEligibility() As JFAEligibility()
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfISCases() As ISCase()
    End Class

    ''' <summary>
    ''' Every date here has a Specified flag, including the dateTime JFADetailsUpdated, so a reader
    ''' can tell exactly which values were sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class JFAEligibility
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        ''' <summary>
        ''' Days is free text, not a number, so parse it before counting.
        ''' </summary>
        Public Property Days() As String
        Public Property Comments() As String
        Public Property JFADetailsUpdated() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property JFADetailsUpdatedSpecified() As Boolean
    End Class

    ''' <summary>
    ''' A case record nested in Enrolment. Only EndDate and ReviewDate are flagged; StartDate reads
    ''' as the default date when missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ISCase
        Public Property ISCaseId() As String
        Public Property [Type]() As String
        Public Property Status() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ReviewDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReviewDateSpecified() As Boolean
        Public Property ISFFirstName() As String
        Public Property ISFLastName() As String
        Public Property IPFirstName() As String
        Public Property IPLastName() As String
        Public Property IAOrgName() As String
        Public Property IARegion() As String
        Public Property CareEnvironmentName() As String
        Public Property PrimaryCarerId() As String
        Public Property PrimaryCarerFirstName() As String
        Public Property PrimaryCarerLastName() As String
        Public Property PrimaryCarerPostcode() As String
        ''' <summary>
        ''' The hour totals and balances are strings, so any arithmetic must parse them first, and
        ''' text that is not a number reaches the caller unchanged.
        ''' </summary>
        Public Property TotalISNonFaceToFaceHrsAllowed() As String
        Public Property ISNonFaceToFaceHrsBalance() As String
        ''' <summary>
        ''' Each list is a wrapper element that is Nothing when missing and holds no nil entries
        ''' when present.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfSupportHours() As SupportHours()
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfCareHours() As CareHours()
    End Class

    ''' <summary>
    ''' Every field is text, including Hours, Tolerance and Balance, so a numeric check needs
    ''' parsing first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class SupportHours
        Public Property PaymentType() As String
        Public Property Period() As String
        Public Property Hours() As String
        Public Property Tolerance() As String
        Public Property Balance() As String
    End Class

    ''' <summary>
    ''' All four fields are strings, so DayOfCare and the hour values arrive as the service wrote
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CareHours
        Public Property DayOfCare() As String
        Public Property PaymentType() As String
        Public Property DayHours() As String
        Public Property MaximumHrsForSetting() As String
    End Class

    ''' <summary>
    ''' Carries the outcome of an asynchronous formalise call: the reply in slot 0 of results, plus
    ''' the base class's error and cancellation state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class FormaliseEnrolmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can construct it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As FormaliseEnrolment_Output
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled, so check both first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FormaliseEnrolment_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the update call. Its Result holds only a message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UpdateEnrolmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As UpdateEnrolment_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateEnrolment_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the cancel call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CancelEnrolmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CancelEnrolment_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelEnrolment_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the create call. Its Result includes the created Enrolment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CreateEnrolmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CreateEnrolment_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateEnrolment_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the query call. Its Result holds the page of enrolments and the paging
    ''' text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryEnrolmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryEnrolments_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled, so check
                ' Error and Cancelled before reading the list.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryEnrolments_Output)
            End Get
        End Property
    End Class

End Namespace
