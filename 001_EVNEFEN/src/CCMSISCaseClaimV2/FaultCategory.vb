' Fault categories as serialized in the Common XML namespace. The members match FaultCategory in
' the diagnostic namespace, but the two remain distinct types and need explicit conversion between
' them.
Option Strict On
Option Explicit On


Namespace CCMSISCaseClaimV2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum FaultCategory
        
        Timeout
        
        Unreachable
        
        ValidationError
        
        UnknownOperation
        
        InternalServerError
        
        Other
    End Enum
    
End Namespace
