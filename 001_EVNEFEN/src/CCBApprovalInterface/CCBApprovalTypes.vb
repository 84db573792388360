' Request, reply and record types of the CCB approval interface and its client's completion
' arguments (the parts of the web reference that FaCSIACCBApprovalInterface in Reference.vb uses).
Option Strict Off
Option Explicit On

Namespace CCBApprovalInterface

    ''' <summary>
    ''' Top-level reply element of the approval query. AnonymousType leaves its schema type unnamed,
    ''' so it appears only as this element. On reading, a missing child element leaves its property
    ''' at its default: ReturnError and ReturnMessage stay Nothing, and Approval stays Nothing when
    ''' the reply carries no approval record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryCCBApproval_Output
        Public Property ReturnError() As String
        Public Property ReturnMessage() As String
        Public Property Approval() As Approval
    End Class

    ''' <summary>
    ''' One approval record: its fee headers, its staff and its operational profile. The profile
    ''' reuses the UpdateOperationalProfile type that UpdateProfile_Input sends, so the shape read
    ''' here is the same shape written back in a profile update.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Approval
        Public Property CCBApprovalId() As String
        ''' <summary>
        ''' With IsNullable False on the items, each FeeHeader becomes its own child element inside
        ''' a ListOfFeeHeaders wrapper. Nothing items are skipped instead of being written as nil. A
        ''' Nothing array leaves out the wrapper entirely, while an empty array writes an empty
        ''' wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfFeeHeaders() As FeeHeader()
        ''' <summary>
        ''' Follows the same wrapper and item rules as ListOfFeeHeaders, with one AllPersonnel child
        ''' per staff member.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfAllPersonnel() As AllPersonnel()
        ''' <summary>
        ''' Optional on reading; it stays Nothing when the reply has no profile element.
        ''' </summary>
        Public Property OperationalProfile() As UpdateOperationalProfile
    End Class

    ''' <summary>
    ''' A fee header as the service returns it, holding its fee rows. Its three dates and LevyAmount
    ''' have no Specified flag, so they are always written. An unset date goes out as
    ''' Date.MinValue's day and an unset amount as 0. On reading, a missing element leaves those
    ''' same defaults in place.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FeeHeader
        Public Property FeeHeaderRowId() As String
        Public Property Current() As String
        ''' <summary>
        ''' DataType date writes only the calendar day, in yyyy-MM-dd form. Any time of day on the
        ''' Date value is dropped when sent and comes back as midnight when read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property LastUpdatedOn() As Date
        Public Property FeeStatus() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DoE() As Date
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ExpiryDate() As Date
        Public Property TransportService() As String
        Public Property EducationalPrograms() As String
        Public Property ExcursionIncursion() As String
        Public Property AdditionalLevy() As String
        ''' <summary>
        ''' Always serialized, even when 0, because there is no LevyAmountSpecified flag on this
        ''' type.
        ''' </summary>
        Public Property LevyAmount() As Decimal
        Public Property MyChildContactPersonnelId() As String
        Public Property MyChildContactFirstName() As String
        Public Property MyChildContactLastName() As String
        Public Property MyChildContactPhone() As String
        Public Property MyChildContactEmail() As String
        Public Property Phone() As String
        Public Property Email() As String
        Public Property Website() As String
        Public Property AdditionalComments() As String
        Public Property AdditionalCommentsForPublication() As String
        Public Property UpdateAuthorisedPersonId() As String
        Public Property UpdateAuthorisedPersonFirstName() As String
        Public Property UpdateAuthorisedPersonLastName() As String
        ''' <summary>
        ''' One Fees child per row inside a ListOfFees wrapper. A Nothing array omits the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfFees() As Fees()
    End Class

    ''' <summary>
    ''' One fee row within a FeeHeader. RateMin and RateMax are Decimals and are always written. The
    ''' meal and nappy fields are plain strings, passed through exactly as the caller or service
    ''' sets them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Fees
        Public Property FeeDetailRowId() As String
        Public Property AgeGroup() As String
        Public Property Period() As String
        Public Property RateMin() As Decimal
        Public Property RateMax() As Decimal
        Public Property NappiesIncluded() As String
        Public Property BreakfastIncluded() As String
        Public Property MorningTeaIncluded() As String
        Public Property LunchIncluded() As String
        Public Property AfternoonTeaIncluded() As String
        Public Property OtherMealsIncluded() As String
    End Class

    ''' <summary>
    ''' A staff member on the approval. Each of its four dates has a paired Specified flag. When
    ''' writing, the date element is sent only if its flag is True. When reading, the flag becomes
    ''' True only if the element was present. A False flag therefore means the Date holds
    ''' Date.MinValue rather than a real value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class AllPersonnel
        Public Property SPPersonnelId() As String
        Public Property CCMSPersonnelId() As String
        Public Property NqaId() As String
        Public Property Relationship() As String
        Public Property CarerCRN() As String
        Public Property Current() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DoE() As Date
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to DoE only by
        ''' the name DoE plus "Specified", so renaming either property silently breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DoESpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
        Public Property Title() As String
        Public Property FirstName() As String
        Public Property LastName() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DOB() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DOBSpecified() As Boolean
        Public Property PositionType() As String
        Public Property PositionTitle() As String
        Public Property Role() As String
        Public Property EmailAddress() As String
        Public Property PhoneNumber() As String
        Public Property Qualification1() As String
        Public Property Qualification2() As String
        Public Property Qualification3() As String
        Public Property QualificationOther() As String
        Public Property IsContact() As String
        Public Property IsKeyPerson() As String
        Public Property IsAuthorisedPerson() As String
        Public Property AuthorisationStatus() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        ''' <summary>
        ''' XmlElement on an array writes each Address as a repeated Address element directly under
        ''' the personnel element, with no ListOf wrapper. A Nothing or empty array sends none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Address")>  _
        Public Property Address() As Address()
    End Class

    ''' <summary>
    ''' Request to change the fees of one approval, naming the person who authorises it. Reference
    ''' properties that are Nothing are left out of the XML rather than sent empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateFees_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        ''' <summary>
        ''' A single nested element, not a list; each request carries exactly one fee header.
        ''' </summary>
        Public Property UpdateFeeHeader() As UpdateFeeHeader
    End Class

    ''' <summary>
    ''' Reply to a fee update, with the same three fields as the profile update reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateFees_Output
        ''' <summary>
        ''' The schema type is integer, but the value is held as a String, which has no size limit.
        ''' A caller that needs a number must parse it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnError() As String
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' The fee header as sent in an update. Unlike FeeHeader, DoE and LevyAmount here carry
    ''' Specified flags. The caller must set DoESpecified or LevyAmountSpecified to True, or that
    ''' value is not sent at all. An amount of 0 with its flag True is sent as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateFeeHeader
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DoE() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DoESpecified() As Boolean
        Public Property TransportService() As String
        Public Property EducationalPrograms() As String
        Public Property ExcursionIncursion() As String
        Public Property AdditionalLevy() As String
        Public Property LevyAmount() As Decimal
        ''' <summary>
        ''' Setting LevyAmount on its own changes nothing in the XML. For example, LevyAmount 12.50
        ''' with this flag False sends no LevyAmount element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LevyAmountSpecified() As Boolean
        Public Property Email() As String
        Public Property Phone() As String
        Public Property Website() As String
        Public Property MyChildContactPersonnelId() As String
        Public Property AdditionalComments() As String
        ''' <summary>
        ''' Rows are UpdateFees items, written as children of a ListOfUpdateFees wrapper. Nothing
        ''' items are skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfUpdateFees() As UpdateFees()
    End Class

    ''' <summary>
    ''' A fee row for an update. It has the same fields as Fees except FeeDetailRowId, so the rows
    ''' sent here carry no row id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateFees
        Public Property AgeGroup() As String
        Public Property Period() As String
        Public Property RateMin() As Decimal
        Public Property RateMax() As Decimal
        Public Property NappiesIncluded() As String
        Public Property BreakfastIncluded() As String
        Public Property MorningTeaIncluded() As String
        Public Property LunchIncluded() As String
        Public Property AfternoonTeaIncluded() As String
        Public Property OtherMealsIncluded() As String
    End Class

    ''' <summary>
    ''' Request to change an approval's staff, with the authorising person. The list is written
    ''' inside a ListOfUpdateAllPersonnel wrapper, with Nothing items skipped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdatePersonnel_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfUpdateAllPersonnel() As UpdateAllPersonnel()
    End Class

    ''' <summary>
    ''' Reply to a personnel update. Unlike the fee and profile replies, it has only ReturnMessage,
    ''' with no ReturnCode or ReturnError.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdatePersonnel_Output
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' Request to replace an approval's operational profile. It carries the same identity and
    ''' authorising-person fields as the other update requests, in a different element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateProfile_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        Public Property AuthorisedPersonId() As String
        Public Property UpdateOperationalProfile() As UpdateOperationalProfile
    End Class

    ''' <summary>
    ''' Reply to a profile update; ReturnCode is numeric text, as in UpdateFees_Output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateProfile_Output
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnError() As String
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' The operational profile, used both inside Approval when read and inside UpdateProfile_Input
    ''' when written. Every field is a String, so any left as Nothing is omitted when writing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateOperationalProfile
        Public Property ServiceName() As String
        Public Property Address() As String
        Public Property Phone() As String
        Public Property Email() As String
        Public Property ContactName() As String
        Public Property ContactPhone() As String
        Public Property ContactEmail() As String
        Public Property Website() As String
    End Class

    ''' <summary>
    ''' Completion arguments for an asynchronous approval query. The results array holds the
    ''' deserialized reply in slot 0, while Error, Cancelled and UserState come from the
    ''' AsyncCompletedEventArgs base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryCCBApprovalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly creates these. It passes the reply array along
        ''' with any exception and the cancelled flag.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryCCBApproval_Output
            Get
                ' On a failed call this throws TargetInvocationException wrapping Error; on a
                ' cancelled call it throws InvalidOperationException. Handlers should therefore
                ' check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' The cast has no type check, so anything other than a QueryCCBApproval_Output in
                ' slot 0 throws InvalidCastException.
                Return CType(Me.results(0),QueryCCBApproval_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Follows the same pattern as QueryCCBApprovalCompletedEventArgs, with slot 0 holding an
    ''' UpdateProfile_Output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UpdateProfileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As UpdateProfile_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateProfile_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same completion pattern, with slot 0 holding an UpdateFees_Output; Result throws on error or
    ''' cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UpdateFeesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As UpdateFees_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateFees_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same completion pattern, with slot 0 holding an UpdatePersonnel_Output whose only field is
    ''' ReturnMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UpdatePersonnelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As UpdatePersonnel_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdatePersonnel_Output)
            End Get
        End Property
    End Class

End Namespace
