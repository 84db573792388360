' Holds the data of an IS case so that XmlSerializer can read and write it as XML and so that
' bound views can be told of each change. ISCase is the root record; it carries flat case, carer
' and organisation fields and owns arrays of Carer, Day, CareHours, SupportHours and ISEnrolment
' records. pagingControlDetailsOutputType carries paging counts in its own XML namespace. Every
' property setter stores the value, then raises PropertyChanged with the property's name, so
' callers and serializer alike go through that notification. Each value-type element paired with a
' ...Specified flag is written only when its flag is True, so a caller must set both.
Option Strict On
Option Explicit On

Imports System

Namespace CCMSISCaseV2
    
    ''' <summary>
    ''' The root case record. Its serialized elements are written in the sequence given by each
    ''' member's Order, 0 to 44. XmlSerializer requires Order on every serialized member once any
    ''' member has one, so a new element needs its own Order value too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class ISCase
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stored as text, so an identifier keeps any leading zeros or letters exactly as received;
        ''' nothing here checks its format or that it is present.
        ''' </summary>
        Private iSCaseIdField As String
        
        Private approvalIdField As String
        
        ''' <summary>
        ''' Date is a value type and can't be Nothing, so an absent element can't be told from a
        ''' default date by this field alone; startDateFieldSpecified below records whether the
        ''' element was present.
        ''' </summary>
        Private startDateField As Date
        
        ''' <summary>
        ''' XmlSerializer sets this to True when StartDate is read from XML and writes StartDate
        ''' only while it is True. If it is False, StartDate is left out even when it holds a real
        ''' value.
        ''' </summary>
        Private startDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Paired with endDateFieldSpecified in the same way as the start date; a case with no end
        ''' date is sent by leaving that flag False.
        ''' </summary>
        Private endDateField As Date
        
        Private endDateFieldSpecified As Boolean
        
        Private typeField As String
        
        Private caseServiceTypeField As String
        
        ''' <summary>
        ''' Works like the start date: it is written only while reviewDateFieldSpecified is True.
        ''' </summary>
        Private reviewDateField As Date
        
        Private reviewDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The three dateLast... fields each have their own Specified flag, so any mix of them can
        ''' be present or absent on one case.
        ''' </summary>
        Private dateLastWithdrawnField As Date
        
        Private dateLastWithdrawnFieldSpecified As Boolean
        
        Private dateLastInactivatedField As Date
        
        Private dateLastInactivatedFieldSpecified As Boolean
        
        Private dateLastReactivatedField As Date
        
        Private dateLastReactivatedFieldSpecified As Boolean
        
        Private statusField As String
        
        Private iSFFirstNameField As String
        
        Private iSFLastNameField As String
        
        Private settingField As String
        
        Private iSARegionField As String
        
        Private iSAOrgNameField As String
        
        ''' <summary>
        ''' Hours are kept as strings, so no number is parsed or rounded here. A value such as
        ''' "12.5" comes back as the same text, and adding or comparing hours needs parsing by the
        ''' caller.
        ''' </summary>
        Private totalISNonFaceToFaceHrsAllowedField As String
        
        Private iSNonFaceToFaceHrsBalanceField As String
        
        ''' <summary>
        ''' The primary carer's id, names and postcode are stored here as separate fields, and each
        ''' carer also appears in ListOfCarers. Setting one side never updates the other, so a
        ''' caller that changes a carer must keep both in step.
        ''' </summary>
        Private primaryCarerIdField As String
        
        Private primaryCarerFirstNameField As String
        
        Private primaryCarerLastNameField As String
        
        Private primaryCarerPostCodeField As String
        
        ''' <summary>
        ''' Backup carers 1 to 3 repeat the primary carer's four fields under their own names; an
        ''' unused slot is left Nothing, and its elements are then not written.
        ''' </summary>
        Private backup1CarerIdField As String
        
        Private backup1CarerFirstNameField As String
        
        Private backup1CarerLastNameField As String
        
        Private backup1CarerPostCodeField As String
        
        Private backup2CarerIdField As String
        
        Private backup2CarerFirstNameField As String
        
        Private backup2CarerLastNameField As String
        
        Private backup2CarerPostCodeField As String
        
        Private backup3CarerIdField As String
        
        Private backup3CarerFirstNameField As String
        
        Private backup3CarerLastNameField As String
        
        Private backup3CarerPostCodeField As String
        
        Private careProvisionField As String
        
        Private careEnvironmentNameField As String
        
        Private iARegionField As String
        
        Private iPFirstNameField As String
        
        Private iPLastNameField As String
        
        Private iAOrgNameField As String
        
        ''' <summary>
        ''' Each ListOf... array is written inside a wrapper element named after its property. A
        ''' Nothing array writes no wrapper; an empty array writes an empty wrapper.
        ''' </summary>
        Private listOfCarersField() As Carer
        
        Private listOfDaysField() As Day
        
        Private listOfCareHoursField() As CareHours
        
        Private listOfSupportHoursField() As SupportHours
        
        Private listOfISEnrolmentsField() As ISEnrolment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ISCaseId() As String
            Get
                ' Returns the stored value as is; no getter in this file computes or converts
                ' anything.
                Return Me.iSCaseIdField
            End Get
            Set
                ' Assigns first, then notifies, so a handler that reads ISCaseId while handling
                ' the event sees the new value.
                Me.iSCaseIdField = value
                ' The property name is passed as a literal string, so renaming the property also
                ' needs this string changed or listeners will be told about a name that no longer
                ' exists. The event is raised on every assignment, even when the new value equals
                ' the old one.
                Me.RaisePropertyChanged("ISCaseId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ApprovalId() As String
            Get
                Return Me.approvalIdField
            End Get
            Set
                Me.approvalIdField = value
                Me.RaisePropertyChanged("ApprovalId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=2)>  _
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                ' Assigning a date here does not touch StartDateSpecified. Setting StartDate alone
                ' on a new object leaves the flag False, and the date is dropped when serialized.
                Me.startDateField = value
                Me.RaisePropertyChanged("StartDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set
                ' Raises its own notification, separate from StartDate, so a view bound to both
                ' gets two events when a caller sets the date and then the flag.
                Me.startDateFieldSpecified = value
                Me.RaisePropertyChanged("StartDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=3)>  _
        Public Property EndDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                ' DataType "date" makes XmlSerializer write only the date part; any time of day
                ' set here is dropped on output, and a value read from XML has a time of zero.
                Me.endDateField = value
                Me.RaisePropertyChanged("EndDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
            Get
                Return Me.endDateFieldSpecified
            End Get
            Set
                ' A caller clearing the end date sets this to False; setting EndDate to a default
                ' Date value would still write that value while this flag is True.
                Me.endDateFieldSpecified = value
                Me.RaisePropertyChanged("EndDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                ' Type, CaseServiceType, Status, Setting and the other code-like fields are free
                ' strings here; no set of allowed values is checked in this class.
                Me.typeField = value
                Me.RaisePropertyChanged("Type")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property CaseServiceType() As String
            Get
                Return Me.caseServiceTypeField
            End Get
            Set
                Me.caseServiceTypeField = value
                Me.RaisePropertyChanged("CaseServiceType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=6)>  _
        Public Property ReviewDate() As Date
            Get
                Return Me.reviewDateField
            End Get
            Set
                ' Written with the date-only format, like StartDate, and only when
                ' ReviewDateSpecified is True.
                Me.reviewDateField = value
                Me.RaisePropertyChanged("ReviewDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReviewDateSpecified() As Boolean
            Get
                Return Me.reviewDateFieldSpecified
            End Get
            Set
                Me.reviewDateFieldSpecified = value
                Me.RaisePropertyChanged("ReviewDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=7)>  _
        Public Property DateLastWithdrawn() As Date
            Get
                Return Me.dateLastWithdrawnField
            End Get
            Set
                ' DateLastWithdrawn, DateLastInactivated and DateLastReactivated are stored
                ' independently; no order among them is checked here.
                Me.dateLastWithdrawnField = value
                Me.RaisePropertyChanged("DateLastWithdrawn")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DateLastWithdrawnSpecified() As Boolean
            Get
                Return Me.dateLastWithdrawnFieldSpecified
            End Get
            Set
                ' Set to True by XmlSerializer only when the DateLastWithdrawn element was present
                ' in the input.
                Me.dateLastWithdrawnFieldSpecified = value
                Me.RaisePropertyChanged("DateLastWithdrawnSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=8)>  _
        Public Property DateLastInactivated() As Date
            Get
                Return Me.dateLastInactivatedField
            End Get
            Set
                Me.dateLastInactivatedField = value
                Me.RaisePropertyChanged("DateLastInactivated")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DateLastInactivatedSpecified() As Boolean
            Get
                Return Me.dateLastInactivatedFieldSpecified
            End Get
            Set
                Me.dateLastInactivatedFieldSpecified = value
                Me.RaisePropertyChanged("DateLastInactivatedSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=9)>  _
        Public Property DateLastReactivated() As Date
            Get
                Return Me.dateLastReactivatedField
            End Get
            Set
                Me.dateLastReactivatedField = value
                Me.RaisePropertyChanged("DateLastReactivated")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DateLastReactivatedSpecified() As Boolean
            Get
                Return Me.dateLastReactivatedFieldSpecified
            End Get
            Set
                Me.dateLastReactivatedFieldSpecified = value
                Me.RaisePropertyChanged("DateLastReactivatedSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                ' Status is plain text, so case and spacing of the received value are kept exactly
                ' as sent.
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property ISFFirstName() As String
            Get
                Return Me.iSFFirstNameField
            End Get
            Set
                Me.iSFFirstNameField = value
                Me.RaisePropertyChanged("ISFFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property ISFLastName() As String
            Get
                Return Me.iSFLastNameField
            End Get
            Set
                Me.iSFLastNameField = value
                Me.RaisePropertyChanged("ISFLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property Setting() As String
            Get
                Return Me.settingField
            End Get
            Set
                Me.settingField = value
                Me.RaisePropertyChanged("Setting")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property ISARegion() As String
            Get
                Return Me.iSARegionField
            End Get
            Set
                Me.iSARegionField = value
                Me.RaisePropertyChanged("ISARegion")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property ISAOrgName() As String
            Get
                Return Me.iSAOrgNameField
            End Get
            Set
                Me.iSAOrgNameField = value
                Me.RaisePropertyChanged("ISAOrgName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property TotalISNonFaceToFaceHrsAllowed() As String
            Get
                Return Me.totalISNonFaceToFaceHrsAllowedField
            End Get
            Set
                ' Stored and raised like every other string; the balance in
                ' ISNonFaceToFaceHrsBalance is not derived from this total here.
                Me.totalISNonFaceToFaceHrsAllowedField = value
                Me.RaisePropertyChanged("TotalISNonFaceToFaceHrsAllowed")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property ISNonFaceToFaceHrsBalance() As String
            Get
                Return Me.iSNonFaceToFaceHrsBalanceField
            End Get
            Set
                Me.iSNonFaceToFaceHrsBalanceField = value
                Me.RaisePropertyChanged("ISNonFaceToFaceHrsBalance")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property PrimaryCarerId() As String
            Get
                Return Me.primaryCarerIdField
            End Get
            Set
                ' Does not look up or update the matching Carer in ListOfCarers; the two stay
                ' separate values.
                Me.primaryCarerIdField = value
                Me.RaisePropertyChanged("PrimaryCarerId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property PrimaryCarerFirstName() As String
            Get
                Return Me.primaryCarerFirstNameField
            End Get
            Set
                Me.primaryCarerFirstNameField = value
                Me.RaisePropertyChanged("PrimaryCarerFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property PrimaryCarerLastName() As String
            Get
                Return Me.primaryCarerLastNameField
            End Get
            Set
                Me.primaryCarerLastNameField = value
                Me.RaisePropertyChanged("PrimaryCarerLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property PrimaryCarerPostCode() As String
            Get
                Return Me.primaryCarerPostCodeField
            End Get
            Set
                ' A postcode kept as a string keeps leading zeros, which an integer type would
                ' drop.
                Me.primaryCarerPostCodeField = value
                Me.RaisePropertyChanged("PrimaryCarerPostCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property Backup1CarerId() As String
            Get
                Return Me.backup1CarerIdField
            End Get
            Set
                ' Backup carer slots are independent; a caller can fill Backup2 while Backup1 is
                ' Nothing, and only the filled elements are written.
                Me.backup1CarerIdField = value
                Me.RaisePropertyChanged("Backup1CarerId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property Backup1CarerFirstName() As String
            Get
                Return Me.backup1CarerFirstNameField
            End Get
            Set
                Me.backup1CarerFirstNameField = value
                Me.RaisePropertyChanged("Backup1CarerFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property Backup1CarerLastName() As String
            Get
                Return Me.backup1CarerLastNameField
            End Get
            Set
                Me.backup1CarerLastNameField = value
                Me.RaisePropertyChanged("Backup1CarerLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property Backup1CarerPostCode() As String
            Get
                Return Me.backup1CarerPostCodeField
            End Get
            Set
                Me.backup1CarerPostCodeField = value
                Me.RaisePropertyChanged("Backup1CarerPostCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property Backup2CarerId() As String
            Get
                Return Me.backup2CarerIdField
            End Get
            Set
                Me.backup2CarerIdField = value
                Me.RaisePropertyChanged("Backup2CarerId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property Backup2CarerFirstName() As String
            Get
                Return Me.backup2CarerFirstNameField
            End Get
            Set
                Me.backup2CarerFirstNameField = value
                Me.RaisePropertyChanged("Backup2CarerFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property Backup2CarerLastName() As String
            Get
                Return Me.backup2CarerLastNameField
            End Get
            Set
                Me.backup2CarerLastNameField = value
                Me.RaisePropertyChanged("Backup2CarerLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property Backup2CarerPostCode() As String
            Get
                Return Me.backup2CarerPostCodeField
            End Get
            Set
                Me.backup2CarerPostCodeField = value
                Me.RaisePropertyChanged("Backup2CarerPostCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property Backup3CarerId() As String
            Get
                Return Me.backup3CarerIdField
            End Get
            Set
                Me.backup3CarerIdField = value
                Me.RaisePropertyChanged("Backup3CarerId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property Backup3CarerFirstName() As String
            Get
                Return Me.backup3CarerFirstNameField
            End Get
            Set
                Me.backup3CarerFirstNameField = value
                Me.RaisePropertyChanged("Backup3CarerFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property Backup3CarerLastName() As String
            Get
                Return Me.backup3CarerLastNameField
            End Get
            Set
                Me.backup3CarerLastNameField = value
                Me.RaisePropertyChanged("Backup3CarerLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property Backup3CarerPostCode() As String
            Get
                Return Me.backup3CarerPostCodeField
            End Get
            Set
                Me.backup3CarerPostCodeField = value
                Me.RaisePropertyChanged("Backup3CarerPostCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property CareProvision() As String
            Get
                ' CareProvision and CareEnvironmentName are written at Order 34 and 35, after all
                ' twelve backup carer fields.
                Return Me.careProvisionField
            End Get
            Set
                Me.careProvisionField = value
                Me.RaisePropertyChanged("CareProvision")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property CareEnvironmentName() As String
            Get
                Return Me.careEnvironmentNameField
            End Get
            Set
                Me.careEnvironmentNameField = value
                Me.RaisePropertyChanged("CareEnvironmentName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property IARegion() As String
            Get
                Return Me.iARegionField
            End Get
            Set
                Me.iARegionField = value
                Me.RaisePropertyChanged("IARegion")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property IPFirstName() As String
            Get
                Return Me.iPFirstNameField
            End Get
            Set
                Me.iPFirstNameField = value
                Me.RaisePropertyChanged("IPFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
        Public Property IPLastName() As String
            Get
                Return Me.iPLastNameField
            End Get
            Set
                Me.iPLastNameField = value
                Me.RaisePropertyChanged("IPLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=39)>  _
        Public Property IAOrgName() As String
            Get
                Return Me.iAOrgNameField
            End Get
            Set
                Me.iAOrgNameField = value
                Me.RaisePropertyChanged("IAOrgName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=40),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfCarers() As Carer()
            Get
                ' Returns the same array object that is stored, not a copy. Changing an element
                ' through it changes this case but raises no PropertyChanged, because only the
                ' setter raises the event.
                Return Me.listOfCarersField
            End Get
            Set
                ' Replaces the whole array reference. ItemIsNullable False on the array items
                ' means Nothing entries are not written as nil elements.
                Me.listOfCarersField = value
                Me.RaisePropertyChanged("ListOfCarers")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=41),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfDays() As Day()
            Get
                Return Me.listOfDaysField
            End Get
            Set
                ' Like ListOfCarers, only assigning a new array raises the event; resizing or
                ' editing the old array does not.
                Me.listOfDaysField = value
                Me.RaisePropertyChanged("ListOfDays")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=42),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfCareHours() As CareHours()
            Get
                Return Me.listOfCareHoursField
            End Get
            Set
                ' Holds CareHours records in the order given; the order of the array is the order
                ' of the XML items.
                Me.listOfCareHoursField = value
                Me.RaisePropertyChanged("ListOfCareHours")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=43),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfSupportHours() As SupportHours()
            Get
                Return Me.listOfSupportHoursField
            End Get
            Set
                ' Assigning Nothing removes the wrapper element from output on the next
                ' serialization.
                Me.listOfSupportHoursField = value
                Me.RaisePropertyChanged("ListOfSupportHours")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=44),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfISEnrolments() As ISEnrolment()
            Get
                Return Me.listOfISEnrolmentsField
            End Get
            Set
                ' Each setter raises the event even when the same array instance is assigned
                ' again.
                Me.listOfISEnrolmentsField = value
                Me.RaisePropertyChanged("ListOfISEnrolments")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here receive the sender and the changed property name. When
        ''' XmlSerializer builds a new object, it sets properties before any handler can be
        ''' attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all setters; it is Protected so a derived class can raise the same
        ''' notification for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no Nothing check is needed
            ' before it.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class Carer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Typed as stringBYN and paired with primaryCarerFieldSpecified, so PrimaryCarer is
        ''' written only while that flag is True.
        ''' </summary>
        Private primaryCarerField As stringBYN
        
        ''' <summary>
        ''' Set to True by XmlSerializer when the PrimaryCarer element is read; a caller that sets
        ''' PrimaryCarer must also set this for the value to be sent.
        ''' </summary>
        Private primaryCarerFieldSpecified As Boolean
        
        Private carerIdField As String
        
        Private firstNameField As String
        
        Private lastNameField As String
        
        Private postcodeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PrimaryCarer() As stringBYN
            Get
                Return Me.primaryCarerField
            End Get
            Set
                ' Does not update PrimaryCarerSpecified; the two are set separately, each with its
                ' own event.
                Me.primaryCarerField = value
                Me.RaisePropertyChanged("PrimaryCarer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PrimaryCarerSpecified() As Boolean
            Get
                Return Me.primaryCarerFieldSpecified
            End Get
            Set
                Me.primaryCarerFieldSpecified = value
                Me.RaisePropertyChanged("PrimaryCarerSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CarerId() As String
            Get
                Return Me.carerIdField
            End Get
            Set
                ' Written at Order 1, after PrimaryCarer; the identifier is compared or matched by
                ' callers, not here.
                Me.carerIdField = value
                Me.RaisePropertyChanged("CarerId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                ' FirstName, LastName and Postcode are free strings with no length or format check
                ' here.
                Me.firstNameField = value
                Me.RaisePropertyChanged("FirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
                Me.RaisePropertyChanged("LastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                ' Kept as text, so leading zeros in a postcode survive a round trip through XML.
                Me.postcodeField = value
                Me.RaisePropertyChanged("Postcode")
            End Set
        End Property
        
        ''' <summary>
        ''' Each Carer instance raises its own events; a change to a Carer held in
        ''' ISCase.ListOfCarers does not raise ISCase's PropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as in ISCase: store first, then raise with the literal property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class Day
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each Day row carries its own ChildId, so one ISCase.ListOfDays array can hold rows for
        ''' several children.
        ''' </summary>
        Private childIdField As String
        
        ''' <summary>
        ''' DayOfCare, PaymentType and VariableWeek are plain strings; no value is checked or
        ''' converted here.
        ''' </summary>
        Private dayOfCareField As String
        
        Private paymentTypeField As String
        
        Private variableWeekField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ChildId() As String
            Get
                Return Me.childIdField
            End Get
            Set
                ' Raises ChildId's event after storing the new value.
                Me.childIdField = value
                Me.RaisePropertyChanged("ChildId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DayOfCare() As String
            Get
                Return Me.dayOfCareField
            End Get
            Set
                ' A day value is kept as the exact text received.
                Me.dayOfCareField = value
                Me.RaisePropertyChanged("DayOfCare")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PaymentType() As String
            Get
                Return Me.paymentTypeField
            End Get
            Set
                ' No list of allowed payment types is enforced here.
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("PaymentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property VariableWeek() As String
            Get
                Return Me.variableWeekField
            End Get
            Set
                ' VariableWeek is text, so any number held in it is not parsed by this class.
                Me.variableWeekField = value
                Me.RaisePropertyChanged("VariableWeek")
            End Set
        End Property
        
        ''' <summary>
        ''' Changes to a Day are reported only to handlers on that Day, not to the owning ISCase.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every Day setter with that setter's own property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class pagingControlDetailsOutputType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integers have no Specified flag, so all four paging values are always written. A value
        ''' never set is written as 0.
        ''' </summary>
        Private totalRecordsField As Integer
        
        ''' <summary>
        ''' Page number and size are stored as given; zero or negative values are not rejected here.
        ''' </summary>
        Private pageNoField As Integer
        
        Private pageSizeField As Integer
        
        ''' <summary>
        ''' Not computed from TotalRecords and PageSize. Setting TotalRecords to 45 leaves TotalPage
        ''' at whatever it held before, so a caller must set it directly.
        ''' </summary>
        Private totalPageField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TotalRecords() As Integer
            Get
                Return Me.totalRecordsField
            End Get
            Set
                ' Raises TotalRecords' event only; TotalPage gets no event because it does not
                ' change.
                Me.totalRecordsField = value
                Me.RaisePropertyChanged("TotalRecords")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PageNo() As Integer
            Get
                Return Me.pageNoField
            End Get
            Set
                ' Written at Order 1, after TotalRecords.
                Me.pageNoField = value
                Me.RaisePropertyChanged("PageNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PageSize() As Integer
            Get
                Return Me.pageSizeField
            End Get
            Set
                ' No check that PageSize is positive, so a division by it elsewhere would see
                ' whatever value was stored.
                Me.pageSizeField = value
                Me.RaisePropertyChanged("PageSize")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property TotalPage() As Integer
            Get
                Return Me.totalPageField
            End Get
            Set
                ' Stores the given count as is and notifies under the name TotalPage.
                Me.totalPageField = value
                Me.RaisePropertyChanged("TotalPage")
            End Set
        End Property
        
        ''' <summary>
        ''' This class belongs to a different XML namespace from the other three classes but follows
        ''' the same notification pattern.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raised after each store, on every assignment, whether or not the value changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
