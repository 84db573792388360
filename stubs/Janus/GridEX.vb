' Stand-in for the Janus Systems GridEX grid control (Janus.Windows.GridEX.GridEX): a working grid
' over a DataGridView with the members and events the program's forms use. Written from the
' callers; the layout text it reads is described in GridEXLayoutReader.
Imports System.ComponentModel
Imports System.Globalization

Namespace Janus.Windows.GridEX

    <DefaultEvent("SelectionChanged")>
    Public Class GridEX
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_view As DataGridView
        Private ReadOnly m_caption As Label
        Private ReadOnly m_total As DataGridView
        Private m_list As ComboBox
        Private m_listRow As DataGridViewRow
        Private m_listCol As GridEXColumn
        Private m_listFilling As Boolean

        Private m_root As GridEXTable
        Private ReadOnly m_dropDowns As GridEXDropDownCollection
        Private m_layout As GridEXLayout
        Friend Bound As BindingSource
        Private m_dataSource As Object
        Private m_dataMember As String = ""
        Private m_init As Boolean
        Private m_dirty As Boolean
        Private m_suspend As Integer
        Private m_writing As Boolean
        Private m_inFormatting As Boolean
        Private ReadOnly m_formats As New Dictionary(Of DataGridViewRow, RowFormat)

        Private m_inEditingCell As Boolean
        Private m_pendingMove As Action
        Private m_editRow As Integer = -1
        Private m_editCol As GridEXColumn
        Private m_editOld As Object
        Private m_pending As Tuple(Of DataGridViewRow, GridEXColumn, Object)
        Private m_selected As New List(Of Object)
        Private m_holding As Boolean
        Private m_current As Object

        Private m_allowEdit As InheritableBoolean = InheritableBoolean.Default
        Private m_allowAddNew As InheritableBoolean = InheritableBoolean.Default
        Private m_allowDelete As InheritableBoolean = InheritableBoolean.Default
        Private m_rowHeaders As InheritableBoolean = InheritableBoolean.Default
        Private m_tableHeaders As InheritableBoolean = InheritableBoolean.Default
        Private m_totalRow As InheritableBoolean = InheritableBoolean.Default
        Private m_selectionMode As Global.Janus.Windows.GridEX.SelectionMode = Global.Janus.Windows.GridEX.SelectionMode.SingleSelection
        Private m_scrollBars As Global.Janus.Windows.GridEX.ScrollBars = Global.Janus.Windows.GridEX.ScrollBars.Automatic
        Private m_automaticSort As Boolean = True
        Private m_columnAutoResize As Boolean
        Private m_frozenColumns As Integer
        Private m_alternatingColors As Boolean

        Public Event CellValueChanged As ColumnActionEventHandler
        Public Event CellUpdated As ColumnActionEventHandler
        Public Event CellEdited As ColumnActionEventHandler
        Public Event EditingCell As EditingCellEventHandler
        Public Event DropDown As ColumnActionEventHandler
        Public Event ColumnButtonClick As ColumnActionEventHandler
        Public Event RowDoubleClick As RowActionEventHandler
        Public Event FormattingRow As RowLoadEventHandler
        Public Event LoadingRow As RowLoadEventHandler
        Public Event SelectionChanged As EventHandler
        Public Event CurrentCellChanged As EventHandler

        ''' <summary>Per-row styles: those set by FormattingRow handlers (worked out again when the
        ''' row changes or the grid is refreshed) and those set by other code (kept).</summary>
        Friend Class RowFormat
            Public Loaded As Boolean
            Public EventRowStyle As GridEXFormatStyle
            Public CodeRowStyle As GridEXFormatStyle
            Public ReadOnly EventCells As New Dictionary(Of GridEXColumn, GridEXFormatStyle)
            Public ReadOnly CodeCells As New Dictionary(Of GridEXColumn, GridEXFormatStyle)
            Public Owner As GridEX

            Public Property RowStyle As GridEXFormatStyle
                Get
                    If Owner.m_inFormatting Then Return EventRowStyle
                    Return If(CodeRowStyle, EventRowStyle)
                End Get
                Set(value As GridEXFormatStyle)
                    If Owner.m_inFormatting Then EventRowStyle = value Else CodeRowStyle = value
                End Set
            End Property

            Public Function CellStyle(column As GridEXColumn) As GridEXFormatStyle
                Dim s As GridEXFormatStyle = Nothing
                If Not Owner.m_inFormatting AndAlso CodeCells.TryGetValue(column, s) Then Return s
                EventCells.TryGetValue(column, s)
                Return s
            End Function

            Public Sub SetCellStyle(column As GridEXColumn, value As GridEXFormatStyle)
                If Owner.m_inFormatting Then EventCells(column) = value Else CodeCells(column) = value
            End Sub

            Public Sub Reset()
                Loaded = False
                EventRowStyle = Nothing
                EventCells.Clear()
            End Sub
        End Class

        Public Sub New()
            m_root = New GridEXTable(Me)
            m_dropDowns = New GridEXDropDownCollection(Me)
            m_view = New DataGridView With {
                .Dock = DockStyle.Fill,
                .AutoGenerateColumns = False,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .AllowUserToResizeRows = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                .MultiSelect = False,
                .RowHeadersVisible = False,
                .ShowRowErrors = True,
                .BackgroundColor = SystemColors.Window,
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2,
                .EnableHeadersVisualStyles = False}
            m_caption = New Label With {.Dock = DockStyle.Top, .Visible = False, .TextAlign = ContentAlignment.MiddleCenter, .Height = 22, .BackColor = SystemColors.ControlLight}
            m_total = New DataGridView With {
                .Dock = DockStyle.Bottom, .Visible = False, .ReadOnly = True, .ColumnHeadersVisible = False,
                .RowHeadersVisible = False, .AllowUserToAddRows = False, .AllowUserToResizeRows = False,
                .ScrollBars = System.Windows.Forms.ScrollBars.None, .TabStop = False, .Height = 24,
                .BackgroundColor = SystemColors.Control}
            Controls.Add(m_view)
            Controls.Add(m_caption)
            Controls.Add(m_total)

            AddHandler m_view.CellBeginEdit, AddressOf OnCellBeginEdit
            AddHandler m_view.CellEndEdit, AddressOf OnCellEndEdit
            AddHandler m_view.RowLeave, AddressOf OnRowLeave
            AddHandler m_view.CellValueChanged, AddressOf OnCellValueChanged
            AddHandler m_view.CurrentCellDirtyStateChanged, AddressOf OnDirtyStateChanged
            AddHandler m_view.CellFormatting, AddressOf OnCellFormatting
            AddHandler m_view.DataError, AddressOf OnDataError
            AddHandler m_view.CellClick, AddressOf OnCellClick
            AddHandler m_view.CellContentClick, AddressOf OnCellContentClick
            AddHandler m_view.CellDoubleClick, AddressOf OnCellDoubleClick
            AddHandler m_view.SelectionChanged, AddressOf OnSelectionChanged
            AddHandler m_view.CurrentCellChanged, Sub(s, e) RaiseEvent CurrentCellChanged(Me, e)
            AddHandler m_view.CurrentCellChanged, Sub(s, e) If Not m_holding Then m_current = If(m_view.CurrentRow Is Nothing, Nothing, Record(m_view.CurrentRow))
            AddHandler m_view.DataBindingComplete, Sub(s, e)
                                                       ResetFormats()
                                                       UpdateTotals()
                                                   End Sub
            AddHandler m_view.Click, Sub(s, e) OnClick(e)
            AddHandler m_view.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler m_view.MouseClick, Sub(s, e) OnMouseClick(Shift(e))
            AddHandler m_view.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(Shift(e))
            AddHandler m_view.MouseDown, Sub(s, e) OnMouseDown(Shift(e))
            AddHandler m_view.MouseUp, Sub(s, e) OnMouseUp(Shift(e))
            AddHandler m_view.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler m_view.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler m_view.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler m_view.ColumnWidthChanged, Sub(s, e) LayoutTotals()
            AddHandler m_view.Scroll, Sub(s, e)
                                          If m_total.Visible Then m_total.HorizontalScrollingOffset = m_view.HorizontalScrollingOffset
                                      End Sub
            AddHandler m_view.Leave, Sub(s, e)
                                         If Not UpdateOnLeave Then Return
                                         DropUntouched(TryCast(Bound?.Current, DataRowView))
                                         UpdateData()
                                     End Sub
        End Sub

        Private Function Shift(e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + m_view.Left, e.Y + m_view.Top, e.Delta)
        End Function

#Region "Settings the designer and the forms set"

        Public Property RootTable As GridEXTable
            Get
                Return m_root
            End Get
            Set(value As GridEXTable)
                m_root = If(value, New GridEXTable(Me))
                m_root.Grid = Me
                Rebind()
            End Set
        End Property

        Public ReadOnly Property DropDowns As GridEXDropDownCollection
            Get
                Return m_dropDowns
            End Get
        End Property

        ''' <summary>The designer's layout: its text sets up the table's columns and the drop-downs.</summary>
        Public Property DesignTimeLayout As GridEXLayout
            Get
                Return m_layout
            End Get
            Set(value As GridEXLayout)
                m_layout = value
                If value IsNot Nothing Then
                    m_suspend += 1
                    Try
                        GridEXLayoutReader.Load(Me, value.LayoutString)
                    Finally
                        m_suspend -= 1
                    End Try
                    Rebind()
                End If
            End Set
        End Property

        Public Property AllowEdit As InheritableBoolean
            Get
                Return m_allowEdit
            End Get
            Set(value As InheritableBoolean)
                m_allowEdit = value
                m_view.ReadOnly = (value = InheritableBoolean.False)
            End Set
        End Property

        Public Property AllowAddNew As InheritableBoolean
            Get
                Return m_allowAddNew
            End Get
            Set(value As InheritableBoolean)
                m_allowAddNew = value
                m_view.AllowUserToAddRows = (value = InheritableBoolean.True)
            End Set
        End Property

        Public Property AllowDelete As InheritableBoolean
            Get
                Return m_allowDelete
            End Get
            Set(value As InheritableBoolean)
                m_allowDelete = value
                m_view.AllowUserToDeleteRows = (value = InheritableBoolean.True)
            End Set
        End Property

        Public Property RowHeaders As InheritableBoolean
            Get
                Return m_rowHeaders
            End Get
            Set(value As InheritableBoolean)
                m_rowHeaders = value
                m_view.RowHeadersVisible = (value = InheritableBoolean.True)
                LayoutTotals()
            End Set
        End Property

        Public Property TableHeaders As InheritableBoolean
            Get
                Return m_tableHeaders
            End Get
            Set(value As InheritableBoolean)
                m_tableHeaders = value
                UpdateCaption()
            End Set
        End Property

        Public Property TotalRow As InheritableBoolean
            Get
                Return m_totalRow
            End Get
            Set(value As InheritableBoolean)
                m_totalRow = value
                UpdateTotals()
            End Set
        End Property

        Public Property SelectionMode As Global.Janus.Windows.GridEX.SelectionMode
            Get
                Return m_selectionMode
            End Get
            Set(value As Global.Janus.Windows.GridEX.SelectionMode)
                m_selectionMode = value
                m_view.MultiSelect = (value = Global.Janus.Windows.GridEX.SelectionMode.MultipleSelection)
            End Set
        End Property

        Public Property ScrollBars As Global.Janus.Windows.GridEX.ScrollBars
            Get
                Return m_scrollBars
            End Get
            Set(value As Global.Janus.Windows.GridEX.ScrollBars)
                m_scrollBars = value
                Select Case value
                    Case Global.Janus.Windows.GridEX.ScrollBars.None : m_view.ScrollBars = System.Windows.Forms.ScrollBars.None
                    Case Global.Janus.Windows.GridEX.ScrollBars.Horizontal : m_view.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
                    Case Global.Janus.Windows.GridEX.ScrollBars.Vertical : m_view.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                    Case Else : m_view.ScrollBars = If(m_columnAutoResize, System.Windows.Forms.ScrollBars.Vertical, System.Windows.Forms.ScrollBars.Both)
                End Select
            End Set
        End Property

        Public Property AutomaticSort As Boolean
            Get
                Return m_automaticSort
            End Get
            Set(value As Boolean)
                m_automaticSort = value
                SyncColumns()
            End Set
        End Property

        Public Property ColumnAutoResize As Boolean
            Get
                Return m_columnAutoResize
            End Get
            Set(value As Boolean)
                m_columnAutoResize = value
                m_view.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                ScrollBars = m_scrollBars
            End Set
        End Property

        Public Property FrozenColumns As Integer
            Get
                Return m_frozenColumns
            End Get
            Set(value As Integer)
                m_frozenColumns = value
                SyncColumns()
            End Set
        End Property

        Public Property AlternatingColors As Boolean
            Get
                Return m_alternatingColors
            End Get
            Set(value As Boolean)
                m_alternatingColors = value
                m_view.AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.FromArgb(240, 244, 250), Color.Empty)
            End Set
        End Property

        Public Property GridLineColor As Color
            Get
                Return m_view.GridColor
            End Get
            Set(value As Color)
                m_view.GridColor = value
            End Set
        End Property

        Public Property GridLineStyle As Global.Janus.Windows.GridEX.GridLineStyle
            Get
                Return If(m_view.CellBorderStyle = DataGridViewCellBorderStyle.None, Global.Janus.Windows.GridEX.GridLineStyle.None, Global.Janus.Windows.GridEX.GridLineStyle.Solid)
            End Get
            Set(value As Global.Janus.Windows.GridEX.GridLineStyle)
                ' Dotted is drawn as single solid lines here, and the getter then reports Solid.
                ' Janus draws dotted grid lines for Dotted.
                m_view.CellBorderStyle = If(value = Global.Janus.Windows.GridEX.GridLineStyle.None, DataGridViewCellBorderStyle.None, DataGridViewCellBorderStyle.Single)
            End Set
        End Property

        Public Property BoundMode As Global.Janus.Windows.GridEX.BoundMode
        ''' <summary>
        ''' UpdateMode is only stored: edits are committed whenever the DataGridView commits them,
        ''' whatever mode is set. Janus commits the edit per row or per cell according to this
        ''' setting.
        ''' </summary>
        Public Property UpdateMode As Global.Janus.Windows.GridEX.UpdateMode
        Public Property UpdateOnLeave As Boolean = True
        ''' <summary>
        ''' AutoEdit is only stored: editing still starts on a keystroke or F2, as the constructor
        ''' sets. In Janus it puts a cell into edit mode as soon as the cell is entered.
        ''' </summary>
        Public Property AutoEdit As Boolean
        Public Property AllowColumnDrag As Boolean
            Get
                Return m_view.AllowUserToOrderColumns
            End Get
            Set(value As Boolean)
                m_view.AllowUserToOrderColumns = value
            End Set
        End Property
        Public Property AllowCardSizing As Boolean
        ''' <summary>
        ''' CellSelectionMode is only stored: the view always selects whole rows, as the constructor
        ''' sets. Janus highlights only the current cell under SingleCell.
        ''' </summary>
        Public Property CellSelectionMode As Global.Janus.Windows.GridEX.CellSelectionMode
        Public Property ExpandableGroups As InheritableBoolean
        Public Property FilterMode As Global.Janus.Windows.GridEX.FilterMode
        Public Property FilterRowButtonStyle As Global.Janus.Windows.GridEX.FilterRowButtonStyle
        Public Property FilterRowUpdateMode As Global.Janus.Windows.GridEX.FilterRowUpdateMode
        ''' <summary>
        ''' GroupByBoxVisible is only stored. No group-by box is ever shown here, rows are never
        ''' grouped, and HitTest never returns GroupByBox. Janus shows the box above the rows when
        ''' this is True.
        ''' </summary>
        Public Property GroupByBoxVisible As Boolean
        Public Property HideSelection As Global.Janus.Windows.GridEX.HideSelection
        Public Property KeepRowSettings As Boolean
        ''' <summary>
        ''' NewRowPosition is only stored: the DataGridView's new row always comes last. Janus
        ''' places the new row at the top under TopRow.
        ''' </summary>
        Public Property NewRowPosition As Global.Janus.Windows.GridEX.NewRowPosition
        Public Property RecordNavigator As Boolean
        ''' <summary>
        ''' RowHeaderContent is only stored: row headers here never show a row's position or index.
        ''' Janus writes them into the header according to this setting.
        ''' </summary>
        Public Property RowHeaderContent As Global.Janus.Windows.GridEX.RowHeaderContent
        ''' <summary>
        ''' View is only stored: rows are always laid out as a table. Janus shows the records as
        ''' cards under CardView.
        ''' </summary>
        Public Property View As Global.Janus.Windows.GridEX.View
        ''' <summary>
        ''' VisualStyle is only stored: the grid keeps the DataGridView's own look whatever style is
        ''' set. Janus paints the grid in the chosen style.
        ''' </summary>
        Public Property VisualStyle As Global.Janus.Windows.GridEX.VisualStyle
        Public ReadOnly Property VisualStyleAreas As New GridEXVisualStyleAreas
        Public ReadOnly Property HeaderFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property TableHeaderFormatStyle As New GridEXFormatStyle
        ''' <summary>
        ''' This stub reads only HeaderFormatStyle (in EndInit) and TableHeaderFormatStyle (in
        ''' UpdateCaption). These and the styles down to SelectedFormatStyle are created but never
        ''' applied, so selected rows and rows with errors keep the DataGridView's own colours.
        ''' Janus paints those rows with these styles.
        ''' </summary>
        Public ReadOnly Property GroupByBoxFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property GroupRowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property CardCaptionFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property CardColumnHeaderFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property RowWithErrorsFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property SelectedInactiveFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property SelectedFormatStyle As New GridEXFormatStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_init = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_init = False
            Dim h As New DataGridViewCellStyle
            HeaderFormatStyle.ApplyTo(h, Font)
            If h.Font IsNot Nothing Then m_view.ColumnHeadersDefaultCellStyle.Font = h.Font
            If h.Alignment <> DataGridViewContentAlignment.NotSet Then m_view.ColumnHeadersDefaultCellStyle.Alignment = h.Alignment
            If m_dirty Then Rebind()
            UpdateCaption()
        End Sub

#End Region

#Region "Data"

        Public Property DataSource As Object
            Get
                Return m_dataSource
            End Get
            Set(value As Object)
                m_dataSource = value
                Rebind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return m_dataMember
            End Get
            Set(value As String)
                m_dataMember = If(value, "")
                Rebind()
            End Set
        End Property

        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            m_dataSource = dataSource
            m_dataMember = If(dataMember, "")
            Rebind()
        End Sub

        ''' <summary>The list a data source stands for: a table is shown through its DefaultView, as a
        ''' DataGridView bound to a table shows it, so a filter or sort the program sets on that view reaches the grid.</summary>
        Friend Shared Function ResolveList(source As Object, member As String) As IList
            If source Is Nothing Then Return Nothing
            If TypeOf source Is DataSet Then
                Dim ds = DirectCast(source, DataSet)
                Dim t As DataTable = If(String.IsNullOrEmpty(member), If(ds.Tables.Count > 0, ds.Tables(0), Nothing), ds.Tables(member))
                Return t?.DefaultView
            End If
            If TypeOf source Is DataTable Then Return DirectCast(source, DataTable).DefaultView
            If TypeOf source Is IList Then Return DirectCast(source, IList)
            If TypeOf source Is IListSource Then Return DirectCast(source, IListSource).GetList()
            If TypeOf source Is IEnumerable Then Return DirectCast(source, IEnumerable).Cast(Of Object)().ToList()
            Return New List(Of Object) From {source}
        End Function

        Protected Overridable ReadOnly Property ShowsRows As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overridable Sub Rebind()
            If m_init OrElse m_suspend > 0 Then
                m_dirty = True
                Return
            End If
            m_dirty = False
            HideList()
            m_view.DataSource = Nothing
            Bound = Nothing
            Dim list = ResolveList(m_dataSource, m_dataMember)
            If list IsNot Nothing Then
                Bound = New GridBindingSource With {.Grid = Me, .DataSource = list}
                RetrieveFields()
                ApplyView()
            End If
            SyncColumns()
            If Bound IsNot Nothing AndAlso ShowsRows Then m_view.DataSource = Bound
            ResetFormats()
            UpdateTotals()
        End Sub

        ''' <summary>Adds a column for each field of the bound list that no column shows, when the
        ''' table takes its structure from the data.</summary>
        Private Sub RetrieveFields()
            If Not m_root.RetrieveStructure Then Return
            Dim props = Bound.GetItemProperties(Nothing)
            m_suspend += 1
            Try
                Dim order As New List(Of GridEXColumn)
                For Each p As PropertyDescriptor In props
                    If GetType(IList).IsAssignableFrom(p.PropertyType) Then Continue For
                    Dim c = FindByField(m_root, p.Name)
                    If c Is Nothing Then
                        c = New GridEXColumn(p.Name) With {.Caption = p.DisplayName}
                        m_root.Columns.Add(c)
                    End If
                    order.Add(c)
                Next
                If Not m_root.FromLayout Then
                    For Each c In m_root.Columns.ToList()
                        If Not order.Contains(c) Then order.Add(c)
                    Next
                    For i = 0 To order.Count - 1
                        If m_root.Columns.IndexOf(order(i)) <> i Then
                            m_root.Columns.Remove(order(i))
                            m_root.Columns.Insert(i, order(i))
                        End If
                    Next
                End If
            Finally
                m_suspend -= 1
            End Try
        End Sub

        Private Shared Function FindByField(table As GridEXTable, field As String) As GridEXColumn
            For Each c In table.Columns
                If String.Equals(c.Field, field, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        ''' <summary>Applies the table's sort keys and filter to the bound list (or hides the
        ''' unbound rows the filter leaves out); it removes only a sort or filter the grid set.</summary>
        Friend Sub ApplyView()
            If m_init OrElse m_suspend > 0 Then Return
            Dim f = m_root.Filter
            If Bound Is Nothing Then
                m_view.CurrentCell = Nothing
                For Each r As DataGridViewRow In m_view.Rows
                    If Not r.IsNewRow Then r.Visible = (f Is Nothing OrElse f.Column Is Nothing OrElse f.Matches(ReadCell(r, f.Column)))
                Next
                Return
            End If
            Dim props = Bound.GetItemProperties(Nothing)
            If f IsNot Nothing AndAlso f.Column IsNot Nothing AndAlso props.Find(f.Column.Field, True) Is Nothing Then f = Nothing
            If Bound.SupportsSorting Then
                Dim keys = m_root.SortKeys.Where(Function(k) k.Column IsNot Nothing AndAlso props.Find(k.Column.Field, True) IsNot Nothing).Select(
                    Function(k) props.Find(k.Column.Field, True).Name & If(k.SortOrder = SortOrder.Descending, " DESC", " ASC"))
                If keys.Any() Then
                    Bound.Sort = String.Join(", ", keys)
                ElseIf Not String.IsNullOrEmpty(Bound.Sort) Then
                    Bound.RemoveSort()
                End If
            End If
            If Bound.SupportsFiltering Then
                If f IsNot Nothing AndAlso f.Column IsNot Nothing Then
                    Bound.Filter = f.ToRowFilter(f.Column.Field)
                ElseIf Not String.IsNullOrEmpty(Bound.Filter) Then
                    Bound.RemoveFilter()
                End If
            End If
            ResetFormats()
        End Sub

        ''' <summary>Commits the cell and row being edited to the bound list.</summary>
        Public Sub UpdateData()
            CommitList()
            If m_view.IsCurrentCellInEditMode Then m_view.EndEdit()
            If Bound IsNot Nothing Then Bound.EndEdit()
        End Sub

        ''' <summary>Reads the rows from the bound list again, its row being edited committed first (so a
        ''' row the filter now leaves out goes).</summary>
        Public Sub Refetch()
            If Bound IsNot Nothing Then
                Bound.EndEdit()
                Bound.ResetBindings(False)
            End If
            ResetFormats()
            UpdateTotals()
            m_view.Invalidate()
        End Sub

        Public Overrides Sub Refresh()
            ResetFormats()
            UpdateTotals()
            MyBase.Refresh()
        End Sub

        ''' <summary>Adds a row: a new item of the bound list, or an unbound row holding the values.</summary>
        Public Function AddItem(ParamArray values() As Object) As GridEXRow
            Dim r As DataGridViewRow
            If Bound IsNot Nothing Then
                Bound.AddNew()
                r = m_view.Rows(Bound.Position)
            Else
                SyncColumns()
                Dim i = m_view.Rows.Add()
                r = m_view.Rows(i)
            End If
            Dim row As New GridEXRow(Me, r)
            If values IsNot Nothing Then
                For i = 0 To Math.Min(values.Length, m_root.Columns.Count) - 1
                    WriteCell(r, m_root.Columns(i), values(i))
                Next
            End If
            Return row
        End Function

        Public Sub ClearItems()
            HideList()
            If Bound Is Nothing Then m_view.Rows.Clear()
            m_formats.Clear()
            UpdateTotals()
        End Sub

        Friend Sub DeleteRow(row As GridEXRow)
            If row.View.IsNewRow OrElse row.View.Index < 0 Then Return
            HideList()
            If Bound IsNot Nothing AndAlso row.View.DataBoundItem IsNot Nothing Then
                Bound.Remove(row.View.DataBoundItem)
            Else
                m_view.Rows.Remove(row.View)
            End If
            UpdateTotals()
        End Sub

        Friend Function ListIndex(row As GridEXRow) As Integer
            If Bound IsNot Nothing AndAlso row.View.DataBoundItem IsNot Nothing Then Return Bound.IndexOf(row.View.DataBoundItem)
            Return row.View.Index
        End Function

#End Region

#Region "Rows, cells and the current position"

        Private Function ResolveColumn(column As Object) As GridEXColumn
            If TypeOf column Is GridEXColumn Then Return DirectCast(column, GridEXColumn)
            If TypeOf column Is String Then Return m_root.Columns(DirectCast(column, String))
            Return m_root.Columns.Item(CInt(column))
        End Function

        ''' <summary>The current row; before the grid has set one, or while it still shows a row its
        ''' bound list has just lost, the bound list's current item.</summary>
        Private Function CurrentView() As DataGridViewRow
            If m_view.CurrentRow IsNot Nothing AndAlso (Bound Is Nothing OrElse m_view.CurrentRow.IsNewRow OrElse m_view.CurrentRow.Index < Bound.Count) Then Return m_view.CurrentRow
            If Bound IsNot Nothing AndAlso Bound.Position >= 0 AndAlso Bound.Position < m_view.Rows.Count Then Return m_view.Rows(Bound.Position)
            Return Nothing
        End Function

        Public Function GetValue(column As Object) As Object
            Dim r = CurrentView()
            If r Is Nothing Then Return Nothing
            Return ReadCell(r, ResolveColumn(column))
        End Function

        Public Sub SetValue(column As Object, value As Object)
            Dim r = CurrentView()
            If r Is Nothing Then Return
            WriteCell(r, ResolveColumn(column), value)
        End Sub

        ''' <summary>The current row, or the row at a position.</summary>
        Public Function GetRow() As GridEXRow
            Dim r = CurrentView()
            Return If(r Is Nothing, Nothing, New GridEXRow(Me, r))
        End Function

        Public Function GetRow(position As Integer) As GridEXRow
            If position < 0 OrElse position >= m_view.Rows.Count Then Return Nothing
            Return New GridEXRow(Me, m_view.Rows(position))
        End Function

        Public ReadOnly Property CurrentRow As GridEXRow
            Get
                Return GetRow()
            End Get
        End Property

        Public Function GetRows() As GridEXRow()
            Return m_view.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow AndAlso r.Visible AndAlso (Bound Is Nothing OrElse r.DataBoundItem IsNot Nothing)).Select(Function(r) New GridEXRow(Me, r)).ToArray()
        End Function

        ''' <summary>
        ''' GetDataRows gives the same rows as GetRows, since this stub has no group rows. In Janus,
        ''' GetRows gives the top-level rows, which include group rows when the grid is grouped.
        ''' </summary>
        Public Function GetDataRows() As GridEXRow()
            Return GetRows()
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return m_view.Rows.Count - If(m_view.AllowUserToAddRows, 1, 0)
            End Get
        End Property

        ''' <summary>The position of the current row.</summary>
        Public Property Row As Integer
            Get
                Dim r = CurrentView()
                Return If(r Is Nothing, -1, r.Index)
            End Get
            Set(value As Integer)
                MoveTo(value)
            End Set
        End Property

        ''' <summary>The index of the current column in the table.</summary>
        Public Property Col As Integer
            Get
                If m_view.CurrentCell Is Nothing Then Return -1
                Dim c = ColumnAt(m_view.CurrentCell.ColumnIndex)
                Return If(c Is Nothing, -1, c.Index)
            End Get
            Set(value As Integer)
                If m_view.CurrentRow Is Nothing OrElse value < 0 OrElse value >= m_root.Columns.Count Then Return
                Dim c = m_root.Columns.Item(value)
                If c.View Is Nothing OrElse Not c.View.Visible Then Return
                Dim cell = m_view.CurrentRow.Cells(c.View.Index)
                If m_inEditingCell Then
                    m_pendingMove = Sub() m_view.CurrentCell = cell
                Else
                    m_view.CurrentCell = cell
                End If
            End Set
        End Property

        Public Sub MoveTo(position As Integer)
            If position < 0 OrElse position >= m_view.Rows.Count Then Return
            Dim first = m_view.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
            If first Is Nothing OrElse Not m_view.Rows(position).Visible Then Return
            Dim colIndex = If(m_view.CurrentCell IsNot Nothing AndAlso m_view.Columns(m_view.CurrentCell.ColumnIndex).Visible, m_view.CurrentCell.ColumnIndex, first.Index)
            Dim cell = m_view.Rows(position).Cells(colIndex)
            If Bound IsNot Nothing AndAlso Not m_inEditingCell AndAlso position < Bound.Count Then Bound.Position = position
            If m_inEditingCell Then
                m_pendingMove = Sub() m_view.CurrentCell = cell
            Else
                m_view.CurrentCell = cell
            End If
        End Sub

        Public Sub MoveFirst()
            MoveTo(0)
        End Sub

        Public Sub MoveLast()
            MoveTo(RowCount - 1)
        End Sub

        Public Sub MoveNext()
            MoveTo(Row + 1)
        End Sub

        Public Sub MovePrevious()
            MoveTo(Row - 1)
        End Sub

        Public ReadOnly Property SelectedItems As GridEXSelectedItemCollection
            Get
                Return New GridEXSelectedItemCollection(Me)
            End Get
        End Property

        Friend Function SelectedRowViews() As List(Of DataGridViewRow)
            Dim rows As New HashSet(Of DataGridViewRow)
            For Each r As DataGridViewRow In m_view.SelectedRows
                rows.Add(r)
            Next
            For Each c As DataGridViewCell In m_view.SelectedCells
                rows.Add(m_view.Rows(c.RowIndex))
            Next
            Return rows.Where(Function(r) Not r.IsNewRow).OrderBy(Function(r) r.Index).ToList()
        End Function

        ''' <summary>Raises SelectionChanged when the selected records change.</summary>
        Private Sub OnSelectionChanged(sender As Object, e As EventArgs)
            If m_holding Then Return
            If Disposing Then Return
            Dim now = SelectedRowViews().Select(AddressOf Record).ToList()
            If now.SequenceEqual(m_selected) Then Return
            m_selected = now
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        Friend Shared Function Record(row As DataGridViewRow) As Object
            Return If(TryCast(row.DataBoundItem, DataRowView)?.Row, If(row.DataBoundItem, row))
        End Function

        ''' <summary>The row holding the record, or Nothing.</summary>
        Friend Function RowOf(item As Object) As DataGridViewRow
            Return m_view.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) Not r.IsNewRow AndAlso Equals(Record(r), item))
        End Function

        ''' <summary>The bound list: Mono's grid selects the current row alone whenever the list is reset (as
        ''' AcceptChanges and ResetBindings do) or a record is moved by a value the grid did not write; the
        ''' grid keeps its current record and the records it had selected. A value it writes
        ''' (a list pick, SetValue) that moves the current row in the sort leaves Mono's grid at the old
        ''' position; the grid keeps the row current, so CellEdited's GetValue and SetValue act on it.</summary>
        Private Class GridBindingSource
            Inherits BindingSource
            Public Grid As GridEX

            Protected Overrides Sub OnListChanged(e As ListChangedEventArgs)
                If Grid IsNot Nothing AndAlso e.ListChangedType = ListChangedType.ItemMoved AndAlso Grid.m_writing AndAlso Grid.m_view.CurrentRow?.Index = e.OldIndex Then
                    MyBase.OnListChanged(e)
                    Position = e.NewIndex
                    Return
                End If
                If Grid Is Nothing OrElse Not (e.ListChangedType = ListChangedType.Reset OrElse e.ListChangedType = ListChangedType.ItemMoved AndAlso Not Grid.m_writing) OrElse Grid.m_holding Then
                    MyBase.OnListChanged(e)
                    Return
                End If
                Grid.m_holding = True
                Try
                    MyBase.OnListChanged(e)
                    Dim current = Grid.RowOf(Grid.m_current)
                    If current IsNot Nothing AndAlso current IsNot Grid.m_view.CurrentRow Then Grid.MoveTo(current.Index)
                    Dim kept = Grid.m_view.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow AndAlso Grid.m_selected.Contains(Record(r))).ToList()
                    If kept.Count > 0 Then
                        Grid.m_view.ClearSelection()
                        kept.ForEach(Sub(r) r.Selected = True)
                    End If
                Finally
                    Grid.m_holding = False
                End Try
                Grid.OnSelectionChanged(Grid, EventArgs.Empty)
            End Sub
        End Class

        Friend Sub ClearSelection()
            m_view.ClearSelection()
        End Sub

        ''' <summary>Selects the row at the position; the first row selected becomes the current row.</summary>
        Friend Sub SelectPosition(position As Integer)
            If position < 0 OrElse position >= m_view.Rows.Count Then Return
            If SelectedRowViews().Count = 0 Then MoveTo(position)
            m_view.Rows(position).Selected = True
        End Sub

        Public Sub AutoSizeColumns()
            m_view.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Public Function HitTest(x As Integer, y As Integer) As GridArea
            Dim ht = m_view.HitTest(x - m_view.Left, y - m_view.Top)
            Select Case ht.Type
                Case DataGridViewHitTestType.Cell : Return GridArea.Cell
                Case DataGridViewHitTestType.ColumnHeader : Return GridArea.ColumnHeader
                Case DataGridViewHitTestType.RowHeader : Return GridArea.RowHeader
            End Select
            If m_caption.Visible AndAlso m_caption.Bounds.Contains(x, y) Then Return GridArea.TableHeader
            Return GridArea.Nothing
        End Function

        Public Function ColumnFromPoint(x As Integer, y As Integer) As GridEXColumn
            Dim ht = m_view.HitTest(x - m_view.Left, y - m_view.Top)
            Return If(ht.ColumnIndex < 0, Nothing, ColumnAt(ht.ColumnIndex))
        End Function

        Public Function ColumnFromPoint() As GridEXColumn
            Dim p = PointToClient(MousePosition)
            Return ColumnFromPoint(p.X, p.Y)
        End Function

        Friend Function ColumnAt(viewIndex As Integer) As GridEXColumn
            For Each c In m_root.Columns
                If c.View IsNot Nothing AndAlso c.View.Index = viewIndex AndAlso c.View.DataGridView Is m_view Then Return c
            Next
            Return Nothing
        End Function

        Friend Function CellView(row As DataGridViewRow, column As GridEXColumn) As DataGridViewCell
            If column Is Nothing OrElse column.View Is Nothing OrElse column.View.DataGridView IsNot m_view OrElse row.Index < 0 Then Return Nothing
            Return row.Cells(column.View.Index)
        End Function

        ''' <summary>The value of a cell: the bound field's value, or the unbound cell's.</summary>
        Friend Function ReadCell(row As DataGridViewRow, column As GridEXColumn) As Object
            If column Is Nothing Then Return Nothing
            If m_pending IsNot Nothing AndAlso m_pending.Item1 Is row AndAlso m_pending.Item2 Is column Then Return m_pending.Item3
            If column.View Is Nothing AndAlso m_suspend = 0 Then SyncColumns()
            Dim item = If(row.IsNewRow, Nothing, row.DataBoundItem)
            If item IsNot Nothing Then
                Dim p = ItemProperty(column)
                If p IsNot Nothing Then Return p.GetValue(item)
            End If
            Dim cell = CellView(row, column)
            Return If(cell Is Nothing, Nothing, cell.Value)
        End Function

        Friend Sub WriteCell(row As DataGridViewRow, column As GridEXColumn, value As Object)
            If column Is Nothing Then Return
            If column.View Is Nothing AndAlso m_suspend = 0 Then SyncColumns()
            If row.IsNewRow Then row = NewRecord()
            If row Is Nothing Then Return
            m_writing = True
            Try
                Dim item = row.DataBoundItem
                Dim p = If(item Is Nothing, Nothing, ItemProperty(column))
                If p IsNot Nothing Then
                    If value Is Nothing AndAlso TypeOf item Is DataRowView Then value = DBNull.Value
                    p.SetValue(item, value)
                    If row.Index >= 0 Then m_view.InvalidateRow(row.Index)
                Else
                    Dim cell = CellView(row, column)
                    If cell IsNot Nothing Then cell.Value = value
                End If
            Finally
                m_writing = False
            End Try
            RowChanged(row)
        End Sub

        Private Function ItemProperty(column As GridEXColumn) As PropertyDescriptor
            If Bound Is Nothing Then Return Nothing
            Return Bound.GetItemProperties(Nothing).Find(column.Field, True)
        End Function

        ''' <summary>Turns the grid's new-row line into a real row.</summary>
        Private Function NewRecord() As DataGridViewRow
            If Bound IsNot Nothing Then
                Bound.AddNew()
                Return m_view.Rows(Bound.Position)
            End If
            Dim i = m_view.Rows.Add()
            Return m_view.Rows(i)
        End Function

        Friend Function CellText(row As DataGridViewRow, column As GridEXColumn) As String
            Dim cell = CellView(row, column)
            If cell IsNot Nothing Then Return Convert.ToString(cell.FormattedValue, CultureInfo.CurrentCulture)
            Return Convert.ToString(column.DisplayText(ReadCell(row, column)), CultureInfo.CurrentCulture)
        End Function

#End Region

#Region "Columns"

        Friend Sub ColumnChanged(column As GridEXColumn, [structure] As Boolean)
            If m_init OrElse m_suspend > 0 Then
                m_dirty = True
                Return
            End If
            If [structure] OrElse column Is Nothing OrElse column.View Is Nothing Then
                SyncColumns()
            Else
                ApplyColumn(column, Bound?.GetItemProperties(Nothing))
            End If
            m_view.Invalidate()
        End Sub

        ''' <summary>Makes the DataGridView's columns match the table's columns.</summary>
        Friend Sub SyncColumns()
            If m_init OrElse m_suspend > 0 Then
                m_dirty = True
                Return
            End If
            m_suspend += 1
            Try
                Dim props = Bound?.GetItemProperties(Nothing)
                Dim wanted = m_root.Columns.ToList()
                For i = m_view.Columns.Count - 1 To 0 Step -1
                    Dim dc = m_view.Columns(i)
                    If Not wanted.Any(Function(c) c.View Is dc) Then m_view.Columns.RemoveAt(i)
                Next
                For idx = 0 To wanted.Count - 1
                    Dim c = wanted(idx)
                    Dim kind = KindOf(c, props)
                    If c.View Is Nothing OrElse c.View.DataGridView IsNot m_view OrElse c.Kind <> kind Then
                        Dim saved As List(Of Object) = Nothing
                        If c.View IsNot Nothing AndAlso c.View.DataGridView Is m_view Then
                            Dim oldIndex = c.View.Index
                            saved = m_view.Rows.Cast(Of DataGridViewRow).Select(Function(r) If(r.IsNewRow, Nothing, r.Cells(oldIndex).Value)).ToList()
                            m_view.Columns.RemoveAt(oldIndex)
                        End If
                        Dim nc As DataGridViewColumn
                        Select Case kind
                            Case "check" : nc = New DataGridViewCheckBoxColumn()
                            Case "button" : nc = New DataGridViewButtonColumn()
                            Case Else : nc = New DataGridViewTextBoxColumn()
                        End Select
                        c.View = nc
                        c.Kind = kind
                        ApplyColumn(c, props)
                        m_view.Columns.Add(nc)
                        If saved IsNot Nothing AndAlso String.IsNullOrEmpty(nc.DataPropertyName) Then
                            For r = 0 To Math.Min(saved.Count, m_view.Rows.Count) - 1
                                If Not m_view.Rows(r).IsNewRow Then m_view.Rows(r).Cells(nc.Index).Value = saved(r)
                            Next
                        End If
                    Else
                        ApplyColumn(c, props)
                    End If
                Next
                For idx = 0 To wanted.Count - 1
                    wanted(idx).View.DisplayIndex = idx
                    wanted(idx).View.Frozen = idx < m_frozenColumns AndAlso wanted(idx).View.Visible
                Next
            Finally
                m_suspend -= 1
            End Try
            LayoutTotals()
        End Sub

        Private Shared Function KindOf(c As GridEXColumn, props As PropertyDescriptorCollection) As String
            If c.ButtonStyle = ButtonStyle.ButtonCell Then Return "button"
            If c.EditType = EditType.CheckBox OrElse c.ColumnType = ColumnType.CheckBox Then Return "check"
            If c.IsList OrElse c.EditType = EditType.TextBox Then Return "text"
            Dim p = props?.Find(c.Field, True)
            If p IsNot Nothing AndAlso (p.PropertyType Is GetType(Boolean) OrElse p.PropertyType Is GetType(Boolean?)) Then Return "check"
            Return "text"
        End Function

        Private Sub ApplyColumn(c As GridEXColumn, props As PropertyDescriptorCollection)
            Dim v = c.View
            Dim p = props?.Find(c.Field, True)
            v.Name = c.Key
            v.HeaderText = If(c.Caption, c.Key)
            v.DataPropertyName = If(p Is Nothing, "", p.Name)
            v.Visible = c.Visible
            If c.Width > 0 AndAlso v.Width <> c.Width Then v.Width = c.Width
            v.ReadOnly = c.IsReadOnly
            v.DefaultCellStyle.Format = If(c.FormatString, "")
            Select Case c.TextAlignment
                Case TextAlignment.Near : v.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case TextAlignment.Center : v.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case TextAlignment.Far : v.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            If p IsNot Nothing AndAlso Not TypeOf v Is DataGridViewButtonColumn Then
                v.ValueType = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
            ElseIf c.ValueType IsNot Nothing Then
                v.ValueType = c.ValueType
            End If
            v.SortMode = If(m_automaticSort AndAlso Bound IsNot Nothing, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            Dim b = TryCast(v, DataGridViewButtonColumn)
            If b IsNot Nothing Then
                b.Text = c.ButtonText
                b.UseColumnTextForButtonValue = Not String.IsNullOrEmpty(c.ButtonText)
            End If
        End Sub

        Friend Sub UpdateCaption()
            m_caption.Text = m_root.Caption
            m_caption.Visible = m_tableHeaders = InheritableBoolean.True AndAlso Not String.IsNullOrEmpty(m_root.Caption)
            Dim s As New DataGridViewCellStyle
            TableHeaderFormatStyle.ApplyTo(s, Font)
            If s.Font IsNot Nothing Then m_caption.Font = s.Font
            If Not TableHeaderFormatStyle.BackColor.IsEmpty Then m_caption.BackColor = TableHeaderFormatStyle.BackColor
        End Sub

#End Region

#Region "Totals"

        ''' <summary>Shows the total row: the sum of each column whose aggregate is Sum.</summary>
        Friend Sub UpdateTotals()
            Dim show = m_totalRow = InheritableBoolean.True AndAlso ShowsRows
            m_total.Visible = show
            If Not show Then Return
            LayoutTotals()
            If m_total.Columns.Count = 0 Then Return
            If m_total.Rows.Count = 0 Then m_total.Rows.Add()
            Dim rows = GetRows()
            For Each c In m_root.Columns
                If c.View Is Nothing OrElse c.View.Index >= m_total.Columns.Count Then Continue For
                Dim text As String = ""
                If c.AggregateFunction <> AggregateFunction.None Then
                    Dim values = rows.Select(Function(r) ReadCell(r.View, c)).Where(Function(o) o IsNot Nothing AndAlso Not TypeOf o Is DBNull AndAlso IsNumeric(o)).Select(Function(o) Convert.ToDecimal(o)).ToList()
                    Dim total As Decimal
                    Select Case c.AggregateFunction
                        Case AggregateFunction.Sum : total = values.Sum()
                        Case AggregateFunction.Count : total = rows.Length
                        Case AggregateFunction.Average : total = If(values.Count = 0, 0D, values.Average())
                        Case AggregateFunction.Min : total = If(values.Count = 0, 0D, values.Min())
                        Case AggregateFunction.Max : total = If(values.Count = 0, 0D, values.Max())
                    End Select
                    text = total.ToString(If(String.IsNullOrEmpty(c.FormatString), "N2", c.FormatString), CultureInfo.CurrentCulture)
                End If
                m_total.Rows(0).Cells(c.View.Index).Value = text
            Next
        End Sub

        Private Sub LayoutTotals()
            If Not m_total.Visible Then Return
            While m_total.Columns.Count < m_view.Columns.Count
                m_total.Columns.Add(New DataGridViewTextBoxColumn With {.SortMode = DataGridViewColumnSortMode.NotSortable})
            End While
            While m_total.Columns.Count > m_view.Columns.Count
                m_total.Columns.RemoveAt(m_total.Columns.Count - 1)
            End While
            m_total.RowHeadersVisible = m_view.RowHeadersVisible
            m_total.RowHeadersWidth = m_view.RowHeadersWidth
            For i = 0 To m_view.Columns.Count - 1
                Dim src = m_view.Columns(i), dst = m_total.Columns(i)
                dst.Visible = src.Visible
                dst.Width = src.Width
                dst.DisplayIndex = src.DisplayIndex
                dst.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End Sub

#End Region

#Region "Editing"

        Private Sub OnCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            If m_writing OrElse e.RowIndex < 0 Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            Dim row = m_view.Rows(e.RowIndex)
            If col.IsList Then
                e.Cancel = True
                StartList(row, col)
                Return
            End If
            Dim args = RaiseEditingCell(row, col)
            If args.Cancel Then
                e.Cancel = True
                Return
            End If
            m_editRow = e.RowIndex
            m_editCol = col
            m_editOld = args.Value
        End Sub

        Private Sub OnDirtyStateChanged(sender As Object, e As EventArgs)
            If m_view.IsCurrentCellDirty AndAlso TypeOf m_view.CurrentCell Is DataGridViewCheckBoxCell Then
                m_view.CommitEdit(DataGridViewDataErrorContexts.Commit)
                If m_view.IsHandleCreated Then
                    m_view.BeginInvoke(New MethodInvoker(Sub() m_view.EndEdit()))
                Else
                    m_view.EndEdit()
                End If
            End If
        End Sub

        Private Sub OnCellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= m_view.Rows.Count Then Return
            RowChanged(m_view.Rows(e.RowIndex))
            If m_writing Then Return
            If m_editCol IsNot Nothing AndAlso e.RowIndex = m_editRow AndAlso m_editCol.View IsNot Nothing AndAlso e.ColumnIndex = m_editCol.View.Index Then
                RaiseEvent CellValueChanged(Me, New ColumnActionEventArgs(m_editCol))
            End If
        End Sub

        ''' <summary>Mono's grid makes its new row a record as soon as the row is entered and keeps it when
        ''' the row, or the grid, is left; a new row left with nothing in it is no record.</summary>
        Private Sub OnRowLeave(sender As Object, e As DataGridViewCellEventArgs)
            DropUntouched(If(e.RowIndex >= 0 AndAlso e.RowIndex < m_view.Rows.Count, TryCast(m_view.Rows(e.RowIndex).DataBoundItem, DataRowView), Nothing))
        End Sub

        Private Shared Sub DropUntouched(item As DataRowView)
            If item IsNot Nothing AndAlso item.IsNew AndAlso item.Row.ItemArray.All(Function(v) TypeOf v Is DBNull) Then item.CancelEdit()
        End Sub

        Private Sub OnCellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            Dim col = m_editCol
            If col Is Nothing OrElse e.RowIndex <> m_editRow Then Return
            m_editCol = Nothing
            m_editRow = -1
            If e.RowIndex >= m_view.Rows.Count Then Return
            Dim now = ReadCell(m_view.Rows(e.RowIndex), col)
            If SameValue(now, m_editOld) Then Return
            RaiseEvent CellUpdated(Me, New ColumnActionEventArgs(col))
            RaiseEvent CellEdited(Me, New ColumnActionEventArgs(col))
        End Sub

        Private Shared Function SameValue(a As Object, b As Object) As Boolean
            Dim an = a Is Nothing OrElse TypeOf a Is DBNull, bn = b Is Nothing OrElse TypeOf b Is DBNull
            If an OrElse bn Then Return an = bn
            Return a.Equals(b)
        End Function

        Private Sub OnDataError(sender As Object, e As DataGridViewDataErrorEventArgs)
            If m_writing Then Return
            e.ThrowException = False
            If (e.Context And (DataGridViewDataErrorContexts.Parsing Or DataGridViewDataErrorContexts.Commit)) <> 0 AndAlso m_view.IsCurrentCellInEditMode Then
                If e.RowIndex >= 0 Then m_view.Rows(e.RowIndex).ErrorText = e.Exception?.Message
                e.Cancel = True
            End If
        End Sub

        Private Sub OnCellClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If col IsNot Nothing AndAlso col.IsList AndAlso Not col.IsReadOnly AndAlso Not m_view.ReadOnly Then
                StartList(m_view.Rows(e.RowIndex), col)
            End If
        End Sub

        Private Sub OnCellContentClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            If TypeOf m_view.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
                RaiseEvent ColumnButtonClick(Me, New ColumnActionEventArgs(ColumnAt(e.ColumnIndex)))
            End If
        End Sub

        Private Sub OnCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= m_view.Rows.Count Then Return
            RaiseEvent RowDoubleClick(Me, New RowActionEventArgs(New GridEXRow(Me, m_view.Rows(e.RowIndex))))
        End Sub

        ''' <summary>Raises EditingCell. A handler that moves the current cell ends the edit; the
        ''' move is made once the grid has finished starting it.</summary>
        Private Function RaiseEditingCell(row As DataGridViewRow, col As GridEXColumn) As EditingCellEventArgs
            Dim args As New EditingCellEventArgs(col, ReadCell(row, col))
            m_inEditingCell = True
            Try
                RaiseEvent EditingCell(Me, args)
            Finally
                m_inEditingCell = False
            End Try
            If m_pendingMove IsNot Nothing Then
                Dim move = m_pendingMove
                m_pendingMove = Nothing
                args.Cancel = True
                If IsHandleCreated Then BeginInvoke(move) Else move()
            End If
            Return args
        End Function

        ''' <summary>Starts editing a list column: the list drops down over the cell and the pick is
        ''' written to the cell, raising the same events as a typed edit.</summary>
        Private Sub StartList(row As DataGridViewRow, col As GridEXColumn)
            If m_listRow Is row AndAlso m_listCol Is col AndAlso m_list IsNot Nothing AndAlso m_list.Visible Then Return
            Dim args = RaiseEditingCell(row, col)
            If args.Cancel Then Return
            RaiseEvent DropDown(Me, New ColumnActionEventArgs(col))
            If m_list Is Nothing Then
                m_list = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
                AddHandler m_list.SelectedIndexChanged, Sub(s, e)
                                                            If Not m_listFilling AndAlso Not m_list.DroppedDown Then CommitList()
                                                        End Sub
                AddHandler m_list.DropDownClosed, Sub(s, e)
                                                      If m_list.IsHandleCreated Then m_list.BeginInvoke(New MethodInvoker(AddressOf CommitList))
                                                  End Sub
                AddHandler m_list.KeyDown, Sub(s, e)
                                               If e.KeyCode = Keys.Escape Then HideList()
                                               If e.KeyCode = Keys.Enter Then CommitList()
                                           End Sub
                AddHandler m_list.Leave, Sub(s, e) CommitList(False)
                m_view.Controls.Add(m_list)
            End If
            m_listFilling = True
            Try
                m_listRow = row
                m_listCol = col
                m_list.Items.Clear()
                Dim current = args.Value
                For Each item In col.ListItems()
                    m_list.Items.Add(item)
                    If ValuesEqual(item.Value, current) Then m_list.SelectedItem = item
                Next
                Dim rect = m_view.GetCellDisplayRectangle(col.View.Index, row.Index, False)
                m_list.SetBounds(rect.X, rect.Y, Math.Max(rect.Width, 60), rect.Height)
                m_list.DropDownWidth = Math.Max(rect.Width, 160)
                m_list.Visible = True
                m_list.BringToFront()
                m_list.Focus()
            Finally
                m_listFilling = False
            End Try
            If m_list.IsHandleCreated AndAlso m_list.Visible Then m_list.DroppedDown = True
        End Sub

        Private Sub CommitList()
            CommitList(True)
        End Sub

        ''' <summary>Hides the list (giving the focus back to the grid unless it is moving elsewhere) and
        ''' raises CellValueChanged while the pick is in the cell only (the bound row still holds the old
        ''' value), then writes it to the record's row (which the handler's writes may have moved).</summary>
        Private Sub CommitList(refocus As Boolean)
            If m_list Is Nothing OrElse m_listRow Is Nothing OrElse m_listFilling Then Return
            Dim item = TryCast(m_list.SelectedItem, GridEXValueListItem)
            Dim row = m_listRow, col = m_listCol
            HideList(refocus)
            If item Is Nothing OrElse row.DataGridView Is Nothing Then Return
            Dim old = ReadCell(row, col)
            If SameValue(old, item.Value) Then Return
            If row.IsNewRow Then row = NewRecord()
            Dim target As New GridEXRow(Me, row)
            m_pending = Tuple.Create(row, col, If(item.Value, DBNull.Value))
            RaiseEvent CellValueChanged(Me, New ColumnActionEventArgs(col))
            m_pending = Nothing
            WriteCell(target.View, col, If(item.Value, DBNull.Value))
            RaiseEvent CellUpdated(Me, New ColumnActionEventArgs(col))
            RaiseEvent CellEdited(Me, New ColumnActionEventArgs(col))
        End Sub

        Private Sub HideList(Optional refocus As Boolean = True)
            If m_list Is Nothing OrElse m_listRow Is Nothing Then Return
            m_listRow = Nothing
            m_listCol = Nothing
            m_list.Visible = False
            If refocus AndAlso m_view.CanFocus Then m_view.Focus()
        End Sub

#End Region

#Region "Formatting"

        Friend Function Formats(row As DataGridViewRow) As RowFormat
            Dim f As RowFormat = Nothing
            If Not m_formats.TryGetValue(row, f) Then
                f = New RowFormat With {.Owner = Me}
                m_formats(row) = f
            End If
            Return f
        End Function

        Friend Sub InvalidateRowView(row As DataGridViewRow)
            If row.Index >= 0 AndAlso row.DataGridView Is m_view Then m_view.InvalidateRow(row.Index)
        End Sub

        Private Sub RowChanged(row As DataGridViewRow)
            Dim f As RowFormat = Nothing
            If m_formats.TryGetValue(row, f) Then f.Reset()
            If m_totalRow = InheritableBoolean.True Then UpdateTotals()
        End Sub

        Private Sub ResetFormats()
            For Each f In m_formats.Values
                f.Reset()
            Next
        End Sub

        Private Sub OnCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= m_view.Rows.Count Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            Dim row = m_view.Rows(e.RowIndex)
            If col.ValueList.Count > 0 OrElse Not String.IsNullOrEmpty(col.DropDown) Then
                Dim shown = col.DisplayText(e.Value)
                If TypeOf shown Is String AndAlso Not shown Is e.Value Then
                    e.Value = shown
                    e.FormattingApplied = True
                End If
            End If
            If row.IsNewRow Then Return
            ' Mono's grid never reads the errors a program marks on a bound row (IDataErrorInfo) and hides row errors
            ' unless ShowRowErrors is set: they are shown as the cell's and the row's error text (the row's own edit
            ' error stays while the edit is open; the row header, painted before its cells, is painted again).
            Dim errors = TryCast(row.DataBoundItem, IDataErrorInfo)
            If errors IsNot Nothing AndAlso col.View.DataPropertyName <> "" Then row.Cells(e.ColumnIndex).ErrorText = errors(col.View.DataPropertyName)
            If errors IsNot Nothing AndAlso Not m_view.IsCurrentCellInEditMode AndAlso row.ErrorText <> errors.Error Then
                row.ErrorText = errors.Error
                m_view.InvalidateRow(e.RowIndex)
            End If
            Dim f = Formats(row)
            If Not f.Loaded Then
                f.Loaded = True
                m_inFormatting = True
                Try
                    Dim args As New RowLoadEventArgs(New GridEXRow(Me, row))
                    RaiseEvent LoadingRow(Me, args)
                    RaiseEvent FormattingRow(Me, args)
                Finally
                    m_inFormatting = False
                End Try
            End If
            Dim baseFont = If(e.CellStyle.Font, m_view.Font)
            For Each fc In m_root.FormatConditions
                If fc.Column IsNot Nothing AndAlso (fc.TargetColumn Is Nothing OrElse fc.TargetColumn Is col) AndAlso fc.Matches(ReadCell(row, fc.Column)) Then
                    fc.FormatStyle?.ApplyTo(e.CellStyle, baseFont)
                End If
            Next
            f.EventRowStyle?.ApplyTo(e.CellStyle, baseFont)
            f.CodeRowStyle?.ApplyTo(e.CellStyle, baseFont)
            Dim s As GridEXFormatStyle = Nothing
            If f.EventCells.TryGetValue(col, s) Then s?.ApplyTo(e.CellStyle, baseFont)
            If f.CodeCells.TryGetValue(col, s) Then s?.ApplyTo(e.CellStyle, baseFont)
        End Sub

#End Region

#Region "Value helpers"

        ''' <summary>Loose equality for list values: numbers by value, text and keys without case.</summary>
        Friend Shared Function ValuesEqual(a As Object, b As Object) As Boolean
            Dim an = a Is Nothing OrElse TypeOf a Is DBNull, bn = b Is Nothing OrElse TypeOf b Is DBNull
            If an OrElse bn Then Return an AndAlso bn
            If a.Equals(b) Then Return True
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a) = CDate(b)
            If TypeOf a Is Boolean OrElse TypeOf b Is Boolean Then
                Dim x, y As Boolean
                Return Boolean.TryParse(Convert.ToString(a, CultureInfo.InvariantCulture), x) AndAlso Boolean.TryParse(Convert.ToString(b, CultureInfo.InvariantCulture), y) AndAlso x = y
            End If
            Return String.Equals(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            Return String.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Private Shared Function IsNumber(o As Object) As Boolean
            Select Case Type.GetTypeCode(o.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>A value written as a DataView row-filter literal.</summary>
        Friend Shared Function FilterLiteral(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
            If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
            If TypeOf v Is Date Then Return "#" & CDate(v).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
            If IsNumber(v) Then Return Convert.ToString(v, CultureInfo.InvariantCulture)
            Return "'" & Convert.ToString(v, CultureInfo.InvariantCulture).Replace("'", "''") & "'"
        End Function

        ''' <summary>The items of a list source as value/text pairs (a table's: all its rows).</summary>
        Friend Shared Function ListItems(source As Object, valueMember As String, displayMember As String) As List(Of GridEXValueListItem)
            Dim result As New List(Of GridEXValueListItem)
            Dim list As IList = If(TypeOf source Is BindingSource, DirectCast(source, IList), If(TypeOf source Is DataTable, New DataView(DirectCast(source, DataTable)), ResolveList(source, "")))
            If list Is Nothing Then Return result
            Dim props = ListBindingHelper.GetListItemProperties(list)
            Dim vp As PropertyDescriptor = Nothing, dp As PropertyDescriptor = Nothing
            If props IsNot Nothing AndAlso props.Count > 0 AndAlso Not TypeOf list Is IList(Of String) Then
                vp = If(String.IsNullOrEmpty(valueMember), Nothing, props.Find(valueMember, True))
                If vp Is Nothing Then vp = props(0)
                dp = If(String.IsNullOrEmpty(displayMember), Nothing, props.Find(displayMember, True))
                If dp Is Nothing Then dp = If(String.IsNullOrEmpty(displayMember) AndAlso props.Count > 1 AndAlso String.IsNullOrEmpty(valueMember), props(1), vp)
            End If
            For Each item In list
                If vp Is Nothing Then
                    result.Add(New GridEXValueListItem(item, Convert.ToString(item, CultureInfo.CurrentCulture)))
                Else
                    result.Add(New GridEXValueListItem(vp.GetValue(item), Convert.ToString(dp.GetValue(item), CultureInfo.CurrentCulture)))
                End If
            Next
            Return result
        End Function

#End Region

    End Class

End Namespace
