' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): the table, its
' columns, value lists and sort keys. Each column is shown by one DataGridView column.
Imports System.ComponentModel

Namespace Janus.Windows.GridEX

    ''' <summary>One value and the text shown for it in a column's list.</summary>
    Public Class GridEXValueListItem
        Public Property Value As Object
        Public Property Text As String

        Public Sub New()
        End Sub

        Public Sub New(value As Object, text As String)
            Me.Value = value
            Me.Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class GridEXValueListItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridEXValueListItem)

        Private ReadOnly m_column As GridEXColumn

        Friend Sub New(column As GridEXColumn)
            m_column = column
        End Sub

        Public Overloads Function Add(value As Object, text As String) As GridEXValueListItem
            Dim item As New GridEXValueListItem(value, text)
            Add(item)
            Return item
        End Function

        ''' <summary>Fills the list from the rows of a list source.</summary>
        Public Sub PopulateValueList(dataSource As Object, valueMember As String, displayMember As String)
            Clear()
            For Each li In GridEX.ListItems(dataSource, valueMember, displayMember)
                Add(li)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridEXValueListItem)
            MyBase.InsertItem(index, item)
            m_column.ListChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_column.ListChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            m_column.ListChanged()
        End Sub
    End Class

    ''' <summary>A grid column: which field it shows and how it is shown and edited.</summary>
    Public Class GridEXColumn
        Private m_key As String
        Private m_dataMember As String
        Private m_caption As String
        Private m_visible As Boolean = True
        Private m_width As Integer
        Private m_editType As EditType = EditType.Default
        Private m_columnType As ColumnType = ColumnType.Text
        Private m_buttonStyle As ButtonStyle = ButtonStyle.NoButton
        Private m_hasValueList As Boolean
        Private m_selectable As Boolean = True
        Private m_format As String
        Private m_align As TextAlignment = TextAlignment.Empty
        Private m_dropDown As String
        Private m_aggregate As AggregateFunction = AggregateFunction.None

        Friend Table As GridEXTable
        Friend View As DataGridViewColumn
        Friend Kind As String
        ''' <summary>The type of the values an unbound column holds (from the layout).</summary>
        Friend ValueType As Type

        Public ReadOnly Property ValueList As GridEXValueListItemCollection

        Public Sub New()
            ValueList = New GridEXValueListItemCollection(Me)
        End Sub

        Public Sub New(key As String)
            Me.New()
            m_key = key
            m_dataMember = key
            m_caption = key
        End Sub

        Public Property Key As String
            Get
                Return m_key
            End Get
            Set(value As String)
                m_key = value
                Changed(False)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return m_dataMember
            End Get
            Set(value As String)
                m_dataMember = value
                Changed(True)
            End Set
        End Property

        Public Property Caption As String
            Get
                Return m_caption
            End Get
            Set(value As String)
                m_caption = value
                Changed(False)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                Changed(False)
            End Set
        End Property

        Public Property Width As Integer
            Get
                If View IsNot Nothing Then Return View.Width
                Return m_width
            End Get
            Set(value As Integer)
                m_width = value
                Changed(False)
            End Set
        End Property

        Public Property EditType As EditType
            Get
                Return m_editType
            End Get
            Set(value As EditType)
                m_editType = value
                Changed(True)
            End Set
        End Property

        Public Property ColumnType As ColumnType
            Get
                Return m_columnType
            End Get
            Set(value As ColumnType)
                m_columnType = value
                Changed(True)
            End Set
        End Property

        Public Property ButtonStyle As ButtonStyle
            Get
                Return m_buttonStyle
            End Get
            Set(value As ButtonStyle)
                m_buttonStyle = value
                Changed(True)
            End Set
        End Property

        Public Property ButtonText As String

        Public Property HasValueList As Boolean
            Get
                Return m_hasValueList
            End Get
            Set(value As Boolean)
                m_hasValueList = value
                Changed(False)
            End Set
        End Property

        Public Property Selectable As Boolean
            Get
                Return m_selectable
            End Get
            Set(value As Boolean)
                m_selectable = value
                Changed(False)
            End Set
        End Property

        Public Property FormatString As String
            Get
                Return m_format
            End Get
            Set(value As String)
                m_format = value
                Changed(False)
            End Set
        End Property

        Public Property TextAlignment As TextAlignment
            Get
                Return m_align
            End Get
            Set(value As TextAlignment)
                m_align = value
                Changed(False)
            End Set
        End Property

        ''' <summary>The key of the grid's drop-down whose rows this column picks from.</summary>
        Public Property DropDown As String
            Get
                Return m_dropDown
            End Get
            Set(value As String)
                m_dropDown = value
                Changed(False)
            End Set
        End Property

        Public Property AggregateFunction As AggregateFunction
            Get
                Return m_aggregate
            End Get
            Set(value As AggregateFunction)
                m_aggregate = value
                If Table IsNot Nothing AndAlso Table.Grid IsNot Nothing Then Table.Grid.UpdateTotals()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                If Table Is Nothing Then Return -1
                Return Table.Columns.IndexOf(Me)
            End Get
        End Property

        ''' <summary>
        ''' Position is always the same as Index here and cannot be set, whereas in GridEX it is the
        ''' column's place in the displayed order, which can differ from its index.
        ''' </summary>
        Public ReadOnly Property Position As Integer
            Get
                Return Index
            End Get
        End Property

        ''' <summary>The field of the bound rows that this column reads and writes.</summary>
        Friend ReadOnly Property Field As String
            Get
                Return If(String.IsNullOrEmpty(m_dataMember), m_key, m_dataMember)
            End Get
        End Property

        ''' <summary>True when the column is edited by picking from a list.</summary>
        Friend ReadOnly Property IsList As Boolean
            Get
                If m_editType = EditType.NoEdit OrElse m_editType = EditType.CheckBox OrElse m_editType = EditType.TextBox Then Return False
                Return m_hasValueList OrElse ValueList.Count > 0 OrElse Not String.IsNullOrEmpty(m_dropDown) OrElse m_editType = EditType.DropDownList
            End Get
        End Property

        Friend ReadOnly Property IsReadOnly As Boolean
            Get
                Return m_editType = EditType.NoEdit OrElse Not m_selectable
            End Get
        End Property

        ''' <summary>The values the column's list offers now.</summary>
        Friend Function ListItems() As List(Of GridEXValueListItem)
            If ValueList.Count > 0 OrElse String.IsNullOrEmpty(m_dropDown) OrElse Table Is Nothing OrElse Table.Grid Is Nothing Then
                Return ValueList.ToList()
            End If
            Dim dd = Table.Grid.DropDowns.Find(m_dropDown)
            If dd Is Nothing Then Return New List(Of GridEXValueListItem)
            Return dd.ListItems(True)
        End Function

        ''' <summary>The text shown for a value: its list text when the column has a list.</summary>
        Friend Function DisplayText(value As Object) As Object
            If ValueList.Count > 0 Then
                For Each item In ValueList
                    If GridEX.ValuesEqual(item.Value, value) Then Return item.Text
                Next
                Return value
            End If
            If Not String.IsNullOrEmpty(m_dropDown) AndAlso Table IsNot Nothing AndAlso Table.Grid IsNot Nothing Then
                Dim dd = Table.Grid.DropDowns.Find(m_dropDown)
                If dd IsNot Nothing Then
                    For Each item In dd.ListItems(False)
                        If GridEX.ValuesEqual(item.Value, value) Then Return item.Text
                    Next
                End If
            End If
            Return value
        End Function

        Friend Sub ListChanged()
            If Table IsNot Nothing AndAlso Table.Grid IsNot Nothing Then Table.Grid.Invalidate(True)
        End Sub

        Private Sub Changed(isStructure As Boolean)
            If Table IsNot Nothing AndAlso Table.Grid IsNot Nothing Then Table.Grid.ColumnChanged(Me, isStructure)
        End Sub

        Public Overrides Function ToString() As String
            Return m_key
        End Function
    End Class

    Public Class GridEXColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridEXColumn)

        Private ReadOnly m_table As GridEXTable

        Friend Sub New(table As GridEXTable)
            m_table = table
        End Sub

        ''' <summary>The column with this key. A key the layout does not hold gets a new column
        ''' over the field of that name (hidden when the table has a layout), so code can set it up
        ''' before the data is bound.</summary>
        Default Public Overloads ReadOnly Property Item(key As String) As GridEXColumn
            Get
                Dim c = Find(key)
                If c Is Nothing Then
                    ' A column the layout leaves out is one the layout kept hidden.
                    c = New GridEXColumn(key) With {.Visible = Not m_table.FromLayout}
                    Add(c)
                End If
                Return c
            End Get
        End Property

        Public Function Find(key As String) As GridEXColumn
            For Each c In Me
                If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Overloads Function Contains(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Public Overloads Function Add(key As String) As GridEXColumn
            Dim c As New GridEXColumn(key)
            Add(c)
            Return c
        End Function

        Public Overloads Function Add(key As String, columnType As ColumnType) As GridEXColumn
            Dim c As New GridEXColumn(key) With {.ColumnType = columnType}
            Add(c)
            Return c
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridEXColumn)
            item.Table = m_table
            MyBase.InsertItem(index, item)
            m_table.StructureChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Table = Nothing
            MyBase.RemoveItem(index)
            m_table.StructureChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.Table = Nothing
            Next
            MyBase.ClearItems()
            m_table.StructureChanged()
        End Sub
    End Class

    Public Class GridEXSortKey
        Public Property Column As GridEXColumn
        Public Property SortOrder As SortOrder

        Public Sub New(column As GridEXColumn, sortOrder As SortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
    End Class

    Public Class GridEXSortKeyCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridEXSortKey)

        Private ReadOnly m_table As GridEXTable

        Friend Sub New(table As GridEXTable)
            m_table = table
        End Sub

        Public Overloads Function Add(column As GridEXColumn, sortOrder As SortOrder) As GridEXSortKey
            Dim k As New GridEXSortKey(column, sortOrder)
            Add(k)
            Return k
        End Function

        Public Overloads Function Add(columnKey As String, sortOrder As SortOrder) As GridEXSortKey
            Return Add(m_table.Columns(columnKey), sortOrder)
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridEXSortKey)
            MyBase.InsertItem(index, item)
            m_table.SortChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            m_table.SortChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_table.SortChanged()
        End Sub
    End Class

    ''' <summary>The grid's table: its columns, sort keys, filter and conditional formats.</summary>
    Public Class GridEXTable
        Friend Grid As GridEX
        Private m_caption As String

        Public ReadOnly Property Columns As GridEXColumnCollection
        Public ReadOnly Property SortKeys As GridEXSortKeyCollection
        Public ReadOnly Property FormatConditions As GridEXFormatConditionCollection
        Public Property Key As String
        ''' <summary>When True the fields of the bound list that no column shows get columns too.</summary>
        Public Property RetrieveStructure As Boolean = True

        ''' <summary>True when the columns come from a layout, whose column order is kept.</summary>
        Friend FromLayout As Boolean

        Friend Filter As GridEXFilterCondition

        Friend Sub New(grid As GridEX)
            Me.Grid = grid
            Columns = New GridEXColumnCollection(Me)
            SortKeys = New GridEXSortKeyCollection(Me)
            FormatConditions = New GridEXFormatConditionCollection(Me)
        End Sub

        Public Property Caption As String
            Get
                Return m_caption
            End Get
            Set(value As String)
                m_caption = value
                If Grid IsNot Nothing Then Grid.UpdateCaption()
            End Set
        End Property

        Public Sub ApplyFilter(condition As GridEXFilterCondition)
            Filter = condition
            If Grid IsNot Nothing Then Grid.ApplyView()
        End Sub

        Public Sub RemoveFilter()
            Filter = Nothing
            If Grid IsNot Nothing Then Grid.ApplyView()
        End Sub

        Friend Sub StructureChanged()
            If Grid IsNot Nothing Then Grid.ColumnChanged(Nothing, True)
        End Sub

        Friend Sub SortChanged()
            If Grid IsNot Nothing Then Grid.ApplyView()
        End Sub

        Friend Sub Invalidate()
            If Grid IsNot Nothing Then Grid.Invalidate(True)
        End Sub
    End Class

End Namespace
