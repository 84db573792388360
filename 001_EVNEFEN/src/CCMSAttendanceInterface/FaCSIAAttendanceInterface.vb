' The CCMS attendance interface: its client, request, reply and record types, and the completion
' arguments its delegates (Reference.vb) name.
Option Strict Off
Option Explicit On

Namespace CCMSAttendanceInterface

    ''' <summary>
    ''' Synchronous SOAP client for the attendance service. It derives from
    ''' WebServicesClientProtocol, so any policy or security settings applied to an instance apply
    ''' to every call it makes. Each method sends one input element as the whole SOAP body and
    ''' returns the single output element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIAAttendanceInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIAAttendanceInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        ''' <summary>
        ''' The endpoint is read from the application setting when the object is built. Setting Url
        ''' afterwards redirects only later calls on this instance.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.KM5_CCMSAttendanceInterface_FaCSIAAttendanceInterface
        End Sub

        ''' <summary>
        ''' Bare document-literal style: the CreateAttendances_Input element itself forms the SOAP
        ''' body, with no wrapper element. The first attribute argument is sent as the SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CreateAttendances", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateAttendances(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CreateAttendances_Input As CreateAttendances_Input) As <System.Xml.Serialization.XmlElementAttribute("CreateAttendances_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CreateAttendances_Output
            ' Invoke serializes the argument, blocks the calling thread until the reply arrives,
            ' and returns the deserialized body parts. A SOAP fault from the server is thrown as a
            ' SoapException rather than returned.
            Dim results() As Object = Me.Invoke("CreateAttendances", New Object() {CreateAttendances_Input})
            ' Under Bare style the reply has a single body part, so slot 0 is the whole
            ' CreateAttendances_Output.
            Return CType(results(0),CreateAttendances_Output)
        End Function

        ''' <summary>
        ''' Queries stored attendances; the input's filter fields select which ones come back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryAttendances", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryAttendances(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryAttendances_Input As QueryAttendances_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryAttendances_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryAttendances_Output
            Dim results() As Object = Me.Invoke("QueryAttendances", New Object() {QueryAttendances_Input})
            Return CType(results(0),QueryAttendances_Output)
        End Function

        ''' <summary>
        ''' Cancels one attendance per call, identified by the AttendanceCancellation inside the
        ''' input.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CancelAttendance", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CancelAttendance(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CancelAttendance_Input As CancelAttendance_Input) As <System.Xml.Serialization.XmlElementAttribute("CancelAttendance_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CancelAttendance_Output
            Dim results() As Object = Me.Invoke("CancelAttendance", New Object() {CancelAttendance_Input})
            Return CType(results(0),CancelAttendance_Output)
        End Function
    End Class

    ''' <summary>
    ''' Request that submits a batch of new attendances together with the person authorising them.
    ''' The batch goes inside a ListOfNewAttendances wrapper, and Nothing items are skipped rather
    ''' than sent as nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateAttendances_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfNewAttendances() As NewAttendance()
    End Class

    ''' <summary>
    ''' Reply to a batch submission. Besides the batch-level ReturnCode and ReturnMessage, each
    ''' ReceivedAttendance carries its own code and message, along with the
    ''' ServiceProviderAttendanceReference field it shares with NewAttendance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateAttendances_Output
        ''' <summary>
        ''' The schema type is integer, held as unbounded text, so callers parse it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfReceivedAttendances() As ReceivedAttendance()
    End Class

    ''' <summary>
    ''' Filter for an attendance query. Every string filter that is Nothing is omitted. WeekEnding
    ''' is sent only when WeekEndingSpecified is True. Results come back a page at a time, as
    ''' selected by PageNumber and PageSize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryAttendances_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property ServiceProviderAttendanceBatchNumber() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WeekEndingSpecified() As Boolean
        ''' <summary>
        ''' This has no Specified flag and no date DataType, so it is always written as a full
        ''' dateTime, with its time of day. When left unset it goes out as Date.MinValue.
        ''' </summary>
        Public Property UpdatedSince() As Date
        ''' <summary>
        ''' PageNumber and PageSize are integers held as text. Both are omitted when Nothing, and
        ''' nothing here checks that they are numeric.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
    End Class

    ''' <summary>
    ''' One page of query results. LastPage is plain text with no declared type, and
    ''' ListOfAttendances is Nothing when the reply has no list element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryAttendances_Output
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
        Public Property LastPage() As String
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfAttendances() As Attendance()
    End Class

    ''' <summary>
    ''' Cancellation request: one AttendanceCancellation per call, plus the transaction fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelAttendance_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property AttendanceCancellation() As AttendanceCancellation
    End Class

    ''' <summary>
    ''' Reply to a cancellation, holding only the code and the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelAttendance_Output
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' Identifies the attendance to cancel by its approval, enrolment and attendance ids, plus the
    ''' person authorising the cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class AttendanceCancellation
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' One week of attendance for one enrolment, as sent. Most amounts have Specified flags and are
    ''' sent only when their flag is True. TotalJFAFee has no flag, so it is always sent, as 0 when
    ''' unset. Hours and counts are strings, sent exactly as the caller formats them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class NewAttendance
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property ServiceProviderAttendanceReference() As String
        Public Property ServiceProviderAttendanceBatchNumber() As String
        ''' <summary>
        ''' Day-only date, sent only when WeekEndingSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WeekEndingSpecified() As Boolean
        ''' <summary>
        ''' Setting a rate without its flag sends nothing. For example, CertifiedStandardHourlyRate
        ''' 10.5 with CertifiedStandardHourlyRateSpecified False leaves the element out of the
        ''' request.
        ''' </summary>
        Public Property CertifiedStandardHourlyRate() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CertifiedStandardHourlyRateSpecified() As Boolean
        Public Property CertifiedNonStandardHourlyRate() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CertifiedNonStandardHourlyRateSpecified() As Boolean
        Public Property FeeForChargedStandardHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForChargedStandardHoursSpecified() As Boolean
        Public Property FeeForChargedNonStandardHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForChargedNonStandardHoursSpecified() As Boolean
        Public Property FeeForAllChargedHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForAllChargedHoursSpecified() As Boolean
        Public Property TotalFee() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TotalFeeSpecified() As Boolean
        ''' <summary>
        ''' Hours and counts from here down are text with no declared type. A Nothing value is left
        ''' out.
        ''' </summary>
        Public Property ChargedStandardHours() As String
        Public Property ChargedNonStandardHours() As String
        Public Property NumberofAbsences() As String
        Public Property ClaimedPeriodsOf24HourCare() As String
        Public Property ClaimedMultipleChildCount() As String
        Public Property ChargedJFAStandardHours() As String
        Public Property ChargedJFANonStandardHours() As String
        Public Property FeeForChargedJFAStandardHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForChargedJFAStandardHoursSpecified() As Boolean
        Public Property FeeForChargedJFANonStandardHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForChargedJFANonStandardHoursSpecified() As Boolean
        Public Property FeeForAllChargedJFAHours() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeForAllChargedJFAHoursSpecified() As Boolean
        ''' <summary>
        ''' Always written; there is no TotalJFAFeeSpecified flag to suppress it.
        ''' </summary>
        Public Property TotalJFAFee() As Decimal
        Public Property IncreaseEligibleHoursReason() As String
        Public Property IncreaseEntitlementReason() As String
        ''' <summary>
        ''' Sessions go inside a ListOfSessions wrapper, with Nothing items skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfSessions() As Session()
    End Class

    ''' <summary>
    ''' One session within an attendance. It holds up to four time-in and time-out pairs, all as
    ''' text, and any time left as Nothing is omitted. SessionDate and FeeCharged are sent only when
    ''' their Specified flags are True, and on reading those flags show whether the elements were
    ''' present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Session
        Public Property ServiceProviderSessionReference() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property SessionDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SessionDateSpecified() As Boolean
        Public Property SessionType() As String
        Public Property SessionStartTime() As String
        Public Property SessionEndTime() As String
        Public Property SessionHours() As String
        Public Property AttendedHours() As String
        ''' <summary>
        ''' Pairs are numbered 1 to 4; this type has no field for a fifth in/out pair.
        ''' </summary>
        Public Property TimeIn1() As String
        Public Property TimeOut1() As String
        Public Property TimeIn2() As String
        Public Property TimeOut2() As String
        Public Property TimeIn3() As String
        Public Property TimeOut3() As String
        Public Property TimeIn4() As String
        Public Property TimeOut4() As String
        Public Property FeeCharged() As Decimal
        ''' <summary>
        ''' Without this flag set to True, FeeCharged is left out of the XML even when it holds a
        ''' non-zero amount.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FeeChargedSpecified() As Boolean
        Public Property JFASession() As String
        Public Property MoreThanFour() As String
        Public Property Start24HrCarePeriod() As String
        Public Property AdditionalAbsenceReason() As String
        Public Property PreschoolIndicator() As String
        Public Property PreschoolHours() As String
        Public Property CarerId() As String
        Public Property ISCaseId() As String
    End Class

    ''' <summary>
    ''' Per-attendance outcome inside CreateAttendances_Output, with its own integer-as-text
    ''' ReturnCode and a ReturnMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ReceivedAttendance
        Public Property ServiceProviderAttendanceReference() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' An attendance as read back from the service, with its statuses and the CCB, JFA and CCR
    ''' calculation results. No property here has a Specified flag, so a missing Decimal or Date
    ''' element reads as 0 or Date.MinValue, which looks the same as a real zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Attendance
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property ServiceProviderAttendanceReference() As String
        Public Property ServiceProviderAttendanceBatchNumber() As String
        ''' <summary>
        ''' Day-only date, always present when written, since this type has no WeekEndingSpecified
        ''' flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        Public Property FeeForChargedStandardHours() As Decimal
        Public Property FeeForChargedNonStandardHours() As Decimal
        Public Property FeeForAllChargedHours() As Decimal
        Public Property TotalFee() As Decimal
        Public Property ChargedStandardHours() As String
        Public Property ChargedNonStandardHours() As String
        Public Property IncreaseEntitlementReason() As String
        Public Property IncreaseHoursReason() As String
        Public Property NumberofAbsences() As String
        Public Property ClaimedPeriodsOf24HourCare() As String
        Public Property ClaimedMultipleChildCount() As String
        Public Property ChargedJFAStandardHours() As String
        Public Property ChargedJFANonStandardHours() As String
        Public Property FeeForChargedJFAStandardHours() As Decimal
        Public Property FeeForChargedJFANonStandardHours() As Decimal
        Public Property FeeForAllChargedJFAHours() As Decimal
        Public Property NominatedHours() As String
        Public Property AttendanceStatus() As String
        Public Property CCBPaymentStatus() As String
        Public Property JFAPaymentStatus() As String
        Public Property CentrelinkInterfaceStatus() As String
        ''' <summary>
        ''' This has no date DataType, so it is read as a full dateTime with its time of day.
        ''' WeekEnding and RecoveryPlanDate, by contrast, keep only the day.
        ''' </summary>
        Public Property CentrelinkProcessedDate() As Date
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property RecoveryPlanDate() As Date
        Public Property CCBSchoolChild() As String
        Public Property CCBType() As String
        Public Property CCBMethod() As String
        ''' <summary>
        ''' CCBPercentage and the amounts after it are Decimals, read as 0 when the reply leaves
        ''' them out.
        ''' </summary>
        Public Property CCBPercentage() As Decimal
        Public Property CCBLDCPartTimeRate() As Decimal
        Public Property CCBStandardHours() As String
        Public Property CCBNonStandardHours() As String
        Public Property CCBTotalHours() As String
        Public Property CCBStandardHoursFeeReduction() As Decimal
        Public Property CCBNonStandardHoursFeeReduction() As Decimal
        Public Property CCBTotalFeeReduction() As Decimal
        Public Property CCBAdjustments() As Decimal
        Public Property CCBPayToService() As Decimal
        Public Property CCBCalculationDetails() As String
        Public Property CCBIneligible() As String
        Public Property CCBIneligibleReason() As String
        Public Property CCBNumberofAbsencesPaid() As String
        Public Property CCBPeriodof24HourCarePaid() As String
        Public Property CCBMultipleChildCount() As String
        Public Property CCBRecovery() As String
        Public Property JFAStandardHours() As String
        Public Property JFANonStandardHours() As String
        Public Property JFATotalHours() As String
        Public Property JFAStandardHoursEntitlement() As Decimal
        Public Property JFANonStandardHoursEntitlement() As Decimal
        Public Property JFATotalEntitlement() As Decimal
        Public Property JFAAdjustments() As Decimal
        Public Property JFAPayToService() As Decimal
        Public Property JFACalculationDetails() As String
        Public Property JFAIneligible() As String
        Public Property JFAIneligibleReason() As String
        Public Property CCRTotalFeeReduction() As Decimal
        Public Property CCRPayToService() As Decimal
        Public Property TotalJFAFee() As Decimal
        Public Property ServiceExempt() As String
        Public Property YTDAbsences() As String
        ''' <summary>
        ''' The sessions behind this attendance, read from a ListOfSessions wrapper. The array stays
        ''' Nothing when the wrapper is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfSessions() As Session()
    End Class

    ''' <summary>
    ''' Completion arguments for an asynchronous attendance query. Slot 0 of the results array holds
    ''' the QueryAttendances_Output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryAttendancesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only this assembly builds these, from the reply array, any exception, the
        ''' cancelled flag and the caller's state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryAttendances_Output
            Get
                ' Throws TargetInvocationException wrapping Error on failure and
                ' InvalidOperationException on cancellation, so handlers should check Error and
                ' Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' An unchecked cast; a reply of another type throws InvalidCastException.
                Return CType(Me.results(0),QueryAttendances_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same completion pattern for a cancellation, with slot 0 holding the CancelAttendance_Output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CancelAttendanceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CancelAttendance_Output
            Get
                ' As with the query arguments, this throws when the call failed or was cancelled
                ' instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelAttendance_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same completion pattern for a batch submission, with slot 0 holding the
    ''' CreateAttendances_Output and its per-attendance results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CreateAttendancesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CreateAttendances_Output
            Get
                ' Throws instead of returning when Error is set or the call was cancelled, so a
                ' failed submission never yields a partial reply here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateAttendances_Output)
            End Get
        End Property
    End Class

End Namespace
