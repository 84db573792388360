' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): format styles,
' format and filter conditions, the design-time layout holder and the event argument types.
Imports System.ComponentModel
Imports System.Globalization

Namespace Janus.Windows.GridEX

    ''' <summary>Colours, font and alignment applied to a row, a cell or a part of the grid.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridEXFormatStyle
        Public Property BackColor As Color = Color.Empty
        ''' <summary>
        ''' BackColorGradient and the properties from Alpha down are only stored. ApplyTo never
        ''' reads them, so gradients, alpha blending, appearance and background image modes change
        ''' nothing on screen here, while Janus GridEX draws them.
        ''' </summary>
        Public Property BackColorGradient As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property FontBold As TriState = TriState.Default
        Public Property FontItalic As TriState = TriState.Default
        Public Property FontSize As Single
        Public Property TextAlignment As TextAlignment = TextAlignment.Empty
        Public Property Alpha As Integer = 255
        Public Property BackColorAlphaMode As AlphaMode
        Public Property Appearance As Appearance
        Public Property BackgroundGradientMode As BackgroundGradientMode
        Public Property BackgroundImageDrawMode As BackgroundImageDrawMode
        Public Property Blend As Single
        Public Property BlendGradient As Single

        ''' <summary>Copies the set parts of this style onto a DataGridView cell style.</summary>
        Friend Sub ApplyTo(style As DataGridViewCellStyle, baseFont As Font)
            If Not BackColor.IsEmpty Then style.BackColor = BackColor
            If Not ForeColor.IsEmpty Then style.ForeColor = ForeColor
            Select Case TextAlignment
                Case TextAlignment.Near : style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case TextAlignment.Center : style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case TextAlignment.Far : style.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            If FontBold <> TriState.Default OrElse FontItalic <> TriState.Default OrElse FontSize > 0 Then
                Dim f As Font = If(style.Font, baseFont)
                If f Is Nothing Then Return
                Dim fs As FontStyle = f.Style
                If FontBold = TriState.True Then fs = fs Or FontStyle.Bold
                If FontBold = TriState.False Then fs = fs And Not FontStyle.Bold
                If FontItalic = TriState.True Then fs = fs Or FontStyle.Italic
                If FontItalic = TriState.False Then fs = fs And Not FontStyle.Italic
                style.Font = New Font(f.FontFamily, If(FontSize > 0, FontSize, f.Size), fs)
            End If
        End Sub
    End Class

    ''' <summary>The look of the group-by box area.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridEXVisualStyleAreas
        Public Property GroupByBoxStyle As VisualStyle
        Public Property HeadersStyle As VisualStyle
        Public Property ControlBorderStyle As VisualStyle
    End Class

    ''' <summary>A condition on one column's value, as used by filters and format conditions.</summary>
    Public Class GridEXFilterCondition
        Public Property Column As GridEXColumn
        Public Property ConditionOperator As ConditionOperator = ConditionOperator.Equal
        Public Property Value1 As Object
        ''' <summary>
        ''' Matches and ToRowFilter never read Value2, so no condition here uses a second bound; in
        ''' Janus GridEX a Between condition takes its range from Value1 and Value2.
        ''' </summary>
        Public Property Value2 As Object

        Public Sub New()
        End Sub

        Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object)
            Me.Column = column
            Me.ConditionOperator = conditionOperator
            Me.Value1 = value1
        End Sub

        ''' <summary>True when the value meets the condition.</summary>
        Friend Function Matches(value As Object) As Boolean
            Dim isEmpty As Boolean = value Is Nothing OrElse TypeOf value Is DBNull OrElse String.Empty.Equals(value)
            Select Case ConditionOperator
                Case ConditionOperator.IsEmpty : Return isEmpty
                Case ConditionOperator.NotIsEmpty : Return Not isEmpty
                Case ConditionOperator.Equal : Return GridEX.ValuesEqual(value, Value1)
                Case ConditionOperator.NotEqual : Return Not GridEX.ValuesEqual(value, Value1)
            End Select
            Dim text As String = Convert.ToString(value, CultureInfo.CurrentCulture)
            Dim other As String = Convert.ToString(Value1, CultureInfo.CurrentCulture)
            Select Case ConditionOperator
                Case ConditionOperator.Contains : Return text.IndexOf(other, StringComparison.CurrentCultureIgnoreCase) >= 0
                Case ConditionOperator.NotContains : Return text.IndexOf(other, StringComparison.CurrentCultureIgnoreCase) < 0
                Case ConditionOperator.BeginsWith : Return text.StartsWith(other, StringComparison.CurrentCultureIgnoreCase)
                Case ConditionOperator.EndsWith : Return text.EndsWith(other, StringComparison.CurrentCultureIgnoreCase)
            End Select
            If isEmpty Then Return False
            Dim c As Integer = GridEX.CompareValues(value, Value1)
            Select Case ConditionOperator
                Case ConditionOperator.GreaterThan : Return c > 0
                Case ConditionOperator.GreaterThanOrEqualTo : Return c >= 0
                Case ConditionOperator.LessThan : Return c < 0
                Case ConditionOperator.LessThanOrEqualTo : Return c <= 0
            End Select
            Return False
        End Function

        ''' <summary>The condition as a DataView row filter over the given field.</summary>
        Friend Function ToRowFilter(field As String) As String
            Dim f As String = "[" & field.Replace("]", "\]") & "]"
            Dim v As String = GridEX.FilterLiteral(Value1)
            Select Case ConditionOperator
                Case ConditionOperator.Equal : Return If(Value1 Is Nothing OrElse TypeOf Value1 Is DBNull, f & " IS NULL", f & " = " & v)
                Case ConditionOperator.NotEqual : Return If(Value1 Is Nothing OrElse TypeOf Value1 Is DBNull, f & " IS NOT NULL", f & " <> " & v)
                Case ConditionOperator.GreaterThan : Return f & " > " & v
                Case ConditionOperator.GreaterThanOrEqualTo : Return f & " >= " & v
                Case ConditionOperator.LessThan : Return f & " < " & v
                Case ConditionOperator.LessThanOrEqualTo : Return f & " <= " & v
                Case ConditionOperator.Contains : Return "CONVERT(" & f & ", 'System.String') LIKE " & GridEX.FilterLiteral("*" & Convert.ToString(Value1) & "*")
                Case ConditionOperator.NotContains : Return "NOT CONVERT(" & f & ", 'System.String') LIKE " & GridEX.FilterLiteral("*" & Convert.ToString(Value1) & "*")
                Case ConditionOperator.BeginsWith : Return "CONVERT(" & f & ", 'System.String') LIKE " & GridEX.FilterLiteral(Convert.ToString(Value1) & "*")
                Case ConditionOperator.EndsWith : Return "CONVERT(" & f & ", 'System.String') LIKE " & GridEX.FilterLiteral("*" & Convert.ToString(Value1))
                Case ConditionOperator.IsEmpty : Return "(" & f & " IS NULL OR CONVERT(" & f & ", 'System.String') = '')"
                Case Else : Return "(" & f & " IS NOT NULL AND CONVERT(" & f & ", 'System.String') <> '')"
            End Select
        End Function
    End Class

    ''' <summary>A style applied to the rows whose column value meets the condition.</summary>
    Public Class GridEXFormatCondition
        Inherits GridEXFilterCondition

        Public Property FormatStyle As New GridEXFormatStyle
        Public Property TargetColumn As GridEXColumn

        Public Sub New()
        End Sub

        Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object)
            MyBase.New(column, conditionOperator, value1)
        End Sub
    End Class

    Public Class GridEXFormatConditionCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridEXFormatCondition)

        Private ReadOnly m_table As GridEXTable

        Friend Sub New(table As GridEXTable)
            m_table = table
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridEXFormatCondition)
            MyBase.InsertItem(index, item)
            m_table.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            m_table.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_table.Invalidate()
        End Sub
    End Class

    ''' <summary>The layout the designer gives a grid: its columns, drop-downs and settings as
    ''' text (see GridEXLayoutReader for the form of the text).</summary>
    Public Class GridEXLayout
        Public Property LayoutString As String
        Public Property Key As String
    End Class

    Public Class ColumnActionEventArgs
        Inherits EventArgs

        Public ReadOnly Property Column As GridEXColumn

        Public Sub New(column As GridEXColumn)
            Me.Column = column
        End Sub
    End Class

    Public Class EditingCellEventArgs
        Inherits ColumnActionEventArgs

        Public Property Cancel As Boolean
        Public ReadOnly Property Value As Object

        Public Sub New(column As GridEXColumn, value As Object)
            MyBase.New(column)
            Me.Value = value
        End Sub
    End Class

    Public Class RowActionEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As GridEXRow

        Public Sub New(row As GridEXRow)
            Me.Row = row
        End Sub
    End Class

    Public Class RowLoadEventArgs
        Inherits RowActionEventArgs

        Public Sub New(row As GridEXRow)
            MyBase.New(row)
        End Sub
    End Class

    Public Delegate Sub ColumnActionEventHandler(sender As Object, e As ColumnActionEventArgs)
    Public Delegate Sub EditingCellEventHandler(sender As Object, e As EditingCellEventArgs)
    Public Delegate Sub RowActionEventHandler(sender As Object, e As RowActionEventArgs)
    Public Delegate Sub RowLoadEventHandler(sender As Object, e As RowLoadEventArgs)

End Namespace
