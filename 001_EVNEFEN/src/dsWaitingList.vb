''' <summary>Typed DataSet of the waiting list report: one row per waiting child with the days and session wanted.</summary>
Partial Public Class dsWaitingList
    Inherits TypedDataSetBase

    Public Sub New()
        MyBase.New("dsWaitingList", New dtWaitingListDataTable)
    End Sub

    Public ReadOnly Property dtWaitingList As dtWaitingListDataTable
        Get
            Return CType(Tables("dtWaitingList"), dtWaitingListDataTable)
        End Get
    End Property

    Public Class dtWaitingListDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtWaitingList", "ChildsName, DateApplied:Date, DateRequired:Date, Priority, SessionName, Comments, Mon:Boolean, Tue:Boolean, Wed:Boolean, Thu:Boolean, Fri:Boolean")
        End Sub
    End Class
End Class
