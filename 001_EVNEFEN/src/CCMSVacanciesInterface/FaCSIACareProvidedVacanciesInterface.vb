' The CCMS care provided and vacancies interface: its client, request, reply and record types,
' and the completion arguments its delegate (Reference.vb) names.
Option Strict Off
Option Explicit On

Namespace CCMSVacanciesInterface

    ''' <summary>
    ''' Blocking client for a single update operation. The request object is sent as the SOAP body
    ''' and the deserialized reply is returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIACareProvidedVacanciesInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIACareProvidedVacanciesInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings at construction; assigning Url later
            ' overrides it for this instance.
            Me.Url = My.MySettings.Default.KM5_CCMSVacanciesInterface_FaCSIACareProvidedVacanciesInterface
        End Sub

        ''' <summary>
        ''' Bare document/literal: the input object is the body element, named by the parameter's
        ''' XmlElementAttribute, with no extra wrapper around it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:UpdateCareProvidedandVacancies", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateCareProvidedandVacancies(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal UpdateCareProvidedandVacancies_Input As UpdateCareProvidedandVacancies_Input) As <System.Xml.Serialization.XmlElementAttribute("UpdateCareProvidedandVacancies_Output", [Namespace]:="http://facsia.gov.au/interfaces")> UpdateCareProvidedandVacancies_Output
            ' A SOAP fault is thrown as a SoapException; otherwise results(0) is the single reply
            ' element.
            Dim results() As Object = Me.Invoke("UpdateCareProvidedandVacancies", New Object() {UpdateCareProvidedandVacancies_Input})
            Return CType(results(0),UpdateCareProvidedandVacancies_Output)
        End Function
    End Class

    ''' <summary>
    ''' The request wraps exactly one CareProvidedUpdate. If that is Nothing, the element is omitted
    ''' from the body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateCareProvidedandVacancies_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CareProvidedUpdate() As CareProvidedUpdate
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateCareProvidedandVacancies_Output
        Public Property ReturnMessage() As String
        ''' <summary>
        ''' ReceivedCareProvided stays Nothing when the reply carries no such element, so test it
        ''' before reading its fields.
        ''' </summary>
        Public Property ReceivedCareProvided() As ReceivedCareProvided
    End Class

    ''' <summary>
    ''' All counts are Strings, so the caller formats them and no numeric range check happens here.
    ''' Members left as Nothing are omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CareProvidedUpdate
        Public Property CCBApprovalId() As String
        ''' <summary>
        ''' WeekEnding is written as a date only, and only when WeekEndingSpecified is True; without
        ''' the flag, the week is simply not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WeekEndingSpecified() As Boolean
        Public Property ServiceOperational() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        Public Property CareProvided0To24Months() As String
        Public Property CareProvided25To35Months() As String
        Public Property CareProvided36PlusMonthsNotAtSchool() As String
        Public Property CareProvidedSchoolChild() As String
        Public Property CareProvidedPermanent() As String
        Public Property CareProvidedCasual() As String
        Public Property CareProvidedFullDay() As String
        Public Property CareProvidedHalfDay() As String
        Public Property CareProvidedPeriodOther() As String
        Public Property InHomeCareVacancies() As String
        Public Property TotalVacancies() As String
        ''' <summary>
        ''' Vacancies are written inside a ListOfVacancies wrapper with one Vacancy child each. A
        ''' Nothing array omits the wrapper, and Nothing entries are skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfVacancies() As Vacancy()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Vacancy
        ''' <summary>
        ''' VacancyDate follows the same rule: date only, and written only when VacancyDateSpecified
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property VacancyDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VacancyDateSpecified() As Boolean
        ''' <summary>
        ''' Vacancy counts and the postcode are text, passed through without parsing.
        ''' </summary>
        Public Property VacancyNumberofVacancies() As String
        Public Property Vacancy0To24Months() As String
        Public Property Vacancy25To35Months() As String
        Public Property Vacancy36PlusMonthsNotAtSchool() As String
        Public Property VacancySchoolChild() As String
        Public Property VacancyPermanent() As String
        Public Property VacancyCasual() As String
        Public Property VacancyFullDay() As String
        Public Property VacancyHalfDay() As String
        Public Property VacancyPeriodOther() As String
        Public Property VacancyPostcode() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ReceivedCareProvided
        Public Property CareProvidedReportId() As String
        Public Property CCBApprovalId() As String
        Public Property TransactionId() As String
        ''' <summary>
        ''' TimeOfSubmission has no DataType, so it keeps the time of day.
        ''' </summary>
        Public Property TimeOfSubmission() As Date
        ''' <summary>
        ''' WeekEnding is date only and has no Specified flag, so a missing element reads as
        ''' Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
    End Class

    ''' <summary>
    ''' Completion arguments for an asynchronous update call, keeping the results array alongside
    ''' the base error and state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UpdateCareProvidedandVacanciesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As UpdateCareProvidedandVacancies_Output
            Get
                ' This throws if the call failed or was cancelled, so check Error and Cancelled
                ' first; otherwise results(0) is the reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateCareProvidedandVacancies_Output)
            End Get
        End Property
    End Class

End Namespace
