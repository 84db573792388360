' Defines the XML message types for a remittance payment query: a request that carries filters and
' paging values, a response that carries return status, a last-page marker and a list of payment
' line items, and shared header, processing-instruction and record-count types. Each type is a
' property bag that XmlSerializer reads and writes. The Order values fix the element sequence, and
' the type or array-item attributes place each element in its namespace. Optional dates and
' amounts pair a value field with a Specified flag that decides whether the element appears. Every
' setter stores its value and then raises PropertyChanged, so bound views follow each change.
Option Strict On
Option Explicit On


Namespace CCMSRemittanceV2
    
    ''' <summary>
    ''' Carries a single record count. XmlSerializer builds it from, and writes it to, the element
    ''' named by the containing message. DebuggerStepThrough makes the debugger step over these
    ''' members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class pagingControlOutputType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for TotalRecords. It starts at 0 until a setter or the deserializer
        ''' assigns it.
        ''' </summary>
        Private totalRecordsField As Integer
        
        ''' <summary>
        ''' This Integer has no Specified companion, so the element is always written. An unset
        ''' count goes out as 0, and the receiver cannot tell it from a real count of zero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TotalRecords() As Integer
            Get
                Return Me.totalRecordsField
            End Get
            Set
                Me.totalRecordsField = value
                ' There is no equality check before raising, so assigning the same value again
                ' still fires PropertyChanged.
                Me.RaisePropertyChanged("TotalRecords")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with the hidden field PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in this class calls this helper after storing its field, so listeners
        ''' always read the new value from the sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first, so a handler removed on another thread
            ' between the Nothing check and the call cannot cause a NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and nothing happens. Setting a property
            ' then costs only the field write.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the payment query. It holds the echoed transaction id, the return
    ''' status fields, a last-page marker and the payment array, in that element order.
    ''' XmlSerializer needs every serialized member to carry an Order once any member does, which is
    ''' why each property here has one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/Remittance")>  _
    Public Class QueryPayments_Output
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for the transaction id element. It is Nothing until set, and a Nothing
        ''' string is left out of the output rather than written empty.
        ''' </summary>
        Private transactionIdField As String
        
        Private returnCodeField As String
        
        Private returnErrorField As String
        
        Private returnMessageField As String
        
        Private lastPageField As String
        
        Private listOfPaymentsField() As Payment2_0
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
                Me.RaisePropertyChanged("TransactionId")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType "integer" maps the xs:integer schema type onto a String. The code can therefore
        ''' hold values of any length, and callers must parse the text themselves. For example, "0"
        ''' stays "0" and is never converted to an Integer here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=1)>  _
        Public Property ReturnCode() As String
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
                Me.RaisePropertyChanged("ReturnCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other String elements, ReturnError is Nothing when the response has no such
        ''' element. Callers should test for Nothing as well as for an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ReturnError() As String
            Get
                Return Me.returnErrorField
            End Get
            Set
                Me.returnErrorField = value
                Me.RaisePropertyChanged("ReturnError")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ReturnMessage() As String
            Get
                Return Me.returnMessageField
            End Get
            Set
                Me.returnMessageField = value
                Me.RaisePropertyChanged("ReturnMessage")
            End Set
        End Property
        
        ''' <summary>
        ''' Held as plain text with no schema data type. Any decision about whether to request
        ''' another page has to compare this raw string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property LastPage() As String
            Get
                Return Me.lastPageField
            End Get
            Set
                Me.lastPageField = value
                Me.RaisePropertyChanged("LastPage")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray writes a ListOfPayments wrapper element. Each item inside it appears as a
        ''' "Payment" element in the payment namespace rather than the message namespace. IsNullable
        ''' false means Nothing entries are not written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=5),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Payment", [Namespace]:="http://api.socialservices.gov.au/ebo/Remittance", IsNullable:=false)>  _
        Public Property ListOfPayments() As Payment2_0()
            Get
                ' Returns the stored array reference itself. Changing its elements changes this
                ' object's contents without raising PropertyChanged.
                Return Me.listOfPaymentsField
            End Get
            Set
                ' Stores the caller's array reference without copying it. If the wrapper element
                ' is absent during deserialization, this stays Nothing, so callers should check
                ' before iterating.
                Me.listOfPaymentsField = value
                Me.RaisePropertyChanged("ListOfPayments")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One payment line item inside the response's ListOfPayments. It mixes required String
    ''' elements with optional dates and amounts, and each optional value is paired with a Specified
    ''' flag. Element order 0 to 17 must match the incoming XML sequence for the values to bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/Remittance")>  _
    Public Class Payment2_0
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private paymentLineItemIdField As String
        
        Private clearingNumberField As String
        
        Private payeeIdField As String
        
        Private approvalIdField As String
        
        ''' <summary>
        ''' Value half of the DatePaid pair. Date is a value type and cannot be Nothing, so an
        ''' absent element leaves it at Date.MinValue. DatePaidFieldSpecified is what tells an
        ''' absent date apart from a present one.
        ''' </summary>
        Private datePaidField As Date
        
        ''' <summary>
        ''' XmlSerializer sets this to True when the DatePaid element is read and checks it before
        ''' writing. Code that builds a Payment2_0 by hand must set it to True, or the date is
        ''' dropped from the output.
        ''' </summary>
        Private datePaidFieldSpecified As Boolean
        
        Private financialYearField As String
        
        Private invoiceNumberField As String
        
        Private organisationInvoiceNumberField As String
        
        Private paymentTypeField As String
        
        Private remittanceDescriptionField As String
        
        Private processingDateField As Date
        
        Private processingDateFieldSpecified As Boolean
        
        Private gSTExclusiveAmountField As Decimal
        
        Private gSTExclusiveAmountFieldSpecified As Boolean
        
        Private gSTInclusiveAmountField As Decimal
        
        Private gSTInclusiveAmountFieldSpecified As Boolean
        
        Private gSTCodeField As String
        
        Private paymentOrRefundField As String
        
        Private offsetIndicatorField As String
        
        Private caseIdField As String
        
        Private caseClaimIdField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PaymentLineItemId() As String
            Get
                Return Me.paymentLineItemIdField
            End Get
            Set
                Me.paymentLineItemIdField = value
                Me.RaisePropertyChanged("PaymentLineItemId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ClearingNumber() As String
            Get
                Return Me.clearingNumberField
            End Get
            Set
                Me.clearingNumberField = value
                Me.RaisePropertyChanged("ClearingNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PayeeId() As String
            Get
                Return Me.payeeIdField
            End Get
            Set
                Me.payeeIdField = value
                Me.RaisePropertyChanged("PayeeId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ApprovalId() As String
            Get
                Return Me.approvalIdField
            End Get
            Set
                Me.approvalIdField = value
                Me.RaisePropertyChanged("ApprovalId")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType "date" writes only the calendar date, with no time part. Any time of day stored
        ''' in the field is lost when the object is written out and read back.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=4)>  _
        Public Property DatePaid() As Date
            Get
                Return Me.datePaidField
            End Get
            Set
                Me.datePaidField = value
                Me.RaisePropertyChanged("DatePaid")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer finds it by the
        ''' "Specified" suffix on the property name, so renaming it breaks the optional-element
        ''' behaviour of DatePaid.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidSpecified() As Boolean
            Get
                Return Me.datePaidFieldSpecified
            End Get
            Set
                Me.datePaidFieldSpecified = value
                Me.RaisePropertyChanged("DatePaidSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property FinancialYear() As String
            Get
                Return Me.financialYearField
            End Get
            Set
                Me.financialYearField = value
                Me.RaisePropertyChanged("FinancialYear")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property InvoiceNumber() As String
            Get
                Return Me.invoiceNumberField
            End Get
            Set
                Me.invoiceNumberField = value
                Me.RaisePropertyChanged("InvoiceNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property OrganisationInvoiceNumber() As String
            Get
                Return Me.organisationInvoiceNumberField
            End Get
            Set
                Me.organisationInvoiceNumberField = value
                Me.RaisePropertyChanged("OrganisationInvoiceNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property PaymentType() As String
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("PaymentType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property RemittanceDescription() As String
            Get
                Return Me.remittanceDescriptionField
            End Get
            Set
                Me.remittanceDescriptionField = value
                Me.RaisePropertyChanged("RemittanceDescription")
            End Set
        End Property
        
        ''' <summary>
        ''' ProcessingDate works like DatePaid: a date-only element whose presence is governed by
        ''' ProcessingDateSpecified, not by the value. A non-default date with the flag False is
        ''' still left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=10)>  _
        Public Property ProcessingDate() As Date
            Get
                Return Me.processingDateField
            End Get
            Set
                Me.processingDateField = value
                Me.RaisePropertyChanged("ProcessingDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProcessingDateSpecified() As Boolean
            Get
                Return Me.processingDateFieldSpecified
            End Get
            Set
                Me.processingDateFieldSpecified = value
                Me.RaisePropertyChanged("ProcessingDateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' An amount held as Decimal, so cent values such as 10.05 keep their exact value rather
        ''' than being rounded as a Double would be. The element is written only when
        ''' GSTExclusiveAmountSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property GSTExclusiveAmount() As Decimal
            Get
                Return Me.gSTExclusiveAmountField
            End Get
            Set
                Me.gSTExclusiveAmountField = value
                Me.RaisePropertyChanged("GSTExclusiveAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' Separates a missing amount from an explicit zero. If the element is absent on read, the
        ''' amount stays 0 and this flag stays False. If the element holds 0, the amount is 0 and
        ''' the flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTExclusiveAmountSpecified() As Boolean
            Get
                Return Me.gSTExclusiveAmountFieldSpecified
            End Get
            Set
                Me.gSTExclusiveAmountFieldSpecified = value
                Me.RaisePropertyChanged("GSTExclusiveAmountSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with GSTInclusiveAmountSpecified in the same way. Nothing here checks that the
        ''' inclusive amount relates to the exclusive amount; each value is stored exactly as
        ''' received.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property GSTInclusiveAmount() As Decimal
            Get
                Return Me.gSTInclusiveAmountField
            End Get
            Set
                Me.gSTInclusiveAmountField = value
                Me.RaisePropertyChanged("GSTInclusiveAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTInclusiveAmountSpecified() As Boolean
            Get
                Return Me.gSTInclusiveAmountFieldSpecified
            End Get
            Set
                Me.gSTInclusiveAmountFieldSpecified = value
                Me.RaisePropertyChanged("GSTInclusiveAmountSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' GSTCode, PaymentOrRefund and OffsetIndicator are all free text with no enumeration. Any
        ''' check on their allowed values has to happen in the code that uses them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property GSTCode() As String
            Get
                Return Me.gSTCodeField
            End Get
            Set
                Me.gSTCodeField = value
                Me.RaisePropertyChanged("GSTCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property PaymentOrRefund() As String
            Get
                Return Me.paymentOrRefundField
            End Get
            Set
                Me.paymentOrRefundField = value
                Me.RaisePropertyChanged("PaymentOrRefund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property OffsetIndicator() As String
            Get
                Return Me.offsetIndicatorField
            End Get
            Set
                Me.offsetIndicatorField = value
                Me.RaisePropertyChanged("OffsetIndicator")
            End Set
        End Property
        
        ''' <summary>
        ''' CaseId and CaseClaimId are the last two elements in the sequence. A new element added
        ''' after them needs Order 18 or higher to keep the existing order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property CaseId() As String
            Get
                Return Me.caseIdField
            End Get
            Set
                Me.caseIdField = value
                Me.RaisePropertyChanged("CaseId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property CaseClaimId() As String
            Get
                Return Me.caseClaimIdField
            End Get
            Set
                Me.caseClaimIdField = value
                Me.RaisePropertyChanged("CaseClaimId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper as in the other classes. It copies the handler, checks it for Nothing, then
        ''' raises the event with the property name as written in the setter.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the payment query. It carries the transaction and source identifiers,
    ''' optional date filters, item identifiers and paging values. The date filters and UpdatedSince
    ''' are written only when their Specified flags are True, so an unset filter is left out rather
    ''' than sent as Date.MinValue.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/Remittance")>  _
    Public Class QueryPayments_Input
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private transactionIdField As String
        
        Private sourceSystemCodeField As String
        
        Private approvalIdField As String
        
        ''' <summary>
        ''' Start of the paid-date filter. It goes out only when DatePaidFromSpecified is True, and
        ''' as a date-only value because of the "date" data type on its property.
        ''' </summary>
        Private datePaidFromField As Date
        
        ''' <summary>
        ''' Must be set to True alongside DatePaidFrom. Setting only the date leaves this False, and
        ''' the filter is silently omitted from the request.
        ''' </summary>
        Private datePaidFromFieldSpecified As Boolean
        
        Private datePaidToField As Date
        
        Private datePaidToFieldSpecified As Boolean
        
        ''' <summary>
        ''' UpdatedSince has no DataType, unlike the paid-date filters, so it goes out as a full
        ''' xs:dateTime with its time part. The Kind of the Date value decides the zone suffix: a
        ''' Utc value gets "Z", a Local value gets an offset, and an Unspecified value gets neither.
        ''' </summary>
        Private updatedSinceField As Date
        
        Private updatedSinceFieldSpecified As Boolean
        
        Private clearingNumberField As String
        
        Private paymentLineItemIdField As String
        
        Private pageSizeField As String
        
        Private pageNumberField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
                Me.RaisePropertyChanged("TransactionId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SourceSystemCode() As String
            Get
                Return Me.sourceSystemCodeField
            End Get
            Set
                Me.sourceSystemCodeField = value
                Me.RaisePropertyChanged("SourceSystemCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ApprovalId() As String
            Get
                Return Me.approvalIdField
            End Get
            Set
                Me.approvalIdField = value
                Me.RaisePropertyChanged("ApprovalId")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as xs:date, so only the day part of the value reaches the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=3)>  _
        Public Property DatePaidFrom() As Date
            Get
                Return Me.datePaidFromField
            End Get
            Set
                Me.datePaidFromField = value
                Me.RaisePropertyChanged("DatePaidFrom")
            End Set
        End Property
        
        ''' <summary>
        ''' Not written to XML. XmlSerializer reads it to decide whether DatePaidFrom is included.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidFromSpecified() As Boolean
            Get
                Return Me.datePaidFromFieldSpecified
            End Get
            Set
                Me.datePaidFromFieldSpecified = value
                Me.RaisePropertyChanged("DatePaidFromSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=4)>  _
        Public Property DatePaidTo() As Date
            Get
                Return Me.datePaidToField
            End Get
            Set
                Me.datePaidToField = value
                Me.RaisePropertyChanged("DatePaidTo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidToSpecified() As Boolean
            Get
                Return Me.datePaidToFieldSpecified
            End Get
            Set
                Me.datePaidToFieldSpecified = value
                Me.RaisePropertyChanged("DatePaidToSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Without a DataType attribute this Date is written as xs:dateTime. To filter at day
        ''' granularity, a caller must supply the time part explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property UpdatedSince() As Date
            Get
                Return Me.updatedSinceField
            End Get
            Set
                Me.updatedSinceField = value
                Me.RaisePropertyChanged("UpdatedSince")
            End Set
        End Property
        
        ''' <summary>
        ''' Governs UpdatedSince the same way the other Specified flags govern their dates. If left
        ''' False, no change-time filter is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
            Get
                Return Me.updatedSinceFieldSpecified
            End Get
            Set
                Me.updatedSinceFieldSpecified = value
                Me.RaisePropertyChanged("UpdatedSinceSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' ClearingNumber and PaymentLineItemId are optional text filters. A Nothing value is
        ''' simply left out, and nothing here requires either one to be set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ClearingNumber() As String
            Get
                Return Me.clearingNumberField
            End Get
            Set
                Me.clearingNumberField = value
                Me.RaisePropertyChanged("ClearingNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property PaymentLineItemId() As String
            Get
                Return Me.paymentLineItemIdField
            End Get
            Set
                Me.paymentLineItemIdField = value
                Me.RaisePropertyChanged("PaymentLineItemId")
            End Set
        End Property
        
        ''' <summary>
        ''' Page size held as xs:integer text. The string is sent exactly as given, so a caller that
        ''' sets "50" sends "50". Nothing here checks that the text is numeric or positive.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=8)>  _
        Public Property PageSize() As String
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
                Me.RaisePropertyChanged("PageSize")
            End Set
        End Property
        
        ''' <summary>
        ''' Page number held as text in the same way as PageSize. This class does not convert or
        ''' limit either value; callers build both strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=9)>  _
        Public Property PageNumber() As String
            Get
                Return Me.pageNumberField
            End Get
            Set
                Me.pageNumberField = value
                Me.RaisePropertyChanged("PageNumber")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged for the request's setters. It uses the same copy-then-check
        ''' pattern, so it is safe even when no listener is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Single-element options type for the message. Its namespace differs from the one used by the
    ''' paging-count type, so the two cannot be swapped in a message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class ProcessingInstructions
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the option as text, not as Boolean. Any value the caller assigns is written
        ''' exactly as given, and Nothing leaves the element out.
        ''' </summary>
        Private includeEmptyElementsField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IncludeEmptyElements() As String
            Get
                Return Me.includeEmptyElementsField
            End Get
            Set
                Me.includeEmptyElementsField = value
                Me.RaisePropertyChanged("IncludeEmptyElements")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Common message header with a creation timestamp and a series of identifier strings written
    ''' in Order 0 to 9. The String members are optional in practice, because Nothing values are
    ''' left out of the XML. CreateDateTime is always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class Header
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Date with no Specified pair. If nobody assigns it, the header still carries
        ''' Date.MinValue as its creation time.
        ''' </summary>
        Private createDateTimeField As Date
        
        Private requestUserField As String
        
        Private applicationNameField As String
        
        Private sourceIDField As String
        
        Private targetIDField As String
        
        Private businessIDField As String
        
        Private clientRequestIDField As String
        
        Private clientSessionIDField As String
        
        Private securityIdentifierIDField As String
        
        Private correlationIDField As String
        
        ''' <summary>
        ''' No DataType is given, so the timestamp is written as xs:dateTime with its time part. The
        ''' zone suffix depends on the Kind of the assigned value, as with UpdatedSince in the
        ''' request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CreateDateTime() As Date
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
                Me.RaisePropertyChanged("CreateDateTime")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property RequestUser() As String
            Get
                Return Me.requestUserField
            End Get
            Set
                Me.requestUserField = value
                Me.RaisePropertyChanged("RequestUser")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ApplicationName() As String
            Get
                Return Me.applicationNameField
            End Get
            Set
                Me.applicationNameField = value
                Me.RaisePropertyChanged("ApplicationName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property SourceID() As String
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
                Me.RaisePropertyChanged("SourceID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property TargetID() As String
            Get
                Return Me.targetIDField
            End Get
            Set
                Me.targetIDField = value
                Me.RaisePropertyChanged("TargetID")
            End Set
        End Property
        
        ''' <summary>
        ''' BusinessID, ClientRequestID, ClientSessionID, SecurityIdentifierID and CorrelationID
        ''' follow in this fixed order. Reordering them changes the element sequence on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property BusinessID() As String
            Get
                Return Me.businessIDField
            End Get
            Set
                Me.businessIDField = value
                Me.RaisePropertyChanged("BusinessID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ClientRequestID() As String
            Get
                Return Me.clientRequestIDField
            End Get
            Set
                Me.clientRequestIDField = value
                Me.RaisePropertyChanged("ClientRequestID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property ClientSessionID() As String
            Get
                Return Me.clientSessionIDField
            End Get
            Set
                Me.clientSessionIDField = value
                Me.RaisePropertyChanged("ClientSessionID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property SecurityIdentifierID() As String
            Get
                Return Me.securityIdentifierIDField
            End Get
            Set
                Me.securityIdentifierIDField = value
                Me.RaisePropertyChanged("SecurityIdentifierID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property CorrelationID() As String
            Get
                Return Me.correlationIDField
            End Get
            Set
                Me.correlationIDField = value
                Me.RaisePropertyChanged("CorrelationID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises the header's PropertyChanged. It has the same null-safe copy of the handler and
        ''' fires on every assignment, whether or not the value changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
