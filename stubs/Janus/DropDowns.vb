' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): the drop-downs a
' grid's columns pick their values from. A drop-down is a grid that is bound but not shown.
Namespace Janus.Windows.GridEX

    Public Class GridEXDropDown
        Inherits GridEX

        Private ReadOnly m_owner As GridEX
        Private m_all As List(Of GridEXValueListItem)

        Public Property Key As String
        Public Property ValueMember As String
        Public Property DisplayMember As String

        Friend Sub New(owner As GridEX, key As String)
            m_owner = owner
            Me.Key = key
        End Sub

        Public ReadOnly Property Columns As GridEXColumnCollection
            Get
                Return RootTable.Columns
            End Get
        End Property

        Public Sub ApplyFilter(condition As GridEXFilterCondition)
            RootTable.ApplyFilter(condition)
        End Sub

        Public Sub RemoveFilters()
            RootTable.RemoveFilter()
        End Sub

        ''' <summary>
        ''' This drop-down's own view is never given its rows, and its total row stays hidden. Janus
        ''' shows a drop-down's rows as a multi-column list opened from a column.
        ''' </summary>
        Protected Overrides ReadOnly Property ShowsRows As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides Sub Rebind()
            MyBase.Rebind()
            m_all = Nothing
            If Bound IsNot Nothing Then AddHandler Bound.ListChanged, Sub(s, e) m_all = Nothing
            If m_owner IsNot Nothing Then m_owner.Invalidate(True)
        End Sub

        ''' <summary>The rows as value/text pairs: those the filter lets through, or all of them.</summary>
        Friend Overloads Function ListItems(filtered As Boolean) As List(Of GridEXValueListItem)
            If Bound Is Nothing Then Return New List(Of GridEXValueListItem)
            If filtered Then Return GridEX.ListItems(Bound, ValueMember, DisplayMember)
            If m_all Is Nothing Then
                Dim view = TryCast(Bound.List, DataView)
                m_all = GridEX.ListItems(If(view IsNot Nothing, CObj(view.Table), Bound.List), ValueMember, DisplayMember)
            End If
            Return m_all
        End Function
    End Class

    Public Class GridEXDropDownCollection
        Implements IEnumerable(Of GridEXDropDown)

        Private ReadOnly m_owner As GridEX
        Private ReadOnly m_items As New List(Of GridEXDropDown)

        Friend Sub New(owner As GridEX)
            m_owner = owner
        End Sub

        ''' <summary>The drop-down with this key (a key the layout does not hold gets a new one).</summary>
        Default Public ReadOnly Property Item(key As String) As GridEXDropDown
            Get
                Return If(Find(key), Add(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXDropDown
            Get
                Return m_items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public Function Find(key As String) As GridEXDropDown
            Return m_items.FirstOrDefault(Function(d) String.Equals(d.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Add(key As String) As GridEXDropDown
            Dim d As New GridEXDropDown(m_owner, key)
            m_items.Add(d)
            Return d
        End Function

        Public Sub Clear()
            m_items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridEXDropDown) Implements IEnumerable(Of GridEXDropDown).GetEnumerator
            Return m_items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
