' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): rows, cells and
' the selection, each a view over a row of the grid's DataGridView.
Imports System.ComponentModel

Namespace Janus.Windows.GridEX

    Public Class GridEXRow
        Private ReadOnly m_view As DataGridViewRow, m_record As Object
        Private ReadOnly m_grid As GridEX

        Friend Sub New(grid As GridEX, view As DataGridViewRow)
            m_grid = grid
            m_view = view
            m_record = GridEX.Record(view)
        End Sub

        ''' <summary>The grid's row of the record the row was made for (Mono's grid replaces its rows when a
        ''' record moves in the sort).</summary>
        Friend ReadOnly Property View As DataGridViewRow
            Get
                If Equals(GridEX.Record(m_view), m_record) Then Return m_view
                Return If(m_grid.RowOf(m_record), m_view)
            End Get
        End Property

        Public ReadOnly Property GridEX As GridEX
            Get
                Return m_grid
            End Get
        End Property

        Public ReadOnly Property Cells As GridEXCellCollection
            Get
                Return New GridEXCellCollection(Me)
            End Get
        End Property

        ''' <summary>The bound item behind the row (a DataRowView for tables), or Nothing when unbound.</summary>
        Public ReadOnly Property DataRow As Object
            Get
                If View.IsNewRow Then Return Nothing
                Return View.DataBoundItem
            End Get
        End Property

        Public ReadOnly Property Position As Integer
            Get
                Return View.Index
            End Get
        End Property

        ''' <summary>The index of the row's item in the bound list (its position when unbound).</summary>
        Public ReadOnly Property RowIndex As Integer
            Get
                If View.IsNewRow OrElse View.Index < 0 Then Return -1
                Return m_grid.ListIndex(Me)
            End Get
        End Property

        Public ReadOnly Property RowType As RowType
            Get
                ' Only NewRecord or Record is ever reported here; Janus GridEX also gives group
                ' header, group footer, total and filter rows their own RowType values.
                Return If(View.IsNewRow, RowType.NewRecord, RowType.Record)
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return View.Selected
            End Get
            Set(value As Boolean)
                View.Selected = value
            End Set
        End Property

        ''' <summary>
        ''' IsChecked reads and writes the row's selection in this stub, so checking a row selects
        ''' it and unchecking deselects it; in Janus GridEX it is the row's own check-box state,
        ''' kept apart from Selected.
        ''' </summary>
        Public Property IsChecked As Boolean
            Get
                Return View.Selected
            End Get
            Set(value As Boolean)
                View.Selected = value
            End Set
        End Property

        Public Property RowStyle As GridEXFormatStyle
            Get
                Return m_grid.Formats(View).RowStyle
            End Get
            Set(value As GridEXFormatStyle)
                m_grid.Formats(View).RowStyle = value
                m_grid.InvalidateRowView(View)
            End Set
        End Property

        Public Sub BeginEdit()
            Dim item = TryCast(DataRow, IEditableObject)
            If item IsNot Nothing Then item.BeginEdit()
        End Sub

        Public Sub EndEdit()
            Dim item = TryCast(DataRow, IEditableObject)
            If item IsNot Nothing Then item.EndEdit()
            m_grid.InvalidateRowView(View)
        End Sub

        Public Sub CancelEdit()
            Dim item = TryCast(DataRow, IEditableObject)
            If item IsNot Nothing Then item.CancelEdit()
            m_grid.InvalidateRowView(View)
        End Sub

        Public Sub Delete()
            m_grid.DeleteRow(Me)
        End Sub

        Public Function GetSubRows() As GridEXRow()
            ' Always an empty array in this stub, so no row reports children; in Janus GridEX a
            ' group or parent row returns the rows under it.
            Return New GridEXRow() {}
        End Function
    End Class

    Public Class GridEXCell
        Private ReadOnly m_row As GridEXRow

        Public ReadOnly Property Column As GridEXColumn

        Friend Sub New(row As GridEXRow, column As GridEXColumn)
            m_row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As GridEXRow
            Get
                Return m_row
            End Get
        End Property

        Public Property Value As Object
            Get
                Return m_row.GridEX.ReadCell(m_row.View, Column)
            End Get
            Set(value As Object)
                m_row.GridEX.WriteCell(m_row.View, Column, value)
            End Set
        End Property

        ''' <summary>The value as the grid shows it; setting it sets the cell's value.</summary>
        Public Property Text As String
            Get
                Return m_row.GridEX.CellText(m_row.View, Column)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Public Property FormatStyle As GridEXFormatStyle
            Get
                Return m_row.GridEX.Formats(m_row.View).CellStyle(Column)
            End Get
            Set(value As GridEXFormatStyle)
                m_row.GridEX.Formats(m_row.View).SetCellStyle(Column, value)
                m_row.GridEX.InvalidateRowView(m_row.View)
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Dim v = m_row.GridEX.CellView(m_row.View, Column)
                Return v IsNot Nothing AndAlso v.Selected
            End Get
            Set(value As Boolean)
                Dim v = m_row.GridEX.CellView(m_row.View, Column)
                If v IsNot Nothing Then v.Selected = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Dim v = m_row.GridEX.CellView(m_row.View, Column)
                Return If(v Is Nothing, "", v.ToolTipText)
            End Get
            Set(value As String)
                Dim v = m_row.GridEX.CellView(m_row.View, Column)
                If v IsNot Nothing Then v.ToolTipText = value
            End Set
        End Property
    End Class

    Public Class GridEXCellCollection
        Implements IEnumerable(Of GridEXCell)

        Private ReadOnly m_row As GridEXRow

        Friend Sub New(row As GridEXRow)
            m_row = row
        End Sub

        Default Public ReadOnly Property Item(key As String) As GridEXCell
            Get
                Return New GridEXCell(m_row, m_row.GridEX.RootTable.Columns(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXCell
            Get
                Return New GridEXCell(m_row, m_row.GridEX.RootTable.Columns.Item(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(column As GridEXColumn) As GridEXCell
            Get
                Return New GridEXCell(m_row, column)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_row.GridEX.RootTable.Columns.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of GridEXCell) Implements IEnumerable(Of GridEXCell).GetEnumerator
            Return m_row.GridEX.RootTable.Columns.Select(Function(c) New GridEXCell(m_row, c)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridEXSelectedItem
        Private ReadOnly m_row As GridEXRow

        Friend Sub New(row As GridEXRow)
            m_row = row
        End Sub

        Public Function GetRow() As GridEXRow
            Return m_row
        End Function

        Public ReadOnly Property Position As Integer
            Get
                Return m_row.Position
            End Get
        End Property

        Public ReadOnly Property RowType As RowType
            Get
                Return m_row.RowType
            End Get
        End Property
    End Class

    ''' <summary>The selected rows, in grid order.</summary>
    Public Class GridEXSelectedItemCollection
        Implements IEnumerable(Of GridEXSelectedItem)

        Private ReadOnly m_grid As GridEX

        Friend Sub New(grid As GridEX)
            m_grid = grid
        End Sub

        Private Function Items() As List(Of GridEXSelectedItem)
            Return m_grid.SelectedRowViews().Select(Function(r) New GridEXSelectedItem(New GridEXRow(m_grid, r))).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_grid.SelectedRowViews().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXSelectedItem
            Get
                Return Items()(index)
            End Get
        End Property

        Public Sub Clear()
            m_grid.ClearSelection()
        End Sub

        ''' <summary>Selects the row at the position.</summary>
        Public Sub Add(position As Integer)
            m_grid.SelectPosition(position)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridEXSelectedItem) Implements IEnumerable(Of GridEXSelectedItem).GetEnumerator
            Return Items().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
