''' <summary>
''' Typed DataSet of the third-party statements: each third party's charges and payments per child
''' with a running balance and an opening balance row, and the centre's heading details.
''' </summary>
Partial Public Class dsThirdPartyStatements
    Inherits TypedDataSetBase

    Public Sub New()
        MyBase.New("dsThirdPartyStatements", New dtThirdPartiesDataTable, New dtCentreDetailsDataTable)
    End Sub

    Public ReadOnly Property dtThirdParties As dtThirdPartiesDataTable
        Get
            Return CType(Tables("dtThirdParties"), dtThirdPartiesDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    Public Class dtThirdPartiesDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtThirdParties", "ThirdPartyGuid, ThirdPartyContact, Organisation, Email, ThirdPartyStreet, ThirdPartyAddress, ChildsName, ChildrenGUID, " &
                       "TransDate:Date, ThirdPartyAmount:Decimal, SessionName, ThirdPartyPayment:Decimal, EntryType:Integer, PaymentDesc, RunningBalance:Decimal")
        End Sub
    End Class

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtCentreDetails", "Name, CentreABN, CentreAddress, CentrePhoneFaxDetails, ServiceID, DigitalLogo:Bytes")
        End Sub
    End Class
End Class
