''' <summary>Typed DataSet of the bond register: each child's bonds and bond payments.</summary>
Partial Public Class dsBonds
    Inherits TypedDataSetBase

    Public Sub New()
        ' Bonds and dtCentreDetails are handed to the base constructor, and the properties below
        ' fetch them back by these exact names.
        MyBase.New("dsBonds", New BondsDataTable, New dtCentreDetailsDataTable)
    End Sub

    Public ReadOnly Property Bonds As BondsDataTable
        Get
            Return CType(Tables("Bonds"), BondsDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    Public Class BondsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Bonds rows are plain DataRow, so Childsname and Comments are read by name; Bond and
            ' Payments are Decimal columns.
            MyBase.New("Bonds", "Childsname, Bond:Decimal, Payments:Decimal, Comments")
        End Sub
    End Class

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtCentreDetails", "ID:Integer")
        End Sub
    End Class
End Class
