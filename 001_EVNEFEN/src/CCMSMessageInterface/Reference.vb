' Defines the request and reply shapes for a paged message-retrieval SOAP operation, plus the
' argument type handed to its asynchronous completion handler. A caller fills a
' RetrieveMessages_Input, and the web-service client serialises it with XmlSerializer. The reply
' is deserialised into a RetrieveMessages_Output, whose ListOfMessages holds Message items.
' Optional Date values follow the XmlSerializer Specified convention: each Date travels only when
' its paired Boolean is True, so the two must be set together. Paging goes out as PageNumber and
' PageSize text on the request, and LastPage comes back as text on the reply.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSMessageInterface
    
    ''' <summary>
    ''' The type is anonymous in the schema, so it is declared inline in its element and has no
    ''' named schema type of its own. Every field starts as Nothing or False, so a freshly created
    ''' request omits all of its optional elements until they are set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class RetrieveMessages_Input
        
        ''' <summary>
        ''' Date is a value type and cannot be Nothing, so this field alone cannot signal that no
        ''' end date was given; endDateFieldSpecified carries that fact instead.
        ''' </summary>
        Private endDateField As Date
        
        Private endDateFieldSpecified As Boolean
        
        Private pageNumberField As String
        
        Private updatedSinceField As Date
        
        Private updatedSinceFieldSpecified As Boolean
        
        Private pageSizeField As String
        
        Private sourceSystemCodeField As String
        
        Private cCBApprovalIdField As String
        
        Private onlyNewMessagesField As String
        
        Private startDateField As Date
        
        Private startDateFieldSpecified As Boolean
        
        Private transactionIdField As String
        
        ''' <summary>
        ''' DataType date writes only the calendar part, so any time of day held in the value is
        ''' dropped on the wire. The element is written only while EndDateSpecified is True,
        ''' whatever date is stored here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer finds it by the Name plus
        ''' Specified naming rule and uses it to decide whether EndDate is written; when reading, it
        ''' sets the flag True if the element was present. Because it defaults to False, assigning
        ''' EndDate alone sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
            Get
                Return Me.endDateFieldSpecified
            End Get
            Set
                Me.endDateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as String because the schema type is xs:integer, which XmlSerializer maps to text
        ''' rather than to a fixed-size number. Put an integer form such as "1" here; Nothing leaves
        ''' the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
            Get
                Return Me.pageNumberField
            End Get
            Set
                Me.pageNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no DataType, this is written as a full date and time, unlike EndDate and StartDate,
        ''' so the time of day is kept.
        ''' </summary>
        Public Property UpdatedSince() As Date
            Get
                Return Me.updatedSinceField
            End Get
            Set
                Me.updatedSinceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule as EndDateSpecified: UpdatedSince is sent only while this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
            Get
                Return Me.updatedSinceFieldSpecified
            End Get
            Set
                Me.updatedSinceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text with the same handling as PageNumber, so no numeric range is checked
        ''' on this side.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
            End Set
        End Property
        
        Public Property SourceSystemCode() As String
            Get
                Return Me.sourceSystemCodeField
            End Get
            Set
                Me.sourceSystemCodeField = value
            End Set
        End Property
        
        Public Property CCBApprovalId() As String
            Get
                Return Me.cCBApprovalIdField
            End Get
            Set
                Me.cCBApprovalIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as plain text rather than as a Boolean, so whatever string is set goes out
        ''' unchanged.
        ''' </summary>
        Public Property OnlyNewMessages() As String
            Get
                Return Me.onlyNewMessagesField
            End Get
            Set
                Me.onlyNewMessagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only like EndDate, and likewise gated by StartDateSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set
                Me.startDateFieldSpecified = value
            End Set
        End Property
        
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the request and reply types, this maps to a named schema type. It is the item type of
    ''' RetrieveMessages_Output.ListOfMessages and is normally filled by deserialisation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Message
        
        Private cCBApprovalIdField As String
        
        Private messageIdField As String
        
        Private generatedField As Date
        
        Private generatedFieldSpecified As Boolean
        
        Private sourceField As String
        
        Private sourceIdField As String
        
        Private typeField As String
        
        Private dateOfEffectField As Date
        
        Private dateOfEffectFieldSpecified As Boolean
        
        Private commentsField As String
        
        Public Property CCBApprovalId() As String
            Get
                Return Me.cCBApprovalIdField
            End Get
            Set
                Me.cCBApprovalIdField = value
            End Set
        End Property
        
        Public Property MessageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                Me.messageIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On a reply, GeneratedSpecified tells whether the element was present. When it is False,
        ''' this property holds the default Date value rather than a date from the service.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Generated() As Date
            Get
                Return Me.generatedField
            End Get
            Set
                Me.generatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GeneratedSpecified() As Boolean
            Get
                Return Me.generatedFieldSpecified
            End Get
            Set
                Me.generatedFieldSpecified = value
            End Set
        End Property
        
        Public Property Source() As String
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        Public Property SourceId() As String
            Get
                Return Me.sourceIdField
            End Get
            Set
                Me.sourceIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the Type keyword; the XML element name is still Type.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only; check DateOfEffectSpecified before relying on it, just as with Generated.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DateOfEffect() As Date
            Get
                Return Me.dateOfEffectField
            End Get
            Set
                Me.dateOfEffectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DateOfEffectSpecified() As Boolean
            Get
                Return Me.dateOfEffectFieldSpecified
            End Get
            Set
                Me.dateOfEffectFieldSpecified = value
            End Set
        End Property
        
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The reply carries an echoed TransactionId, a return code and two texts, a LastPage marker
    ''' and the messages themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class RetrieveMessages_Output
        
        Private transactionIdField As String
        
        Private returnCodeField As String
        
        Private returnErrorField As String
        
        Private returnMessageField As String
        
        Private lastPageField As String
        
        Private listOfMessagesField() As Message
        
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text, so compare it as a string or parse it. It is Nothing when the reply
        ''' omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        Public Property ReturnError() As String
            Get
                Return Me.returnErrorField
            End Get
            Set
                Me.returnErrorField = value
            End Set
        End Property
        
        Public Property ReturnMessage() As String
            Get
                Return Me.returnMessageField
            End Get
            Set
                Me.returnMessageField = value
            End Set
        End Property
        
        Public Property LastPage() As String
            Get
                Return Me.lastPageField
            End Get
            Set
                Me.lastPageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialised as a wrapper element with one child per Message. Because IsNullable is False,
        ''' a Nothing entry is skipped rather than written as a nil element. When a reply lacks the
        ''' wrapper, the property stays Nothing, so check it before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfMessages() As Message()
            Get
                Return Me.listOfMessagesField
            End Get
            Set
                Me.listOfMessagesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Handed to the completion handler of an asynchronous RetrieveMessages call. It holds the raw
    ''' results array from the invocation until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RetrieveMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly creates it. The exception, cancelled and userState values
        ''' go to the base class, which owns error and cancel reporting.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result first calls RaiseExceptionIfNecessary, which throws if the call failed or
        ''' was cancelled, so check Error and Cancelled before reading it. Otherwise the first entry
        ''' of the results array is cast to the reply type.
        ''' </summary>
        Public ReadOnly Property Result() As RetrieveMessages_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RetrieveMessages_Output)
            End Get
        End Property
    End Class
End Namespace
