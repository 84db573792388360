Imports System.Runtime.CompilerServices
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Dictionary, DataTable and DataView helpers.
''' </summary>
Public Module CollectionExtensions

    ''' <summary>
    ''' The value under the key converted to T (a stored "True" gives True), or the default when
    ''' the key is missing or its value is null.
    ''' </summary>
    <Extension>
    Public Function GetOrDefault(Of T)(dictionary As IDictionary(Of String, Object), key As String, Optional defaultValue As T = Nothing) As T
        Dim value As Object = Nothing
        If dictionary Is Nothing OrElse key Is Nothing OrElse Not dictionary.TryGetValue(key, value) Then Return defaultValue
        Return ConvertValue(value, defaultValue)
    End Function

    <Extension>
    Public Function GetOrDefault(Of T)(dictionary As IReadOnlyDictionary(Of String, Object), key As String, Optional defaultValue As T = Nothing) As T
        Dim value As Object = Nothing
        If dictionary Is Nothing OrElse key Is Nothing OrElse Not dictionary.TryGetValue(key, value) Then Return defaultValue
        Return ConvertValue(value, defaultValue)
    End Function

    <Extension>
    Public Function GetOrDefault(Of T)(dictionary As Dictionary(Of String, Object), key As String, Optional defaultValue As T = Nothing) As T
        Return GetOrDefault(DirectCast(dictionary, IDictionary(Of String, Object)), key, defaultValue)
    End Function

    <Extension>
    Public Function GetOrDefault(Of TKey, TValue)(dictionary As IReadOnlyDictionary(Of TKey, TValue), key As TKey, Optional defaultValue As TValue = Nothing) As TValue
        Dim value As TValue = Nothing
        If dictionary Is Nothing OrElse key Is Nothing OrElse Not dictionary.TryGetValue(key, value) Then Return defaultValue
        Return value
    End Function

    <Extension>
    Public Function GetOrDefault(Of TKey, TValue)(dictionary As Dictionary(Of TKey, TValue), key As TKey, Optional defaultValue As TValue = Nothing) As TValue
        Dim value As TValue = Nothing
        If dictionary Is Nothing OrElse key Is Nothing OrElse Not dictionary.TryGetValue(key, value) Then Return defaultValue
        Return value
    End Function

    Private Function ConvertValue(Of T)(value As Object, defaultValue As T) As T
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        If TypeOf value Is T Then Return DirectCast(value, T)
        Return DirectCast(Conversions.ChangeType(value, GetType(T)), T)
    End Function

    ''' <summary>
    ''' A copy of the dictionary: callers read it as IReadOnlyDictionary or keep it as a Dictionary.
    ''' </summary>
    <Extension>
    Public Function AsReadOnly(Of TKey, TValue)(dictionary As IDictionary(Of TKey, TValue)) As IReadOnlyDictionary(Of TKey, TValue)
        Return New Dictionary(Of TKey, TValue)(dictionary)
    End Function

    ''' <summary>
    ''' A table with one column per public property of the items and one row per item, in order.
    ''' A dictionary gives the columns Key and Value, a list of clsMetadataValue the columns
    ''' ShortCode and Description, ready for a combo box's ValueMember and DisplayMember.
    ''' </summary>
    <Extension>
    Public Function ToDataTable(Of T)(items As IEnumerable(Of T)) As DataTable
        Dim table As New DataTable()
        Dim properties = GetType(T).GetProperties().Where(Function(p) p.CanRead AndAlso p.GetIndexParameters().Length = 0).ToList()
        For Each prop In properties
            table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
        Next
        For Each item In items
            table.Rows.Add(properties.Select(Function(p) If(p.GetValue(item), DBNull.Value)).ToArray())
        Next
        table.AcceptChanges()
        Return table
    End Function

    ''' <summary>
    ''' True when a row was added, edited or deleted since the last AcceptChanges.
    ''' </summary>
    <Extension>
    Public Function WasChanged(table As DataTable) As Boolean
        Return table IsNot Nothing AndAlso table.GetChanges() IsNot Nothing
    End Function

    ''' <summary>
    ''' Shows every row again.
    ''' </summary>
    <Extension>
    Public Sub RemoveFilter(view As DataView)
        view.RowFilter = ""
    End Sub

End Module
