' The credit-check upload web reference: its client, request and reply types, and the completion
' arguments its delegate (Reference.vb) names.
Option Strict Off
Option Explicit On

Namespace Web_Upload_Referance

    ''' <summary>
    ''' Client for the upload SOAP service. SoapHttpClientProtocol posts each call over HTTP and
    ''' turns the XML reply back into objects, so Upload blocks the calling thread until the reply
    ''' arrives or an exception is thrown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UploadServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class UploadService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' The address is read from the KM5_CCCA_UploadService setting only when a client is
            ' constructed, so a changed setting affects new clients only.
            Me.Url = My.MySettings.Default.KM5_CCCA_UploadService
        End Sub

        ''' <summary>
        ''' The action name, namespaces and wrapped literal layout must match the service's own
        ''' description, or the server will not recognise the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Upload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Upload(ByVal centre As Centre) As ReturnStatus
            ' Invoke sends centre as the only parameter and returns the reply's values as an array
            ' whose element 0 is the method's return value; a SOAP fault arrives here as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("Upload", New Object() {centre})
            Return CType(results(0),ReturnStatus)
        End Function
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Centre
        ''' <summary>
        ''' The request body: the centre's name and software, then the parents, each carrying its
        ''' own children and accounts.
        ''' </summary>
        Public Property centre_name() As String
        Public Property software() As String
        ''' <summary>
        ''' With IsNullable false, a Nothing entry in the array is left out of the XML rather than
        ''' written as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property parents() As Parent()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Parent
        Public Property crn() As String
        Public Property first_name() As String
        Public Property last_name() As String
        ''' <summary>
        ''' Dates of birth travel as three separate strings, so the caller must split and format
        ''' each date itself.
        ''' </summary>
        Public Property dob_day() As String
        Public Property dob_month() As String
        Public Property dob_year() As String
        Public Property home_phone() As String
        Public Property mobile_phone() As String
        Public Property email() As String
        Public Property medicare_number() As String
        Public Property health_care_number() As String
        Public Property licence() As String
        Public Property address_line_1() As String
        Public Property suburb() As String
        Public Property state() As String
        Public Property postcode() As String
        ''' <summary>
        ''' Children and accounts nest under their parent, so every child and account is sent inside
        ''' the parent it belongs to.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property children() As Child()
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property accounts() As Account()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Child
        Public Property crn() As String
        Public Property first_name() As String
        Public Property last_name() As String
        Public Property dob_day() As String
        Public Property dob_month() As String
        Public Property dob_year() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Account
        ''' <summary>
        ''' Week and year are plain text, while the amounts are Decimal and are written as XML
        ''' decimals.
        ''' </summary>
        Public Property week() As String
        Public Property year() As String
        Public Property fees() As Decimal
        Public Property payments() As Decimal
        Public Property balance() As Decimal
        Public Property collection_requested() As Boolean
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ReturnStatus
        ''' <summary>
        ''' The service's verdict: a success flag plus whatever message text it returns.
        ''' </summary>
        Public Property success() As Boolean
        Public Property messages() As String
    End Class

    ''' <summary>
    ''' Carries the outcome of an asynchronous Upload call to its completion handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class UploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As ReturnStatus
            Get
                ' This must come before results(0) is read. When the call failed or was cancelled,
                ' it raises that error instead of returning a result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReturnStatus)
            End Get
        End Property
    End Class

End Namespace
